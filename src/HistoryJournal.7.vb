' Builds HTML journal pages and shows them in WebBrowser2. One builder gives each landlord or
' other person a running-balance ledger, another lists the rentals of one house or of all open
' houses under a manager, and a dispatcher picks a builder from the first letter of the selected
' identifier. Each builder calls CheckDateTime_RecExpHistory first, then filters shared DataViews
' using the combo selections and the StartDate/EndDate fields. It appends markup to the shared
' TheBodyString and advances ProgressBar1 once per person or house, up to 100. Because the views
' are shared, each loop sets its own RowFilter before it reads rows.
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form


#Region "Creating Landload/othere"
    ' Create Journal for All landlord and others
    Private Sub CreateHTML_20_LandlordOther()
        ' Runs before any filter or heading, so every StartDate and EndDate read below comes after
        ' this call.
        CheckDateTime_RecExpHistory()
        ' NameArr runs parallel to the CombName items. The sentinels "LandlordsAll" and
        ' "OthersAll" pick every open person whose Peop_Id does or does not start with L. Any
        ' other entry is used as a single Peop_Id.
        If NameArr(CombName.SelectedIndex) = "LandlordsAll" Then
            theDataview_P.RowFilter = "Peop_Id like 'L*' and Peop_CloseYn=False"
        ElseIf NameArr(CombName.SelectedIndex) = "OthersAll" Then
            theDataview_P.RowFilter = "Peop_Id not like 'L*' and Peop_CloseYn=False"
        Else
            ' A single chosen person is not filtered on Peop_CloseYn, so a closed person still
            ' gets a ledger.
            theDataview_P.RowFilter = "Peop_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If
        ' This sort sets the order of the person sections in the page.
        theDataview_P.Sort = "Peop_Sort,Peop_Name"

        ProgressBar1.Visible = True
        ' Starts at 1, and each person adds one. A list of more than 99 people leaves the bar at
        ' 100 until the loop ends.
        ProgressBar1.Value = 1

        ' Lets the form repaint the progress bar before the long loop blocks the UI thread.
        Application.DoEvents()

        TheBodyString = "<html><head><title></title></head>"
        TheBodyString = TheBodyString & "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString = TheBodyString & Me.Text
        TheBodyString = TheBodyString & "</div>"

        TheBodyString = TheBodyString & "<br />"
        ' Uses the Dateformat setting from the first row of table S. A plain "yyyy/MM/dd" is
        ' swapped for an escaped form so the slashes print literally instead of as the culture's
        ' date separator.
        TheBodyString = TheBodyString & PiorTitle.Text & ": " & Format(StartDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString() = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString()))) & " ~ " & Format(EndDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString() = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString())))
        TheBodyString = TheBodyString & "<br />"

        ' When no person matches, the page holds only the title and period lines.
        If theDataview_P.Count > 0 Then
            ' Endbalance is the running balance of the current person. Subtotal adds up the income
            ' column and SubtotalINC adds up the expense column.
            Dim Endbalance, Subtotal, SubtotalINC As Decimal
            Dim ii, jj, j As Integer

            Endbalance = 0
            Subtotal = 0
            SubtotalINC = 0

            For ii = 0 To theDataview_P.Count - 1

                TheBodyString = TheBodyString & "<hr/>"
                TheBodyString = TheBodyString & "<br />"

                TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString = TheBodyString & theDataview_P(ii).Item("Peop_Name").ToString
                TheBodyString = TheBodyString & "</div>"

                TheBodyString = TheBodyString & "<br />"

                TheBodyString = TheBodyString & "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                TheBodyString = TheBodyString & "<tr>"
                TheBodyString = TheBodyString & "<td align='left'>" & Received.LblDateTitle.Text & "</td>"
                TheBodyString = TheBodyString & "<td width='160px' align='right'>" & My.Resources.FormTitle.String48 & "</td>"
                TheBodyString = TheBodyString & "<td width='160px' align='right'>" & My.Resources.FormTitle.String49 & "</td>"
                TheBodyString = TheBodyString & "<td width='160px' align='right'>" & My.Resources.FormTitle.String50 & "</td>" ' 餘額 
                TheBodyString = TheBodyString & "</tr>"
                TheBodyString = TheBodyString & "</table>"

                ' The opening balance starts from the stored begin balance. The loop below then
                ' folds in every account movement dated before StartDate.
                Endbalance = theDataview_P(ii).Item("Peop_BeginBalance")

                ' The date test compares strings. It orders correctly only because both sides use
                ' the zero-padded, year-first yyyy/MM/dd form. Only records sent from this person
                ' with Rec_Balance=0 count.
                TheDataView_Rec.RowFilter = "Rec_Date<'" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_From='" & theDataview_P(ii).Item("Peop_Id").ToString & "' and Rec_Balance=0"
                If TheDataView_Rec.Count > 0 Then
                    For jj = 0 To TheDataView_Rec.Count - 1
                        ' Only detail lines with PP_Id='PP_Account' change the balance. Other
                        ' detail lines of the same record are ignored in both passes.
                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(jj).Item("Rec_Id").ToString & "' and PP_Id='PP_Account'"
                        If TheDataView_RecD.Count > 0 Then
                            For j = 0 To TheDataView_RecD.Count - 1
                                ' A true RD_RecOrExp adds the total and a false one subtracts it.
                                ' For example, begin balance 1000 plus an earlier receipt of 200
                                ' minus an earlier expense of 50 gives an opening balance of 1150.
                                If TheDataView_RecD.Item(j).Item("RD_RecOrExp") Then
                                    Endbalance = Endbalance + CDec(TheDataView_RecD.Item(j).Item("RD_Total"))
                                Else
                                    Endbalance = Endbalance - CDec(TheDataView_RecD.Item(j).Item("RD_Total"))
                                End If
                            Next
                        End If

                    Next

                End If

                TheBodyString = TheBodyString & "<table style='width: 100%;  font-size: 12px;'>"
                TheBodyString = TheBodyString & "<tr>"
                TheBodyString = TheBodyString & "<td align='left'>" & My.Resources.FormTitle.String71 & "</td>"
                TheBodyString = TheBodyString & "<td width='160px' align='right'></td>"
                TheBodyString = TheBodyString & "<td width='160px' align='right'></td>"
                ' The opening-balance row fills only the balance column, leaving income and
                ' expense blank.
                TheBodyString = TheBodyString & "<td width='160px' align='right'>" & CheckNegativeWithCurrence(Endbalance) & "</td>" ' Balance
                TheBodyString = TheBodyString & "</tr>"
                ' The subtotals reset for each person. Endbalance needs no reset here because it
                ' was reassigned from Peop_BeginBalance above.
                Subtotal = 0
                SubtotalINC = 0

                ' Both ends of the period are inclusive. Sorting by date and then id makes the
                ' running balance follow the record order.
                TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and Rec_From='" & theDataview_P(ii).Item("Peop_Id").ToString & "' and Rec_Balance=0"
                TheDataView_Rec.Sort = "Rec_Date,Rec_Id"
                If TheDataView_Rec.Count > 0 Then
                    For jj = 0 To TheDataView_Rec.Count - 1
                        ' In VB, a Dim without an initializer inside a loop keeps its value from
                        ' the previous pass. The explicit zeroing below is what stops totals from
                        ' carrying across records.
                        Dim Income, Expense As Decimal
                        Income = 0
                        Expense = 0
                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(jj).Item("Rec_Id").ToString & "' and PP_Id='PP_Account'"
                        If TheDataView_RecD.Count > 0 Then
                            For j = 0 To TheDataView_RecD.Count - 1
                                If TheDataView_RecD.Item(j).Item("RD_RecOrExp") Then
                                    Income = Income + CDec(TheDataView_RecD.Item(j).Item("RD_Total"))
                                Else
                                    Expense = Expense + CDec(TheDataView_RecD.Item(j).Item("RD_Total"))
                                End If
                            Next
                        End If
                        ' A record with no account lines, or with both totals zero, prints no row
                        ' and leaves the balance as it is. For example, with an opening balance of
                        ' 1150, a record with income 300 and expense 100 prints 1350.
                        If Income <> 0 OrElse Expense <> 0 Then
                            TheBodyString = TheBodyString & "<tr>"
                            TheBodyString = TheBodyString & "<td align='left'>" & TranslateDateFromDB(TheDataView_Rec.Item(jj).Item("Rec_Date").ToString) & "</td>"
                            Subtotal = Subtotal + Income
                            TheBodyString = TheBodyString & "<td width='160px' align='right'>" & CheckNegativeWithCurrence(Income) & "</td>"
                            SubtotalINC = SubtotalINC + Expense
                            TheBodyString = TheBodyString & "<td width='160px' align='right'>" & CheckNegativeWithCurrence(Expense) & "</td>"
                            Endbalance = Endbalance + (Income - Expense)
                            TheBodyString = TheBodyString & "<td width='160px' align='right'>" & CheckNegativeWithCurrence(Endbalance) & "</td>"
                            TheBodyString = TheBodyString & "</tr>"

                        End If
                    Next
                End If

                ' Closes the table opened for the opening-balance row, which also holds all the
                ' dated rows.
                TheBodyString = TheBodyString & "</table>"

                ' The subtotal row shows the period's income and expense sums and leaves the
                ' balance cell empty.
                TheBodyString = TheBodyString & "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                TheBodyString = TheBodyString & "<tr>"
                TheBodyString = TheBodyString & "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                TheBodyString = TheBodyString & "<td width='160px' align='right'>" & CheckNegativeWithCurrence(Subtotal) & "</td>"
                TheBodyString = TheBodyString & "<td width='160px' align='right'>" & CheckNegativeWithCurrence(SubtotalINC) & "</td>"
                TheBodyString = TheBodyString & "<td width='160px' align='right'></td>"
                TheBodyString = TheBodyString & "</tr>"

                TheBodyString = TheBodyString & "</table>"

                TheBodyString = TheBodyString & "<br />"

                ' The cap keeps the increment from exceeding the bar's maximum when there are many
                ' people.
                If ProgressBar1.Value < 100 Then
                    ProgressBar1.Value += 1
                End If


            Next

        End If

        TheBodyString = TheBodyString & "</body></html>"
        ' The whole page is built as one string and rendered in a single assignment.
        WebBrowser2.DocumentText = TheBodyString

        ' Jumps to 100 regardless of how many people were processed.
        ProgressBar1.Value = 100
        Application.DoEvents()
        ProgressBar1.Visible = False


    End Sub

