' Builds an HTML statement of a person's outstanding receivables from the grid and memo text,
' previews it, and emails it over SMTP. The caller sets the public fields before the form loads.
' The load handler then assembles the HTML into TheBodyString and shows it in WebBrowser2. The
' send button mails that same string, using sender, server and credential settings from row 0 of
' table "S" in TheDataSet. The form disposes itself after the send attempt or a cancel.
Imports System.Net.Mail

Public Class PreView_Email
    ''' <summary>
    ''' Holds the HTML from CreatedHtml; Button2_Click sends this string, so the mail matches the
    ''' preview.
    ''' </summary>
    Dim TheBodyString As String = ""
    ''' <summary>
    ''' Recipient fields; the caller must fill these before Show, because CreatedHtml runs at load
    ''' and reads them.
    ''' </summary>
    Public TheEmail As String = ""
    Public TheTel As String = ""
    Public PeopName As String = ""
    Public TotalOutstanding As String = ""
    Public Defaulter As String = ""

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        'clear html to show the progress bar
        WebBrowser2.DocumentText = ""
        ' DoEvents lets the progress form paint before Send blocks the UI thread.
        PrograssBarMessage.Show()
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        Try

            ' The nested Try blocks each show a different message, so the stage that failed can be
            ' told apart: sender address, recipient address, or the SMTP send.
            Dim FromEmail As New System.Net.Mail.MailAddress(TheDataSet.Tables("S").Rows(0).Item("EmailAddressFrom").ToString, TheDataSet.Tables("S").Rows(0).Item("Fromname").ToString)

            Try


                'Define the Message
                Dim ToEmail As New System.Net.Mail.MailAddress(TheEmail, PeopName)
                Dim sendMessage As New MailMessage(FromEmail, ToEmail)
                sendMessage.Subject = TheDataSet.Tables("S").Rows(0).Item("SubjectStr").ToString

                'Define the Body of the Message
                sendMessage.Body = TheBodyString
                sendMessage.IsBodyHtml = True
                ' The page is one long line. Mono sends an ASCII body as it stands, which SMTP
                ' servers refuse past 998 characters a line; a UTF-8 body goes in base64 lines.
                sendMessage.BodyEncoding = System.Text.Encoding.UTF8

                'Define the SMTP Client
                Try


                    Dim EmailClientCredentials As System.Net.NetworkCredential
                    Using SMTPMail As New System.Net.Mail.SmtpClient(TheDataSet.Tables("S").Rows(0).Item("smtpserver").ToString, TheDataSet.Tables("S").Rows(0).Item("SmtpPort"))
                        EmailClientCredentials = New System.Net.NetworkCredential(TheDataSet.Tables("S").Rows(0).Item("username").ToString, TheDataSet.Tables("S").Rows(0).Item("password").ToString)
                        SMTPMail.Credentials = EmailClientCredentials
                        ' The stored timeout is in minutes and SmtpClient wants milliseconds, so a
                        ' value of 2 becomes 2*60*1000 = 120000.
                        SMTPMail.Timeout = TheDataSet.Tables("S").Rows(0).Item("Timeout") * 60 * 1000
                        ' The stored SSLYn value is converted implicitly to Boolean.
                        SMTPMail.EnableSsl = TheDataSet.Tables("S").Rows(0).Item("SSLYn")

                        'Send the Message
                        SMTPMail.Send(sendMessage)
                    End Using
                    sendMessage.Dispose()
                    ' The cursor is reset only on success; the form is disposed on every path
                    ' anyway.
                    Me.Cursor = Cursors.Default
                    MsgBox(My.Resources.MsgBoxGeneral.String19, MsgBoxStyle.Information, "ALVERO RentalGuy Message")

                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String85, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    sendMessage.Dispose()
                End Try


            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String88, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End Try
        Catch ex As Exception

            MsgBox(My.Resources.MsgBoxGeneral.String87, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")


        End Try
        PrograssBarMessage.Visible = False
        ' Runs whether or not the send succeeded, so each form instance sends at most once.
        Me.Dispose()
    End Sub

    
    Private Sub PreView_Email_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The body is built once at load; later edits to TextBox1 do not reach the mail.
        CreatedHtml()

    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    Private Sub CreatedHtml()
        TheBodyString = "<html><head><title></title></head>"
        TheBodyString = TheBodyString & "<body style='font-size: 12px;'>"
        TheBodyString = TheBodyString & "<div align='center' style='font-size: 26px; font-weight: bold;  width: 800px;'>" & My.Forms.MDI_Main.ViewMenu_ReceivAble.Text & "</div>"

        ' In a .NET format string "/" means the culture's date separator, so the "yyyy/MM/dd"
        ' setting is escaped to keep literal slashes; any other stored format is used as is.
        TheBodyString &= My.Forms.Received.LblDateTitle.Text & ": " & Format(Today, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "<br/>"

        ' Defaulter supplies the label text and PeopName the value.
        TheBodyString &= Defaulter & ": " & PeopName & "<br/>"
        TheBodyString &= My.Resources.FormTitle.String23 & ": " & TheTel & "<br/>"
        TheBodyString = TheBodyString & "Email: " & TheEmail & "<br/>"

        ' The currency title is put directly before TotalOutstanding, with no space.
        TheBodyString &= "<div align='left' style=' width: 800px; font-weight: bold;'>" & My.Resources.FormTitle.String28 & ": " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & TotalOutstanding & "  " & My.Resources.MsgBoxGeneral.String44 & "</div>"


        Dim I As Integer
        If DataGridView1.RowCount > 0 Then
            ' Column widths 100+100+150+150+300 add up to the 800px table width. The header row
            ' sits in its own bordered table, closed before the unbordered data table, so both
            ' must keep the same widths to line up.
            TheBodyString = TheBodyString & "<table style='border: 1px solid #000000; width: 800px; font-size: 12px;' cellpadding='5' cellspacing='0'>"
            TheBodyString = TheBodyString & "<tr style='font-weight: bold;width: 800px;border: 1px solid #000000; background-color: #eeeeee;'>"
            TheBodyString = TheBodyString & "<td width='100px'>" & DataGridView1.Columns("TheDate").HeaderText & "</td>"
            TheBodyString = TheBodyString & "<td width='100px'>" & DataGridView1.Columns("PropertyArea").HeaderText & "</td>"
            TheBodyString = TheBodyString & "<td width='150px'>" & DataGridView1.Columns("TheReference").HeaderText & "</td>"
            TheBodyString = TheBodyString & "<td width='150px'>" & DataGridView1.Columns("Amount").HeaderText & "</td>"
            TheBodyString = TheBodyString & "<td width='300px'>" & DataGridView1.Columns("Memo").HeaderText & "</td>"
            TheBodyString = TheBodyString & "</tr>"
            TheBodyString = TheBodyString & "</table>"
            TheBodyString = TheBodyString & "<table style='width: 800px; font-size: 12px;' cellpadding='5' cellspacing='0'>"
            ' Cell values are joined as they stand, with no HTML escaping.
            For I = 0 To DataGridView1.RowCount - 1
                TheBodyString = TheBodyString & "<tr>"
                TheBodyString = TheBodyString & "<td width='100px'>" & DataGridView1.Rows(I).Cells("TheDate").Value & "</td>"
                TheBodyString = TheBodyString & "<td width='100px'>" & DataGridView1.Rows(I).Cells("PropertyArea").Value & "</td>"
                TheBodyString = TheBodyString & "<td width='150px'>" & DataGridView1.Rows(I).Cells("TheReference").Value & "</td>"
                TheBodyString = TheBodyString & "<td width='150px'>" & DataGridView1.Rows(I).Cells("Amount").Value & "</td>"
                TheBodyString = TheBodyString & "<td width='300px'>" & DataGridView1.Rows(I).Cells("Memo").Value & "</td>"
                TheBodyString = TheBodyString & "</tr>"
            Next
            TheBodyString = TheBodyString & "</table>"
        End If
        TheBodyString = TheBodyString & "<br /><br />"
        TheBodyString = TheBodyString & "<div style='border: 1px solid #000000; width: 800px; background-color: #eeeeee;'>" & Add_Room.lblmemoTitle.Text & "</div>"
        ' Memo line breaks become <br/> because HTML collapses raw newlines.
        TheBodyString = TheBodyString & TextBox1.Text.Replace(vbCrLf, "<br/>")
        TheBodyString = TheBodyString & "</body></html>"
        WebBrowser2.DocumentText = TheBodyString
    End Sub

  
   
    Private Sub PreView_Email_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Above 96 DPI each top-level control gets a 6.5 pt font; Me.Font stays unchanged, so this
        ' reruns on every paint and sets only a font that is missing.
        If (e.Graphics.DpiX > 96) AndAlso (Me.Font.Size >= 7.0!) Then

            ' Declared as Object, so c.Font is resolved late at run time.
            Dim c As Object

            For Each c In Me.Controls

                If c.Font.Size <> 6.5 Then c.Font = New System.Drawing.Font(Me.Font.Name, 6.5!)

            Next

        End If
    End Sub
End Class
