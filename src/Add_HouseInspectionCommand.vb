''' <summary>
''' Memo dialog titled from Add_Room's lblmemoTitle label. Save copies the memo text into
''' House_Inspection's grid and closes the form. Cancel closes without writing, and Help calls
''' DisplayMCTAweb.
''' </summary>
Public Class Add_HouseInspectionCommand

    Private Sub Add_HouseInspectionCommand_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Forms.Add_Room.lblmemoTitle.Text
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        ' Puts the memo in column 6 of the House_Inspection grid's row that was clicked, whose
        ' index House_Inspection keeps in Tag.
        My.Forms.House_Inspection.DataGridView1.Rows(Me.Tag).Cells(6).Value = Txtmemo.Text
        ' Tag must already hold a valid row index, or the Rows lookup fails before the form is
        ' disposed.
        Me.Dispose()
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_HouseInspectionCommand_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Only the form's direct children are resized; controls nested inside containers keep
        ' their fonts.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            Dim thisControl As Object
            For Each thisControl In Controls
                If thisControl.Font.Size <> 6.5 Then thisControl.Font = New Font(Me.Font.Name, 6.5F)
            Next
        End If
    End Sub
End Class
