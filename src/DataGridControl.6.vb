' Fills the DGV_Up grid with one row per receipt or expenditure record ("Rec") dated within the
' DateTimeFrom–DateTimeTo range, optionally narrowed by the ComboCon1 house or payer choice and
' the ComboCon2 item choice. For each record it joins the detail lines ("RecD") into an item
' description, the payment dates ("RecP") into a list, and the payer name from the tenant ("T") or
' people ("P") tables. Amounts come from the summed detail lines when a single item is chosen, or
' from the record's own totals otherwise. Running sums then build a one-row summary in DGV_Total.
' The shared ManagerId field ends up holding the rental manager of the listed records, or
' "NoPrint" when they belong to more than one manager.
Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

    '租金收入/私人帳戶
    Private Sub FillinCell_ReceivedExpend()
        ' Pending window messages are processed before the wait cursor is shown and the long fill
        ' starts.
        Application.DoEvents()
        MDI_Main.Cursor = Cursors.WaitCursor
        ' ManagerId is cleared so the loop below can set it from the first listed record and
        ' compare every later record against it.
        ManagerId = ""

        Dim strFilter As String = ""
        Dim MSC As String

        Dim strAccount As String = ""
        Dim MoneyBalance As Decimal

        ' Each lookup view is sorted on its key column because DataView.Find searches the sort key
        ' and returns -1 when no row matches.
        Dim dvPP As New DataView(TheDataSet.Tables("PP")) '財產項目
        dvPP.Sort = "PP_Id"
        Dim PPIndex As Integer = -1

        Dim dvTen As DataView = New DataView(TheDataSet.Tables("T"))
        dvTen.Sort = "Ten_Id"
        Dim TenIndex As Integer = -1

        Dim dvPeople As New DataView(TheDataSet.Tables("P"))
        dvPeople.Sort = "Peop_Id"
        Dim PeopIndex As Integer = -1

        Dim TotalSub As Decimal = 0
        Dim TotalSum As Decimal = 0
        Dim TotalTruly As Decimal = 0
        Dim TotalBalance As Decimal = 0

        Dim gernalSwitch As Boolean = False   'gernalSwitch 用於關閉計算總額功能，功能不能運行/ L/L & T/T 同時選擇時，不能記數

        DGV_Up.Rows.Clear()

        ' Typing column 1 as DateTime and column 5 as Decimal makes automatic sorting order those
        ' columns by date and by amount rather than as text.
        DGV_Up.Columns(0).ValueType = GetType(String)
        DGV_Up.Columns(1).ValueType = GetType(DateTime)
        DGV_Up.Columns(2).ValueType = GetType(String)
        DGV_Up.Columns(3).ValueType = GetType(String)
        DGV_Up.Columns(4).ValueType = GetType(String)
        DGV_Up.Columns(5).ValueType = GetType(Decimal)
        DGV_Up.Columns(6).ValueType = GetType(String)
        DGV_Up.Columns(7).ValueType = GetType(String)
        DGV_Up.Columns(8).ValueType = GetType(String)

        Dim RecDV As New DataView(TheDataSet.Tables("Rec"))
        Dim RecdDV As New DataView(TheDataSet.Tables("RecD"))
        Dim RecPDV As New DataView(TheDataSet.Tables("RecP"))

        strFilter = ""

        '時間篩選
        If Format(DateTimeFrom.Value, "yyyy\/MM\/dd") = Format(DateTimeTo.Value, "yyyy\/MM\/dd") Then 'if 開始日期 = 終止日期
            strFilter = strFilter & "Rec_Date='" & Format(DateTimeFrom.Value, "yyyy\/MM\/dd") & "'"
        Else        '開始日期 <> 終止日期
            strFilter = strFilter & "(Rec_Date>='" & Format(DateTimeFrom.Value, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(DateTimeTo.Value, "yyyy\/MM\/dd") & "')"
        End If

        ' A Con1Id of "-A-" adds no filter; an id starting with "H" filters on House_Id through
        ' MakeingHouseRoomString; any other id must equal Rec_From.
        If ComboCon1.SelectedIndex >= 0 Then
            If Con1Id(ComboCon1.SelectedIndex) <> "-A-" Then
                If Con1Id(ComboCon1.SelectedIndex).Substring(0, 1) = "H" Then
                    strFilter = strFilter & " and (" & MakeingHouseRoomString(Con1Id(ComboCon1.SelectedIndex), "House_Id") & ")"
                Else
                    strFilter = strFilter & " and Rec_From='" & Con1Id(ComboCon1.SelectedIndex) & "'"
                End If
            End If
        End If

        RecDV.RowFilter = strFilter
        ' Newest records come first, ordered by date and then by time within the same day.
        RecDV.Sort = "Rec_Date DESC,Rec_Time DESC"

        Try
            If RecDV.Count > 0 Then
                strAccount = ""
                MSC = ""

                For i As Integer = 0 To RecDV.Count - 1
                    strAccount = ""
                    ' With a single item chosen, only detail lines of that PP_Id count; a record
                    ' with none of them gets an empty description and is skipped below.
                    If Con2Id(ComboCon2.SelectedIndex) <> "-A-" Then
                        '指定會計科目(細則)
                        RecdDV.RowFilter = "Rec_Id='" & RecDV.Item(i)("Rec_Id").ToString & "' and PP_Id='" & Con2Id(ComboCon2.SelectedIndex) & "'"
                    Else        '會計科目(全部)
                        RecdDV.RowFilter = "Rec_Id='" & RecDV.Item(i)("Rec_Id").ToString & "'"
                    End If

                    If RecdDV.Count > 0 Then
                        For ii As Integer = 0 To RecdDV.Count - 1
                            ' Detail lines whose PP_Id is missing from the property items are left
                            ' out of the description.
                            PPIndex = dvPP.Find(RecdDV.Item(ii)("PP_Id").ToString)
                            If PPIndex > -1 Then
                                ' Item names are joined with " / ", and a line with an RD_From
                                ' gets its period appended, so two lines give "A / B (from~to)".
                                strAccount = strAccount & IIf(strAccount = "", "", " / ") & dvPP.Item(PPIndex)("PP_Name").ToString & _
                                             IIf(RecdDV.Item(ii)("RD_From").ToString = "", "", _
                                                 " (" & TranslateDateFromDB(RecdDV.Item(ii)("RD_From").ToString) & "~" & TranslateDateFromDB(RecdDV.Item(ii)("RD_To").ToString) & ")")
                            End If
                        Next
                    End If

                    ' Only records with a non-empty description become rows, so the totals cover
                    ' exactly the rows shown.
                    If strAccount <> "" Then
                        If ManagerId = "" Then
                            ' A record whose manager differs from the one already stored sets
                            ' ManagerId to "NoPrint", and it stays that way because later records
                            ' no longer match it.
                            ManagerId = FindingRentalHouseRoomManagerId(RecDV.Item(i)("House_Id").ToString)
                        ElseIf ManagerId <> FindingRentalHouseRoomManagerId(RecDV.Item(i)("House_Id").ToString) Then
                            ManagerId = "NoPrint"
                        End If

                        DGV_Up.Rows.Add()
                        ' Any record with a non-zero Rec_Balance is drawn in red.
                        If CDec(RecDV.Item(i)("Rec_Balance")) <> 0 Then
                            DGV_Up.Rows(DGV_Up.RowCount - 1).DefaultCellStyle.ForeColor = Color.Red
                        End If

                        With DGV_Up.Rows(DGV_Up.RowCount - 1)
                            .Cells(0).Value = FindingRentalHouseRoomName(RecDV.Item(i)("House_Id").ToString)
                            .Cells(1).Value = TranslateDate(RecDV.Item(i)("Rec_Date").ToString)

                            RecPDV.RowFilter = "Rec_Id='" & RecDV.Item(i)("Rec_Id").ToString & "'"
                            ' The payment dates are sorted ascending and read from the last row
                            ' back, so the cell lists the newest date first, separated by ", ".
                            RecPDV.Sort = "RP_Date"
                            MSC = ""
                            If RecPDV.Count > 0 Then
                                For ii As Integer = RecPDV.Count - 1 To 0 Step -1
                                    If MSC <> "" Then MSC = MSC & ", "
                                    MSC = MSC & TranslateDateFromDB(RecPDV.Item(ii)("RP_Date").ToString)
                                Next
                            End If
                            .Cells(2).Value = MSC

                            ' The payer id is looked up as a tenant first; only when it is not a
                            ' tenant is the people table used, and an id found in neither leaves
                            ' the cell empty.
                            TenIndex = dvTen.Find(RecDV.Item(i)("Rec_from").ToString)
                            PeopIndex = dvPeople.Find(RecDV.Item(i)("Rec_from").ToString)

                            If TenIndex > -1 Then
                                .Cells(3).Value = dvTen.Item(TenIndex)("Ten_Company").ToString
                            ElseIf PeopIndex > -1 Then
                                ' People ids starting with "L" are shown through FindLandlordName
                                ' with a resource suffix in brackets, instead of Peop_Name.
                                If RecDV.Item(i)("Rec_from").ToString.Substring(0, 1) = "L" Then
                                    .Cells(3).Value = FindLandlordName(RecDV.Item(i)("Rec_from").ToString) & " (" & My.Resources.FormTitle.String8 & ")"
                                Else
                                    .Cells(3).Value = dvPeople.Item(PeopIndex)("Peop_Name").ToString
                                End If
                            End If
                            .Cells(4).Value = strAccount
                            If Con2Id(ComboCon2.SelectedIndex) <> "-A-" Then       '細則記帳
                                ' In single-item mode the amount is rebuilt from the filtered
                                ' detail lines: receipts (RD_RecOrExp true) add and expenditures
                                ' subtract, with RD_Tax included only when UBfield_01 is "1". For
                                ' example, a receipt of 100 with tax 5 and an expenditure of 30
                                ' give 75 with the flag and 70 without.
                                MoneyBalance = 0
                                If RecDV.Item(i)("UBfield_01").ToString = "1" Then
                                    For ii As Integer = 0 To RecdDV.Count - 1
                                        If CBool(RecdDV.Item(ii)("RD_RecOrExp")) Then
                                            MoneyBalance += CDec(RecdDV.Item(ii)("RD_Total")) + CDec(RecdDV.Item(ii)("RD_Tax"))
                                        Else
                                            MoneyBalance -= CDec(RecdDV.Item(ii)("RD_Total")) + CDec(RecdDV.Item(ii)("RD_Tax"))
                                        End If
                                    Next
                                Else
                                    For ii As Integer = 0 To RecdDV.Count - 1
                                        If CBool(RecdDV.Item(ii)("RD_RecOrExp")) Then
                                            MoneyBalance += CDec(RecdDV.Item(ii)("RD_Total"))
                                        Else
                                            MoneyBalance -= CDec(RecdDV.Item(ii)("RD_Total"))
                                        End If
                                    Next
                                End If
                                .Cells(5).Value = MoneyBalance
                                TotalSum += MoneyBalance
                                .Cells(6).Value = CheckNegative(Rounding45(MoneyBalance))
                                ' The amount is counted as fully received and the balance cell
                                ' shows zero, so in this mode these rows add nothing to the total
                                ' balance.
                                TotalTruly += MoneyBalance
                                .Cells(7).Value = CheckNegative(0)
                            Else        '全帳目
                                If RecDV.Item(i)("UBfield_01").ToString = "1" Then
                                    ' In all-items mode the amount is Rec_Received minus
                                    ' Rec_Expend, plus Rec_Tax when UBfield_01 is "1": received
                                    ' 1000, expended 200 and tax 50 give 850, or 800 without the
                                    ' flag.
                                    MoneyBalance = CDec(RecDV.Item(i)("Rec_Received")) - CDec(RecDV.Item(i)("Rec_Expend")) + CDec(RecDV.Item(i)("Rec_Tax"))
                                Else
                                    MoneyBalance = CDec(RecDV.Item(i)("Rec_Received")) - CDec(RecDV.Item(i)("Rec_Expend"))
                                End If
                                .Cells(5).Value = MoneyBalance
                                TotalSum += MoneyBalance
                                .Cells(6).Value = CheckNegative(Rounding45(CDec(RecDV.Item(i)("Rec_Truly"))))
                                TotalTruly += CDec(RecDV.Item(i)("Rec_Truly"))
                                .Cells(7).Value = CheckNegative(Rounding45(CDec(RecDV.Item(i)("Rec_Balance"))))
                            End If
                            ' The record id sits in column 8, which is hidden further down, so
                            ' each row keeps a link to its Rec record.
                            .Cells(8).Value = RecDV.Item(i)("Rec_Id").ToString
                        End With
                    End If
                Next
            End If
        Catch ex As Exception
            ' An exception ends the loop; rows added before it stay in the grid and the totals
            ' below cover only those rows.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCRE3" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try

        ' The views are disposed after the Try block, so this also runs when the loop failed.
        dvPeople.Dispose()
        dvPP.Dispose()

        RecDV.Dispose()
        RecdDV.Dispose()
        RecPDV.Dispose()
        dvTen.Dispose()
        ' Column 4 takes whatever width is left after the fixed widths of the other visible
        ' columns.
        With DGV_Up
            .Columns(0).Visible = True
            .Columns(0).HeaderText = MDI_Main.TabHouse.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(0).Width = 80

            .Columns(1).Visible = True
            .Columns(1).HeaderText = Received.LblDateTitle.Text
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(1).Width = 70

            .Columns(2).Visible = True
            .Columns(2).HeaderText = Add_ReceivedPayment.LblDate.Text
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).Width = 70

            .Columns(3).Visible = True
            .Columns(3).HeaderText = Received.LblFromTitle.Text
            .Columns(3).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(3).Width = 80

            .Columns(4).Visible = True
            .Columns(4).HeaderText = MDI_Main.EditMenu_ReceiveItem.Text
            .Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(5).Visible = True
            .Columns(5).HeaderText = Received.LblSubTotalTitle.Text
            .Columns(5).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(5).Width = 100

            .Columns(6).Visible = True
            .Columns(6).HeaderText = Received.LblTrulyTitle.Text
            .Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(6).Width = 60

            .Columns(7).Visible = True
            .Columns(7).HeaderText = Received.LblBalanceTitle.Text
            .Columns(7).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(7).Width = 60

            .Columns(8).Visible = False
        End With

        '----------------
        With DGV_Total
            ' The summary grid is rebuilt from nothing on every call, with five columns and a
            ' single row.
            .Rows.Clear()
            .Columns.Clear()

            .Columns.Add("ColumnsTotal", "")
            .Columns.Add("ColumnsEmpty1", "")
            .Columns.Add("ColumnsReceivedExpend", "")
            .Columns.Add("ColumnsTruly", "")
            .Columns.Add("ColumnsBalance", "")

            .Rows.Add()

            ' Each summary cell keeps the CheckNegative form in Value and the
            ' CheckNegativeWithCurrence form, or the same text, in Tag.
            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18    '總額
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18    '總額

            .Rows(0).Cells("ColumnsEmpty1").Value = ""
            .Rows(0).Cells("ColumnsEmpty1").Tag = ""

            .Rows(0).Cells("ColumnsReceivedExpend").Value = CheckNegative(TotalSum) '總收入 /總支出
            .Rows(0).Cells("ColumnsReceivedExpend").Tag = CheckNegativeWithCurrence(TotalSum) '總收入 /總支出
            If gernalSwitch = True Then '用於關閉計算總額功能，功能不能運行/ L/L & T/T 同時選擇時，不能記數'
                .Rows(0).Cells("ColumnsTruly").Value = My.Resources.FormTitle.StrNotApplicable '實收金額
                .Rows(0).Cells("ColumnsTruly").Tag = My.Resources.FormTitle.StrNotApplicable '實收金額

                .Rows(0).Cells("ColumnsBalance").Value = My.Resources.FormTitle.StrNotApplicable
                .Rows(0).Cells("ColumnsBalance").Tag = My.Resources.FormTitle.StrNotApplicable
            Else
                .Rows(0).Cells("ColumnsTruly").Value = CheckNegative(TotalTruly) '實收金額
                .Rows(0).Cells("ColumnsTruly").Tag = CheckNegativeWithCurrence(TotalTruly) '實收金額

                ' The total balance is worked out as total amount minus total received, not summed
                ' from the rows: 850 against 600 received gives 250.
                TotalBalance = TotalSum - TotalTruly
                .Rows(0).Cells("ColumnsBalance").Value = CheckNegative(TotalBalance)
                .Rows(0).Cells("ColumnsBalance").Tag = CheckNegativeWithCurrence(TotalBalance)
            End If

            ' The column-width handler is run by hand with no event arguments, so whatever it does
            ' after a width change also happens after this rebuild.
            DGV_Up_ColumnWidthChanged(DGV_Up, Nothing)
        End With
        DGV_Total.Visible = True

        ' The cursor goes back to normal only after both grids have been filled.
        MDI_Main.Cursor = Cursors.Default
    End Sub
End Class
