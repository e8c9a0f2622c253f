' Plays a game of a Canasta-style card game between the human (Phand) and the bot (NHand). NewGame
' deals each hand and runs the turn loop: on the human's turn it waits on UI events, and on the
' bot's turn it calls the bot routines directly. The bot either takes the discard pile through
' TakeDiscardPile or draws two stock cards. WhatCanBeMeldedBot then lays down natural and wild
' melds, and DiscardWhatCard picks the card to throw. All routines share the form's card state:
' the 108-entry Cds array with Pos and Rnk, the PxCds pictures, per-rank CardCount and the Melds
' records. EstablishPoints is called before decisions that depend on meld totals, and DelayMS is
' raised around animated steps and then reset to My.Settings.Speed.
Partial Public Class Table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Phand goes to SortP and any other value goes to SortN, so callers should pass only Phand or
    ''' NHand.
    ''' </summary>
    Private Sub SortAhand(ByVal Who As WH)
        If Who = WH.Phand Then SortP() Else SortN()
    End Sub
    ''' <summary>
    ''' Gives the whole discard pile to Who in three passes, and their order matters. First, pile
    ''' cards of the up card's rank are melded straight from the pile. Next, the remaining pile
    ''' cards go to the hand, or to the red-three area. Last, matching cards already in the hand are
    ''' melded. CardCount is raised only for cards that enter the hand, so pile cards melded in the
    ''' first pass never count as held.
    ''' </summary>
    Private Sub TakeDiscardPile(ByVal Who As WH)
        Dim C As Integer
        Dim T As Integer
        Dim W As Integer
        Dim I As Integer
        For I = 1 To 108
            If Cds(I).Pos = WH.Discard Then
                If Cds(I).Rnk = Cds(UpCard).Rnk Then
                    MoveDiscardMiddle(I)
                    VariablesForMeld(I, Cds(I).Rnk, Who)
                    SortaMeld(Cds(I).Rnk, Who)
                    If Who = WH.NHand Then SortN()
                End If
            End If
        Next
        ' Only cards still at the Discard position after the first pass are handled here. A red
        ' three never enters the hand: the human's go to RedS and the bot's go to RedN, and each
        ' scores its bonus at once.
        For C = 1 To 108
            If Cds(C).Pos = WH.Discard Then
                If Cds(C).Rnk = Ranks.RedThree Then
                    If Who = WH.Phand Then Cds(C).Pos = WH.RedS Else Cds(C).Pos = WH.RedN
                    SortRedThree(Who)
                    GetBonusScores(Who)
                Else
                    Cds(C).Pos = Who
                    CardCount(Cds(C).Rnk) += 1
                    MoveDiscardMiddle(C)
                    SortAhand(Who)
                End If
            End If
        Next
        DelayMS = My.Settings.Speed + 100
        ' Melds the hand's own cards of the up card's rank. For the human, the pass stops as soon
        ' as that rank's meld holds three cards, so any further matching cards stay in hand; the
        ' bot melds every one.
        For T = 1 To 108
            If Cds(T).Pos = Who Then
                If Cds(T).Rnk = Cds(UpCard).Rnk Then
                    'need to exclude whoever takes pile as part of existing meld
                    If Who = WH.Phand Then
                        If Melds(Cds(T).Rnk).TotMelded(WH.Phand) = 3 Then Exit For
                    End If
                    ' Moving a card from hand to meld lowers its rank's held count, balancing the
                    ' increment made when it entered the hand.
                    CardCount(Cds(T).Rnk) -= 1
                    PxCds(T).Image = Cds(T).Img    'Place up card on top of pile
                    SortAhand(Who)
                    PauseIt()
                    VariablesForMeld(T, Cds(T).Rnk, Who)
                    SortaMeld(Cds(T).Rnk, Who)
                End If
            End If
        Next
        SortAhand(Who)
        DelayMS = My.Settings.Speed
        ' A meld left at two cards after the pickup gets one wild. The first of cards 1 to 12
        ' found in Who's hand goes in through AddWildMeld, and its rank's held count drops.
        ' Example: TotMelded 2 plus one wild gives a three-card meld.
        If Melds(Cds(UpCard).Rnk).TotMelded(Who) = 2 Then
            For W = 1 To 12
                If Cds(W).Pos = Who Then
                    AddWildMeld(W, Cds(UpCard).Rnk, Who)
                    CardCount(Cds(W).Rnk) -= 1
                    Exit For
                End If
            Next
        End If
        SortAhand(Who)
        ' Once ShuffleDiscard has run, a zero NCD repaints the discard label as Clear.
        ShuffleDiscard()
        If NCD = 0 Then
            LblDiscard.BackColor = Color.Aquamarine
            LblDiscard.Text = "Clear"
        End If
        If Pturn Then PrtIns(" now Meld or Discard")
        SortAhand(Who)
        PrintScores(Who)
        DelayMS = My.Settings.Speed
    End Sub
    ''' <summary>
    ''' Adds one wild card to the meld of MeldValue. The card is turned face up and nudged, 60
    ''' pixels up for the human or 25 down for the bot, with a longer pause so the move is visible.
    ''' Only then is the meld flagged mixed and its wild count raised, before VariablesForMeld, so
    ''' bonus and score printing see the new counts.
    ''' </summary>
    Private Sub AddWildMeld(ByVal CardNum As Integer, ByVal MeldValue As Ranks, _
                            ByVal Who As WH)
        DelayMS = My.Settings.Speed + 300
        PxCds(CardNum).Image = Cds(CardNum).Img

        If Who = WH.Phand Then
            PxCds(CardNum).Top -= 60
            PauseIt()
        Else
            PxCds(CardNum).Top += 25
            PauseIt()
        End If
        Melds(MeldValue).MixedMeld(Who) = True
        Melds(MeldValue).WildMelded(Who) += 1
        VariablesForMeld(CardNum, MeldValue, Who)
        SortaMeld(MeldValue, Who)
        SortAhand(Who)
        GetBonusScores(Who)
        PrintScores(Who)
        DelayMS = My.Settings.Speed
    End Sub
    ''' <summary>
    ''' Melds every card of rank WhichMeld that Who holds, one at a time, re-sorting the meld after
    ''' each card and the hand once at the end.
    ''' </summary>
    Private Sub MeldCardsHand(ByVal Who As WH, ByVal WhichMeld As Ranks)
        DelayMS = My.Settings.Speed + 100
        For I = 1 To 108
            If Cds(I).Pos = Who Then
                If Cds(I).Rnk = WhichMeld Then
                    VariablesForMeld(I, WhichMeld, Who)
                    SortaMeld(WhichMeld, Who)
                End If
            End If
        Next
        SortAhand(Who)
        DelayMS = My.Settings.Speed
    End Sub
    ''' <summary>
    ''' Bot melding runs in stages and recalculates points with EstablishPoints between them. After
    ''' the second stage it returns whenever the hand is down to one card, keeping that card for the
    ''' discard.
    ''' </summary>
    Private Sub WhatCanBeMeldedBot()
        Dim Countera As Ranks
        Dim Counterb As Ranks
        Dim Counterc As Ranks
        Dim U As Integer
        Dim V As Integer
        Dim X As Integer
        Dim RepeatMeld As Integer
        EstablishPoints(WH.NHand)
        ' Until the minimum meld has been met, the bot melds nothing unless PossiblePoints reaches
        ' MinMeld; once it is met, this test is skipped.
        If Not MinMeldMet(WH.NHand) Then
            If PossiblePoints(WH.NHand) < MinMeld(WH.NHand) Then Exit Sub
        End If
        ' Melding the only card held would empty the hand without a canasta, so nothing is melded.
        If Not HasCanasta(WH.NHand) And NCH(WH.NHand) = 1 Then
            PrtIns(" cannot Meld one card as no Canasta made.")
            Exit Sub
        End If
        ' Stage one runs only with a canasta already made: every rank PossibleMeldCard accepts is
        ' melded in full. Two and BlackThree are never melded as a rank in any stage.
        For Countera = Ranks.Ace To Ranks.King

            If Not Countera = Ranks.Two And Not Countera = Ranks.BlackThree _
            Then
                If HasCanasta(WH.NHand) Then
                    If PossibleMeldCard(Countera) Then
                        MeldCardsHand(WH.NHand, Countera)
                        SortN()
                    End If
                End If
            End If
        Next

        'First establish ability to meld with BOT Hand before introducing
        'meld of one to make up  canasta (for minimum points).
        EstablishPoints(WH.NHand)

        ' Stage two runs without a canasta: ranks are melded only while at least four cards are
        ' held, and the stage stops once the hand falls to one card.
        For Counterb = Ranks.Ace To Ranks.King

            If Not Counterb = Ranks.Two And Not Counterb = Ranks.BlackThree _
            Then
                If Not HasCanasta(WH.NHand) And NCH(WH.NHand) >= 4 Then
                    If PossibleMeldCard(Counterb) Then
                        MeldCardsHand(WH.NHand, Counterb)
                        SortN()
                        If NCH(WH.NHand) = 1 Then Exit For
                    End If
                End If
            End If
        Next
        RepeatMeld = 0
        EstablishPoints(WH.NHand)
        If NCH(WH.NHand) = 1 Then Exit Sub

        ' Stage three runs only when a Joker or Two is held. It picks the first rank whose meld
        ' has 4 or 5 cards, fewer than 3 wilds and at least one non-wild card, as a candidate for
        ' one more wild.
        If CardCount(Ranks.Joker) > 0 Or CardCount(Ranks.Two) > 0 Then
            For Counterc = Ranks.Ace To Ranks.King
                If Not Counterc = Ranks.Two And Not Counterc = Ranks.BlackThree _
                 Then
                    If Not Melds(Counterc).WildMelded(WH.NHand) >= 3 And
                            Melds(Counterc).TotMelded(WH.NHand) > 3 And
                            Melds(Counterc).TotMelded(WH.NHand) < 6 Then
                        If Melds(Counterc).WildMelded(WH.NHand) < _
                         Melds(Counterc).TotMelded(WH.NHand) Then
                            RepeatMeld = Counterc
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
        EstablishPoints(WH.NHand)
        If NCH(WH.NHand) = 1 Then Exit Sub

        'if possible repeat an existing meld.
        If RepeatMeld > 0 Then
            ' The first of cards 1 to 12 in the bot's hand is added only if wilds would still not
            ' outnumber naturals and would stay at three or fewer. Example: TotMelded 4 with
            ' WildMelded 1 gives 2 <= 3, so a wild is added; with WildMelded 2 the test is 3 <= 2,
            ' so none is.
            For V = 1 To 12
                If Cds(V).Pos = WH.NHand Then
                    'IF TOTAL CARDS ALREADY MELDED EXCEEDS TOTAL MELDED BY WILD CARDS.
                    '3 is max cards allowed to be meld when repeating a meld.
                    If Melds(RepeatMeld).WildMelded(WH.NHand) + 1 <= _
                    Melds(RepeatMeld).TotMelded(WH.NHand) - _
                     Melds(RepeatMeld).WildMelded(WH.NHand) Then
                        If Melds(RepeatMeld).WildMelded(WH.NHand) + 1 <= _
                         3 Then
                            AddWildMeld(V, RepeatMeld, WH.NHand)
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
        EstablishPoints(WH.NHand)
        If NCH(WH.NHand) = 1 Then Exit Sub

        RepeatMeld = 0
        ' Stage four needs a canasta, a held Joker or Two, and three or fewer cards. It picks the
        ' first rank with under three wilds and at least one non-wild card; unlike stage three,
        ' meld size is not tested.
        If (CardCount(Ranks.Joker) > 0 Or CardCount(Ranks.Two) > 0) _
         And HasCanasta(WH.NHand) And NCH(WH.NHand) <= 3 Then
            For U = Ranks.Ace To Ranks.King
                If Not U = Ranks.Two And Not U = Ranks.BlackThree Then
                    If Not Melds(U).WildMelded(WH.NHand) >= 3 Then
                        If Melds(U).WildMelded(WH.NHand) < _
                         Melds(U).TotMelded(WH.NHand) Then
                            RepeatMeld = U
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
        EstablishPoints(WH.NHand)
        If NCH(WH.NHand) = 1 Then Exit Sub

        'if possible start new meld
        If RepeatMeld > 0 Then
            If Melds(RepeatMeld).WildMelded(WH.NHand) + 1 <= _
             3 Then
                For X = 1 To 12
                    If Not HasCanasta(WH.NHand) And NCH(WH.NHand) = 1 Then Exit Sub
                    If Cds(X).Pos = WH.NHand Then
                        AddWildMeld(X, RepeatMeld, WH.NHand)
                        Exit For
                    End If
                Next
            End If
        End If
        ' Bonus scores and the hand sort are refreshed after whichever stages ran; the early Exit
        ' Sub paths skip this.
        GetBonusScores(WH.NHand)
        SortN()
        DelayMS = My.Settings.Speed

    End Sub
    ''' <summary>
    ''' Picks the bot's discard by trying looser and looser tests in turn. Within each test the
    ''' lowest card index held wins, and MakeDiscard ends the routine. Here "natural" means not a
    ''' Two, Joker or BlackThree. The order is: a black three, then natural singletons and triples
    ''' of ranks the human has not melded, then any natural singleton, any natural triple, any
    ''' natural, anything but a Joker or Two, and finally any card. Ranks held as pairs or fours are
    ''' first reached at the "any natural" test.
    ''' </summary>
    Private Sub DiscardWhatCard()
        Dim J As Integer
        Dim K As Integer
        Dim L As Integer
        Dim P As Integer
        Dim Q As Integer
        Dim V As Integer
        Dim W As Integer
        Dim X As Integer
        ' An empty hand has nothing to throw. A single card cannot be thrown without a canasta
        ' because that would empty the hand.
        If NCH(WH.NHand) = 0 Then Exit Sub
        If NCH(WH.NHand) = 1 Then
            If Not HasCanasta(WH.NHand) Then
                PrtIns(" cannot discard one card- no Canasta.")
                Exit Sub
            End If
        End If
        EstablishPoints(WH.NHand)

        For J = 1 To 108
            If Cds(J).Pos = WH.NHand Then
                If Cds(J).Rnk = Ranks.BlackThree Then
                    ' A black three goes first only when the pile holds at least four cards and
                    ' the human has met their minimum meld.
                    If NCD >= 4 And MinMeldMet(WH.Phand) Then
                        MakeDiscard(WH.NHand, J)
                        Exit Sub
                    End If
                End If
            End If
        Next
        For K = 1 To 108
            If Cds(K).Pos = WH.NHand Then
                If Not Cds(K).Rnk = Ranks.Two And Not Cds(K).Rnk = Ranks.Joker _
                And Not Cds(K).Rnk = Ranks.BlackThree Then
                    ' CardCount gives how many of that rank the bot holds; the MeldsMade(Phand)
                    ' test keeps the discard off ranks the human has already melded.
                    If CardCount(Cds(K).Rnk) = 1 And Not Melds(Cds(K).Rnk).MeldsMade(WH.Phand) Then
                        MakeDiscard(WH.NHand, K)
                        Exit Sub
                    End If
                End If
            End If
        Next
        For L = 1 To 108
            If Cds(L).Pos = WH.NHand Then
                If Not Cds(L).Rnk = Ranks.Two And Not Cds(L).Rnk = Ranks.Joker _
                And Not Cds(L).Rnk = Ranks.BlackThree Then

                    If CardCount(Cds(L).Rnk) = 3 And Not Melds(Cds(L).Rnk).MeldsMade(WH.Phand) Then
                        MakeDiscard(WH.NHand, L)
                        Exit Sub
                    End If
                End If
            End If
        Next
        For P = 1 To 108
            If Cds(P).Pos = WH.NHand Then
                If Not Cds(P).Rnk = Ranks.Two And Not Cds(P).Rnk = Ranks.Joker _
                And Not Cds(P).Rnk = Ranks.BlackThree Then

                    If CardCount(Cds(P).Rnk) = 1 Then
                        MakeDiscard(WH.NHand, P)
                        Exit Sub
                    End If
                End If
            End If
        Next

        For Q = 1 To 108
            If Cds(Q).Pos = WH.NHand Then
                If Not Cds(Q).Rnk = Ranks.Two And Not Cds(Q).Rnk = Ranks.Joker _
                And Not Cds(Q).Rnk = Ranks.BlackThree Then
                    If CardCount(Cds(Q).Rnk) = 3 Then
                        MakeDiscard(WH.NHand, Q)
                        Exit Sub
                    End If
                End If
            End If
        Next

        For V = 1 To 108
            If Cds(V).Pos = WH.NHand Then
                If Not Cds(V).Rnk = Ranks.Joker And Not Cds(V).Rnk = Ranks.Two _
                And Not Cds(V).Rnk = Ranks.BlackThree Then
                    MakeDiscard(WH.NHand, V)
                    Exit Sub
                End If
            End If
        Next
        ' Black threes become eligible at this stage.
        For W = 1 To 108
            If Cds(W).Pos = WH.NHand Then
                If Not Cds(W).Rnk = Ranks.Joker And Not Cds(W).Rnk = Ranks.Two Then
                    MakeDiscard(WH.NHand, W)
                    Exit Sub
                End If
            End If
        Next
        ' Only Jokers and Twos remain, so the lowest-indexed one is thrown.
        For X = 1 To 108
            If Cds(X).Pos = WH.NHand Then
                MakeDiscard(WH.NHand, X)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Plays one whole game. It hides every card picture and keeps the running totals only if
    ''' GameStarted was already set in saved settings. Then it picks who starts and deals and plays
    ''' hands until the game ends. A replay calls NewGame from inside this call, so each further
    ''' game runs one call level deeper.
    ''' </summary>
    Private Sub NewGame()
        Dim DPile As Integer
        For I = 1 To 108
            PxCds(I).Visible = False
        Next
        If Not My.Settings.GameStarted Then
            My.Settings.TotalScoreN = 0
            My.Settings.TotalScoreS = 0
        End If
        My.Settings.GameStarted = True
        ClearIt()

        Dim rnd As New Random
        Dim RandomNumber As Integer
        ' Random.Next(2) returns 0 or 1, giving each side an even chance; the draw is made once,
        ' before the first hand.
        RandomNumber = rnd.Next(2)
        If RandomNumber = 0 Then
            Pturn = True
        Else
            Pturn = False
        End If
        EstCardInformation()
        Do
            ClearIt()
            GetMinMeld(WH.Phand)
            GetMinMeld(WH.NHand)
            ' The side not playing first deals: when the human starts, DealEm receives NHand.
            If Pturn Then
                TSNMinMeld.Text = "Min Meld P. " & MinMeld(WH.Phand)
                PrtIns(" " & My.Settings.NName & " dealing  you to play first.")
                DealEm(WH.NHand)
            Else
                TSNMinMeld.Text = "Min Meld N. " & MinMeld(WH.NHand)
                PrtIns(" you are dealing " & My.Settings.NName & " to play first.")
                DealEm(WH.Phand)
            End If
            SortP()
            SortN()
            CompactDeck()
            ' A hand lasts while NCDk is above zero, both hands still hold cards and GameStarted
            ' stays set.
            Do While NCDk > 0 And NCH(WH.Phand) > 0 And NCH(WH.NHand) > 0 And _
            My.Settings.GameStarted
                If Pturn Then  'human player option.
                    DiscardFrozen(WH.Phand)
                    If Not MinMeldMet(WH.Phand) Then
                        TSNMinMeld.Text = "Min Meld P. " & MinMeld(WH.Phand)
                        PrtIns(" no min meld met -must click Stock for two cards.")
                        PTakeCard = True
                    Else
                        PrtIns(" take Discard if allowed or click Stock for two cards.")
                        PTakeCard = True
                    End If
                    Do
                        Application.DoEvents()  'turn does not end until player
                        ' has taken card from deck or from discard and then dis
                        '-carded before reaching Do-While below - once discard
                        ' completed NCH will change and turn will shift to NPLYR
                        ' and we fall through to computer option below.
                    Loop While Pturn
                Else
                    DiscardFrozen(WH.NHand)
                    TSNMinMeld.Text = "Min Meld N. " & MinMeld(WH.NHand)
                    ' If the human emptied their hand on the turn just ended, the hand is over
                    ' before the bot plays.
                    If NCH(WH.Phand) = 0 Then Exit Do
                    EstablishPoints(WH.NHand)
                    ' The bot takes the pile only once its minimum meld is met and
                    ' CanTakeTheDiscard allows it; otherwise it draws two stock cards. Both paths
                    ' then meld, discard and hand the turn back.
                    If CanTakeTheDiscard(WH.NHand) And MinMeldMet(WH.NHand) Then
                        LblInstructions.Text = My.Settings.NName & " taking Discard card."
                        TakeDiscardPile(WH.NHand)
                        EstablishPoints(WH.NHand)
                        WhatCanBeMeldedBot()
                        DiscardWhatCard()
                        Pturn = True
                    Else
                        For DPile = 1 To 2
                            TakeCardDeck(WH.NHand)
                        Next
                        EstablishPoints(WH.NHand)
                        WhatCanBeMeldedBot()
                        DiscardWhatCard()
                        Pturn = True
                    End If
                End If
            Loop
            ' Scoring runs only while GameStarted is still set. DoEvents spins until HandOver
            ' becomes True, and HandOver is then reset for the next hand.
            If My.Settings.GameStarted Then
                GetScoresHand()
                Do
                    Application.DoEvents()
                Loop While Not HandOver
                HandOver = False
                ' The game ends once either total passes TargetScore and the totals differ.
                ' Example: with a target of 5000, N 5100 and S 5100 plays another hand with this
                ' message, while N 5200 and S 4800 ends the game.
                If My.Settings.TotalScoreN > My.Settings.TargetScore And _
                My.Settings.TotalScoreS > My.Settings.TargetScore And _
                My.Settings.TotalScoreN = My.Settings.TotalScoreS Then
                    MessageBox.Show("You have both scored over the target score " & _
                        "but scores are equal, so we will play another hand", _
                        "Game Drawn - another round", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If
        Loop While Not ((My.Settings.TotalScoreN > My.Settings.TargetScore Or _
        My.Settings.TotalScoreS > My.Settings.TargetScore) And Not _
        My.Settings.TotalScoreN = My.Settings.TotalScoreS)
        ' The loop exits only with unequal totals, so the Else branch below is the bot's win.
        My.Settings.GameStarted = False
        HandOver = True
        BtnSave.Visible = False
        If My.Settings.TotalScoreS > My.Settings.TotalScoreN Then
            DelayMS = My.Settings.Speed + 500
            PlayApplause()
            PauseIt()
            My.Settings.GamesWonS += 1
            My.Settings.Save()
            ' Shows the bot's remaining cards face up, shifted 10 pixels, before the prompt.
            For DPile = 1 To 108
                If Cds(DPile).Pos = WH.NHand Then
                    PxCds(DPile).Image = Cds(DPile).Img  ' show all the hand of losing rival
                    PxCds(DPile).Left += 10
                End If
            Next
            If MessageBox.Show(My.Settings.Sname & " well done, you won " & _
            "the game. See Score Board for details. Do you wish to play " & _
            "another game?", "Yes/No question", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = _
            Windows.Forms.DialogResult.Yes Then
                ' GameStarted is cleared and saved first, so the nested NewGame resets both
                ' totals. Answering No instead closes the form and End stops the process.
                My.Settings.GameStarted = False
                My.Settings.Save()
                HandOver = True
                NewGame()
            Else
                My.Settings.GameStarted = False
                My.Settings.Save()
                Me.Close()
                Application.Exit()
                End
            End If
        Else
            PlayUh()
            PauseIt()
            My.Settings.GamesWonN += 1
            My.Settings.Save()
            If MessageBox.Show(My.Settings.Sname & " Unfortunately you lost " & _
            "the game. See Score Board for details. Do you wish to play " & _
            "another game?", "Yes/No question", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = _
            Windows.Forms.DialogResult.Yes Then  'START A NEW GAME
                ' As in the win branch, clearing GameStarted makes the next game start from zero
                ' totals.
                My.Settings.GameStarted = False
                My.Settings.Save()
                HandOver = True
                NewGame()
            Else
                My.Settings.GameStarted = False
                My.Settings.Save()
                Me.Close()
                Application.Exit()
                End
            End If
        End If
    End Sub
End Class
