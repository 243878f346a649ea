' A form that copies the application's data files into a new, uniquely named subfolder of a
' user-chosen folder. Loading the form seeds the folder box from the BackupPath stored in table S.
' The backup button then creates the subfolder, copies each file under a fixed new name, writes
' the subfolder path back to table S and calls Getsystem. Any copy failure removes the partial
' subfolder before table S is touched.
Imports System.Data.OleDb
Imports System.IO

Public Class Backup
    Private Sub ButChangePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButChangePath.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TxtBackupPath.Text = FolderBrowserDialog1.SelectedPath

        End If
    End Sub

    ''' <summary>
    ''' The stored BackupPath is the last backup subfolder itself, so its parent is shown. For
    ''' example, a stored "D:\Bk\RGbackupX" fills the box with "D:\Bk". If that parent is gone, the
    ''' startup folder is used instead.
    ''' </summary>
    Private Sub Backup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.FileMenu_Backup.Text
        If TheDataSet.Tables("S").Rows(0)("BackupPath").ToString <> "" Then
            Dim dirBasK As New DirectoryInfo(TheDataSet.Tables("S").Rows(0)("BackupPath").ToString)

            If dirBasK.Parent.Exists Then
                TxtBackupPath.Text = dirBasK.Parent.FullName.ToString
            Else
                TxtBackupPath.Text = Application.StartupPath
            End If
            FolderBrowserDialog1.SelectedPath = TxtBackupPath.Text
        Else
            TxtBackupPath.Text = ""
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Work starts only when the box names a folder that exists; otherwise a warning is shown
        ' and nothing is created.
        If TxtBackupPath.Text <> "" AndAlso Directory.Exists(TxtBackupPath.Text) Then
            PrograssBarMessage.Show()
            Application.DoEvents()

            Dim i As Integer = 0
            Dim BackupPath As String


            ' The first pass tries the plain second-resolution timestamp name. If that folder
            ' exists, later passes append a counter, so "RGbackupT" becomes "RGbackupT1", then
            ' "RGbackupT2". Now is re-read on each pass.
            Do
                If i = 0 Then
                    BackupPath = TxtBackupPath.Text & "\RGbackup" & Format(Now, "yyyyMMddHHmmss")
                Else
                    BackupPath = TxtBackupPath.Text & "\RGbackup" & Format(Now, "yyyyMMddHHmmss") & i
                End If
                i = i + 1
            Loop While Directory.Exists(BackupPath)

            ' The copies run in a fixed order. If any copy fails, the whole new subfolder is
            ' deleted so no half backup remains. The method then exits before the stored path
            ' changes.
            Try
                Directory.CreateDirectory(BackupPath)
                File.Copy(Application.StartupPath & "\" & "RentalGuyA.mta", BackupPath & "\" & "mta1.mta")
                File.Copy(Application.StartupPath & "\" & "RentalGuyC.mta", BackupPath & "\" & "mta2.mta")
                File.Copy(Application.StartupPath & "\" & "RentalGuyD.mta", BackupPath & "\" & "mta3.mta")
                File.Copy(Application.StartupPath & "\" & "RentalGuyI.mta", BackupPath & "\" & "mta4.mta")
                File.Copy(Application.StartupPath & "\" & "RentalGuyUB.mta", BackupPath & "\" & "mta5.mta")
                File.Copy(Application.StartupPath & "\" & "RA.mta", BackupPath & "\" & "mta6.mta")
                File.Copy(Application.StartupPath & "\" & "RentalGuyP.mta", BackupPath & "\" & "mta7.mta")
                File.Copy(Application.StartupPath & "\" & "AN.mta", BackupPath & "\" & "mta8.mta")
            Catch ex As Exception
                PrograssBarMessage.Dispose()
                If Directory.Exists(BackupPath) Then Directory.Delete(BackupPath, True)
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "BK_BC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Exit Sub
            End Try

            ' The UPDATE has no WHERE clause, so every row of S gets the new path, while the load
            ' handler reads only row 0.
            Dim tempCmd As New OleDbCommand("	UPDATE [S]	SET [BackupPath] = @BackupPath", strConn)
            tempCmd.Parameters.Add(New OleDbParameter("@BackupPath", BackupPath))

            ' The form is disposed only after the update succeeds. Whether it succeeds or fails,
            ' the Finally block closes the shared connection and then calls Getsystem.
            Try
                strConn.Open()
                tempCmd.ExecuteNonQuery()
                PrograssBarMessage.Dispose()
                MsgBox(My.Resources.MsgBoxGeneral.String42, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                Me.Dispose()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "BK_BC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                tempCmd.Dispose()
                strConn.Close()
                PrograssBarMessage.Dispose()
                Getsystem()
            End Try
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String43, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Setting_Backup.ShowDialog()
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub
    Private Sub Backup_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Only above 96 DPI and at 7 points or more; every direct child control is set to 6.5
        ' points once.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                Dim Obj As Object
                For Each Obj In Me.Controls
                    ' The form's own font name is kept. Only the size is forced, so controls with
                    ' other font families take the form's family.
                    If Obj.Font.Size <> 6.5 Then Obj.Font = New Font(Me.Font.Name, 6.5!)
                Next
            End If
        End If
    End Sub
End Class
