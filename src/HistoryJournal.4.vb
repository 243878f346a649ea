' Builds an HTML income and outcome report for the entry chosen in CombName, covering StartDate to
' EndDate, and shows it in WebBrowser2. It first narrows a copy of RecP to at most one entry per
' Rec_Id. It then walks each TheDataView_R row, writing a heading, address and manager lines, one
' row per regular PP category, a subtotal, and finally rows for the PP ids PP_Bone, PP_Deposi and
' PP_Account. Amounts are gathered by re-filtering shared form-level views, so their RowFilter and
' Sort stay changed afterwards. The whole page accumulates in TheBodyString and is assigned once
' at the end.
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form


    Private Sub CreateHTML_10_Room()
        Dim TempDataView As DataView
        ' A local view over a copy of RecP, so the deletions below leave the shared table untouched.
        Dim TheDataView_RecP As New DataView(TheDataSet.Tables("RecP").Copy())

        Call CheckDateTime_RecExpHistory()
        ' Limits TheDataView_R to the row whose Room_Id matches the chosen entry; CombName needs a
        ' selection, because a SelectedIndex of -1 cannot index NameArr.
        TheDataView_R.RowFilter = "Room_Id='" & NameArr(CombName.SelectedIndex) & "'"

        ' The backslash makes each slash literal, so both bounds are written as yyyy/MM/dd
        ' whatever the culture's date separator, and both ends of the range are inclusive.
        TheDataView_RecP.RowFilter = "RP_Date>='" & Format(StartDate, "yyyy\/MM\/dd") + "' and " & _
                                    "RP_Date<='" & Format(EndDate, "yyyy\/MM\/dd") + "'"
        ' Sorting by REC_Id then RP_Date keeps each record's entries together, with its latest
        ' in-range entry last, which the backward loop below reaches first.
        TheDataView_RecP.Sort = "REC_Id,RP_Date"

        '-----------------------------
        Dim TempRec_ID As String
        ' TempRec_ID holds the Rec_Id of the group being visited; starting empty makes the first
        ' visited row open a new group.
        TempRec_ID = ""
        Dim qqqqqq As Integer
        If TheDataView_RecP.Count > 0 Then
            ' Unlike TheDataView_RecP, this view is not limited by date, so it can tell whether an
            ' entry is the newest one its record has overall.
            TempDataView = New DataView(TheDataSet.Tables("RecP"))
            ' Walks backwards because a deleted row drops out of the view, and going from the end
            ' leaves the indexes not yet visited unchanged. Example: record A has in-range entries
            ' d1 < d2 and a later entry d3 outside the range. The d2 row opens group A but is
            ' deleted because d3 is newest, then d1 is deleted as a repeat, so A contributes
            ' nothing. Without d3, d2 would be kept and d1 still deleted.
            For qqqqqq = TheDataView_RecP.Count - 1 To 0 Step -1
                ' Any further row with the same Rec_Id is an older in-range entry of a group
                ' already decided, so it is always dropped.
                If TempRec_ID = TheDataView_RecP.Item(qqqqqq)("Rec_Id").ToString Then
                    ' Delete marks the row deleted only in the local copy, not in the RecP table
                    ' itself.
                    TheDataView_RecP.Item(qqqqqq).Delete()
                Else
                    TempRec_ID = TheDataView_RecP.Item(qqqqqq)("Rec_Id").ToString
                    TempDataView.RowFilter = "Rec_Id='" & TempRec_ID & "'"
                    TempDataView.Sort = "RP_Date DESC"
                    ' With a single RecP row for this record, that row is necessarily the newest,
                    ' so it is kept without comparing.
                    If TempDataView.Count > 1 Then
                        ' Keeps the group's newest in-range entry only when its RP_Id matches the
                        ' first row of the descending sort, meaning it is also the record's newest
                        ' entry overall.
                        If TheDataView_RecP.Item(qqqqqq)("RP_Id").ToString <> TempDataView.Item(0)("RP_Id") Then
                            TheDataView_RecP.Item(qqqqqq).Delete()
                        End If
                    End If
                End If
            Next
        End If


        Dim i As Integer
        Dim ComTotalRec As Decimal
        Dim ComTotalExp As Decimal
        Dim TempReal As Decimal
        Dim TempBalance As Decimal
        Dim k As Integer
        Dim j As Integer
        Dim DIndex As Integer
        Dim EIndex As Integer

        ' DoEvents lets the bar repaint before the long loops below hold the UI thread.
        ProgressBar1.Visible = True
        ProgressBar1.Value = 1
        Application.DoEvents()
        '------------------------------------------------------------

        TheBodyString = "<html><head><title></title></head>"
        TheBodyString += "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"
        TheBodyString += "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString += Me.Text & " - " & MDI_Main.AddMenu_AddHouse.Text
        TheBodyString += "</div>"
        TheBodyString += "<br />"

        ' When the stored Dateformat is exactly yyyy/MM/dd, it is swapped for the escaped form so
        ' the slashes stay literal; any other stored pattern goes to Format unchanged. Only the
        ' first row of table S is read.
        TheBodyString += PiorTitle.Text & ": " & Format(Me.StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(Me.EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & "<br />"


        If TheDataView_R.Count > 0 Then
            TempReal = 0
            TempBalance = 0
            ComTotalRec = 0
            ComTotalExp = 0
            TheDataView_PP.RowFilter = ""

            ' Each pass writes one section, and ComTotalRec and ComTotalExp are reset here so a
            ' subtotal never carries over into the next section.
            For i = 0 To TheDataView_R.Count - 1
                ComTotalRec = 0
                ComTotalExp = 0

                TheBodyString += "<hr/><br />"
                TheDataView_H.RowFilter = "House_Id='" & TheDataView_R(i)("House_Id").ToString & "'"

                TheBodyString += "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"

                TheBodyString = TheBodyString & IIf(TheDataView_H.Count > 0, TheDataView_H(0)("House_Name").ToString & " - " & TheDataView_R(i)("Room_Name").ToString, TheDataView_R(i)("Room_Name").ToString)
                TheBodyString += "</div>"
                TheBodyString += "<br />"

                ' Address and manager lines appear only when a House row matched this section's
                ' House_Id.
                If TheDataView_H.Count > 0 Then
                    TheBodyString += My.Resources.FormTitle.String7 & ": " & TheDataView_H(0)("House_Address").ToString & "<br />"

                    ' The manager name line is written only when a matching MG row exists and its
                    ' MG_Name is non-empty.
                    TheDataView_MG.RowFilter = "MG_Id='" & TheDataView_H(0)("MG_Id").ToString & "'"
                    If TheDataView_MG.Count > 0 Then
                        If TheDataView_MG(0)("MG_Name").ToString <> "" Then
                            TheBodyString += My.Resources.FormTitle.String53 & ": " & TheDataView_MG(0)("MG_Name").ToString & "<br />"
                        End If
                    End If

                    ' TheDataView_MGComp is matched on UBfield_01 holding the MG_Id; its
                    ' UBfield_02 supplies the company line, again only when non-empty.
                    TheDataView_MGComp.RowFilter = "UBfield_01='" & TheDataView_H(0)("MG_Id").ToString & "'"
                    If TheDataView_MGComp.Count > 0 Then
                        If TheDataView_MGComp(0)("UBfield_02").ToString <> "" Then
                            TheBodyString += Manager.LblCompanyName.Text & ": " & TheDataView_MGComp(0)("UBfield_02").ToString & "<br />"
                        End If
                    End If
                End If

                ' Regular categories leave out the three account-type PP ids, which get their own
                ' rows after the subtotal; PP_Sort fixes the row order.
                TheDataView_PP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' " & _
                                           "and PP_Id<>'PP_Account'"
                TheDataView_PP.Sort = "PP_Sort"

                If TheDataView_PP.Count > 0 Then

                    TheBodyString += "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                    TheBodyString += "<tr>"
                    TheBodyString += "<td align='left'>" & Purpose.DataGridView1.Columns("PP_Name").HeaderText & "</td>"
                    TheBodyString += "<td width='150px' align='right'>" & My.Resources.FormTitle.String42 & "</td>"  'Income
                    TheBodyString += "<td width='150px' align='right'>" & My.Resources.FormTitle.String43 & "</td>"  'Outcome
                    TheBodyString += "</tr>"
                    TheBodyString += "</table>"


                    ' For each category, TempReal and TempBalance restart at zero and collect
                    ' every matching detail line reached through the surviving RecP entries.
                    For j = 0 To TheDataView_PP.Count - 1
                        TempReal = 0
                        TempBalance = 0
                        If TheDataView_RecP.Count > 0 Then
                            For DIndex = 0 To TheDataView_RecP.Count - 1
                                ' Keeps Rec rows for this RecP entry whose House_Id equals this
                                ' section's Room_Id and whose Rec_Balance is 0, so a record
                                ' reaches the totals only through its one surviving RecP entry.
                                TheDataView_Rec.RowFilter = "Rec_Id='" & TheDataView_RecP.Item(DIndex)("Rec_Id").ToString & "'" & _
                                                            " and (House_Id='" & TheDataView_R(i)("Room_Id").ToString & "') " & _
                                                            " and Rec_Balance=0" '不算上前面的

                                If TheDataView_Rec.Count > 0 Then
                                    For EIndex = 0 To TheDataView_Rec.Count - 1
                                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(EIndex)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(j)("PP_Id").ToString & "'"

                                        If TheDataView_RecD.Count > 0 Then
                                            For k = 0 To TheDataView_RecD.Count - 1

                                                ' A UBfield_01 of "1" on the Rec row adds RD_Tax to
                                                ' RD_Total, while any other value counts RD_Total
                                                ' alone; RD_RecOrExp True goes to income and False
                                                ' to outcome. Example: RD_Total 100, RD_Tax 5,
                                                ' UBfield_01 "1" and RD_RecOrExp True add 105 to
                                                ' TempReal, while UBfield_01 "0" would add 100.
                                                If TheDataView_Rec.Item(EIndex)("UBfield_01").ToString = "1" Then
                                                    If CBool(TheDataView_RecD.Item(k)("RD_RecOrExp")) = True Then
                                                        TempReal = TempReal + CDec(TheDataView_RecD.Item(k)("RD_Total")) + CDec(TheDataView_RecD.Item(k)("RD_Tax"))
                                                    Else
                                                        TempBalance = TempBalance + CDec(TheDataView_RecD.Item(k)("RD_Total")) + CDec(TheDataView_RecD.Item(k)("RD_Tax"))
                                                    End If
                                                Else
                                                    If CBool(TheDataView_RecD.Item(k)("RD_RecOrExp")) = True Then
                                                        TempReal = TempReal + CDec(TheDataView_RecD.Item(k)("RD_Total"))
                                                    Else
                                                        TempBalance = TempBalance + CDec(TheDataView_RecD.Item(k)("RD_Total"))
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If
                        ' Only regular categories feed the subtotal; the account-type rows below
                        ' never reach ComTotalRec or ComTotalExp.
                        ComTotalRec = ComTotalRec + TempReal
                        ComTotalExp = ComTotalExp + TempBalance

                        TheBodyString += "<table style='width: 100%;  font-size: 12px;'>"
                        TheBodyString += "<tr>"
                        TheBodyString += "<td align='left'>" & TheDataView_PP(j)("PP_Name").ToString & "</td>"
                        TheBodyString += "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TempReal) & "</td>"  'Income
                        TheBodyString += "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TempBalance) & "</td>"  'Outcome
                        TheBodyString += "</tr>"
                        TheBodyString += "</table>"
                    Next

                    'Sub
                    TheBodyString += "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                    TheBodyString += "<tr>"
                    TheBodyString += "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                    TheBodyString += "<td width='150px' align='right'>" & CheckNegativeWithCurrence(ComTotalRec) & "</td>"  'Income
                    TheBodyString += "<td width='150px' align='right'>" & CheckNegativeWithCurrence(ComTotalExp) & "</td>"  'Outcome
                    TheBodyString += "</tr>"
                    TheBodyString += "</table>"
                    TheBodyString += "<br />"
                End If
                '-----------------------------------
                'Account-----------------------------------
                TheDataView_PP.RowFilter = "PP_Id='PP_Bone' or PP_Id='PP_Deposi' or PP_Id='PP_Account' "
                TheDataView_PP.Sort = "PP_Sort"
                If TheDataView_PP.Count > 0 Then
                    For j = 0 To TheDataView_PP.Count - 1
                        TempReal = 0
                        TempBalance = 0

                        TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") + "' and " & _
                                                    "Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") + "'" & _
                                                    " and (House_Id='" & TheDataView_R(i)("Room_Id").ToString & "')" & _
                                                    " and Rec_Balance=0"
                        If TheDataView_Rec.Count > 0 Then
                            For EIndex = 0 To TheDataView_Rec.Count - 1
                                TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(EIndex)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(j)("PP_Id").ToString & "'"
                                If TheDataView_RecD.Count > 0 Then
                                    For k = 0 To TheDataView_RecD.Count - 1
                                        ' The same tax and income or outcome rules apply here as
                                        ' for the regular categories.
                                        If TheDataView_Rec.Item(EIndex)("UBfield_01").ToString = "1" Then
                                            If CBool(TheDataView_RecD.Item(k)("RD_RecOrExp")) = True Then
                                                TempReal = TempReal + CDec(TheDataView_RecD.Item(k)("RD_Total")) + CDec(TheDataView_RecD.Item(k)("RD_Tax"))
                                            Else
                                                TempBalance = TempBalance + CDec(TheDataView_RecD.Item(k)("RD_Total")) + CDec(TheDataView_RecD.Item(k)("RD_Tax"))
                                            End If
                                        Else
                                            If CBool(TheDataView_RecD.Item(k)("RD_RecOrExp")) = True Then
                                                TempReal = TempReal + CDec(TheDataView_RecD.Item(k)("RD_Total"))
                                            Else
                                                TempBalance = TempBalance + CDec(TheDataView_RecD.Item(k)("RD_Total"))
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End If

                        TheBodyString += "<table style='width: 100%;  font-size: 12px;'>"
                        TheBodyString += "<tr>"
                        TheBodyString += "<td align='left'>" & TheDataView_PP(j)("PP_Name").ToString & "</td>"
                        TheBodyString += "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TempReal) & "</td>"  'Income
                        TheBodyString += "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TempBalance) & "</td>"  'Outcome
                        TheBodyString += "</tr>"
                        TheBodyString += "</table>"
                    Next
                    TheBodyString += "<br />"
                End If 'end of Account
                ' Advances one step per section and stops at 100; with 150 sections, the bar
                ' reaches 100 after the 99th and stays full.
                If ProgressBar1.Value < 100 Then ProgressBar1.Value += 1
            Next 'room
        End If

        TheBodyString += "</body></html>"

        ' Assigning DocumentText once loads the complete page into WebBrowser2, after which the
        ' bar is shown full and then hidden.
        WebBrowser2.DocumentText = TheBodyString
        ProgressBar1.Value = 100
        Application.DoEvents()
        ProgressBar1.Visible = False
    End Sub

End Class
