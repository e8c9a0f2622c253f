' Runs the draw-and-meld phase of a two-sided canasta game on the form: dealing, drawing from the
' stock with animated card pictures, laying red threes aside, deciding whether a side may take the
' discard pile, and recording a melded card and rescoring. Cards are indexed 1 to 108 in Cds, with
' matching pictures in PxCds, and a card's owner or place is its Pos value. Drawing and red threes
' form a loop: TakeCardDeck ends with CheckforRed3, which sets each red three aside and calls
' ActionRed3, which rescores and draws again, until a drawn card is not a red three or the stock
' is empty. Animations pause through PauseIt for DelayMS, which several methods change and then
' reset to the Speed setting.
Option Strict On
Partial Public Class Table
    Inherits System.Windows.Forms.Form

    '  Determine current scores
    Private Sub GetBonusScores(Who As WH)
        ' All five totals for this side are cleared first, so each call rebuilds them from the
        ' current card positions and melds rather than adding to old values.
        BnsScore(Who) = 0
        BnsRed3(Who) = 0
        NumRed3(Who) = 0
        BnsCanMix(Who) = 0
        BnsCanPure(Who) = 0
        Select Case Who
            Case WH.NHand
                ' Only cards 105 to 108 are checked for the red-three areas; a side other than
                ' NHand or Phand keeps a count of zero.
                For J As Integer = 105 To 108
                    If Cds(J).Pos = WH.RedN Then NumRed3(WH.NHand) += 1
                Next
            Case WH.Phand
                For J As Integer = 105 To 108
                    If Cds(J).Pos = WH.RedS Then NumRed3(WH.Phand) += 1
                Next
        End Select


        ' HasMelded becomes true if the player has any meld of a natural rank. Wild cards and threes
        ' are skipped, so they never count as the first meld.
        Dim HasMelded As Boolean = False
        For J As Integer = 1 To 108      '   Have they made at least one meld
            If Cds(J).Rnk = Ranks.Joker Then Continue For
            If Cds(J).Rnk = Ranks.Two Then Continue For
            If Cds(J).Rnk = Ranks.BlackThree Then Continue For
            If Cds(J).Rnk = Ranks.RedThree Then Continue For
            If Melds(Cds(J).Rnk).MeldsMade(Who) Then HasMelded = True
        Next
        ' Red threes cost 100 each before the side has melded and earn 100 each after; the
        ' four-card cases below replace this with 800 or -800. Example: three red threes give 300
        ' with a meld and -300 without.
        If HasMelded = False Then
            BnsRed3(Who) = -100 * NumRed3(Who)
            PrintRed3Bonus(Who)
        Else
            BnsRed3(Who) = 100 * NumRed3(Who)
            PrintRed3Bonus(Who)
        End If
        If HasMelded Then
            If NumRed3(Who) = 4 Then
                BnsRed3(Who) = 800
                PrintRed3Bonus(Who)
            End If
        End If
        If HasMelded = False Then
            If NumRed3(Who) = 4 Then
                BnsRed3(Who) = -800
                PrintRed3Bonus(Who)
            End If
        End If
        ' Each rank with seven or more melded cards counts as one canasta: 500 points and a pure
        ' count if no wild card is in it, 300 points and a mixed count otherwise.
        For MNum As Integer = Ranks.Ace To Ranks.King     '  skip jokers and two in determining canasta
            If MNum = Ranks.Two Then Continue For
            If MNum = Ranks.BlackThree Then Continue For
            If Melds(MNum).TotMelded(Who) >= 7 Then
                If Melds(MNum).WildMelded(Who) = 0 Then         '  Pure Canasta
                    BnsScore(Who) += 500
                    BnsCanPure(Who) += 1
                End If
            End If
            If Melds(MNum).TotMelded(Who) >= 7 Then
                If Melds(MNum).WildMelded(Who) > 0 Then         '  Mixed Canasta
                    BnsScore(Who) += 300
                    BnsCanMix(Who) += 1
                End If
            End If
        Next
        ' Example: one pure and one mixed canasta plus two red threes after melding gives 500 +
        ' 300 + 200 = 1000.
        BnsScore(Who) += BnsRed3(Who)
        PrintScores(Who)
    End Sub
    Private Sub MoveCardFromDeck(Who As WH, TheCard As Integer)
        ' Fixed 100 ms steps make the draw animation run at one pace regardless of the speed
        ' setting, which is restored at the end.
        DelayMS = 100
        Select Case Who
            Case WH.Phand
                PxCds(TheCard).Image = Cds(TheCard).Img
                PxCds(TheCard).Location = New Point(265, 108)
                PxCds(TheCard).BringToFront()
                PauseIt()

                PxCds(TheCard).Location = New Point(200, 200)
                PxCds(TheCard).BringToFront()
                PauseIt()

                PxCds(TheCard).Location = New Point(190, 336)
                PxCds(TheCard).BringToFront()
                PauseIt()

                PxCds(TheCard).Location = New Point(170, 400)
                PxCds(TheCard).BringToFront()
                PauseIt()
                SortP()
                CardSndSlow()
            Case WH.NHand
                ' The opponent's card travels face down with the back image, so any face image set
                ' by the caller is hidden again.
                PxCds(TheCard).Image = My.Resources.Back1
                PxCds(TheCard).Location = New Point(200, 130)
                PxCds(TheCard).BringToFront()
                PauseIt()

                PxCds(TheCard).Location = New Point(90, 65)
                PxCds(TheCard).BringToFront()
                PauseIt()
                SortN()
                CardSndSlow()
        End Select
        DelayMS = My.Settings.Speed
    End Sub
    Private Sub TakeCardDeck(Who As WH)
        Dim TheCard As Integer = 0
        CompactDeck()
        ' If the stock is empty, nothing is drawn, but the red-three check below still runs on the
        ' current hand.
        If NCDk > 0 Then
            TheCard = GetSingleCard()
            If Who = WH.NHand Then
                PxCds(TheCard).Visible = True
                PxCds(TheCard).Image = Cds(TheCard).Img
                PxCds(TheCard).BringToFront()
                MoveCardFromDeck(WH.NHand, TheCard)
                Cds(TheCard).Pos = WH.NHand
                SortN()
            Else
                PxCds(TheCard).Visible = True
                PxCds(TheCard).BringToFront()
                MoveCardFromDeck(WH.Phand, TheCard)
                Cds(TheCard).Pos = WH.Phand
                SortP()
            End If
        End If
        CompactDeck()
        ' This call can lead back here through ActionRed3, so each red three that is drawn is
        ' replaced by another draw.
        CheckforRed3(Who)
    End Sub
    Private Sub ActionRed3(Who As WH)
        ' The red three is laid aside and scored before the replacement is drawn, because that
        ' draw may find another red three and start the cycle again.
        SortRedThree(Who)
        GetBonusScores(Who)
        TakeCardDeck(Who)
    End Sub
    Private Sub CheckforRed3(Who As WH)
        ' The extra 150 ms keeps a red three visible as it moves aside; a nested call resets
        ' DelayMS to the setting, so later pauses in this loop run at normal speed.
        DelayMS = My.Settings.Speed + 150
        Dim J As Integer = 105
        Do
            ' Pos changes before ActionRed3 is called, so this card is not found again when the
            ' loop resumes after the nested draw; the player's picture moves up 25 pixels and the
            ' opponent's moves down 25.
            If Cds(J).Pos = Who Then
                If Cds(J).Rnk = Ranks.RedThree Then
                    If Who = WH.Phand Then
                        Cds(J).Pos = WH.RedS
                        PxCds(J).Top -= 25
                        PauseIt()
                        ActionRed3(WH.Phand)
                    Else
                        Cds(J).Pos = WH.RedN
                        PxCds(J).Top += 25
                        PauseIt()
                        ActionRed3(WH.NHand)
                    End If
                End If
            End If
            J += 1
        Loop Until J > 108
        DelayMS = My.Settings.Speed
    End Sub
    Private Sub DealEm(Who As WH)
        GetThePicCard()
        EstCardInformation()
        For J = 1 To 108
            PxCds(J).Visible = False
        Next
        ' The side passed in receives the second card of each of the fifteen rounds.
        If Who = WH.NHand Then
            For J As Integer = 1 To 15
                DealP()
                DealN()
            Next
        Else
            For J As Integer = 1 To 15
                DealN()
                DealP()
            Next
        End If
        SortN()
        SortP()
        Dim UpCrdOK = False
        Dim FirstCard = GetSingleCard()
        Cds(FirstCard).Pos = WH.Discard
        MoveFirstCardDiscard(FirstCard)
        ShuffleDiscard()
        ' Twos, jokers and either three may not be the first upcard; each such card stays in the
        ' discard pile and another is turned on top until a natural rank shows.
        Do
            If Cds(FirstCard).Rnk = Ranks.Two Or
            Cds(FirstCard).Rnk = Ranks.Joker Or
            Cds(FirstCard).Rnk = Ranks.BlackThree Or
            Cds(FirstCard).Rnk = Ranks.RedThree Then
                PrtIns(" wild card turned up - another dealt.")
                FirstCard = GetSingleCard()
                Cds(FirstCard).Pos = WH.Discard
                MoveFirstCardDiscard(FirstCard)
                ShuffleDiscard()
            Else
                UpCrdOK = True
            End If
        Loop Until UpCrdOK
        CompactDeck()
        ' The player's red threes are handled before the opponent's, and each side draws its own
        ' replacements.
        CheckforRed3(WH.Phand)
        CheckforRed3(WH.NHand)
        DelayMS = My.Settings.Speed
    End Sub
    Private Sub EstablishPoints(Who As WH)
        SortN()
        ' Every rank that appears among the 108 cards is zeroed, and then only the cards in this
        ' side's hand are counted.
        For J As Integer = 1 To 108
            CardCount(Cds(J).Rnk) = 0
        Next
        For m As Integer = Ranks.Ace To Ranks.Joker
            PossibleMeldCard(m) = False
        Next
        PossiblePoints(Who) = 0
        For J As Integer = 1 To 108
            If Cds(J).Pos = Who Then
                CardCount(Cds(J).Rnk) += 1
            End If
        Next
        ' Three or more aces count 20 points each. They are skipped if they are the whole hand,
        ' there is no canasta yet, and they would bring the aces meld to exactly seven.
        If CardCount(Ranks.Ace) >= 3 Then
            If NCH(Who) = CardCount(Ranks.Ace) And
                HasCanasta(Who) = False And
                CardCount(Ranks.Ace) + Melds(Ranks.Ace).TotMelded(Who) = 7 Then
                PossibleMeldCard(Ranks.Ace) = False
            Else
                PossiblePoints(Who) += CardCount(Ranks.Ace) * 20
                PossibleMeldCard(Ranks.Ace) = True
            End If
        End If

        ' Fours to sevens count 5 points each, with the same exactly-seven exception as the aces.
        For j As Integer = Ranks.Four To Ranks.Seven
            If CardCount(j) >= 3 Then
                If NCH(Who) = CardCount(j) And
                    HasCanasta(Who) = False And
                    CardCount(j) + Melds(j).TotMelded(Who) = 7 Then
                    PossibleMeldCard(j) = False
                Else
                    PossiblePoints(Who) += CardCount(j) * 5
                    PossibleMeldCard(j) = True
                End If
            End If
        Next

        ' Eights to kings count 10 each. Example: three kings and four fives in hand give 3 × 10 +
        ' 4 × 5 = 50 possible points.
        For j As Integer = Ranks.Eight To Ranks.King
            If CardCount(j) >= 3 Then
                If NCH(Who) = CardCount(j) And
                    HasCanasta(Who) = False And
                    CardCount(j) + Melds(j).TotMelded(Who) = 7 Then
                    PossibleMeldCard(j) = False
                Else
                    PossiblePoints(Who) += CardCount(j) * 10
                    PossibleMeldCard(j) = True
                End If
            End If
        Next

        ' A single ace, or below a four to king, may go onto a meld already made, unless it is
        ' the last card in hand, there is no canasta yet, and it would make that meld exactly seven.
        If CardCount(Ranks.Ace) >= 1 And Melds(Ranks.Ace).MeldsMade(Who) Then
            If NCH(Who) = 1 And
                HasCanasta(Who) = False And
                CardCount(Ranks.Ace) + Melds(Ranks.Ace).TotMelded(Who) = 7 Then
                PossibleMeldCard(Ranks.Ace) = False
            Else
                PossibleMeldCard(Ranks.Ace) = True
            End If
        End If

        ' With one card left, this pass can turn off a rank that was marked above; ranks with no
        ' meld made are otherwise left as they were.
        For j As Integer = Ranks.Four To Ranks.King
            If NCH(Who) = 1 And
                HasCanasta(Who) = False And
                CardCount(j) + Melds(j).TotMelded(Who) = 7 Then
                PossibleMeldCard(j) = False
            Else
                If CardCount(j) >= 1 And Melds(j).MeldsMade(Who) Then PossibleMeldCard(j) = True
            End If
        Next
        DelayMS = My.Settings.Speed

    End Sub
    Private Function CanTakeTheDiscard(Who As WH) As Boolean
        Dim CanTake As Boolean = False
        If Who = WH.Phand Then SortP() Else SortN()
        If NCD = 0 Then               '   No cards in discard
            CanTake = False
            Return CanTake
        End If
        ' EstablishPoints runs here for its effect on CardCount, PossibleMeldCard and
        ' PossiblePoints; this function reads none of them.
        EstablishPoints(Who)
        ' The discard label's back colour carries the pile state: red always refuses, yellow means
        ' wild cards are in the pile, and light green applies the normal rules; any other colour
        ' falls through and returns False. Only the player is shown the reason.
        If LblDiscard.BackColor = Color.Red And MinMeldMet(Who) = False Then
            If Who = WH.Phand Then
                MessageBox.Show(My.Settings.Sname + " discard pile is blocked as you have not made the minimum meld.", "Cannot take discard.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            CanTake = False
            Return CanTake
        End If
        If LblDiscard.BackColor = Color.Red Then
            If Who = WH.Phand Then
                MessageBox.Show(My.Settings.Sname + " discard pile is frozen with black three or wild card on top and you cannot take this turn.", "Cannot take discard.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            CanTake = False
            Return CanTake
        End If
        If MinMeldMet(Who) = False Then
            If Who = WH.Phand Then
                MessageBox.Show(My.Settings.Sname + " you have not yet made your minimum meld and cannot take this turn", "Cannot take discard.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            CanTake = False
            Return CanTake
        End If
        Dim UpcardNum As Integer = 0
        Dim WildNum As Integer = 0
        ' UpcardNum counts natural cards in hand that match the upcard's rank; WildNum counts twos
        ' and jokers.
        For j As Integer = 1 To 108
            If Cds(j).Pos = Who Then
                If Cds(j).Rnk <> Ranks.Two And Cds(j).Rnk <> Ranks.Joker Then
                    If Cds(j).Rnk = Cds(UpCard).Rnk Then UpcardNum += 1
                End If
                If Cds(j).Rnk = Ranks.Two Or Cds(j).Rnk = Ranks.Joker Then WildNum += 1
            End If
        Next
        ' Yellow demands two natural matches and ignores wild cards. Example: one nine and a joker
        ' against a nine upcard is refused here but accepted under green.
        If LblDiscard.BackColor = Color.Yellow Then
            If UpcardNum < 2 Then
                If Who = WH.Phand Then
                    MessageBox.Show(My.Settings.Sname + " you must have two cards of same value as upcard when there are wild cards in the pile.You cannot take this turn", "Cannot take discard.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
                CanTake = False
                Return CanTake
            ElseIf UpcardNum >= 2 Then
                CanTake = True
                Return CanTake
            End If
        End If

        ' Green allows a take when the side already has a meld of the upcard's rank, holds a wild
        ' card plus one match, or holds two matches.
        If LblDiscard.BackColor = Color.LightGreen Then
            If Melds(Cds(UpCard).Rnk).MeldsMade(Who) Then
                CanTake = True
            ElseIf WildNum >= 1 And UpcardNum >= 1 Then
                CanTake = True
            ElseIf UpcardNum >= 2 Then
                CanTake = True
            End If
        End If
        Return CanTake
    End Function
    Private Sub MoveDiscardMiddle(TheCard As Integer)
        ' Each step takes a fixed 150 ms, and then the speed setting is restored.
        DelayMS = 150
        PxCds(TheCard).Location = New Point(426, 95)
        PxCds(TheCard).BringToFront()
        PauseIt()
        PxCds(TheCard).Location = New Point(318, 198)
        PxCds(TheCard).BringToFront()
        PauseIt()
        DelayMS = My.Settings.Speed

    End Sub
    ''' <summary>
    ''' Records one card as melded into rank TheMeld for the given side, then updates the canasta
    ''' flags, the minimum-meld status, the bonus scores and the hand order.
    ''' </summary>
    Private Sub VariablesForMeld(TheCard As Integer, TheMeld As Integer, Who As WH)

        If Who = WH.Phand Then
            Cds(TheCard).Pos = WH.MeldedS
            ' MeldsMade is indexed by the side named here, while the other arrays are indexed by Who.
            Melds(TheMeld).MeldsMade(WH.Phand) = True
            PxCds(TheCard).Location = New Point(260, 370)
            PxCds(TheCard).BringToFront()
            PauseIt()
        Else
            Cds(TheCard).Pos = WH.MeldedN
            Melds(TheMeld).MeldsMade(WH.NHand) = True
            PxCds(TheCard).Location = New Point(265, 170)
            PxCds(TheCard).BringToFront()
            ' The opponent's card is turned face up as it is melded.
            PxCds(TheCard).Image = Cds(TheCard).Img
            PauseIt()
        End If
        ' GetMeldScores runs before WhichMeld and TotMelded are updated for this card; HandScore
        ' is compared with MinMeld only after this call.
        GetMeldScores(Who)
        Cds(TheCard).WhichMeld(Who) = TheMeld
        Melds(TheMeld).TotMelded(Who) += 1
        ' Reaching seven cards sets the canasta flags; WildMelded is not changed here, so any wild
        ' card must already be counted for the meld to be marked mixed.
        If Melds(TheMeld).TotMelded(Who) >= 7 Then
            If Melds(TheMeld).WildMelded(Who) > 0 Then
                Melds(TheMeld).CanMixed(Who) = True
                HasCanasta(Who) = True
            Else
                Melds(TheMeld).CanPure(Who) = True
                HasCanasta(Who) = True
            End If
        End If
        ' The status bar shows the target while the minimum is unmet, and the check below can
        ' switch it to met within the same call.
        If MinMeldMet(Who) = False Then
            If Who = WH.Phand Then
                TSNMinMeld.Text = ("Min P " + CStr(MinMeld(WH.Phand)))
            Else
                TSNMinMeld.Text = ("Min N " + CStr(MinMeld(WH.NHand)))
            End If
        End If

        If HandScore(Who) >= MinMeld(Who) Then
            MinMeldMet(Who) = True
            If Who = WH.Phand Then
                TSNMinMeld.Text = ("Min Met P")
            Else
                TSNMinMeld.Text = ("Min Met N")
            End If
        End If

        ' Bonus scores are recomputed last, so a new canasta and the first meld's effect on red
        ' threes are both counted.
        GetBonusScores(Who)
        If Who = WH.Phand Then SortP() Else SortN()
        DelayMS = My.Settings.Speed
    End Sub

End Class
