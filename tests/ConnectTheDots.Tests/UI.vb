Imports System.Reflection
Imports Timer = System.Windows.Forms.Timer
Imports System.Threading

''' <summary>
''' Runs each test on one thread that owns every form, as the game's one UI thread does, and drives the forms
''' through their own handlers: a timer's Tick, a mouse move, a click.
''' </summary>
Module UI
    Private ReadOnly work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private uiThread As Thread
    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub Run(ByVal body As Action)
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          For Each item As Action In work.GetConsumingEnumerable()
                                              item()
                                          Next
                                      End Sub)
                uiThread.IsBackground = True
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         NewGame()
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         CloseAll()
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ''' <summary>The settings as a new player finds them, and no screen open.</summary>
    Private Sub NewGame()
        CTD_Options.soundState = 0
        CTD_Options.arrowState = 1
        CTD_Options.startingLevel = 1
        CTD_Options.startingLives = 5
        CTD_Options.lives = 5
        Form1.minutes = 0
        Form1.seconds = 0
        Form1.milliseconds = 0
        For Each f As FieldInfo In Tracker.GetFields(BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
            f.SetValue(Nothing, Nothing)
        Next
    End Sub

    ''' <summary>Stops every form's timers, so that no modal loop later ticks them, and closes it.</summary>
    Private Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            For Each t As FieldInfo In f.GetType().GetFields(Any)
                If t.FieldType Is GetType(Timer) AndAlso t.GetValue(f) IsNot Nothing Then CType(t.GetValue(f), Timer).Enabled = False
            Next
            f.Dispose()
        Next
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Tracker As Type
        Get
            Return GetType(home).Assembly.GetType("ConnectTheDots.formTracker")
        End Get
    End Property

    Public Function Tracked(ByVal name As String) As Form
        Return CType(Tracker.GetField(name, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing), Form)
    End Function

    Public Function Member(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetProperty(name, Any).GetValue(target, Nothing)
    End Function

    ''' <summary>A timer that is not running does not tick.</summary>
    Public Sub Tick(ByVal form As Object, ByVal timerName As String, Optional ByVal times As Integer = 1)
        Dim t As Timer = CType(Member(form, timerName), Timer)
        For i As Integer = 1 To times
            If t.Enabled Then GetType(Timer).GetMethod("OnTick", Any).Invoke(t, New Object() {EventArgs.Empty})
        Next
    End Sub

    Public Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", Any).Invoke(control, New Object() {EventArgs.Empty})
    End Sub

    Public Sub MoveTo(ByVal form As Form, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod("OnMouseMove", Any).Invoke(form, New Object() {New MouseEventArgs(MouseButtons.Left, 0, x, y, 0)})
    End Sub

    ''' <summary>Lifts the stylus from the screen.</summary>
    Public Sub Lift(ByVal form As Form)
        GetType(Control).GetMethod("OnMouseUp", Any).Invoke(form, New Object() {New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0)})
    End Sub

    ''' <summary>The names of the level's hit test and box movers that are running.</summary>
    Public Function Running(ByVal level As Form) As List(Of String)
        Return (From p In level.GetType().GetProperties(Any) Where p.PropertyType Is GetType(Timer) AndAlso (p.Name = "crash_Timer" OrElse p.Name.StartsWith("enemy")) AndAlso CType(p.GetValue(level, Nothing), Timer).Enabled Select p.Name Order By Name).ToList()
    End Function

    Public Function Level(ByVal n As Integer) As Form
        Return Open(CType(Activator.CreateInstance(GetType(home).Assembly.GetType("ConnectTheDots.Form" & n)), Form))
    End Function

    ''' <summary>Holds the stylus on a box until the hit test next runs.</summary>
    Public Sub Touch(ByVal form As Form, ByVal box As String)
        Dim b As Control = form.Controls(box)
        MoveTo(form, b.Left + b.Width \ 2, b.Top + b.Height \ 2)
        Tick(form, "crash_Timer")
    End Sub

    ''' <summary>Takes every box of a level in order and lets the curtain close.</summary>
    Public Sub PlayThrough(ByVal level As Form)
        Dim k As Integer = 1
        While level.Controls.ContainsKey("box" & k)
            Touch(level, "box" & k)
            k += 1
        End While
        Tick(level, "close_curtain_Timer", 320)
    End Sub

    Public Function Open(ByVal form As Form) As Form
        form.Show()
        Return form
    End Function

    ''' <summary>Answers the next message box with the button of this text, from a timer of its modal loop.</summary>
    Public Sub AnswerNextMessageBox(ByVal answer As String)
        Dim t As New Timer()
        t.Interval = 200
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   For Each b As Control In f.Controls
                                       If TypeOf b Is Button AndAlso b.Text.Replace("&", "") = answer AndAlso f.Modal Then
                                           t.Stop()
                                           CType(b, Button).PerformClick()
                                           Return
                                       End If
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    Public Const Database As String = "/My Documents/psquares_dbase.sdf"
End Module
