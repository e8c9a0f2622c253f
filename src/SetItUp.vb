''' <summary>
''' Builds a 108-card table in Cds and provides shared game state, a pause and sound helpers.
''' EstCardInformation fills each card's points, rank and name by index range, and GetThePicCard
''' attaches an image to each card using the same index layout. Both must run before cards are read,
''' but they set different fields, so either can run first. PauseIt and CardSndSlow share
''' lngTickStore and DelayMS, so DelayMS must be set first. Every audio helper blocks the calling
''' thread until its sound ends.
''' </summary>
Module SetItUp
    ''' <summary>
    ''' Bounds 108 give indices 0 to 108; the setup routines fill only 1 to 108, so index 0 keeps
    ''' default values.
    ''' </summary>
    Public Cds(108) As CardsInfo
    ''' <summary>
    ''' Has the same bounds as Cds, 0 to 108.
    ''' </summary>
    Public PxCds(108) As PictureBox
    ''' <summary>
    ''' Holds 14 entries, 0 to 13; the array fields inside each entry are Nothing until they are
    ''' ReDimmed.
    ''' </summary>
    Public Melds(13) As MeldsInfo
    Public Cd As PictureBox
    ''' <summary>
    ''' Start tick of the current pause, overwritten by each call to PauseIt or CardSndSlow.
    ''' </summary>
    Public lngTickStore As Long
    ''' <summary>
    ''' Pause length in milliseconds; left at 0, both pause loops exit on their first check.
    ''' </summary>
    Public DelayMS As Integer

    Private Function GetTickCount() As Long
        ' Environment.TickCount is an Integer count of milliseconds; it is widened to Long here.
        Return Environment.TickCount
    End Function

    'sets up the information on the cards
    Public Sub EstCardInformation()
        ' The ranges add up to 108 cards: 4 jokers, 8 twos, 4 black threes, 8 each of Four through
        ' Ace (88), and 4 red threes.
        For I = 1 To 108
            ' The Case ranges are contiguous and together cover 1 to 108, so every card gets a
            ' rank; for example, I = 50 falls in 49 To 56 and becomes an Eight worth 10 points.
            Select Case I
                Case 1 To 4
                    Cds(I).Pts = 50
                    Cds(I).Rnk = Ranks.Joker
                    Cds(I).ShortName = "Joker"
                Case 5 To 12
                    Cds(I).Pts = 20
                    Cds(I).Rnk = Ranks.Two
                    Cds(I).ShortName = "Two"
                Case 13 To 16
                    Cds(I).Pts = 5
                    Cds(I).Rnk = Ranks.BlackThree
                    Cds(I).ShortName = "Black Three"
                Case 17 To 24
                    Cds(I).Pts = 5
                    Cds(I).Rnk = Ranks.Four
                    Cds(I).ShortName = "Four"
                Case 25 To 32
                    Cds(I).Pts = 5
                    Cds(I).Rnk = Ranks.Five
                    Cds(I).ShortName = "Five"
                Case 33 To 40
                    Cds(I).Pts = 5
                    Cds(I).Rnk = Ranks.Six
                    Cds(I).ShortName = "Six"
                Case 41 To 48
                    Cds(I).Pts = 5
                    Cds(I).Rnk = Ranks.Seven
                    Cds(I).ShortName = "Seven"
                Case 49 To 56
                    Cds(I).Pts = 10
                    Cds(I).Rnk = Ranks.Eight
                    Cds(I).ShortName = "Eight"
                Case 57 To 64
                    Cds(I).Pts = 10
                    Cds(I).Rnk = Ranks.Nine
                    Cds(I).ShortName = "Nine"
                Case 65 To 72
                    Cds(I).Pts = 10
                    Cds(I).Rnk = Ranks.Ten
                    Cds(I).ShortName = "Ten"
                Case 73 To 80
                    Cds(I).Pts = 10
                    Cds(I).Rnk = Ranks.Jack
                    Cds(I).ShortName = "Jack"
                Case 81 To 88
                    Cds(I).Pts = 10
                    Cds(I).Rnk = Ranks.Queen
                    Cds(I).ShortName = "Queen"
                Case 89 To 96
                    Cds(I).Pts = 10
                    Cds(I).Rnk = Ranks.King
                    Cds(I).ShortName = "King"
                Case 97 To 104
                    Cds(I).Pts = 20
                    Cds(I).Rnk = Ranks.Ace
                    Cds(I).ShortName = "Ace"
                Case 105 To 108
                    Cds(I).Pts = 100
                    Cds(I).Rnk = Ranks.RedThree
                    Cds(I).ShortName = "RedThree"
            End Select
        Next
    End Sub

    'sets up the images
    Public Sub GetThePicCard()
        ' Images follow the same index ranges as EstCardInformation; within each rank the cards
        ' run in pairs D, C, H, S, except threes, where 13-16 get C3 and S3 and 105-108 get D3 and
        ' H3.
        Cds(1).Img = My.Resources.JR
        Cds(2).Img = My.Resources.JR
        Cds(3).Img = My.Resources.JR
        Cds(4).Img = My.Resources.JR
        Cds(5).Img = My.Resources.D2
        Cds(6).Img = My.Resources.D2
        Cds(7).Img = My.Resources.C2
        Cds(8).Img = My.Resources.C2
        Cds(9).Img = My.Resources.H2
        Cds(10).Img = My.Resources.H2
        Cds(11).Img = My.Resources.S2
        Cds(12).Img = My.Resources.S2
        Cds(13).Img = My.Resources.C3
        Cds(14).Img = My.Resources.C3
        Cds(15).Img = My.Resources.S3
        Cds(16).Img = My.Resources.S3
        Cds(17).Img = My.Resources.D4
        Cds(18).Img = My.Resources.D4
        Cds(19).Img = My.Resources.C4
        Cds(20).Img = My.Resources.C4
        Cds(21).Img = My.Resources.H4
        Cds(22).Img = My.Resources.H4
        Cds(23).Img = My.Resources.S4
        Cds(24).Img = My.Resources.S4
        Cds(25).Img = My.Resources.D5
        Cds(26).Img = My.Resources.D5
        Cds(27).Img = My.Resources.C5
        Cds(28).Img = My.Resources.C5
        Cds(29).Img = My.Resources.H5
        Cds(30).Img = My.Resources.H5
        Cds(31).Img = My.Resources.S5
        Cds(32).Img = My.Resources.S5
        Cds(33).Img = My.Resources.D6
        Cds(34).Img = My.Resources.D6
        Cds(35).Img = My.Resources.C6
        Cds(36).Img = My.Resources.C6
        Cds(37).Img = My.Resources.H6
        Cds(38).Img = My.Resources.H6
        Cds(39).Img = My.Resources.S6
        Cds(40).Img = My.Resources.S6
        Cds(41).Img = My.Resources.D7
        Cds(42).Img = My.Resources.D7
        Cds(43).Img = My.Resources.C7
        Cds(44).Img = My.Resources.C7
        Cds(45).Img = My.Resources.H7
        Cds(46).Img = My.Resources.H7
        Cds(47).Img = My.Resources.S7
        Cds(48).Img = My.Resources.S7
        Cds(49).Img = My.Resources.D8
        Cds(50).Img = My.Resources.D8
        Cds(51).Img = My.Resources.C8
        Cds(52).Img = My.Resources.C8
        Cds(53).Img = My.Resources.H8
        Cds(54).Img = My.Resources.H8
        Cds(55).Img = My.Resources.S8
        Cds(56).Img = My.Resources.S8
        Cds(57).Img = My.Resources.D9
        Cds(58).Img = My.Resources.D9
        Cds(59).Img = My.Resources.C9
        Cds(60).Img = My.Resources.C9
        Cds(61).Img = My.Resources.H9
        Cds(62).Img = My.Resources.H9
        Cds(63).Img = My.Resources.S9
        Cds(64).Img = My.Resources.S9
        Cds(65).Img = My.Resources.D10
        Cds(66).Img = My.Resources.D10
        Cds(67).Img = My.Resources.C10
        Cds(68).Img = My.Resources.C10
        Cds(69).Img = My.Resources.H10
        Cds(70).Img = My.Resources.H10
        Cds(71).Img = My.Resources.S10
        Cds(72).Img = My.Resources.S10
        Cds(73).Img = My.Resources.DJ
        Cds(74).Img = My.Resources.DJ
        Cds(75).Img = My.Resources.CJ
        Cds(76).Img = My.Resources.CJ
        Cds(77).Img = My.Resources.HJ
        Cds(78).Img = My.Resources.HJ
        Cds(79).Img = My.Resources.SJ
        Cds(80).Img = My.Resources.SJ
        Cds(81).Img = My.Resources.DQ
        Cds(82).Img = My.Resources.DQ
        Cds(83).Img = My.Resources.CQ
        Cds(84).Img = My.Resources.CQ
        Cds(85).Img = My.Resources.HQ
        Cds(86).Img = My.Resources.HQ
        Cds(87).Img = My.Resources.SQ
        Cds(88).Img = My.Resources.SQ
        Cds(89).Img = My.Resources.DK
        Cds(90).Img = My.Resources.DK
        Cds(91).Img = My.Resources.CK
        Cds(92).Img = My.Resources.CK
        Cds(93).Img = My.Resources.HK
        Cds(94).Img = My.Resources.HK
        Cds(95).Img = My.Resources.SK
        Cds(96).Img = My.Resources.SK
        Cds(97).Img = My.Resources.DA
        Cds(98).Img = My.Resources.DA
        Cds(99).Img = My.Resources.CA
        Cds(100).Img = My.Resources.CA
        Cds(101).Img = My.Resources.HA
        Cds(102).Img = My.Resources.HA
        Cds(103).Img = My.Resources.SA
        Cds(104).Img = My.Resources.SA
        Cds(105).Img = My.Resources.D3
        Cds(106).Img = My.Resources.D3
        Cds(107).Img = My.Resources.H3
        Cds(108).Img = My.Resources.H3
    End Sub


    ''' <summary>
    ''' Numeric values give a fixed order from Ace = 1 to Joker = 15 that differs from the point
    ''' order, where Ace (20) outranks King (10).
    ''' </summary>
    Public Enum Ranks
        Ace = 1
        Two = 2
        BlackThree = 3
        Four = 4
        Five = 5
        Six = 6
        Seven = 7
        Eight = 8
        Nine = 9
        Ten = 10
        Jack = 11
        Queen = 12
        King = 13
        RedThree = 14
        Joker = 15
    End Enum

    'this is used for seeing what way the card should be
    Public Enum WH
        Phand = 0
        NHand = 1
        Deck = 2
        Discard = 3
        MeldedS = 4
        MeldedN = 5
        RedN = 6
        RedS = 7

    End Enum

    ''' <summary>
    ''' This is a value type, so a copy taken from Cds(I) is separate and changes to it do not reach
    ''' the array; write through Cds(I) itself. WhichMeld is Nothing until it is ReDimmed.
    ''' </summary>
    Public Structure CardsInfo
        Dim Pts As Integer
        Dim Img As Image
        Dim Pos As WH
        Dim Rnk As Ranks
        Dim WhichMeld() As Integer
        Dim ShortName As String


    End Structure

    ''' <summary>
    ''' None of these arrays are allocated by the declaration; each must be ReDimmed before it is
    ''' indexed.
    ''' </summary>
    Public Structure MeldsInfo
        Dim TotMelded() As Integer
        Dim PureMelded() As Integer
        Dim WildMelded() As Integer
        Dim MixedMeld() As Boolean
        Dim MeldsMade() As Boolean
        Dim CanMixed() As Boolean
        Dim CanPure() As Boolean
    End Structure

    'this does the Pause
    Sub PauseIt()
        ' Records the start tick so the loop can measure the time that has passed against DelayMS.
        lngTickStore = GetTickCount()
        ' Busy-waits while calling DoEvents, so the form keeps handling messages; with a start of
        ' 1000 and DelayMS of 300, the loop ends once the tick count reaches 1300.
        Do Until lngTickStore + DelayMS <= GetTickCount()
            My.Application.DoEvents()
        Loop
    End Sub

    'this plays a sound when a card is moved and then pauses it
    Public Sub CardSndSlow()
        ' The sound plays to the end before the pause begins, so the total wait is the sound's
        ' length plus DelayMS.
        PlayCardSound()

        ' Uses the same timing logic as PauseIt and overwrites the shared lngTickStore.
        lngTickStore = GetTickCount()
        Do Until lngTickStore + DelayMS <= GetTickCount()
            Application.DoEvents()
        Loop
    End Sub

    Public Sub PlayApplause()
        ' WaitToComplete holds the calling thread until playback ends, so when this runs on the UI
        ' thread the form does not respond during the sound.
        My.Computer.Audio.Play(My.Resources.softapplause, AudioPlayMode.WaitToComplete)
    End Sub

    Public Sub PlayCardSound()
        ' Plays the card sound to the end before returning; CardSndSlow depends on this so its
        ' pause comes after the sound.
        My.Computer.Audio.Play(My.Resources.CARD_1, AudioPlayMode.WaitToComplete)

    End Sub


    Public Sub PlayShuffle()

        ' Also blocks until the shuffle sound finishes.
        My.Computer.Audio.Play(My.Resources.RIFFLE, AudioPlayMode.WaitToComplete)

    End Sub


    Public Sub PlayUh()
        ' Blocks until the sound finishes, like the other helpers.
        My.Computer.Audio.Play(My.Resources.Uhho, AudioPlayMode.WaitToComplete)
    End Sub
End Module
