' Builds two HTML history reports of bills and their detail lines and shows them in the form's
' WebBrowser2: one report for tenants, one for landlords and other people. Both methods work the
' same way. They choose people through a row filter on a shared DataView. For each person, they
' filter TheDataView_Rec to that person's bills in the date range, then filter TheDataView_RecD to
' each bill's detail lines. Item names come from TheDataView_PP. The page is built up in the
' shared TheBodyString field, and ProgressBar1 shows progress. Option Strict Off allows the Object
' results of IIf and the DataView cells to be passed straight to Format and
' CheckNegativeWithCurrence.
Option Strict Off
Imports Microsoft.Office.Interop

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    '==========New for 3.2.9.9===================
    '2010/12/30
    Private Sub CreateHTML_40_Tenant()
        ' Called before any filter is built; StartDate and EndDate are only read after this call.
        CheckDateTime_RecExpHistory()
        ' The combo box index is used directly as an index into NameArr, so the two must stay in
        ' step. The "TenantsAll" entry lists only tenants that are not closed, ordered by
        ' Ten_Order and then company name.
        If NameArr(CombName.SelectedIndex) = "TenantsAll" Then
            TheDataView_T.RowFilter = "Ten_CloseYn=False"
            TheDataView_T.Sort = "Ten_Order,Ten_Company"
        Else
            ' A single tenant is matched by Ten_Id, and Sort is left as it was before.
            TheDataView_T.RowFilter = "Ten_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If
        ' Value starts at 1 and DoEvents lets the bar repaint before the long string-building loop
        ' begins.
        ProgressBar1.Visible = True
        ProgressBar1.Value = 1
        Application.DoEvents()

        TheBodyString = "<html><head><title></title></head>"
        TheBodyString = TheBodyString & "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"
        TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString = TheBodyString & Me.Text & " - " & MDI_Main.AddMenu_AddTenant.Text
        TheBodyString = TheBodyString & "</div>"
        TheBodyString = TheBodyString & "<br />"
        ' When the stored format is "yyyy/MM/dd", the slashes are escaped because an unescaped "/"
        ' in a .NET custom format is replaced by the culture's date separator. Any other stored
        ' format is used as it is.
        TheBodyString = TheBodyString & PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "<br />"

        ' With no matching tenants, the page holds only the title and the date range.
        If TheDataView_T.Count > 0 Then
            Dim Temp1, Temp2 As String
            Temp1 = "" '第二行
            Temp2 = "" '第一行

            Dim Subtotal_Rec As Decimal = 0
            Dim Subtotal_Exp As Decimal = 0
            Dim Subtotal_Bal As Decimal = 0

            Dim Subtotal_Rec2 As Decimal = 0
            Dim Subtotal_Exp2 As Decimal = 0

            ' DataView.Find searches on the Sort key, so PP_Id must be the sort column before the
            ' Find calls below. Clearing the filter makes every item findable. Both are set once
            ' for the whole report.
            TheDataView_PP.RowFilter = ""
            TheDataView_PP.Sort = "PP_Id"
            Dim FindIndex As Integer = -1

            ' Rec2, Exp2 and Bal add up one tenant's bills and are reset here. Rec and Exp hold
            ' the totals of a single bill.
            For i = 0 To TheDataView_T.Count - 1
                '大小計清0
                Subtotal_Rec2 = 0
                Subtotal_Exp2 = 0
                Subtotal_Bal = 0
                TheBodyString = TheBodyString & "<hr/><br />"
                '-----房客資料------
                TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString = TheBodyString & TheDataView_T(i)("Ten_Company").ToString
                TheBodyString = TheBodyString & "</div>"
                TheBodyString = TheBodyString & "<br />"
                Subtotal_Rec = 0
                Subtotal_Exp = 0

                ' The header row is its own table, and the data and subtotal tables below reuse
                ' the same column widths (80, 100, auto, 100, 100, 100) so the columns line up.
                TheBodyString = TheBodyString & "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"

                TheBodyString = TheBodyString & "<tr>"
                TheBodyString = TheBodyString & "<td width='80px' align='left'>" & Received.LblFromTitle.Text & "</td>"
                TheBodyString = TheBodyString & "<td width='100px' align='left'>" & Received.LblDateTitle.Text & "</td>"
                TheBodyString = TheBodyString & "<td align='left'>" & MDI_Main.EditMenu_ReceiveItem.Text & "</td>"
                TheBodyString = TheBodyString & "<td width='100px' align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                TheBodyString = TheBodyString & "<td width='100px' align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                TheBodyString = TheBodyString & "<td width='100px' align='right'>" & Received.LblBalanceTitle.Text & "</td>"
                TheBodyString = TheBodyString & "</tr>"

                TheBodyString = TheBodyString & "</table>"
                ' Dates are always written as escaped "yyyy/MM/dd" here, whatever the display
                ' format is, so the filter's literals have one fixed layout. Bills are matched to
                ' the tenant through Rec_From = Ten_Id.
                TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and  Rec_From='" & TheDataView_T(i)("Ten_Id").ToString & "'"

                ' A tenant with no bills in the range still gets a name and a header row, but no
                ' data rows and no subtotal.
                If TheDataView_Rec.Count > 0 Then
                    TheBodyString = TheBodyString & "<table style='width: 100%;  font-size: 12px;'>"
                    For ii = 0 To TheDataView_Rec.Count - 1
                        '帳單資料
                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(ii)("Rec_Id").ToString & "'"
                        ' Temp1 collects the item text for the current bill only, so it is cleared
                        ' for each bill.
                        Temp1 = ""

                        Subtotal_Rec = 0
                        Subtotal_Exp = 0

                        If TheDataView_RecD.Count > 0 Then

                            ' A bill with no detail lines still gets a row, with an empty item
                            ' column and zero received and expense amounts.
                            For iii = 0 To TheDataView_RecD.Count - 1
                                ' The bill-level flag UBfield_01 decides whether RD_Tax is added.
                                ' Example: a receipt line with Total 100 and Tax 5 plus an expense
                                ' line with Total 40 and Tax 2 gives Rec 105 and Exp 42 when the
                                ' flag is "1". Otherwise it gives Rec 100 and Exp 40. RD_RecOrExp
                                ' True means received, and False means expense.
                                If TheDataView_Rec(ii)("UBfield_01").ToString = "1" Then '計入稅金與AC
                                    If CBool(TheDataView_RecD(iii)("RD_RecOrExp")) Then
                                        Subtotal_Rec = Subtotal_Rec + CDec(TheDataView_RecD(iii)("RD_Total")) + CDec(TheDataView_RecD(iii)("RD_Tax"))
                                    Else
                                        Subtotal_Exp = Subtotal_Exp + CDec(TheDataView_RecD(iii)("RD_Total")) + CDec(TheDataView_RecD(iii)("RD_Tax"))
                                    End If
                                Else '不計入稅金與AC
                                    If CBool(TheDataView_RecD(iii)("RD_RecOrExp")) Then
                                        Subtotal_Rec = Subtotal_Rec + CDec(TheDataView_RecD(iii)("RD_Total"))
                                    Else
                                        Subtotal_Exp = Subtotal_Exp + CDec(TheDataView_RecD(iii)("RD_Total"))
                                    End If
                                End If

                                ' If PP_Id is not found, Find returns -1. The line's amounts are
                                ' still counted above, but its name is left out of the item text.
                                FindIndex = TheDataView_PP.Find(TheDataView_RecD(iii)("PP_Id").ToString)
                                If FindIndex > -1 Then
                                    ' Names are joined with " / ". A period in parentheses is
                                    ' added only when RD_From is non-empty, for example "Rent
                                    ' (from~to)".
                                    Temp1 = Temp1 & IIf(Temp1 = "", "", " / ") & TheDataView_PP(FindIndex)("PP_Name").ToString & IIf(TheDataView_RecD(iii)("RD_From").ToString = "", "", " (" & TranslateDateFromDB(TheDataView_RecD(iii)("RD_From").ToString) & "~" & TranslateDateFromDB(TheDataView_RecD(iii)("RD_To").ToString) & ")")
                                End If
                            Next
                        End If

                        ' The bill's totals are added to the tenant subtotals only after all its
                        ' detail lines are summed.
                        Subtotal_Rec2 = Subtotal_Rec2 + Subtotal_Rec
                        Subtotal_Exp2 = Subtotal_Exp2 + Subtotal_Exp
                        ' The balance subtotal adds up the stored Rec_Balance of each bill. It is
                        ' not worked out from received minus expense.
                        Subtotal_Bal = Subtotal_Bal + CDec(TheDataView_Rec(ii)("Rec_Balance"))

                        TheBodyString = TheBodyString & "<tr>"
                        TheBodyString = TheBodyString & "<td width='80px' align='left' valign='top'>" & TheDataView_T(i)("Ten_Company").ToString & "</td>"
                        TheBodyString = TheBodyString & "<td width='100px' align='left' valign='top'>" & TranslateDate(TheDataView_Rec(ii)("Rec_Date").ToString) & "</td>"
                        TheBodyString = TheBodyString & "<td align='left' valign='top'>" & Temp1 & "</td>"
                        ' The received and expense cells show amounts computed from the detail
                        ' lines, while the balance cell shows the stored bill value.
                        TheBodyString = TheBodyString & "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(Subtotal_Rec) & "</td>"
                        TheBodyString = TheBodyString & "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(Subtotal_Exp) & "</td>"
                        TheBodyString = TheBodyString & "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(TheDataView_Rec(ii)("Rec_Balance")) & "</td>"
                        TheBodyString = TheBodyString & "</tr>"
                    Next

                    TheBodyString = TheBodyString & "</table>"

                    ' The subtotal row has four cells: the label takes the auto width of the first
                    ' three header columns, and the three 100px cells sit under the amount
                    ' columns.
                    TheBodyString = TheBodyString & "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                    TheBodyString = TheBodyString & "<tr>"
                    TheBodyString = TheBodyString & "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                    TheBodyString = TheBodyString & "<td width='100px' align='right'>" & CheckNegativeWithCurrence(Subtotal_Rec2) & "</td>"
                    TheBodyString = TheBodyString & "<td width='100px' align='right'>" & CheckNegativeWithCurrence(Subtotal_Exp2) & "</td>"
                    TheBodyString = TheBodyString & "<td width='100px' align='right'>" & CheckNegativeWithCurrence(Subtotal_Bal) & "</td>"
                    TheBodyString = TheBodyString & "</tr>"
                    TheBodyString = TheBodyString & "</table>"

                    TheBodyString = TheBodyString & "<br />"
                End If

                ' The bar moves by one per tenant and stops at 100. With 150 tenants, it reaches
                ' 100 after the 99th tenant and then stays there.
                If ProgressBar1.Value < 100 Then ProgressBar1.Value += 1
            Next
        End If


        TheBodyString = TheBodyString & "</body></html>"

        ' The whole page is handed to the browser in one assignment, after all the HTML has been
        ' built.
        WebBrowser2.DocumentText = TheBodyString
        ' The bar is set to 100 and repainted before it is hidden, so it shows complete even when
        ' few tenants were processed.
        ProgressBar1.Value = 100
        Application.DoEvents()
        ProgressBar1.Visible = False
    End Sub
    '2010/12/30
    Private Sub CreateHTML_40_LandlordOther()
        ' Same flow as the tenant report, but it runs over theDataview_P and uses Peop_Id and
        ' Peop_Name.
        CheckDateTime_RecExpHistory()
        ' No Sort is set here, so people appear in whatever order theDataview_P already has.
        If NameArr(CombName.SelectedIndex) = "LandlordsAll" Then
            ' "LandlordsAll" means open people whose Peop_Id starts with L. In DataView filter
            ' syntax, "*" is the LIKE wildcard.
            theDataview_P.RowFilter = "Peop_Id like 'L*' and Peop_CloseYn=False"
        ElseIf NameArr(CombName.SelectedIndex) = "OthersAll" Then
            ' "OthersAll" is the complement: open people whose Peop_Id does not start with L.
            theDataview_P.RowFilter = "Peop_Id not like 'L*' and Peop_CloseYn=False"
        Else
            theDataview_P.RowFilter = "Peop_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If
        ProgressBar1.Visible = True
        ProgressBar1.Value = 1
        Application.DoEvents()

        TheBodyString = "<html><head><title></title></head>"
        TheBodyString = TheBodyString & "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"
        TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        ' Unlike the tenant report, the title is only the form's caption, with no menu text added.
        TheBodyString = TheBodyString & Me.Text
        TheBodyString = TheBodyString & "</div>"
        TheBodyString = TheBodyString & "<br />"
        TheBodyString = TheBodyString & PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "<br />"

        ' TheDataView_PP is sorted by PP_Id inside this block, so the Find calls below do not
        ' depend on the tenant report having run first.
        If theDataview_P.Count > 0 Then
            Dim Temp1, Temp2 As String
            Temp1 = "" '第二行
            Temp2 = "" '第一行

            Dim Subtotal_Rec As Decimal = 0
            Dim Subtotal_Exp As Decimal = 0
            Dim Subtotal_Bal As Decimal = 0

            Dim Subtotal_Rec2 As Decimal = 0
            Dim Subtotal_Exp2 As Decimal = 0

            TheDataView_PP.RowFilter = ""
            TheDataView_PP.Sort = "PP_Id"
            Dim FindIndex As Integer = -1

            For i = 0 To theDataview_P.Count - 1
                '大小計清0
                Subtotal_Rec2 = 0
                Subtotal_Exp2 = 0
                Subtotal_Bal = 0
                '-----房東明細-----
                TheBodyString = TheBodyString & "<hr/><br />"
                TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString = TheBodyString & theDataview_P(i)("Peop_Name").ToString
                TheBodyString = TheBodyString & "</div>"
                TheBodyString = TheBodyString & "<br />"
                Subtotal_Rec = 0
                Subtotal_Exp = 0

                TheBodyString = TheBodyString & "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"

                TheBodyString = TheBodyString & "<tr>"
                TheBodyString = TheBodyString & "<td width='80px' align='left'>" & Received.LblFromTitle.Text & "</td>"
                TheBodyString = TheBodyString & "<td width='100px' align='left'>" & Received.LblDateTitle.Text & "</td>"
                TheBodyString = TheBodyString & "<td align='left'>" & MDI_Main.EditMenu_ReceiveItem.Text & "</td>"
                TheBodyString = TheBodyString & "<td width='100px' align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                TheBodyString = TheBodyString & "<td width='100px' align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                TheBodyString = TheBodyString & "<td width='100px' align='right'>" & Received.LblBalanceTitle.Text & "</td>"
                TheBodyString = TheBodyString & "</tr>"

                TheBodyString = TheBodyString & "</table>"

                ' Bills are linked to a person through Rec_From = Peop_Id, the same column the
                ' tenant report compares with Ten_Id.
                TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and  Rec_From='" & theDataview_P(i)("Peop_Id").ToString & "'"


                If TheDataView_Rec.Count > 0 Then
                    TheBodyString = TheBodyString & "<table style='width: 100%;  font-size: 12px;'>"
                    For ii = 0 To TheDataView_Rec.Count - 1
                        '帳單資料
                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(ii)("Rec_Id").ToString & "'"
                        Temp1 = ""

                        Subtotal_Rec = 0
                        Subtotal_Exp = 0

                        If TheDataView_RecD.Count > 0 Then

                            For iii = 0 To TheDataView_RecD.Count - 1
                                ' Same tax rule as the tenant report: RD_Tax is added to either
                                ' total only when the bill's UBfield_01 is "1".
                                If TheDataView_Rec(ii)("UBfield_01").ToString = "1" Then '計入稅金與AC
                                    If CBool(TheDataView_RecD(iii)("RD_RecOrExp")) Then
                                        Subtotal_Rec = Subtotal_Rec + CDec(TheDataView_RecD(iii)("RD_Total")) + CDec(TheDataView_RecD(iii)("RD_Tax"))
                                    Else
                                        Subtotal_Exp = Subtotal_Exp + CDec(TheDataView_RecD(iii)("RD_Total")) + CDec(TheDataView_RecD(iii)("RD_Tax"))
                                    End If
                                Else '不計入稅金與AC
                                    If CBool(TheDataView_RecD(iii)("RD_RecOrExp")) Then
                                        Subtotal_Rec = Subtotal_Rec + CDec(TheDataView_RecD(iii)("RD_Total"))
                                    Else
                                        Subtotal_Exp = Subtotal_Exp + CDec(TheDataView_RecD(iii)("RD_Total"))
                                    End If
                                End If

                                ' Relies on the PP_Id sort set before the person loop.
                                FindIndex = TheDataView_PP.Find(TheDataView_RecD(iii)("PP_Id").ToString)
                                If FindIndex > -1 Then
                                    Temp1 = Temp1 & IIf(Temp1 = "", "", " / ") & TheDataView_PP(FindIndex)("PP_Name").ToString & IIf(TheDataView_RecD(iii)("RD_From").ToString = "", "", " (" & TranslateDateFromDB(TheDataView_RecD(iii)("RD_From").ToString) & "~" & TranslateDateFromDB(TheDataView_RecD(iii)("RD_To").ToString) & ")")
                                End If
                            Next
                        End If

                        Subtotal_Rec2 = Subtotal_Rec2 + Subtotal_Rec
                        Subtotal_Exp2 = Subtotal_Exp2 + Subtotal_Exp
                        ' As in the tenant report, this adds the stored Rec_Balance of each bill.
                        Subtotal_Bal = Subtotal_Bal + CDec(TheDataView_Rec(ii)("Rec_Balance"))

                        TheBodyString = TheBodyString & "<tr>"
                        TheBodyString = TheBodyString & "<td width='80px' align='left' valign='top'>" & theDataview_P(i)("Peop_Name").ToString & "</td>"
                        TheBodyString = TheBodyString & "<td width='100px' align='left' valign='top'>" & TranslateDate(TheDataView_Rec(ii)("Rec_Date").ToString) & "</td>"
                        TheBodyString = TheBodyString & "<td align='left' valign='top'>" & Temp1 & "</td>"
                        TheBodyString = TheBodyString & "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(Subtotal_Rec) & "</td>"
                        TheBodyString = TheBodyString & "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(Subtotal_Exp) & "</td>"
                        TheBodyString = TheBodyString & "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(TheDataView_Rec(ii)("Rec_Balance")) & "</td>"
                        TheBodyString = TheBodyString & "</tr>"
                    Next

                    '房東小計
                    TheBodyString = TheBodyString & "</table>"

                    TheBodyString = TheBodyString & "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                    TheBodyString = TheBodyString & "<tr>"
                    ' The label cell takes the auto width, and the three amount cells line up with
                    ' the 100px header columns.
                    TheBodyString = TheBodyString & "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                    TheBodyString = TheBodyString & "<td width='100px' align='right'>" & CheckNegativeWithCurrence(Subtotal_Rec2) & "</td>"
                    TheBodyString = TheBodyString & "<td width='100px' align='right'>" & CheckNegativeWithCurrence(Subtotal_Exp2) & "</td>"
                    TheBodyString = TheBodyString & "<td width='100px' align='right'>" & CheckNegativeWithCurrence(Subtotal_Bal) & "</td>"
                    TheBodyString = TheBodyString & "</tr>"
                    TheBodyString = TheBodyString & "</table>"

                    TheBodyString = TheBodyString & "<br />"
                End If

                ' The bar moves by one per person, capped at 100.
                If ProgressBar1.Value < 100 Then ProgressBar1.Value += 1
            Next
        End If


        TheBodyString = TheBodyString & "</body></html>"

        ' This replaces any report already shown in WebBrowser2, including one built by the tenant
        ' method.
        WebBrowser2.DocumentText = TheBodyString
        ProgressBar1.Value = 100
        Application.DoEvents()
        ProgressBar1.Visible = False
    End Sub

End Class