#End Region

#Region "Create HTML-30 House"
    ' Create Journal for all house or just one house for period 
    Private Sub CreateHTML_30()
        CheckDateTime_RecExpHistory()

        ' Index 0 of CombItems means all houses. Any other index maps through ItemArr to one
        ' House_Id. The sort is set only in the all-houses branch, since a single house yields one
        ' row.
        If CombItems.SelectedIndex > 0 Then
            TheDataView_H.RowFilter = "House_Id='" & ItemArr(CombItems.SelectedIndex) & "'"
        Else
            ' In this report, NameArr holds manager ids, so the selected entry limits the open
            ' houses to that manager.
            TheDataView_H.RowFilter = "House_CloseYn=False" & " and MG_Id='" & NameArr(CombName.SelectedIndex) & "'"
            TheDataView_H.Sort = "House_Order,House_Name"
        End If

        ProgressBar1.Visible = True
        ProgressBar1.Value = 1

        Application.DoEvents()

        TheBodyString = "<html><head><title></title></head>"
        TheBodyString = TheBodyString & "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString = TheBodyString & Me.Text
        TheBodyString = TheBodyString & "</div>"

        TheBodyString = TheBodyString & "<br />"
        TheBodyString = TheBodyString & PiorTitle.Text & ": " & Format(StartDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString() = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString()))) & " ~ " & Format(EndDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString() = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString()))) & "<br \>"

        TheDataView_MG.RowFilter = ""
        ' Only the first matching manager row is used. A blank MG_Name leaves the manager line
        ' out.
        TheDataView_MG.RowFilter = "MG_Id='" & NameArr(CombName.SelectedIndex) & "'"
        If TheDataView_MG.Count > 0 Then
            If TheDataView_MG(0).Item("MG_Name").ToString <> "" Then
                TheBodyString = TheBodyString & My.Resources.FormTitle.String53 & ": " & TheDataView_MG(0).Item("MG_Name").ToString & "<br \>"
            End If
        End If

        TheDataView_MGComp.RowFilter = ""
        ' The manager id is matched against UBfield_01, and UBfield_02 of the first match is
        ' printed as the company name. A blank value is skipped.
        TheDataView_MGComp.RowFilter = "UBfield_01='" & NameArr(CombName.SelectedIndex) & "'"
        If TheDataView_MGComp.Count > 0 Then
            If TheDataView_MGComp(0).Item("UBfield_02").ToString <> "" Then
                TheBodyString = TheBodyString & Manager.LblCompanyName.Text & ": " & TheDataView_MGComp(0).Item("UBfield_02").ToString & "<br \>"
            End If
        End If

        If TheDataView_H.Count > 0 Then
            Dim Index As Integer
            Dim ii, j As Integer
            Dim TempStartDate, TempEndDate As Date

            ' Find on a DataView searches the sort key, so sorting by Ten_Id lets the loop look
            ' tenants up by id. Find returns -1 when there is no match.
            TheDataView_T.RowFilter = ""
            TheDataView_T.Sort = "Ten_Id"
            Index = -1


            For ii = 0 To TheDataView_H.Count - 1

                TheBodyString = TheBodyString & "<hr/>"
                TheBodyString = TheBodyString & "<br />"

                TheBodyString = TheBodyString & "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString = TheBodyString & Rental_Detail.LblTitleHouse.Text & " - " & TheDataView_H.Item(ii).Item("House_Name").ToString
                TheBodyString = TheBodyString & "</div>"

                TheBodyString = TheBodyString & "<br />"

                TheBodyString = TheBodyString & My.Resources.FormTitle.String7 & ": " & TheDataView_H.Item(ii).Item("House_Address").ToString & "<br /><br />"

                ' Lists only rentals whose start date HR_Date falls inside the period and that are
                ' not closed. The house or room condition comes from MakeingHouseRoomString for
                ' the current House_Id.
                theDataview_HR.RowFilter = "HR_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and HR_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (" & MakeingHouseRoomString(TheDataView_H.Item(ii).Item("House_Id").ToString, "House_Id") & ") and HR_CloseYN=False"
                If theDataview_HR.Count > 0 Then
                    For j = 0 To theDataview_HR.Count - 1

                        TheBodyString = TheBodyString & "<div style='width: 100%; font-size: 12px; background-color: #eeeeee; border: 1px solid #000000;'>"
                        ' If the tenant id is not found, the shaded header div is still written
                        ' but left empty.
                        Index = TheDataView_T.Find(theDataview_HR.Item(j).Item("Ten_Id").ToString)
                        If Index > -1 Then

                            TheBodyString = TheBodyString & Rental_Detail.lblTenantName.Text & ": " & TheDataView_T.Item(Index).Item("Ten_Company").ToString


                        End If
                        TheBodyString = TheBodyString & "</div>"

                        TheBodyString = TheBodyString & "<div style='width: 100%; font-size: 12px;'>"
                        TheBodyString = TheBodyString & Rental_Detail.LblTitleHouse.Text & ": " & FindingRentalHouseRoomName(theDataview_HR.Item(j).Item("House_Id").ToString) & "<br />"

                        ' Shows the rent with its unit, then the payment count with the unit's
                        ' short form. Both units come from HR_RentalUnit through the two
                        ' UnitSimpleStr helpers.
                        TheBodyString = TheBodyString & Rental_Detail.LblTitleRental.Text & ": " & CheckNegativeWithCurrence(CDec(theDataview_HR.Item(j).Item("HR_Rental"))) & " / " & UnitSimpleStr2(theDataview_HR.Item(j).Item("HR_RentalUnit")) & " , " & Rental_Detail.Lblpayment1.Text & " " & theDataview_HR.Item(j).Item("HR_Payment").ToString & " " & UnitSimpleStr(theDataview_HR.Item(j).Item("HR_RentalUnit")) & "<br />"

                        TheBodyString = TheBodyString & Rental_Detail.LblBoneTitle.Text & ": " & CheckNegativeWithCurrence(CDec(theDataview_HR.Item(j).Item("HR_KeepBone"))) & "<br />"

                        TheBodyString = TheBodyString & Rental_Detail.LblDepositTitle.Text & ": " & CheckNegativeWithCurrence(CDec(theDataview_HR.Item(j).Item("HR_KeepDeposit"))) & "<br />"

                        TheBodyString = TheBodyString & Rental_Detail.LblTiteCountract.Text & ": " & theDataview_HR.Item(j).Item("HR_contractNo").ToString & "<br />"

                        ' Each empty date field still prints its label with a blank value, so
                        ' every rental block has the same lines.
                        If theDataview_HR.Item(j).Item("HR_contractEndDate").ToString <> "" Then
                            TheBodyString = TheBodyString & Rental_Detail.LblTiteCountractEnd.Text & ": " & TranslateDateFromDB(theDataview_HR.Item(j).Item("HR_contractEndDate").ToString) & "<br />"
                        Else
                            TheBodyString = TheBodyString & Rental_Detail.LblTiteCountractEnd.Text & ": <br />"
                        End If

                        If theDataview_HR.Item(j).Item("HR_Date").ToString <> "" Then
                            TheBodyString = TheBodyString & Rental_Detail.LblTiteStartDate.Text & ": " & TranslateDateFromDB(theDataview_HR.Item(j).Item("HR_Date").ToString) & "<br />"
                        Else
                            TheBodyString = TheBodyString & Rental_Detail.LblTiteStartDate.Text & ": <br />"
                        End If

                        If theDataview_HR.Item(j).Item("HR_StopDate").ToString <> "" Then
                            TheBodyString = TheBodyString & Rental_Detail.LblTiteEndDate.Text & ": " & TranslateDateFromDB(theDataview_HR.Item(j).Item("HR_StopDate").ToString) & "<br />"
                        Else
                            TheBodyString = TheBodyString & Rental_Detail.LblTiteEndDate.Text & ": <br />"
                        End If

                        ' Both dates start at the default Date value until the branches below
                        ' assign them.
                        TempStartDate = New Date ' Translate last payment 上次付款日期
                        TempEndDate = New Date
                        ' With no last payment, the current period starts at the rental start
                        ' date. Otherwise the printed last-payment date is the stored date minus
                        ' one day, and the period starts on the stored date itself. For example, a
                        ' stored 2020/03/01 prints 2020/02/29 and starts the period on 2020/03/01.
                        If theDataview_HR.Item(j).Item("HR_LastPaymentdate").ToString = "" Then
                            TheBodyString = TheBodyString & My.Resources.FormTitle.String13 & ": <br />"
                            TempStartDate = TranslateDate(theDataview_HR.Item(j).Item("HR_Date").ToString)
                        Else
                            TheBodyString = TheBodyString & My.Resources.FormTitle.String13 & ": " & Format(TranslateDate(theDataview_HR.Item(j).Item("HR_LastPaymentdate").ToString).AddDays(-1), CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString() = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString()))) & "<br />"
                            TempStartDate = TranslateDate(theDataview_HR.Item(j).Item("HR_LastPaymentdate").ToString)
                        End If

                        ' DateCountingRule 0 or 1 picks the helper that computes the period end
                        ' from the rental unit and the payment count. Any other value leaves
                        ' TempEndDate at the default Date, which is then printed.
                        Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                            Case 0
                                TempEndDate = findingEndDate0(TempStartDate, CInt(theDataview_HR.Item(j).Item("HR_RentalUnit")), CInt(theDataview_HR.Item(j).Item("HR_Payment")))
                            Case 1
                                TempEndDate = findingEndDate1(TempStartDate, CInt(theDataview_HR.Item(j).Item("HR_RentalUnit")), CInt(theDataview_HR.Item(j).Item("HR_Payment")))

                        End Select
                        TheBodyString = TheBodyString & My.Resources.FormTitle.String27 & ": " & Format(TempStartDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString() = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString()))) & "~" & Format(TempEndDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString() = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString()))) & "<br />" '    Current period

                        TheBodyString = TheBodyString & "</div>"
                        TheBodyString = TheBodyString & "<br /><br />"

                    Next
                Else
                    ' A house with no qualifying rentals gets a single shaded message line in
                    ' place of rental blocks.
                    TheBodyString = TheBodyString & "<div style='width: 100%; font-size: 12px; background-color: #eeeeee; border: 1px solid #000000;'>"
                    TheBodyString = TheBodyString & My.Resources.FormTitle.String56 & " " & My.Resources.FormTitle.String6
                    TheBodyString = TheBodyString & "</div>"

                End If

                ' Advances once per house, capped at 100 like the ledger report.
                If ProgressBar1.Value < 100 Then
                    ProgressBar1.Value += 1
                End If


            Next

        End If


        TheBodyString = TheBodyString & "</body></html>"
        WebBrowser2.DocumentText = TheBodyString

        ProgressBar1.Value = 100
        Application.DoEvents()
        ProgressBar1.Visible = False

    End Sub
#End Region

    ''' <summary>
    ''' Dispatches on the first character of the selected identifier: H for a house, R for a room, T
    ''' for a tenant. Any other letter goes to the landlord and other-person ledger.
    ''' </summary>
    Private Sub CreateHTML_40()
        Select Case NameArr(CombName.SelectedIndex).Substring(0, 1)
            Case "H"
                CreateHTML_40_House()
            Case "R"
                CreateHTML_40_Room()
            Case "T"
                CreateHTML_40_Tenant()
            Case Else
                CreateHTML_40_LandlordOther()

        End Select

    End Sub

End Class
