Imports System.Linq
Imports System.Threading
Imports Safety_Scoreboard_For_Multiple_Locations
Imports Safety_Scoreboard_For_Multiple_Locations.My

''' <summary>
''' Starts the program once, as its own start does (My.Application.Run, with "bypass" so that the
''' splash closes itself), on a thread of its own, and runs each test's steps on that thread, where
''' the default form instances live.
''' </summary>
Friend Module RunningProgram

    Private m_Thread As Thread
    Private m_Ready As New ManualResetEvent(False)
    Private m_MainForm As Form
    Private m_UiFailure As Exception

    Friend Sub OnUi(ByVal Steps As Action)
        Dim Failure As Exception = Nothing

        SyncLock m_Ready
            If m_Thread IsNot Nothing AndAlso Not m_Thread.IsAlive Then m_Thread = Nothing
            If m_Thread Is Nothing Then
                m_Ready.Reset()
                m_Thread = New Thread(AddressOf RunProgram)
                m_Thread.IsBackground = True
                m_Thread.SetApartmentState(ApartmentState.STA)
                m_Thread.Start()
                If Not m_Ready.WaitOne(120000) Then Throw New TimeoutException("The program did not start.")
            End If
        End SyncLock
        m_MainForm.Invoke(Sub()
                              Try
                                  Steps()
                              Catch ex As Exception
                                  Failure = ex
                              End Try
                          End Sub)
        If Failure Is Nothing Then Failure = Threading.Interlocked.Exchange(m_UiFailure, Nothing)
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    Private Sub RunProgram()
        AddHandler Windows.Forms.Application.Idle, AddressOf WatchStart
        ' An error inside a dialog fails the test instead of opening the error dialog.
        AddHandler Windows.Forms.Application.ThreadException, Sub(sender, e) m_UiFailure = e.Exception
        MyProject.Application.Run(New String() {"bypass"})
    End Sub

    ''' <summary>
    ''' The start is over once the splash has closed and the scoreboard has started its
    ''' registration timer.
    ''' </summary>
    Private Sub WatchStart(ByVal sender As Object, ByVal e As EventArgs)
        If Not MyProject.Forms.frmScoreboard.tmrReg.Enabled Then Exit Sub
        RemoveHandler Windows.Forms.Application.Idle, AddressOf WatchStart
        m_MainForm = MyProject.Forms.frmScoreboard
        m_Ready.Set()
    End Sub

    ''' <summary>
    ''' Runs Answer on the next modal form that opens (a message box or a dialog), while the steps
    ''' that open it wait.
    ''' </summary>
    Friend Sub OnNextModal(ByVal Answer As Action(Of Form))
        Dim Poll As New Windows.Forms.Timer With {.Interval = 50}
        Dim Before As New List(Of Form)(ModalForms())

        AddHandler Poll.Tick, Sub()
                                  For Each Open As Form In ModalForms()
                                      If Not Before.Contains(Open) Then
                                          Poll.Dispose()
                                          Answer(Open)
                                          Exit For
                                      End If
                                  Next
                              End Sub
        Poll.Start()
    End Sub

    Private Function ModalForms() As IEnumerable(Of Form)
        Return Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(Open) Open.Modal AndAlso Open.Visible).ToList()
    End Function

    ''' <summary>
    ''' Answers the next message box with Yes.
    ''' </summary>
    Friend Sub Answer(ByVal Result As DialogResult)
        OnNextModal(Sub(Box) Box.DialogResult = Result)
    End Sub

    Friend ReadOnly Property Scoreboard As frmScoreboard
        Get
            Return MyProject.Forms.frmScoreboard
        End Get
    End Property

    Friend ReadOnly Property Controller As frmController
        Get
            Return MyProject.Forms.frmController
        End Get
    End Property

    ''' <summary>
    ''' Waits for the program, asked to exit, to end its run.
    ''' </summary>
    Friend Function Ended() As Boolean
        Return m_Thread.Join(30000)
    End Function

    Friend Function Key(ByVal Code As Keys) As KeyEventArgs
        Return New KeyEventArgs(Code)
    End Function

    ''' <summary>
    ''' A private member of the program's code, read or called as the form itself does.
    ''' </summary>
    Friend Function Member(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType().GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Target)
    End Function

    Friend Sub SetMember(ByVal Target As Object, ByVal Name As String, ByVal Value As Object)
        Target.GetType().GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Target, Value)
    End Sub

    Friend Sub CallMember(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Arguments() As Object)
        Target.GetType().GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, Arguments)
    End Sub

    ''' <summary>
    ''' A key pressed in a control, as the control receives it.
    ''' </summary>
    Friend Sub PressKey(ByVal Target As Control, ByVal Code As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, New Object() {New KeyEventArgs(Code)})
    End Sub

    ''' <summary>
    ''' Sets the list of locations and shows it on both windows.
    ''' </summary>
    Friend Sub ShowLocations(ByVal ParamArray Names() As String)
        SBLocations = New LocationList
        For Each Name As String In Names
            SBLocations.Add(New Location With {.Name = Name, .Days = "", .NearMisses = ""})
        Next
        Scoreboard.UpdateLocationList()
        Controller.UpdateLocationList()
    End Sub

    Friend Function Cell(ByVal Table As TableLayoutPanel, ByVal Column As Integer, ByVal Row As Integer) As String
        Return Table.GetControlFromPosition(Column, Row).Text
    End Function

    ''' <summary>
    ''' Opens the Options dialog with F2 and runs Change in it before it closes; Change ends with
    ''' the OK or Cancel button.
    ''' </summary>
    Friend Sub InOptions(ByVal Change As Action(Of frmOptions))
        OnNextModal(Sub(Dialog) Change(CType(Dialog, frmOptions)))
        Scoreboard.frmScoreboard_KeyDown(Scoreboard, Key(Keys.F2))
    End Sub

End Module
