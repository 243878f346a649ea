''' <summary>
''' Lets the user view and change the backup settings kept in table "S". On load, the first row's
''' values in TheDataSet fill two radio buttons and two spinners. Save writes all four back to the
''' database with an OleDb UPDATE. SaveBut.Tag is True when nothing is pending: it is set on load
''' and after a successful save, and cleared by any change to a watched control.
''' </summary>
Public Class Setting_Backup

    Private Sub Setting_Backup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With no rows in "S", the controls keep their designer defaults.
        If TheDataSet.Tables("S").Rows.Count > 0 Then
            Me.RadioBackOnLogout.Checked = CBool(TheDataSet.Tables("S").Rows(0).Item("AutoBackupEverytime"))
            Me.RadioBakcupRegular.Checked = CBool(TheDataSet.Tables("S").Rows(0).Item("AutoBackupDay"))
            ' Assigning to a NumericUpDown.Value outside its Minimum and Maximum throws, so stored
            ' values must fit the spinner ranges.
            Me.NumUDBackupDay.Value = CDec(TheDataSet.Tables("S").Rows(0).Item("BackupDays"))
            Me.NumUDBackKeep.Value = CDec(TheDataSet.Tables("S").Rows(0).Item("KeepBackup"))
        End If
        ' Setting the controls above raises the change handler, which clears the Tag, so it is
        ' reset only after loading.
        Me.SaveBut.Tag = True
        Me.Text = Backup.Button1.Text
        If Me.RadioButton1.Checked Then
            Me.LblKeepBackupQuantity.Visible = False
            Me.PanelkeepBackupQuantity.Visible = False
        Else
            Me.LblKeepBackupQuantity.Visible = True
            Me.PanelkeepBackupQuantity.Visible = True

        End If
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles SaveBut.Click
        Saveme()
    End Sub
    Private Sub Saveme()
        ' The UPDATE has no WHERE clause, so it sets these columns on every row of S.
        Dim UpdateSCommand As New OleDb.OleDbCommand _
                    (vbTab & "UPDATE [S]" _
                    & vbTab & "SET [AutoBackupEverytime] = @AutoBackupEverytime,[AutoBackupDay] = @AutoBackupDay," _
                    & "[BackupDays] = @BackupDays,[keepBackup] = @keepBackup", strConn)
        ' OleDb binds parameters by position, not by name, so the order of these Add calls must
        ' match the order of the placeholders in the SQL.
        UpdateSCommand.Parameters.Add(New OleDb.OleDbParameter("@AutoBackupEverytime", Me.RadioBackOnLogout.Checked))
        UpdateSCommand.Parameters.Add(New OleDb.OleDbParameter("@AutoBackupDay", Me.RadioBakcupRegular.Checked))
        UpdateSCommand.Parameters.Add(New OleDb.OleDbParameter("@BackupDays", Me.NumUDBackupDay.Value))
        UpdateSCommand.Parameters.Add(New OleDb.OleDbParameter("@KeepBackup", Me.NumUDBackKeep.Value))
        Try

            strConn.Open()
            UpdateSCommand.ExecuteNonQuery()
            Me.SaveBut.Tag = True
            Close()
            MsgBox(My.Resources.MsgBoxGeneral.String49, MsgBoxStyle.OkOnly Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "SBK_BC" & vbNewLine & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Finally
            UpdateSCommand.Dispose()
            ' This runs even when Open or the update failed, and Getsystem is then called after
            ' either outcome.
            strConn.Close()
            Getsystem()
        End Try

    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, _
 ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Disposing the form discards unsaved changes without writing them.
        Dispose()
    End Sub
    
    Private Sub TxtBackupPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUDBackupDay.ValueChanged, NumUDBackKeep.ValueChanged, RadioButton1.CheckedChanged, RadioBakcupRegular.CheckedChanged, RadioBackOnLogout.CheckedChanged

        ' The panel's visibility follows whichever control raised the latest event; every control
        ' except RadioButton1 shows it.
        If sender.name = "RadioButton1" Then
            Me.LblKeepBackupQuantity.Visible = False
            Me.PanelkeepBackupQuantity.Visible = False
        Else
            Me.LblKeepBackupQuantity.Visible = True
            Me.PanelkeepBackupQuantity.Visible = True
        End If
        Me.SaveBut.Tag = False
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Setting_Backup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' At DPI above 96, each control's font is replaced with a 6.5 point font in the form's
        ' font family; the size check skips controls that already use 6.5.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                For Each c As Object In Me.Controls
                    If c.Font.Size <> 6.5 Then c.Font = New System.Drawing.Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub
End Class
