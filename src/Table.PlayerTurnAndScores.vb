Partial Public Class Table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends the hand: shows each side's scoring parts, adds this hand's points to the saved game
    ''' totals and decides whether the game is over. Index 0 is the player and index 1 is the
    ''' computer throughout.
    ''' </summary>
    Private Sub GetScoresHand()
        'total ups to the game total
        Dim PtsG(1) As Integer
        Dim J As Integer
        LblCanPureN.Text = "0"
        LblCanPureP.Text = "0"
        LblCanMixedN.Text = "0"
        LblCanMixedP.Text = "0"
        LblPointsHandP.Text = "0"
        LblPointsHandN.Text = "0"
        LblRedThreesP.Text = "0"
        LblRedThreesN.Text = "0"
        LblOutFirstN.Text = "0"
        LblOutFirstP.Text = "0"
        BtnSave.Visible = True

        'reset score labels
        LblGamePointsP.Text = "0"
        LblGamePointsN.Text = "0"

        'Bringing in the results panel
        Results.Visible = True
        Results.BringToFront()
        ' Both hands are sorted before the computer's leftover cards are shown, so they are
        ' revealed in order.
        SortAhand(WH.Phand)
        SortAhand(WH.NHand)

        'turn over cards left in hand and move them along so as not to obscure the score.
        If NCH(WH.NHand) > 0 Then
            ' Cards are indexed 1 to 108. Cards still in the computer's hand are turned face up
            ' and shifted 20 pixels right. This is skipped when the computer has no cards left.
            For J = 1 To 108
                If Cds(J).Pos = WH.NHand Then
                    PxCds(J).Image = Cds(J).Img
                    PxCds(J).Left += 20
                End If
            Next J
        End If

        'Get the individual scores of meldinfo
        GetBonusScores(WH.Phand)
        GetBonusScores(WH.NHand)
        ' The labels show counts times value. For example, 2 pure canastas show 1000 and 1 mixed
        ' canasta shows 300.
        LblCanPureP.Text = BnsCanPure(WH.Phand) * 500
        LblCanPureN.Text = BnsCanPure(WH.NHand) * 500
        LblCanMixedP.Text = BnsCanMix(WH.Phand) * 300
        LblCanMixedN.Text = BnsCanMix(WH.NHand) * 300
        LblPointsHandP.Text = PtsHand(WH.Phand)
        LblPointsHandN.Text = PtsHand(WH.NHand)
        LblRedThreesP.Text = BnsRed3(WH.Phand)
        LblRedThreesN.Text = BnsRed3(WH.NHand)

        ' A side with no cards left gets 100. If both hands are empty, both get it.
        If NCH(WH.Phand) = 0 Then
            OutFirstBns(WH.Phand) = 100
            LblOutFirstP.Text = OutFirstBns(WH.Phand)
        End If

        If NCH(WH.NHand) = 0 Then
            OutFirstBns(WH.NHand) = 100
            LblOutFirstN.Text = OutFirstBns(WH.NHand)
        End If

        'Individual scores into totals.
        My.Settings.TotalScoreS += (BnsScore(WH.Phand) + OutFirstBns(WH.Phand) + HandScore(WH.Phand) - PtsHand(WH.Phand))
        My.Settings.TotalScoreN += (BnsScore(WH.NHand) + OutFirstBns(WH.NHand) + HandScore(WH.NHand) - PtsHand(WH.NHand))
        My.Settings.Save()
        '  Points of this hand
        PtsG(WH.Phand) = BnsScore(WH.Phand) + OutFirstBns(WH.Phand) + HandScore(WH.Phand) - PtsHand(WH.Phand)
        PtsG(WH.NHand) = BnsScore(WH.NHand) + OutFirstBns(WH.NHand) + HandScore(WH.NHand) - PtsHand(WH.NHand)
        LBlHandTotalP.Text = PtsG(WH.Phand)
        LblHandTotalN.Text = PtsG(WH.NHand)

        LblGamePointsP.Text = My.Settings.TotalScoreS
        LblGamePointsN.Text = My.Settings.TotalScoreN

        LblCardPointsP.Text = HandScore(WH.Phand)
        LblCardPointsN.Text = HandScore(WH.NHand)

        LblNameP.Text = My.Settings.Sname
        LblNameR.Text = My.Settings.NName

        'reset variables for next hand
        For N As Integer = 0 To 1
            HandScore(N) = 0
            BnsScore(N) = 0
            BnsCanPure(N) = 0
            BnsCanMix(N) = 0
            OutFirstBns(N) = 0
            BnsRed3(N) = 0
            PtsHand(N) = 0
        Next N
        ' Equal hand points fall to the Else branch and are reported as a player win.
        If PtsG(WH.NHand) > PtsG(WH.Phand) Then
            LblInfoScores.Text = "Sorry, " + My.Settings.NName + "beat you this hand. See scores above."
        Else
            LblInfoScores.Text = "Well done, you won this hand.See scores above."
        End If

        ' The game ends only when a total is strictly greater than TargetScore. Reaching it
        ' exactly does not end the game. Save is hidden once the game is over.
        If My.Settings.TotalScoreN > My.Settings.TargetScore Or My.Settings.TotalScoreS > My.Settings.TargetScore Then
            LblInfoScores.Text &= vbCrLf & "Game is over - click 'Carry On' button'"
            BtnSave.Visible = False
        Else
            BtnSave.Text = "Exit and Save"
            LblInfoScores.Text &= vbCrLf & "Game not over - click 'Carry On' button or 'Éxit Game'"
        End If
        ' Restores the normal animation delay, which MakeDiscard raises while a card is moving.
        DelayMS = My.Settings.Speed
    End Sub


    ''' <summary>
    ''' True as soon as any card is found in the player's melded area (WH.MeldedS). The scan stops
    ''' at the first match.
    ''' </summary>
    Private Function CheckCardsMeldedP() As Boolean
        'Has the player melded cards in the Meld area This indicates that the player did not click them back to hand.
        '   so system assumes they wish to discard.

        Dim J As Integer
        Dim CardsMelded As Boolean = False

        For J = 1 To 108
            If Cds(J).Pos = WH.MeldedS Then
                CardsMelded = True
                Exit For
            End If
        Next
        Return CardsMelded
    End Function


    ''' <summary>
    ''' This does not discard. It only switches the state to PDiscard = True and PMeld = False, so
    ''' the player's next card click in card_Click becomes the discard.
    ''' </summary>
    Private Sub BtnDiscard_Click(sender As System.Object, e As System.EventArgs) Handles BtnDiscard.Click
        'Most code now in MakeDiscard Sub. Just stops going back before min meld is checked.
        SortP()

        'Check cards melded and if min meld is not met
        ' Cards are left in the meld area but the minimum meld is not met. GoBack is called and
        ' the state stays in melding.
        If CheckCardsMeldedP() And MinMeldMet(WH.Phand) = False Then
            GoBack()
            'so when error message is acknowledged, play continues to allow player to click on cards or stock
            PMeld = True
            PDiscard = False
            MessageBox.Show(My.Settings.Sname + " you have not met the Minimum Meld. Please try again or just discard.", "Min Meld Not Met.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' From here the stock and discard pile are closed and only a discard click is expected.
        PMeld = False
        PDiscard = True
        BtnDiscard.Visible = False
        BtnTakeBack.Visible = False
    End Sub

    ''' <summary>
    ''' Called only after CanJMeld has passed. MN is the meld index, which equals the rank value,
    ''' with 1 for Aces. WildToMeld is the hand card raised earlier in card_Click.
    ''' </summary>
    Private Sub ActionLblClicked(MN As Integer)
        If Not Cds(WildToMeld).Rnk = Ranks.Joker And Not Cds(WildToMeld).Rnk = Ranks.Two Then
            MessageBox.Show(My.Settings.Sname + " the card you clicked in your hand is not a Wild card and cannot be added.", "Not a wild card", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SortP()
            Exit Sub
        End If
        ' The meld is marked mixed and its wild count is raised before VariablesForMeld moves the
        ' card. CanJMeld reads WildMelded the next time a wild is added.
        Melds(MN).MixedMeld(WH.Phand) = True
        Melds(MN).WildMelded(WH.Phand) += 1
        VariablesForMeld(WildToMeld, MN, WH.Phand)
        SortaMeld(MN, WH.Phand)
        SortAhand(WH.Phand)
        'Get player meld scores
        GetBonusScores(WH.Phand)
        'Print player scores
        PrintScores(WH.Phand)
        ' Clears the raised wild selection (0 for an Integer), so a later label click does not add
        ' the same card again.
        WildToMeld = Nothing
    End Sub
    ''' <summary>
    ''' Wild cards may never outnumber pure cards after the wild is added. For example, 3 pure and 1
    ''' wild gives Allowed 2, not more than 3, so it is accepted. 2 pure and 2 wild gives Allowed 3,
    ''' more than 2, so it is rejected. An empty meld gives pure 0 and Allowed 1, so it is rejected
    ''' by the first test.
    ''' </summary>
    Private Function CanJMeld(TheMeld As Integer) As Boolean
        Dim PureMelded As Integer
        Dim CanAdd As Boolean = True
        Dim Allowed As Integer
        PureMelded = Melds(TheMeld).TotMelded(WH.Phand) - Melds(TheMeld).WildMelded(WH.Phand)
        Allowed = Melds(TheMeld).WildMelded(WH.Phand) + 1
        If Allowed > PureMelded Then
            MessageBox.Show(My.Settings.Sname + "you cannot add a wild card to this meld, it already has the maximum.", "Cannot add wild card", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CanAdd = False
        ElseIf Melds(TheMeld).TotMelded(WH.Phand) = 1 Then
            MessageBox.Show(My.Settings.Sname + "you cannot add a wild card to this meld as it only has 1 pure card.", "Cannot add wild card", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CanAdd = False
        Else
        End If
        Return CanAdd
    End Function

    ''' <summary>
    ''' Each meld label first checks the wild limit and then adds the raised wild card to the meld
    ''' of that rank. A refusal only re-sorts the hand.
    ''' </summary>
    Private Sub LblFoursS_Click(sender As System.Object, e As System.EventArgs) Handles LblFoursS.Click
        If CanJMeld(Ranks.Four) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Four)
    End Sub

    Private Sub LblFivesS_Click(sender As System.Object, e As System.EventArgs) Handles LblFivesS.Click
        If CanJMeld(Ranks.Five) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Five)
    End Sub

    Private Sub LblSixesS_Click(sender As System.Object, e As System.EventArgs) Handles LblSixesS.Click
        If CanJMeld(Ranks.Six) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Six)
    End Sub

    Private Sub LblSevensS_Click(sender As System.Object, e As System.EventArgs) Handles LblSevensS.Click
        If CanJMeld(Ranks.Seven) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Seven)
    End Sub

    Private Sub LblEightsS_Click(sender As System.Object, e As System.EventArgs) Handles LblEightsS.Click
        If CanJMeld(Ranks.Eight) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Eight)
    End Sub

    Private Sub LblNinesS_Click(sender As System.Object, e As System.EventArgs) Handles LblNinesS.Click
        If CanJMeld(Ranks.Nine) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Nine)
    End Sub

    Private Sub LblTensS_Click(sender As System.Object, e As System.EventArgs) Handles LblTensS.Click
        If CanJMeld(Ranks.Ten) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Ten)
    End Sub

    Private Sub LblJacksS_Click(sender As System.Object, e As System.EventArgs) Handles LblJacksS.Click
        If CanJMeld(Ranks.Jack) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Jack)
    End Sub

    Private Sub LblQueensS_Click(sender As System.Object, e As System.EventArgs) Handles LblQueensS.Click
        If CanJMeld(Ranks.Queen) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Queen)
    End Sub

    Private Sub LblKingsS_Click(sender As System.Object, e As System.EventArgs) Handles LblKingsS.Click
        If CanJMeld(Ranks.King) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.King)
    End Sub

    Private Sub LblAcesS_Click_1(sender As System.Object, e As System.EventArgs) Handles LblAcesS.Click
        If CanJMeld(Ranks.Ace) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Ace)
    End Sub

    Private Sub LblAcesS_Click(sender As Object, e As EventArgs)
        If CanJMeld(Ranks.Ace) = False Then
            SortP()
            Exit Sub
        End If
        ActionLblClicked(Ranks.Ace)
    End Sub

    ''' <summary>
    ''' A card can be melded if the meld of its rank already exists. Otherwise the hand must hold 3
    ''' or more of that rank, or exactly 2 plus at least one Two or Joker. For example, 7, 7 and
    ''' Joker passes, and 7, 7 alone does not.
    ''' </summary>
    Private Function CheckCardCanBeAddedMeld(TheCard As Integer) As Boolean
        'This checks :
        '  if cards can be added to a meld on the table
        ' or                            Card is one that can form a new meld
        Dim Can As Boolean = False
        Dim Rnk As Integer = Cds(TheCard).Rnk 'As Integer = which meld is this card to go into?
        Dim NCPure As Integer = 0 'No of cards pure in hand
        Dim NCWild As Integer = 0 'No of Wild in hand
        'Meld already made with pure? Or wilds?
        If Melds(Rnk).MeldsMade(WH.Phand) = True Then
            Can = True
        Else
            'Check in hand for a 2/3 of cards/wilds
            For J As Integer = 1 To 108
                'Find 3 or more cards of the same rank
                If Cds(J).Pos = WH.Phand Then
                    ' The clicked card is itself in the hand, so it is part of NCPure.
                    If Cds(J).Rnk = Cds(TheCard).Rnk Then
                        NCPure += 1
                    End If
                End If
            Next
            For J As Integer = 1 To 108
                'Find and count wilds. Could be used for such as 2, 2, 3 - A four or 5 or 6 meld.
                If Cds(J).Pos = WH.Phand Then
                    If Cds(J).Rnk = Ranks.Joker Or Cds(J).Rnk = Ranks.Two Then
                        NCWild += 1
                    End If
                End If
            Next J
            If NCPure >= 3 Then
                Can = True
            Else
                If NCPure = 2 And NCWild >= 1 Then
                    Can = True
                Else
                End If
            End If
        End If
        Return Can
    End Function

    ''' <summary>
    ''' Adds to CardCount by rank for every card in the player's hand. It does not clear CardCount
    ''' first.
    ''' </summary>
    Private Sub GetCardCount()
        For J As Integer = 1 To 108
            If Cds(J).Pos = WH.Phand Then
                CardCount(Cds(J).Rnk) += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' A single click handler for every card picture. Its meaning depends on the state flags:
    ''' PTakeCard means draw or take the pile, PMeld means meld from hand, and PDiscard with PMeld
    ''' False means discard the clicked card.
    ''' </summary>
    Private Sub card_Click(sender As System.Object, e As System.EventArgs)
        'If PTurn = true the player can take a card from the deck or discrd pilepile or place meld cards form hand
        'or add Wild cards to existing melds or discard a card.

        Dim TheCard As Integer = sender.Tag
        Dim K As Integer
        Dim LR3s As Integer
        Dim BlackThreesMelded As Integer
        '  Exit this procedure if Not Pturn or if the computer clicks a card in hand.
        If Pturn = False Or Cds(TheCard).Pos = WH.NHand Or My.Settings.GameStarted = False Then Return

        BlackThreesMelded = 0

        'Convert red Threes Wilds & establish potential points in case of a game out.
        EstablishPoints(WH.Phand)
        SortP() 'In Sub SortP() the turn is passed to the computer. This code not below so not if discard etc. 
        'Take a card from the deck if turn and MS therefore TakeMCard=True
        If PTakeCard = True Then
            ' A stock click always draws two cards and moves straight into the melding state.
            If Cds(TheCard).Pos = WH.Deck Then
                PTakeCard = False
                PauseIt()
                'Take cards from the stock
                For K = 1 To 2
                    TakeCardDeck(WH.Phand)
                Next K
                PMeld = True
                PTakeCard = False
                PrtIns(" now Meld if can/wish then Discard.")
                BtnTakeBack.Visible = True
                BtnDiscard.Visible = True
                BtnDiscard.BringToFront()
                Exit Sub
            End If
            If Cds(TheCard).Pos = WH.Discard Then
                If CanTakeTheDiscard(WH.Phand) = True Then
                    ' The pile is taken only when CanTakeTheDiscard allows it and the clicked card
                    ' has the same rank as the up card.
                    If Cds(TheCard).Rnk = Cds(UpCard).Rnk Then
                        DiscardTakenP = True
                        PTakeCard = False
                        TakeDiscardPile(WH.Phand)
                        PMeld = True
                        PrtIns(" now Meld if you wish and can and then Discard.")
                        BtnTakeBack.Visible = True
                        BtnDiscard.Visible = True
                        BtnDiscard.BringToFront()
                        Exit Sub
                    End If
                Else
                    PrtIns(" you cannot Meld the Discard. Click on Stock for two cards.")
                    LblDiscard.Update()
                    LblDiscard.Refresh()
                    Exit Sub
                End If
            End If
        End If

        'It is either meld or meld and discard so the players is not able to take cards form either Deck or Discard Pile.
        If PMeld = True Then
            BtnDiscard.Visible = True
            BtnDiscard.BringToFront()
            PrtIns(" click cards to meld if you wish or button to Discard.")
            If Cds(TheCard).Pos = WH.Phand Then
                If Cds(TheCard).Rnk = Ranks.Two Or Cds(TheCard).Rnk = Ranks.Joker Then
                    ' A wild card that is the last card in hand cannot be placed without a
                    ' canasta, since that would empty the hand.
                    If Not HasCanasta(WH.Phand) And NCH(WH.Phand) = 1 Then
                        PrtIns(" you cannot add this Wild card - no Canasta.")
                        Exit Sub
                    End If
                    ' The wild is only selected and raised 25 pixels here. It joins a meld when
                    ' the player clicks a meld label, which goes through CanJMeld and
                    ' ActionLblClicked.
                    WildToMeld = TheCard
                    PxCds(WildToMeld).Top -= 25
                    PrtIns(" click label over meld to add this wild card.")
                    Exit Sub
                End If

                'Meld Black Threes if Last in hand
                BlackThreesMelded = 0
                ' Black threes can only be melded as the player's entire remaining hand, with a
                ' canasta. They all go into meld 3 together, and the loop stops once the count of
                ' threes has been moved.
                If CardCount(Ranks.BlackThree) = 3 And Cds(TheCard).Rnk = Ranks.BlackThree Then
                    If NCH(WH.Phand) = 3 Then
                        If HasCanasta(WH.Phand) Then
                            'Meld remaining 3 Black threes creating a new 3 meld.
                            For LR3s = 1 To 108
                                If Cds(LR3s).Pos = WH.Phand Then
                                    If Cds(LR3s).Rnk = Ranks.BlackThree Then
                                        VariablesForMeld(LR3s, Ranks.BlackThree, WH.Phand)
                                        SortaMeld(Ranks.BlackThree, WH.Phand)
                                        BlackThreesMelded += 1
                                        If BlackThreesMelded = 3 Then Exit Sub
                                    End If
                                End If
                            Next LR3s
                        End If
                    Else
                        If Not HasCanasta(WH.Phand) Then
                            LblInstructions.Text = My.Settings.Sname + " you must have Canasta to go out. Cannot meld Black Threes"
                        Else
                            LblInstructions.Text = My.Settings.Sname + " you must exactly 3/4 black 3s as last in hand. Cannot meld Black Threes"
                        End If
                        Exit Sub
                    End If
                End If
                'As above but for 4 black Threes last in hand
                BlackThreesMelded = 0
                If CardCount(Ranks.BlackThree) = 4 And Cds(TheCard).Rnk = Ranks.BlackThree Then
                    If NCH(WH.Phand) = 4 Then
                        If HasCanasta(WH.Phand) Then
                            For LR3s = 1 To 108
                                If Cds(LR3s).Pos = WH.Phand Then
                                    If Cds(LR3s).Rnk = Ranks.BlackThree Then
                                        VariablesForMeld(LR3s, Ranks.BlackThree, WH.Phand)
                                        SortaMeld(Ranks.BlackThree, WH.Phand)
                                        BlackThreesMelded += 1
                                        If BlackThreesMelded = 4 Then Exit Sub
                                    End If
                                End If
                            Next LR3s
                        End If
                    Else
                        If Not HasCanasta(WH.Phand) Then
                            LblInstructions.Text = My.Settings.Sname + " you must have Canasta to go out. Cannot meld Black Threes"
                        Else
                            LblInstructions.Text = My.Settings.Sname + " you must exactly 3/4 black 3s as last in hand. Cannot meld Black Threes"
                        End If
                        Exit Sub
                    End If
                End If

                'Checks if card can be added to an existing meld on the table or is a of THAT RANK can form a new meld which has not yet been created
                If Cds(TheCard).Rnk = Ranks.Four Then
                    ' Ranks Four to Ace all take the same path, with the rank value used as the
                    ' meld index. Twos and Jokers are handled above, and threes never reach this
                    ' path.
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Five Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Six Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Seven Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Eight Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Nine Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Ten Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Jack Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Queen Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.King Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
                If Cds(TheCard).Rnk = Ranks.Ace Then
                    If CheckCardCanBeAddedMeld(TheCard) = True Then
                        VariablesForMeld(TheCard, Cds(TheCard).Rnk, WH.Phand)
                        SortaMeld(Cds(TheCard).Rnk, WH.Phand)
                        SortP()
                        Exit Sub
                    Else
                        LblInstructions.Text = My.Settings.Sname + " you cannot make or add to a meld with this card. "
                    End If
                End If
            End If
        End If

        ' Discard stage, reached only after BtnDiscard_Click. Each check below that fails returns
        ' to the melding state with both buttons shown.
        If PDiscard = True And PMeld = False Then
            If CheckMeldsCompleteP() = False Then
                PrtIns(" an incomplete Meld - please complete or click TakeBack")
                PDiscard = False
                PMeld = True
                BtnDiscard.Visible = True
                BtnDiscard.BringToFront()
                BtnTakeBack.Visible = True
                BtnTakeBack.BringToFront()
                Exit Sub
            End If
            'Meld scores to add to total hand -
            '  note bonus bonus points for completed Canasta
            '      plus offset for those Canasta not completed
            '      are calculated in Scores
            GetMeldScores(WH.Phand)
            'Check Min Meld is met
            If HandScore(WH.Phand) > 0 Then
                ' The minimum meld is only tested when something has been melded this hand, which
                ' means HandScore(WH.Phand) > 0. A plain discard with no melds skips it.
                If MinMeldMet(WH.Phand) = False And HandScore(WH.Phand) < MinMeld(WH.Phand) Then
                    PrtIns(" you have not made min. meld - meld more or Take Back.")
                    PDiscard = False
                    PMeld = True
                    BtnTakeBack.Visible = True
                    BtnTakeBack.BringToFront()
                    BtnDiscard.Visible = True
                    BtnDiscard.BringToFront()
                    Exit Sub
                End If
            End If

            ' With no canasta the last card cannot be discarded, so the turn passes to the
            ' computer without a discard.
            If HasCanasta(WH.Phand) = False And NCH(WH.Phand) = 1 Then
                PrtIns(" you cannot discard last card with no Canasta " + My.Settings.NName + " will now play.")
                Pturn = False
                PMeld = False
                PDiscard = False
                Exit Sub
            Else
                MakeDiscard(WH.Phand, TheCard)
            End If
            PMeld = False
            PDiscard = False
            PTakeCard = False
            Pturn = False
            SortP()
            PrtIns(" " + My.Settings.NName + " will now play.")
        End If
    End Sub

    ''' <summary>
    ''' Every meld that has been started, except Twos and Threes (indexes 2 and 3), must hold at
    ''' least 3 cards before a discard is allowed.
    ''' </summary>
    Private Function CheckMeldsCompleteP() As Boolean
        'Has the player completed each meld in the Meld area? If not, 
        'System does not want to guess so cannot discard.

        Dim J As Integer
        Dim Com As Boolean = True


        For J = Ranks.Ace To Ranks.King
            If J = Ranks.Two Or J = Ranks.BlackThree Then
            Else
                If Melds(J).MeldsMade(WH.Phand) Then
                    If Melds(J).TotMelded(WH.Phand) < 3 Then
                        Com = False
                        Exit For
                    End If
                End If
            End If
        Next J
        Return Com
    End Function

    ''' <summary>
    ''' Moves TheCard to the discard pile and animates it in three steps with PauseIt between them.
    ''' Pos and UpCard change before the animation, so the card is already the up card while it is
    ''' moving.
    ''' </summary>
    Private Sub MakeDiscard(ByVal Who As WH, ByVal TheCard As Integer)

        'Delay for a slightly larger time to give player an opportunity to see the actual discard
        DelayMS = My.Settings.Speed + 100

        'Make the discard
        'Change the field
        Cds(TheCard).Pos = WH.Discard
        UpCard = TheCard
        If Who = WH.NHand Then
            ' The computer's card is turned face up before it starts moving.
            PxCds(TheCard).Image = Cds(TheCard).Img
            PxCds(TheCard).Location = New Point(200, 170)
            PxCds(TheCard).BringToFront()
            PauseIt()
            PxCds(TheCard).Location = New Point(360, 130)
            PxCds(TheCard).BringToFront()
            PauseIt()
            PxCds(TheCard).Location = New Point(450, 50)
            PxCds(TheCard).BringToFront()
            PauseIt()
        Else
            'Discard Picture box in front of the first card in the current hand
            'then doing something similar to computer's discard which came from its hand and changes position etc.
            'and relabel properties of the card as is in Discard pile
            PxCds(TheCard).Location = New Point(270, 340)
            PxCds(TheCard).BringToFront()
            PauseIt()
            PxCds(TheCard).Location = New Point(400, 200)
            PxCds(TheCard).BringToFront()
            PauseIt()
            PxCds(TheCard).Location = New Point(450, 50)
            PxCds(TheCard).BringToFront()
            PauseIt()
        End If
        ' The discarding hand is sorted and rescored after the move, so its score labels reflect
        ' the card that has left.
        ShuffleDiscard()
        CardSndSlow()
        SortAhand(Who)
        GetBonusScores(Who)
        PrintScores(Who)
        DelayMS = My.Settings.Speed
    End Sub

    ''' <summary>
    ''' Restores a meld label's text and colour, selected by rank value with 1 for Aces. Twos and
    ''' Threes have no label.
    ''' </summary>
    Private Sub ChangeTxtLbl(Rnk As Ranks)
        Select Case Rnk
            Case Ranks.Four
                LblFoursS.Text = "Fours"
                LblFoursS.BackColor = Color.Aquamarine


            Case Ranks.Five
                LblFivesS.Text = "Fives"
                LblFivesS.BackColor = Color.Aquamarine


            Case Ranks.Six
                LblSixesS.Text = "Sixes"
                LblSixesS.BackColor = Color.Aquamarine


            Case Ranks.Seven
                LblSevensS.Text = "Sevens"
                LblSevensS.BackColor = Color.Aquamarine

            Case Ranks.Eight
                LblEightsS.Text = "Eight"
                LblEightsS.BackColor = Color.Aquamarine

            Case Ranks.Nine
                LblNinesS.Text = "Nines"
                LblNinesS.BackColor = Color.Aquamarine

            Case Ranks.Ten
                LblTensS.Text = "Tens"
                LblTensS.BackColor = Color.Aquamarine

            Case Ranks.Jack
                LblJacksS.Text = "Jacks"
                LblJacksS.BackColor = Color.Aquamarine

            Case Ranks.Queen
                LblQueensS.Text = "Queens"
                LblQueensS.BackColor = Color.Aquamarine

            Case Ranks.King
                LblKingsS.Text = "Kings"
                LblKingsS.BackColor = Color.Aquamarine

            Case Ranks.Ace
                LblAcesS.Text = "Aces"
                LblAcesS.BackColor = Color.Aquamarine

        End Select
    End Sub
End Class
