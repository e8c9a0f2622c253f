<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Table
    Inherits System.Windows.Forms.Form

#Region "Declaration of variables, constant and object."

	''' <summary>
	''' Each array declared with upper bound 1 holds two slots, index 0 and 1, one per side. Every
	''' per-side array here shares that shape, so a loop over sides must stop at 1.
	''' </summary>
	Private BnsScore(1) As Integer ' The number of Points for Canastas
	Private BnsRed3(1) As Integer  ' The number of Points for RedThrees
	Private BnsCanPure(1) As Integer ' The number of points for a Pure Canasta (no wild cards)
	Private BnsCanMix(1) As Integer ' The number of points for a Mixed Canasta (can have wildcards)
    Private bAllMelded As Boolean ' All tye cards are melded - player lost her/his cards
	''' <summary>
	''' An upper bound of 15 gives 16 slots, indices 0 to 15. A rank index outside that range throws
	''' IndexOutOfRangeException. PossibleMeldCard and iMeldLeft share the same bounds.
	''' </summary>
	Private CardCount(15) As Integer ' An array that counts the number of cards of each rank that is played
	Private DiscardTakenP As Boolean ' The player (P) took the discard or drew a BS card
	Private HasCanasta(1) As Boolean ' The Cauntry has made a cabasta
	Private HandOver As Boolean ' The hand is completed
	Private HandScore(1) As Integer ' The number of points achieved in a hand
	''' <summary>
	''' These positions are Int16 while their neighbours are Integer. With Visual Basic's default overflow
	''' checking, arithmetic that assigns a value above 32767 or below -32768 here throws
	''' OverflowException.
	''' </summary>
	Private iMeldLeft(15) As Int16 ' The left edge (x) of each rank's meld column
	Private MinMeldMet(1) As Boolean ' The Side has met the minimum meld requirement fot the game
	Private MinMeld(1) As Integer ' The minimum number of points that a side needs to be allowed to meld 
	Private NCH(1) As Integer ' The number of cards in each players hand
	''' <summary>
	''' This is a single count, not a per-side array. It stays 0 until it is assigned.
	''' </summary>
	Private NCD As Integer ' The number of cards in the Discard pile
	Private NCDk As Integer ' The number of cards in the deck
	Private NumRed3(1) As Integer ' The number of Red Threes that a side has
	Private OutFirstBns(1) As Integer ' The number of points for the first player that goes out
	Private PMeldDiscard As Boolean ' the player (P) wish to meld with a discard
	Private PTakeCard As Boolean ' the player that wishes to draw or take cards (P
	Private PossibleMeldCard(15) As Boolean ' the player (P) has possible cards to meld
	Private PossiblePoints(1) As Integer ' An array that counts the number of points meldable
	''' <summary>
	''' The initializer repeats the Boolean default. Every flag in this region starts False, and
	''' every counter starts 0, until game code sets it.
	''' </summary>
	Private Pturn As Boolean = False ' It is player P 's turn
	Private PMeld As Boolean ' the player (P) wish to meld
	Private PDiscard As Boolean ' It is player P's turn to discard
	Private PtsHand(1) As Integer ' The nubers of Points in the hand of the player and the North
	''' <summary>
	''' Until this is assigned it reads 0, so code that runs before the first draw sees 0 here.
	''' </summary>
	Private UpCard As Integer ' The first card drawn at the start of the game to see who starts first
	Private WildToMeld As Integer ' the minimum number of wild cards needed to meld for both sides (North and PLayer)
#End Region

    ''' <summary>
    ''' Every control field below starts as Nothing. Touching one before it is assigned throws
    ''' NullReferenceException, so form logic must follow this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class dispose even if disposing the component container
        ' throws.
        Try
            ' The disposing flag is False when the call comes from the finalizer, and managed
            ' objects must not be touched then. The container is Nothing when no components were
            ' added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This releases the form's own window handle and child controls. It must run last,
            ' after the owned components are released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblRedThreesS As System.Windows.Forms.Label
    Friend WithEvents LblInstructions As System.Windows.Forms.Label
    Friend WithEvents BtnTakeBack As System.Windows.Forms.Button
    Friend WithEvents BtnDiscard As System.Windows.Forms.Button
    Friend WithEvents Results As System.Windows.Forms.GroupBox
    Friend WithEvents LblNameP As System.Windows.Forms.Label
    Friend WithEvents LblNameR As System.Windows.Forms.Label
	Friend WithEvents BtnNew As System.Windows.Forms.Button
	Friend WithEvents BtnSave As System.Windows.Forms.Button
	Friend WithEvents LblGamePointsN As System.Windows.Forms.Label
    Friend WithEvents LblGamePointsP As System.Windows.Forms.Label
	''' <summary>
	''' These numbered labels keep their default names. Renaming one means updating every reference
	''' to it.
	''' </summary>
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents LblHandTotalN As System.Windows.Forms.Label
    Friend WithEvents LBlHandTotalP As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LblPointsHandN As System.Windows.Forms.Label
    Friend WithEvents LblPointsHandP As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblOutFirstN As System.Windows.Forms.Label
    Friend WithEvents LblOutFirstP As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblCanPureN As System.Windows.Forms.Label
    Friend WithEvents LblCanPureP As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LblCanMixedN As System.Windows.Forms.Label
    Friend WithEvents LblCanMixedP As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LblRedThreesN As System.Windows.Forms.Label
    Friend WithEvents LblRedThreesP As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LblCardPointsN As System.Windows.Forms.Label
    Friend WithEvents LblCardPointsP As System.Windows.Forms.Label
	Friend WithEvents LblMeld As System.Windows.Forms.Label
    Friend WithEvents ChangeTo1000ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeTo3000ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeTo5000ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnMoveIt As System.Windows.Forms.Button
    Friend WithEvents LblInfoScores As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the fields above, this type is written unqualified, so it resolves only through an
    ''' Imports of System.Windows.Forms.
    ''' </summary>
    Friend WithEvents PictureBox1 As PictureBox

End Class
