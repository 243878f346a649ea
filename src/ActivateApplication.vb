''' <summary>
''' Sends the typed activation code and reference to the activation server and records a successful
''' activation. The Activate button starts a timer whose tick stops it and runs ActivateStart, which
''' hides the buttons, downloads the reply and branches on its first seven characters. Success
''' writes two registry values and a RCstring.mta file in My Documents, then ends the application;
''' other outcomes show a message and restore the form.
''' </summary>
Public Class ActivateApplication
    'Start activation version
    Private HttpStr As String = My.MySettings.Default.ActivationServerUrl

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButActive.Click
        ' Handing the work to the timer lets the click handler return before the blocking download
        ' begins.
        Timer1.Start()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

    Private Sub ActivateStart()
        PicProcessing.Visible = True
        ButActive.Visible = False
        Button2.Visible = False
        ' Pumps pending messages so the hidden buttons and the processing picture are drawn before
        ' DownloadString blocks the UI thread.
        Application.DoEvents()

        Try
            Dim MyWebClient As System.Net.WebClient = New System.Net.WebClient
            MyWebClient.Encoding = System.Text.Encoding.UTF8
            Dim MyStr As String = HttpStr & "ActivateApplication.aspx?C=" & TxtActivationCode.Text & "&R=" & TxtReference.Text
            Dim MyHtmlString As String = MyWebClient.DownloadString(MyStr)
            ' Each expected reply begins with a seven-character status word, so the first seven
            ' characters pick the branch and any other prefix falls to Case Else.
            Dim MyStrSplit As String = MyHtmlString.Substring(0, 7)
            Select Case MyStrSplit
                Case "Success"

                    'Write the registry values
                    Dim objShell = CreateObject("WScript.Shell")
                    objShell.RegWrite("HKEY_CURRENT_USER\Software\ALVERO\SetupAppG", TxtReference.Text)
                    objShell.RegWrite("HKEY_CURRENT_USER\Software\ALVERO\AllUsersG", TxtActivationCode.Text)

                    'Write the file RCstring
                    Dim MyFileReg As String
                    MyFileReg = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & "RCstring" & ".mta"
                    Dim MyFileRegStr As String
                    ' The file holds the same two values as the request, but in R then C order.
                    MyFileRegStr = "R=" & TxtReference.Text & "&C=" & TxtActivationCode.Text
                    System.IO.File.WriteAllText(MyFileReg, MyFileRegStr, System.Text.Encoding.UTF8)

                    ' After this message, End terminates the whole application, so the
                    ' form-restoring steps below never run on success.
                    MsgBox(My.Resources.MsgBoxGeneral.String68, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                    End
                Case "CodeErr"
                    MsgBox(My.Resources.MsgBoxGeneral.String82, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                Case "CodeUse"
                    If CurrentAppVersion.Substring(0, 5) = "Trial" Then
                        MsgBox(My.Resources.MsgBoxGeneral.String93 + vbCrLf + My.Resources.MsgBoxGeneral.String108, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                    Else
                        MsgBox(My.Resources.MsgBoxGeneral.String93, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                    End If
                Case Else
                    MsgBox(My.Resources.MsgBoxGeneral.String100, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            End Select
        Catch ex As System.Net.WebException
            Dim Msgstr As String
            Msgstr = My.Resources.MsgBoxGeneral.String99 + vbCrLf
            Msgstr = Msgstr + ex.Message + vbCrLf + My.Resources.MsgBoxGeneral.String101

            MsgBox(Msgstr, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End Try
        ' Reached after every non-success reply or web error; trial editions also lose the typed
        ' reference, while the activation code is always cleared.
        If CurrentAppVersion.Substring(0, 5) = "Trial" Then
            TxtReference.Text = ""
        End If
        TxtActivationCode.Text = ""
        ButActive.Visible = True
        Button2.Visible = True
        PicProcessing.Visible = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping first means each click runs activation only once.
        Timer1.Stop()
        ActivateStart()
    End Sub

    Private Sub ActivateApplication_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ' Above 96 DPI, every control's font is reset to 6.5 points in the form's font family,
        ' unless the form's own font is already below 7 points.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size < 7 Then
                Exit Sub
            End If
            Dim obj As Object
            For Each obj In Me.Controls
                If obj.Font.Size <> 6.5 Then obj.Font = New Font(Me.Font.Name, 6.5)
            Next
        End If
    End Sub

    Private Sub ActivateApplication_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The label's text is extended with the caption of the main window's activation menu item.
        Label4.Text = Label4.Text + MDI_Main.HelpMenu_Activation.Text
        'utk activation yg sort, reference otomatis dimasukkan
        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
            TxtReference.Text = About.LblReferenceNo.Text
            TxtActivationCode.SelectAll()
            ButActive.Text = My.Resources.FormTitle.StrUpgradeSort
        Else
            LblMessage.Text = ""
        End If
    End Sub
End Class
