Public Class StartTests
    ''' <summary>
    ''' The start's data load fills every table of TheDataSet from the databases the build makes,
    ''' with no error box, and the trial's OK button opens the main window.
    ''' </summary>
    <Fact>
    Public Sub LoadsEveryTableAndOpensTheMainWindow()
        If Child.InParent(Me) Then Return
        Dim Boxes As Dialogs = New Dialogs().Answer(Sub() App.Main())
        Assert.Empty(Boxes.Texts)
        Assert.Equal(1, TheDataSet.Tables("S").Rows.Count)
        Assert.Equal("yyyy/MM/dd", TheDataSet.Tables("S").Rows(0)("Dateformat"))
        Assert.Equal(14, TheDataSet.Tables("PP").Rows.Count)
        Assert.True(App.Forms.MDI_Main.Visible)
    End Sub

    ''' <summary>
    ''' A first start begins the 30-day trial: SplashScreen1 writes the trial token to the registry
    ''' and today's date to S, and shows 30 days left with its OK button.
    ''' </summary>
    <Fact>
    Public Sub FirstStartWritesTheTrialTokenAndShowsThirtyDays()
        If Child.InParent(Me) Then Return
        Dim Splash As SplashScreen1 = App.Forms.SplashScreen1
        Assert.Empty(New Dialogs().Answer(Sub() Splash.Show()).Texts)
        Dim Token As Object = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Slash", "WindowTU", Nothing)
        Assert.False(String.IsNullOrEmpty(CStr(Token)))
        Assert.Equal(TrialCheckingString, Token)
        Getsystem()
        Assert.Equal(Format(Today, "yyyy\/MM\/dd"), TheDataSet.Tables("S").Rows(0)("LastTrialDay"))
        Assert.Contains(" 30 ", " " & Splash.LblReferenceNo.Text & " ")
        Assert.Contains(" 30 ", " " & Splash.LblActivationCode.Text & " ")
        Assert.True(Splash.ButOK.Visible)
    End Sub

    ''' <summary>
    ''' The program as Program.Main starts it, with a button in its main window whose click fails:
    ''' the button is clicked twice through its window, and the window each click opens is
    ''' answered Ignore, then Abort (Quit). Writes the windows and how far it came.
    ''' </summary>
    Public Shared Sub FailAClickTwice()
        Dim Start As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler Start.Tick, Sub()
                                   Start.Dispose()
                                   Dim Failing As New Button
                                   AddHandler Failing.Click, Sub() Throw New InvalidOperationException("The click failed")
                                   App.Main().Controls.Add(Failing)
                                   Dim Send As Reflection.MethodInfo = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("SendMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static, Nothing, {GetType(IntPtr), GetType(Control).Assembly.GetType("System.Windows.Forms.Msg"), GetType(IntPtr), GetType(IntPtr)}, Nothing)
                                   For Each Choice As DialogResult In {DialogResult.Ignore, DialogResult.Abort}
                                       ' The mouse's press and release, as the window gets them.
                                       Made.Answer(Sub() Array.ForEach({&H201, &H202}, Sub(Message) Send.Invoke(Nothing, {Failing.Handle, [Enum].ToObject(Send.GetParameters()(1).ParameterType, Message), IntPtr.Zero, New IntPtr(&H50005)})),
                                                   Sub(Open)
                                                       Console.WriteLine(Open.GetType().Name & ": " & String.Join(" ", Open.Controls.OfType(Of Label)().Select(Function(Text) Text.Text)))
                                                       Open.Controls.OfType(Of Button)().Single(Function(Answer) Answer.DialogResult = Choice).PerformClick()
                                                   End Sub)
                                       Console.WriteLine("Going on after " & Choice.ToString())
                                   Next
                               End Sub
        TalroNex.Program.Main()
    End Sub

    ''' <summary>
    ''' An exception that a click's handler leaves is shown in the exception dialog .NET shows;
    ''' after Ignore the program goes on, and Abort (Quit) ends it.
    ''' </summary>
    <Fact>
    Public Sub FailedClickShowsTheExceptionDialogAndQuitEnds()
        If Child.InParent(Me) Then Return
        Dim Output As String() = Child.Run("StartTests.FailAClickTwice").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(3, Output.Length)
        Assert.StartsWith("ThreadExceptionDialog: ", Output(0))
        Assert.Contains("The click failed", Output(0))
        Assert.Equal({"Going on after Ignore", Output(0)}, Output.Skip(1))
    End Sub

    ''' <summary>
    ''' With a user name and password set and automatic login off (Settings > Login), the login
    ''' window that File > Log out shows refuses a wrong password, with its message and the main
    ''' window hidden, and lets the right one in to a usable main window.
    ''' </summary>
    <Fact>
    Public Sub LoginRefusesAWrongPassword()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Settings As New Dialogs With {.Reply = Sub(F)
                                                       Dim Setting As Setting_Login = F
                                                       Setting.ButEdit.PerformClick() : Setting.TxtUserName.Text = "Ann"
                                                       Setting.Button2.PerformClick() : Setting.TxtPassword.Text = "secret"
                                                       Setting.CheckBoxAutoLogin.Checked = False
                                                       Setting.SaveBut.PerformClick()
                                                   End Sub}
        Settings.Answer(Sub() Main.SettingsMenu_Login.PerformClick())
        Getsystem()
        Assert.False(TheDataSet.Tables("S").Rows(0)("AutoLogin"))
        Dim Refused As Boolean
        Dim Login As New Dialogs With {.Reply = Sub(F)
                                                    Dim TheLogin As LoginIn = F
                                                    TheLogin.TxtUsername.Text = "ann" : TheLogin.TxtPassword.Text = "Secret"
                                                    TheLogin.ButLogin.PerformClick()
                                                    Refused = TheLogin.LblMessage.Visible AndAlso Not Main.Visible
                                                    TheLogin.TxtPassword.Text = "secret"
                                                    TheLogin.ButLogin.PerformClick()
                                                End Sub}
        Login.Answer(Sub() Main.FileMenu_Logout.PerformClick())
        Assert.True(Refused)
        Assert.True(Main.Visible AndAlso Main.Enabled)
    End Sub
End Class
