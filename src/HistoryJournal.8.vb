' Builds an HTML report of receipt rows and their detail amounts over a date range and shows it in
' the form's WebBrowser2 control, either per house (every open house or one chosen house) or for
' one chosen room. Both methods first call CheckDateTime_RecExpHistory, then narrow the form's
' shared DataViews with RowFilter strings and append markup to the shared TheBodyString field. For
' each receipt they sum its detail lines into received and expense columns, build a description
' from the PP view, and print a payer name. The sums are also added into a subtotal row. A
' progress bar is shown while the string is built, and the finished text is assigned to the
' browser once at the end.
Imports Microsoft.office.interop
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Selection "HouseAll" lists every house whose House_CloseYn is False, ordered by House_Order
    ''' then House_Name; any other selection is used as a House_Id. Each house gets a header, a
    ''' heading table, one row per receipt in range and a subtotal table, all appended to
    ''' TheBodyString.
    ''' </summary>
    Private Sub CreateHTML_40_House()


        ' Called before StartDate and EndDate are first read below, in both methods.
        Call CheckDateTime_RecExpHistory()

        ' NameArr is indexed by the combo box's selected position, so it needs one entry per combo
        ' item: either the literal "HouseAll" or a house id.
        If NameArr(CombName.SelectedIndex) = "HouseAll" Then
            TheDataView_H.RowFilter = "House_CloseYn=False"

            TheDataView_H.Sort = "House_Order,House_Name"
        Else
            ' Only the filter changes in this branch; the view's Sort keeps whatever value it
            ' already has.
            TheDataView_H.RowFilter = "House_Id='" & NameArr(CombName.SelectedIndex) & "'"

        End If

        ' Starts at 1 and gains one step per house below. DoEvents lets the bar paint before the
        ' string build keeps the UI thread busy.
        ProgressBar1.Visible = True
        ProgressBar1.Value = 1
        Application.DoEvents()

        TheBodyString = "<html><head><title></title></head>"
        TheBodyString &= "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString &= "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString &= Me.Text & " - " & MDI_Main.AddMenu_AddHouse.Text
        TheBodyString &= "</div>"
        TheBodyString &= "<br />"
        ' When the stored setting is exactly "yyyy/MM/dd" it becomes "yyyy\/MM\/dd", because in
        ' .NET custom formats an unescaped slash prints the current culture's date separator;
        ' escaping keeps literal slashes. Any other stored pattern goes to Format unchanged. Row 0
        ' of table "S" must exist for this line to run.
        TheBodyString &= PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
        TheBodyString &= "<br />"

        Dim HIStr As String
        Dim HNStr As String
        Dim HSum As Decimal
        Dim ESum As Decimal
        Dim PPIdx As Integer
        Dim MRSumRec As Decimal
        Dim MRSumExp As Decimal
        Dim MRSumBal As Decimal
        Dim i, j, k As Integer
        If TheDataView_H.Count > 0 Then

            HIStr = ""
            HNStr = ""
            MRSumRec = 0
            MRSumExp = 0
            HSum = 0
            ESum = 0
            MRSumBal = 0
            ' DataView.Find searches the view's sort key, so clearing the filter and sorting on
            ' PP_Id is what lets the PP_Id lookups in the detail loop find every PP row.
            TheDataView_PP.RowFilter = ""
            TheDataView_PP.Sort = "PP_Id"
            PPIdx = -1
            For i = 0 To TheDataView_H.Count - 1
                ' Per-house accumulators: HSum collects received amounts, ESum expense amounts and
                ' MRSumBal receipt balances across this house's receipts, and they feed its
                ' subtotal row.
                HSum = 0
                ESum = 0
                MRSumBal = 0

                TheBodyString &= "<hr/><br />"
                TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString &= TheDataView_H.Item(i)("House_Name").ToString
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"
                TheBodyString &= My.Resources.FormTitle.String7 & ": " & TheDataView_H.Item(i)("House_Address").ToString & "<br />"


                ' “房東”查询
                TheDataView_MG.RowFilter = "MG_Id='" & TheDataView_H.Item(i)("MG_Id").ToString & "'"
                ' The house's MG_Id selects an MG row. The name line is printed only when a row
                ' exists and its MG_Name is non-empty.
                If TheDataView_MG.Count > 0 Then
                    If TheDataView_MG.Item(0)("MG_Name").ToString <> "" Then
                        TheBodyString &= My.Resources.FormTitle.String53 & ": " & TheDataView_MG.Item(0)("MG_Name").ToString & "<br />"
                    End If
                End If

                '公司名
                TheDataView_MGComp.RowFilter = "UBfield_01='" & TheDataView_H.Item(i)("MG_Id").ToString & "'"
                ' The same MG_Id is matched against UBfield_01 of the MGComp view, and UBfield_02
                ' of the first match is printed under the company label when non-empty.
                If TheDataView_MGComp.Count > 0 Then
                    If TheDataView_MGComp.Item(0)("UBfield_02").ToString <> "" Then
                        TheBodyString &= Manager.LblCompanyName.Text & ": " & TheDataView_MGComp.Item(0)("UBfield_02").ToString & "<br />"
                    End If
                End If


                ' “房東”查询 結束


                MRSumRec = 0
                MRSumExp = 0
                ' The heading row is its own bordered table. The receipt and subtotal tables below
                ' reuse the same widths (80, 100, flexible, 100, 100, 100 px), so the columns line
                ' up across the separate tables.
                TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                TheBodyString &= "<tr>"
                TheBodyString &= "<td width='80px' align='left'>" & Received.LblFromTitle.Text & "</td>"
                TheBodyString &= "<td width='100px' align='left'>" & Received.LblDateTitle.Text & "</td>"
                TheBodyString &= "<td align='left'>" & MDI_Main.EditMenu_ReceiveItem.Text & "</td>"
                TheBodyString &= "<td width='100px' align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                TheBodyString &= "<td width='100px' align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                TheBodyString &= "<td width='100px' align='right'>" & Received.LblBalanceTitle.Text & "</td>"
                TheBodyString &= "</tr>"
                TheBodyString &= "</table>"

                ' Receipts are limited to the period using fixed yyyy/MM/dd text, independent of
                ' the display setting above, and to the house through the clause
                ' MakeingHouseRoomString returns. The parentheses keep that clause as one group
                ' under the "and".
                TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (" & MakeingHouseRoomString(TheDataView_H.Item(i)("House_Id").ToString, "House_Id") & ")"
                ' A house with no receipts in range still gets its header and heading table, but
                ' no rows and no subtotal.
                If TheDataView_Rec.Count > 0 Then
                    TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                    For j = 0 To TheDataView_Rec.Count - 1
                        ' Details are tied to a receipt through Rec_Id. The description and both
                        ' amounts restart for every receipt.
                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j)("Rec_Id").ToString & "'"
                        HNStr = ""
                        MRSumRec = 0
                        MRSumExp = 0
                        If TheDataView_RecD.Count > 0 Then
                            For k = 0 To TheDataView_RecD.Count - 1
                                ' UBfield_01 = "1" on the receipt makes each detail count RD_Total
                                ' plus RD_Tax; any other value counts RD_Total alone. RD_RecOrExp
                                ' True sends the amount to the received column, and False sends it
                                ' to expense. Example: a True detail with total 100 and tax 5 adds
                                ' 105 to received when the flag is "1", and 100 otherwise.
                                If TheDataView_Rec.Item(j)("UBfield_01").ToString = "1" Then
                                    If CBool(TheDataView_RecD.Item(k)("RD_RecOrExp")) = True Then
                                        MRSumRec += CDec(TheDataView_RecD.Item(k)("RD_Total")) + CDec(TheDataView_RecD.Item(k)("RD_Tax"))
                                    Else
                                        MRSumExp += CDec(TheDataView_RecD.Item(k)("RD_Total")) + CDec(TheDataView_RecD.Item(k)("RD_Tax"))
                                    End If
                                Else
                                    If CBool(TheDataView_RecD.Item(k)("RD_RecOrExp")) = True Then
                                        MRSumRec += CDec(TheDataView_RecD.Item(k)("RD_Total"))
                                    Else
                                        MRSumExp += CDec(TheDataView_RecD.Item(k)("RD_Total"))
                                    End If
                                End If

                                ' Find returns the row index in the sorted PP view, or -1. A
                                ' detail whose PP_Id has no match adds nothing to the description,
                                ' although its amount was already summed above.
                                PPIdx = TheDataView_PP.Find(TheDataView_RecD.Item(k)("PP_Id").ToString)
                                If PPIdx > -1 Then
                                    ' Names are joined with " / " after the first. Each name is
                                    ' followed by its RD_From~RD_To period in parentheses when
                                    ' RD_From is non-empty, so two details give "NameA / NameB
                                    ' (from~to)" when only the second has a period.
                                    HNStr &= IIf(HNStr = "", "", " / ") & TheDataView_PP.Item(PPIdx)("PP_Name").ToString & IIf(TheDataView_RecD.Item(k)("RD_From").ToString = "", "", _
                                    " (" & TranslateDateFromDB(TheDataView_RecD.Item(k)("RD_From").ToString) & "~" & _
                                    TranslateDateFromDB(TheDataView_RecD.Item(k)("RD_To").ToString) & ")")
                                End If
                            Next
                        End If
                        ' Receipt amounts roll into the house totals. The balance total sums each
                        ' receipt's stored Rec_Balance; it is not computed from received minus
                        ' expense.
                        HSum += MRSumRec
                        ESum += MRSumExp
                        MRSumBal += CDec(TheDataView_Rec.Item(j)("Rec_Balance"))
                        '†††††††††††††††††††††††††††††† 現金收入部分
                        TheBodyString &= "<tr>"
                        ' The payer cell is resolved in order: Ten_Company from the T view, then
                        ' Peop_Name from the P view, and otherwise the raw Rec_From value itself.
                        TheDataView_T.RowFilter = "Ten_Id='" & TheDataView_Rec.Item(j)("Rec_From").ToString & "'"
                        If TheDataView_T.Count > 0 Then
                            TheBodyString &= "<td width='80px' align='left' valign='top'>" & TheDataView_T.Item(0)("Ten_Company").ToString & "</td>"
                        Else
                            theDataview_P.RowFilter = "Peop_Id='" & TheDataView_Rec.Item(j)("Rec_From").ToString & "'"
                            If theDataview_P.Count > 0 Then
                                TheBodyString &= "<td width='80px' align='left' valign='top'>" & theDataview_P.Item(0)("Peop_Name").ToString & "</td>"
                            Else
                                TheBodyString &= "<td width='80px' align='left' valign='top'>" & TheDataView_Rec.Item(j)("Rec_From").ToString & "</td>"
                            End If
                        End If
                        TheBodyString &= "<td width='100px' align='left' valign='top'>" & TranslateDate(TheDataView_Rec.Item(j)("Rec_Date").ToString) & "</td>"
                        TheBodyString &= "<td align='left' valign='top'>" & HNStr & "</td>"
                        ' CheckNegativeWithCurrence formats every money cell, including the
                        ' per-receipt balance, so all amounts in the row share one presentation.
                        TheBodyString &= "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(MRSumRec) & "</td>"
                        TheBodyString &= "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(MRSumExp) & "</td>"
                        TheBodyString &= "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(CDec(TheDataView_Rec.Item(j)("Rec_Balance"))) & "</td>"
                        TheBodyString &= "</tr>"
                    Next
                    TheBodyString &= "</table>"
                    ' The label cell has no width and fills the space of the first three columns,
                    ' so the three totals fall under the received, expense and balance headings.
                    TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                    TheBodyString &= "<tr>"
                    TheBodyString &= "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                    TheBodyString &= "<td width='100px' align='right'>" & CheckNegativeWithCurrence(HSum) & "</td>"
                    TheBodyString &= "<td width='100px' align='right'>" & CheckNegativeWithCurrence(ESum) & "</td>"
                    TheBodyString &= "<td width='100px' align='right'>" & CheckNegativeWithCurrence(MRSumBal) & "</td>"
                    TheBodyString &= "</tr>"
                    TheBodyString &= "</table>"
                    TheBodyString &= "<br />"
                End If

                ' One step per house after its section. Once 100 is reached, further houses leave
                ' the bar unchanged, so Value never passes 100.
                If ProgressBar1.Value < 100 Then ProgressBar1.Value += 1
            Next
        End If
        TheBodyString &= "</body></html>"

        ' Assigning DocumentText loads the finished markup into the browser control. The whole
        ' report is built in memory before this single assignment.
        WebBrowser2.DocumentText = TheBodyString

        ' The bar is forced to 100 and repainted before it is hidden, whatever value the loop
        ' reached.
        ProgressBar1.Value = 100
        Application.DoEvents()

        ProgressBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Builds the same report for one room. TheDataView_R is filtered to the selected id, the
    ''' room's house supplies the title, address, MG and company lines, and a single receipt table
    ''' plus subtotal follows. When the id matches no room, only the page title, the period line and
    ''' the closing tags are written.
    ''' </summary>
    Private Sub CreateHTML_40_Room()

        Call CheckDateTime_RecExpHistory()

        ' The selected NameArr entry is used directly as a Room_Id; this method has no "all" case.
        TheDataView_R.RowFilter = "Room_Id='" & NameArr(CombName.SelectedIndex) & "'"

        ProgressBar1.Visible = True
        ProgressBar1.Value = 1
        Application.DoEvents()

        TheBodyString = "<html><head><title></title></head>"
        TheBodyString &= "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString &= "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString &= Me.Text & " - " & MDI_Main.AddMenu_AddHouse.Text
        TheBodyString &= "</div>"
        TheBodyString &= "<br />"
        TheBodyString &= PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
        TheBodyString &= "<br />"

        Dim HIStr As String
        Dim HNStr As String
        Dim HSum As Decimal
        Dim ESum As Decimal
        Dim PPIdx As Integer
        Dim MRSumRec As Decimal
        Dim MRSumExp As Decimal
        Dim MRSumBal As Decimal
        Dim j, k As Integer
        If TheDataView_R.Count > 0 Then

            HIStr = ""
            HNStr = ""
            MRSumRec = 0
            MRSumExp = 0
            HSum = 0
            ESum = 0
            MRSumBal = 0
            ' The PP view is prepared the same way as in the house report, so that Find can search
            ' on PP_Id.
            TheDataView_PP.RowFilter = ""
            TheDataView_PP.Sort = "PP_Id"
            PPIdx = -1
            HSum = 0
            ESum = 0

            TheBodyString &= "<hr/><br />"

            ' The room's House_Id narrows TheDataView_H to its house. When no house matches, the
            ' title, address, MG and company lines are skipped, and the output goes straight to
            ' the column headings.
            TheDataView_H.RowFilter = "House_Id='" & TheDataView_R.Item(0)("House_Id").ToString() & "'"
            If TheDataView_H.Count > 0 Then
                TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                ' The title reads the house name, a dash, then the room name.
                TheBodyString &= IIf(TheDataView_H.Count > 0, TheDataView_H.Item(0)("House_Name").ToString & " - " & TheDataView_R.Item(0)("Room_Name").ToString, TheDataView_R.Item(0)("Room_Name").ToString)
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"
                TheBodyString &= My.Resources.FormTitle.String7 & ": " & TheDataView_H.Item(0)("House_Address").ToString & "<br />"

                ' “房東”查询
                TheDataView_MG.RowFilter = "MG_Id='" & TheDataView_H.Item(0)("MG_Id").ToString & "'"
                If TheDataView_MG.Count > 0 Then
                    If TheDataView_MG.Item(0)("MG_Name").ToString <> "" Then
                        TheBodyString &= My.Resources.FormTitle.String53 & ": " & TheDataView_MG.Item(0)("MG_Name").ToString & "<br />"
                    End If
                End If

                '公司名
                TheDataView_MGComp.RowFilter = "UBfield_01='" & TheDataView_H.Item(0)("MG_Id").ToString & "'"
                If TheDataView_MGComp.Count > 0 Then
                    If TheDataView_MGComp.Item(0)("UBfield_02").ToString <> "" Then
                        TheBodyString &= Manager.LblCompanyName.Text & ": " & TheDataView_MGComp.Item(0)("UBfield_02").ToString & "<br />"
                    End If
                End If

            End If
            ' “房東”查询 結束


            MRSumRec = 0
            MRSumExp = 0
            TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
            TheBodyString &= "<tr>"
            TheBodyString &= "<td width='80px' align='left'>" & Received.LblFromTitle.Text & "</td>"
            TheBodyString &= "<td width='100px' align='left'>" & Received.LblDateTitle.Text & "</td>"
            TheBodyString &= "<td align='left'>" & MDI_Main.EditMenu_ReceiveItem.Text & "</td>"
            TheBodyString &= "<td width='100px' align='right'>" & My.Resources.FormTitle.String42 & "</td>"
            TheBodyString &= "<td width='100px' align='right'>" & My.Resources.FormTitle.String43 & "</td>"
            TheBodyString &= "<td width='100px' align='right'>" & Received.LblBalanceTitle.Text & "</td>"
            TheBodyString &= "</tr>"
            TheBodyString &= "</table>"

            ' Receipts are kept where their House_Id column equals this room's Room_Id, within the
            ' same fixed-format date range used by the house report.
            TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (House_Id='" & TheDataView_R.Item(0)("Room_Id").ToString & "')"
            If TheDataView_Rec.Count > 0 Then
                TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                For j = 0 To TheDataView_Rec.Count - 1
                    TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j)("Rec_Id").ToString & "'"
                    HNStr = ""
                    MRSumRec = 0
                    MRSumExp = 0
                    If TheDataView_RecD.Count > 0 Then
                        For k = 0 To TheDataView_RecD.Count - 1
                            ' The same tax rule applies here: receipt flag "1" adds RD_Tax to each
                            ' RD_Total before it is split by RD_RecOrExp.
                            If TheDataView_Rec.Item(j)("UBfield_01").ToString = "1" Then
                                If CBool(TheDataView_RecD.Item(k)("RD_RecOrExp")) = True Then
                                    MRSumRec += CDec(TheDataView_RecD.Item(k)("RD_Total")) + CDec(TheDataView_RecD.Item(k)("RD_Tax"))
                                Else
                                    MRSumExp += CDec(TheDataView_RecD.Item(k)("RD_Total")) + CDec(TheDataView_RecD.Item(k)("RD_Tax"))
                                End If
                            Else
                                If CBool(TheDataView_RecD.Item(k)("RD_RecOrExp")) = True Then
                                    MRSumRec += CDec(TheDataView_RecD.Item(k)("RD_Total"))
                                Else
                                    MRSumExp += CDec(TheDataView_RecD.Item(k)("RD_Total"))
                                End If
                            End If

                            PPIdx = TheDataView_PP.Find(TheDataView_RecD.Item(k)("PP_Id").ToString)
                            If PPIdx > -1 Then
                                HNStr &= IIf(HNStr = "", "", " / ") & TheDataView_PP.Item(PPIdx)("PP_Name").ToString & IIf(TheDataView_RecD.Item(k)("RD_From").ToString = "", "", _
                                " (" & TranslateDateFromDB(TheDataView_RecD.Item(k)("RD_From").ToString) & "~" & _
                                TranslateDateFromDB(TheDataView_RecD.Item(k)("RD_To").ToString) & ")")
                            End If
                        Next
                    End If
                    ' HSum, ESum and MRSumBal are reset only once before this loop, so the
                    ' subtotal covers every receipt of the room.
                    HSum += MRSumRec
                    ESum += MRSumExp
                    MRSumBal += CDec(TheDataView_Rec.Item(j)("Rec_Balance"))
                    '†††††††††††††††††††††††††††††† 現金收入部分
                    TheBodyString &= "<tr>"
                    ' The payer is resolved as in the house report: T company, then P name, then
                    ' the raw Rec_From value.
                    TheDataView_T.RowFilter = "Ten_Id='" & TheDataView_Rec.Item(j)("Rec_From").ToString & "'"
                    If TheDataView_T.Count > 0 Then
                        TheBodyString &= "<td width='80px' align='left' valign='top'>" & TheDataView_T.Item(0)("Ten_Company").ToString & "</td>"
                    Else
                        theDataview_P.RowFilter = "Peop_Id='" & TheDataView_Rec.Item(j)("Rec_From").ToString & "'"
                        If theDataview_P.Count > 0 Then
                            TheBodyString &= "<td width='80px' align='left' valign='top'>" & theDataview_P.Item(0)("Peop_Name").ToString & "</td>"
                        Else
                            TheBodyString &= "<td width='80px' align='left' valign='top'>" & TheDataView_Rec.Item(j)("Rec_From").ToString & "</td>"
                        End If
                    End If
                    TheBodyString &= "<td width='100px' align='left' valign='top'>" & TranslateDate(TheDataView_Rec.Item(j)("Rec_Date").ToString) & "</td>"
                    TheBodyString &= "<td align='left' valign='top'>" & HNStr & "</td>"
                    TheBodyString &= "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(MRSumRec) & "</td>"
                    TheBodyString &= "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(MRSumExp) & "</td>"
                    TheBodyString &= "<td width='100px' align='right' valign='top'>" & CheckNegativeWithCurrence(CDec(TheDataView_Rec.Item(j)("Rec_Balance"))) & "</td>"
                    TheBodyString &= "</tr>"
                Next
                TheBodyString &= "</table>"
                ' Same subtotal layout as the house report, so the totals align with the heading
                ' table's last three columns.
                TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                TheBodyString &= "<tr>"
                TheBodyString &= "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                TheBodyString &= "<td width='100px' align='right'>" & CheckNegativeWithCurrence(HSum) & "</td>"
                TheBodyString &= "<td width='100px' align='right'>" & CheckNegativeWithCurrence(ESum) & "</td>"
                TheBodyString &= "<td width='100px' align='right'>" & CheckNegativeWithCurrence(MRSumBal) & "</td>"
                TheBodyString &= "</tr>"
                TheBodyString &= "</table>"
                TheBodyString &= "<br />"
            End If

            ' A single step for the one room. The bar is set to 100 below in any case.
            If ProgressBar1.Value < 100 Then ProgressBar1.Value += 1
        End If
        TheBodyString &= "</body></html>"

        ' Replaces whatever the browser showed before with the room report.
        WebBrowser2.DocumentText = TheBodyString

        ProgressBar1.Value = 100
        Application.DoEvents()

        ProgressBar1.Visible = False

    End Sub

End Class
