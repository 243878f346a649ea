' Builds an HTML monthly statement that, for each property in a chosen range, lists every tax item
' with the amounts received and paid, then a total row, and shows it in WebBrowser2. CreateHTML_50
' narrows TheDataView_H to one house or to an owner's open houses. For each house it filters the
' record view by date and house, then sums the matching detail rows per tax item. All output is
' appended to the shared TheBodyString before display. The RowFilter of each data view is
' rewritten as the loops advance, so the views hold only the current house, record or item.
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

#Region "月報表"
    '業主房間設備明細
    Private Sub CreateHTML_50()
        ' Called first, before StartDate and EndDate are read for the heading and the record
        ' filter.
        CheckDateTime_RecExpHistory()

        ' Index 0 of CombItems means no single house is chosen; then every open house of the owner
        ' picked in CombName is listed. ItemArr and NameArr are read at the same index as their
        ' combo boxes.
        If CombItems.SelectedIndex > 0 Then
            TheDataView_H.RowFilter = "House_Id='" & ItemArr(CombItems.SelectedIndex) & "'"
        Else
            ' Concatenating False gives the text "False", so the filter reads House_CloseYn=False.
            ' Houses sort by House_Order, then House_Name.
            TheDataView_H.RowFilter = "House_CloseYn=" & False & " and MG_Id='" & NameArr(CombName.SelectedIndex) & "'"
            TheDataView_H.Sort = "House_Order,House_Name"
        End If

        ProgressBar1.Visible = True
        ' The bar starts at 1 and gains one per house; DoEvents lets it repaint while the report
        ' is built.
        ProgressBar1.Value = 1
        Application.DoEvents()

        Dim i As Integer

        '表頭
        TheBodyString = "<html><head><title></title></head>"
        TheBodyString = TheBodyString & "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString = TheBodyString & Me.Text
        TheBodyString = TheBodyString & "</div>"
        TheBodyString = TheBodyString & "<br />"

        ' A stored format of exactly yyyy/MM/dd is escaped so the slashes print literally instead
        ' of as the culture's date separator; any other format is used as stored. The S table must
        ' hold at least one row.
        TheBodyString = TheBodyString & PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "<br />"

        '選業主才要顯示業主
        TheDataView_MG.RowFilter = ""
        ' The owner line is added only when a row matches and its MG_Name is not empty.
        TheDataView_MG.RowFilter = "MG_Id='" & NameArr(CombName.SelectedIndex) & "'"
        If TheDataView_MG.Count > 0 AndAlso TheDataView_MG(0).Item("MG_Name").ToString <> "" Then
            TheBodyString = TheBodyString & My.Resources.FormTitle.String53 & ": " & TheDataView_MG(0).Item("MG_Name").ToString & "<br \>"
        End If

        '找出委託該租戶的廠商
        TheDataView_MGComp.RowFilter = ""
        ' UBfield_01 is matched against the owner id, and UBfield_02 is printed under the Manager
        ' form's company label.
        TheDataView_MGComp.RowFilter = "UBfield_01='" & NameArr(CombName.SelectedIndex) & "'"
        If TheDataView_MGComp.Count > 0 AndAlso TheDataView_MGComp(0).Item("UBfield_02").ToString <> "" Then
            TheBodyString = TheBodyString & Manager.LblCompanyName.Text & ": " & TheDataView_MGComp(0).Item("UBfield_02").ToString & "<br \>"
        End If


        Dim J, K, L As Integer
        Dim DebitTotle, CreditTotle, DebitSubTotle, CreditSubTotle As Decimal

        If TheDataView_H.Count > 0 Then

            DebitSubTotle = 0
            CreditSubTotle = 0

            ' Each house gets a heading, its address, a column header table, one row per tax item
            ' and a total row.
            For i = 0 To TheDataView_H.Count - 1
                DebitTotle = 0
                CreditTotle = 0

                TheBodyString = TheBodyString & "<hr/><br />"

                TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString = TheBodyString & MDI_Main.AddMenu_AddHouse.Text & " - " & TheDataView_H(i).Item("House_Name").ToString
                TheBodyString = TheBodyString & "</div>"
                TheBodyString = TheBodyString & "<br />"

                TheBodyString = TheBodyString & My.Resources.FormTitle.String7 & ": " & TheDataView_H(i).Item("House_Address").ToString
                TheBodyString = TheBodyString & "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"

                TheBodyString = TheBodyString & "<tr>"
                TheBodyString = TheBodyString & "<td align='left'>" & Add_Tax.LblName.Text & "</td>"     '科目名稱
                TheBodyString = TheBodyString & "<td width='200px' align='right'>" & My.Resources.FormTitle.StrReceived & "</td>"   '已收
                TheBodyString = TheBodyString & "<td width='200px' align='right'>" & My.Resources.FormTitle.StrReturned & "</td>"   '已付
                TheBodyString = TheBodyString & "</tr>"

                TheBodyString = TheBodyString & "</table>"

                '從登記單中，紀錄到哪間房子下面
                TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (" & MakeingHouseRoomString(TheDataView_H(i).Item("House_Id").ToString, "House_Id") & ") and Rec_Balance=0"

                ' The record view now holds Rec_Balance=0 records within the range that match the
                ' condition MakeingHouseRoomString builds from this House_Id. Clearing the tax
                ' filter lists every tax item.
                TheDataView_Tax.RowFilter = ""
                If TheDataView_Tax.Count > 0 Then

                    TheBodyString = TheBodyString & "<table style='width: 100%;  font-size: 12px;'>"

                    For J = 0 To TheDataView_Tax.Count - 1

                        ' Restarting for each tax item makes every row show only that item's sum
                        ' across all of this house's records.
                        DebitSubTotle = 0
                        CreditSubTotle = 0

                        If TheDataView_Rec.Count > 0 Then

                            For K = 0 To TheDataView_Rec.Count - 1
                                ' One record's lines for one tax item, with the PP_Bone, PP_Deposi
                                ' and PP_Account kinds left out.
                                TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(K).Item("Rec_Id").ToString & "' and Tax_Id='" & TheDataView_Tax(J).Item("Tax_Id").ToString & "' and PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"

                                '收入  && 科目相等 && 不等於房屋修繕 && 不等於保證金 && 不等於結帳金額
                                If TheDataView_RecD.Count > 0 Then
                                    For L = 0 To TheDataView_RecD.Count - 1
                                        ' A true RD_RecOrExp counts as received, anything else as
                                        ' paid. For example, lines of 100 (true), 30 (false) and
                                        ' 20 (true) give received 120 and paid 30.
                                        If TheDataView_RecD(L).Item("RD_RecOrExp") Then
                                            DebitSubTotle += CDec(TheDataView_RecD(L).Item("RD_Tax"))
                                        Else
                                            '支出
                                            CreditSubTotle += CDec(TheDataView_RecD(L).Item("RD_Tax"))
                                        End If
                                    Next
                                End If
                            Next
                        End If

                        TheBodyString = TheBodyString & "<tr>"
                        TheBodyString = TheBodyString & "<td align='left'>" & TheDataView_Tax(J).Item("Tax_Name").ToString & "</td>"     '科目名稱
                        TheBodyString = TheBodyString & "<td width='200px' align='right'>" & CheckNegativeWithCurrence(DebitSubTotle) & "</td>"   '已收
                        TheBodyString = TheBodyString & "<td width='200px' align='right'>" & CheckNegativeWithCurrence(CreditSubTotle) & "</td>"   '已付
                        TheBodyString = TheBodyString & "</tr>"

                        ' These totals start again for each property, so each property's
                        ' total row shows only that property's own amounts.
                        DebitTotle = DebitTotle + DebitSubTotle
                        CreditTotle = CreditTotle + CreditSubTotle
                    Next

                    ' With no tax items this table is skipped, and the total row shows zero for
                    ' both columns.
                    TheBodyString = TheBodyString & "</table>"
                End If

                TheBodyString = TheBodyString & "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                TheBodyString = TheBodyString & "<tr>"
                TheBodyString = TheBodyString & "<td align='left'>" & My.Resources.FormTitle.StrTotalAmount & "</td>"     '總計
                TheBodyString = TheBodyString & "<td width='200px' align='right'>" & CheckNegativeWithCurrence(DebitTotle) & "</td>"   '已收
                TheBodyString = TheBodyString & "<td width='200px' align='right'>" & CheckNegativeWithCurrence(CreditTotle) & "</td>"   '已付
                TheBodyString = TheBodyString & "</tr>"

                TheBodyString = TheBodyString & "</table>"

                ' The value grows by at most one per house and never past 100, which is also the
                ' value set at the end.
                If ProgressBar1.Value < 100 Then ProgressBar1.Value += 1
            Next
        End If

        TheBodyString = TheBodyString & "</body></html>"
        ' The page is rendered in one assignment, only after every house has been processed.
        WebBrowser2.DocumentText = TheBodyString

        ProgressBar1.Value = 100
        Application.DoEvents()
        ProgressBar1.Visible = False
    End Sub
#End Region

End Class
