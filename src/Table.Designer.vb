Partial Class Table
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Table))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeNamesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeYourNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeNorthNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewWinnersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeTargetScoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeTo1000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeTo3000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeTo5000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpecialOfferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSNNameN = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSNGamePts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSNHandPts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSNMeldPts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSNNumCardHand = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSNBonusPts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSNMinMeld = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSTargetScore = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.TSSName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSGamePts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSHandPts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSMeldPts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSBonusPts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSPointsHand = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSNumCardsInHand = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblDiscard = New System.Windows.Forms.Label()
        Me.LblStock = New System.Windows.Forms.Label()
        Me.LblFoursS = New System.Windows.Forms.Label()
        Me.LblFivesS = New System.Windows.Forms.Label()
        Me.LblSixesS = New System.Windows.Forms.Label()
        Me.LblSevensS = New System.Windows.Forms.Label()
        Me.LblEightsS = New System.Windows.Forms.Label()
        Me.LblNinesS = New System.Windows.Forms.Label()
        Me.LblTensS = New System.Windows.Forms.Label()
        Me.LblJacksS = New System.Windows.Forms.Label()
        Me.LblQueensS = New System.Windows.Forms.Label()
        Me.LblKingsS = New System.Windows.Forms.Label()
        Me.LblAcesS = New System.Windows.Forms.Label()
        Me.BtnTakeBack = New System.Windows.Forms.Button()
        Me.BtnDiscard = New System.Windows.Forms.Button()
        Me.LblFoursN = New System.Windows.Forms.Label()
        Me.LblFivesN = New System.Windows.Forms.Label()
        Me.LblSixesN = New System.Windows.Forms.Label()
        Me.LblSevenN = New System.Windows.Forms.Label()
        Me.LblEightsN = New System.Windows.Forms.Label()
        Me.LblNinesN = New System.Windows.Forms.Label()
        Me.LblTensN = New System.Windows.Forms.Label()
        Me.LblJacksN = New System.Windows.Forms.Label()
        Me.LblQueenN = New System.Windows.Forms.Label()
        Me.LblKingsN = New System.Windows.Forms.Label()
        Me.LblAcesN = New System.Windows.Forms.Label()
        Me.LBlBlackThreesN = New System.Windows.Forms.Label()
        Me.LblRed3N = New System.Windows.Forms.Label()
        Me.LblBlackThreesS = New System.Windows.Forms.Label()
        Me.LblRedThreesS = New System.Windows.Forms.Label()
        Me.LblInstructions = New System.Windows.Forms.Label()
        Me.Results = New System.Windows.Forms.GroupBox()
        Me.LblInfoScores = New System.Windows.Forms.Label()
        Me.BtnMoveIt = New System.Windows.Forms.Button()
        Me.BtnNew = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.LblGamePointsN = New System.Windows.Forms.Label()
        Me.LblGamePointsP = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LblHandTotalN = New System.Windows.Forms.Label()
        Me.LBlHandTotalP = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LblPointsHandN = New System.Windows.Forms.Label()
        Me.LblPointsHandP = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LblOutFirstN = New System.Windows.Forms.Label()
        Me.LblOutFirstP = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblCanPureN = New System.Windows.Forms.Label()
        Me.LblCanPureP = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LblCanMixedN = New System.Windows.Forms.Label()
        Me.LblCanMixedP = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LblRedThreesN = New System.Windows.Forms.Label()
        Me.LblRedThreesP = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LblCardPointsN = New System.Windows.Forms.Label()
        Me.LblCardPointsP = New System.Windows.Forms.Label()
        Me.LblMeld = New System.Windows.Forms.Label()
        Me.LblNameP = New System.Windows.Forms.Label()
        Me.LblNameR = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.Results.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightBlue
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayToolStripMenuItem, Me.HelpToolStripMenuItem, Me.ChangeNamesToolStripMenuItem, Me.StatisticsToolStripMenuItem, Me.ChangeTargetScoreToolStripMenuItem, Me.SpecialOfferToolStripMenuItem, Me.AboutToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'PlayToolStripMenuItem
        '
        Me.PlayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewGameToolStripMenuItem, Me.ExitToolStripMenuItem, Me.LoadGameToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.PlayToolStripMenuItem.Name = "PlayToolStripMenuItem"
        resources.ApplyResources(Me.PlayToolStripMenuItem, "PlayToolStripMenuItem")
        '
        'NewGameToolStripMenuItem
        '
        Me.NewGameToolStripMenuItem.Name = "NewGameToolStripMenuItem"
        resources.ApplyResources(Me.NewGameToolStripMenuItem, "NewGameToolStripMenuItem")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'LoadGameToolStripMenuItem
        '
        Me.LoadGameToolStripMenuItem.Name = "LoadGameToolStripMenuItem"
        resources.ApplyResources(Me.LoadGameToolStripMenuItem, "LoadGameToolStripMenuItem")
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        resources.ApplyResources(Me.ExitToolStripMenuItem1, "ExitToolStripMenuItem1")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'ChangeNamesToolStripMenuItem
        '
        Me.ChangeNamesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeYourNameToolStripMenuItem, Me.ChangeNorthNameToolStripMenuItem})
        Me.ChangeNamesToolStripMenuItem.Name = "ChangeNamesToolStripMenuItem"
        resources.ApplyResources(Me.ChangeNamesToolStripMenuItem, "ChangeNamesToolStripMenuItem")
        '
        'ChangeYourNameToolStripMenuItem
        '
        Me.ChangeYourNameToolStripMenuItem.Name = "ChangeYourNameToolStripMenuItem"
        resources.ApplyResources(Me.ChangeYourNameToolStripMenuItem, "ChangeYourNameToolStripMenuItem")
        '
        'ChangeNorthNameToolStripMenuItem
        '
        Me.ChangeNorthNameToolStripMenuItem.Name = "ChangeNorthNameToolStripMenuItem"
        resources.ApplyResources(Me.ChangeNorthNameToolStripMenuItem, "ChangeNorthNameToolStripMenuItem")
        '
        'StatisticsToolStripMenuItem
        '
        Me.StatisticsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewWinnersToolStripMenuItem, Me.DeleteStatisticsToolStripMenuItem})
        Me.StatisticsToolStripMenuItem.Name = "StatisticsToolStripMenuItem"
        resources.ApplyResources(Me.StatisticsToolStripMenuItem, "StatisticsToolStripMenuItem")
        '
        'ViewWinnersToolStripMenuItem
        '
        Me.ViewWinnersToolStripMenuItem.Name = "ViewWinnersToolStripMenuItem"
        resources.ApplyResources(Me.ViewWinnersToolStripMenuItem, "ViewWinnersToolStripMenuItem")
        '
        'DeleteStatisticsToolStripMenuItem
        '
        Me.DeleteStatisticsToolStripMenuItem.Name = "DeleteStatisticsToolStripMenuItem"
        resources.ApplyResources(Me.DeleteStatisticsToolStripMenuItem, "DeleteStatisticsToolStripMenuItem")
        '
        'ChangeTargetScoreToolStripMenuItem
        '
        Me.ChangeTargetScoreToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeTo1000ToolStripMenuItem, Me.ChangeTo3000ToolStripMenuItem, Me.ChangeTo5000ToolStripMenuItem})
        Me.ChangeTargetScoreToolStripMenuItem.Name = "ChangeTargetScoreToolStripMenuItem"
        resources.ApplyResources(Me.ChangeTargetScoreToolStripMenuItem, "ChangeTargetScoreToolStripMenuItem")
        '
        'ChangeTo1000ToolStripMenuItem
        '
        Me.ChangeTo1000ToolStripMenuItem.Name = "ChangeTo1000ToolStripMenuItem"
        resources.ApplyResources(Me.ChangeTo1000ToolStripMenuItem, "ChangeTo1000ToolStripMenuItem")
        '
        'ChangeTo3000ToolStripMenuItem
        '
        Me.ChangeTo3000ToolStripMenuItem.Name = "ChangeTo3000ToolStripMenuItem"
        resources.ApplyResources(Me.ChangeTo3000ToolStripMenuItem, "ChangeTo3000ToolStripMenuItem")
        '
        'ChangeTo5000ToolStripMenuItem
        '
        Me.ChangeTo5000ToolStripMenuItem.Name = "ChangeTo5000ToolStripMenuItem"
        resources.ApplyResources(Me.ChangeTo5000ToolStripMenuItem, "ChangeTo5000ToolStripMenuItem")
        '
        'SpecialOfferToolStripMenuItem
        '
        Me.SpecialOfferToolStripMenuItem.Name = "SpecialOfferToolStripMenuItem"
        resources.ApplyResources(Me.SpecialOfferToolStripMenuItem, "SpecialOfferToolStripMenuItem")
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.LightGoldenrodYellow
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSNNameN, Me.TSNGamePts, Me.TSNHandPts, Me.TSNMeldPts, Me.TSNNumCardHand, Me.TSNBonusPts, Me.TSNMinMeld, Me.TSTargetScore})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.ShowItemToolTips = True
        '
        'TSNNameN
        '
        Me.TSNNameN.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSNNameN.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSNNameN, "TSNNameN")
        Me.TSNNameN.ForeColor = System.Drawing.Color.Black
        Me.TSNNameN.Name = "TSNNameN"
        '
        'TSNGamePts
        '
        Me.TSNGamePts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSNGamePts.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSNGamePts, "TSNGamePts")
        Me.TSNGamePts.ForeColor = System.Drawing.Color.Black
        Me.TSNGamePts.Name = "TSNGamePts"
        '
        'TSNHandPts
        '
        Me.TSNHandPts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSNHandPts.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSNHandPts, "TSNHandPts")
        Me.TSNHandPts.ForeColor = System.Drawing.Color.Black
        Me.TSNHandPts.Name = "TSNHandPts"
        '
        'TSNMeldPts
        '
        Me.TSNMeldPts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSNMeldPts.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSNMeldPts, "TSNMeldPts")
        Me.TSNMeldPts.ForeColor = System.Drawing.Color.Black
        Me.TSNMeldPts.Name = "TSNMeldPts"
        '
        'TSNNumCardHand
        '
        Me.TSNNumCardHand.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        resources.ApplyResources(Me.TSNNumCardHand, "TSNNumCardHand")
        Me.TSNNumCardHand.ForeColor = System.Drawing.Color.Black
        Me.TSNNumCardHand.Name = "TSNNumCardHand"
        '
        'TSNBonusPts
        '
        Me.TSNBonusPts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSNBonusPts.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSNBonusPts, "TSNBonusPts")
        Me.TSNBonusPts.ForeColor = System.Drawing.Color.Black
        Me.TSNBonusPts.Name = "TSNBonusPts"
        '
        'TSNMinMeld
        '
        Me.TSNMinMeld.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TSNMinMeld, "TSNMinMeld")
        Me.TSNMinMeld.ForeColor = System.Drawing.Color.Tomato
        Me.TSNMinMeld.Name = "TSNMinMeld"
        '
        'TSTargetScore
        '
        Me.TSTargetScore.Name = "TSTargetScore"
        resources.ApplyResources(Me.TSTargetScore, "TSTargetScore")
        '
        'StatusStrip2
        '
        Me.StatusStrip2.BackColor = System.Drawing.Color.LightCyan
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSName, Me.TSSGamePts, Me.TSSHandPts, Me.TSSMeldPts, Me.TSSBonusPts, Me.TSSPointsHand, Me.TSNumCardsInHand})
        resources.ApplyResources(Me.StatusStrip2, "StatusStrip2")
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.ShowItemToolTips = True
        '
        'TSSName
        '
        Me.TSSName.AutoToolTip = True
        Me.TSSName.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSSName.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSSName, "TSSName")
        Me.TSSName.ForeColor = System.Drawing.Color.Black
        Me.TSSName.Name = "TSSName"
        '
        'TSSGamePts
        '
        Me.TSSGamePts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSSGamePts.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSSGamePts, "TSSGamePts")
        Me.TSSGamePts.ForeColor = System.Drawing.Color.Black
        Me.TSSGamePts.Name = "TSSGamePts"
        '
        'TSSHandPts
        '
        Me.TSSHandPts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSSHandPts.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSSHandPts, "TSSHandPts")
        Me.TSSHandPts.ForeColor = System.Drawing.Color.Black
        Me.TSSHandPts.Name = "TSSHandPts"
        '
        'TSSMeldPts
        '
        Me.TSSMeldPts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSSMeldPts.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSSMeldPts, "TSSMeldPts")
        Me.TSSMeldPts.ForeColor = System.Drawing.Color.Black
        Me.TSSMeldPts.Name = "TSSMeldPts"
        '
        'TSSBonusPts
        '
        Me.TSSBonusPts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSSBonusPts.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSSBonusPts, "TSSBonusPts")
        Me.TSSBonusPts.ForeColor = System.Drawing.Color.Black
        Me.TSSBonusPts.Name = "TSSBonusPts"
        '
        'TSSPointsHand
        '
        Me.TSSPointsHand.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSSPointsHand.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        resources.ApplyResources(Me.TSSPointsHand, "TSSPointsHand")
        Me.TSSPointsHand.ForeColor = System.Drawing.Color.Black
        Me.TSSPointsHand.Name = "TSSPointsHand"
        '
        'TSNumCardsInHand
        '
        resources.ApplyResources(Me.TSNumCardsInHand, "TSNumCardsInHand")
        Me.TSNumCardsInHand.ForeColor = System.Drawing.Color.Black
        Me.TSNumCardsInHand.Name = "TSNumCardsInHand"
        '
        'LblDiscard
        '
        Me.LblDiscard.BackColor = System.Drawing.Color.LightGreen
        Me.LblDiscard.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblDiscard, "LblDiscard")
        Me.LblDiscard.Name = "LblDiscard"
        Me.ToolTip1.SetToolTip(Me.LblDiscard, resources.GetString("LblDiscard.ToolTip"))
        '
        'LblStock
        '
        Me.LblStock.BackColor = System.Drawing.Color.LightGreen
        Me.LblStock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblStock, "LblStock")
        Me.LblStock.Name = "LblStock"
        Me.ToolTip1.SetToolTip(Me.LblStock, resources.GetString("LblStock.ToolTip"))
        '
        'LblFoursS
        '
        Me.LblFoursS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblFoursS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblFoursS, "LblFoursS")
        Me.LblFoursS.ForeColor = System.Drawing.Color.Black
        Me.LblFoursS.Name = "LblFoursS"
        Me.ToolTip1.SetToolTip(Me.LblFoursS, resources.GetString("LblFoursS.ToolTip"))
        '
        'LblFivesS
        '
        Me.LblFivesS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblFivesS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblFivesS, "LblFivesS")
        Me.LblFivesS.ForeColor = System.Drawing.Color.Black
        Me.LblFivesS.Name = "LblFivesS"
        Me.ToolTip1.SetToolTip(Me.LblFivesS, resources.GetString("LblFivesS.ToolTip"))
        '
        'LblSixesS
        '
        Me.LblSixesS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblSixesS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblSixesS, "LblSixesS")
        Me.LblSixesS.ForeColor = System.Drawing.Color.Black
        Me.LblSixesS.Name = "LblSixesS"
        Me.ToolTip1.SetToolTip(Me.LblSixesS, resources.GetString("LblSixesS.ToolTip"))
        '
        'LblSevensS
        '
        Me.LblSevensS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblSevensS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblSevensS, "LblSevensS")
        Me.LblSevensS.ForeColor = System.Drawing.Color.Black
        Me.LblSevensS.Name = "LblSevensS"
        Me.ToolTip1.SetToolTip(Me.LblSevensS, resources.GetString("LblSevensS.ToolTip"))
        '
        'LblEightsS
        '
        Me.LblEightsS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblEightsS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblEightsS, "LblEightsS")
        Me.LblEightsS.ForeColor = System.Drawing.Color.Black
        Me.LblEightsS.Name = "LblEightsS"
        Me.ToolTip1.SetToolTip(Me.LblEightsS, resources.GetString("LblEightsS.ToolTip"))
        '
        'LblNinesS
        '
        Me.LblNinesS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblNinesS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblNinesS, "LblNinesS")
        Me.LblNinesS.ForeColor = System.Drawing.Color.Black
        Me.LblNinesS.Name = "LblNinesS"
        Me.ToolTip1.SetToolTip(Me.LblNinesS, resources.GetString("LblNinesS.ToolTip"))
        '
        'LblTensS
        '
        Me.LblTensS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblTensS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblTensS, "LblTensS")
        Me.LblTensS.ForeColor = System.Drawing.Color.Black
        Me.LblTensS.Name = "LblTensS"
        Me.ToolTip1.SetToolTip(Me.LblTensS, resources.GetString("LblTensS.ToolTip"))
        '
        'LblJacksS
        '
        Me.LblJacksS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblJacksS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblJacksS, "LblJacksS")
        Me.LblJacksS.ForeColor = System.Drawing.Color.Black
        Me.LblJacksS.Name = "LblJacksS"
        Me.ToolTip1.SetToolTip(Me.LblJacksS, resources.GetString("LblJacksS.ToolTip"))
        '
        'LblQueensS
        '
        Me.LblQueensS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblQueensS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblQueensS, "LblQueensS")
        Me.LblQueensS.ForeColor = System.Drawing.Color.Black
        Me.LblQueensS.Name = "LblQueensS"
        Me.ToolTip1.SetToolTip(Me.LblQueensS, resources.GetString("LblQueensS.ToolTip"))
        '
        'LblKingsS
        '
        Me.LblKingsS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblKingsS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblKingsS, "LblKingsS")
        Me.LblKingsS.ForeColor = System.Drawing.Color.Black
        Me.LblKingsS.Name = "LblKingsS"
        Me.ToolTip1.SetToolTip(Me.LblKingsS, resources.GetString("LblKingsS.ToolTip"))
        '
        'LblAcesS
        '
        Me.LblAcesS.BackColor = System.Drawing.Color.Aquamarine
        Me.LblAcesS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblAcesS, "LblAcesS")
        Me.LblAcesS.ForeColor = System.Drawing.Color.Black
        Me.LblAcesS.Name = "LblAcesS"
        Me.ToolTip1.SetToolTip(Me.LblAcesS, resources.GetString("LblAcesS.ToolTip"))
        '
        'BtnTakeBack
        '
        resources.ApplyResources(Me.BtnTakeBack, "BtnTakeBack")
        Me.BtnTakeBack.BackColor = System.Drawing.Color.Orange
        Me.BtnTakeBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnTakeBack.ForeColor = System.Drawing.Color.Black
        Me.BtnTakeBack.Name = "BtnTakeBack"
        Me.ToolTip1.SetToolTip(Me.BtnTakeBack, resources.GetString("BtnTakeBack.ToolTip"))
        Me.BtnTakeBack.UseVisualStyleBackColor = False
        '
        'BtnDiscard
        '
        resources.ApplyResources(Me.BtnDiscard, "BtnDiscard")
        Me.BtnDiscard.BackColor = System.Drawing.Color.Blue
        Me.BtnDiscard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnDiscard.ForeColor = System.Drawing.Color.White
        Me.BtnDiscard.Name = "BtnDiscard"
        Me.ToolTip1.SetToolTip(Me.BtnDiscard, resources.GetString("BtnDiscard.ToolTip"))
        Me.BtnDiscard.UseVisualStyleBackColor = False
        '
        'LblFoursN
        '
        Me.LblFoursN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblFoursN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblFoursN, "LblFoursN")
        Me.LblFoursN.ForeColor = System.Drawing.Color.Black
        Me.LblFoursN.Name = "LblFoursN"
        '
        'LblFivesN
        '
        Me.LblFivesN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblFivesN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblFivesN, "LblFivesN")
        Me.LblFivesN.ForeColor = System.Drawing.Color.Black
        Me.LblFivesN.Name = "LblFivesN"
        '
        'LblSixesN
        '
        Me.LblSixesN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblSixesN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblSixesN, "LblSixesN")
        Me.LblSixesN.ForeColor = System.Drawing.Color.Black
        Me.LblSixesN.Name = "LblSixesN"
        '
        'LblSevenN
        '
        Me.LblSevenN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblSevenN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblSevenN, "LblSevenN")
        Me.LblSevenN.ForeColor = System.Drawing.Color.Black
        Me.LblSevenN.Name = "LblSevenN"
        '
        'LblEightsN
        '
        Me.LblEightsN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblEightsN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblEightsN, "LblEightsN")
        Me.LblEightsN.ForeColor = System.Drawing.Color.Black
        Me.LblEightsN.Name = "LblEightsN"
        '
        'LblNinesN
        '
        Me.LblNinesN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblNinesN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblNinesN, "LblNinesN")
        Me.LblNinesN.ForeColor = System.Drawing.Color.Black
        Me.LblNinesN.Name = "LblNinesN"
        '
        'LblTensN
        '
        Me.LblTensN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblTensN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblTensN, "LblTensN")
        Me.LblTensN.ForeColor = System.Drawing.Color.Black
        Me.LblTensN.Name = "LblTensN"
        '
        'LblJacksN
        '
        Me.LblJacksN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblJacksN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblJacksN, "LblJacksN")
        Me.LblJacksN.ForeColor = System.Drawing.Color.Black
        Me.LblJacksN.Name = "LblJacksN"
        '
        'LblQueenN
        '
        Me.LblQueenN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblQueenN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblQueenN, "LblQueenN")
        Me.LblQueenN.ForeColor = System.Drawing.Color.Black
        Me.LblQueenN.Name = "LblQueenN"
        '
        'LblKingsN
        '
        Me.LblKingsN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblKingsN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblKingsN, "LblKingsN")
        Me.LblKingsN.ForeColor = System.Drawing.Color.Black
        Me.LblKingsN.Name = "LblKingsN"
        '
        'LblAcesN
        '
        Me.LblAcesN.BackColor = System.Drawing.Color.Aquamarine
        Me.LblAcesN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblAcesN, "LblAcesN")
        Me.LblAcesN.ForeColor = System.Drawing.Color.Black
        Me.LblAcesN.Name = "LblAcesN"
        '
        'LBlBlackThreesN
        '
        Me.LBlBlackThreesN.BackColor = System.Drawing.Color.Black
        Me.LBlBlackThreesN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LBlBlackThreesN, "LBlBlackThreesN")
        Me.LBlBlackThreesN.ForeColor = System.Drawing.Color.White
        Me.LBlBlackThreesN.Name = "LBlBlackThreesN"
        '
        'LblRed3N
        '
        Me.LblRed3N.BackColor = System.Drawing.Color.Red
        Me.LblRed3N.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblRed3N, "LblRed3N")
        Me.LblRed3N.ForeColor = System.Drawing.Color.Black
        Me.LblRed3N.Name = "LblRed3N"
        '
        'LblBlackThreesS
        '
        Me.LblBlackThreesS.BackColor = System.Drawing.Color.Black
        Me.LblBlackThreesS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblBlackThreesS, "LblBlackThreesS")
        Me.LblBlackThreesS.ForeColor = System.Drawing.Color.White
        Me.LblBlackThreesS.Name = "LblBlackThreesS"
        '
        'LblRedThreesS
        '
        Me.LblRedThreesS.BackColor = System.Drawing.Color.Red
        Me.LblRedThreesS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblRedThreesS, "LblRedThreesS")
        Me.LblRedThreesS.ForeColor = System.Drawing.Color.Black
        Me.LblRedThreesS.Name = "LblRedThreesS"
        '
        'LblInstructions
        '
        resources.ApplyResources(Me.LblInstructions, "LblInstructions")
        Me.LblInstructions.BackColor = System.Drawing.Color.Gold
        Me.LblInstructions.ForeColor = System.Drawing.Color.Black
        Me.LblInstructions.Name = "LblInstructions"
        '
        'Results
        '
        Me.Results.BackColor = System.Drawing.Color.Black
        Me.Results.Controls.Add(Me.LblInfoScores)
        Me.Results.Controls.Add(Me.BtnMoveIt)
        Me.Results.Controls.Add(Me.BtnNew)
        Me.Results.Controls.Add(Me.BtnSave)
        Me.Results.Controls.Add(Me.LblGamePointsN)
        Me.Results.Controls.Add(Me.LblGamePointsP)
        Me.Results.Controls.Add(Me.Label10)
        Me.Results.Controls.Add(Me.LblHandTotalN)
        Me.Results.Controls.Add(Me.LBlHandTotalP)
        Me.Results.Controls.Add(Me.Label9)
        Me.Results.Controls.Add(Me.LblPointsHandN)
        Me.Results.Controls.Add(Me.LblPointsHandP)
        Me.Results.Controls.Add(Me.Label8)
        Me.Results.Controls.Add(Me.LblOutFirstN)
        Me.Results.Controls.Add(Me.LblOutFirstP)
        Me.Results.Controls.Add(Me.Label7)
        Me.Results.Controls.Add(Me.LblCanPureN)
        Me.Results.Controls.Add(Me.LblCanPureP)
        Me.Results.Controls.Add(Me.Label11)
        Me.Results.Controls.Add(Me.LblCanMixedN)
        Me.Results.Controls.Add(Me.LblCanMixedP)
        Me.Results.Controls.Add(Me.Label12)
        Me.Results.Controls.Add(Me.LblRedThreesN)
        Me.Results.Controls.Add(Me.LblRedThreesP)
        Me.Results.Controls.Add(Me.Label13)
        Me.Results.Controls.Add(Me.LblCardPointsN)
        Me.Results.Controls.Add(Me.LblCardPointsP)
        Me.Results.Controls.Add(Me.LblMeld)
        Me.Results.Controls.Add(Me.LblNameP)
        Me.Results.Controls.Add(Me.LblNameR)
        resources.ApplyResources(Me.Results, "Results")
        Me.Results.ForeColor = System.Drawing.Color.Yellow
        Me.Results.Name = "Results"
        Me.Results.TabStop = False
        '
        'LblInfoScores
        '
        resources.ApplyResources(Me.LblInfoScores, "LblInfoScores")
        Me.LblInfoScores.Name = "LblInfoScores"
        '
        'BtnMoveIt
        '
        Me.BtnMoveIt.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.BtnMoveIt, "BtnMoveIt")
        Me.BtnMoveIt.Name = "BtnMoveIt"
        Me.BtnMoveIt.UseVisualStyleBackColor = True
        '
        'BtnNew
        '
        Me.BtnNew.BackColor = System.Drawing.Color.Cyan
        Me.BtnNew.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnNew, "BtnNew")
        Me.BtnNew.ForeColor = System.Drawing.Color.Black
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.UseVisualStyleBackColor = False
        '
        'BtnSave
        '
        Me.BtnSave.BackColor = System.Drawing.Color.Cyan
        Me.BtnSave.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnSave, "BtnSave")
        Me.BtnSave.ForeColor = System.Drawing.Color.Black
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'LblGamePointsN
        '
        resources.ApplyResources(Me.LblGamePointsN, "LblGamePointsN")
        Me.LblGamePointsN.BackColor = System.Drawing.Color.GreenYellow
        Me.LblGamePointsN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblGamePointsN.ForeColor = System.Drawing.Color.Black
        Me.LblGamePointsN.Name = "LblGamePointsN"
        '
        'LblGamePointsP
        '
        resources.ApplyResources(Me.LblGamePointsP, "LblGamePointsP")
        Me.LblGamePointsP.BackColor = System.Drawing.Color.GreenYellow
        Me.LblGamePointsP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblGamePointsP.ForeColor = System.Drawing.Color.Black
        Me.LblGamePointsP.Name = "LblGamePointsP"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.GreenYellow
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'LblHandTotalN
        '
        resources.ApplyResources(Me.LblHandTotalN, "LblHandTotalN")
        Me.LblHandTotalN.BackColor = System.Drawing.Color.Aqua
        Me.LblHandTotalN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblHandTotalN.ForeColor = System.Drawing.Color.Black
        Me.LblHandTotalN.Name = "LblHandTotalN"
        '
        'LBlHandTotalP
        '
        resources.ApplyResources(Me.LBlHandTotalP, "LBlHandTotalP")
        Me.LBlHandTotalP.BackColor = System.Drawing.Color.Aqua
        Me.LBlHandTotalP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBlHandTotalP.ForeColor = System.Drawing.Color.Black
        Me.LBlHandTotalP.Name = "LBlHandTotalP"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Gold
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'LblPointsHandN
        '
        resources.ApplyResources(Me.LblPointsHandN, "LblPointsHandN")
        Me.LblPointsHandN.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LblPointsHandN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPointsHandN.ForeColor = System.Drawing.Color.Black
        Me.LblPointsHandN.Name = "LblPointsHandN"
        '
        'LblPointsHandP
        '
        resources.ApplyResources(Me.LblPointsHandP, "LblPointsHandP")
        Me.LblPointsHandP.BackColor = System.Drawing.Color.LightCyan
        Me.LblPointsHandP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPointsHandP.ForeColor = System.Drawing.Color.Black
        Me.LblPointsHandP.Name = "LblPointsHandP"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Gold
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'LblOutFirstN
        '
        resources.ApplyResources(Me.LblOutFirstN, "LblOutFirstN")
        Me.LblOutFirstN.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LblOutFirstN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblOutFirstN.ForeColor = System.Drawing.Color.Black
        Me.LblOutFirstN.Name = "LblOutFirstN"
        '
        'LblOutFirstP
        '
        resources.ApplyResources(Me.LblOutFirstP, "LblOutFirstP")
        Me.LblOutFirstP.BackColor = System.Drawing.Color.LightCyan
        Me.LblOutFirstP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblOutFirstP.ForeColor = System.Drawing.Color.Black
        Me.LblOutFirstP.Name = "LblOutFirstP"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Gold
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'LblCanPureN
        '
        resources.ApplyResources(Me.LblCanPureN, "LblCanPureN")
        Me.LblCanPureN.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LblCanPureN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCanPureN.ForeColor = System.Drawing.Color.Black
        Me.LblCanPureN.Name = "LblCanPureN"
        '
        'LblCanPureP
        '
        resources.ApplyResources(Me.LblCanPureP, "LblCanPureP")
        Me.LblCanPureP.BackColor = System.Drawing.Color.LightCyan
        Me.LblCanPureP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCanPureP.ForeColor = System.Drawing.Color.Black
        Me.LblCanPureP.Name = "LblCanPureP"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Gold
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'LblCanMixedN
        '
        resources.ApplyResources(Me.LblCanMixedN, "LblCanMixedN")
        Me.LblCanMixedN.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LblCanMixedN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCanMixedN.ForeColor = System.Drawing.Color.Black
        Me.LblCanMixedN.Name = "LblCanMixedN"
        '
        'LblCanMixedP
        '
        resources.ApplyResources(Me.LblCanMixedP, "LblCanMixedP")
        Me.LblCanMixedP.BackColor = System.Drawing.Color.LightCyan
        Me.LblCanMixedP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCanMixedP.ForeColor = System.Drawing.Color.Black
        Me.LblCanMixedP.Name = "LblCanMixedP"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Gold
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'LblRedThreesN
        '
        resources.ApplyResources(Me.LblRedThreesN, "LblRedThreesN")
        Me.LblRedThreesN.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LblRedThreesN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRedThreesN.ForeColor = System.Drawing.Color.Black
        Me.LblRedThreesN.Name = "LblRedThreesN"
        '
        'LblRedThreesP
        '
        resources.ApplyResources(Me.LblRedThreesP, "LblRedThreesP")
        Me.LblRedThreesP.BackColor = System.Drawing.Color.LightCyan
        Me.LblRedThreesP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRedThreesP.ForeColor = System.Drawing.Color.Black
        Me.LblRedThreesP.Name = "LblRedThreesP"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Gold
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'LblCardPointsN
        '
        resources.ApplyResources(Me.LblCardPointsN, "LblCardPointsN")
        Me.LblCardPointsN.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LblCardPointsN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCardPointsN.ForeColor = System.Drawing.Color.Black
        Me.LblCardPointsN.Name = "LblCardPointsN"
        '
        'LblCardPointsP
        '
        resources.ApplyResources(Me.LblCardPointsP, "LblCardPointsP")
        Me.LblCardPointsP.BackColor = System.Drawing.Color.LightCyan
        Me.LblCardPointsP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCardPointsP.ForeColor = System.Drawing.Color.Black
        Me.LblCardPointsP.Name = "LblCardPointsP"
        '
        'LblMeld
        '
        resources.ApplyResources(Me.LblMeld, "LblMeld")
        Me.LblMeld.BackColor = System.Drawing.Color.Gold
        Me.LblMeld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMeld.ForeColor = System.Drawing.Color.Black
        Me.LblMeld.Name = "LblMeld"
        '
        'LblNameP
        '
        resources.ApplyResources(Me.LblNameP, "LblNameP")
        Me.LblNameP.BackColor = System.Drawing.Color.LightCyan
        Me.LblNameP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNameP.ForeColor = System.Drawing.Color.Black
        Me.LblNameP.Name = "LblNameP"
        '
        'LblNameR
        '
        resources.ApplyResources(Me.LblNameR, "LblNameR")
        Me.LblNameR.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LblNameR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNameR.ForeColor = System.Drawing.Color.Black
        Me.LblNameR.Name = "LblNameR"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.C10
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Table
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Results)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LblNinesS)
        Me.Controls.Add(Me.BtnTakeBack)
        Me.Controls.Add(Me.BtnDiscard)
        Me.Controls.Add(Me.LblInstructions)
        Me.Controls.Add(Me.LblFoursS)
        Me.Controls.Add(Me.LblFivesS)
        Me.Controls.Add(Me.LblSixesS)
        Me.Controls.Add(Me.LblSevensS)
        Me.Controls.Add(Me.LblEightsS)
        Me.Controls.Add(Me.LblJacksS)
        Me.Controls.Add(Me.LblQueensS)
        Me.Controls.Add(Me.LblKingsS)
        Me.Controls.Add(Me.LblAcesS)
        Me.Controls.Add(Me.LblBlackThreesS)
        Me.Controls.Add(Me.LblRedThreesS)
        Me.Controls.Add(Me.LblFoursN)
        Me.Controls.Add(Me.LblFivesN)
        Me.Controls.Add(Me.LblSixesN)
        Me.Controls.Add(Me.LblSevenN)
        Me.Controls.Add(Me.LblEightsN)
        Me.Controls.Add(Me.LblNinesN)
        Me.Controls.Add(Me.LblTensN)
        Me.Controls.Add(Me.LblJacksN)
        Me.Controls.Add(Me.LblQueenN)
        Me.Controls.Add(Me.LblKingsN)
        Me.Controls.Add(Me.LblAcesN)
        Me.Controls.Add(Me.LBlBlackThreesN)
        Me.Controls.Add(Me.LblRed3N)
        Me.Controls.Add(Me.LblStock)
        Me.Controls.Add(Me.LblDiscard)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.LblTensS)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Table"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.Results.ResumeLayout(False)
        Me.Results.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
