' Edits the invoice template lines of the rental whose id is Rental_Detail.UpdateId, using
' DataGridView1 as the working copy until Save. Load fills the grid from the matching TempS rows,
' or seeds one rental line from Rental_Detail when none exist. Each row keeps its raw amount and
' tax in the Tag of the Amount and Tax cells and shows CheckNegative of them as Value, while the
' Tags of PP_Id and Pupose hold the Rec/Exp flag and whether Edit and Delete are allowed. The
' radio buttons and cell edits recompute tax through countingTaxPersen, and Save replaces the
' stored lines in grid order and updates HR inside one transaction.
Imports System.Data.OleDb
Public Class InvoiceTemplate
    ''' <summary>
    ''' Lives as long as the form: Load reassigns its RowFilter for each row to look up PP_Name and
    ''' Tax_Id, and Cancel disposes it.
    ''' </summary>
    Dim TheDataView_PP As New DataView(TheDataSet.Tables("PP"))
    ''' <summary>
    ''' Scratch value reused for each row during Load, so it only ever holds the amount of the row
    ''' being built.
    ''' </summary>
    Dim TheAmount As Decimal = 0
    Dim TheTax As Decimal = 0

    Private Sub InvoiceTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Rental_Detail.ButtInvoiceTemplate.Text

        ' Load TAX 
        Dim TheDataViewTax As New DataView(TheDataSet.Tables("Tax"))
        ' Only taxes that are not closed are offered in the Tax_Name combo.
        TheDataViewTax.RowFilter = "Tax_CloseYN=False"

        ' The combo shows Tax_Name but stores Tax_Id, so the cell Value is an id, which is what
        ' Save writes to UBfield_05.
        CType(Me.DataGridView1.Columns("Tax_Name"), DataGridViewComboBoxColumn).DataSource = TheDataViewTax
        CType(Me.DataGridView1.Columns("Tax_Name"), DataGridViewComboBoxColumn).DisplayMember = "Tax_Name"
        CType(Me.DataGridView1.Columns("Tax_Name"), DataGridViewComboBoxColumn).ValueMember = "Tax_Id"

        RBindluding.Checked = Rental_Detail.Temps_TaxInorEx
        ' Set explicitly so exactly one of the two radio buttons is checked.
        RBexdluding.Checked = Not RBindluding.Checked
        TxtNote.Text = Rental_Detail.Temps_Memo

        '----------------
        '---- Cleare Data Grid View
        DataGridView1.Rows.Clear()

        '----------------
        Dim TheDataViewTemps As New DataView(TheDataSet.Tables("TempS"))
        ' UBfield_02 holds the row position Save wrote, so sorting on it restores the order the
        ' user saved.
        TheDataViewTemps.RowFilter = "UBfield_01='" & Rental_Detail.UpdateId & "'"
        TheDataViewTemps.Sort = "UBfield_02"

        If TheDataViewTemps.Count > 0 Then
            For i As Integer = 0 To TheDataViewTemps.Count - 1
                DataGridView1.Rows.Add()

                ' The flag is True unless the stored kind is "Exp", and Save writes "Rec" for True
                ' and "Exp" for False, so the value survives a save and reload.
                DataGridView1.Rows(i).Cells("PP_Id").Tag = IIf(TheDataViewTemps(i)("UBfield_07").ToString = "Exp", False, True)
                ' Only the PP_Rental line gets False, which SelectionChanged uses to disable Edit
                ' and Delete for it.
                DataGridView1.Rows(i).Cells("Pupose").Tag = IIf(TheDataViewTemps(i)("UBfield_03").ToString = "PP_Rental", False, True)
                DataGridView1.Rows(i).Cells("PP_Id").Value = TheDataViewTemps(i)("UBfield_03").ToString
                TheDataView_PP.RowFilter = "PP_Id='" & DataGridView1.Rows(i).Cells("PP_Id").Value & "'"
                If TheDataView_PP.Count > 0 Then
                    DataGridView1.Rows(i).Cells("Pupose").Value = TheDataView_PP(0)("PP_Name").ToString
                End If
                ' The text of UBfield_04 is converted implicitly to Decimal, so non-numeric text
                ' throws here.
                TheAmount = TheDataViewTemps(i)("UBfield_04").ToString
                ' The Tag keeps the amount that every tax recalculation reads, while Value holds
                ' the CheckNegative form for display and is what Save writes.
                DataGridView1.Rows(i).Cells("Amount").Tag = TheAmount
                DataGridView1.Rows(i).Cells("Amount").Value = CheckNegative(TheAmount)
                DataGridView1.Rows(i).Cells("Tax_Name").Value = TheDataViewTemps(i)("UBfield_05").ToString
                ' The backslash makes the slash literal, so the date is always yyyy/MM/dd whatever
                ' the culture's date separator is.
                TheTax = countingTaxPersen(DataGridView1.Rows(i).Cells("Tax_Name").Value, Format(Today, "yyyy\/MM\/dd"), TheAmount, RBindluding.Checked)
                DataGridView1.Rows(i).Cells("Tax").Tag = TheTax
                DataGridView1.Rows(i).Cells("Tax").Value = CheckNegative(TheTax)
                DataGridView1.Rows(i).Cells("Note").Value = TheDataViewTemps(i)("UBfield_06").ToString
            Next i
        Else
            ' No stored lines exist for this rental, so one default rental line is built from
            ' Rental_Detail.
            DataGridView1.Rows.Clear()
            DataGridView1.Rows.Add()

            ' The seeded rental line is a receipt (PP_Id Tag True) that cannot be edited or
            ' deleted (Pupose Tag False).
            DataGridView1.Rows(0).Cells("Pupose").Tag = False
            DataGridView1.Rows(0).Cells("PP_Id").Tag = True
            DataGridView1.Rows(0).Cells("PP_Id").Value = "PP_Rental"
            TheDataView_PP.RowFilter = "PP_Id='PP_Rental'"
            If TheDataView_PP.Count > 0 Then
                DataGridView1.Rows(0).Cells("Pupose").Value = TheDataView_PP(0)("PP_Name").ToString
            End If
            ' For example, NumericPayment 3 and TxtRental "500" give 1500; CDec throws if
            ' TxtRental is not numeric.
            TheAmount = Rental_Detail.NumericPayment.Value * CDec(Rental_Detail.TxtRental.Text)
            DataGridView1.Rows(0).Cells("Amount").Tag = TheAmount
            DataGridView1.Rows(0).Cells("Amount").Value = CheckNegative(TheAmount)
            ' The default tax is the Tax_Id stored on the PP_Rental record, left empty when that
            ' record is missing.
            If TheDataView_PP.Count > 0 Then
                DataGridView1.Rows(0).Cells("Tax_Name").Value = TheDataView_PP(0)("Tax_Id").ToString
            End If
            TheTax = countingTaxPersen(DataGridView1.Rows(0).Cells("Tax_Name").Value, Format(Today, "yyyy\/MM\/dd"), TheAmount, RBindluding.Checked)
            DataGridView1.Rows(0).Cells("Tax").Tag = TheTax
            DataGridView1.Rows(0).Cells("Tax").Value = CheckNegative(TheTax)
            DataGridView1.Rows(0).Cells("Note").Value = Add_Received.LblPirorTitle.Text & " " & My.Resources.MsgBoxGeneral.AutoCountingPeriod

        End If
        ' Only the TempS view is disposed here; the PP view stays in use for the life of the form.
        TheDataViewTemps.Dispose()
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so one switch raises two events; each pass recomputes every row
    ''' from its Amount Tag with the current RBindluding state, giving the same result.
    ''' </summary>
    Private Sub RBindluding_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBindluding.CheckedChanged, RBexdluding.CheckedChanged

        If DataGridView1.RowCount > 0 Then

            For i As Integer = 0 To DataGridView1.RowCount - 1
                DataGridView1.Rows(i).Cells("Tax").Tag = countingTaxPersen(DataGridView1.Rows(i).Cells("Tax_Name").Value, Format(Today, "yyyy\/MM\/dd"), DataGridView1.Rows(i).Cells("Amount").Tag, RBindluding.Checked)
                DataGridView1.Rows(i).Cells("Tax").Value = CheckNegative(DataGridView1.Rows(i).Cells("Tax").Tag)
            Next i
        End If
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        ' some are "not for app" record ...
        ' so user not allow chang or emove it ...
        If DataGridView1.SelectedRows.Count > 0 Then
            ' The Tag is read directly as a Boolean to allow or forbid Edit and Delete.
            If DataGridView1.SelectedRows(0).Cells("Pupose").Tag Then

                ButDelete.Enabled = True
                ButEdit.Enabled = True
            Else
                ButDelete.Enabled = False
                ButEdit.Enabled = False
            End If

            '----------------------
            ' Move UP and down  
            If DataGridView1.RowCount = 1 Then
                ButDownListBox.Enabled = False
                ButUpListBox.Enabled = False
            Else
                Dim rowSelected3 As Long = DataGridView1.SelectedRows(0).Index
                Dim TheRow As Integer = DataGridView1.SelectedRows(0).Index

                ' The first row can only move down and the last only up, which keeps the insert
                ' index in ButUpListBox_Click and ButDownListBox_Click inside the grid.
                If TheRow = 0 Then
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = False
                ElseIf TheRow = DataGridView1.RowCount - 1 Then
                    ButDownListBox.Enabled = False
                    ButUpListBox.Enabled = True
                Else
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = True
                End If

            End If
        End If
    End Sub

    Private Sub ButUpListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpListBox.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim rowIndex As Integer = DataGridView1.SelectedRows(0).Index
            Dim row As System.Windows.Forms.DataGridViewRow = DataGridView1.Rows(rowIndex)
            ' The same row object is removed and reinserted one place up, so its Tags travel with
            ' it; the new position becomes UBfield_02 on Save.
            DataGridView1.Rows.RemoveAt(rowIndex)
            DataGridView1.Rows.Insert(rowIndex - 1, row)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(rowIndex - 1).Selected = True
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")

        End If
    End Sub

    Private Sub ButDownListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownListBox.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim rowIndex As Integer = DataGridView1.SelectedRows(0).Index
            Dim row As System.Windows.Forms.DataGridViewRow = DataGridView1.Rows(rowIndex)
            DataGridView1.Rows.RemoveAt(rowIndex)
            ' Mirrors ButUpListBox_Click one place down; the button is disabled on the last row,
            ' so rowIndex + 1 stays inside the grid.
            DataGridView1.Rows.Insert(rowIndex + 1, row)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(rowIndex + 1).Selected = True
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")

        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, vbQuestion + vbYesNo, "ALVERO RentalGuy Message") = vbYes Then
                ' Removes the row only from the grid; the database changes only when Save replaces
                ' all lines.
                DataGridView1.Rows.RemoveAt(DataGridView1.SelectedRows(0).Index)
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        If DataGridView1.IsCurrentCellDirty Then
            ' Commits a combo selection at once so CellValueChanged fires on choice, not when the
            ' cell loses focus.
            DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        If e.RowIndex >= 0 Then
            ' Reacts by column position, not name, so reordering the grid columns changes which
            ' edit triggers the tax recalculation.
            If e.ColumnIndex = 2 Then
                If Not (DataGridView1.Rows(e.RowIndex).Cells("Amount").Value Is Nothing) Then

                    ' Reads the amount from the Tag, not the displayed Value, so the tax is always
                    ' based on the raw amount.
                    DataGridView1.Rows(e.RowIndex).Cells("Tax").Tag = countingTaxPersen(DataGridView1.Rows(e.RowIndex).Cells("Tax_Name").Value, Format(Today, "yyyy\/MM\/dd"), DataGridView1.Rows(e.RowIndex).Cells("Amount").Tag, RBindluding.Checked)
                    DataGridView1.Rows(e.RowIndex).Cells("Tax").Value = CheckNegative(DataGridView1.Rows(e.RowIndex).Cells("Tax").Tag)
                End If
            End If

        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        '------------------
        'On the case of "Edite"
        If ButEdit.Enabled = True Then
            ShowTheDetail()
        End If
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        '------------------
        'On the case of "Edite"
        ShowTheDetail()
    End Sub

    Private Sub ButAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNew.Click
        '------------------
        'On the case of "New"
        Add_ReceivedTemplate.RD_Id = -1
        Add_ReceivedTemplate.ShowDialog()

    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        TheDataView_PP.Dispose()
        ' Closing through Cancel discards every grid change, since nothing is written before Save.
        Me.Dispose()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub
    Private Sub ShowTheDetail()
        If DataGridView1.SelectedRows.Count > 0 Then

            Add_ReceivedTemplate.RD_Id = DataGridView1.SelectedRows(0).Index

            Add_ReceivedTemplate.ShowDialog()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub ButSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSave.Click
        ' Save replaces rather than merges: all stored lines for the rental are deleted, then the
        ' grid rows are inserted afresh.
        Dim SQLdeleteStatement As New OleDb.OleDbCommand("Delete from UBTable01 Where UBfield_01=@HR_Id", strConnA)

        SQLdeleteStatement.Parameters.Add(New OleDbParameter("@HR_Id", Rental_Detail.UpdateId))
        Dim SQLcommandStatement As New OleDb.OleDbCommand("Insert INTO [UBTable01](UBfield_01,UBfield_02,UBfield_03,UBfield_04,UBfield_05,UBfield_06,UBfield_07) VALUES(@HR_Id,@Temps_Id,@PP_Id,@TempS_Amount,@Tax_Id,@TempS_Memo,@TempS_RecOrExp)", strConnA)
        ' OleDb binds parameters by position, so these Add calls must follow the order of the
        ' placeholders in the INSERT text.
        SQLcommandStatement.Parameters.Add(New OleDbParameter("@HR_Id", OleDbType.Char))
        SQLcommandStatement.Parameters.Add(New OleDbParameter("@Temps_Id", OleDbType.Char))
        SQLcommandStatement.Parameters.Add(New OleDbParameter("@PP_Id", OleDbType.Char))
        SQLcommandStatement.Parameters.Add(New OleDbParameter("@TempS_Amount", OleDbType.Char))
        SQLcommandStatement.Parameters.Add(New OleDbParameter("@Tax_Id", OleDbType.Char))
        SQLcommandStatement.Parameters.Add(New OleDbParameter("@TempS_Memo", OleDbType.Char))
        SQLcommandStatement.Parameters.Add(New OleDbParameter("@TempS_RecOrExp", OleDbType.Char))

        Dim SQLUpdateStatement As New OleDb.OleDbCommand("UPDATE [HR] SET UBfield_01=@TempS_TaxInOrEx,UBfield_02=@Temps_Memo WHERE [HR_Id] = @HR_Id", strConnA)
        ' Stores "In" for tax-inclusive and "Ex" for tax-exclusive.
        SQLUpdateStatement.Parameters.Add(New OleDbParameter("@TempS_TaxInOrEx", IIf(RBindluding.Checked = True, "In", "Ex")))
        SQLUpdateStatement.Parameters.Add(New OleDbParameter("@Temps_Memo", TxtNote.Text))
        SQLUpdateStatement.Parameters.Add(New OleDbParameter("@HR_Id", Rental_Detail.UpdateId))

        Dim SaveTransaction As OleDbTransaction = Nothing
        Try
            strConnA.Open()
            ' The delete, the inserts and the HR update all commit together or roll back together.
            SaveTransaction = strConnA.BeginTransaction()
            SQLdeleteStatement.Transaction = SaveTransaction
            SQLcommandStatement.Transaction = SaveTransaction
            SQLUpdateStatement.Transaction = SaveTransaction

            SQLdeleteStatement.ExecuteNonQuery()
            If DataGridView1.RowCount > 0 Then
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    SQLcommandStatement.Parameters("@HR_Id").Value = Rental_Detail.UpdateId
                    ' The row's position in the grid becomes UBfield_02, which Load sorts on.
                    SQLcommandStatement.Parameters("@Temps_Id").Value = i
                    SQLcommandStatement.Parameters("@PP_Id").Value = DataGridView1.Rows(i).Cells("PP_Id").Value
                    SQLcommandStatement.Parameters("@TempS_Amount").Value = DataGridView1.Rows(i).Cells("Amount").Value
                    SQLcommandStatement.Parameters("@Tax_Id").Value = DataGridView1.Rows(i).Cells("Tax_Name").Value
                    SQLcommandStatement.Parameters("@TempS_Memo").Value = DataGridView1.Rows(i).Cells("Note").Value
                    ' CBool of the PP_Id Tag turns the flag back into "Rec" or "Exp", the same
                    ' values Load tests for.
                    SQLcommandStatement.Parameters("@TempS_RecOrExp").Value = IIf(CBool(DataGridView1.Rows(i).Cells("PP_Id").Tag), "Rec", "Exp")

                    SQLcommandStatement.ExecuteNonQuery()
                Next i
            End If
            SQLUpdateStatement.ExecuteNonQuery()
            SaveTransaction.Commit()
            ' Clearing it after Commit keeps the Catch block from rolling back an already
            ' committed transaction if a later step throws.
            SaveTransaction = Nothing
            ' Copies the saved settings into Rental_Detail's cached values so they match what was
            ' just written.
            Rental_Detail.Temps_TaxInorEx = RBindluding.Checked
            Rental_Detail.Temps_Memo = TxtNote.Text
            getTemplateStructure()
            GetRental()
            MsgBox(My.Resources.MsgBoxGeneral.String33, vbInformation, "ALVERO RentalGuy Message")

            Me.Dispose()
        Catch ex As Exception
            ' On failure nothing is kept and the form stays open with its edits, because Return
            ' skips the Dispose below.
            If SaveTransaction IsNot Nothing Then SaveTransaction.Rollback()
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MS_IT" & vbCrLf & ex.Message, vbCritical, "ALVERO RentalGuy Message")
            Return
        Finally
            ' Runs on success, on error and on Return, so the connection is always closed and the
            ' commands disposed.
            strConnA.Close()
            SQLdeleteStatement.Dispose()
            SQLcommandStatement.Dispose()
            SQLUpdateStatement.Dispose()
        End Try
        Me.Dispose()
    End Sub

End Class
