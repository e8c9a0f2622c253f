' Returns the player's melded cards to their hand when Take Back is clicked, and undoes the
' per-meld counts that melding built up. The click handler ignores clicks before a game starts. It
' runs GoBack when the player's minimum meld is not met, and runs it once more if any rank other
' than Two holds one or two melded cards. GoBack scans all 108 cards in two passes: without the
' minimum, every melded card returns, and with it, only cards in melds of under three do. Each
' returned card updates its meld's total, wild count and mixed flag, then refreshes bonus scores,
' sorting and the score display.
Partial Public Class Table
    Inherits System.Windows.Forms.Form

    Private Sub GoBack()
        For n As Integer = 1 To 108
            ' MinMeldMet is checked again for every card rather than once before the loop, so each
            ' card sees the state left by the cards returned before it.
            If MinMeldMet(WH.Phand) = False Then
                If SetItUp.Cds(n).Pos = SetItUp.WH.MeldedS Then
                    SetItUp.Cds(n).Pos = SetItUp.WH.Phand
                    ' Decrement before testing for zero, so the last card out clears MeldsMade and
                    ' refreshes that meld's label.
                    SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).TotMelded(WH.Phand) -= 1
                    If SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).TotMelded(WH.Phand) = 0 Then
                        SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).MeldsMade(WH.Phand) = False
                        ChangeTxtLbl(SetItUp.Cds(n).WhichMeld(WH.Phand))
                    End If
                    GetBonusScores(SetItUp.WH.Phand)
                    SortaMeld(SetItUp.Cds(n).WhichMeld(WH.Phand), SetItUp.WH.Phand)
                    SortP()
                    ' Cards 1 to 12 count toward a meld's wild total, and when that total reaches
                    ' zero the meld is no longer marked mixed.
                    If n >= 1 And n <= 12 Then
                        SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).WildMelded(WH.Phand) -= 1
                        If SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).WildMelded(WH.Phand) = 0 Then
                            SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).MixedMeld(WH.Phand) = False
                        End If
                    End If
                    TSNMinMeld.Text = "Min Meld P " & MinMeld(WH.Phand)
                    SortP()
                    PrintScores(SetItUp.WH.Phand)
                    SetItUp.PauseIt()
                    ' These flags are set once per returned card, and the click handler later sets
                    ' PMeldDiscard back to True after GoBack finishes.
                    PTakeCard = True
                    PMeldDiscard = False
                End If
            End If
        Next

        ' Once the minimum is met, only melds with fewer than three melded cards come back.
        ' Because the test runs before the decrement, a meld with 2 drops to 1, then 0, and both
        ' cards return.
        For n As Integer = 1 To 108
            If MinMeldMet(WH.Phand) = True Then
                If SetItUp.Cds(n).Pos = SetItUp.WH.MeldedS Then
                    If SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).TotMelded(WH.Phand) < 3 Then
                        SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).TotMelded(WH.Phand) -= 1
                        SetItUp.Cds(n).Pos = SetItUp.WH.Phand
                        If SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).TotMelded(WH.Phand) = 0 Then
                            SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).MeldsMade(WH.Phand) = False
                            ChangeTxtLbl(SetItUp.Cds(n).WhichMeld(WH.Phand))
                        End If
                        GetBonusScores(SetItUp.WH.Phand)
                        SortaMeld(SetItUp.Cds(n).WhichMeld(WH.Phand), SetItUp.WH.Phand)
                        SortP()
                        ' The 1–4 and 5–12 branches make the same change, so together they cover
                        ' the same cards 1 to 12 as the first pass.
                        If n = 1 Or n = 2 Or n = 3 Or n = 4 Then
                            SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).WildMelded(WH.Phand) -= 1
                            If SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).WildMelded(WH.Phand) = 0 Then
                                SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).MixedMeld(WH.Phand) = False
                            End If
                        End If
                        If n = 5 Or n = 6 Or n = 7 Or n = 8 Or n = 9 Or n = 10 Or n = 11 Or n = 12 Then
                            SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).WildMelded(WH.Phand) -= 1
                            If SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).WildMelded(WH.Phand) = 0 Then
                                SetItUp.Melds(SetItUp.Cds(n).WhichMeld(WH.Phand)).MixedMeld(WH.Phand) = False
                            End If
                        End If
                        SortP()
                        PrintScores(SetItUp.WH.Phand)
                        SetItUp.PauseIt()
                        PTakeCard = True
                        PMeldDiscard = False
                    End If
                End If
            End If
        Next

    End Sub

    Private Sub BtnTakeBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTakeBack.Click
        If Not My.Settings.GameStarted Then
            Return
        End If

        If MinMeldMet(WH.Phand) = False Then
            GoBack()
        End If

        ' Two is left out of this scan. One GoBack call handles every short meld, so Exit For
        ' stops at the first one found; for example, an Ace meld holding 2 cards triggers it.
        For L As Integer = Ranks.Ace To Ranks.King
            If L <> Ranks.Two Then
                If SetItUp.Melds(L).TotMelded(WH.Phand) < 3 _
                And SetItUp.Melds(L).TotMelded(WH.Phand) > 0 Then
                    GoBack()
                    Exit For
                End If
            End If
        Next

        ' This runs whether or not any card came back, so a click with no short melds still marks
        ' everything melded and allows a discard.
        bAllMelded = True
        PMeldDiscard = True

    End Sub

End Class
