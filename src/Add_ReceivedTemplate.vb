''' <summary>
''' Dialog for adding or editing one line in InvoiceTemplate.DataGridView1, holding a purpose, an
''' income or expense direction, a gross amount and a memo. RD_Id picks the mode: -1 appends a new
''' row, and any other value is the index of the grid row whose cells preload the form.
''' FillInPurpose fills the purpose combo from the PP table and keeps PPStr and PPStrTax aligned
''' with the combo indices, so that saving can map the selection back to ids. TxtGross.Tag holds the
''' parsed non-negative amount, and saving writes it signed by direction along with a tax computed
''' by countingTaxPersen from values on the Received form.
''' </summary>
Public Class Add_ReceivedTemplate

    ''' <summary>
    ''' Parallel to CombPurpose.Items: entry i is the PP_Id of combo item i.
    ''' </summary>
    Public PPStr(0) As String
    ''' <summary>
    ''' Tax_Id for each combo item, at the same index as PPStr.
    ''' </summary>
    Private PPStrTax(0) As String
    ''' <summary>
    ''' Set before showing the form: -1 means a new row, otherwise a row index in
    ''' InvoiceTemplate.DataGridView1.
    ''' </summary>
    Public RD_Id As Long = -1

  
    Private Sub Add_ReceivedTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.LblHouseName.Text = Rental_Detail.CombHouse.Text
        Me.LblFromName.Text = Rental_Detail.LblTenant.Text

        If RD_Id = -1 Then
            Me.Text = MDI_Main.AddNewMenu.Text & " " & MDI_Main.EditMenu_ReceiveItem.Text
            Me.RadioIncome.Checked = True
            Me.RadioExpend.Checked = False

            FillInPurpose("")

            If Me.CombPurpose.Items.Count > 0 Then Me.CombPurpose.SelectedIndex = 0

            Me.TxtGross.Tag = 0D
            Me.TxtGross.Text = FormatNumber(0, DecimalsInt)
            Me.Txtmemo.Text = ""
        Else
            Me.Text = MDI_Main.EditMenu.Text & " " & MDI_Main.EditMenu_ReceiveItem.Text
            ' The PP_Id cell's Tag carries the Boolean income flag that SaveBut_Click writes.
            Me.RadioIncome.Checked = InvoiceTemplate.DataGridView1.Rows(CInt(RD_Id)).Cells("PP_Id").Tag
            Me.RadioExpend.Checked = Not Me.RadioIncome.Checked

            FillInPurpose(InvoiceTemplate.DataGridView1.Rows(CInt(RD_Id)).Cells("PP_Id").Value)

            ' Amount's Tag is stored signed, negative for expenses, so Abs restores the magnitude
            ' that the box always shows as positive.
            Me.TxtGross.Tag = Math.Abs(InvoiceTemplate.DataGridView1.Rows(CInt(RD_Id)).Cells("Amount").Tag)
            Me.TxtGross.Text = FormatNumber(Math.Abs(InvoiceTemplate.DataGridView1.Rows(CInt(RD_Id)).Cells("Amount").Tag), DecimalsInt)
            Me.Txtmemo.Text = InvoiceTemplate.DataGridView1.Rows(CInt(RD_Id)).Cells("Note").Value

        End If
    End Sub

   
    Private Sub ButAddPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddPP.Click

        Dim ttt As String = ""
        ' The selected purpose id is captured before the Purpose dialog runs, so the refill
        ' reselects by id even if the list's order or length changes.
        If Me.CombPurpose.SelectedIndex >= 0 Then ttt = PPStr(Me.CombPurpose.SelectedIndex)

        Purpose.ShowDialog()

        FillInPurpose(ttt)

    End Sub
    ''' <summary>
    ''' Rows with PP_Id 'PP_Rental' are excluded and the rest are sorted by PP_Sort. The row whose
    ''' PP_Id equals TheSelectionId is selected, or index 0 when none match, as with an empty id.
    ''' </summary>
    Private Sub FillInPurpose(ByVal TheSelectionId As String)
      
        Dim ReceivedId As Long = 0

        Dim PPView As New DataView(TheDataSet.Tables("PP"))

        PPView.RowFilter = "PP_Id<>'PP_Rental'"
        PPView.Sort = "PP_Sort"

        ' With no rows this is ReDim (-1), which leaves both arrays empty and the combo
        ' unselected.
        ReDim PPStr(PPView.Count - 1)
        ReDim PPStrTax(PPView.Count - 1)

        Me.CombPurpose.Items.Clear()

        If PPView.Count > 0 Then

            Dim iii As Integer

            For iii = 0 To CInt(PPView.Count - 1)

                Me.CombPurpose.Items.Add(PPView(iii).Item("PP_Name").ToString)
                PPStr(iii) = PPView(iii).Item("PP_Id").ToString

                ' A purpose with a blank Tax_Id falls back to the first row of the Tax table. If
                ' that table is empty, the entry stays Nothing.
                If PPView(iii).Item("Tax_Id").ToString = "" Then

                    Dim TaxView As New DataView(TheDataSet.Tables("Tax"))

                    If TaxView.Count > 0 Then PPStrTax(iii) = TaxView(0).Item("Tax_Id").ToString

                    TaxView.Dispose()

                Else
                    PPStrTax(iii) = PPView(iii).Item("Tax_Id").ToString
                End If

                ' If PP_Id values repeat, the last matching index wins.
                If TheSelectionId = PPView(iii).Item("PP_Id").ToString Then ReceivedId = iii

            Next

            Me.CombPurpose.SelectedIndex = ReceivedId

        End If

        PPView.Dispose()

    End Sub

    Private Sub TxtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtGross.TextChanged

        ' Only non-negative numbers are accepted. Blank text counts as 0, and any other text
        ' raises a warning and sets the Tag to 0 while leaving the text as typed.
        If IsNumeric(sender.Text) = True AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = CDec(sender.Text)
        ElseIf sender.Text = "" Then
            sender.Tag = 0D
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Tag = 0D
        End If

    End Sub


    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Closes without touching the grid.
        Me.Dispose()
    End Sub

   
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click

        Dim WarnStr As String = ""

        ' A chosen purpose is the only required input.
        If Me.CombPurpose.Text = "" Then
            WarnStr &= My.Resources.MsgBoxGeneral.String70 & vbCrLf
        End If

        If WarnStr = "" Then

            Dim NewRowId As Long

            If RD_Id = -1 Then

                ' The appended row is assumed to be the last one, at RowCount - 1.
                InvoiceTemplate.DataGridView1.Rows.Add()
                NewRowId = InvoiceTemplate.DataGridView1.RowCount - 1

            Else
                NewRowId = RD_Id

            End If

            InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("PP_Id").Value = Me.PPStr(Me.CombPurpose.SelectedIndex) 'PP_Id
            InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("PP_Id").Tag = Me.RadioIncome.Checked 'Income or Expend

            InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Pupose").Tag = True
            InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Pupose").Value = Me.CombPurpose.Text

            InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Note").Value = Me.Txtmemo.Text

            If Me.RadioIncome.Checked = True Then

                ' Income keeps the amount positive. For example, a gross of 100 stores Tag 100 and
                ' passes 100 to countingTaxPersen.
                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Amount").Tag = Me.TxtGross.Tag
                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Amount").Value = CheckNegative(CDec(Me.TxtGross.Tag))

                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Tax_Name").Value = Me.PPStrTax(Me.CombPurpose.SelectedIndex) 'Tax_Name
                ' The tax is computed from the tax id, the date on the Received form formatted as
                ' yyyy/MM/dd, the gross amount and Received's RBindluding flag.
                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Tax").Tag = countingTaxPersen(Me.PPStrTax(Me.CombPurpose.SelectedIndex), Format(Received.DateTimePicker1.Value, "yyyy\/MM\/dd"), CDec(Me.TxtGross.Tag), Received.RBindluding.Checked)
                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Tax").Value = FormatNumber(InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Tax").Tag, DecimalsInt)

                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Temps_RecOrExp").Value = "Rec" 'Receive Or Expend

            Else
                ' Expense negates both the amount and the tax. For example, a gross of 100 stores
                ' Tag -100, and the tax Tag is the negated result for a gross of 100.
                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Amount").Tag = 0 - Me.TxtGross.Tag
                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Amount").Value = CheckNegative(CDec(0 - Me.TxtGross.Tag))

                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Tax_Name").Value = Me.PPStrTax(Me.CombPurpose.SelectedIndex) 'Tax_Name
                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Tax").Tag = 0 - countingTaxPersen(Me.PPStrTax(Me.CombPurpose.SelectedIndex), Format(Received.DateTimePicker1.Value, "yyyy\/MM\/dd"), CDec(Me.TxtGross.Tag), Received.RBindluding.Checked)
                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Tax").Value = CheckNegative(CDec(InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Tax").Tag))

                InvoiceTemplate.DataGridView1.Rows(CInt(NewRowId)).Cells("Temps_RecOrExp").Value = "Exp" 'Receive Or Expend

            End If

            ' Disposing closes the dialog once the grid row is written.
            Me.Dispose()

        Else
            MsgBox(WarnStr, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub
End Class
