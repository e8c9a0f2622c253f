Imports System.Reflection
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the table as a user would: one timer answers every dialog it opens (the registration
''' notice, message boxes, input boxes) and runs the test's steps from inside the game's own loop.
''' </summary>
Module Drive
    Public ReadOnly Replies As New Queue(Of String)
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Steps As New Queue(Of Tuple(Of Func(Of Table, Boolean), Action(Of Table)))
    Private WithEvents Clock As Timer
    Private Current As Table
    Private Busy, Game As Boolean

    ''' <summary>Thrown after the last step of a game: the game loop has no way out but End.</summary>
    Public Class Stopped
        Inherits Exception
    End Class

    Public ReadOnly Property Settings As Classic_CanastaII.My.MySettings
        Get
            Return Classic_CanastaII.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Starts the table as the program does, after a settings reset.</summary>
    Function Open() As Table
        Dim Loaded = Settings.Speed ' Mono's Reset leaves saved values alone until one is read
        Settings.Reset()
        Settings.Speed = 1
        Replies.Clear() : Seen.Clear() : Steps.Clear()
        Clock = New Timer With {.Interval = 10}
        Clock.Start()
        Current = New Table()
        Current.Show()
        Return Current
    End Function

    Sub Close(t As Table)
        Clock.Stop()
        t.Dispose()
    End Sub

    ''' <summary>Queues a step: Act runs once Ready is true.</summary>
    Sub [When](Ready As Func(Of Table, Boolean), Act As Action(Of Table))
        Steps.Enqueue(Tuple.Create(Ready, Act))
    End Sub

    Function PlayersTurn(t As Table) As Boolean
        Return Field(t, "Pturn") AndAlso Field(t, "PTakeCard") AndAlso t.LblInstructions.Text.EndsWith("for two cards.")
    End Function

    ''' <summary>Calls a handler or routine and plays the queued steps; all of them must run.</summary>
    Sub Play(t As Table, Name As String, ParamArray Args() As Object)
        Try
            Run(t, Name, Args)
        Catch ex As Stopped
        End Try
        Assert.Empty(Steps)
    End Sub

    Sub Click(t As Table, Handler As String)
        Play(t, Handler, t, EventArgs.Empty)
    End Sub

    ''' <summary>Starts a game from a menu item; the last step stops it.</summary>
    Sub PlayGame(t As Table, Handler As String)
        Game = True
        Click(t, Handler)
        Game = False
    End Sub

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is Table OrElse Not f.Visible Then Continue For
            Seen.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
            Dim Reply As String = If(Replies.Count > 0, Replies.Dequeue(), "OK")
            For Each Box In f.Controls.OfType(Of TextBox)().Where(Function(b) Not b.ReadOnly)
                Box.Text = Reply : Reply = "OK"
            Next
            Dim Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = Reply)
            If Button Is Nothing Then f.Close() Else Button.PerformClick()
            Return
        Next
        If Busy OrElse Steps.Count = 0 OrElse Not Steps.Peek().Item1.Invoke(Current) Then Return
        Busy = True
        Try
            Steps.Dequeue().Item2.Invoke(Current)
        Finally
            Busy = False
        End Try
        If Steps.Count = 0 AndAlso Game Then Throw New Stopped()
    End Sub

    Function Run(t As Object, Name As String, ParamArray Args() As Object) As Object
        Try
            Return t.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(t, Args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    Function Field(t As Table, Name As String) As Object
        Return GetType(Table).GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(t)
    End Function

    Sub SetField(t As Table, Name As String, Value As Object)
        GetType(Table).GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(t, Value)
    End Sub

    ''' <summary>
    ''' Lays out a hand as a deal leaves it: the given cards in the player's hand, North's hand and
    ''' the discard pile (the last on top), the rest in the stock, and the player to draw.
    ''' </summary>
    Sub Deal(t As Table, Hand As Integer(), Optional North As Integer() = Nothing, Optional Pile As Integer() = Nothing)
        Settings.GameStarted = True
        Run(t, "ClearIt")
        For Each c In Hand : Cds(c).Pos = WH.Phand : Next
        For Each c In If(North, {}) : Cds(c).Pos = WH.NHand : Next
        For Each c In If(Pile, {}) : Cds(c).Pos = WH.Discard : SetField(t, "UpCard", c) : Next
        Run(t, "GetMinMeld", WH.Phand)
        Run(t, "GetMinMeld", WH.NHand)
        Run(t, "SortP") : Run(t, "SortN") : Run(t, "ShuffleDiscard") : Run(t, "CompactDeck")
        Run(t, "DiscardFrozen", WH.Phand)
        SetField(t, "Pturn", True)
        SetField(t, "PTakeCard", True)
    End Sub

    ''' <summary>Lays out a hand as after a draw, the player melding.</summary>
    Sub DealDrawn(t As Table, Hand As Integer(), Optional North As Integer() = Nothing)
        Deal(t, Hand, North)
        SetField(t, "PTakeCard", False)
        SetField(t, "PMeld", True)
    End Sub

    Sub ClickCard(t As Table, ParamArray Cards() As Integer)
        For Each Card In Cards
            Run(t, "card_Click", PxCds(Card), EventArgs.Empty)
        Next
    End Sub

    Sub ClickOn(t As Table, Handler As String)
        Run(t, Handler, t, EventArgs.Empty)
    End Sub

    Function CardsIn(Where As WH) As Integer
        Return Cds.Skip(1).Count(Function(c) c.Pos = Where)
    End Function

    Function Flags(t As Table, Name As String) As Boolean()
        Return Field(t, Name)
    End Function

    Function Values(t As Table, Name As String) As Integer()
        Return Field(t, Name)
    End Function
End Module

''' <summary>Each test opens its own table and closes it after.</summary>
Public MustInherit Class TableTest
    Implements IDisposable
    Protected ReadOnly T As Table = Open()

    Public Sub Dispose() Implements IDisposable.Dispose
        Close(T)
    End Sub
End Class
