''' <summary>
''' Lets the user pick a house and pass it to FoundingHouseArea. On load, the houses in table "H"
''' are sorted by House_Order. Their names fill CombHouse, and their House_Id values go into array H
''' at the same index. Save looks up the id by the combo's selected index, and both Save and Cancel
''' then dispose the form.
''' </summary>
Public Class Add_HouseInspection

    Dim H() As String

    Private Sub Add_HouseInspection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Forms.House_Inspection.ButImport.Text
        Dim DvView As DataView
        DvView = New DataView(TheDataSet.Tables("H"))
        DvView.Sort = "House_Order"

        ' ReDim gives an upper bound, so H gets Count+1 slots; the last one stays Nothing.
        ReDim H(DvView.Count)

        CombHouse.Items.Clear()

        If DvView.Count > 0 Then
            With DvView
                For II As Integer = 0 To DvView.Count - 1
                    H(II) = .Item(II).Item("House_Id").ToString
                    CombHouse.Items.Add(.Item(II).Item("House_Name").ToString)
                Next
                ' Preselecting the first house means Save always has a selection when any house
                ' exists; with an empty table the index stays -1 and Save returns at once.
                CombHouse.SelectedIndex = 0
            End With
        End If
        DvView.Dispose()
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click

        If CombHouse.SelectedIndex < 0 Then Exit Sub
        FoundingHouseArea(H(CombHouse.SelectedIndex))

        Me.Dispose()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_HouseInspection_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Above 96 DPI, each direct child control of the form is set to 6.5 pt, using late-bound
        ' Font access.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            Dim thisControl As Object
            For Each thisControl In Controls
                If thisControl.Font.Size <> 6.5 Then thisControl.Font = New Font(Me.Font.Name, 6.5F)
            Next
        End If
    End Sub
End Class
