' Recalculates each grid row's tax when the tax-inclusive or tax-exclusive option changes, storing
' the raw figure in the Tax cell's Tag and a display value in its Value, then re-totals; also
' opens the template settings dialog modally.
Imports System.Data.OleDb
Imports Word = Microsoft.Office.Interop.Word
Imports System.Data.SqlClient
Partial Public Class Received
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switching radio buttons changes both, so this handler runs twice per switch.
    ''' </summary>
    Private Sub RBindluding_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBindluding.CheckedChanged, RBexdluding.CheckedChanged
        If DataGridView1.RowCount > 0 Then
            For X As Integer = 0 To DataGridView1.RowCount - 1
                ' The escaped slashes keep the date as yyyy/MM/dd regardless of the culture's date
                ' separator.
                DataGridView1.Rows(X).Cells("Tax").Tag = countingTaxPersen(CStr(DataGridView1.Rows(X).Cells("Tax_Name").Value), Format(Me.DateTimePicker1.Value, "yyyy\/MM\/dd"), CDec(DataGridView1.Rows(X).Cells("Total").Tag), RBindluding.Checked)
                DataGridView1.Rows(X).Cells("Tax").Value = ModuleFunction.CheckNegative(CDec(DataGridView1.Rows(X).Cells("Tax").Tag))
                ' Totals are recomputed after every row, not once after the loop.
                CountAmount()
            Next
        End If
    End Sub

    Private Sub LblNoteTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblNoteTitle.Click

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub ButTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTemplate.Click
        ' Blocks until the template dialog is closed.
        Setting_Template.ShowDialog()
    End Sub

End Class
