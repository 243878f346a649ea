' Handles the receipt form: it looks up the chosen party's balance, loads the open record for that
' party and house, and rebuilds the totals and the next payment start date from the grid lines.
' FindingBoneDeposit must run before CountAmount, because CountAmount starts each pass from the
' NextPaymentStartDate that FindingBoneDeposit sets. Adding, editing, deleting and moving lines
' goes through the grid or the Add_Received dialog. Each of those changes then calls CountAmount
' and sets ButSave.Tag to False, which marks the receipt as unsaved. Moving to another receipt or
' closing the form checks that flag, or disposes the related forms.
Partial Public Class Received
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the lookup by the first character of the selected P entry. "T" shows the kept bond and
    ''' deposit labels and searches table T by Ten_Id. Any other value hides those labels and
    ''' filters table P by Peop_Id. If no row is found, the balance is 0.
    ''' </summary>
    Private Sub FindingTenantBalance()

        If P(CombFrom.SelectedIndex).Substring(0, 1) = "T" Then
            LblKeptDepositTitle.Visible = True
            LblKeptBoneTitle.Visible = True
            LblKeptDeposit.Visible = True
            LblKeptBone.Visible = True

            ' Find searches only on the sort key, so Sort must be set first; Find returns -1 when
            ' no row has that Ten_Id.
            Dim TheTenantdView As New Data.DataView(TheDataSet.Tables("T"))
            TheTenantdView.Sort = "Ten_Id"
            Dim rowindex As Integer = TheTenantdView.Find(P(CombFrom.SelectedIndex))
            If rowindex > -1 Then
                LblAccountBalance.Tag = CDec(TheTenantdView(rowindex).Item("Ten_balance"))
            Else
                LblAccountBalance.Tag = 0D
            End If
            TheTenantdView.Dispose()


        Else
            LblKeptDepositTitle.Visible = False
            LblKeptBoneTitle.Visible = False
            LblKeptDeposit.Visible = False
            LblKeptBone.Visible = False

            Dim ThePeopledView As New Data.DataView(TheDataSet.Tables("P"))
            ThePeopledView.RowFilter = "Peop_Id='" & P(CombFrom.SelectedIndex) & "'"
            If ThePeopledView.Count > 0 Then
                LblAccountBalance.Tag = CDec(ThePeopledView(0).Item("Peop_Balance"))
            Else
                LblAccountBalance.Tag = 0D
            End If
            ThePeopledView.Dispose()
        End If
        ' Tag keeps the raw decimal for later arithmetic, while Text holds the display form from
        ' CheckNegative.
        LblAccountBalance.Text = CheckNegative(LblAccountBalance.Tag)

    End Sub
    ''' <summary>
    ''' Filters theDataview_HR to the open record (HR_CloseYN False) for the selected party and
    ''' house, and reads its first row. The filter is left in place on the shared view after this
    ''' method returns.
    ''' </summary>
    Private Sub FindingBoneDeposit()

        'Finding the Bone and Deposit kept by property managmeent
        theDataview_HR.RowFilter = "Ten_Id='" & P(CombFrom.SelectedIndex) & "' and House_Id='" & H(CombHouse.SelectedIndex) & "' and HR_CloseYN=False"
        If theDataview_HR.Count > 0 Then
            'If UpdateID isnot nothing, I mean we call it from Debetor Listing, then
            '1) just take which one wants to update the recepit, because it has HR_Id. OTHERWISE, it has no situation, because every Debtor listing is closed.
            '2) So, the HR_Id gives a status that There is a current DL transaction.
            If UpdateId = "" Then
                ' Only a new receipt (empty UpdateId) takes HR_Id from the open record; when
                ' editing an existing receipt, HR_Id keeps the value it already had.
                HR_Id = theDataview_HR(0).Item("HR_Id").ToString
            End If


            LblKeptBone.Tag = CDec(theDataview_HR(0).Item("HR_KeepBone"))
            LblKeptBone.Text = CheckNegative(LblKeptBone.Tag)
            LblKeptDeposit.Tag = CDec(theDataview_HR(0).Item("HR_KeepDeposit"))
            LblKeptDeposit.Text = CheckNegative(LblKeptDeposit.Tag)
            ' CountAmount resets NextPaymentStartDateNew to this value on every pass and then
            ' compares it as text against the grid's period dates.
            NextPaymentStartDate = theDataview_HR(0).Item("HR_LastPaymentDate").ToString
            NextPaymentStartDateNew = NextPaymentStartDate
            TheAgreementEndDate = theDataview_HR(0).Item("HR_StopDate").ToString

            TrulyElectr = CDec(theDataview_HR(0).Item("HR_ElectMetter"))
            TrulyGas = CDec(theDataview_HR(0).Item("HR_GasMetter"))
            TrulyWater = CDec(theDataview_HR(0).Item("HR_WaterMetter"))
            TrulyOther = CDec(theDataview_HR(0).Item("HR_OtherMetter"))


            ' When no last payment date is recorded, HR_Date is used as the reference date
            ' instead.
            If NextPaymentStartDate <> "" Then
                SkeepingCheckLastPaymentDate = TranslateDate(NextPaymentStartDate)
            Else
                SkeepingCheckLastPaymentDate = TranslateDate(CStr(theDataview_HR(0).Item("HR_Date")))
            End If
        Else
            ' With no open record, every value is cleared so nothing carries over from the
            ' previous party or house.
            HR_Id = ""
            LblKeptBone.Tag = 0
            LblKeptBone.Text = FormatNumber(0, DecimalsInt)
            LblKeptDeposit.Tag = 0
            LblKeptDeposit.Text = FormatNumber(0, DecimalsInt)
            NextPaymentStartDate = ""
            NextPaymentStartDateNew = ""
            TheAgreementEndDate = ""
            TrulyElectr = 0
            TrulyGas = 0
            TrulyWater = 0
            TrulyOther = 0

        End If


    End Sub

    ''' <summary>
    ''' Recomputes tax, subtotal, balance, ReceivedAmount, ExpendAmount and the next payment start
    ''' date from all grid rows, starting from scratch each time.
    ''' </summary>
    Sub CountAmount()

        ' While lines exist, the party and house selectors and their add buttons are locked, so
        ' lines cannot end up under a different party or house; an empty grid unlocks them.
        If DataGridView1.RowCount > 0 Then
            CombFrom.Enabled = False
            ButAddP.Enabled = False
            CombHouse.Enabled = False
            ButAddH.Enabled = False

            ' Starts again from the stored date so that repeated calls recompute the date instead
            ' of pushing it further forward.
            NextPaymentStartDateNew = NextPaymentStartDate
            Dim SkeepingPPIsRental As Boolean = False
            LblSubTotal.Tag = 0
            LblTax.Tag = 0

            ReceivedAmount = 0
            ExpendAmount = 0

            ' Splits row totals by sign: rows of 500 and -120 give ReceivedAmount 500 and
            ' ExpendAmount 120, while the subtotal still adds both (380 when tax is included).
            For i As Integer = 0 To DataGridView1.RowCount - 1
                'Count the ReceivedAmount = Total Receiving - Total Expend
                If DataGridView1.Rows(i).Cells("Total").Tag >= 0 Then
                    ReceivedAmount += DataGridView1.Rows(i).Cells("Total").Tag
                Else
                    ExpendAmount += Math.Abs(DataGridView1.Rows(i).Cells("Total").Tag)
                End If

                LblTax.Tag += DataGridView1.Rows(i).Cells("Tax").Tag

                ' When RBindluding is checked, Total already contains tax. A row with Total 100
                ' and Tax 7 then adds 100 to the subtotal, or 107 when it is unchecked.
                If RBindluding.Checked Then
                    LblSubTotal.Tag += DataGridView1.Rows(i).Cells("Total").Tag
                Else
                    LblSubTotal.Tag += DataGridView1.Rows(i).Cells("Total").Tag + DataGridView1.Rows(i).Cells("Tax").Tag
                End If

                ' Only PP_Rental rows move the next payment start date; PP_Id.Tag chooses between
                ' the two date branches below.
                If DataGridView1.Rows(i).Cells("PP_Id").Value = "PP_Rental" Then
                    SkeepingPPIsRental = True
                    If CBool(DataGridView1.Rows(i).Cells("PP_Id").Tag) Then
                        ' The dates are yyyy/MM/dd strings, so a plain text comparison orders them
                        ' correctly. Rule 0 moves the start to the day after the latest Perior_To;
                        ' rule 1 moves it to that Perior_To itself.
                        Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                            Case 0
                                If DataGridView1.Rows(i).Cells("Perior_To").Value >= NextPaymentStartDateNew Then
                                    NextPaymentStartDateNew = Format(TranslateDate(CStr(DataGridView1.Rows(i).Cells("Perior_To").Value)).AddDays(1), "yyyy\/MM\/dd")
                                End If
                            Case 1
                                If DataGridView1.Rows(i).Cells("Perior_To").Value > NextPaymentStartDateNew Then
                                    NextPaymentStartDateNew = CStr(DataGridView1.Rows(i).Cells("Perior_To").Value)
                                End If
                        End Select
                    Else

                        'Just in case based on the current enhanching by the Rental HandOver
                        Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                            Case 0
                                ' Rows with an empty Perior_To are skipped. Otherwise, when the
                                ' day after Perior_To is not earlier than the current value, rule
                                ' 0 sets the start to the day before Perior_From and rule 1 sets
                                ' it to Perior_From.
                                If DataGridView1.Rows(i).Cells("Perior_To").Value.ToString <> "" Then
                                    If Format(TranslateDate(CStr(DataGridView1.Rows(i).Cells("Perior_To").Value)).AddDays(1), "yyyy\/MM\/dd") >= NextPaymentStartDateNew Then
                                        NextPaymentStartDateNew = Format(TranslateDate(CStr(DataGridView1.Rows(i).Cells("Perior_From").Value)).AddDays(-1), "yyyy\/MM\/dd")
                                        'It seems We found the last date of the payment
                                    End If
                                End If
                            Case 1
                                If DataGridView1.Rows(i).Cells("Perior_To").Value.ToString <> "" Then 'Default Value is nothing
                                    If Format(TranslateDate(CStr(DataGridView1.Rows(i).Cells("Perior_To").Value)).AddDays(1), "yyyy\/MM\/dd") > NextPaymentStartDateNew Then
                                        'Choose always having The Starting date of the latest date payment effecting stupid data of .AddMonth(1)
                                        NextPaymentStartDateNew = Format(TranslateDate(CStr(DataGridView1.Rows(i).Cells("Perior_From").Value)), "yyyy\/MM\/dd")
                                    End If
                                End If
                        End Select

                    End If
                End If

            Next
            LblTax.Text = CheckNegative(LblTax.Tag)
            LblSubTotal.Text = CheckNegative(LblSubTotal.Tag)
            ' Balance is the subtotal minus the amount held in TxtTruly.Tag. For example, a
            ' subtotal of 380 and a TxtTruly.Tag of 300 give 80.
            LblBalance.Tag = LblSubTotal.Tag - TxtTruly.Tag
            LblBalance.Text = CheckNegative(LblBalance.Tag)

        Else
            ' With no lines left, everything is reset to zero and the selectors become editable
            ' again.
            CombFrom.Enabled = True
            ButAddP.Enabled = True
            CombHouse.Enabled = True
            ButAddH.Enabled = True
            LblTax.Tag = 0D
            LblTax.Text = FormatNumber(LblTax.Tag, DecimalsInt)
            LblSubTotal.Tag = 0D
            LblSubTotal.Text = FormatNumber(0, DecimalsInt)
            LblBalance.Tag = LblSubTotal.Tag - TxtTruly.Tag
            LblBalance.Text = FormatNumber(0, DecimalsInt)

            ReceivedAmount = 0
            ExpendAmount = 0

        End If
    End Sub

    ''' <summary>
    ''' Passes the current receipt id as a one-element array and closes the form only when
    ''' CheckforDeleteReceived reports success.
    ''' </summary>
    Private Sub ButDeleteMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDeleteMe.Click
        Dim theUpdateID(0) As String
        theUpdateID(0) = UpdateId
        If CheckforDeleteReceived(theUpdateID) Then
            Dispose()
        End If
    End Sub


    ''' <summary>
    ''' A change in column 4 recomputes that row's tax from Tax_Name, the picker date, Total.Tag and
    ''' the inclusion flag, then refreshes the totals.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = 4 Then
                If Not IsNothing(DataGridView1.Rows(e.RowIndex).Cells("Total").Value) Then
                    DataGridView1.Rows(e.RowIndex).Cells("Tax").Tag = countingTaxPersen(DataGridView1.Rows(e.RowIndex).Cells("Tax_Name").Value, Format(DateTimePicker1.Value, "yyyy\/MM\/dd"), CDec(DataGridView1.Rows(e.RowIndex).Cells("Total").Tag), RBindluding.Checked)
                    DataGridView1.Rows(e.RowIndex).Cells("Tax").Value = CheckNegative(DataGridView1.Rows(e.RowIndex).Cells("Tax").Tag)
                    CountAmount()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits the edit at once so that CellValueChanged fires while the cell is still being
    ''' edited, not only when focus leaves it.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        If DataGridView1.IsCurrentCellDirty Then
            DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Enables the up and down buttons by the selected row's position: the first row can only move
    ''' down, the last only up, and a single row cannot move.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.RowCount = 1 Then
            ButDownListBox.Enabled = False
            ButUpListBox.Enabled = False
        Else
            If DataGridView1.SelectedRows.Count > 0 Then
                Dim rowindex As Long = (DataGridView1.SelectedRows.Item(0)).Index
                Dim ListboxIndex As Integer = (DataGridView1.SelectedRows.Item(0)).Index
                If ListboxIndex = 0 Then
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = False
                ElseIf ListboxIndex = DataGridView1.RowCount - 1 Then
                    ButDownListBox.Enabled = False
                    ButUpListBox.Enabled = True
                Else
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub ButLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLast.Click
        ' ButSave.Tag False means there are unsaved changes, so the user is offered a save before
        ' moving.
        If Not ButSave.Tag Then
            If MsgBox(My.Resources.MsgBoxGeneral.String46, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ButSave_Click(ButSave, Nothing)
            End If
        End If

        ' Steps to the previous receipt in theDataview_Rec. At the first receipt the step is
        ' undone and a message is shown; otherwise the form reloads through UpdateId and
        ' FindingDataRow.
        theRowIndex_Rec -= 1
        If theRowIndex_Rec < 0 Then
            theRowIndex_Rec = theRowIndex_Rec + 1
            MsgBox(My.Resources.MsgBoxGeneral.String66, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Else
            UpdateId = theDataview_Rec(theRowIndex_Rec).Item("Rec_Id").ToString
            FindingDataRow()
        End If

    End Sub
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click
        If Not ButSave.Tag Then
            If MsgBox(My.Resources.MsgBoxGeneral.String46, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ButSave_Click(ButSave, Nothing)
            End If
        End If

        ' Same as ButLast but forward; going past the last receipt undoes the step.
        theRowIndex_Rec += 1
        If theRowIndex_Rec > theDataview_Rec.Count - 1 Then
            theRowIndex_Rec = theRowIndex_Rec - 1
            MsgBox(My.Resources.MsgBoxGeneral.String66, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Else
            UpdateId = theDataview_Rec(theRowIndex_Rec).Item("Rec_Id").ToString
            FindingDataRow()
        End If

    End Sub

    Private Sub ButAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNew.Click
        ' Both a party and a house must be selected before a line can be added.
        If CombFrom.SelectedIndex >= 0 AndAlso CombHouse.SelectedIndex >= 0 Then
            Add_Received.LblHouseName.Tag = H(CombHouse.SelectedIndex)
            Add_Received.LblHouseName.Text = CombHouse.Text
            Add_Received.LblFromName.Tag = P(CombFrom.SelectedIndex)
            Add_Received.LblFromName.Text = CombFrom.Text

            Add_Received.LastPaymentDate = NextPaymentStartDateNew
            ' RD_Id -1 asks the dialog for a new line, whereas ShowTheDetail passes the index of
            ' the selected row.
            Add_Received.RD_Id = -1 'For The Case Of ButAddNew
            Add_Received.ShowDialog()
            ' Runs after the modal dialog closes, however it was closed, so the totals are
            ' refreshed and the receipt is marked unsaved.
            CountAmount()
            ButSave.Tag = False
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String61, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        ShowTheDetail()
    End Sub
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ShowTheDetail()
    End Sub
    ''' <summary>
    ''' Opens the selected line in Add_Received with the current next payment start date, then
    ''' refreshes the totals.
    ''' </summary>
    Sub ShowTheDetail()
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim rowindex As Long = (DataGridView1.SelectedRows.Item(0)).Index
            Add_Received.LblFromName.Text = CombFrom.Text
            Add_Received.LblHouseName.Text = CombHouse.Text
            Add_Received.LastPaymentDate = NextPaymentStartDateNew
            Add_Received.RD_Id = rowindex
            Add_Received.ShowDialog()
            CountAmount()
            ButSave.Tag = False
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ' Removes the selected line and recounts, so totals and the date rule ignore the
                ' removed row.
                DataGridView1.Rows.RemoveAt((DataGridView1.SelectedRows.Item(0)).Index)
                CountAmount()
                ButSave.Tag = False
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Sub ButUpListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpListBox.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            ' SelectionChanged disables this button on row 0, which keeps rowIndex - 1 at zero or
            ' above. The row is removed, reinserted one place higher and selected again.
            Dim rowIndex As Integer = (DataGridView1.SelectedRows.Item(0)).Index
            Dim rowToMove As DataGridViewRow = DataGridView1.Rows.Item(rowIndex)
            DataGridView1.Rows.RemoveAt(rowIndex)
            DataGridView1.Rows.Insert(rowIndex - 1, rowToMove)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(rowIndex - 1).Selected = True
            ButSave.Tag = False
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Sub ButDownListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownListBox.Click

        If DataGridView1.SelectedRows.Count > 0 Then
            ' SelectionChanged disables this button on the last row, so rowIndex + 1 always stays
            ' within the grid.
            Dim rowIndex As Integer = (DataGridView1.SelectedRows.Item(0)).Index
            Dim rowToMove As DataGridViewRow = DataGridView1.Rows.Item(rowIndex)
            DataGridView1.Rows.RemoveAt(rowIndex)
            DataGridView1.Rows.Insert(rowIndex + 1, rowToMove)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(rowIndex + 1).Selected = True
            ButSave.Tag = False
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Sub Received_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ButSave.Focus()
    End Sub
    Private Sub TxtId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtId.LostFocus
        ' A new receipt's id is always checked; an existing receipt's id is checked only when it
        ' differs from the original held in TxtId.Tag.
        TxtId.Text = TxtId.Text.Trim
        If UpdateId = "" Then
            CheckId()
        Else
            If TxtId.Text <> TxtId.Tag Then
                CheckId()
            End If
        End If
    End Sub
    Private Sub CheckId()
        ' Clears the filter and sorts by Rec_Id so that Find searches every receipt. A duplicate
        ' id shows a message and puts back TxtId.Tag. This also changes the order that ButLast and
        ' ButNext step through.
        theDataview_Rec.RowFilter = ""
        theDataview_Rec.Sort = "Rec_Id"
        If theDataview_Rec.Find(TxtId.Text) > -1 Then
            MsgBox(My.Resources.MsgBoxGeneral.String64, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            TxtId.Text = TxtId.Tag
        End If
    End Sub
    Private Sub TxtId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtId.TextChanged, TxtNote.TextChanged
        ' Any edit to the id or the note marks the receipt as unsaved.
        ButSave.Tag = False
    End Sub
    Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        ' Disposes the two related forms and asks MDI_Main to check whether to reload before this
        ' form closes.
        Received_Payment.Dispose()
        MessageReceived.Dispose()
        MDI_Main.CheckforReload()
        Dispose()
    End Sub
    Private Sub ButAddP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddP.Click
        Add_Target0.ShowDialog()
        ' An empty IdinMe after the dialog means nothing was added, so the party list is left
        ' unchanged.
        If Add_Target0.IdinMe <> "" Then
            FillInFrom(Add_Target0.IdinMe)
        End If
    End Sub
    Private Sub ButAddH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddH.Click
        ' Prepares BeforeAddProperty before showing it and disposes it afterwards; a non-empty
        ' IdinMe fills in the new house.
        BeforeAddProperty.FindingDataRow()
        BeforeAddProperty.ShowDialog()
        If BeforeAddProperty.IdinMe <> "" Then
            FillInHouse(BeforeAddProperty.IdinMe)
        End If
        BeforeAddProperty.Dispose()
    End Sub

End Class
