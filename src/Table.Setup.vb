Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Partial Public Class Table
    Inherits System.Windows.Forms.Form

    Private Sub ClearIt()
        SetItUp.DelayMS = My.Settings.Speed

        'Set all Cards from Deck to Back (1)
        'Then move all picture boxes to the deck position
        'This is to hide the cards
        For IK As Integer = 1 To 108
            ' Slots 1 to 108 cover the whole double deck, so every card is turned face down and
            ' sent back to the deck.
            SetItUp.PxCds(IK).Image = My.Resources.Back1
            SetItUp.PxCds(IK).Visible = False
            SetItUp.Cds(IK).Pos = SetItUp.WH.Deck
        Next IK
        ' The deck is compacted only after every card's position has been set to the deck.
        Call CompactDeck()
        HandOver = False
        LblRed3N.Text = "Red Threes"
        LblRedThreesS.Text = "Red Threes"
        LblFoursN.BackColor = Color.Aquamarine
        LblFoursN.Text = "Fours"
        LblFoursS.BackColor = Color.Aquamarine
        LblFoursS.Text = "Fours"
        LblFivesN.BackColor = Color.Aquamarine
        LblFivesN.Text = "Fives"
        LblFivesS.BackColor = Color.Aquamarine
        LblFivesS.Text = "Fives"
        LblSixesN.BackColor = Color.Aquamarine
        LblSixesN.Text = "Sixes"
        LblSixesS.BackColor = Color.Aquamarine
        LblSixesS.Text = "Sixes"
        LblSevenN.BackColor = Color.Aquamarine
        LblSevenN.Text = "Sevens"
        LblSevensS.BackColor = Color.Aquamarine
        LblSevensS.Text = "Sevens"
        LblEightsN.BackColor = Color.Aquamarine
        LblEightsN.Text = "Eights"
        LblEightsS.BackColor = Color.Aquamarine
        LblEightsS.Text = "Eights"
        LblNinesN.BackColor = Color.Aquamarine
        LblNinesN.Text = "Nines"
        LblNinesS.BackColor = Color.Aquamarine
        LblNinesS.Text = "Nines"
        LblTensN.BackColor = Color.Aquamarine
        LblTensN.Text = "Tens"
        LblTensS.BackColor = Color.Aquamarine
        LblTensS.Text = "Tens"
        LblJacksN.BackColor = Color.Aquamarine
        LblJacksN.Text = "Jacks"
        LblJacksS.BackColor = Color.Aquamarine
        LblJacksS.Text = "Jacks"
        LblQueenN.BackColor = Color.Aquamarine
        LblQueenN.Text = "Queens"
        LblQueensS.BackColor = Color.Aquamarine
        LblQueensS.Text = "Queens"
        LblKingsN.BackColor = Color.Aquamarine
        LblKingsN.Text = "Kings"
        LblKingsS.BackColor = Color.Aquamarine
        LblKingsS.Text = "Kings"
        LblAcesN.BackColor = Color.Aquamarine
        LblAcesN.Text = "Aces"
        LblAcesS.BackColor = Color.Aquamarine
        LblAcesS.Text = "Aces"
        'Number of Red 3's that are in hand set to 0
        For IK As Integer = 0 To 1
            ' Index 0 and 1 are the two players, so every per-player array here is cleared for
            ' both sides.
            NumRed3(IK) = 0
            MinMeldMet(IK) = False
        Next IK

        LblInstructions.Text = "Instructions"

        'The next line will reset the total score to zero
        'only if this is a new game

        If My.Settings.GameStarted = False Then
            ' Totals are zeroed only when no game is in progress, so a resumed game keeps its
            ' running score.
            My.Settings.TotalScoreN = 0
            My.Settings.TotalScoreS = 0
            My.Settings.Save()

        End If
        PMeldDiscard = False
        'Set up card under the discard pile near stock
        'There is no UpCard and NorthCardDisc is empty
        UpCard = 0
        ' NCD counts the cards in the discard pile and is shown directly in LblDiscard.
        NCD = 0
        LblDiscard.Text = NCD
        'And by default no player has melded all cards
        bAllMelded = False
        'Set the number of cards in the stock (came with initial value of 52 originally)
        NCDk = 108
        'Set up label on Deck of cards (now only on stock)
        'The label and back color of the Stock are also reset
        LblStock.Text = "Clean"
        LblStock.BackColor = Color.LightGreen
        PTakeCard = False
        WildToMeld = 0

        'Clean up variables of Nord and South Hands
        For IK As Integer = 0 To 1
            HasCanasta(IK) = False
            OutFirstBns(IK) = 0
            BnsScore(IK) = 0
            BnsRed3(IK) = 0
            BnsCanPure(IK) = 0
            BnsCanMix(IK) = 0
            HandScore(IK) = 0
            NumRed3(IK) = 0
            ' Each player's hand count starts at 15 cards.
            NCH(IK) = 15
            PtsHand(IK) = 0
        Next IK
        'Score box North and South well as scores
        'In case the user want to restart.
        TSSGamePts.Text = "Game Pts. " & My.Settings.TotalScoreS
        TSNGamePts.Text = "Game Pts. " & My.Settings.TotalScoreN
        TSSBonusPts.Text = "Bonus Pts"
        TSNBonusPts.Text = "Bonus Pts"
        TSSHandPts.Text = "Pts. in Hand"
        TSSMeldPts.Text = "Meld Pts."
        TSNMeldPts.Text = "Meld Pts"
        'Estimate values, types and suits in the 2 decks of cards
        SetItUp.EstCardInformation()
        'Set all WhichMeld to zero because no card has been melded in any sequence
        For Ik1 As Integer = 0 To 1
            For IK As Integer = 1 To 108
                ' WhichMeld is cleared for all 108 cards for both players, so no card carries over
                ' a meld from a previous hand.
                SetItUp.Cds(IK).WhichMeld(Ik1) = 0
            Next IK
        Next Ik1
        'Set up initially for North and South players no cards have been melded and no melds have enough cards to make sequence
        For L As Integer = 0 To 1
            For M As Integer = SetItUp.Ranks.Ace To SetItUp.Ranks.King
                ' Ranks 1 to 13 are reset for both players, so meld and canasta flags start empty
                ' for each hand.
                SetItUp.Melds(M).CanMixed(L) = False
                SetItUp.Melds(M).CanPure(L) = False
                SetItUp.Melds(M).MeldsMade(L) = False
                SetItUp.Melds(M).MixedMeld(L) = False
                SetItUp.Melds(M).PureMelded(L) = 0
                SetItUp.Melds(M).TotMelded(L) = 0
                SetItUp.Melds(M).WildMelded(L) = 0
            Next M
        Next L
        For IX As Integer = 0 To 1
            For IK As Integer = SetItUp.Ranks.Ace To SetItUp.Ranks.King
                SetItUp.Melds(IK).WildMelded(IX) = 0
                SetItUp.Melds(IK).PureMelded(IX) = 0
                SetItUp.Melds(IK).MixedMeld(IX) = False
                SetItUp.Melds(IK).TotMelded(IX) = 0
                SetItUp.Melds(IK).CanMixed(IX) = False
                SetItUp.Melds(IK).CanPure(IX) = False
                SetItUp.Melds(IK).MeldsMade(IX) = False
            Next IK
        Next IX

    End Sub

    'This event is used to overide default form painting
    'It is used to paint the background on this form with
    'two easily changeable colors using a Linear Gradient Brush
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)


        Dim g As Graphics = e.Graphics
        ' Both gradient points share y = 25, so the colour changes only from left to right across
        ' the form's full width, and every row gets the same blend.
        Dim lgBrush As LinearGradientBrush = New LinearGradientBrush(New Point(0, 25), New Point(Me.Width, 25), Color.SaddleBrown, Color.Bisque)
        g.FillRectangle(lgBrush, Me.ClientRectangle)
        lgBrush.Dispose()

    End Sub
    'This Subroutine is the only one used now to
    'Sort, Place and Pack cards togheter in the deck
    Sub SortPlacePack()
        ' L is used as the vertical coordinate and H as the horizontal one.
        Dim L As Double = 300
        Dim H As Double = 300
        For IK As Integer = 1 To 108
            'Create click event for cards
            SetItUp.Cd = New PictureBox
            SetItUp.Cds(IK).Pos = SetItUp.WH.Deck
            ' Point takes whole pixels, so H and L are rounded here. Each card sits 0.52 right of
            ' and 0.52 above the one before. Card 108 lands at (355.64, 244.36), which becomes
            ' about (356, 244), so the stack leans up and right by roughly one pixel every two
            ' cards.
            SetItUp.Cd.Location = New Point(H, L)
            H += 0.52
            L -= 0.52
            SetItUp.Cds(IK).Img = My.Resources.Back1
            SetItUp.Cd.Size = New Size(55, 73)
            ' The Tag holds the card's index from 1 to 108, so the one shared click handler can
            ' tell which card was clicked.
            SetItUp.Cd.Tag = IK
            SetItUp.Cd.Parent = Me
            AddHandler SetItUp.Cd.Click, AddressOf card_Click
            'Place card in deck facing down
            SetItUp.PxCds(IK) = SetItUp.Cd
            SetItUp.PxCds(IK).Image = My.Resources.Back1
            SetItUp.PxCds(IK).BackColor = Color.Transparent
            SetItUp.PxCds(IK).Visible = True
            'pack together in deck
            SetItUp.PxCds(IK).BringToFront()
            ' Update repaints the card at once, so the deck builds up on screen one card at a time
            ' while the loop runs.
            SetItUp.PxCds(IK).Update()
        Next IK

    End Sub

    Private Sub LoadGameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadGameToolStripMenuItem.Click
        ' Loading is refused while a hand is in play, so a saved game never overwrites the live
        ' one.
        If My.Settings.GameStarted = True Then
            MessageBox.Show(My.Settings.Sname & " you cannot load a game in the middle of a hand. Please wait until hand over and then save the game and exit", "Can not load in middle of hand.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' A total above TargetScore for either player means the saved game is finished, so a
            ' fresh game starts instead of a resume.
            If My.Settings.TotalScoreS > My.Settings.TargetScore Or My.Settings.TotalScoreN > My.Settings.TargetScore Then
                'Either players has reached Target Score there is no game uncompleted
                MessageBox.Show(My.Settings.Sname & " there is no unfinished game to load therefore a new game will start now", "No unfinished game", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                'Estimate values, types and suits in the 2 decks of cards
                Call SetItUp.EstCardInformation()
                Call SetItUp.GetThePicCard()
                Call NewGame()
            ElseIf My.Settings.TotalScoreS = 0 And My.Settings.TotalScoreN = 0 Then
                MessageBox.Show(My.Settings.Sname & " there is no unfinished game to load therefore a new game will start now", "No unfinished game", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                'Estimate values, types and suits in the 2 decks of cards
                Call SetItUp.EstCardInformation()
                Call SetItUp.GetThePicCard()
                Call NewGame()
            Else
                ' Marking the game as started keeps the saved totals; ClearIt zeroes them only
                ' when GameStarted is False.
                My.Settings.GameStarted = True
                TSSGamePts.Text = "Game Pts. " & My.Settings.TotalScoreS
                TSNGamePts.Text = "Game Pts. " & My.Settings.TotalScoreN
                'Estimate values, types and suits in the 2 decks of cards
                Call SetItUp.EstCardInformation()
                Call SetItUp.GetThePicCard()
                Call NewGame()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the purchase page in the system's default browser.
    ''' </summary>
    Private Sub SpecialOfferToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpecialOfferToolStripMenuItem.Click
        'Takes us to buy the game
        'Named xdg-open: Mono's shell execute of an address finds xdg-open but never runs it.
        System.Diagnostics.Process.Start("xdg-open", "https://www.regnow.com/checkout/cart/new/PRODUCT_ID")
    End Sub

    Private Sub ChangeYourNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeYourNameToolStripMenuItem.Click
        Dim Prompt As String
        Prompt = "Please enter your name "
        Dim UserName As String
        ' InputBox returns an empty string when Cancel is pressed, and the name then stays as it
        ' was.
        UserName = InputBox(Prompt)
        If UserName = "" Then Exit Sub
        My.Settings.Sname = UserName
        ' Saving makes the new name persist to later runs, not just this session.
        My.Settings.Save()
        TSSName.Text = My.Settings.Sname
        LblNameP.Text = My.Settings.Sname
    End Sub
End Class
