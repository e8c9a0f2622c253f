''' <summary>The rules the jobs rest on, each family of cases in one test.</summary>
Public Class Rules
    Inherits TableTest

    <Fact>
    Sub MinimumMeldRisesWithTheSidesTotal()
        ' Each pair is a player's total and the minimum it must give. 1499 and 1500 sit on either
        ' side of a step.
        For Each Step_ In {(0, 15), (1499, 50), (1500, 90), (3000, 120)}
            Settings.TotalScoreS = Step_.Item1
            Run(T, "GetMinMeld", WH.Phand)
            ' North's total is never changed here, so its minimum stays 15 on every pass.
            Run(T, "GetMinMeld", WH.NHand)
            Assert.Equal({Step_.Item2, 15}, Values(T, "MinMeld"))
        Next
    End Sub

    ''' <summary>
    ''' Deals the hand and pile, forces the player's MinMeldMet flag and recomputes the frozen state
    ''' before asking.
    ''' </summary>
    Private Function CanTake(Hand As Integer(), Pile As Integer(), Optional MinMet As Boolean = True) As Boolean
        Deal(T, Hand, Nothing, Pile)
        Flags(T, "MinMeldMet")(0) = MinMet
        Run(T, "DiscardFrozen", WH.Phand)
        Return Run(T, "CanTakeTheDiscard", WH.Phand)
    End Function

    <Fact>
    Sub DiscardPileRefusals()
        Assert.False(CanTake({89, 90}, {}))
        ' A matching pair is refused while the minimum meld is unmet.
        Assert.False(CanTake({89, 90}, {25, 91}, MinMet:=False))
        Assert.StartsWith("Cannot take discard.", Seen.Last())
        Assert.False(CanTake({89, 90}, {25, 1}))
        Assert.Equal("Blocked 2 Wild Up", T.LblDiscard.Text)
        ' Card 5 under the top card is a wild, which freezes the pile, so one natural with a wild
        ' no longer takes it.
        Assert.False(CanTake({89, 1}, {5, 25, 91}))
        Assert.Equal("Frozen 3 Wild in Pile", T.LblDiscard.Text)
        ' Only one card in hand matches the top card's rank.
        Assert.False(CanTake({89, 17}, {25, 91}))
    End Sub

    <Fact>
    Sub DiscardPileTakenWithNaturalsWildsOrAMeld()
        Assert.True(CanTake({89, 90}, {5, 25, 91}))
        Assert.True(CanTake({89, 1}, {25, 91}))
        Deal(T, {17}, Nothing, {25, 91})
        Flags(T, "MinMeldMet")(0) = True
        ' A meld already made in the top card's rank lets a single unrelated card take the pile.
        Melds(13).MeldsMade(0) = True
        Run(T, "DiscardFrozen", WH.Phand)
        Assert.True(Run(T, "CanTakeTheDiscard", WH.Phand))
    End Sub

    <Fact>
    Sub WildsMayNotOutnumberNaturals()
        Deal(T, {1})
        ' TotMelded counts wilds too, so 5 with 2 wild holds 3 naturals, and a third wild would
        ' only equal them.
        Melds(13).TotMelded(0) = 5 : Melds(13).WildMelded(0) = 2
        Assert.True(Run(T, "CanJMeld", 13))
        ' 4 with 2 wild leaves 2 naturals, which a third wild would outnumber.
        Melds(13).TotMelded(0) = 4
        Assert.False(Run(T, "CanJMeld", 13))
        Assert.StartsWith("Cannot add wild card", Seen.Last())
        ' A lone natural is refused even though one wild would not outnumber it.
        Melds(13).TotMelded(0) = 1 : Melds(13).WildMelded(0) = 0
        Assert.False(Run(T, "CanJMeld", 13))
    End Sub

    <Fact>
    Sub ANewMeldNeedsThreeOrTwoAndAWild()
        Deal(T, {89, 90, 91, 17, 18, 1})
        Assert.True(Run(T, "CheckCardCanBeAddedMeld", 89))
        Assert.True(Run(T, "CheckCardCanBeAddedMeld", 17))
        ' 25 has only one partner and no wild.
        Deal(T, {25, 26, 17})
        Assert.False(Run(T, "CheckCardCanBeAddedMeld", 25))
        Melds(5).MeldsMade(0) = True
        Assert.True(Run(T, "CheckCardCanBeAddedMeld", 25))
    End Sub

    <Fact>
    Sub RedThreesAndCanastasScoreBonuses()
        Deal(T, {17})
        ' Red threes laid out before any meld count against the side.
        Cds(105).Pos = WH.RedS : Cds(106).Pos = WH.RedS
        Run(T, "GetBonusScores", WH.Phand)
        ' Two red threes give 100 each, negated.
        Assert.Equal(-200, Values(T, "BnsRed3")(0))
        Cds(107).Pos = WH.RedS : Cds(108).Pos = WH.RedS
        Run(T, "GetBonusScores", WH.Phand)
        ' All four double the count, to -800.
        Assert.Equal(-800, Values(T, "BnsRed3")(0))
        Melds(4).MeldsMade(0) = True : Melds(4).TotMelded(0) = 7
        Melds(5).MeldsMade(0) = True : Melds(5).TotMelded(0) = 8 : Melds(5).WildMelded(0) = 2
        Run(T, "GetBonusScores", WH.Phand)
        Assert.Equal(800, Values(T, "BnsRed3")(0))
        ' 800 for the red threes, 500 for the pure canasta of 7 and 300 for the mixed canasta of 8
        ' with 2 wilds.
        Assert.Equal(800 + 500 + 300, Values(T, "BnsScore")(0))
        Cds(107).Pos = WH.Deck
        Run(T, "GetBonusScores", WH.Phand)
        ' Three red threes give 300, with no doubling.
        Assert.Equal(300, Values(T, "BnsRed3")(0))
    End Sub

    <Fact>
    Sub HandScoresGoingOutAndSavedTotals()
        Settings.TotalScoreS = 1000
        Deal(T, {}, {17, 97})
        For c = 89 To 95 : Cds(c).Pos = WH.MeldedS : Next
        Melds(13).MeldsMade(0) = True : Melds(13).TotMelded(0) = 7
        Run(T, "GetMeldScores", WH.Phand)
        Run(T, "GetScoresHand")
        ' The 670 is 500 for the pure canasta, 100 for going out and 70 for seven melded cards.
        ' North's two held cards count 25.
        Assert.Equal({"500", "100", "70", "670", "25"}, {T.LblCanPureP.Text, T.LblOutFirstP.Text, T.LblCardPointsP.Text, T.LBlHandTotalP.Text, T.LblPointsHandN.Text})
        Settings.Reload()
        ' The saved totals are 1000 + 670 and 0 - 25.
        Assert.Equal({1670, -25}, {Settings.TotalScoreS, Settings.TotalScoreN})
        ' 1670 is below the 5000 target, so the game goes on.
        Assert.True(T.BtnSave.Visible)
        Assert.StartsWith("Well done, you won this hand.See scores above." & vbCrLf & "Game not over", T.LblInfoScores.Text)
    End Sub

    <Fact>
    Sub BlackThreesGoOutOnlyAsTheLastCardsWithACanasta()
        DealDrawn(T, {13, 14, 15, 17})
        ClickCard(T, 13)
        Assert.Contains("must have Canasta to go out", T.LblInstructions.Text)
        DealDrawn(T, {13, 14, 15})
        ' Only threes are left, but with no canasta the click changes nothing.
        ClickCard(T, 13)
        Assert.Equal(3, CardsIn(WH.Phand))
        Flags(T, "HasCanasta")(0) = True
        ' With a canasta, one click lays down all three threes.
        ClickCard(T, 13)
        Assert.Equal(0, CardsIn(WH.Phand))
        Assert.Equal("Cards:- 3", T.LblBlackThreesS.Text)
    End Sub

    <Fact>
    Sub TakeBackKeepsFullMeldsOnceTheMinimumIsMet()
        DealDrawn(T, {89, 90, 91, 17, 18, 19})
        ClickCard(T, 89, 90, 91, 17)
        ClickOn(T, "BtnTakeBack_Click")
        ' With a total of 0 the minimum is 15, so the full meld stays and only 17 returns.
        Assert.Equal(3, Melds(13).TotMelded(0))
        Assert.Equal(0, Melds(4).TotMelded(0))
        Assert.Equal(WH.Phand, Cds(17).Pos)
    End Sub

    <Fact>
    Sub TakeBackFindsTheMeldAWildSitsIn()
        DealDrawn(T, {89, 90, 91, 1, 5, 17, 18, 19})
        ClickCard(T, 89, 90, 91, 1)
        ClickOn(T, "LblKingsS_Click")
        ClickCard(T, 5)
        ClickOn(T, "LblKingsS_Click")
        ClickCard(T, 17)
        ClickOn(T, "BtnTakeBack_Click")
        ' The kings meld keeps both wilds, 5 cards in all, and 17 returns to the hand.
        Assert.Equal({5, 2, 0}, {Melds(13).TotMelded(0), Melds(13).WildMelded(0), Melds(4).TotMelded(0)})
        Assert.Equal({WH.MeldedS, WH.MeldedS, WH.Phand}, {Cds(1).Pos, Cds(5).Pos, Cds(17).Pos})
        ' A total of 1500 raises the minimum to 90, which the sevens meld does not reach, so
        ' take-back keeps nothing.
        Settings.TotalScoreS = 1500
        DealDrawn(T, {41, 42, 43, 1, 17})
        ClickCard(T, 41, 42, 43, 1)
        ClickOn(T, "LblSevensS_Click")
        ClickOn(T, "BtnTakeBack_Click")
        Assert.Equal({0, 0}, {Melds(7).TotMelded(0), Melds(7).WildMelded(0)})
        Assert.Equal(5, CardsIn(WH.Phand))
    End Sub

    <Fact>
    Sub DiscardRefusals()
        Settings.TotalScoreS = 100
        DealDrawn(T, {89, 90, 91, 17})
        ClickCard(T, 89, 90, 91)
        ClickOn(T, "BtnDiscard_Click")
        Assert.StartsWith("Min Meld Not Met.", Seen.Last())
        ' The refusal returns the three melded cards to the hand.
        Assert.Equal(4, CardsIn(WH.Phand))
        Settings.TotalScoreS = 0
        DealDrawn(T, {89, 90, 91, 17, 18, 19, 25})
        ClickCard(T, 89, 90, 91, 17)
        ClickOn(T, "BtnDiscard_Click")
        ClickCard(T, 25)
        Assert.EndsWith("an incomplete Meld - please complete or click TakeBack", T.LblInstructions.Text)
        DealDrawn(T, {17})
        ClickOn(T, "BtnDiscard_Click")
        ClickCard(T, 17)
        ' With one card left, the click keeps it in the hand, yet the turn still passes.
        Assert.Equal(WH.Phand, Cds(17).Pos)
        Assert.False(Field(T, "Pturn"))
    End Sub

    <Fact>
    Sub NorthMeldsWhatItCanThenDiscardsASingle()
        Deal(T, {18}, {89, 90, 91, 92, 25, 26, 27, 28, 41, 57, 58})
        Run(T, "WhatCanBeMeldedBot")
        Assert.Equal({4, 4}, {Melds(5).TotMelded(1), Melds(13).TotMelded(1)})
        Run(T, "DiscardWhatCard")
        ' The lone 41 is discarded rather than a card of the pair.
        Assert.Equal(41, Field(T, "UpCard"))
        Assert.Equal(WH.Discard, Cds(41).Pos)
    End Sub

    <Fact>
    Sub NorthMeldsAcesOnlyWithThreeAces()
        ' Two natural aces with three wilds are not enough for North to meld aces.
        Deal(T, {18}, {5, 6, 7, 97, 98, 25, 41, 57})
        Run(T, "WhatCanBeMeldedBot")
        Assert.Equal(0, Melds(1).TotMelded(1))
        Deal(T, {18}, {97, 98, 99, 89, 90, 91, 25, 41, 57})
        Run(T, "WhatCanBeMeldedBot")
        Assert.Equal({3, 3}, {Melds(1).TotMelded(1), Melds(13).TotMelded(1)})
    End Sub

    <Fact>
    Sub AWildTurnedUpIsCoveredByAnotherCard()
        Dim Wild, Natural As Integer
        Deal(T, {})
        ' Fires once the deal has put 15 cards in each hand.
        [When](Function(x) CardsIn(WH.Phand) + CardsIn(WH.NHand) = 30,
               Sub(x)
                   Wild = Array.FindIndex(Cds, 1, Function(c) c.Pos = WH.Deck AndAlso (c.Rnk = Ranks.Joker Or c.Rnk = Ranks.Two))
                   Natural = Array.FindIndex(Cds, 17, Function(c) c.Pos = WH.Deck AndAlso c.Rnk <> Ranks.RedThree)
                   For c = 1 To 108
                       ' Every other stock card is parked in North's melds, so the wild is the
                       ' next card turned up.
                       If c <> Wild AndAlso Cds(c).Pos = WH.Deck Then Cds(c).Pos = WH.MeldedN
                   Next
               End Sub)
        ' When the wild lands on the pile, the natural returns as the only stock card, to cover
        ' it.
        [When](Function(x) Cds(Wild).Pos = WH.Discard, Sub(x) Cds(Natural).Pos = WH.Deck)
        ' Game is False, so no Stopped is thrown, and Play only checks that both steps ran.
        Play(T, "DealEm", WH.Phand)
        Assert.Equal(WH.Discard, Cds(Natural).Pos)
        ' The natural lies 20 pixels left of the wild on the pile.
        Assert.Equal({562, 542}, {PxCds(Wild).Left, PxCds(Natural).Left})
        Assert.Equal("Player wild card turned up - another dealt.", T.LblInstructions.Text)
    End Sub
End Class
