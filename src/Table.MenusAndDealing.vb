' Runs the Table form's menu commands, buttons and startup, and lays out cards as they are dealt,
' discarded or melded. All card state lives in the 108-entry Cds array, whose Pos field says where
' each card is, and in the matching PxCds picture boxes. Per-side counts and scores sit in arrays
' indexed by WH. Dealing picks a random card still in the deck and sets its Pos, animates its
' picture, then calls a Sort routine that redraws and recounts the whole hand from Pos. Names,
' scores, target and win counts persist through My.Settings.Save. Table_Load must size the
' per-card and per-rank meld arrays before any play.
Imports Classic_CanastaII.SetItUp
Partial Public Class Table
    Inherits Form

    Private Sub ViewWinnersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewWinnersToolStripMenuItem.Click
        ' The three tests are mutually exclusive and together cover every ordering of the two win
        ' counts, so exactly one message appears; equal counts include both still being zero.
        If My.Settings.GamesWonS > My.Settings.GamesWonN Then MessageBox.Show(My.Settings.Sname & " You are winning the most games with games won " & My.Settings.GamesWonS & " against your opponent with games won " & My.Settings.GamesWonN, "Games played statistics.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
 If My.Settings.GamesWonS < My.Settings.GamesWonN Then MessageBox.Show(My.Settings.Sname & " Unfortunately, You are winning less games than your opponent with " & My.Settings.GamesWonS & " against your opponent with " & My.Settings.GamesWonN, "Games played statistics.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
 If My.Settings.GamesWonS = My.Settings.GamesWonN Then MessageBox.Show(My.Settings.Sname & " either you have not played any games yet or the number of games you have won is the same as your opponent at " & My.Settings.GamesWonS & " against your opponent with " & My.Settings.GamesWonN, "Games played statistics.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
  End Sub

    Private Sub DeleteStatisticsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteStatisticsToolStripMenuItem.Click
        ' Only a Yes answer clears the two win counts, and Save writes them back so the reset
        ' survives a restart.
        If MessageBox.Show(My.Settings.Sname & " are you sure you wish to delete all games played statistics?", "Really delete all statistics?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            My.Settings.GamesWonS = 0
            My.Settings.GamesWonN = 0
            My.Settings.Save()
        Else : Exit Sub
        End If
    End Sub

    Private Sub ChangeNorthNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeNorthNameToolStripMenuItem.Click
        Dim Msg As String = "Please enter your opponent's name "
        Dim title As String = ""
        Dim defaultValue As String = ""

        'display input box
        Dim myValue = InputBox(Msg, title, defaultValue)
        ' InputBox returns an empty string on Cancel as well as on a blank entry, and in both
        ' cases the stored name stays unchanged.
        If myValue = "" Then Exit Sub
        ' The new name is saved first and then copied to both the status strip and the table
        ' label, so the two always show the same text.
        My.Settings.NName = myValue
        My.Settings.Save()
        TSNNameN.Text = My.Settings.NName
        LblNameR.Text = My.Settings.NName

    End Sub

    Private Sub BtnMoveIt_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMoveIt.Click
        ' Toggles Results between two left positions. Any Left other than 466 counts as the left
        ' side, so from an unexpected position the first click moves the panel to 466.
        If Results.Left = 466 Then
            BtnMoveIt.Text = "Click to move to right side."
            Results.Left = 3
            Results.BringToFront()
        Else
            BtnMoveIt.Text = "Click to move to left side."
            Results.Left = 466
            Results.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Each target option follows the same order: show the message, store and save the value, then
    ''' refresh the status strip text.
    ''' </summary>
    Private Sub ChangeTo1000ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeTo1000ToolStripMenuItem.Click
        MessageBox.Show(My.Settings.Sname & " you have changed target score to 1,000. Come back to change to 3,000 or normal 5,000 at any time.", "Target score changed to 1,000.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        My.Settings.TargetScore = 1000
        My.Settings.Save()
        TSTargetScore.Text = "Target Score " & My.Settings.TargetScore

    End Sub

    Private Sub ChangeTo3000ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeTo3000ToolStripMenuItem.Click
        MessageBox.Show(My.Settings.Sname & " you have changed target score to 3,000. Come back to change to 1,000 or normal 5,000 at any time.", "Target score changed to 3,000.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        My.Settings.TargetScore = 3000
        My.Settings.Save()
        TSTargetScore.Text = "Target Score " & My.Settings.TargetScore
    End Sub

    Private Sub ChangeTo5000ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeTo5000ToolStripMenuItem.Click
        MessageBox.Show(My.Settings.Sname & " you have changed target score to the normal 5,000. Come back to change to 3,000 or normal 1,000 at any time.", "Target score changed to 5,000.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        My.Settings.TargetScore = 5000
        My.Settings.Save()
        TSTargetScore.Text = "Target Score " & My.Settings.TargetScore
    End Sub

    ''' <summary>
    ''' Same toggle as the handler above, but with 441 as the right-hand position.
    ''' </summary>
    Private Sub BtnMoveIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Results.Left = 441 Then
            BtnMoveIt.Text = "Click to move to right side."
            Results.Left = 3
            Results.BringToFront()
        Else
            BtnMoveIt.Text = "Click to move to left side."
            Results.Left = 441
            Results.BringToFront()
        End If

    End Sub

    Private Sub BtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNew.Click
        ' HandOver is set for other code to read; the results panel is hidden and placed under the
        ' other controls.
        HandOver = True
        Results.Visible = False
        Results.SendToBack()
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Results.Visible = False
        My.Settings.GameStarted = False
        HandOver = True
        ' Close, Application.Exit and End run in sequence, and End stops the process at once.
        ' GameStarted is cleared here but not saved.
        Me.Close()
        Application.Exit()
        End
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        ' Confirmation is asked only while a game is in progress; otherwise control falls through
        ' to the shutdown lines below.
        If My.Settings.GameStarted = True Then

            If MessageBox.Show(My.Settings.Sname & " are you sure you wish exit even if you are in the middle of a game? Details of score to last round will be saved.", "Really Exit?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Me.Close()
                Application.Exit()
                End
            Else : Exit Sub
            End If

        End If
        Me.Close()
        Application.Exit()
        End

    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Help1.ShowDialog()
    End Sub

    Private Sub NewGameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewGameToolStripMenuItem.Click
        ' Both branches make the same three setup calls in the same order: card information, card
        ' pictures, then NewGame. A running game only adds the confirmation and clears GameStarted
        ' first.
        If My.Settings.GameStarted = True Then
            If MessageBox.Show(My.Settings.Sname & " you are in the middle of a game, are you sure you wish to start a new one?", "Start New Game?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                My.Settings.GameStarted = False
                EstCardInformation()
                GetThePicCard()
                NewGame()
            Else
                Exit Sub
            End If
        Else
            EstCardInformation()
            GetThePicCard()
            NewGame()

        End If

    End Sub

    ''' <summary>
    ''' Every instruction is prefixed with the player's name, so TheMsg should begin with a space,
    ''' as the calls in this class do.
    ''' </summary>
    Private Sub PrtIns(ByVal TheMsg As String)
        LblInstructions.Text = My.Settings.Sname & TheMsg
        LblInstructions.BringToFront()
    End Sub


    Private Sub Table_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The registration dialog is modal and appears before any of the table is set up.
        If My.Settings.Registered = False Then
            Register.ShowDialog()
            Register.BringToFront()
        End If
        BtnMoveIt.Cursor = Cursors.Hand
        ' GameStarted is reset and saved on every start, so a game left running in an earlier
        ' session is not treated as in progress.
        My.Settings.GameStarted = False
        My.Settings.Save()
        TSNNameN.Text = My.Settings.NName
        TSSName.Text = My.Settings.Sname
        TSTargetScore.Text = " Target Score: " & My.Settings.TargetScore
        ' GetThePicCard runs once here and again after EstCardInformation; only after both does
        ' the pack get shuffled and placed.
        GetThePicCard()

        EstCardInformation()
        GetThePicCard()
        PlayShuffle()
        SortPlacePack()

        LblNameP.Text = My.Settings.Sname
        LblNameR.Text = My.Settings.NName
        ' Each of the 108 cards gets a WhichMeld array for indexes 0 and 1 before any meld code
        ' uses it.
        For Melder = 0 To 1
            For i = 1 To 108
                ReDim Cds(i).WhichMeld(Melder)
            Next i
        Next Melder

        ' For every rank from Ace to King, each per-side meld array is sized for indexes 0 and 1.
        ' ReDim without Preserve also clears any earlier values.
        For TheSideN = 0 To 1
            For TheLayN = Ranks.Ace To Ranks.King
                ReDim Melds(TheLayN).CanMixed(TheSideN)
                ReDim Melds(TheLayN).CanPure(TheSideN)
                ReDim Melds(TheLayN).MeldsMade(TheSideN)
                ReDim Melds(TheLayN).MixedMeld(TheSideN)
                ReDim Melds(TheLayN).PureMelded(TheSideN)
                ReDim Melds(TheLayN).TotMelded(TheSideN)
                ReDim Melds(TheLayN).WildMelded(TheSideN)
            Next TheLayN
        Next TheSideN
        ' Replaces the target text set above with a different label format.
        TSTargetScore.Text = "Target:- " & My.Settings.TargetScore
        PrtIns(" welcome to Canasta - Press F2 or us Game Menu for a new game or to load game.")
        ' DelayMS takes the saved speed. The deal routines drop it to 20 for their animation and
        ' restore it from the same setting afterwards.
        DelayMS = My.Settings.Speed


    End Sub


    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.ShowDialog()
    End Sub

    ''' <summary>
    ''' The minimum opening meld comes from the side's saved total: 0 or less gives 15, above 0 and
    ''' under 1500 gives 50, 1500 to 2999 gives 90, and 3000 or more gives 120. For example, a total
    ''' of exactly 1500 fails the second test and passes the third, giving 90.
    ''' </summary>
    Private Sub GetMinMeld(ByVal Who As WH)
        If Who = WH.Phand Then
            If My.Settings.TotalScoreS <= 0 Then
                MinMeld(Who) = 15

            ElseIf My.Settings.TotalScoreS > 0 And My.Settings.TotalScoreS < 1500 Then
                MinMeld(Who) = 50

            ElseIf My.Settings.TotalScoreS >= 1500 And My.Settings.TotalScoreS < 3000 Then
                MinMeld(Who) = 90

            Else
                MinMeld(Who) = 120

            End If
        Else

            If My.Settings.TotalScoreN <= 0 Then
                MinMeld(Who) = 15

            ElseIf My.Settings.TotalScoreN > 0 And My.Settings.TotalScoreN < 1500 Then
                MinMeld(Who) = 50

            ElseIf My.Settings.TotalScoreN >= 1500 And My.Settings.TotalScoreN < 3000 Then
                MinMeld(Who) = 90

            Else
                MinMeld(Who) = 120

            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps drawing random card numbers until one still lies in the deck and returns it. The loop
    ''' only ends when such a card exists, so callers must deal only while stock remains.
    ''' </summary>
    Private Function GetSingleCard() As Integer
        Dim Temp As Integer = 0
        Dim Found As Boolean = False
        While Found = False
            ' Randomize reseeds from the system timer on every try.
            Randomize()
            ' Int truncates before the offset, so TheCard runs from 1 to 108, each as likely; for
            ' example 0.996 times 108 is 107.57, which gives card 108.
            Dim TheCard As Integer = Int(Rnd() * 108) + 1
            If Cds(TheCard).Pos = WH.Deck Then
                Found = True
                Temp = TheCard
                Exit While
            End If
        End While
        Return Temp
    End Function


    ''' <summary>
    ''' Rebuilds the player's hand display and counts from scratch by scanning all 108 cards in
    ''' index order. Cards start at x 20 and each sits 30 pixels right of the one before, so the
    ''' third card found lands at x 80.
    ''' </summary>
    Private Sub SortP()
        NCH(WH.Phand) = 0
        PtsHand(WH.Phand) = 0
        Dim Cnt1 As Integer = 20
        For i = 1 To 108

            If Cds(i).Pos = WH.Phand Then
                PxCds(i).Location = New Point(Cnt1, 526)
                PxCds(i).Image = Cds(i).Img
                PxCds(i).BringToFront()
                Cnt1 = Cnt1 + 30
                NCH(WH.Phand) += 1
                PtsHand(WH.Phand) += Cds(i).Pts
                ' The status labels are written only inside the match, so with an empty hand they
                ' keep their old text even though the counts drop to 0.
                TSNumCardsInHand.Text = "Cds.Hnd. " & NCH(WH.Phand)
                TSSPointsHand.Text = "Pts.Hnd. " & PtsHand(WH.Phand)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' The card's Pos is set before the animation. The card then moves through three points with a
    ''' pause between steps, and SortP puts it in its final place. DelayMs is 20 for these steps and
    ''' is restored afterwards.
    ''' </summary>
    Private Sub DealP()
        DelayMs = 20
        Dim TempCards As Integer = GetSingleCard()
        Cds(TempCards).Pos = WH.Phand
        PxCds(TempCards).Visible = True
        PxCds(TempCards).BringToFront()
        PxCds(TempCards).Location = New Point(260, 300)
        PxCds(TempCards).BringToFront()
        PauseIt()
        PxCds(TempCards).Location = New Point(160, 400)
        PxCds(TempCards).BringToFront()
        PauseIt()
        PxCds(TempCards).Location = New Point(55, 425)
        PxCds(TempCards).BringToFront()
        SortP()
        DelayMs = My.Settings.Speed
    End Sub

    ''' <summary>
    ''' Works like SortP for North but shows card backs, 5 pixels apart from x 2 on row 61. North's
    ''' point total is summed but not shown here.
    ''' </summary>
    Private Sub SortN()
        NCH(WH.NHand) = 0
        PtsHand(WH.NHand) = 0
        Dim cnt = 2
        For i = 1 To 108
            If Cds(i).Pos = WH.NHand Then
                PxCds(i).Image = My.Resources.Back1
                PxCds(i).Location = New Point(cnt, 61)
                PxCds(i).BringToFront()
                cnt = cnt + 5
                NCH(WH.NHand) += 1
                PtsHand(WH.NHand) += Cds(i).Pts
                TSNNumCardHand.Text = "Cards Hand: " & NCH(WH.NHand)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Mirrors DealP for North, moving the card through three points toward the top of the table
    ''' before SortN lays out the hand.
    ''' </summary>
    Private Sub DealN()
        DelayMs = 20
        Dim TempCards As Integer = GetSingleCard()
        Cds(TempCards).Pos = WH.NHand
        PxCds(TempCards).Visible = True
        PxCds(TempCards).BringToFront()
        PxCds(TempCards).Location = New Point(300, 200)
        PxCds(TempCards).BringToFront()
        PauseIt()
        PxCds(TempCards).Location = New Point(200, 114)
        PxCds(TempCards).BringToFront()
        PauseIt()
        PxCds(TempCards).Location = New Point(108, 80)
        PxCds(TempCards).BringToFront()
        SortN()
        DelayMs = My.Settings.Speed
    End Sub

    ''' <summary>
    ''' Shows the card's face with a longer pause (speed plus 200), then sets it at the discard spot
    ''' (448, 50). Pos is not changed here, so the caller must set it.
    ''' </summary>
    Private Sub MoveFirstCardDiscard(ByVal TempCard As Integer)
        DelayMs = My.Settings.Speed + 200
        PxCds(TempCard).Image = Cds(TempCard).Img
        PxCds(TempCard).Visible = True
        PxCds(TempCard).Location = New Point(300, 300)
        PxCds(TempCard).BringToFront()
        PauseIt()
        PxCds(TempCard).Location = New Point(448, 50)
        PxCds(TempCard).BringToFront()
        DelayMs = My.Settings.Speed
    End Sub

        ''' <summary>
        ''' Hand Pts shows meld plus bonus. In VB, + binds tighter than &amp;, so the sum is taken
        ''' before concatenation: meld 120 and bonus 300 give "Hand Pts. 420".
        ''' </summary>
        Private Sub PrintScores(ByVal Who As WH)
        Select Case Who
            Case WH.Phand
                TSSGamePts.Text = "Game Pts. " & My.Settings.TotalScoreS
                TSSMeldPts.Text = "Meld Pts. " & HandScore(WH.Phand)
                TSSBonusPts.Text = "Bonus Pts. " & BnsScore(WH.Phand)
                TSSHandPts.Text = "Hand Pts. " & HandScore(WH.Phand) + BnsScore(WH.Phand)

            Case WH.NHand
                TSNGamePts.Text = "Game Pts. " & My.Settings.TotalScoreN
                TSNMeldPts.Text = "Meld Pts. " & HandScore(WH.NHand)
                TSNBonusPts.Text = "Bonus Pts. " & BnsScore(WH.NHand)
                TSNHandPts.Text = "Hand Pts. " & HandScore(WH.NHand) + BnsScore(WH.NHand)

        End Select
    End Sub

    ''' <summary>
    ''' Recomputes the side's meld score by summing Pts over every card whose Pos marks it as melded
    ''' by that side, then shows it through PrintScores.
    ''' </summary>
    Private Sub GetMeldScores(ByVal Who As WH)
        HandScore(Who) = 0
        Select Case Who
            ' Only the player's and North's melded cards are counted. Any other Who only zeroes its
            ' score.
            Case WH.Phand
                For FCard = 1 To 108
                    If Cds(FCard).Pos = WH.MeldedS Then
                        HandScore(WH.Phand) += Cds(FCard).Pts
                    End If

                Next FCard
                PrintScores(WH.Phand)
            Case WH.NHand
                For FCard = 1 To 108
                    If Cds(FCard).Pos = WH.MeldedN Then
                        HandScore(WH.NHand) += Cds(FCard).Pts
                    End If
                Next FCard
                PrintScores(WH.NHand)
        End Select
    End Sub

    ''' <summary>
    ''' Sets the discard label by priority. A side without its minimum meld gets red Blocked. A
    ''' black three, two, joker or red three on top also gets red Blocked. Any such card elsewhere
    ''' in the pile gives yellow Frozen, and otherwise the label shows green Clear. The first test
    ''' that matches exits, so only one state shows; NCD supplies the count.
    ''' </summary>
    Private Sub DiscardFrozen(ByVal Who As WH)
        If MinMeldMet(Who) = False Then
            LblDiscard.BackColor = Color.Red
            LblDiscard.Text = "Blocked " & NCD & " No MinMeld"
            LblDiscard.Refresh()
            LblDiscard.Update()
            Exit Sub
        End If
        ' UpCard and NCD must both be positive, so an empty pile or an UpCard of 0 skips the
        ' top-card check.
        If UpCard > 0 And NCD > 0 Then
        If Cds(UpCard).Rnk = Ranks.BlackThree Or Cds(UpCard).Rnk = Ranks.Two Or Cds(UpCard).Rnk = Ranks.Joker Or Cds(UpCard).Rnk = Ranks.RedThree Then
          LblDiscard.BackColor = Color.Red
          LblDiscard.Text = "Blocked " & NCD & " Wild Up"
          LblDiscard.Refresh()
          LblDiscard.Update()
          Exit Sub
            End If
        End If
        ' This scan includes the up card itself, but an up card of these ranks has already exited
        ' above.
        For Whichpile As Integer = 1 To 108
            If Cds(Whichpile).Pos = WH.Discard Then
                If Cds(Whichpile).Rnk = Ranks.Joker Or Cds(Whichpile).Rnk = Ranks.Two Or Cds(Whichpile).Rnk = Ranks.BlackThree Or Cds(Whichpile).Rnk = Ranks.RedThree Then
                    LblDiscard.BackColor = Color.Yellow
                    LblDiscard.Text = "Frozen " & NCD & " Wild in Pile"
                    LblDiscard.Refresh()
                    LblDiscard.Update()
                    Exit Sub
                End If
            End If
        Next Whichpile
        LblDiscard.BackColor = Color.LightGreen
        LblDiscard.Text = "Clear " & NCD
        ' Refresh and Update force the label to repaint at once instead of waiting for the message
        ' loop.
        LblDiscard.Refresh()
        LblDiscard.Update()


    End Sub

   

    ''' <summary>
    ''' Recounts NCD, which DiscardFrozen later displays, while stacking every discard card at (542,
    ''' 61).
    ''' </summary>
    Private Sub ShuffleDiscard()
        NCD = 0
        Dim Cntr As Integer = 542
        Dim CntT As Integer = 61

        For i = 1 To 108
            If Cds(i).Pos = WH.Discard Then
                PxCds(i).Visible = True
                PxCds(i).Image = Cds(i).Img
                PxCds(i).Left = Cntr
                PxCds(i).Top = CntT
                PxCds(i).BringToFront()
                NCD += 1
            End If
        Next i

        ' Every joker, two or three in the pile other than the up card is shifted 20 pixels right
        ' and sent behind, so its edge shows beside the stack.
        For i = 1 To 108
            If Cds(i).Pos = WH.Discard Then
                If i = UpCard Then
                    Continue For
                End If
                If Cds(i).Rnk = Ranks.Joker Or Cds(i).Rnk = Ranks.Two Or Cds(i).Rnk = Ranks.RedThree Or Cds(i).Rnk = Ranks.BlackThree Then
                    PxCds(i).Left += 20
                    PxCds(i).SendToBack()
                End If
            End If
        Next i
        ' The up card is put back on top at the base spot, so the shifts above never move it.
        If UpCard > 0 And NCD > 0 Then
            PxCds(UpCard).BringToFront()
            PxCds(UpCard).Top = CntT
            PxCds(UpCard).Left = Cntr
        End If

    End Sub

    ''' <summary>
    ''' Stacks every card still in the deck at (307, 61) and counts them into NCDk, which the stock
    ''' label shows.
    ''' </summary>
    Private Sub CompactDeck()
        NCDk = 0
        Dim Cntr As Integer = 307
        Dim CntT As Integer = 61
        For i = 1 To 108
            If Cds(i).Pos = WH.Deck Then
                PxCds(i).Left = Cntr
                PxCds(i).Top = CntT
                PxCds(i).BringToFront()
                PxCds(i).Visible = True
                PxCds(i).BringToFront()
                NCDk = NCDk + 1
            End If
        Next i
        LblStock.Text = "Stock " & NCDk
        DelayMs = My.Settings.Speed
    End Sub

    ''' <summary>
    ''' Only card numbers 105 to 108 are checked for the red-three positions. Each card found goes
    ''' 10 pixels below the last at the left edge, starting at 383 for the player and 211 for North;
    ''' only the player's side pauses between cards.
    ''' </summary>
    Private Sub SortRedThree(ByVal Who As WH)
        DelayMs = My.Settings.Speed + 200

        Dim CntRN = 211
        Dim CntRS = 383
        Select Case Who

            Case WH.Phand
                For BRS = 105 To 108
                    If Cds(BRS).Pos = WH.RedS Then
                        PxCds(BRS).Image = Cds(BRS).Img
                        PxCds(BRS).Top = CntRS
                        PxCds(BRS).Left = 0
                        CntRS += 10
                        PxCds(BRS).BringToFront()
                        PauseIt()
                    End If
                Next BRS
            Case WH.NHand
                For BRN = 105 To 108

                    If Cds(BRN).Pos = WH.RedN Then
                        PxCds(BRN).Image = Cds(BRN).Img
                        PxCds(BRN).Top = CntRN
                        PxCds(BRN).Left = 0
                        CntRN += 10
                        PxCds(BRN).BringToFront()

                    End If
                Next BRN

        End Select
        CardSndSlow()
        DelayMs = My.Settings.Speed
    End Sub


    ''' <summary>
    ''' Any Who other than Phand shows North's red-three bonus label.
    ''' </summary>
    Private Sub PrintRed3Bonus(ByVal Who As WH)
      
        If Who = WH.Phand Then
            LblRedThreesS.Visible = True
            LblRedThreesS.Text = "Pts. " & BnsRed3(WH.Phand)
        Else
            LblRed3N.Visible = True
            LblRed3N.Text = "Pts. " & BnsRed3(WH.NHand)
        End If

    End Sub
End Class
