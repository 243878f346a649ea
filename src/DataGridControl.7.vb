' Builds three report views in the control's upper grid from tables of the shared in-memory
' dataset: received and paid entries, account transfers, and house inspections. Each routine
' resets ManagerId and clears DGV_Up. It then filters a DataView by the DateTimeFrom to DateTimeTo
' range and the ComboCon1 choice, adds one grid row per matching record with names looked up in
' key-sorted views, and sets headers from other forms' labels. ManagerId ends as the one manager
' id shared by all listed properties, or "NoPrint" once two differ; the transfer list leaves it
' empty. The first two routines also rebuild DGV_Total as a one-row totals grid, while the
' inspection list hides it.
Imports System.Data.Odbc
Imports TalroNex.ModuleFunction
Imports TalroNex.MoudleDim
Imports TalroNex.ModuleSub

Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

    '--Combo box control

    '--Manger ID

#Region "Fill in the Datagrid"

    ''' <summary>
    ''' Lists received and paid entries (RecP rows) dated within the picker range, each joined to
    ''' its first matching Rec row, with received, paid and running balance columns, then writes the
    ''' grand totals into DGV_Total. DoEvents lets pending UI messages run before the wait cursor is
    ''' set, and the cursor is restored only at the end.
    ''' </summary>
    Public Sub FillinCell_PaymentList()
        'Fill in the dataset table
        Dim SQL As String
        System.Windows.Forms.Application.DoEvents()
        MDI_Main.Cursor = Cursors.WaitCursor
        ' Reset so the manager check below starts fresh for this listing; if no row is listed it
        ' stays empty.
        ManagerId = ""

        'Find the TNTDV & PTNDV
        Dim TNTDV As New DataView(MoudleDim.TheDataSet.Tables("T"))
        'declear the dataview
        Dim TNTindex As Integer = -1 'the DataView index number of the Tenant Table
        Dim PTNDV As New DataView(MoudleDim.TheDataSet.Tables("P"))
        'declear the dataview
        Dim PTNindex As Integer = -1 'the DataView index number of the People Table

        ' Find on a DataView searches its Sort key, so these sorts make TNTDV.Find and PTNDV.Find
        ' match on Ten_Id and Peop_Id; without a sort Find throws.
        TNTDV.Sort = "Ten_Id"
        PTNDV.Sort = "Peop_Id"

        ' Running sums: Rec_Received adds non-negative amounts, Rec_Pay adds negative ones (so it
        ' stays zero or below), and Rec_Balance adds every amount.
        Dim Rec_Received As Decimal = 0
        Dim Rec_Pay As Decimal = 0
        Dim Rec_Balance As Decimal = 0

        DGV_Up.Rows.Clear()
        ' Typing the columns lets column 0 sort as a date rather than as text; columns 3 to 5 hold
        ' decimals.
        DGV_Up.Columns(0).ValueType = Type.GetType("System.DateTime")
        DGV_Up.Columns(1).ValueType = Type.GetType("System.String")
        DGV_Up.Columns(2).ValueType = Type.GetType("System.String")
        DGV_Up.Columns(3).ValueType = Type.GetType("System.Decimal")
        DGV_Up.Columns(4).ValueType = Type.GetType("System.Decimal")
        DGV_Up.Columns(5).ValueType = Type.GetType("System.Decimal")
        DGV_Up.Columns(6).ValueType = Type.GetType("System.String")
        DGV_Up.Columns(7).ValueType = Type.GetType("System.String")
        DGV_Up.Columns(8).ValueType = Type.GetType("System.String")


        'find the help datatables to print the report
        Dim HRRMDV As DataView = New DataView(MoudleDim.TheDataSet.Tables("Rec"))
        ' RecP supplies the date and amount of each entry; Rec supplies the property and payer,
        ' joined on Rec_Id.
        Dim RentalDV As DataView = New DataView(MoudleDim.TheDataSet.Tables("RecP"))

        SQL = ""
        ' The backslash makes each slash literal, so both dates render as yyyy/MM/dd whatever the
        ' culture's date separator. The same day on both pickers gives an equality test; otherwise
        ' the range is inclusive at both ends.
        If Format(DateTimeFrom.Value, "yyyy\/MM\/dd") = Format(DateTimeTo.Value, "yyyy\/MM\/dd") Then
            SQL = SQL & "RP_Date='" & Format(DateTimeFrom.Value, "yyyy\/MM\/dd") & "'"
        Else
            SQL = SQL & "(RP_Date>='" & Format(DateTimeFrom.Value, "yyyy\/MM\/dd") & "' " & _
                        "and RP_Date<='" & Format(DateTimeTo.Value, "yyyy\/MM\/dd") & "')"
        End If
        RentalDV.RowFilter = SQL
        ' The running balance in column 5 accumulates in this RP_Date order, so the sort fixes the
        ' balance each row shows even if the grid is later re-sorted.
        RentalDV.Sort = "RP_Date"

        Dim Recrowcount As Integer
        Dim Recrow As DataGridViewRow
        Try
            If RentalDV.Count > 0 Then
                For Recrowcount = 0 To RentalDV.Count - 1
                    ' No selected item (SelectedIndex -1) or "-A-" means no filter. An id
                    ' starting with "H" filters by house through MakeingHouseRoomString; any
                    ' other id is matched against Rec_From.
                    If Me.ComboCon1.SelectedIndex >= 0 AndAlso Con1Id(Me.ComboCon1.SelectedIndex) <> "-A-" Then
                        If Con1Id(Me.ComboCon1.SelectedIndex).Substring(0, 1) = "H" Then
                            HRRMDV.RowFilter = "Rec_Id='" & RentalDV(Recrowcount).Item("REC_Id") & "' and " & MakeingHouseRoomString(Con1Id(Me.ComboCon1.SelectedIndex), "House_Id")
                        Else
                            HRRMDV.RowFilter = "Rec_Id='" & RentalDV(Recrowcount).Item("REC_Id") & "' and Rec_From='" & Con1Id(Me.ComboCon1.SelectedIndex) & "'"
                        End If
                    Else
                        HRRMDV.RowFilter = "Rec_Id='" & RentalDV(Recrowcount).Item("REC_Id") & "'"
                    End If

                    ' Only entries with at least one matching Rec row are listed, and only the
                    ' first match, HRRMDV(0), supplies property, payer and Rec_ID; the amount
                    ' always comes from the RecP row.
                    If HRRMDV.Count > 0 Then

                        ' ManagerId keeps the manager of the first listed property; once a later
                        ' property resolves to a different manager it becomes "NoPrint" and stays
                        ' so, e.g. managers A, A, B give A, A, NoPrint.
                        If ManagerId = "" Then
                            ManagerId = ModuleFunction.FindingRentalHouseRoomManagerId(HRRMDV(0).Item("House_Id").ToString)
                        ElseIf ManagerId <> ModuleFunction.FindingRentalHouseRoomManagerId(HRRMDV(0).Item("House_Id").ToString) Then
                            ManagerId = "NoPrint"
                        End If

                        'Put the saving data into the datagrid
                        With Me.DGV_Up
                            .Rows.Add()
                            ' The row just added is the last one, so RowCount - 1 picks it; Recrow
                            ' is released once its cells are filled.
                            Recrow = Me.DGV_Up.Rows(.RowCount - 1)

                            'Set the dategrid value
                            Recrow.Cells(0).Value = TranslateDate(RentalDV(Recrowcount).Item("RP_Date").ToString)
                            Recrow.Cells(1).Value = FindingRentalHouseRoomName(HRRMDV(0).Item("House_Id").ToString)

                            ' The payer id is looked up among both tenants and people, and a
                            ' tenant match wins and shows the company name. A people match whose
                            ' id starts with "L" shows a landlord name with a label suffix; any
                            ' other people match shows Peop_Name. With neither match the cell
                            ' stays empty.
                            TNTindex = TNTDV.Find(HRRMDV(0).Item("Rec_from").ToString)
                            PTNindex = PTNDV.Find(HRRMDV(0).Item("Rec_from").ToString)

                            If TNTindex > -1 Then
                                Recrow.Cells(2).Value = TNTDV(TNTindex).Item("Ten_Company").ToString
                            ElseIf PTNindex > -1 Then
                                If HRRMDV(0).Item("Rec_from").ToString.Substring(0, 1) = "L" Then
                                    Recrow.Cells(2).Value = ModuleFunction.FindLandlordName(HRRMDV(0).Item("Rec_from").ToString) & " (" & My.Resources.FormTitle.String8 & ")"
                                Else
                                    Recrow.Cells(2).Value = PTNDV(PTNindex).Item("Peop_Name").ToString
                                End If
                            End If

                            ' The sign decides the column: amounts 100, -30, 50 in date order put
                            ' 100 and 50 under received and -30 under paid. They show balances
                            ' 100, 70, 120 and end with totals 150, -30 and 120.
                            If CDec(RentalDV(Recrowcount).Item("RP_ReceExp")) >= 0 Then
                                Rec_Received += CDec(RentalDV(Recrowcount).Item("RP_ReceExp"))
                                Recrow.Cells(3).Value = CDec(RentalDV(Recrowcount).Item("RP_ReceExp"))
                            Else
                                Rec_Pay += CDec(RentalDV(Recrowcount).Item("RP_ReceExp"))
                                Recrow.Cells(4).Value = CheckNegative(CDec(RentalDV(Recrowcount).Item("RP_ReceExp")))
                            End If

                            Rec_Balance += CDec(RentalDV(Recrowcount).Item("RP_ReceExp"))
                            Recrow.Cells(5).Value = CheckNegative(Rec_Balance)
                            ' Rec_ID goes into column 6, which is hidden further down.
                            Recrow.Cells(6).Value = HRRMDV(0).Item("Rec_ID").ToString
                            Recrow = Nothing
                        End With
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure, such as a null amount reaching CDec, ends the loop early while rows
            ' already added stay. The message carries the routine code DGC_FCPL, and afterwards
            ' the views are still disposed and totals are built from the partial sums.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCPL" & vbCrLf & ex.Message, vbCritical, "ALVERO RentalGuy Message")
        End Try

        HRRMDV.Dispose()
        RentalDV.Dispose()
        PTNDV.Dispose()
        TNTDV.Dispose()

        ' Headers come from label and button captions on other forms and from resources; only the
        ' date, property and payer columns can be sorted by clicking.
        With Me.DGV_Up
            .Columns(0).Visible = True
            .Columns(0).HeaderText = Add_ReceivedPayment.LblDate.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(0).Width = 100

            .Columns(1).Visible = True
            .Columns(1).HeaderText = Received.lblPropertyTitle.Text
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(2).Visible = True
            .Columns(2).HeaderText = Received.LblFromTitle.Text
            .Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(3).Visible = True
            .Columns(3).HeaderText = Add_ReceivedPayment.RadioButton2.Text
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(3).Width = 100

            .Columns(4).Visible = True
            .Columns(4).HeaderText = Add_ReceivedPayment.RadioButton1.Text
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(4).Width = 100

            .Columns(5).Visible = True
            .Columns(5).HeaderText = My.Resources.FormTitle.String50
            .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(5).Width = 100

            ' Columns 6 to 8 are hidden; only column 6 is filled by this listing.
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False

        End With

        'Generate Total Amount
        With Me.DGV_Total
            ' DGV_Total is rebuilt from nothing on each call: five columns and one row, with the
            ' label in the first cell and an empty spacer after it.
            .Rows.Clear()
            .Columns.Clear()

            'Set the Datagrid Control number
            .Columns.Add("ColumnsTotal", "")
            .Columns.Add("ColumnsEmpty1", "")
            .Columns.Add("ColumnsReceived", "")
            .Columns.Add("ColumnsExpense", "")
            .Columns.Add("ColumnsBalance", "")

            .Rows.Add()
            'Set Description
            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsEmpty1").Value = ""
            .Rows(0).Cells("ColumnsEmpty1").Tag = ""

            'the grand received
            .Rows(0).Cells("ColumnsReceived").Value = ModuleFunction.CheckNegative(Rec_Received)
            ' Each total cell shows the CheckNegative form as its value and keeps the
            ' CheckNegativeWithCurrence form in Tag; the label and spacer cells set Tag as well,
            ' so every cell of the row has one.
            .Rows(0).Cells("ColumnsReceived").Tag = ModuleFunction.CheckNegativeWithCurrence(Rec_Received)
            'the Grand Expense
            .Rows(0).Cells("ColumnsExpense").Value = ModuleFunction.CheckNegative(Rec_Pay)
            .Rows(0).Cells("ColumnsExpense").Tag = ModuleFunction.CheckNegativeWithCurrence(Rec_Pay)
            'The grand balance
            .Rows(0).Cells("ColumnsBalance").Value = ModuleFunction.CheckNegative(Rec_Balance)
            .Rows(0).Cells("ColumnsBalance").Tag = ModuleFunction.CheckNegativeWithCurrence(Rec_Balance)
        End With

        ' The width-change handler is called directly, with Nothing as its event arguments, once
        ' the columns have their final layout and before the totals grid is shown.
        DGV_Up_ColumnWidthChanged(Me.DGV_Up, Nothing)
        Me.DGV_Total.Visible = True

        MDI_Main.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Lists account transfers in the date range, newest first, optionally limited to one account
    ''' on either side, with from and to account names, memo, and a single total of all listed
    ''' amounts in DGV_Total. ManagerId is reset but not set again in this routine.
    ''' </summary>
    Public Sub FillinCell_TransferAccount()
        'Fill in the dataset table
        Dim SQL As String
        Dim TranDV As DataView
        Dim ADV As DataView
        System.Windows.Forms.Application.DoEvents()
        MDI_Main.Cursor = Cursors.WaitCursor
        ManagerId = ""

        'Empty the rowdata
        Me.DGV_Up.Rows.Clear()

        With Me.DGV_Up
            'Setting the valued type for the ColumnA
            .Columns(0).ValueType = Type.GetType("System.String")
            ' This listing puts the id in column 0 and the date in column 1, the reverse of the
            ' payment list, so value types are set again on each call.
            .Columns(1).ValueType = Type.GetType("System.DateTime")
            .Columns(2).ValueType = Type.GetType("System.Decimal")
            .Columns(3).ValueType = Type.GetType("System.String")
            .Columns(4).ValueType = Type.GetType("System.String")
            .Columns(5).ValueType = Type.GetType("System.String")
        End With

        SQL = ""
        If Format(DateTimeFrom.Value, "yyyy\/MM\/dd") = Format(DateTimeTo.Value, "yyyy\/MM\/dd") Then
            SQL = "Tran_Date='" & Format(DateTimeFrom.Value, "yyyy\/MM\/dd") & "'"
        Else
            SQL = "(Tran_Date>='" & Format(DateTimeFrom.Value, "yyyy\/MM\/dd") & "' " & _
                    "and Tran_Date<='" & Format(DateTimeTo.Value, "yyyy\/MM\/dd") & "')"
        End If
        ' A selected entry other than "-A-" matches transfers where that account is either the
        ' source or the target. With nothing selected (SelectedIndex -1) the typed combo text is
        ' used instead, its quotes doubled so it stays one string literal in the filter.
        If Me.ComboCon1.SelectedIndex >= 0 Then
            If Con1Id(Me.ComboCon1.SelectedIndex) <> "-A-" Then
                SQL = SQL & " and (Tran_FromAccount='" & Con1Id(Me.ComboCon1.SelectedIndex) & "' " & _
                            "or Tran_ToAccount='" & Con1Id(Me.ComboCon1.SelectedIndex) & "')"
            End If
        Else
            SQL = SQL & " and (Tran_FromAccount='" & Me.ComboCon1.Text.Replace("'", "''") & "' " & _
                            "or Tran_ToAccount='" & Me.ComboCon1.Text.Replace("'", "''") & "')"
        End If

        TranDV = New DataView(MoudleDim.TheDataSet.Tables("Tran"))
        TranDV.RowFilter = SQL
        ' Newest first; there is no running balance here, so the order affects only the display.
        TranDV.Sort = "Tran_Date DESC"

        ADV = New DataView(MoudleDim.TheDataSet.Tables("A"))
        ' Sorted on Acc_Id so Find can resolve both account ids of each transfer; an unknown id
        ' leaves its name cell blank.
        ADV.Sort = "Acc_Id"

        Dim rowcnt As Integer = -1
        Dim Tran_AmountG As Decimal = 0
        Dim Trancnt As Integer
        Dim Tranrow As DataGridViewRow
        Try


            If TranDV.Count > 0 Then

                For Trancnt = 0 To TranDV.Count - 1
                    With Me.DGV_Up
                        .Rows.Add()
                        Tranrow = Me.DGV_Up.Rows(.RowCount - 1)

                        Tranrow.Cells(0).Value = TranDV(Trancnt).Item("Tran_Id").ToString
                        Tranrow.Cells(1).Value = TranslateDate(TranDV(Trancnt).Item("Tran_Date").ToString)

                        Tranrow.Cells(2).Value = CDec(TranDV(Trancnt).Item("Tran_Amount"))
                        ' Tran_AmountG sums every listed amount whatever the direction, e.g.
                        ' transfers of 200 and 50 give a total of 250.
                        Tran_AmountG += CDec(TranDV(Trancnt).Item("Tran_Amount"))

                        'find the acount name
                        rowcnt = ADV.Find(TranDV(Trancnt).Item("Tran_FromAccount").ToString)
                        If rowcnt > -1 Then
                            Tranrow.Cells(3).Value = ADV(rowcnt).Item("Acc_Name").ToString
                        End If

                        'find the acount name
                        rowcnt = ADV.Find(TranDV(Trancnt).Item("Tran_ToAccount").ToString)
                        If rowcnt > -1 Then
                            Tranrow.Cells(4).Value = ADV(rowcnt).Item("Acc_Name").ToString
                        End If

                        Tranrow.Cells(5).Value = TranDV(Trancnt).Item("Tran_Memo").ToString
                        Tranrow = Nothing

                    End With

                Next Trancnt
            End If
        Catch ex As Exception
            ' On error the rows added so far remain and the total covers only them; the views are
            ' disposed afterwards either way.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCHC" & vbCrLf & ex.Message, vbCritical, "ALVERO RentalGuy Message")
        Finally
        End Try

        'Free the memory
        TranDV.Dispose()
        ADV.Dispose()

        With Me.DGV_Up
            .Columns(0).Visible = True
            .Columns(0).HeaderText = AccountTransfer.lblNumberTitle.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(0).Width = 110

            .Columns(1).Visible = True
            .Columns(1).HeaderText = AccountTransfer.LblDateTitle.Text
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(1).Width = 80

            .Columns(2).Visible = True
            .Columns(2).HeaderText = AccountTransfer.lblAmountTitle.Text
            .Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).Width = 100

            .Columns(3).Visible = True
            .Columns(3).HeaderText = AccountTransfer.LblFromAccount.Text
            .Columns(3).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(4).Visible = True
            .Columns(4).HeaderText = AccountTransfer.LblToAccount.Text
            .Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(5).Visible = True
            .Columns(5).HeaderText = AccountTransfer.lblmemoTitle.Text
            .Columns(5).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(5).Width = 100

            ' Columns 6 to 8 are not used by this listing and are hidden.
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False

        End With

        'Generate Total Amount
        With Me.DGV_Total
            ' The totals layout differs from the payment list: four columns, with the sum in the
            ' third.
            .Columns.Clear()

            'Set the Datagrid Control number
            .Columns.Add("ColumnsTotal", "")
            .Columns.Add("ColumnsEmpty", "")
            .Columns.Add("ColumnsTran_Amount", "")
            .Columns.Add("ColumnsEmpty2", "")

            .Rows.Add()
            'Set Description
            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsEmpty").Value = ""
            .Rows(0).Cells("ColumnsEmpty").Tag = ""

            'Sum the total amount
            .Rows(0).Cells("ColumnsTran_Amount").Value = FormatNumber(Tran_AmountG, DecimalsInt)
            ' FormatNumber rounds to DecimalsInt places for display; Tag prefixes the currency
            ' title read from the first row of table S, so that table needs at least one row or
            ' this line throws outside the Try.
            .Rows(0).Cells("ColumnsTran_Amount").Tag = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & FormatNumber(Tran_AmountG, DecimalsInt)
            .Rows(0).Cells("ColumnsEmpty2").Value = ""
            .Rows(0).Cells("ColumnsEmpty2").Tag = ""
        End With

        ' As in the payment list, the width handler runs once before the totals grid is made
        ' visible.
        DGV_Up_ColumnWidthChanged(Me.DGV_Up, Nothing)
        Me.DGV_Total.Visible = True

        MDI_Main.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Lists house inspections in the date range, newest first, optionally for one house, showing
    ''' id, date, inspector, house name and comment. ManagerId follows the houses' MG_Id the same
    ''' way the payment list follows property managers.
    ''' </summary>
    Private Sub FillinCell_HouseInspection()
        'Fill in the dataset table
        Dim SQL As String
        Dim HIDV As DataView
        Dim HDV As DataView
        Dim rowcnt As Integer
        Dim HICnt As Integer
        Dim HIRow As DataGridViewRow

        System.Windows.Forms.Application.DoEvents()
        MDI_Main.Cursor = Cursors.WaitCursor
        ManagerId = ""

        'Empty the rowdata
        Me.DGV_Up.Rows.Clear()

        With Me.DGV_Up
            'Setting the valued type for the ColumnA
            .Columns(0).ValueType = Type.GetType("System.String")
            .Columns(1).ValueType = Type.GetType("System.DateTime")
            .Columns(2).ValueType = Type.GetType("System.String")
            .Columns(3).ValueType = Type.GetType("System.String")
            .Columns(4).ValueType = Type.GetType("System.String")
        End With

        SQL = ""
        If Format(DateTimeFrom.Value, "yyyy\/MM\/dd") = Format(DateTimeTo.Value, "yyyy\/MM\/dd") Then
            SQL = "CheckDay='" & Format(DateTimeFrom.Value, "yyyy\/MM\/dd") & "'"
        Else
            SQL = "(CheckDay>='" & Format(DateTimeFrom.Value, "yyyy\/MM\/dd") & "' " & _
                    "and CheckDay<='" & Format(DateTimeTo.Value, "yyyy\/MM\/dd") & "')"
        End If
        ' Filtering is by House_Id alone: a selected id other than "-A-", or the typed text with
        ' quotes doubled when nothing is selected.
        If Me.ComboCon1.SelectedIndex >= 0 Then
            If Con1Id(Me.ComboCon1.SelectedIndex) <> "-A-" Then
                SQL = SQL & " and House_Id='" & Con1Id(Me.ComboCon1.SelectedIndex) & "'"
            End If
        Else
            SQL = SQL & " and House_Id='" & Me.ComboCon1.Text.Replace("'", "''") & "'"
        End If

        HIDV = New DataView(MoudleDim.TheDataSet.Tables("HI"))
        HIDV.RowFilter = SQL
        HIDV.Sort = "CheckDay DESC"

        HDV = New DataView(MoudleDim.TheDataSet.Tables("H"))
        ' Sorting on House_Id lets Find return the house row for each inspection, or -1 when it is
        ' missing.
        HDV.Sort = "House_Id"
        rowcnt = -1
        Try
            If HIDV.Count > 0 Then

                For HICnt = 0 To HIDV.Count - 1

                    With Me.DGV_Up
                        .Rows.Add()
                        HIRow = Me.DGV_Up.Rows(.RowCount - 1)
                        HIRow.Cells(0).Value = HIDV(HICnt).Item("HI_Id").ToString
                        HIRow.Cells(1).Value = TranslateDate(HIDV(HICnt).Item("CheckDay").ToString)
                        HIRow.Cells(2).Value = HIDV(HICnt).Item("CheckPerson").ToString

                        'find the house name
                        rowcnt = HDV.Find(HIDV(HICnt).Item("House_Id").ToString)
                        If rowcnt > -1 Then
                            HIRow.Cells(3).Value = HDV(rowcnt).Item("House_Name").ToString
                        End If

                        ' Only inspections whose house is found take part in the manager check,
                        ' e.g. MG_Id values M1, M1, M2 end as "NoPrint", while a missing house
                        ' changes nothing.
                        If rowcnt > -1 Then
                            If ManagerId = "" Then
                                ManagerId = HDV(rowcnt).Item("MG_Id").ToString
                            ElseIf ManagerId <> HDV(rowcnt).Item("MG_Id").ToString Then
                                ManagerId = "NoPrint"
                            End If
                        End If

                        HIRow.Cells(4).Value = HIDV(HICnt).Item("Command").ToString
                        HIRow = Nothing
                    End With

                Next HICnt
            End If
        Catch ex As Exception
            ' A failure stops the loop and keeps the rows added so far; the views are disposed
            ' after the Try in every case.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCHC" & vbCrLf & ex.Message, vbCritical, "ALVERO RentalGuy Message")
        Finally
        End Try

        'Free the memory
        HIDV.Dispose()
        HDV.Dispose()

        With Me.DGV_Up
            .Columns(0).Visible = True
            .Columns(0).HeaderText = House_Inspection.lblNumberTitle.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(0).Width = 110

            .Columns(1).Visible = True
            .Columns(1).HeaderText = House_Inspection.LblDateTitle.Text
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(1).Width = 110

            .Columns(2).Visible = True
            .Columns(2).HeaderText = House_Inspection.LblPersonTitle.Text
            .Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).Width = 100

            .Columns(3).Visible = True
            .Columns(3).HeaderText = House_Inspection.LblPropertyNameTitle.Text
            .Columns(3).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(4).Visible = True
            .Columns(4).HeaderText = House_Inspection.TabPage3.Text
            .Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(4).Width = 100

            ' Column 5 is hidden too, since this listing fills only columns 0 to 4.
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False


        End With

        ' Inspections have no totals, so the totals grid left from an earlier listing is hidden
        ' rather than rebuilt, and the width handler is not called here.
        Me.DGV_Total.Visible = False

        MDI_Main.Cursor = Cursors.Default

    End Sub

#End Region


End Class
