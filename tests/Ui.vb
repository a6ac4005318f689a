Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>All tests share the one running program, which ends with them.</summary>
<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramCollection), IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Stop()
    End Sub
End Class

''' <summary>
''' Starts the program once, as its own entry point does, on a thread of its own, and answers its
''' modal windows from a timer on that thread: the licence dialog always with Cancel, a message
''' box with its first button unless a test queued another answer.
''' </summary>
Friend Module Ui
    Public F As solveza.Form1
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As New List(Of Func(Of Form, Boolean))
    Private ReadOnly busy As New HashSet(Of Form)
    Private ReadOnly first_seen As New Dictionary(Of Form, Date)
    Public Home As String
    ''' <summary>Label21 (試用版) shown, LinkLabel2 shown, main window enabled: as the start left them.</summary>
    Public AtStart As Boolean()
    Private ui_thread As Thread
    Private ReadOnly ready As New ManualResetEventSlim

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub Start()
        If ui_thread IsNot Nothing Then Return
        Home = Path.Combine(Path.GetTempPath(), "solveza-tests-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(Home)
        ' Mono's file dialogs start in the last folder they kept, which an earlier run removed.
        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".mono", "mwf_config"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Home, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Home, "data"))
        Directory.SetCurrentDirectory(Path.GetDirectoryName(GetType(solveza.Form1).Assembly.Location))
        ui_thread = New Thread(
            Sub()
                Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler t.Tick, AddressOf Tick
                t.Start()
                GetType(solveza.Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
            End Sub)
        ui_thread.IsBackground = True
        ui_thread.SetApartmentState(ApartmentState.STA)
        ui_thread.Start()
        If Not ready.Wait(120000) Then Throw New TimeoutException("the main window did not come up")
    End Sub

    Public Sub [Stop]()
        If ui_thread Is Nothing Then Return
        F.Invoke(Sub() Application.Exit())
        ui_thread.Join(30000)
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        If F Is Nothing Then F = Application.OpenForms.OfType(Of solveza.Form1)().FirstOrDefault()
        For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not w.Visible OrElse Not w.Modal OrElse busy.Contains(w) Then Continue For
            ' The answer runs after this tick: Mono holds the timer while its Tick runs, so a
            ' window the answer opens could not be answered from inside it.
            busy.Add(w)
            w.BeginInvoke(Sub()
                              Try
                                  Answer(w)
                              Finally
                                  busy.Remove(w)
                              End Try
                          End Sub)
        Next
        ' The start ends with Form3 shown over a disabled main window.
        If F IsNot Nothing AndAlso Not ready.IsSet AndAlso solveza.My.MyProject.Forms.Form3.Visible Then
            AtStart = {F.Label21.Visible, F.LinkLabel2.Visible, F.Enabled}
            ready.Set()
        End If
    End Sub

    Private Sub Answer(w As Form)
        Dim text As String = TryCast(w.GetType().GetField("msgbox_text", Flags)?.GetValue(w), String)
        If text IsNot Nothing Then Messages.Add(text)
        For Each a In answers.ToList()
            If a(w) Then
                answers.Remove(a)
                Return
            End If
        Next
        If TypeOf w Is solveza.Dialog4 Then
            CType(w, solveza.Dialog4).Cancel_Button.PerformClick()
        ElseIf text IsNot Nothing Then
            Dim buttons = CType(w.GetType().GetField("msgbox_buttons", Flags).GetValue(w), MessageBoxButtons)
            w.DialogResult = If(buttons = MessageBoxButtons.YesNo OrElse buttons = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK)
        End If
    End Sub

    ''' <summary>Answers the next modal window of type T with the given action.</summary>
    Public Sub Expect(Of T As Form)(action As Action(Of T))
        SyncLock answers
            answers.Add(Function(w)
                            If Not TypeOf w Is T Then Return False
                            action(CType(w, T))
                            Return True
                        End Function)
        End SyncLock
    End Sub

    ''' <summary>Answers the next message box with the given result.</summary>
    Public Sub ExpectMessage(result As DialogResult)
        answers.Add(Function(w)
                        If w.GetType().GetField("msgbox_text", Flags) Is Nothing Then Return False
                        w.DialogResult = result
                        Return True
                    End Function)
    End Sub

    ''' <summary>Answers the next file dialog of the main window with these files.</summary>
    Public Sub ExpectFiles(ParamArray files As String())
        answers.Add(Function(w)
                        Dim d As FileDialog = If(F.dlgOpen.Visible(w), F.dlgOpen, If(F.dlgSave.Visible(w), CType(F.dlgSave, FileDialog), Nothing))
                        If d Is Nothing Then Return False
                        ' Mono's file view fills itself on a thread of its own; clicking Open
                        ' before it settles deadlocks, so the dialog gets a moment first.
                        If Not first_seen.ContainsKey(w) Then first_seen(w) = Date.Now
                        If Date.Now < first_seen(w).AddSeconds(1.5) Then Return False
                        first_seen.Remove(w)
                        Dim box = CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(d), ComboBox)
                        box.Text = If(files.Length = 1, files(0), String.Join(" ", files.Select(Function(s) Chr(34) & s & Chr(34))))
                        CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(d), Button).PerformClick()
                        Return True
                    End Function)
    End Sub

    <System.Runtime.CompilerServices.Extension>
    Private Function Visible(d As FileDialog, w As Form) As Boolean
        Return Object.ReferenceEquals(GetType(CommonDialog).GetField("form", Flags).GetValue(d), w)
    End Function

    ''' <summary>Runs work on the program's thread and waits for it.</summary>
    Public Sub Run(work As Action)
        Start()
        F.Invoke(work)
    End Sub

    Public Function Run(Of T)(work As Func(Of T)) As T
        Start()
        Return CType(F.Invoke(work), T)
    End Function

    ''' <summary>Waits until the condition, checked on the program's thread, holds.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean))
        For i = 1 To 300
            If Run(condition) Then Return
            Thread.Sleep(100)
        Next
        Throw New TimeoutException()
    End Sub

    ''' <summary>Calls a member of Form1 that the program keeps private.</summary>
    Public Function Calls(name As String, ParamArray args As Object()) As Object
        Return CallOn(F, name, args)
    End Function

    Public Function CallOn(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, Flags).Invoke(target, args)
    End Function

    Public Function Field(name As String) As Object
        Return GetType(solveza.Form1).GetField(name, Flags).GetValue(F)
    End Function

    ''' <summary>A fresh folder under the test home.</summary>
    Public Function NewFolder(name As String) As String
        Start()
        Dim d = Path.Combine(Home, name)
        If Directory.Exists(d) Then Directory.Delete(d, True)
        Directory.CreateDirectory(d)
        Return d
    End Function
End Module
