Imports System.Net.Sockets

Public Class OutsideTests
    ''' <summary>Help > Check update reports the version the web service answers.</summary>
    <Fact>
    Public Sub CheckUpdateReportsTheServiceVersion()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Boxes As Dialogs = Nothing
        WithWebServer("--version 9.8.7", Sub() Boxes = New Dialogs().Answer(Sub() Main.HelpMenu_CheckUpdate.PerformClick()))
        Assert.Contains("A newer version (9.8.7) is available.", Assert.Single(Boxes.Texts))
    End Sub

    ''' <summary>Help > Suggestion sends the suggestion typed to the web service, which records it.</summary>
    <Fact>
    Public Sub SuggestionReachesTheService()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Boxes As Dialogs = Nothing
        WithWebServer("", Sub() Boxes = Made.Answer(Sub() Main.HelpMenu_Suggestion.PerformClick(), Sub(Open)
                                                                                                          Open.Controls.OfType(Of TextBox)().Single().Text = "Add a rent calendar"
                                                                                                          Open.AcceptButton.PerformClick()
                                                                                                      End Sub))
        Assert.Equal({"Suggestion received"}, Boxes.Texts)
        Assert.Contains(vbTab & "Add a rent calendar", File.ReadAllText(Child.Beside("suggestions.txt")))
    End Sub

    ''' <summary>
    ''' Help > Activation with any code is refused by the activation page, and no licence is written
    ''' to the registry.
    ''' </summary>
    <Fact>
    Public Sub ActivationIsRefusedAndWritesNoLicence()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Boxes As Dialogs = Nothing
        WithWebServer("", Sub() Boxes = Made.Answer(Sub() Main.HelpMenu_Activation.PerformClick(), Sub(Open)
                                                                                                         Dim Activate As ActivateApplication = Open
                                                                                                         Activate.TxtReference.Text = "R20261215"
                                                                                                         Activate.TxtActivationCode.Text = "G0A1B2C3D4E5F6G"
                                                                                                         Activate.ButActive.PerformClick()
                                                                                                         ' The code is cleared when the answer has come.
                                                                                                         Do Until Activate.TxtActivationCode.Text = ""
                                                                                                             Application.DoEvents()
                                                                                                         Loop
                                                                                                         Activate.Button2.PerformClick()
                                                                                                     End Sub))
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String82}, Boxes.Texts)
        Using Licence As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ALVERO")
            Assert.True(Licence Is Nothing OrElse Licence.GetValue("SetupAppG") Is Nothing AndAlso Licence.GetValue("AllUsersG") Is Nothing)
        End Using
    End Sub

    ''' <summary>
    ''' Received's E-mail button saves the invoice and sends it through the SMTP server of table S to
    ''' the tenant's address, with the invoice's amount in the body.
    ''' </summary>
    <Fact>
    Public Sub InvoiceEmailReachesTheTenant()
        If Child.InParent(Me) Then Return
        Dim Mail() As String = Delivered(Sub() Made.Tenant(Sub(Bill) Bill.ButEMail.PerformClick()))
        Assert.Matches("(?m)^To: .*<ann@example\.com>", Mail(0))
        Assert.Contains("180.00", Text.Encoding.UTF8.GetString(Convert.FromBase64String(Mail(1))))
    End Sub

    ''' <summary>
    ''' The reminder's E-mail button opens PreView_Email with the ticked invoices; its Send delivers
    ''' the reminder through the SMTP server of table S to the tenant, with the amount owed, each
    ''' amount with one currency sign.
    ''' </summary>
    <Fact>
    Public Sub ReminderEmailReachesTheTenant()
        If Child.InParent(Me) Then Return
        Made.Tenant(Sub(Bill) Bill.ButSave.PerformClick())
        App.Main().ViewMenu_ReceivAble.PerformClick()
        Dim Reminder As ReceivAble = Made.View(Of ReceivAble)()
        Dim Boxes As Dialogs = Nothing
        Dim Mail() As String = Delivered(Sub() Boxes = Made.Answer(Sub() Reminder.ButEMail.PerformClick(), Sub(Open) CType(Open, PreView_Email).Button2.PerformClick()))
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String19}, Boxes.Texts)
        Assert.Matches("(?m)^To: .*<ann@example\.com>", Mail(0))
        Assert.Contains(">$180.00<", Text.Encoding.UTF8.GetString(Convert.FromBase64String(Mail(1))))
    End Sub

    ''' <summary>
    ''' Runs Body with Debian's SMTP server on 127.0.0.1:2525, delivering to a Maildir beside the
    ''' program, and returns the one message it received: its headers, then its body, which is base64.
    ''' </summary>
    Private Shared Function Delivered(ByVal Body As Action) As String()
        Dim Mailbox As String = Child.Beside("Mailbox")
        If Directory.Exists(Mailbox) Then Directory.Delete(Mailbox, True)
        WithServer(2525, "/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox """ & Mailbox & """", Body)
        Return File.ReadAllText(Assert.Single(Directory.GetFiles(Path.Combine(Mailbox, "new")))).Split({vbLf & vbLf}, 2, StringSplitOptions.None)
    End Function

    ''' <summary>Runs Body with the web service stand-in on 127.0.0.1:8765, recording beside the program.</summary>
    Private Shared Sub WithWebServer(ByVal Options As String, ByVal Body As Action)
        File.Delete(Child.Beside("suggestions.txt"))
        WithServer(8765, "mono", """" & Child.Beside("WebServer.exe") & """ --suggestions """ & Child.Beside("suggestions.txt") & """ " & Options, Body)
    End Sub

    ''' <summary>Starts Program, runs Body once it listens on Port of this machine, and stops it.</summary>
    Private Shared Sub WithServer(ByVal Port As Integer, ByVal Program As String, ByVal Arguments As String, ByVal Body As Action)
        ' Its output goes to pipes of its own: a server outliving a child that was stopped would
        ' otherwise hold the child's output open, and the tests would wait for it.
        Using Server As Process = Process.Start(New ProcessStartInfo(Program, Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Try
                For Tries As Integer = 1 To 100
                    Try
                        Using New TcpClient("127.0.0.1", Port)
                        End Using
                        Exit For
                    Catch ex As SocketException
                        Threading.Thread.Sleep(100)
                    End Try
                Next
                Body()
            Finally
                Server.Kill()
            End Try
        End Using
    End Sub
End Class
