' Fills the shared upper grid DGV_Up with the tenants renting a house or its rooms, read from the
' in-memory TheDataSet tables, and for open rentals also fills the summary grid DGV_Total. Both
' routines clear DGV_Up and set its column value types. They then walk rental rows from table HR,
' match each one to its tenant in table T through a Ten_Id-sorted view, and finally set headers,
' widths and visibility. Along the way they set the shared ManagerId field to the single manager
' found, or to "NoPrint" when the listed rows disagree. The open-rental routine folds every rent
' into one total shown in DGV_Total; the closed-rental routine hides that grid.
Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

#Region "FillinCell"
    ''' <summary>
    ''' Lists open rentals (HR_CloseYN False), first those attached to the house itself and then
    ''' those of each room in Room_Order, and sums their rents into DGV_Total. tmpUnit starts at -1,
    ''' meaning no rent has been seen yet. tmpAmount, tmpUnit and ManagerId carry over from the
    ''' house pass into the room pass.
    ''' </summary>
    Private Sub FillinCell_Tenant_InHouse()
        ' Lets pending window messages run before the wait cursor is shown and the grid is
        ' rebuilt.
        System.Windows.Forms.Application.DoEvents()
        MDI_Main.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim I As Integer
        Dim M As Integer
        Dim J As Integer
        Dim K As Integer

        Dim StartDate As Date
        Dim ViewJ As DataView
        Dim Row As DataGridViewRow

        Dim tmpAmount As Decimal = 0
        Dim tmpUnit As Integer = -1

        ' Reset so that the first matched rental sets the manager; it stays empty if no rental
        ' matches a tenant.
        ManagerId = ""
        DGV_Up.Rows.Clear()
        ' Cells here hold preformatted text, including the dates, so any sorting on these columns
        ' compares strings.
        DGV_Up.Columns.Item(0).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(1).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(2).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(3).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(4).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(5).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(6).ValueType = System.Type.GetType("System.String")
        Dim ViewT As DataView
        ' Sorted on Ten_Id so that Find can locate a tenant by key; Find returns -1 when there is
        ' none.
        ViewT = New DataView(MoudleDim.TheDataSet.Tables("T"))
        ViewT.Sort = "Ten_Id"
        J = -1
        ViewJ = New DataView(MoudleDim.TheDataSet.Tables("HR"))
        ' First pass: rentals whose House_Id is the searched house itself, skipping closed ones.
        ViewJ.RowFilter = "House_Id='" & SearchId & "' and HR_CloseYN=False"
        Dim view As DataView = Nothing
        Try
            If ViewJ.Count > 0 Then
                For I = 0 To ViewJ.Count - 1
                    J = ViewT.Find(ViewJ.Item(I)("Ten_Id").ToString)
                    ' Rentals whose tenant is missing from T are skipped entirely: they add no
                    ' grid row, nothing to the total and have no effect on ManagerId.
                    If J > -1 Then
                        ' The first match records its manager. Any later row with a different
                        ' manager turns the value into "NoPrint", which then differs from every
                        ' real id, so it stays for the rest of the fill.
                        If ManagerId = "" Then
                            ManagerId = ModuleFunction.FindingRentalHouseRoomManagerId(ViewJ.Item(I)("House_Id").ToString)
                        Else
                            If ManagerId <> ModuleFunction.FindingRentalHouseRoomManagerId(ViewJ.Item(I)("House_Id").ToString) Then
                                ManagerId = "NoPrint"
                            End If
                        End If

                        DGV_Up.Rows.Add()
                        Row = DGV_Up.Rows.Item(DGV_Up.RowCount - 1)
                        Row.Cells(0).Value = ViewT.Item(J).Item("Ten_Company").ToString
                        Row.Cells(1).Value = FindingRentalHouseRoomName(ViewJ.Item(I)("House_Id").ToString)
                        ' With no recorded payment, the period starts at HR_Date and the paid-to
                        ' column is left blank. Otherwise the period starts at HR_LastPaymentDate
                        ' and the paid-to column shows the day before it; a last payment on the
                        ' 1st of a month shows the last day of the previous month.
                        If ViewJ.Item(I)("HR_LastPaymentDate").ToString = "" Then
                            StartDate = TranslateDate(ViewJ.Item(I)("HR_Date").ToString)
                            Row.Cells(2).Value = ""
                        Else
                            StartDate = TranslateDate(ViewJ.Item(I)("HR_LastPaymentDate").ToString)
                            ' When the configured format is yyyy/MM/dd, the slashes are escaped so
                            ' that Format writes literal slashes rather than the culture's date
                            ' separator; any other format string is used as stored.
                            Row.Cells(2).Value = Format(TranslateDate(ViewJ.Item(I)("HR_LastPaymentDate").ToString).AddDays(-1), IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                        End If
                        ' DateCountingRule picks findingEndDate0 or findingEndDate1 for the period
                        ' end, from the start date, the rental unit and HR_payment converted with
                        ' CInt. Any other rule value leaves the period cell empty.
                        Select Case MoudleDim.TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                            Case 0
                                Row.Cells(3).Value = Format(StartDate, IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(findingEndDate0(StartDate, CInt(ViewJ.Item(I)("HR_RentalUnit")), CInt(CDec(ViewJ.Item(I)("HR_payment")))), IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                            Case 1
                                Row.Cells(3).Value = Format(StartDate, IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(findingEndDate1(StartDate, CInt(ViewJ.Item(I)("HR_RentalUnit")), CInt(CDec(ViewJ.Item(I)("HR_payment")))), IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                        End Select
                        ' Shows the rent with DecimalsInt decimals, followed by the short text for
                        ' its unit.
                        Row.Cells(4).Value = FormatNumber(CDec(ViewJ.Item(I)("HR_Rental")), DecimalsInt) & " / " & MoudleDim.UnitSimpleStr2(CInt(ViewJ.Item(I)("HR_RentalUnit")))
                        ' While every rent so far shares one unit, rents add up unchanged in that
                        ' unit. The first mismatch converts the running total to unit 0 by
                        ' dividing it by 7, 30, 365 or 180 for units 1 to 4, then adds the current
                        ' rent converted the same way. Example: 3000 and 1500 in unit 2, then 70
                        ' in unit 1, gives 4500, then Rounding45(4500 / 30) = 150, plus
                        ' Rounding45(70 / 7) = 10, for a total of 160 in unit 0.
                        If tmpUnit = -1 Or tmpUnit = CInt(ViewJ.Item(I)("HR_RentalUnit")) Then

                            tmpUnit = CInt(ViewJ.Item(I)("HR_RentalUnit"))
                            tmpAmount = tmpAmount + CType(ViewJ.Item(I)("HR_Rental"), Decimal)
                        Else
                            Select Case tmpUnit
                                Case 1
                                    tmpAmount = Rounding45(tmpAmount / 7)
                                Case 2
                                    tmpAmount = Rounding45(tmpAmount / 30)
                                Case 3
                                    tmpAmount = Rounding45(tmpAmount / 365)
                                Case 4
                                    tmpAmount = Rounding45(tmpAmount / 180)
                            End Select
                            ' Once tmpUnit is 0 the total stays in unit 0. A later unit-0 rent
                            ' takes the matching branch above and is added as is. A rent in any
                            ' other unit reaches the Select on tmpUnit with no matching case, so
                            ' the total is not divided again, and only the new rent is converted.
                            tmpUnit = 0
                            Select Case CInt(ViewJ.Item(I)("HR_RentalUnit"))
                                Case 0
                                    tmpAmount = tmpAmount + CType(ViewJ.Item(I)("HR_Rental"), Decimal)
                                Case 1
                                    tmpAmount = tmpAmount + Rounding45(CType(ViewJ.Item(I)("HR_Rental"), Decimal) / 7)
                                Case 2
                                    tmpAmount = tmpAmount + Rounding45(CType(ViewJ.Item(I)("HR_Rental"), Decimal) / 30)
                                Case 3
                                    tmpAmount = tmpAmount + Rounding45(CType(ViewJ.Item(I)("HR_Rental"), Decimal) / 365)
                                Case 4
                                    tmpAmount = tmpAmount + Rounding45(CType(ViewJ.Item(I)("HR_Rental"), Decimal) / 180)
                                ' Unit values outside 0 to 4 add nothing to the total once the
                                ' units are mixed.
                                Case Else
                            End Select
                        End If
                        ' Hidden key columns: the tenant id goes in column 5 and the rental id in
                        ' column 6. The closed-rental layout puts these in columns 4 and 5
                        ' instead.
                        Row.Cells(5).Value = ViewT.Item(J).Item("Ten_Id").ToString
                        Row.Cells(6).Value = ViewJ.Item(I)("HR_Id").ToString
                        Row = Nothing
                    End If
                Next
            End If

            '--------------
            view = New DataView(MoudleDim.TheDataSet.Tables("R"))
            ' Second pass: the house's rooms from table R, in Room_Order, each listed the same way
            ' as in the house pass.
            view.RowFilter = "House_Id='" & SearchId & "'"
            view.Sort = "Room_Order"
            If view.Count > 0 Then
                For M = 0 To view.Count - 1
                    ' Rentals of a room carry the room's Room_Id in their House_Id field. The same
                    ' ViewJ is refiltered for each room, which replaces the house-pass filter.
                    ViewJ.RowFilter = "House_Id='" & view.Item(M)("Room_Id").ToString & "' and HR_CloseYN=False"
                    If ViewJ.Count > 0 Then
                        For K = 0 To ViewJ.Count - 1
                            J = ViewT.Find(ViewJ.Item(K)("Ten_Id").ToString)
                            If J > -1 Then
                                If ManagerId = "" Then
                                    ManagerId = ModuleFunction.FindingRentalHouseRoomManagerId(ViewJ.Item(K)("House_Id").ToString)
                                Else
                                    If ManagerId <> ModuleFunction.FindingRentalHouseRoomManagerId(ViewJ.Item(K)("House_Id").ToString) Then
                                        ManagerId = "NoPrint"
                                    End If
                                End If
                                DGV_Up.Rows.Add()
                                Row = DGV_Up.Rows.Item(DGV_Up.RowCount - 1)
                                Row.Cells(0).Value = ViewT.Item(J).Item("Ten_Company").ToString
                                Row.Cells(1).Value = FindingRentalHouseRoomName(ViewJ.Item(K)("House_Id").ToString)
                                If ViewJ.Item(K)("HR_LastPaymentDate").ToString = "" Then
                                    StartDate = TranslateDate(ViewJ.Item(K)("HR_Date").ToString)
                                    Row.Cells(2).Value = ""
                                Else
                                    StartDate = TranslateDate(ViewJ.Item(K)("HR_LastPaymentDate").ToString)
                                    Row.Cells(2).Value = Format(TranslateDate(ViewJ.Item(K)("HR_LastPaymentDate").ToString).AddDays(-1), IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                                End If
                                Select Case MoudleDim.TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                                    Case 0
                                        Row.Cells(3).Value = Format(StartDate, IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(findingEndDate0(StartDate, CInt(ViewJ.Item(K)("HR_RentalUnit")), CInt(CDec(ViewJ.Item(K)("HR_payment")))), IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                                    Case 1
                                        Row.Cells(3).Value = Format(StartDate, IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(findingEndDate1(StartDate, CInt(ViewJ.Item(K)("HR_RentalUnit")), CInt(CDec(ViewJ.Item(K)("HR_payment")))), IIf(MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", MoudleDim.TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                                End Select
                                Row.Cells(4).Value = FormatNumber(CDec(ViewJ.Item(K)("HR_Rental")), DecimalsInt) & " / " & MoudleDim.UnitSimpleStr2(CInt(ViewJ.Item(K)("HR_RentalUnit")))
                                ' Continues the running total and unit from the house pass. A unit
                                ' mismatch between a house rental and a room rental therefore also
                                ' switches the total to unit 0.
                                If tmpUnit = -1 Or tmpUnit = CInt(ViewJ.Item(K)("HR_RentalUnit")) Then
                                    tmpUnit = CInt(ViewJ.Item(K)("HR_RentalUnit"))
                                    tmpAmount = tmpAmount + CType(ViewJ.Item(K)("HR_Rental"), Decimal)
                                Else
                                    Select Case tmpUnit
                                        Case 1
                                            tmpAmount = Rounding45(tmpAmount / 7)
                                        Case 2
                                            tmpAmount = Rounding45(tmpAmount / 30)
                                        Case 3
                                            tmpAmount = Rounding45(tmpAmount / 365)
                                        Case 4
                                            tmpAmount = Rounding45(tmpAmount / 180)
                                    End Select
                                    tmpUnit = 0
                                    Select Case CInt(ViewJ.Item(K)("HR_RentalUnit"))
                                        Case 0
                                            tmpAmount = tmpAmount + CType(ViewJ.Item(K)("HR_Rental"), Decimal)
                                        Case 1
                                            tmpAmount = tmpAmount + Rounding45(CType(ViewJ.Item(K)("HR_Rental"), Decimal) / 7)
                                        Case 2
                                            tmpAmount = tmpAmount + Rounding45(CType(ViewJ.Item(K)("HR_Rental"), Decimal) / 30)
                                        Case 3
                                            tmpAmount = tmpAmount + Rounding45(CType(ViewJ.Item(K)("HR_Rental"), Decimal) / 365)
                                        Case 4
                                            tmpAmount = tmpAmount + Rounding45(CType(ViewJ.Item(K)("HR_Rental"), Decimal) / 180)
                                        Case Else
                                    End Select
                                End If
                                Row.Cells(5).Value = ViewT.Item(J).Item("Ten_Id").ToString
                                Row.Cells(6).Value = ViewJ.Item(K)("HR_Id").ToString
                                Row = Nothing
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            ' A failure in either pass shows the message with the DGC_FCTIH tag and keeps the rows
            ' already added; the layout and total below still run.
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "DGC_FCTIH" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' view is created only after the first pass finishes, so it may still be Nothing here.
            If view IsNot Nothing Then view.Dispose()
            ViewT.Dispose()
            ViewJ.Dispose()
        End Try

        ' Columns 0 to 4 are shown. The name and house columns sort automatically, while the date
        ' and rent text columns cannot be sorted. Columns 5 to 8 stay hidden, and this routine
        ' leaves columns 7 and 8 unfilled.
        With DGV_Up
            .Columns.Item(0).Visible = True
            .Columns.Item(0).HeaderText = BeforeAddTenant.LblTenantNameTitle.Text
            .Columns.Item(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns.Item(0).Width = 130

            .Columns.Item(1).Visible = True
            .Columns.Item(1).HeaderText = Rental_Detail.LblTitleHouse.Text
            .Columns.Item(1).SortMode = DataGridViewColumnSortMode.Automatic
            ' The house column takes up whatever width the fixed-width columns leave.
            .Columns.Item(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns.Item(2).Visible = True
            .Columns.Item(2).HeaderText = My.Resources.FormTitle.String13
            .Columns.Item(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns.Item(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns.Item(2).Width = 100

            .Columns.Item(3).Visible = True
            .Columns.Item(3).HeaderText = My.Resources.FormTitle.String27
            .Columns.Item(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns.Item(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns.Item(3).Width = 150

            .Columns.Item(4).Visible = True
            .Columns.Item(4).HeaderText = Rental_Detail.LblTitleRental.Text
            .Columns.Item(4).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns.Item(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns.Item(4).Width = 120

            .Columns.Item(5).Visible = False
            .Columns.Item(6).Visible = False
            .Columns.Item(7).Visible = False
            .Columns.Item(8).Visible = False
        End With
        ' When no rental matched, tmpUnit is still -1. It becomes 0 so that the total line reads
        ' zero in unit 0.
        If tmpUnit = -1 Then
            tmpUnit = 0
        End If
        With DGV_Total
            ' The total grid is rebuilt on every fill, with one row of three columns.
            .Columns.Clear()
            .Columns.Add("ColumnsTotal", "")
            .Columns.Add("ColumnsEmpty1", "")
            .Columns.Add("ColumnsAmount", "")
            .Rows.Add()
            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsEmpty1").Value = ""
            .Rows(0).Cells("ColumnsEmpty1").Tag = ""
            ' Value holds the displayed total; Tag holds the same text prefixed with the
            ' configured currency title.
            .Rows(0).Cells("ColumnsAmount").Value = FormatNumber(tmpAmount, DecimalsInt) & " / " & MoudleDim.UnitSimpleStr2(tmpUnit)
            .Rows(0).Cells("ColumnsAmount").Tag = MoudleDim.TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & FormatNumber(tmpAmount, DecimalsInt) & " / " & MoudleDim.UnitSimpleStr2(tmpUnit)
        End With
        ' Calls the column-width handler directly, with no event arguments, once the widths above
        ' are final.
        Call DGV_Up_ColumnWidthChanged(DGV_Up, Nothing)
        DGV_Total.Visible = True
        MDI_Main.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists closed rentals (HR_CloseYN True) whose House_Id matches the filter expression that
    ''' MakeingHouseRoomString builds from SearchId. Each row shows the start and stop dates and
    ''' whether the tenant record itself is closed. No total is computed.
    ''' </summary>
    Private Sub FillinCell_Tenant_InHouseClosed()
        System.Windows.Forms.Application.DoEvents()
        MDI_Main.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim I As Integer
        Dim J As Integer
        Dim Row As DataGridViewRow

        ManagerId = ""
        DGV_Up.Rows.Clear()
        DGV_Up.Columns.Item(0).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(1).ValueType = System.Type.GetType("System.String")
        ' The start and stop columns hold DateTime values, so their automatic sort is
        ' chronological rather than by text.
        DGV_Up.Columns.Item(2).ValueType = System.Type.GetType("System.DateTime")
        DGV_Up.Columns.Item(3).ValueType = System.Type.GetType("System.DateTime")
        DGV_Up.Columns.Item(4).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(5).ValueType = System.Type.GetType("System.String")
        DGV_Up.Columns.Item(6).ValueType = System.Type.GetType("System.String")
        Dim ViewJ As DataView
        ViewJ = New DataView(MoudleDim.TheDataSet.Tables("HR"))
        ' The helper's expression is wrapped in parentheses so that the trailing "and" condition
        ' applies to all of it.
        ViewJ.RowFilter = "(" & ModuleFunction.MakeingHouseRoomString(SearchId, "House_Id") & ") and HR_CloseYN=True"
        ' Sorting on Ten_Id keeps each tenant's closed rentals next to one another in the grid.
        ViewJ.Sort = "Ten_Id"
        Dim ViewT As DataView
        ViewT = New DataView(MoudleDim.TheDataSet.Tables("T"))
        ViewT.Sort = "Ten_Id"
        J = -1
        Try
            If ViewJ.Count > 0 Then
                For I = 0 To ViewJ.Count - 1
                    J = ViewT.Find(ViewJ.Item(I)("Ten_Id").ToString)
                    ' Rentals whose tenant is not found in T are skipped and do not affect
                    ' ManagerId.
                    If J > -1 Then
                        If ManagerId = "" Then
                            ManagerId = ModuleFunction.FindingRentalHouseRoomManagerId(ViewJ.Item(I)("House_Id").ToString)
                        Else
                            If ManagerId <> ModuleFunction.FindingRentalHouseRoomManagerId(ViewJ.Item(I)("House_Id").ToString) Then
                                ManagerId = "NoPrint"
                            End If
                        End If
                        DGV_Up.Rows.Add()
                        Row = DGV_Up.Rows.Item(DGV_Up.RowCount - 1)
                        Row.Cells(0).Value = ViewT.Item(J).Item("Ten_Company").ToString
                        Row.Cells(1).Value = FindingRentalHouseRoomName(ViewJ.Item(I)("House_Id").ToString)
                        ' Dates are stored as DateTime values rather than formatted text, matching
                        ' the column types set above.
                        Row.Cells(2).Value = TranslateDate(ViewJ.Item(I)("HR_Date").ToString)
                        Row.Cells(3).Value = TranslateDate(ViewJ.Item(I)("HR_StopDate").ToString)
                        ' The layout differs from the open list: the tenant id is in column 4, the
                        ' rental id in column 5, and column 6 holds the tenant's status text.
                        Row.Cells(4).Value = ViewT.Item(J).Item("Ten_Id").ToString
                        Row.Cells(5).Value = ViewJ.Item(I)("HR_Id").ToString
                        ' The status reflects the tenant record's Ten_CloseYn, not the rental,
                        ' which is always closed in this list.
                        If CType(ViewT.Item(J).Item("Ten_CloseYn"), Boolean) Then
                            Row.Cells(6).Value = "Closed"
                        Else
                            Row.Cells(6).Value = "Useing"
                        End If

                        Row = Nothing
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are reported with the DGC_FCTIHC tag. Rows added before the failure stay, and
            ' the layout below still runs.
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "DGC_FCTIHC" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ViewT.Dispose()
            ViewJ.Dispose()
        End Try
        With DGV_Up
            .Columns.Item(0).Visible = True
            .Columns.Item(0).HeaderText = BeforeAddTenant.LblTenantNameTitle.Text
            .Columns.Item(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns.Item(0).Width = 130

            .Columns.Item(1).Visible = True
            .Columns.Item(1).HeaderText = Rental_Detail.LblTitleHouse.Text
            .Columns.Item(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns.Item(2).Visible = True
            .Columns.Item(2).HeaderText = Rental_Detail.LblTiteStartDate.Text
            .Columns.Item(2).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns.Item(2).Width = 130

            .Columns.Item(3).Visible = True
            .Columns.Item(3).HeaderText = Rental_Detail.LblTiteEndDate.Text
            .Columns.Item(3).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns.Item(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns.Item(3).Width = 130

            ' Only columns 0 to 3 are shown here; the ids and the status text stay hidden.
            .Columns.Item(4).Visible = False
            .Columns.Item(5).Visible = False
            .Columns.Item(6).Visible = False
            .Columns.Item(7).Visible = False
            .Columns.Item(8).Visible = False
        End With
        ' The total row belongs to the open-rental list only, so it is hidden for this list.
        DGV_Total.Visible = False
        MDI_Main.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

End Class
