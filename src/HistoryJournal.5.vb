' Builds an HTML history report of settled receipts for one tenant or all open tenants, over the
' period from StartDate to EndDate, and shows it in WebBrowser2. The RecP payment rows in the
' period are reduced to one per receipt, and only when that row is the receipt's latest payment.
' For each tenant, the RecD detail amounts of those receipts are summed per purpose into debit and
' credit columns, and ordinary purposes get a subtotal. Along the way it reassigns RowFilter and
' Sort on the form-level views TheDataView_T, _PP, _Rec and _RecD and leaves them that way, and it
' rebuilds TheBodyString from scratch.
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

#Region "驗入歷史帳目: _10_Tenant"
    Private Sub CreateHTML_10_Tenant()
        ' A local view over a copy of RecP, so the deletions below leave the shared table untouched.
        Dim TheDataView_RecP As New DataView(TheDataSet.Tables("RecP").Copy())
        ' Runs before StartDate and EndDate are read by the filters below.
        CheckDateTime_RecExpHistory()


        ' "TenantsAll" selects every tenant not closed, ordered by Ten_Order then Ten_Company. Any
        ' other entry is taken as a single Ten_Id, and Sort is left as it was.
        If NameArr(CombName.SelectedIndex) = "TenantsAll" Then

            TheDataView_T.RowFilter = "Ten_CloseYn=False"
            TheDataView_T.Sort = "Ten_Order,Ten_Company"
        Else

            TheDataView_T.RowFilter = "Ten_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If

        ' The "\/" escape forces a literal slash instead of the culture's date separator, so both
        ' bounds read as yyyy/MM/dd.
        TheDataView_RecP.RowFilter = "RP_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and RP_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "'"
        TheDataView_RecP.Sort = "REC_Id,RP_Date"

        ' Sorted by REC_Id then RP_Date ascending, so walking backwards meets each receipt's
        ' latest in-range payment first. Going backwards also keeps the lower indices valid while
        ' Delete drops rows from the view.
        Dim REC_IdTemp As String = ""
        If TheDataView_RecP.Count > 0 Then
            Dim TheDataView_RecPOrder As DataView = New DataView(TheDataSet.Tables("RecP"))
            For uI As Integer = TheDataView_RecP.Count - 1 To 0 Step -1

                ' Any earlier payment row of a receipt whose later row has already been seen is
                ' removed, so each receipt is counted at most once below.
                If REC_IdTemp = TheDataView_RecP(uI)("Rec_Id").ToString Then

                    TheDataView_RecP(uI).Delete()
                Else
                    REC_IdTemp = TheDataView_RecP(uI)("Rec_Id").ToString

                    ' This view is over the original table without the date filter, so index 0 is
                    ' the receipt's latest payment of all time.
                    TheDataView_RecPOrder.RowFilter = "Rec_Id='" & REC_IdTemp & "'"
                    TheDataView_RecPOrder.Sort = "RP_Date DESC"
                    If TheDataView_RecPOrder.Count > 1 Then
                        ' A receipt also paid after EndDate loses its in-range row here. For
                        ' example, rows dated d1 < d2 in range plus d3 after EndDate: d2 is
                        ' dropped here because d3 is the latest, and d1 is dropped as a repeat, so
                        ' the receipt does not appear.
                        If TheDataView_RecP(uI)("RP_Id").ToString <> TheDataView_RecPOrder(0)("RP_Id") Then

                            ' Delete marks the row deleted only in the local copy, not in the
                            ' RecP table itself.
                            TheDataView_RecP(uI).Delete()
                        End If
                    End If
                End If
            Next
        End If

        ProgressBar1.Visible = True
        ProgressBar1.Value = 1
        ' Lets the progress bar paint before the long loop blocks the UI thread.
        Application.DoEvents()


        TheBodyString = "<html><head><title></title></head>"
        TheBodyString &= "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString &= "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString &= Me.Text & " - " & MDI_Main.AddMenu_AddTenant.Text
        TheBodyString &= "</div>"


        TheBodyString &= "<br />"


        ' A stored "yyyy/MM/dd" format is swapped for its escaped form so the slashes stay
        ' literal. Any other stored format is passed to Format as it is.
        TheBodyString &= PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & "<br />"


        Dim Recdebit As Decimal
        Dim Reccredit As Decimal
        Dim SumRecdebit As Decimal
        Dim SumReccredit As Decimal

        ' With no matching tenant, the page holds only the title and the period.
        If TheDataView_T.Count > 0 Then

            Recdebit = 0
            Reccredit = 0
            SumRecdebit = 0
            SumReccredit = 0

            TheDataView_PP.RowFilter = ""


            For z As Integer = 0 To TheDataView_T.Count - 1

                ' Subtotals restart for each tenant. Recdebit and Reccredit restart for each
                ' purpose below.
                SumRecdebit = 0
                SumReccredit = 0

                TheBodyString &= "<hr/><br />"
                TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString &= TheDataView_T(z)("Ten_Company").ToString
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"


                ' First section: every purpose except the three special IDs, each rendered as a
                ' row and added into the subtotal.
                TheDataView_PP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                TheDataView_PP.Sort = "PP_Sort"

                If TheDataView_PP.Count > 0 Then


                    TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                    TheBodyString &= "<tr>"
                    TheBodyString &= "<td align='left'>" & Purpose.DataGridView1.Columns("PP_Name").HeaderText & "</td>"
                    TheBodyString &= "<td width='150px' align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                    TheBodyString &= "<td width='150px' align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                    TheBodyString &= "</tr>"
                    TheBodyString &= "</table>"

                    For g As Integer = 0 To TheDataView_PP.Count - 1

                        Recdebit = 0
                        Reccredit = 0

                        If TheDataView_RecP.Count > 0 Then
                            For u As Integer = 0 To TheDataView_RecP.Count - 1
                                ' Links each surviving payment row to this tenant's receipts with
                                ' Rec_Balance=0. Amounts are picked by payment date, not receipt
                                ' date.
                                TheDataView_Rec.RowFilter = "Rec_Id='" & TheDataView_RecP(u)("Rec_Id").ToString & "' and Rec_From='" & TheDataView_T(z)("Ten_Id").ToString & "' and Rec_Balance=0"
                                If TheDataView_Rec.Count > 0 Then
                                    For n As Integer = 0 To TheDataView_Rec.Count - 1

                                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(n)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(g)("PP_Id").ToString & "'"
                                        If TheDataView_RecD.Count > 0 Then
                                            For v As Integer = 0 To TheDataView_RecD.Count - 1
                                                ' 將_REC的第四位數1和0設value
                                                If TheDataView_Rec(n)("UBfield_01").ToString = "1" Then
                                                    ' With UBfield_01 equal to "1", tax is added to the
                                                    ' amount. RD_RecOrExp True sends it to the debit
                                                    ' column and False to the credit column. Example:
                                                    ' RD_Total 100 and RD_Tax 5 add 105 to Recdebit when
                                                    ' the flag is "1", and only 100 otherwise.
                                                    If CBool(TheDataView_RecD(v)("RD_RecOrExp")) Then
                                                        Recdebit += CDec(TheDataView_RecD(v)("RD_Total")) + CDec(TheDataView_RecD(v)("RD_Tax"))
                                                    Else
                                                        Reccredit += CDec(TheDataView_RecD(v)("RD_Total")) + CDec(TheDataView_RecD(v)("RD_Tax"))

                                                    End If
                                                Else
                                                    If CBool(TheDataView_RecD(v)("RD_RecOrExp")) Then
                                                        Recdebit += CDec(TheDataView_RecD(v)("RD_Total"))
                                                    Else
                                                        Reccredit += CDec(TheDataView_RecD(v)("RD_Total"))
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If

                        ' Only the ordinary purposes feed the subtotal. The special purposes below
                        ' are never added to it.
                        SumRecdebit += Recdebit
                        SumReccredit += Reccredit


                        TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & TheDataView_PP(g)("PP_Name").ToString & "</td>"
                        ' Each purpose gets a row, even when both its amounts are zero.
                        TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(Recdebit) & "</td>"
                        TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(Reccredit) & "</td>"
                        TheBodyString &= "</tr>"
                        TheBodyString &= "</table>"


                    Next

                    TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                    TheBodyString &= "<tr>"
                    TheBodyString &= "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                    TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(SumRecdebit) & "</td>"
                    TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(SumReccredit) & "</td>"
                    TheBodyString &= "</tr>"
                    TheBodyString &= "</table>"
                    TheBodyString &= "<br />"
                End If


                ' Second section: the three special purposes, listed without a subtotal.
                TheDataView_PP.RowFilter = "PP_Id='PP_Bone' or PP_Id='PP_Deposi' or PP_Id='PP_Account' "
                TheDataView_PP.Sort = "PP_Sort"

                If TheDataView_PP.Count > 0 Then

                    For k As Integer = 0 To TheDataView_PP.Count - 1

                        Recdebit = 0
                        Reccredit = 0

                        ' This selects receipts by Rec_Date within the period instead of going
                        ' through the reduced payment rows. A special-purpose amount therefore
                        ' follows the receipt date and ignores the latest-payment rule.
                        TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and Rec_From='" & TheDataView_T(z)("Ten_Id").ToString & "' and Rec_Balance=0"
                        If TheDataView_Rec.Count > 0 Then
                            For n As Integer = 0 To TheDataView_Rec.Count - 1

                                TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(n)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(k)("PP_Id").ToString & "'"
                                If TheDataView_RecD.Count > 0 Then
                                    For v As Integer = 0 To TheDataView_RecD.Count - 1
                                        ' Same tax and debit/credit split as in the first section.
                                        If TheDataView_Rec(n)("UBfield_01").ToString = "1" Then
                                            If CBool(TheDataView_RecD(v)("RD_RecOrExp")) Then
                                                Recdebit += CDec(TheDataView_RecD(v)("RD_Total")) + CDec(TheDataView_RecD(v)("RD_Tax"))


                                            Else

                                                Reccredit += CDec(TheDataView_RecD(v)("RD_Total")) + CDec(TheDataView_RecD(v)("RD_Tax"))

                                            End If
                                        Else
                                            If CBool(TheDataView_RecD(v)("RD_RecOrExp")) Then
                                                Recdebit += CDec(TheDataView_RecD(v)("RD_Total"))

                                            Else

                                                Reccredit += CDec(TheDataView_RecD(v)("RD_Total"))

                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End If

                        TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & TheDataView_PP(k)("PP_Name").ToString & "</td>"
                        TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(Recdebit) & "</td>"
                        TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(Reccredit) & "</td>"
                        TheBodyString &= "</tr>"
                        TheBodyString &= "</table>"
                    Next
                    TheBodyString &= "<br />"
                End If

                ' Advances by one step per tenant and stops at 100, so with more than 99 tenants
                ' the bar stays full.
                If ProgressBar1.Value < 100 Then
                    ProgressBar1.Value += 1
                End If

            Next

        End If
        TheBodyString &= "</body></html>"
        ' Setting DocumentText makes the browser control render the finished page.
        WebBrowser2.DocumentText = TheBodyString
        ' The bar is set to full and repainted before it is hidden, even if the per-tenant steps
        ' did not reach 100.
        ProgressBar1.Value = 100
        Application.DoEvents()
        ProgressBar1.Visible = False
    End Sub

#End Region
End Class
