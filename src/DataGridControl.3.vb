' Refreshes the report grid DGV_Up and its one-row totals grid DGV_Total for whichever screen is
' active. SearchReport first puts the two date pickers in order, then uses the active form name to
' pick one FillinCell routine. The house routines shown here all follow the same path: they clear
' the grid, set column value types, open DataViews over tables of TheDataSet, and add one grid row
' per house. They then style the columns and rebuild DGV_Total from the sums gathered during the
' loop. They share ManagerId, which ends up holding either the single manager id of the listed
' houses or "NoPrint", and they show a wait cursor on MDI_Main while they work.
Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Makes sure the From picker never holds a later date than the To picker by swapping the two
    ''' values, then runs the fill routine that matches the active form name.
    ''' </summary>
    Public Sub SearchReport()

        'check date
        If DateTimeFrom.Value > DateTimeTo.Value Then
            ' Holds the original From value so the swap loses nothing. For example, From 10 Mar
            ' and To 1 Mar become From 1 Mar and To 10 Mar.
            Dim aD As Date = DateTimeFrom.Value
            DateTimeFrom.Value = DateTimeTo.Value
            DateTimeTo.Value = aD
        End If

        Dim TheFCName As String
        TheFCName = MoudleDim.ActiveFormName

        'update the info in grid

        Select Case TheFCName
            Case "AvailableProperty"
                FillinCell_House()
            Case "HousesClose"
                FillinCell_HouseClosed()
            Case "AvailableTenant"
                FillinCell_Tenant()
            Case "TenantClose"
                FillinCell_TenantClosed()
            Case "HouseTenants"
                FillinCell_Tenant_InHouse()
            Case "HouseTenantClose"
                FillinCell_Tenant_InHouseClosed()
            Case "ReceiveExpence"
                FillinCell_ReceivedExpend()
            Case "PaymentList"
                FillinCell_PaymentList()
            Case "AccountTransfer"
                FillinCell_TransferAccount()
            Case "PropertyInspecion"
                FillinCell_HouseInspection()
        End Select

        ' Unselects the first row so the refreshed grid does not show it highlighted. The check is
        ' needed because an empty grid has no row 0.
        If DGV_Up.Rows.Count > 0 Then
            DGV_Up.Rows(0).Selected = False
        End If

    End Sub

    '========================================= Functions =================================


    '========================================= HouseAvailable ============================
    Private Sub FillinCell_House()
        ' Builds one row per open house with the house name, the tenant companies joined with " /
        ' ", the combined rental and its unit, and the net rental amount from matching receipts.
        ' It also adds up a grand rental and a grand outstanding figure for DGV_Total.
        Dim dvHouse As DataView
        Dim dvHouseR As DataView
        Dim dvREC As DataView
        Dim dvRECD As DataView
        Dim dvTenant As DataView

        Dim TTRow As DataGridViewRow
        Dim partI As Integer

        Dim RowIndex As Integer
        Dim CurrencyStr As String

        ' RentalHR sums the rentals of one house. UnitHR is its unit code: 1 to 4 are converted to
        ' daily by dividing by 7, 30, 365 or 180, and 0 marks an amount that is already daily
        ' because units were mixed.
        Dim RentalHR As Decimal

        Dim GrandTotalHR As Decimal
        ' UnitHRBefore is the unit of GrandTotalHR. A value of -1 means no house with open rooms
        ' has been added yet.
        Dim UnitHR, UnitHRBefore As Integer
        Dim OutstandingHR As Decimal
        Dim TotaloutstandingHR As Decimal
        Dim intI, intK, intT As Integer

        ' Lets pending window messages, such as repaints, run before the long fill starts.
        Application.DoEvents()
        MDI_Main.Cursor = Cursors.WaitCursor

        'set rental manager id
        ManagerId = ""

        'clear grid
        DGV_Up.Rows.Clear()

        'update grid value type
        DGV_Up.Columns(0).ValueType = GetType(System.String) 'House name
        ' These column indices must match the cell indices written in the loop. Column 3 is
        ' Decimal so that it sorts by number and not as text.
        DGV_Up.Columns(1).ValueType = GetType(System.String) 'Tenant name
        DGV_Up.Columns(2).ValueType = GetType(System.String) 'Rental
        DGV_Up.Columns(3).ValueType = GetType(System.Decimal) 'Show Out Standing
        DGV_Up.Columns(4).ValueType = GetType(System.String) 'House Id

        'set dataview
        dvHouse = New DataView(TheDataSet.Tables("H"))
        ' Lists only open houses, and House_Order gives the order of the grid rows.
        dvHouse.RowFilter = "House_CloseYN=False"
        dvHouse.Sort = "House_Order"

        dvHouseR = New DataView(TheDataSet.Tables("HR"))

        dvREC = New DataView(TheDataSet.Tables("Rec"))

        dvRECD = New DataView(TheDataSet.Tables("RecD"))

        dvTenant = New DataView(TheDataSet.Tables("T"))
        ' The view must be sorted on Ten_Id because dvTenant.Find searches the sort key.
        dvTenant.Sort = "Ten_Id"

        'initiate total
        RowIndex = -1
        GrandTotalHR = 0
        UnitHRBefore = -1
        ' Nothing assigned to a Decimal is 0, so both totals start at zero.
        TotaloutstandingHR = Nothing
        CurrencyStr = ""
        RentalHR = Nothing
        UnitHR = 0
        OutstandingHR = 0

        ' If an exception occurs, the loop stops with the rows built so far and the message below
        ' is shown. The column styling and the totals row still run afterwards, using the partial
        ' sums.
        Try

            If dvHouse.Count > 0 Then
                For intT = 0 To dvHouse.Count - 1
                    'check if rental manager exists
                    If ManagerId = "" Then
                        ' After the loop, ManagerId holds the common MG_Id when every listed house
                        ' has the same manager, "NoPrint" when the managers differ, and "" when
                        ' there are no open houses.
                        ManagerId = dvHouse(intT)("MG_Id").ToString()
                    ElseIf Not ManagerId = dvHouse(intT)("MG_Id").ToString() Then
                        ManagerId = "NoPrint"
                    End If

                    'add row
                    DGV_Up.Rows.Add()
                    TTRow = DGV_Up.Rows(DGV_Up.RowCount - 1)

                    'set house name
                    TTRow.Cells(0).Value = dvHouse(intT)("House_Name").ToString()

                    ' These values are reset for each house so that figures from the previous
                    ' house do not carry over.
                    CurrencyStr = ""
                    RentalHR = Nothing
                    UnitHR = 0

                    'set rental
                    dvHouseR.RowFilter = "(" & MakeingHouseRoomString(dvHouse(intT)("House_Id").ToString, "House_Id") & ") and HR_CloseYN=False"

                    If dvHouseR.Count > 0 Then
                        ' The house starts with the unit of its first room and keeps it as long as
                        ' every room uses the same unit.
                        UnitHR = dvHouseR(0)("HR_RentalUnit")

                        For partI = 0 To dvHouseR.Count - 1
                            ' Find returns -1 when the tenant id is not in T. In that case no
                            ' company name is added, but the room's rental is still counted.
                            RowIndex = dvTenant.Find(dvHouseR(partI)("Ten_Id").ToString())

                            If RowIndex > -1 Then
                                If CurrencyStr = "" Then
                                    CurrencyStr = dvTenant(RowIndex)("Ten_Company").ToString()
                                Else
                                    CurrencyStr = CurrencyStr & " / " & dvTenant(RowIndex)("Ten_Company").ToString()
                                End If

                            End If

                            'put rental to the row
                            If UnitHR = dvHouseR(partI)("HR_RentalUnit") Then
                                RentalHR += CDec(dvHouseR(partI)("HR_Rental"))
                            Else
                                'change past unit to daily and add current rental
                                Select Case UnitHR
                                    ' When UnitHR is already 0, no case matches, so a sum that is
                                    ' already daily is left as it is.
                                    Case 1
                                        RentalHR = Rounding45(RentalHR / 7)
                                    Case 2
                                        RentalHR = Rounding45(RentalHR / 30)
                                    Case 3
                                        RentalHR = Rounding45(RentalHR / 365)
                                    Case 4
                                        RentalHR = Rounding45(RentalHR / 180)
                                End Select

                                'tranfer current rental to daily
                                Select Case dvHouseR(partI)("HR_RentalUnit")
                                    Case 1
                                        RentalHR += Rounding45(dvHouseR(partI)("HR_Rental") / 7)
                                    Case 2
                                        RentalHR += Rounding45(dvHouseR(partI)("HR_Rental") / 30)
                                    Case 3
                                        RentalHR += Rounding45(dvHouseR(partI)("HR_Rental") / 365)
                                    Case 4
                                        RentalHR += Rounding45(dvHouseR(partI)("HR_Rental") / 180)
                                    ' A unit code outside 1 to 4 adds the raw amount without
                                    ' converting it.
                                    Case Else
                                        RentalHR += CDec(dvHouseR(partI)("HR_Rental"))
                                End Select

                                ' Setting 0 marks the sum as daily, so every later room with a
                                ' unit from 1 to 4 is converted before it is added.
                                UnitHR = 0
                            End If

                        Next

                        'set Tenant value
                        TTRow.Cells(1).Value = CurrencyStr

                        ' Applies the same unit merging at house level, and only houses with open
                        ' rooms reach this point. The first such house sets the unit. For example,
                        ' a monthly house at 3000 followed by a weekly house at 700 gives 3000/30
                        ' + 700/7 = 200 per day, with UnitHRBefore set to 0.
                        If UnitHRBefore = -1 Or UnitHRBefore = UnitHR Then
                            UnitHRBefore = UnitHR
                            GrandTotalHR += RentalHR
                        Else
                            Select Case UnitHRBefore 'previous unit
                                Case 1
                                    GrandTotalHR = Rounding45(GrandTotalHR / 7)
                                Case 2
                                    GrandTotalHR = Rounding45(GrandTotalHR / 30)
                                Case 3
                                    GrandTotalHR = Rounding45(GrandTotalHR / 365)
                                Case 4
                                    GrandTotalHR = Rounding45(GrandTotalHR / 180)
                            End Select

                            UnitHRBefore = 0

                            Select Case UnitHR 'current unit
                                Case 1
                                    GrandTotalHR += Rounding45(RentalHR / 7)
                                Case 2
                                    GrandTotalHR += Rounding45(RentalHR / 30)
                                Case 3
                                    GrandTotalHR += Rounding45(RentalHR / 365)
                                Case 4
                                    GrandTotalHR += Rounding45(RentalHR / 180)
                                Case Else
                                    GrandTotalHR += RentalHR
                            End Select
                        End If

                    End If

                    ' A house without open rooms shows a rental of 0 with unit 0.
                    TTRow.Cells(2).Value = FormatNumber(RentalHR, DecimalsInt) & " / " & UnitSimpleStr2(UnitHR)

                    'get outstanding value
                    OutstandingHR = 0

                    'check outstanding
                    dvREC.RowFilter = "(" & MakeingHouseRoomString(dvHouse(intT)("House_Id").ToString, "House_Id") & ") and Rec_Balance=0"

                    If dvREC.Count > 0 Then

                        For intI = 0 To dvREC.Count - 1
                            ' The Rec_Id value is placed in single quotes because it is compared
                            ' as a string in the filter.
                            dvRECD.RowFilter = "Rec_Id='" & dvREC(intI)("Rec_Id").ToString & "' and PP_Id='PP_Rental'"

                            If dvRECD.Count > 0 Then 'loop up total
                                For intK = 0 To dvRECD.Count - 1 'room loop for each after total

                                    If CBool(dvRECD(intK)("RD_RecOrExp")) Then
                                        OutstandingHR += CDec(dvRECD(intK)("RD_Total"))
                                    Else
                                        OutstandingHR -= CDec(dvRECD(intK)("RD_Total"))
                                    End If

                                Next
                            End If
                        Next intI
                    End If

                    'set value
                    TTRow.Cells(3).Value = OutstandingHR

                    'total oustanding
                    TotaloutstandingHR += OutstandingHR

                    'set houseid
                    TTRow.Cells(4).Value = dvHouse(intT)("House_Id").ToString()

                    TTRow = Nothing

                Next

            End If
            ' The views are released only when the loop finishes without an exception.
            dvHouseR.Dispose()
            dvREC.Dispose()
            dvRECD.Dispose()
            dvTenant.Dispose()
            dvHouse.Dispose()

        Catch ex As Exception
            ' The short code "DGC_FCH" in the message shows which routine failed.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCH" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
        End Try

        'set grid style
        With DGV_Up
            .Columns(0).Visible = True
            ' The column header text is taken from a label on the BeforeAddProperty form.
            .Columns(0).HeaderText = BeforeAddProperty.lblPropertynameTitle.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(0).Width = 100

            .Columns(1).Visible = True
            .Columns(1).HeaderText = My.Resources.FormTitle.String70
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(2).Visible = True
            .Columns(2).HeaderText = My.Resources.FormTitle.String64
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).Width = 150

            .Columns(3).Visible = True
            .Columns(3).HeaderText = My.Resources.FormTitle.String46
            .Columns(3).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(3).Width = 130

            ' The House Id stays in hidden column 4 so that each row still carries it. Columns 5
            ' to 8, used by other reports, are hidden here.
            .Columns(4).Visible = False 'House ID
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
        End With

        ' If no house had open rooms, the unit stays at -1. It is changed to 0 before the totals
        ' label is built.
        If UnitHRBefore = -1 Then
            UnitHRBefore = 0
        End If

        'update total/datagrid total
        With DGV_Total
            'clear grid
            .Rows.Clear()
            ' DGV_Total is cleared and rebuilt on every call because each report uses its own set
            ' of total columns.
            .Columns.Clear()

            'set column style
            .Columns.Add("ColumnsTotal", "")
            .Columns.Add("ColumnsEmpty", "")
            .Columns.Add("ColumnsTotalRental", "")
            .Columns.Add("ColumnsAnualRental", "")

            'set row
            .Rows.Add()

            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18

            .Rows(0).Cells("ColumnsEmpty").Value = ""
            .Rows(0).Cells("ColumnsEmpty").Tag = ""

            'add total rental
            .Rows(0).Cells("ColumnsTotalRental").Value = FormatNumber(GrandTotalHR, DecimalsInt) & " / " & UnitSimpleStr2(UnitHRBefore)
            ' Tag holds the same text as Value with the currency title from the first row of table
            ' S in front. Value shows only the number and unit.
            .Rows(0).Cells("ColumnsTotalRental").Tag = TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & FormatNumber(GrandTotalHR, DecimalsInt) & " / " & UnitSimpleStr2(UnitHRBefore)

            'Annual Rental
            .Rows(0).Cells("ColumnsAnualRental").Value = CheckNegative(TotaloutstandingHR)
            ' The cell is named for annual rental but holds the outstanding total, formatted by
            ' CheckNegative for display and by CheckNegativeWithCurrence, with the currency, for
            ' the Tag.
            .Rows(0).Cells("ColumnsAnualRental").Tag = CheckNegativeWithCurrence(TotaloutstandingHR)

        End With

        ' Calls the column-width handler directly, with Nothing as the event arguments, so that
        ' its layout work runs after the restyling.
        DGV_Up_ColumnWidthChanged(DGV_Up, Nothing)

        DGV_Total.Visible = True

        ' The cursor is restored after the totals grid is built, and this also happens when an
        ' exception was caught above.
        MDI_Main.Cursor = Cursors.Default

    End Sub
    '========================================= HouseClosed ============================
    Private Sub FillinCell_HouseClosed()
        ' Lists closed houses in House_Order order with name, sale date and sale price, and shows
        ' the sum of the sale prices in DGV_Total.
        Dim dvHouse As DataView
        Dim TTRow As DataGridViewRow
        Dim ToTalSalePrice As Decimal
        Dim intI As Integer

        Application.DoEvents()
        MDI_Main.Cursor = Cursors.WaitCursor

        'set rental manager id
        ManagerId = ""

        'clear grid
        DGV_Up.Rows.Clear()

        'update grid value type
        DGV_Up.Columns(0).ValueType = GetType(System.String) 'House name
        ' Column 1 is typed DateTime so that sale dates sort by date and not as text.
        DGV_Up.Columns(1).ValueType = GetType(System.DateTime) 'Sale date
        DGV_Up.Columns(2).ValueType = GetType(System.Decimal) 'Sale price
        DGV_Up.Columns(3).ValueType = GetType(System.String) 'House Id


        ToTalSalePrice = 0
        'set data view
        dvHouse = New DataView(TheDataSet.Tables("H"))
        ' Lists only closed houses, the opposite filter to the available-houses report.
        dvHouse.RowFilter = "House_CloseYN=True"
        dvHouse.Sort = "House_Order"


        Try

            If dvHouse.Count > 0 Then
                For intI = 0 To dvHouse.Count - 1
                    'check if rental manager exists
                    If ManagerId = "" Then
                        ' Same rule as the available report: ManagerId ends as the one shared
                        ' MG_Id, "NoPrint" when managers differ, or "" when nothing is listed.
                        ManagerId = dvHouse(intI)("MG_Id").ToString()
                    ElseIf Not ManagerId = dvHouse(intI)("MG_Id").ToString Then
                        ManagerId = "NoPrint"
                    End If

                    'add row
                    DGV_Up.Rows.Add()
                    TTRow = DGV_Up.Rows(DGV_Up.RowCount - 1)

                    'set value in column
                    TTRow.Cells(0).Value = dvHouse(intI)("House_Name").ToString()

                    ' An empty or null sale date leaves the cell blank instead of failing the
                    ' conversion.
                    If Not dvHouse(intI)("House_SaleDate").ToString = "" Then
                        TTRow.Cells(1).Value = TranslateDate(dvHouse(intI)("House_SaleDate").ToString())
                    End If

                    ' A house with no sale price gets a blank cell and adds nothing to the total.
                    If Not dvHouse(intI)("House_SalePrice").ToString = "" Then
                        TTRow.Cells(2).Value = CDec(dvHouse(intI)("House_SalePrice"))
                        ToTalSalePrice += CDec(dvHouse(intI)("House_SalePrice"))
                    End If

                    TTRow.Cells(3).Value = dvHouse(intI)("House_Id").ToString()

                    TTRow = Nothing
                Next
            End If
            ' The view is disposed only when no exception was raised in the loop.
            dvHouse.Dispose()

        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCHC" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
        End Try


        'set grid style
        With DGV_Up
            .Columns(0).Visible = True
            .Columns(0).HeaderText = BeforeAddProperty.lblPropertynameTitle.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            ' The name column fills the remaining width, while the date and price columns have
            ' fixed widths.
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(1).Visible = True
            .Columns(1).HeaderText = My.Resources.FormTitle.String9
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(1).Width = 100

            .Columns(2).Visible = True
            .Columns(2).HeaderText = My.Resources.FormTitle.String10
            .Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).Width = 130

            ' The House Id is kept in hidden column 3 for this report, and columns 4 to 8 are
            ' hidden.
            .Columns(3).Visible = False 'House ID
            .Columns(4).Visible = False
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
        End With


        'update total/datagrid total
        With DGV_Total
            'clear grid
            .Columns.Clear()

            'set column style
            .Columns.Add("ColumnsTotal", "")
            .Columns.Add("ColumnsEmpty", "")
            ' Only three total columns are used here, which matches the three visible grid columns
            ' above.
            .Columns.Add("ColumnsSalePrice", "")

            'set row
            .Rows.Add()

            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18

            .Rows(0).Cells("ColumnsEmpty").Value = ""
            .Rows(0).Cells("ColumnsEmpty").Tag = ""

            .Rows(0).Cells("ColumnsSalePrice").Value = FormatNumber(ToTalSalePrice, DecimalsInt)
            ' Tag holds the total with the currency title from table S in front. Value holds the
            ' formatted number only.
            .Rows(0).Cells("ColumnsSalePrice").Tag = TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & FormatNumber(ToTalSalePrice, DecimalsInt)
        End With

        ' Runs the column-width handler again so that the layout is applied to the new set of
        ' columns.
        DGV_Up_ColumnWidthChanged(DGV_Up, Nothing)

        DGV_Total.Visible = True

        MDI_Main.Cursor = Cursors.Default

    End Sub
End Class
