''' <summary>
''' Restores program data by copying eight backup files from a chosen folder over the data files in
''' the application's startup folder. On load it offers the saved backup path from the first row of
''' table "S" and starts the folder dialog there. The label holding the path decides whether the
''' restore button is enabled. After a successful copy, the whole program ends instead of just
''' closing the form.
''' </summary>
Public Class Restore

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Dispose()
    End Sub

    Private Sub ButChangePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButChangePath.Click
        If Me.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.LblPath.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Restore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.FileMenu_Restore.Text
        ' The saved path is shown only if that folder still exists. Otherwise the label is
        ' cleared, which makes LblPath_TextChanged disable Button4.
        If TheDataSet.Tables("S").Rows(0).Item("BackupPath").ToString <> "" AndAlso System.IO.Directory.Exists(TheDataSet.Tables("S").Rows(0).Item("BackupPath").ToString) Then
            Me.LblPath.Text = TheDataSet.Tables("S").Rows(0).Item("BackupPath").ToString
        Else
            Me.LblPath.Text = ""
        End If
        Me.FolderBrowserDialog1.SelectedPath = Me.LblPath.Text
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The folder is checked again at click time, because it may have been removed after it was
        ' chosen.
        If Me.LblPath.Text <> "" AndAlso System.IO.Directory.Exists(Me.LblPath.Text) Then
            PrograssBarMessage.Show()
            ' DoEvents lets the progress window paint before the copies block the UI thread.
            Windows.Forms.Application.DoEvents()
            Try
                ' Only when all eight backup files are found is anything copied; otherwise the
                ' working data stays untouched and an error is shown.
                If System.IO.File.Exists(Me.LblPath.Text & "\mta1.mta") AndAlso System.IO.File.Exists(Me.LblPath.Text & "\mta2.mta") AndAlso System.IO.File.Exists(Me.LblPath.Text & "\mta3.mta") AndAlso System.IO.File.Exists(Me.LblPath.Text & "\mta4.mta") AndAlso System.IO.File.Exists(Me.LblPath.Text & "\mta5.mta") AndAlso System.IO.File.Exists(Me.LblPath.Text & "\mta6.mta") AndAlso System.IO.File.Exists(Me.LblPath.Text & "\mta7.mta") AndAlso System.IO.File.Exists(Me.LblPath.Text & "\mta8.mta") Then
                    ' Each copy overwrites its target by fixed name, for example mta1.mta becomes
                    ' RentalGuyA.mta. If a copy throws, the files copied before it stay replaced
                    ' and Finally still hides the progress window.
                    System.IO.File.Copy(Me.LblPath.Text & "\mta1.mta", Windows.Forms.Application.StartupPath & "\RentalGuyA.mta", True)
                    System.IO.File.Copy(Me.LblPath.Text & "\mta2.mta", Windows.Forms.Application.StartupPath & "\RentalGuyC.mta", True)
                    System.IO.File.Copy(Me.LblPath.Text & "\mta3.mta", Windows.Forms.Application.StartupPath & "\RentalGuyD.mta", True)
                    System.IO.File.Copy(Me.LblPath.Text & "\mta4.mta", Windows.Forms.Application.StartupPath & "\RentalGuyI.mta", True)
                    System.IO.File.Copy(Me.LblPath.Text & "\mta5.mta", Windows.Forms.Application.StartupPath & "\RentalGuyUB.mta", True)
                    System.IO.File.Copy(Me.LblPath.Text & "\mta6.mta", Windows.Forms.Application.StartupPath & "\RA.mta", True)
                    System.IO.File.Copy(Me.LblPath.Text & "\mta7.mta", Windows.Forms.Application.StartupPath & "\RentalGuyP.mta", True)
                    System.IO.File.Copy(Me.LblPath.Text & "\mta8.mta", Windows.Forms.Application.StartupPath & "\AN.mta", True)
                    MsgBox(My.Resources.MsgBoxGeneral.String42 & My.Resources.MsgBoxGeneral.String83, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                    End
                Else
                    PrograssBarMessage.Dispose()
                    MsgBox(My.Resources.MsgBoxGeneral.String34, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                End If
            Finally
                PrograssBarMessage.Hide()
            End Try
        Else
            ' This message appears when no folder is set or the chosen folder no longer exists.
            MsgBox(My.Resources.MsgBoxGeneral.String43, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub LblPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblPath.TextChanged
        ' Only emptiness is tested here; whether the folder exists is checked in Button4_Click.
        If Me.LblPath.Text = "" Then
            Me.Button4.Enabled = False
        Else
            Me.Button4.Enabled = True
        End If
    End Sub

    Private Sub Restore_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' On screens above 96 DPI, each direct child control gets a 6.5-point font in the form's
        ' font family. The size check stops the font from being replaced again on every later
        ' paint.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            For Each ctrl In Me.Controls
                If ctrl.Font.Size <> 6.5 Then ctrl.Font = New Font(Font.Name, 6.5)
            Next
        End If
    End Sub

End Class
