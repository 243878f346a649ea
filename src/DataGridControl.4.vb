' Two routines fill the DGV_Up grid with tenants and rebuild DGV_Total as a single totals row: one
' routine shows active tenants and the other shows closed ones. Each routine walks the tenant
' table "T" through a DataView and re-filters the "HR", "Rec" and "RecD" views for each tenant.
' House records give the joined house names (and, for active tenants, a combined rental price),
' and PP_Rental receipt details are summed with signs into that tenant's rental total. Both
' routines reset the shared ManagerId field and recompute it across every listed house. After
' filling, they set the column headers and visibility, build the totals grid, call
' DGV_Up_ColumnWidthChanged, and restore the MDI_Main cursor.
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports Microsoft.Office.Interop


Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Lists tenants whose Ten_CloseYn is false. For each one it shows the joined names of its open
    ''' houses, the combined rental price with its unit, and the signed sum of its fully paid
    ''' PP_Rental receipts; DGV_Total then shows the sums across all tenants.
    ''' </summary>
    Private Sub FillinCell_Tenant()
        'Fill in cell，包括底下的統計
        '顯示使用中的承租人

        Application.DoEvents()
        ' The wait cursor is reset at the end of the method, after the Try block. Because the
        ' Catch swallows errors, the reset also runs when filling fails.
        MDI_Main.Cursor = Cursors.WaitCursor
        ' ManagerId is cleared once here, not per tenant. After the loop it holds the first
        ' manager id found, or "NoPrint" once any two houses of any listed tenants give different
        ' manager ids.
        ManagerId = ""

        With DGV_Up
            .Rows.Clear()
            ' Column 3 receives the Decimal rental totals. Column 4 receives Ten_Id as text and is
            ' hidden further down.
            .Columns(0).ValueType = GetType(System.String) '避免輸入資料時出現「加入數字」的訊息窗
            .Columns(1).ValueType = GetType(System.String)
            .Columns(2).ValueType = GetType(System.String)
            .Columns(3).ValueType = GetType(System.Decimal)
            .Columns(4).ValueType = GetType(System.String)
        End With


        Dim iRows As Integer
        Dim iHouseRows As Integer
        Dim iRecRows As Integer
        Dim iRecDRows As Integer
        ' Only active tenants are listed, in Ten_Order order.
        Dim ASK_Ten As New DataView(TheDataSet.Tables(("T")))
        ASK_Ten.RowFilter = "Ten_CloseYn=false"
        ASK_Ten.Sort = "Ten_Order"
        Dim ASK_Room As New DataView(TheDataSet.Tables(("R")))
        ASK_Room.Sort = "Room_Id"
        ' -1 means no tenant with open houses has been summed yet. Otherwise this holds the unit
        ' of iRentalBefTotal, and it drops to 0 once tenants with different units are mixed.
        Dim iRoomBef As Integer = -1

        Dim ASK_House As New DataView(TheDataSet.Tables(("HR")))
        Dim ASK_Rec As New DataView(TheDataSet.Tables(("Rec")))
        Dim ASK_RecD As New DataView(TheDataSet.Tables(("RecD")))
        Dim iRentalBefTotal As Decimal = 0
        Dim iRentalSubTotal As Integer = -1

        Dim iHouseAdd As String = ""
        Dim iHouseNewTotal As Decimal = 0
        Dim iUnitBef As Integer = 0
        Dim iRecTotal As Decimal = 0

        Dim iGrandTotal As Decimal = 0

        Try
            If ASK_Ten.Count > 0 Then

                For iRows = 0 To ASK_Ten.Count - 1
                    DGV_Up.Rows.Add()
                    With DGV_Up.Rows(DGV_Up.RowCount - 1)
                        .Cells(0).Value = ASK_Ten(iRows).Item("Ten_Company").ToString
                        .Cells(4).Value = ASK_Ten(iRows).Item("Ten_Id").ToString

                        iHouseAdd = ""
                        iHouseNewTotal = 0
                        iUnitBef = 0

                        ' Takes only this tenant's houses that are not closed.
                        ASK_House.Rowfilter = "Ten_Id='" & ASK_Ten(iRows).Item("Ten_Id").ToString & "' and HR_CloseYN=False"

                        If ASK_House.Count > 0 Then
                            ' The running unit starts as the first house's unit, so that house's
                            ' rental is added unchanged below.
                            iUnitBef = ASK_House(0).Item("HR_RentalUnit")

                            For iHouseRows = 0 To ASK_House.Count - 1
                                ' Each house's manager id is compared with the one already held. A
                                ' single mismatch sets "NoPrint", which can never equal a later
                                ' id, so it stays "NoPrint" for the rest of the listing.
                                If ManagerId = "" Then
                                    ManagerId = FindingRentalHouseRoomManagerId(ASK_House(iHouseRows).Item("House_Id").ToString)
                                ElseIf ManagerId = FindingRentalHouseRoomManagerId(ASK_House(iHouseRows).Item("House_Id").ToString) Then '都是第一個出租人
                                Else
                                    ManagerId = "NoPrint"
                                End If


                                ' House names are joined in view order, separated by " / ".
                                If iHouseAdd = "" Then
                                    iHouseAdd = FindingRentalHouseRoomName(ASK_House(iHouseRows).Item("House_Id").ToString)
                                Else
                                    iHouseAdd = iHouseAdd & " / " & FindingRentalHouseRoomName(ASK_House(iHouseRows).Item("House_Id").ToString)
                                End If
                                '這裡開始計算單價
                                If iUnitBef = ASK_House(iHouseRows).Item("HR_RentalUnit") Then
                                    ' While every house so far shares one unit, the rentals are
                                    ' simply added in that unit.
                                    iHouseNewTotal = iHouseNewTotal + CDec(ASK_House(iHouseRows).Item("HR_Rental"))
                                Else
                                    ' When the units differ, the accumulated total is divided by
                                    ' the divisor for its unit code (1→7, 2→30, 3→365, 4→180) and
                                    ' the new house is converted the same way. The result is then
                                    ' tagged unit 0. Example: house A has unit 2 and rental 3000,
                                    ' and house B has unit 1 and rental 700. The total becomes
                                    ' Rounding45(3000/30)=100, then 100+Rounding45(700/7)=200,
                                    ' with unit 0.
                                    Select Case iUnitBef
                                        Case Is = 1
                                            iHouseNewTotal = Rounding45(iHouseNewTotal / 7)
                                        Case Is = 2
                                            iHouseNewTotal = Rounding45(iHouseNewTotal / 30)
                                        Case Is = 3
                                            iHouseNewTotal = Rounding45(iHouseNewTotal / 365)
                                        Case Is = 4
                                            iHouseNewTotal = Rounding45(iHouseNewTotal / 180)

                                    End Select
                                    Select Case CInt(ASK_House(iHouseRows).Item("HR_RentalUnit"))
                                        Case Is = 0
                                            iHouseNewTotal = iHouseNewTotal + CDec(ASK_House(iHouseRows).Item("HR_Rental"))
                                        Case Is = 1
                                            iHouseNewTotal = iHouseNewTotal + Rounding45(CDec(ASK_House(iHouseRows).Item("HR_Rental")) / 7)
                                        Case Is = 2
                                            iHouseNewTotal = iHouseNewTotal + Rounding45(CDec(ASK_House(iHouseRows).Item("HR_Rental")) / 30)
                                        Case Is = 3
                                            iHouseNewTotal = iHouseNewTotal + Rounding45(CDec(ASK_House(iHouseRows).Item("HR_Rental")) / 365)
                                        Case Is = 4
                                            iHouseNewTotal = iHouseNewTotal + Rounding45(CDec(ASK_House(iHouseRows).Item("HR_Rental")) / 180)
                                    End Select
                                    ' With the unit now 0, a later unit-0 house takes the equal
                                    ' branch above and is added as is. Any other unit reaches the
                                    ' Select with case 0 unmatched, so the total is left alone and
                                    ' only the new rental is converted.
                                    iUnitBef = 0
                                End If

                            Next
                            .Cells(1).Value = iHouseAdd '組合完了，一個WHILE迴圈下來，RoomName就出來了
                            ' The cross-tenant total uses the same scheme at tenant level: the
                            ' first tenant's unit is adopted, equal units are added, and a
                            ' mismatch converts both sides and switches to unit 0. Tenants with no
                            ' open houses skip this block.
                            If iRoomBef = -1 Or iRoomBef = iUnitBef Then '先列命令如果是-1的話，就只要抓第一筆的單位就行囉，後面的都不執行
                                iRoomBef = iUnitBef
                                iRentalBefTotal = iRentalBefTotal + iHouseNewTotal
                            Else
                                Select Case iRoomBef
                                    Case Is = 1
                                        iRentalBefTotal = Rounding45(iRentalBefTotal / 7)
                                    Case Is = 2
                                        iRentalBefTotal = Rounding45(iRentalBefTotal / 30)
                                    Case Is = 3
                                        iRentalBefTotal = Rounding45(iRentalBefTotal / 365)
                                    Case Is = 4
                                        iRentalBefTotal = Rounding45(iRentalBefTotal / 180)
                                End Select
                                iRoomBef = 0
                                Select Case iUnitBef
                                    Case Is = 0
                                        iRentalBefTotal = iRentalBefTotal + iHouseNewTotal
                                    Case Is = 1
                                        iRentalBefTotal = iRentalBefTotal + Rounding45(iHouseNewTotal / 7)
                                    Case Is = 2
                                        iRentalBefTotal = iRentalBefTotal + Rounding45(iHouseNewTotal / 30)
                                    Case Is = 3
                                        iRentalBefTotal = iRentalBefTotal + Rounding45(iHouseNewTotal / 365)
                                    Case Is = 4
                                        iRentalBefTotal = iRentalBefTotal + Rounding45(iHouseNewTotal / 180)
                                End Select
                            End If


                        End If

                        ' A tenant without open houses shows 0 with the unit-0 label, because both
                        ' values were reset before the house lookup.
                        .Cells(2).Value = FormatNumber(iHouseNewTotal, DecimalsInt) & " / " & UnitSimpleStr2(iUnitBef)

                        '租金總合
                        iRecTotal = 0
                        ' Counts only receipts from this tenant whose Rec_Balance is 0.
                        ASK_Rec.RowFilter = "Rec_From='" & ASK_Ten(iRows).Item("Ten_Id").ToString & "' and Rec_Balance=0"
                        If ASK_Rec.Count > 0 Then
                            For iRecRows = 0 To ASK_Rec.Count - 1

                                ' Within each receipt, only detail lines with PP_Id PP_Rental
                                ' count toward the rental total.
                                ASK_RecD.Rowfilter = "Rec_Id='" & ASK_Rec(iRecRows).Item("Rec_Id") & "' and PP_Id='PP_Rental'"

                                If ASK_RecD.Count > 0 Then
                                    For iRecDRows = 0 To ASK_RecD.Count - 1
                                        ' Lines where RD_RecOrExp is true add and the others
                                        ' subtract. For example, 5000 received and 200 paid back
                                        ' gives 4800.
                                        If ASK_RecD(iRecDRows).Item("RD_RecOrExp") Then
                                            iRecTotal = iRecTotal + CDec(ASK_RecD(iRecDRows).Item("RD_Total"))
                                        Else
                                            iRecTotal = iRecTotal - CDec(ASK_RecD(iRecDRows).Item("RD_Total"))
                                        End If
                                    Next iRecDRows

                                End If
                            Next iRecRows
                        End If
                        ' The Decimal is stored unformatted and matches the ValueType set above.
                        .Cells(3).Value = iRecTotal   'RentalTotal
                        iGrandTotal = iGrandTotal + iRecTotal

                    End With
                Next iRows


            End If
            ' The views are disposed inside the Try, after the loop.
            ASK_House.Dispose()
            ASK_Rec.Dispose()
            ASK_RecD.Dispose()
            ASK_Room.Dispose()
            ASK_Ten.Dispose()
        Catch ex As System.Exception
            ' The message is tagged "DGC_FCT". Execution then continues, so the layout and totals
            ' below are built from whatever rows were added before the error.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCT" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Finally

        End Try


        ' The layout is applied after filling. DGV_Up must already have at least nine columns,
        ' because columns 4 to 8 are hidden by index.
        With DGV_Up
            .Columns(0).Visible = True
            .Columns(0).HeaderText = BeforeAddTenant.LblTenantNameTitle.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(0).Width = 130
            .Columns(1).Visible = True
            .Columns(1).HeaderText = Rental_Detail.LblTitleHouse.Text
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns(2).Visible = True
            .Columns(2).HeaderText = My.Resources.FormTitle.String64
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).Width = 100
            .Columns(3).Visible = True
            .Columns(3).HeaderText = My.Resources.FormTitle.String46
            .Columns(3).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(3).Width = 100

            .Columns(4).Visible = False
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
        End With
        ' If no tenant had open houses, the sentinel is still -1. Setting it to 0 means the unit
        ' label is built from 0.
        If iRoomBef = -1 Then
            iRoomBef = 0
        End If

        ' The totals grid is rebuilt on every call. Its four columns line up with the four visible
        ' columns of DGV_Up.
        With DGV_Total
            .Columns.Clear()

            .Columns.Add("ColumnsTotal", "") '呈現『總計』的地方
            .Columns.Add("ColumnsEmpty", "")
            .Columns.Add("ColumnsRentalAmount", "")
            .Columns.Add("ColumnsTotalRental", "") '承租人的租金總額

            .Rows.Add()

            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsEmpty").Value = ""
            .Rows(0).Cells("ColumnsEmpty").Tag = ""

            ' Value holds the formatted amount and unit. Tag holds the same text prefixed by
            ' CurrenceTitle from the first row of table "S", so that table must have at least one
            ' row.
            .Rows(0).Cells("ColumnsRentalAmount").Value = FormatNumber(iRentalBefTotal, DecimalsInt) & " / " & UnitSimpleStr2(iRoomBef)
            .Rows(0).Cells("ColumnsRentalAmount").Tag = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & FormatNumber(iRentalBefTotal, DecimalsInt) & " / " & UnitSimpleStr2(iRoomBef)

            ' The grand total goes through CheckNegative for Value and CheckNegativeWithCurrence
            ' for Tag.
            .Rows(0).Cells("ColumnsTotalRental").Value = CheckNegative(iGrandTotal)
            .Rows(0).Cells("ColumnsTotalRental").Tag = CheckNegativeWithCurrence(iGrandTotal)
        End With

        ' The column-width handler is invoked directly with Nothing as its event args, so its
        ' logic runs once on the new layout.
        DGV_Up_ColumnWidthChanged(DGV_Up, Nothing)

        DGV_Total.Visible = True
        MDI_Main.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Lists tenants whose Ten_CloseYN is true, sorted by Ten_Company. House names come from every
    ''' house record and rental totals from every receipt, because neither the house filter nor the
    ''' receipt filter checks closed or balance flags. No rental price column is built.
    ''' </summary>
    Private Sub FillinCell_TenantClosed()
        '顯示已離帳的使用者

        Application.DoEvents()

        ' As in the active listing, the cursor reset at the end also runs after a caught error.
        MDI_Main.Cursor = Cursors.WaitCursor
        ' ManagerId is recomputed over all houses of all closed tenants, with the same "NoPrint"
        ' rule.
        ManagerId = ""

        With DGV_Up
            .Rows.Clear()

            .Columns(0).ValueType = GetType(System.String) '避免輸入資料時出現「加入數字」的訊息窗
            .Columns(1).ValueType = GetType(System.String)
            ' Here column 2 carries the Decimal total. The Ten_Id goes into hidden column 3.
            .Columns(2).ValueType = GetType(System.Decimal)
            .Columns(3).ValueType = GetType(System.String)
        End With

        Dim iGrandTotal As Decimal = 0
        Dim iHouseAdd As String = ""
        Dim iRecTotal As Decimal = 0

        Dim ASK_Ten As New DataView(TheDataSet.Tables(("T")))
        Dim ASK_House As New DataView(TheDataSet.Tables(("HR")))
        Dim ASK_Rec As New DataView(TheDataSet.Tables(("Rec")))
        Dim ASK_RecD As New DataView(TheDataSet.Tables(("RecD")))

        Dim iRows As Integer
        Dim iHouseRows As Integer
        Dim iRecRows As Integer
        Dim iRecDRows As Integer

        Try
            ASK_Ten.Rowfilter = "Ten_CloseYN=true"
            ASK_Ten.Sort = "Ten_Company"

            If ASK_Ten.Count > 0 Then

                For iRows = 0 To ASK_Ten.Count - 1
                    DGV_Up.Rows.Add()
                    With DGV_Up.Rows(DGV_Up.RowCount - 1)
                        .Cells(0).Value = ASK_Ten(iRows).Item("Ten_Company").ToString

                        iHouseAdd = ""

                        ' HR_CloseYN is not filtered, so closed house records are included in the
                        ' joined names.
                        ASK_House.Rowfilter = "Ten_Id='" & ASK_Ten(iRows).Item("Ten_Id").ToString & "'"

                        If ASK_House.Count > 0 Then

                            For iHouseRows = 0 To ASK_House.Count - 1
                                If ManagerId = "" Then
                                    ManagerId = FindingRentalHouseRoomManagerId(ASK_House(iHouseRows).Item("House_Id").ToString)
                                ElseIf ManagerId = FindingRentalHouseRoomManagerId(ASK_House(iHouseRows).Item("House_Id").ToString) Then
                                Else
                                    ManagerId = "NoPrint"
                                End If

                                If iHouseAdd = "" Then
                                    iHouseAdd = FindingRentalHouseRoomName(ASK_House(iHouseRows).Item("House_Id").ToString)
                                Else
                                    iHouseAdd = iHouseAdd & " / " & FindingRentalHouseRoomName(ASK_House(iHouseRows).Item("House_Id").ToString)
                                End If

                            Next

                        End If
                        .Cells(1).Value = iHouseAdd '組合完了，一個WHILE迴圈下來，RoomName就出來了

                        'RentalTotal
                        iRecTotal = 0
                        ' Rec_Balance is not filtered, so every receipt from the tenant is
                        ' counted.
                        ASK_Rec.RowFilter = "Rec_From='" & ASK_Ten(iRows).Item("Ten_Id").ToString() & "'"
                        If ASK_Rec.Count > 0 Then
                            For iRecRows = 0 To ASK_Rec.Count - 1

                                ASK_RecD.RowFilter = "Rec_Id='" & ASK_Rec(iRecRows).Item("Rec_Id") & "' and PP_Id='PP_Rental'"

                                If ASK_RecD.Count > 0 Then
                                    For iRecDRows = 0 To ASK_RecD.Count - 1
                                        ' The sign rule matches the active listing: RD_RecOrExp
                                        ' true adds RD_Total and false subtracts it.
                                        If ASK_RecD(iRecDRows).Item("RD_RecOrExp") Then
                                            iRecTotal = iRecTotal + CDec(ASK_RecD(iRecDRows).Item("RD_Total"))
                                        Else
                                            iRecTotal = iRecTotal - CDec(ASK_RecD(iRecDRows).Item("RD_Total"))
                                        End If
                                    Next iRecDRows
                                End If

                            Next iRecRows
                        End If
                        ' Unformatted Decimal, matching column 2's ValueType.
                        .Cells(2).Value = iRecTotal
                        iGrandTotal = iGrandTotal + iRecTotal


                        ' The tenant id is kept in column 3, which is hidden below.
                        .Cells(3).Value = ASK_Ten(iRows).Item("Ten_Id").ToString
                    End With
                Next iRows
            End If
            ASK_House.Dispose()
            ASK_Rec.Dispose()
            ASK_RecD.Dispose()
            ASK_Ten.Dispose()
        Catch ex As System.Exception
            ' The tag "DGC_FCHC" tells this error apart from the active listing's "DGC_FCT".
            ' Layout and totals still run afterwards.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCHC" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Finally

        End Try

        ' Only columns 0 to 2 are shown. Indexes 3 to 8 are hidden, so the grid must have at least
        ' nine columns.
        With DGV_Up
            .Columns(0).Visible = True
            .Columns(0).HeaderText = BeforeAddTenant.LblTenantNameTitle.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(0).Width = 130
            .Columns(1).Visible = True
            .Columns(1).HeaderText = Rental_Detail.LblTitleHouse.Text
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns(2).Visible = True
            .Columns(2).HeaderText = My.Resources.FormTitle.String46
            .Columns(2).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).Width = 100
            .Columns(3).Visible = False
            .Columns(4).Visible = False
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
        End With

        ' Three columns here line up with the three visible columns of DGV_Up, because this
        ' listing has no rental price column.
        With DGV_Total
            .Columns.Clear()

            .Columns.Add("ColumnsTotal", "") '呈現『總計』的地方
            .Columns.Add("ColumnsEmpty", "")
            .Columns.Add("ColumnsTotalRental", "") '承租人的租金總額

            .Rows.Add()

            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18
            .Rows(0).Cells("ColumnsEmpty").Value = ""
            .Rows(0).Cells("ColumnsEmpty").Tag = ""

            ' The grand total is the sum of every closed tenant's column 2 value.
            .Rows(0).Cells("ColumnsTotalRental").Value = CheckNegative(iGrandTotal)
            .Rows(0).Cells("ColumnsTotalRental").Tag = CheckNegativeWithCurrence(iGrandTotal)
        End With

        ' As in the active listing, the width handler runs once so its logic applies to the new
        ' column set.
        DGV_Up_ColumnWidthChanged(DGV_Up, Nothing)

        DGV_Total.Visible = True
        MDI_Main.Cursor = Cursors.Default


    End Sub

End Class
