Imports System.Data.OleDb

Public Class Setting_Login

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        ' Trimming before the empty check means a name made only of spaces counts as empty, so the
        ' message label is shown and nothing is saved.
        TxtUserName.Text = TxtUserName.Text.Trim

        ' The text boxes are enabled only by ButEdit or Button2, so this branch runs once the user
        ' has asked to change the credentials. Otherwise only the AutoLogin flag is written.
        If TxtUserName.Enabled = True Or TxtPassword.Enabled = True Then
            If TxtUserName.Text = "" Then
                LblMessage.Visible = True
            Else
                Dim cmd As New OleDbCommand("UPDATE [S]	" & _
                                            "SET [LoginUserName] = @LoginUserName, " & _
                                            "[LoginPassword] = @LoginPassword, " & _
                                            "[AutoLogin] = @AutoLogin ", strConn)

                ' OleDb binds parameters by position, not by name, so these Add calls must stay in
                ' the same order as the placeholders in the SQL text.
                cmd.Parameters.Add(New OleDbParameter("@LoginUserName", TxtUserName.Text))
                cmd.Parameters.Add(New OleDbParameter("@LoginPassword", TxtPassword.Text))
                cmd.Parameters.Add(New OleDbParameter("@AutoLogin", CheckBoxAutoLogin.Checked))
                Try
                    strConn.Open()
                    cmd.ExecuteNonQuery()
                    ' The form closes only when ExecuteNonQuery returns without throwing. On an
                    ' error it stays open with its values intact.
                    Me.Close()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 + "SL_BC" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    ' Finally runs on success and on failure, so the command is disposed and the
                    ' shared strConn is closed each time. It must be closed before Save runs
                    ' again, because Open throws on a connection that is already open.
                    cmd.Dispose()
                    strConn.Close()
                    MsgBox(My.Resources.MsgBoxGeneral.String49, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                End Try
                TxtUserName.Enabled = False
                LblMessage.Visible = False
            End If

        Else
            Dim cmd As New OleDbCommand("UPDATE [S]	" & _
                                        "SET [AutoLogin] = @AutoLogin", strConn)

            cmd.Parameters.Add(New OleDbParameter("@AutoLogin", CheckBoxAutoLogin.Checked))
            Try
                strConn.Open()
                cmd.ExecuteNonQuery()
                Me.Close()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 + "SG_BC" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                cmd.Dispose()
                strConn.Close()
                MsgBox(My.Resources.MsgBoxGeneral.String49, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            End Try
            TxtUserName.Enabled = False
            LblMessage.Visible = False

        End If
        ' Getsystem runs after both branches, even when the empty-name check refused to save.
        Call Getsystem()
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Disposing discards the form without writing any of its values.
        Me.Dispose()
    End Sub

    Private Sub Setting_Login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.SettingsMenu_Login.Text
        ' Only the first row supplies the values. With no rows, the controls keep their designer
        ' values.
        If TheDataSet.Tables("S").Rows.Count > 0 Then

            CheckBoxAutoLogin.Checked = CBool(TheDataSet.Tables("S").Rows(0).Item("AutoLogin"))
            TxtUserName.Text = TheDataSet.Tables("S").Rows(0).Item("LoginUserName").ToString
            TxtPassword.Text = TheDataSet.Tables("S").Rows(0).Item("LoginPassword").ToString
        End If
        ' Both fields start disabled, so Save writes only AutoLogin unless an edit button was
        ' pressed first.
        TxtUserName.Enabled = False
        TxtPassword.Enabled = False
        LblMessage.Visible = False
    End Sub


    Private Sub Setting_Login_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        '自動對應字型大小
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                For Each obj As Object In Me.Controls
                    If obj.Font.Size <> 6.5 Then obj.Font = New System.Drawing.Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        TxtUserName.Enabled = True
        TxtUserName.Focus()
        TxtUserName.SelectAll()
    End Sub

    Private Sub TxtUserName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUserName.GotFocus
        LblMessage.Visible = False
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        Call DisplayMCTAweb()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Button2 does for the password what ButEdit does for the user name.
        TxtPassword.Enabled = True
        TxtPassword.Focus()
        TxtPassword.SelectAll()
    End Sub


End Class
