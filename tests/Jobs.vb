''' <summary>One test a job (J1 to J18 of the plan), through the table as the program runs it.</summary>
Public Class Jobs
    Inherits TableTest

    <Fact>
    Sub J01_StartShowsTheNoticeThenLaysTheDeckFaceDown()
        ' Open has already shown the table, and the clock answered the start-up notice with its
        ' default OK. Single fails if start-up raised any other dialog.
        Assert.StartsWith("Register:", Seen.Single())
        ' Settings were reset in Open, and answering the notice with OK must leave the copy
        ' unregistered.
        Assert.False(Settings.Registered)
        ' Cards are numbered 1 to 108. Index 0 of Cds is never a card, which is why CardsIn skips
        ' it.
        Assert.All(Enumerable.Range(1, 108), Sub(i) Assert.True(PxCds(i).Parent Is T AndAlso Cds(i).Pos = WH.Deck))
        Assert.Equal("Player welcome to Canasta - Press F2 or us Game Menu for a new game or to load game.", T.LblInstructions.Text)
        Assert.Equal({"Player", "North", "Target:- 5000"}, {T.TSSName.Text, T.TSNNameN.Text, T.TSTargetScore.Text})
    End Sub

    <Fact>
    Sub J02_NewGameDealsFifteenEachAndLaysOutRedThrees()
        ' A nonzero total is planted so the step can prove that a new game clears it to 0.
        Settings.TotalScoreS = 700
        ' The step fires only once the deal has finished and the game loop is waiting for the
        ' player to draw.
        [When](AddressOf PlayersTurn, Sub(x)
                                           Assert.Equal(15, CardsIn(WH.Phand))
                                           ' Cards 105 to 108 are the ones the bonus rules count
                                           ' as red threes. None may stay in either hand after the
                                           ' deal.
                                           Assert.All({105, 106, 107, 108}, Sub(c) Assert.True(Cds(c).Pos <> WH.Phand AndAlso Cds(c).Pos <> WH.NHand))
                                           Assert.NotEqual(0, CardsIn(WH.Discard))
                                           Assert.Equal(0, Settings.TotalScoreS)
                                           ' A total of 0 gives the lowest minimum, 15.
                                           Assert.Equal("Min Meld P. 15", x.TSNMinMeld.Text)
                                       End Sub)
        ' PlayGame sets Game, so the clock throws Stopped after this last step to leave the game
        ' loop.
        PlayGame(T, "NewGameToolStripMenuItem_Click")
    End Sub

    <Fact>
    Sub J02_NewGameInAGameAsksFirst()
        Settings.GameStarted = True
        ' The reply makes the clock click the No button of the confirmation box.
        Replies.Enqueue("No")
        Click(T, "NewGameToolStripMenuItem_Click")
        Assert.StartsWith("Start New Game?", Seen.Last())
        ' All 108 cards are still in the stock, so nothing was dealt.
        Assert.Equal(108, CardsIn(WH.Deck))
    End Sub

    <Fact>
    Sub J03_StockClickDrawsTwo()
        [When](AddressOf PlayersTurn, Sub(x)
                                           ' Any card left in the stock serves as the click target
                                           ' for a draw.
                                           ClickCard(x, Array.FindIndex(Cds, 1, Function(c) c.Pos = WH.Deck))
                                           ' The 15 dealt cards plus the 2 drawn give 17.
                                           Assert.Equal(17, CardsIn(WH.Phand))
                                           Assert.True(x.BtnDiscard.Visible AndAlso x.BtnTakeBack.Visible)
                                       End Sub)
        PlayGame(T, "NewGameToolStripMenuItem_Click")
        Deal(T, {}, Enumerable.Range(1, 106).ToArray()) ' the stock holds 107 and 108: each comes as often
        ' Over 3000 draws of two equally likely cards, 108 is expected about 1500 times. The band
        ' allows for chance but catches a draw that favours one card.
        Assert.InRange(Enumerable.Range(1, 3000).Count(Function(i) Run(T, "GetSingleCard") = 108), 1200, 1800)
    End Sub

    <Fact>
    Sub J04_TakesThePileWithTwoNaturals()
        ' The pile is given bottom first, so 91 becomes UpCard with 25 beneath it.
        Deal(T, {89, 90, 17}, {18}, {25, 91})
        ' Flags returns the field's own array, so writing an element changes the table's state.
        Flags(T, "MinMeldMet")(0) = True
        ' Deal already ran DiscardFrozen while the flag was False, so it runs again with the
        ' minimum met.
        Run(T, "DiscardFrozen", WH.Phand)
        ClickCard(T, 91)
        ' 89 and 90 from the hand plus the taken 91 make three in the player's slot, index 0.
        Assert.Equal(3, Melds(13).TotMelded(0))
        Assert.Equal(WH.Phand, Cds(25).Pos)
        Assert.Equal("Clear", T.LblDiscard.Text)
    End Sub

    <Fact>
    Sub J05_MeldsThreeThenAddsARaisedWild()
        ' DealDrawn skips the draw, so card clicks meld straight away.
        DealDrawn(T, {89, 90, 91, 1, 17, 25})
        ClickCard(T, 89, 90, 91)
        Assert.Equal("Pure 3 Wild 0", T.LblKingsS.Text)
        ' A selected wild joins a meld only when that meld's label is clicked.
        ClickCard(T, 1)
        ClickOn(T, "LblKingsS_Click")
        Assert.Equal("Mix 4 Wild 1", T.LblKingsS.Text)
        Assert.Equal(WH.MeldedS, Cds(1).Pos)
    End Sub

    <Fact>
    Sub J06_TakeBackReturnsMeldsBeforeTheMinimum()
        ' With this total, 17, 18 and 19 do not meet the minimum, so take-back returns them,
        ' unlike the rule test that starts from 0.
        Settings.TotalScoreS = 100
        DealDrawn(T, {17, 18, 19, 89})
        ClickCard(T, 17, 18, 19)
        ClickOn(T, "BtnTakeBack_Click")
        Assert.Equal(4, CardsIn(WH.Phand))
        Assert.Equal(0, Melds(4).TotMelded(0))
    End Sub

    <Fact>
    Sub J07_DiscardButtonThenACardDiscards()
        DealDrawn(T, {17, 25, 33})
        ClickOn(T, "BtnDiscard_Click")
        ClickCard(T, 33)
        Assert.Equal(WH.Discard, Cds(33).Pos)
        ' The discarded card becomes UpCard, the top of the pile.
        Assert.Equal(33, Field(T, "UpCard"))
        Assert.False(Field(T, "Pturn"))
    End Sub

    <Fact>
    Sub J08_NorthPlaysAfterThePlayerDiscards()
        ' Both lambdas capture these locals, so the second step reads what the first stored.
        Dim Mine, Stock As Integer
        [When](AddressOf PlayersTurn, Sub(x)
                                           ClickCard(x, Array.FindIndex(Cds, 1, Function(c) c.Pos = WH.Deck))
                                           ClickOn(x, "BtnDiscard_Click")
                                           Mine = Array.FindIndex(Cds, 1, Function(c) c.Pos = WH.Phand)
                                           Stock = CardsIn(WH.Deck)
                                           ClickCard(x, Mine)
                                       End Sub)
        ' This step waits for the player's next turn, so North has played in between.
        [When](AddressOf PlayersTurn, Sub(x)
                                           Dim Up As Integer = Field(x, "UpCard")
                                           ' North either drew two from the stock or took the
                                           ' pile, which moves the player's discard out of it.
                                           Assert.True(CardsIn(WH.Deck) <= Stock - 2 OrElse Cds(Mine).Pos <> WH.Discard)
                                           Assert.NotEqual(Mine, Up)
                                           Assert.Equal(WH.Discard, Cds(Up).Pos)
                                       End Sub)
        PlayGame(T, "NewGameToolStripMenuItem_Click")
    End Sub

    ''' <summary>Empties the player's hand and ends the turn, so the hand ends.</summary>
    Private Shared Sub GoOut(x As Table)
        ' Every card in the player's hand goes back to the stock, leaving the hand empty.
        For Each c In Enumerable.Range(1, 108).Where(Function(i) Cds(i).Pos = WH.Phand)
            Cds(c).Pos = WH.Deck
        Next
        Run(x, "SortP")
        ' Clearing Pturn ends the turn with no cards left.
        SetField(x, "Pturn", False)
    End Sub

    <Theory, InlineData(True), InlineData(False)>
    Sub J09_HandEndsWithResultsThenTheGame(Won As Boolean)
        [When](AddressOf PlayersTurn, Sub(x)
                                           ' 6000 is already above the 5000 target, so scoring
                                           ' this hand ends the game.
                                           If Won Then Settings.TotalScoreS = 6000 Else Settings.TotalScoreN = 6000
                                           GoOut(x)
                                       End Sub)
        [When](Function(x) x.Results.Visible, Sub(x)
                                                  ' 100 is the going-out bonus for the player, who
                                                  ' emptied the hand.
                                                  Assert.Equal("100", x.LblOutFirstP.Text)
                                                  Assert.Equal(CStr(Settings.TotalScoreS), x.LblGamePointsP.Text)
                                                  ' Save stays hidden once the game is over. The
                                                  ' scoring rule test sees it shown while the game
                                                  ' goes on.
                                                  Assert.False(x.BtnSave.Visible)
                                                  ' This Yes answers the question the New button
                                                  ' raises.
                                                  Replies.Enqueue("Yes")
                                                  ClickOn(x, "BtnNew_Click")
                                              End Sub)
        [When](AddressOf PlayersTurn, Sub(x)
                                           Assert.StartsWith("Yes/No question", Seen.Last())
                                           Assert.Equal({If(Won, 1, 0), If(Won, 0, 1)}, {Settings.GamesWonS, Settings.GamesWonN})
                                           ' The player's total starts again at 0.
                                           Assert.Equal(0, Settings.TotalScoreS)
                                       End Sub)
        PlayGame(T, "NewGameToolStripMenuItem_Click")
    End Sub

    <Fact>
    Sub J09_EqualTotalsOverTheTargetPlayAnotherHand()
        [When](AddressOf PlayersTurn, AddressOf GoOut)
        [When](Function(x) x.Results.Visible, Sub(x)
                                                  ' Both totals are set after scoring and before New,
                                                  ' so they are equal and over the target.
                                                  Settings.TotalScoreS = 6000 : Settings.TotalScoreN = 6000
                                                  Replies.Enqueue("OK") : Replies.Enqueue("Yes") ' Yes: a game ended by mistake plays again, not End
                                                  ClickOn(x, "BtnNew_Click")
                                              End Sub)
        [When](AddressOf PlayersTurn, Sub(x)
                                           Assert.StartsWith("Game Drawn - another round", Seen.Last())
                                           ' No win is counted, and the totals carry on into the
                                           ' extra hand.
                                           Assert.Equal({0, 0, 6000}, {Settings.GamesWonS, Settings.GamesWonN, Settings.TotalScoreS})
                                       End Sub)
        PlayGame(T, "NewGameToolStripMenuItem_Click")
    End Sub

    <Fact>
    Sub J10_ResultsPanelMovesLeftAndBack()
        ' Each click toggles the panel between a left edge at 3 and its home at 466.
        ClickOn(T, "BtnMoveIt_Click_1")
        Assert.Equal(3, T.Results.Left)
        ClickOn(T, "BtnMoveIt_Click_1")
        Assert.Equal(466, T.Results.Left)
    End Sub

    <Fact>
    Sub J11_LoadGameResumesTheSavedTotals()
        Settings.TotalScoreS = 700
        Settings.TotalScoreN = 300
        [When](AddressOf PlayersTurn, Sub(x)
                                           Assert.Equal("Game Pts. 700", x.TSSGamePts.Text)
                                           ' A total of 700 gives a minimum of 50, the same as
                                           ' 1499 in the minimum-meld rule test.
                                           Assert.Equal(50, Values(x, "MinMeld")(0))
                                       End Sub)
        PlayGame(T, "LoadGameToolStripMenuItem_Click")
    End Sub

    <Fact>
    Sub J11_LoadGameRefusedInAHandAndNewWhenNoneSaved()
        Settings.GameStarted = True
        Click(T, "LoadGameToolStripMenuItem_Click")
        Assert.StartsWith("Can not load in middle of hand.", Seen.Last())
        Settings.GameStarted = False
        ' With no game in progress, Load reports that none is unfinished and deals a new one, so
        ' the step fires at the player's first turn.
        [When](AddressOf PlayersTurn, Sub(x) Assert.StartsWith("No unfinished game", Seen.Last()))
        PlayGame(T, "LoadGameToolStripMenuItem_Click")
    End Sub

    <Fact>
    Sub J12_ExitInAGameAsksFirst()
        Settings.GameStarted = True
        Replies.Enqueue("No")
        Click(T, "ExitToolStripMenuItem1_Click")
        Assert.StartsWith("Really Exit?", Seen.Last())
        ' The form is still alive, so the No answer was honoured.
        Assert.False(T.IsDisposed)
    End Sub

    <Fact>
    Sub J13_NamesAreSavedAndShown()
        ' The clock types the first queued reply into the input box and then clicks OK.
        Replies.Enqueue("Ann")
        Click(T, "ChangeYourNameToolStripMenuItem_Click")
        ' Reload reads the stored settings back, so the test proves the name was saved and not
        ' only held in memory.
        Settings.Reload()
        Assert.Equal({"Ann", "North"}, {Settings.Sname, Settings.NName})
        Replies.Enqueue("Bob")
        Click(T, "ChangeNorthNameToolStripMenuItem_Click")
        Assert.Equal({"Ann", "Bob"}, {T.TSSName.Text, T.TSNNameN.Text})
    End Sub

    <Fact>
    Sub J14_ViewAndDeleteStatistics()
        Settings.GamesWonS = 2
        Click(T, "ViewWinnersToolStripMenuItem_Click")
        Assert.StartsWith("Games played statistics.", Seen.Last())
        Replies.Enqueue("No")
        Click(T, "DeleteStatisticsToolStripMenuItem_Click")
        Assert.Equal(2, Settings.GamesWonS)
        Replies.Enqueue("Yes")
        Click(T, "DeleteStatisticsToolStripMenuItem_Click")
        Assert.Equal(0, Settings.GamesWonS)
    End Sub

    <Fact>
    Sub J15_TargetScoreIsSavedAndShown()
        For Each Target In {1000, 3000, 5000}
            ' The handler name is built from the target, for example
            ' ChangeTo3000ToolStripMenuItem_Click.
            Click(T, "ChangeTo" & Target & "ToolStripMenuItem_Click")
            Assert.Equal(Target, Settings.TargetScore)
            Assert.Equal("Target Score " & Target, T.TSTargetScore.Text)
        Next
    End Sub

    <Fact>
    Sub J16_SpecialOfferOpensThePurchasePage()
        ' Nothing is asserted. The test passes when the handler returns without throwing and the
        ' clock answers any dialog.
        Click(T, "SpecialOfferToolStripMenuItem_Click")
    End Sub

    <Fact>
    Sub J17_HelpShowsHowToPlay()
        Click(T, "HelpToolStripMenuItem_Click")
        Assert.StartsWith("Help: You play South", Seen.Last())
    End Sub

    <Fact>
    Sub J18_AboutShowsTheVersion()
        Click(T, "AboutToolStripMenuItem_Click")
        Assert.Contains("Version " & GetType(Table).Assembly.GetName().Version.ToString(), Seen.Last())
    End Sub
End Class
