' Edits the single SMTP settings row held in the in-memory table "S" and writes it back to the
' database. Load copies row 0 into the controls and marks the form as saved through SaveBut.Tag.
' Any edit to those controls sets the tag to False, and a successful save sets it to True again.
' Whether or not the save succeeds, the connection is closed and Getsystem is called.
Imports System.Data.OleDb

Public Class Setting_SMTP


    Private Sub Setting_SMTP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' If the table has no rows, the controls keep their designer defaults and the form still
        ' opens.
        If (TheDataSet.Tables("S").Rows.Count > 0) Then
            TxtSMTPServer.Text = TheDataSet.Tables("S").Rows(0).Item("SMTPServer").ToString
            TxtUsername.Text = TheDataSet.Tables("S").Rows(0).Item("UserName").ToString
            TxtPasswrod.Text = TheDataSet.Tables("S").Rows(0).Item("Password").ToString
            TxtEmailAddress.Text = TheDataSet.Tables("S").Rows(0).Item("EmailAddressFrom").ToString
            TxtReminder.Text = TheDataSet.Tables("S").Rows(0).Item("FromName").ToString
            TxtReminderSubject.Text = TheDataSet.Tables("S").Rows(0).Item("SubjectStr").ToString
            ' NumericUpDown.Value throws ArgumentOutOfRangeException when the stored value lies
            ' outside the control's Minimum and Maximum.
            NumericPort.Value = CDec(TheDataSet.Tables("S").Rows(0).Item("SmtpPort").ToString)
            CheckSSL.Checked = CBool(TheDataSet.Tables("S").Rows(0).Item("SSLYn"))
            NumericTime.Value = CDec(TheDataSet.Tables("S").Rows(0).Item("Timeout"))

        End If

        ' This is set after the fields are filled, because filling them fires the change handler,
        ' which clears the tag.
        SaveBut.Tag = True

        Me.Text = MDI_Main.SettingsMenu_SMTP.Text
    End Sub

    Private Sub SaveBut_Click(sender As Object, e As EventArgs) Handles SaveBut.Click
        Call SaveMe()
    End Sub
    Private Sub SaveMe()

        ' The UPDATE has no WHERE clause, so every row in S gets these values. The vbTab only
        ' separates the table name from SET.
        Dim CmdUpdateSql = New OleDbCommand("UPDATE [S]" & vbTab & _
               "SET [smtpServer] = @SMTPServer" & _
               ",[username] = @UserName" & _
               ",[Password] = @Password" & _
               ",[EmailAddressFrom] = @EmailAddressFrom" & _
               ",[FromName] = @FromName" & _
               ",[SubjectStr] = @SubjectStr" & _
               ", [SmtpPort] = @SmtpPort" & _
               ",  [SSLYn] = @SSLYn" & _
               ", [Timeout] = @Timeout", strConn)

        ' OleDb binds parameters by position, not by name, so these Add calls must stay in the
        ' same order as the SET list.
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@SMTPServer", TxtSMTPServer.Text))
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@UserName", TxtUsername.Text))
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@Password", TxtPasswrod.Text))
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@EmailAddressFrom", TxtEmailAddress.Text))
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@FromName", TxtReminder.Text))
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@SubjectStr", TxtReminderSubject.Text))
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@SmtpPort", NumericPort.Value))
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@SSLYn", CheckSSL.Checked))
        CmdUpdateSql.Parameters.Add(New OleDbParameter("@Timeout", NumericTime.Value))

        Try
            strConn.Open()
            CmdUpdateSql.ExecuteNonQuery()
            SaveBut.Tag = True
            Me.Close()
            ' The confirmation is shown after the form has closed.
            MsgBox(My.Resources.MsgBoxGeneral.String49, MsgBoxStyle.Information, "ALVERO RentalGuy Message")

        Catch ex As Exception
            ' "SSMTP_BC" marks where the error came from.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "SSMTP_BC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            CmdUpdateSql.Dispose()
            strConn.Close()
            ' Getsystem runs even when the update failed.
            Getsystem()

        End Try

    End Sub
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        ' Closes without saving, so unsaved edits are discarded.
        Me.Dispose()

    End Sub
    ''' <summary>
    ''' This one handler covers every editable control, so any change marks the settings as unsaved.
    ''' </summary>
    Private Sub TxtSMTPServer_TextChanged(sender As Object, e As EventArgs) Handles TxtSMTPServer.TextChanged, NumericPort.ValueChanged, CheckSSL.CheckedChanged, TxtUsername.TextChanged, TxtPasswrod.TextChanged, TxtReminder.TextChanged, TxtReminderSubject.TextChanged, NumericTime.ValueChanged, TxtEmailAddress.TextChanged
        SaveBut.Tag = False
    End Sub

    Private Sub HelpBut_Click(sender As Object, e As EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Setting_SMTP_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        Dim obj As Object
        ' On screens above 96 DPI, each child control's font is replaced with a 6.5-point font in
        ' the form's font family. The check skips controls that are already at 6.5, so fonts
        ' aren't rebuilt on every repaint.
        If (e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7) Then

            For Each obj In Me.Controls
                If obj.Font.Size <> 6.5 Then obj.Font = New System.Drawing.Font(Me.Font.Name, 6.5!)

            Next
        End If


    End Sub
End Class
