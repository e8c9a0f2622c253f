' Lays out the cards of one meld on the form and refreshes the label that describes that meld, for
' either the lower (S) or upper (N) side of the table. SortaMeld makes two scans of the shared
' SetItUp.Cds and SetItUp.PxCds arrays for the chosen side. The first scan stacks cards whose
' index is 1 to 12, and the second stacks every card that is neither Two nor Joker; both use the
' column that iMeldLeft gives the meld's rank. It then reads the counts in SetItUp.Melds and
' writes a Mix, Pure, MixCan or PureCan summary into the rank's label, or a plain card count for
' black threes. Finally it plays a card sound and recalculates and prints scores. It clears the
' player's turn flags when NCH reports the player's hand empty.
Partial Public Class Table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TheValue is a rank, and it selects both the meld column and the label. Who picks the side:
    ''' NHand works on cards whose Pos is MeldedN and updates the N labels, while any other value
    ''' works on MeldedS cards, and Phand also updates the S labels. Membership is read from
    ''' Cds(Crd).WhichMeld(Who), and the label text from Melds(TheValue). Card positions, meld
    ''' numbers and meld totals must therefore already be set when this is called.
    ''' </summary>
    Private Sub SortaMeld(ByVal TheValue As Integer, ByVal Who As SetItUp.WH)
        ' When HandOver is set the method returns at once, so no card moves, no label changes, no
        ' sound plays and no scores are recalculated or printed.
        If HandOver Then Exit Sub

        ' These are the starting Y positions of the four stacks. NaturalTopS (389) and WildTopS
        ' (383) belong to the lower side, and NaturalTopN (220) and WildTopN (211) to the upper
        ' side. Each stack then grows downward as cards are added.
        Dim NaturalTopS As Integer = 389, NaturalTopN As Integer = 220, WildTopS As Integer = 383, WildTopN As Integer = 211
        ' iMeldLeft is indexed by rank, so the same TheValue that picks the meld also gives its
        ' column X. The columns run left to right about 56 to 58 px apart, from Four at 59 to
        ' BlackThree at 685. A Seven meld, for example, is stacked at X 230 on either side,
        ' because both branches use these same values.
        iMeldLeft(SetItUp.Ranks.Four) = 59 : iMeldLeft(SetItUp.Ranks.Five) = 117 : iMeldLeft(SetItUp.Ranks.Six) = 173
        iMeldLeft(SetItUp.Ranks.Seven) = 230 : iMeldLeft(SetItUp.Ranks.Eight) = 288 : iMeldLeft(SetItUp.Ranks.Nine) = 345
        iMeldLeft(SetItUp.Ranks.Ten) = 401 : iMeldLeft(SetItUp.Ranks.Jack) = 458 : iMeldLeft(SetItUp.Ranks.Queen) = 516
        ' Only these twelve ranks are given a column here. Any other rank passed as TheValue, such
        ' as Two or Joker, reads whatever iMeldLeft already holds at that index.
        iMeldLeft(SetItUp.Ranks.King) = 573 : iMeldLeft(SetItUp.Ranks.Ace) = 628 : iMeldLeft(SetItUp.Ranks.BlackThree) = 685

        ' Every Who other than NHand takes this branch, which handles only cards whose Pos is
        ' MeldedS and uses the two lower-side tops.
        If Not Who = SetItUp.WH.NHand Then
            ' DelayMS is 0 here and 50 in the upper branch while the per-card PauseIt calls run.
            ' It is overwritten again near the end of the method.
            SetItUp.DelayMS = 0
            ' Cards are numbered 1 to 108, and the same index reaches a card's data in Cds and its
            ' picture in PxCds, so the two arrays must stay aligned.
            For Crd As Integer = 1 To 108
                If SetItUp.Cds(Crd).Pos = SetItUp.WH.MeldedS Then
                    ' WhichMeld is read with the same Who that chose the branch, so a card is
                    ' stacked only if it is recorded in meld TheValue for that Who.
                    If SetItUp.Cds(Crd).WhichMeld(Who) = TheValue Then
                        ' This test is on the card index, not on its rank. Because the loop starts
                        ' at 1, it passes exactly for Crd 1 to 12, and those cards are not brought
                        ' to front here.
                        If Not (Crd < 1 Or Crd > 12) Then
                            SetItUp.PxCds(Crd).Top = WildTopS
                            SetItUp.PxCds(Crd).Left = iMeldLeft(TheValue)
                            ' Each card placed moves the stack down 2 px. Four such cards land at
                            ' 383, 385, 387 and 389, and the last one is level with the first card
                            ' of the second pass at NaturalTopS.
                            WildTopS += 2
                        End If
                    End If
                End If
            Next

            ' This second pass stacks every non-wild card of the meld, so twos and jokers are not
            ' moved here. It runs after the first pass, so BringToFront leaves these cards drawn
            ' above the ones placed earlier. A card with index 1 to 12 that is not wild is moved
            ' again by this pass and ends up at the NaturalTopS position.
            For Crd As Integer = 1 To 108
                If SetItUp.Cds(Crd).Pos = SetItUp.WH.MeldedS Then
                    If SetItUp.Cds(Crd).WhichMeld(Who) = TheValue Then
                        ' Rank decides this pass, not index. A Two or Joker is skipped, while any
                        ' other card in the meld is stacked whatever its index.
                        If Not (SetItUp.Cds(Crd).Rnk = SetItUp.Ranks.Two Or SetItUp.Cds(Crd).Rnk = SetItUp.Ranks.Joker) Then
                            SetItUp.PxCds(Crd).Left = iMeldLeft(TheValue)
                            SetItUp.PxCds(Crd).Top = NaturalTopS
                            ' BringToFront is called card by card in ascending index, so within
                            ' this stack a higher-indexed card is drawn over a lower one. The last
                            ' card placed ends up on top.
                            SetItUp.PxCds(Crd).BringToFront()
                            NaturalTopS += 2
                            ' PauseIt is called once per card in this second pass only, under the
                            ' DelayMS set for this branch; the first pass never calls it.
                            SetItUp.PauseIt()
                        End If
                    End If
                End If
            Next
        Else
            ' Only NHand reaches this branch, which handles cards whose Pos is MeldedN and uses
            ' the upper-side tops.
            SetItUp.DelayMS = 50
            For Crd As Integer = 1 To 108
                If SetItUp.Cds(Crd).Pos = SetItUp.WH.MeldedN Then
                    If SetItUp.Cds(Crd).WhichMeld(Who) = TheValue Then
                        ' The same index test as on the lower side: only Crd 1 to 12 pass, stacked
                        ' from WildTopN at 211.
                        If Not (Crd < 1 Or Crd > 12) Then
                            SetItUp.PxCds(Crd).Top = WildTopN
                            SetItUp.PxCds(Crd).Left = iMeldLeft(TheValue)
                            ' Two such cards land at 211 and 213. That leaves a 9 px gap above the
                            ' first card at NaturalTopN 220, where the lower side leaves 6 px (383
                            ' to 389).
                            WildTopN += 2
                        End If
                    End If
                End If
            Next

            ' Non-wild cards on this side step 2 px, as on the other side. The fifth card lands at
            ' 220 + 4 * 2 = 228.
            For Crd As Integer = 1 To 108
                If SetItUp.Cds(Crd).Pos = SetItUp.WH.MeldedN Then
                    If SetItUp.Cds(Crd).WhichMeld(Who) = TheValue Then
                        If Not (SetItUp.Cds(Crd).Rnk = SetItUp.Ranks.Two Or SetItUp.Cds(Crd).Rnk = SetItUp.Ranks.Joker) Then
                            SetItUp.PxCds(Crd).Left = iMeldLeft(TheValue)
                            SetItUp.PxCds(Crd).Top = NaturalTopN
                            ' As on the lower side, each card is raised in index order, so the
                            ' highest-indexed card of this pass is drawn topmost.
                            SetItUp.PxCds(Crd).BringToFront()
                            NaturalTopN += 2
                            ' One pause per card stacked in this pass, under DelayMS 50 set at the
                            ' start of this branch.
                            SetItUp.PauseIt()
                        End If
                    End If
                End If
            Next
        End If

        ' Labels exist only for NHand and Phand. Any other Who value still has its cards moved by
        ' the MeldedS branch, but no label changes.
        Select Case Who
            ' NHand updates the N-suffixed labels, and the card stacks above were placed with the
            ' same Who.
            Case SetItUp.WH.NHand
                ' Twos get no label. The inner Select has no Case Else, so a Joker or any rank
                ' without a case also leaves every label unchanged.
                If Not (TheValue = SetItUp.Ranks.Two) Then
                    Select Case TheValue
                        Case SetItUp.Ranks.Four
                            ' The label is made visible on every update, so the first meld of a
                            ' rank reveals it and later calls only refresh its text and colour.
                            LblFoursN.Visible = True
                            ' Mix or Pure depends on WildMelded alone, and both get an Aquamarine
                            ' background. The two checks that follow apply only once TotMelded
                            ' reaches 7. One needs WildMelded above 0 and the other needs it equal
                            ' to 0, so at most one of them overrides the text and colour.
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblFoursN.BackColor = Color.Aquamarine
                                LblFoursN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                ' Any WildMelded that is not above zero lands in this Pure branch.
                                LblFoursN.BackColor = Color.Aquamarine
                                LblFoursN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            ' With TotMelded 8 and WildMelded 2, the Mix text is replaced by
                            ' MixCan 8 Wild 2 on Yellow. With TotMelded 6 and WildMelded 2, it
                            ' stays Mix 6 Wild 2 on Aquamarine.
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblFoursN.BackColor = Color.Yellow
                                LblFoursN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            ' With TotMelded 7 and WildMelded 0, the Pure text is replaced by
                            ' PureCan 7 Wild 0 on OrangeRed. With TotMelded 7 and WildMelded 1,
                            ' this check fails and the earlier MixCan result stands.
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblFoursN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblFoursN.BackColor = Color.OrangeRed
                            End If
                        ' Fives follow the same four-state rule on LblFivesN. With 3 cards, 1 of
                        ' them wild, the label reads Mix 3 Wild 1 on Aquamarine.
                        Case SetItUp.Ranks.Five
                            LblFivesN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblFivesN.BackColor = Color.Aquamarine
                                LblFivesN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblFivesN.BackColor = Color.Aquamarine
                                LblFivesN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            ' At 7 or more cards with any wild, the Mix text set just above is
                            ' replaced by MixCan on Yellow.
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblFivesN.BackColor = Color.Yellow
                                LblFivesN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblFivesN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblFivesN.BackColor = Color.OrangeRed
                            End If
                        ' Sixes follow the same rule on LblSixesN. With 7 cards and none wild, the
                        ' Pure text is written first and then replaced by PureCan on OrangeRed.
                        Case SetItUp.Ranks.Six
                            LblSixesN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblSixesN.BackColor = Color.Aquamarine
                                LblSixesN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblSixesN.BackColor = Color.Aquamarine
                                LblSixesN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            ' With TotMelded 7 and WildMelded 3, the label ends as MixCan 7 Wild 3
                            ' on Yellow.
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblSixesN.BackColor = Color.Yellow
                                LblSixesN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblSixesN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblSixesN.BackColor = Color.OrangeRed
                            End If
                        ' Sevens use LblSevenN with the same thresholds. With 9 cards, 3 of them
                        ' wild, the label ends as MixCan on Yellow.
                        Case SetItUp.Ranks.Seven
                            LblSevenN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblSevenN.BackColor = Color.Aquamarine
                                LblSevenN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblSevenN.BackColor = Color.Aquamarine
                                LblSevenN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblSevenN.BackColor = Color.Yellow
                                LblSevenN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            ' Only a meld of 7 or more cards with WildMelded exactly 0 reaches the
                            ' OrangeRed state.
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblSevenN.Text = "PureCan" & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblSevenN.BackColor = Color.OrangeRed
                            End If
                        ' Eights use LblEightsN. With 4 cards and no wilds, the label shows Pure 4
                        ' Wild 0, and neither of the two 7-card checks applies.
                        Case SetItUp.Ranks.Eight
                            LblEightsN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblEightsN.BackColor = Color.Aquamarine
                                LblEightsN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblEightsN.BackColor = Color.Aquamarine
                                LblEightsN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblEightsN.BackColor = Color.Yellow
                                LblEightsN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblEightsN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblEightsN.BackColor = Color.OrangeRed
                            End If
                        ' Nines use LblNinesN. The Aquamarine colour is always set first, and it
                        ' stays only while TotMelded is below 7.
                        Case SetItUp.Ranks.Nine
                            LblNinesN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblNinesN.BackColor = Color.Aquamarine
                                LblNinesN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblNinesN.BackColor = Color.Aquamarine
                                LblNinesN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblNinesN.BackColor = Color.Yellow
                                LblNinesN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblNinesN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblNinesN.BackColor = Color.OrangeRed
                            End If
                        ' Tens use LblTensN. With 10 cards, 2 of them wild, the label becomes
                        ' MixCan 10 Wild 2 on Yellow.
                        Case SetItUp.Ranks.Ten
                            LblTensN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblTensN.BackColor = Color.Aquamarine
                                LblTensN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblTensN.BackColor = Color.Aquamarine
                                LblTensN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblTensN.BackColor = Color.Yellow
                                LblTensN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblTensN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblTensN.BackColor = Color.OrangeRed
                            End If
                        ' Jacks use LblJacksN. With 6 cards and 0 wild, the label stays Pure 6
                        ' Wild 0, because the PureCan check needs at least 7.
                        Case SetItUp.Ranks.Jack
                            LblJacksN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblJacksN.BackColor = Color.Aquamarine
                                LblJacksN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblJacksN.BackColor = Color.Aquamarine
                                LblJacksN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblJacksN.BackColor = Color.Yellow
                                LblJacksN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblJacksN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblJacksN.BackColor = Color.OrangeRed
                            End If
                        ' Queens use LblQueenN with the same Mix, Pure, MixCan and PureCan rule.
                        Case SetItUp.Ranks.Queen
                            LblQueenN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblQueenN.BackColor = Color.Aquamarine
                                LblQueenN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblQueenN.BackColor = Color.Aquamarine
                                LblQueenN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblQueenN.BackColor = Color.Yellow
                                LblQueenN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblQueenN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblQueenN.BackColor = Color.OrangeRed
                            End If
                        ' Kings use LblKingsN. With 8 cards and no wilds, the label ends as
                        ' PureCan 8 Wild 0 on OrangeRed.
                        Case SetItUp.Ranks.King
                            LblKingsN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblKingsN.BackColor = Color.Aquamarine
                                LblKingsN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblKingsN.BackColor = Color.Aquamarine
                                LblKingsN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblKingsN.BackColor = Color.Yellow
                                LblKingsN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblKingsN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblKingsN.BackColor = Color.OrangeRed
                            End If
                        ' Aces use LblAcesN. With 5 cards, 2 of them wild, the label reads Mix 5
                        ' Wild 2 on Aquamarine.
                        Case SetItUp.Ranks.Ace
                            LblAcesN.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblAcesN.BackColor = Color.Aquamarine
                                LblAcesN.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblAcesN.BackColor = Color.Aquamarine
                                LblAcesN.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblAcesN.BackColor = Color.Yellow
                                LblAcesN.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblAcesN.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblAcesN.BackColor = Color.OrangeRed
                            End If
                        ' Black threes get only a card count, with no Mix or Pure state and no
                        ' colour change. A meld of 4 cards shows Cards:- 4.
                        Case SetItUp.Ranks.BlackThree
                            LBlBlackThreesN.Visible = True
                            LBlBlackThreesN.Text = "Cards:- " & SetItUp.Melds(TheValue).TotMelded(Who)
                    End Select
                End If
            ' Phand repeats the NHand label rules on the S-suffixed labels, reading the Melds
            ' counts with Who set to Phand.
            Case SetItUp.WH.Phand
                If Not (TheValue = SetItUp.Ranks.Two) Then
                    Select Case TheValue
                        ' As on the upper side, Mix or Pure is set first on Aquamarine, then
                        ' replaced by the Yellow or OrangeRed state once TotMelded reaches 7.
                        Case SetItUp.Ranks.Four
                            LblFoursS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblFoursS.BackColor = Color.Aquamarine
                                LblFoursS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblFoursS.BackColor = Color.Aquamarine
                                LblFoursS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblFoursS.BackColor = Color.Yellow
                                LblFoursS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblFoursS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblFoursS.BackColor = Color.OrangeRed
                            End If
                        ' Fives on the lower side: with 7 cards, 1 of them wild, the label ends as
                        ' MixCan 7 Wild 1 on Yellow.
                        Case SetItUp.Ranks.Five
                            LblFivesS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblFivesS.BackColor = Color.Aquamarine
                                LblFivesS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblFivesS.BackColor = Color.Aquamarine
                                LblFivesS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblFivesS.BackColor = Color.Yellow
                                LblFivesS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblFivesS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblFivesS.BackColor = Color.OrangeRed
                            End If
                        ' Sixes on the lower side use LblSixesS. With 2 cards and no wilds, the
                        ' label reads Pure 2 Wild 0.
                        Case SetItUp.Ranks.Six
                            LblSixesS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblSixesS.BackColor = Color.Aquamarine
                                LblSixesS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblSixesS.BackColor = Color.Aquamarine
                                LblSixesS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblSixesS.BackColor = Color.Yellow
                                LblSixesS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblSixesS.Text = "PureCan" & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblSixesS.BackColor = Color.OrangeRed
                            End If
                        ' Sevens on the lower side use LblSevensS. With 11 cards and 0 wild, the
                        ' label ends on OrangeRed.
                        Case SetItUp.Ranks.Seven
                            LblSevensS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblSevensS.BackColor = Color.Aquamarine
                                LblSevensS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblSevensS.BackColor = Color.Aquamarine
                                LblSevensS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblSevensS.BackColor = Color.Yellow
                                LblSevensS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblSevensS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblSevensS.BackColor = Color.OrangeRed
                            End If
                        ' Eights on the lower side use LblEightsS, with the same 7-card threshold
                        ' for both Can states.
                        Case SetItUp.Ranks.Eight
                            LblEightsS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblEightsS.BackColor = Color.Aquamarine
                                LblEightsS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblEightsS.BackColor = Color.Aquamarine
                                LblEightsS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblEightsS.BackColor = Color.Yellow
                                LblEightsS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblEightsS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblEightsS.BackColor = Color.OrangeRed
                            End If
                        ' Nines on the lower side: with 3 cards, 2 of them wild, the label reads
                        ' Mix 3 Wild 2 and stays Aquamarine.
                        Case SetItUp.Ranks.Nine
                            LblNinesS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblNinesS.BackColor = Color.Aquamarine
                                LblNinesS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblNinesS.BackColor = Color.Aquamarine
                                LblNinesS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblNinesS.BackColor = Color.Yellow
                                LblNinesS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblNinesS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblNinesS.BackColor = Color.OrangeRed
                            End If
                        ' Tens on the lower side use LblTensS. A count of 7 with 4 wilds ends as
                        ' MixCan 7 Wild 4 on Yellow.
                        Case SetItUp.Ranks.Ten
                            LblTensS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblTensS.BackColor = Color.Aquamarine
                                LblTensS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblTensS.BackColor = Color.Aquamarine
                                LblTensS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblTensS.BackColor = Color.Yellow
                                LblTensS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblTensS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblTensS.BackColor = Color.OrangeRed
                            End If
                        ' Jacks on the lower side use LblJacksS with the same rule.
                        Case SetItUp.Ranks.Jack
                            LblJacksS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblJacksS.BackColor = Color.Aquamarine
                                LblJacksS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblJacksS.BackColor = Color.Aquamarine
                                LblJacksS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblJacksS.BackColor = Color.Yellow
                                LblJacksS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblJacksS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblJacksS.BackColor = Color.OrangeRed
                            End If
                        ' Queens on the lower side use LblQueensS. With 8 cards and no wilds, the
                        ' label ends as PureCan on OrangeRed.
                        Case SetItUp.Ranks.Queen
                            LblQueensS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblQueensS.BackColor = Color.Aquamarine
                                LblQueensS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblQueensS.BackColor = Color.Aquamarine
                                LblQueensS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblQueensS.BackColor = Color.Yellow
                                LblQueensS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblQueensS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblQueensS.BackColor = Color.OrangeRed
                            End If
                        ' Kings on the lower side use LblKingsS. The OrangeRed state needs
                        ' WildMelded 0 and at least 7 cards, as for every other rank.
                        Case SetItUp.Ranks.King
                            LblKingsS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblKingsS.BackColor = Color.Aquamarine
                                LblKingsS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblKingsS.BackColor = Color.Aquamarine
                                LblKingsS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblKingsS.BackColor = Color.Yellow
                                LblKingsS.Text = "MixCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblKingsS.Text = "Pure Can " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblKingsS.BackColor = Color.OrangeRed
                            End If
                        ' Aces on the lower side use LblAcesS. With 7 cards, 2 of them wild, the
                        ' label ends on Yellow.
                        Case SetItUp.Ranks.Ace
                            LblAcesS.Visible = True
                            If SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblAcesS.BackColor = Color.Aquamarine
                                LblAcesS.Text = "Mix " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            Else
                                LblAcesS.BackColor = Color.Aquamarine
                                LblAcesS.Text = "Pure " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).TotMelded(Who) >= 7 And SetItUp.Melds(TheValue).WildMelded(Who) > 0 Then
                                LblAcesS.BackColor = Color.Yellow
                                LblAcesS.Text = "MixCan" & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                            End If
                            If SetItUp.Melds(TheValue).WildMelded(Who) = 0 And SetItUp.Melds(TheValue).TotMelded(Who) >= 7 Then
                                LblAcesS.Text = "PureCan " & SetItUp.Melds(TheValue).TotMelded(Who) & " Wild " & SetItUp.Melds(TheValue).WildMelded(Who)
                                LblAcesS.BackColor = Color.OrangeRed
                            End If
                        ' Lower-side black threes show only the count from TotMelded, for example
                        ' Cards:- 2, and keep their existing colour.
                        Case SetItUp.Ranks.BlackThree
                            LblBlackThreesS.Visible = True
                            LblBlackThreesS.Text = "Cards:- " & SetItUp.Melds(TheValue).TotMelded(Who)
                    End Select
                End If
        End Select

        ' DelayMS is set to 1 only around CardSndSlow and then taken from My.Settings.Speed. The 0
        ' or 50 chosen for the stacking passes therefore does not outlast this call.
        SetItUp.DelayMS = 1
        SetItUp.CardSndSlow()
        SetItUp.DelayMS = My.Settings.Speed
        ' GetBonusScores runs before PrintScores with the same Who, so whatever it updates is in
        ' place when the scores are printed. Both run on every call that passes the HandOver
        ' check, even when no label changed.
        GetBonusScores(Who)
        PrintScores(Who)
        ' When the player's hand is empty, the turn flags Pturn, PTakeCard and PMeld are all cleared.
        ' Otherwise they are left as they are.
        If NCH(WH.Phand) = 0 Then
            Pturn = False : PTakeCard = False
            PMeld = False
        End If
        ' DelayMS leaves the method at My.Settings.Speed, whichever branch ran.
        SetItUp.DelayMS = My.Settings.Speed
    End Sub

End Class
