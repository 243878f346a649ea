Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program finds its databases and files beside the running program (Application.StartupPath),
''' and under the test host that is the host's own folder. So each test runs in a child process: this
''' test assembly, started beside fresh copies of the program's files as a fresh checkout has them.
''' </summary>
Public Module Child
    Private ReadOnly Folder As String = Path.GetDirectoryName(New Uri(GetType(Child).Assembly.CodeBase).LocalPath)

    ''' <summary>In the child: fresh files and no trial token, then the test, then PASS or FAIL.</summary>
    <STAThread>
    Public Sub Main(ByVal Args() As String)
        For Each Fresh As String In Directory.GetFiles(Path.Combine(Folder, "Fresh"))
            File.Copy(Fresh, Path.Combine(Folder, Path.GetFileName(Fresh)), True)
        Next
        File.Delete(Path.Combine(Folder, "BG.mta"))
        File.Delete(Path.Combine(Folder, "LastBK.mta"))
        If Directory.Exists(Path.Combine(Folder, "Pictures")) Then Directory.Delete(Path.Combine(Folder, "Pictures"), True)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Slash", False)
        ' Mono's file dialogs remember the names chosen before, and offer them while a name is typed.
        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".mono", "mwf_config"))
        Dim Parts() As String = Args(0).Split("."c)
        Dim Test As Type = GetType(Child).Assembly.GetType("TalroNex.Tests." & Parts(0))
        Try
            Test.GetMethod(Parts(1)).Invoke(If(Test.IsAbstract, Nothing, Activator.CreateInstance(Test)), Nothing)
            Console.WriteLine("PASS")
        Catch ex As TargetInvocationException
            Console.WriteLine("FAIL " & ex.InnerException.ToString())
        End Try
        Environment.Exit(0)
    End Sub

    ''' <summary>
    ''' In the test host, runs the calling test in a child process, fails with its failure and
    ''' returns True; in the child, returns False and the test goes on.
    ''' </summary>
    Public Function InParent(ByVal Test As Object, <CallerMemberName> Optional ByVal Name As String = "") As Boolean
        If Application.StartupPath = Folder Then Return False
        Dim Output As String = Run(Test.GetType().Name & "." & Name)
        ' Mono's windows now and then miss an answer given while they are still settling; such a
        ' child waits in vain, and the test is run once more.
        If Output.Contains("TIMEOUT") Then Output = Run(Test.GetType().Name & "." & Name)
        If Not Output.Contains("PASS") Then Throw New Xunit.Sdk.XunitException(Output)
        Return True
    End Function

    ''' <summary>Runs Job ("Class.Method") in a child process and returns what it wrote.</summary>
    Public Function Run(ByVal Job As String) As String
        Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(Folder, "TalroNex.Tests.exe") & """ " & Job) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Folder}
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim Output As New Text.StringBuilder
        Using Proc As Process = Process.Start(Info)
            AddHandler Proc.OutputDataReceived, Sub(Sender, E) If E.Data IsNot Nothing Then SyncLock Output : Output.AppendLine(E.Data) : End SyncLock
            Proc.BeginOutputReadLine()
            ' A window left open waits for an answer that never comes.
            If Not Proc.WaitForExit(90000) Then Proc.Kill() : Output.AppendLine("TIMEOUT")
            Proc.WaitForExit()
        End Using
        SyncLock Output
            Return Output.ToString()
        End SyncLock
    End Function

    ''' <summary>A file of the program's, beside it.</summary>
    Public Function Beside(ByVal Name As String) As String
        Return Path.Combine(Folder, Name)
    End Function
End Module

''' <summary>
''' The program as Program.Main starts it, up to its main window: SplashScreen1 on a first start
''' shows the trial count-down, and its OK button opens MDI_Main.
''' </summary>
Friend Module App
    Public ReadOnly Property Forms As TalroNex.My.MyProject.MyForms
        Get
            Return TalroNex.My.MyProject.Forms
        End Get
    End Property

    Public Function Main() As MDI_Main
        If Forms.m_MDI_Main Is Nothing OrElse Not Forms.MDI_Main.Visible Then
            Forms.SplashScreen1.Show()
            Forms.SplashScreen1.ButOK.PerformClick()
        End If
        Return Forms.MDI_Main
    End Function
End Module

''' <summary>
''' Answers the modal windows the code opens while Body runs, as a user would: each message box's
''' text is recorded and the box is answered with Result; any other modal form is handed to Reply.
''' A window is answered when it has been shown and its loop is idle (DoEvents raises no Idle), so
''' a Reply may itself open windows; a failure in Reply closes the window and fails Answer, and so
''' does a window left disabled under the closed dialogs.
''' </summary>
Public Class Dialogs
    Public ReadOnly Texts As New List(Of String)
    Public Result As DialogResult = DialogResult.OK
    Public Reply As Action(Of Form)
    ' An Answer that a Reply runs takes the windows opened while it runs.
    Private Shared ReadOnly Active As New List(Of Dialogs)

    Public Function Answer(ByVal Body As Action) As Dialogs
        Dim Seen As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        Dim Failure As Exception = Nothing
        Dim Under As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(Open) Open.Visible AndAlso Open.Enabled).ToList()
        Dim Shown As FieldInfo = GetType(Form).GetField("shown_raised", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' A window found waiting is answered as a user's input comes: as a message of its loop.
        Dim Respond As Action(Of Form) = Sub(Open)
                                             If Open.GetType().Name = "MessageBoxForm" Then
                                                 Texts.Add(CStr(Open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Open)))
                                                 Open.DialogResult = Result
                                             ElseIf Reply IsNot Nothing Then
                                                 Try
                                                     Reply(Open)
                                                 Catch ex As Exception
                                                     If Failure Is Nothing Then Failure = ex
                                                     Open.Close()
                                                 End Try
                                             End If
                                         End Sub
        Dim Idle As EventHandler = Sub()
                                       If Active.Last() IsNot Me Then Return
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If Not Open.Modal OrElse Not Open.Visible OrElse Seen.Contains(Open) OrElse Not Shown.GetValue(Open) Then Continue For
                                           Seen.Add(Open)
                                           Open.BeginInvoke(Respond, Open)
                                       Next
                                   End Sub
        ' The timer only keeps the loops from sleeping, so that Idle comes again.
        Dim Tick As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler Application.Idle, Idle
        Tick.Start()
        Active.Add(Me)
        Try
            Body()
        Finally
            Active.Remove(Me)
            Tick.Dispose()
            RemoveHandler Application.Idle, Idle
        End Try
        If Failure IsNot Nothing Then Throw New Exception("In a window: " & Failure.Message, Failure)
        Dim Stuck As String = String.Join(", ", Under.Where(Function(Open) Open.Visible AndAlso Not Open.Enabled).Select(Function(Open) Open.Name))
        If Stuck <> "" Then Throw New Xunit.Sdk.XunitException("Still disabled after the dialog: " & Stuck)
        Return Me
    End Function
End Class
