''' <summary>
''' Asks the user to choose one entry from ComboBox1 and opens Rental_Detail for it. The caller
''' fills HRArr before showing the form. Save passes the matching HRArr value as UpdateId and shows
''' Rental_Detail modally. The dialog disposes itself only after that window closes.
''' </summary>
Public Class MessageViewRentalDetail
    Public HRArr() As String

#Region "Loading"


    Private Sub MessageViewRentalDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With an empty list SelectedIndex stays -1, and Save then does nothing.
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If
        lblQuestionTitle.Text = My.Resources.MsgBoxGeneral.String74
    End Sub

#End Region

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        If ComboBox1.SelectedIndex >= 0 Then
            ' Combo items map one position up in HRArr: picking the first item (index 0) reads
            ' HRArr(1).
            Rental_Detail.UpdateId = HRArr(ComboBox1.SelectedIndex + 1)
            Rental_Detail.ShowDialog()
            Me.Dispose()
        End If
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub MessageViewRentalDetail_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        If (e.Graphics.DpiX > 96) Then
            If Me.Font.Size >= 7 Then
                Dim obj As Object

                For Each obj In Me.Controls
                    ' Same high-DPI shrink as in MessageTax: child fonts go to 6.5 points.
                    If obj.Font.Size <> 6.5 Then obj.Font = New Font(Me.Font.Name, 6.5)
                Next obj
            End If
        End If

    End Sub
End Class
