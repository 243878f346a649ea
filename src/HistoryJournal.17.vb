' Writes rental-history export files for the HistoryJournal form. CreateCSVfile_30 writes a
' plain-text report for each house, covering either one chosen house or all open houses of the
' selected manager, and lists every open rental with its tenant, rent, bond, deposit, contract
' dates and next payment period. CreateCSVfile_40 picks a house, room, tenant or landlord/other
' export from the first letter of the selected entry. Its house variant writes, for each house, a
' comma-separated table of receipts between StartDate and EndDate with a subtotal row. Both
' methods reuse form-level DataViews, resetting their RowFilter and Sort as they go, and depend on
' the DataSet being loaded and on CombName/CombItems indexes lining up with NameArr/ItemArr. Each
' export opens a UTF-8 StreamWriter that overwrites the target file, then reports success or
' failure in a message box.
Imports System.IO

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    Private d As Integer


#Region "CSV HJ_SF30_DOC - People, Landlord, Other 的出帳記錄及明細"

    ''' <summary>
    ''' Writes the per-house rental detail export to FileNameStr. The house set comes from the combo
    ''' boxes: a CombItems index above 0 selects that single house, and otherwise every open house
    ''' of the manager chosen in CombName is exported in House_Order, House_Name order.
    ''' </summary>
    Private Sub CreateCSVfile_30(ByVal FileNameStr As String)
        '找尋: 1. House 2. Ten_Id 及 出帳單中的租客名字
        'Create CSV file

        If CombItems.SelectedIndex > 0 Then
            ' Only the Else branch sets a Sort, so a single-house filter keeps whatever order
            ' TheDataView_H already had.
            TheDataView_H.RowFilter = "House_Id='" + ItemArr(CombItems.SelectedIndex) + "'"  'select only one House from combitems
        Else
            TheDataView_H.RowFilter = "House_CloseYn=False and MG_Id='" + NameArr(CombName.SelectedIndex) + "'"
            TheDataView_H.Sort = "House_Order,House_Name"
        End If
        'Now Prepare The CVS FILE
        Dim SWtest As IO.StreamWriter = Nothing

        Try
            ' Passing False for append truncates any existing file, so each export replaces the
            ' previous contents.
            SWtest = New StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            SWtest.WriteLine(Me.Text)
            ' When the Dateformat setting is "yyyy/MM/dd" it is rewritten as "yyyy\/MM\/dd" so the
            ' slashes are printed literally instead of as the culture's date separator. The same
            ' substitution is repeated at every date Format call below.
            SWtest.WriteLine(PiorTitle.Text + ": " + Format(StartDate, CType(IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString), String)) + " ~ " + Format(EndDate, CType(IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString), String)))

            TheDataView_MG.RowFilter = ""
            ' The filter is cleared and then set to the selected manager. The name and company
            ' lines are written only when a matching row exists and the field is non-empty.
            TheDataView_MG.RowFilter = "MG_Id='" + NameArr(CombName.SelectedIndex) + "'"
            If TheDataView_MG.Count > 0 AndAlso TheDataView_MG(0)("MG_Name").ToString <> "" Then
                SWtest.WriteLine(My.Resources.FormTitle.String53 + ": " + TheDataView_MG(0)("MG_Name").ToString)
            End If
            TheDataView_MGComp.RowFilter = ""
            ' Company details are matched through UBfield_01 against the same manager id, and
            ' UBfield_02 holds the text that gets printed.
            TheDataView_MGComp.RowFilter = "UBfield_01='" + NameArr(CombName.SelectedIndex) + "'"
            If TheDataView_MGComp.Count > 0 AndAlso TheDataView_MGComp(0)("UBfield_02").ToString <> "" Then
                SWtest.WriteLine(Manager.LblCompanyName.Text + ": " + TheDataView_MGComp(0)("UBfield_02").ToString)
            End If
            If TheDataView_H.Count > 0 Then

                ' Find searches on the Sort column, so the filter is cleared and the sort set to
                ' Ten_Id before the lookups at the tenant step. Find returns -1 when no tenant
                ' matches.
                TheDataView_T.RowFilter = ""
                TheDataView_T.Sort = "Ten_Id"
                Dim TenRow As Integer = -1

                For i As Integer = 0 To TheDataView_H.Count - 1
                    SWtest.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    SWtest.WriteLine("")
                    SWtest.WriteLine(Rental_Detail.LblTitleHouse.Text + " - " + TheDataView_H(i).Item("House_Name").ToString)
                    SWtest.WriteLine(My.Resources.FormTitle.String7 & ": " & TheDataView_H(i).Item("House_Address").ToString)
                    SWtest.WriteLine("")
                    'contact theTenant
                    theDataview_HR.RowFilter = "(" + MakeingHouseRoomString(TheDataView_H(i)("House_Id").ToString, "House_Id") + ") and HR_CloseYN=False" '  每回都要set - 應該ok
                    ' A house with no open rentals gets a single message line in place of rental
                    ' blocks.
                    If theDataview_HR.Count > 0 Then
                        For j As Integer = 0 To theDataview_HR.Count - 1 ' 逐個House 搵尋 Room 及 Tenant
                            TenRow = TheDataView_T.Find(theDataview_HR(j).Item("Ten_Id").ToString)
                            ' The tenant line is skipped when the rental's Ten_Id has no tenant
                            ' row. The remaining rental lines are still written.
                            If TenRow > -1 Then SWtest.WriteLine(Rental_Detail.lblTenantName.Text + ": " + TheDataView_T(TenRow)("Ten_Company").ToString)
                            SWtest.WriteLine(Rental_Detail.LblTitleHouse.Text + ": " + FindingRentalHouseRoomName(theDataview_HR(j)("House_Id").ToString))
                            ' Commas are stripped from formatted amounts so thousand separators do
                            ' not break the line into extra fields.
                            SWtest.WriteLine(Rental_Detail.LblTitleRental.Text + ": " + CheckNegativeWithCurrence(theDataview_HR(j)("HR_Rental")).Replace(",", "") + " / " + UnitSimpleStr2(theDataview_HR(j)("HR_RentalUnit")) + " , " + Rental_Detail.Lblpayment1.Text + " " + theDataview_HR(j)("HR_Payment").ToString + " " + UnitSimpleStr(theDataview_HR(j)("HR_RentalUnit")))
                            SWtest.WriteLine(Rental_Detail.LblBoneTitle.Text + ": " + CheckNegativeWithCurrence(theDataview_HR(j)("HR_KeepBone")).Replace(",", ""))
                            SWtest.WriteLine(Rental_Detail.LblDepositTitle.Text + ": " + CheckNegativeWithCurrence(theDataview_HR(j)("HR_KeepDeposit")).Replace(",", ""))

                            SWtest.WriteLine(Rental_Detail.LblTiteCountract.Text + ": " + theDataview_HR(j)("HR_contractNo").ToString)

                            ' An empty contract end date still prints its label followed by a
                            ' colon. The start and stop dates below print only the bare label.
                            If theDataview_HR(j)("HR_contractEndDate").ToString <> "" Then
                                SWtest.WriteLine(Rental_Detail.LblTiteCountractEnd.Text + ": " + TranslateDateFromDB(theDataview_HR(j)("HR_contractEndDate").ToString))
                            Else
                                SWtest.WriteLine(Rental_Detail.LblTiteCountractEnd.Text + ":")
                            End If
                            If theDataview_HR(j)("HR_Date").ToString <> "" Then
                                SWtest.WriteLine(Rental_Detail.LblTiteStartDate.Text + ": " + TranslateDateFromDB(theDataview_HR(j)("HR_Date").ToString))
                            Else
                                SWtest.WriteLine(Rental_Detail.LblTiteStartDate.Text)
                            End If
                            If theDataview_HR(j)("HR_StopDate").ToString <> "" Then
                                SWtest.WriteLine(Rental_Detail.LblTiteEndDate.Text + ": " + TranslateDateFromDB(theDataview_HR(j)("HR_StopDate").ToString))
                            Else
                                SWtest.WriteLine(Rental_Detail.LblTiteEndDate.Text)
                            End If
                            Dim LastpayDate As Date = Nothing
                            Dim EndDate1 As Date = Nothing
                            ' With no last payment date recorded, the rental start date HR_Date is
                            ' used as the base for the next period.
                            If theDataview_HR(j)("HR_LastPaymentdate").ToString = "" Then
                                SWtest.WriteLine(My.Resources.FormTitle.String13 + ": ")
                                LastpayDate = TranslateDate(theDataview_HR(j)("HR_Date").ToString)
                            Else
                                ' The printed last-payment date is the stored value minus one day.
                                ' LastpayDate keeps the stored value, so a stored 10th prints here
                                ' as the 9th, and the period line below starts on the 11th.
                                SWtest.WriteLine(My.Resources.FormTitle.String13 + ": " + Format(TranslateDate(theDataview_HR(j)("HR_LastPaymentdate").ToString).AddDays(-1), CType(IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString), String)))
                                LastpayDate = TranslateDate(theDataview_HR(j)("HR_LastPaymentdate"))
                            End If
                            ' DateCountingRule picks which helper computes the period end from the
                            ' base date, rental unit and payment count. A value other than 0 or 1
                            ' leaves EndDate1 at the default Date.
                            Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
                                Case 0
                                    EndDate1 = findingEndDate0(LastpayDate, theDataview_HR(j)("HR_RentalUnit"), theDataview_HR(j)("HR_Payment"))
                                Case 1
                                    EndDate1 = findingEndDate1(LastpayDate, theDataview_HR(j)("HR_RentalUnit"), theDataview_HR(j)("HR_Payment"))
                            End Select
                            ' The period shown runs from the day after LastpayDate to EndDate1.
                            SWtest.WriteLine(My.Resources.FormTitle.String27 + ": " + Format(LastpayDate.AddDays(1), CType(IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString), String)) + " ~ " + Format(EndDate1, CType(IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString), String)))
                            SWtest.WriteLine("")
                        Next
                    Else
                        SWtest.WriteLine(My.Resources.FormTitle.String56 + " " + My.Resources.FormTitle.String6)

                    End If

                Next
            End If

            ' The writer is closed before the success message so the file is complete when the
            ' user is told. The Finally block closes it again on every path, and a second Close
            ' has no further effect.
            SWtest.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The tag "HJ_SF30_DOC" in the error text identifies which export failed.
            MsgBox(My.Resources.MsgBoxGeneral.String27 + "HJ_SF30_DOC" + vbNewLine + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Finally
            If SWtest IsNot Nothing Then SWtest.Close()
        End Try

    End Sub

#End Region

#Region "CSV HJ_SF40_DOC - Landlord 的全部出帳記錄及明細"

    '---------------------------------------------------上面是 30 以下是40
    Private Sub CreateCSVfile_40(ByVal FileNameStr As String)
        ' Dispatches on the first character of the selected NameArr entry: "H" (including
        ' "HouseAll"), "R" and "T" go to their own exporters, and anything else goes to the
        ' landlord/other export. An empty entry would make Substring(0, 1) throw here, outside any
        ' Try.
        Select Case NameArr(CombName.SelectedIndex).Substring(0, 1)
            Case "H"
                CreateCSVfile_40_House(FileNameStr)
            Case "R"
                CreateCSVfile_40_Room(FileNameStr)
            Case "T"
                CreateCSVfile_40_Tenant(FileNameStr)
            Case Else
                CreateCSVfile_40_LandlordOther(FileNameStr)
        End Select

    End Sub

    Private Sub CreateCSVfile_40_House(ByVal FileNameStr As String)
        ' Runs before the house filter and before the file is opened.
        CheckDateTime_RecExpHistory()

        ' "HouseAll" exports every open house in House_Order, House_Name order. Any other entry is
        ' taken as a single House_Id.
        If NameArr(CombName.SelectedIndex) = "HouseAll" Then
            TheDataView_H.RowFilter = "House_CloseYn=False"  '=== Change 如果選擇所有住宅
            TheDataView_H.Sort = "House_Order,House_Name"
        Else
            TheDataView_H.RowFilter = "House_Id='" + NameArr(CombName.SelectedIndex) + "'"
        End If

        Dim SWtest As IO.StreamWriter = Nothing
        Try
            SWtest = New StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)

            SWtest.WriteLine(Me.Text + " - " + MDI_Main.AddMenu_AddHouse.Text)
            SWtest.WriteLine(PiorTitle.Text + ": " + Format(StartDate, CType(IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString), String)) + " ~ " + Format(EndDate, CType(IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString), String)))

            If TheDataView_H.Count > 0 Then
                ' PiorRow collects the item description for one receipt, and StartAmt/EndAmt hold
                ' that receipt's received and expense totals. RecAmt, ExpAmt and BalAmt accumulate
                ' across all receipts of the current house.
                Dim PiorRow As String = ""

                Dim PiorDate As String = ""
                Dim StartAmt As Decimal = 0
                Dim EndAmt As Decimal = 0
                Dim RecAmt As Decimal = 0
                Dim ExpAmt As Decimal = 0
                Dim BalAmt As Decimal = 0
                Dim RecFrom As String = ""

                TheDataView_PP.RowFilter = ""
                ' Sorting on PP_Id with no filter lets Find look up item names by id for each
                ' receipt detail.
                TheDataView_PP.Sort = "PP_Id"
                Dim PP As Integer = -1

                For i As Integer = 0 To TheDataView_H.Count - 1
                    ' The per-house subtotals are reset at the top of each house, so every house's
                    ' subtotal row covers only its own receipts.
                    RecAmt = 0
                    ExpAmt = 0
                    BalAmt = 0

                    SWtest.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    SWtest.WriteLine("")
                    SWtest.WriteLine(TheDataView_H(i).Item("House_Name").ToString)
                    SWtest.WriteLine("")
                    SWtest.WriteLine(My.Resources.FormTitle.String7 & ": " & TheDataView_H(i).Item("House_Address").ToString)

                    'change filter to MG id of house
                    TheDataView_MG.RowFilter = "MG_Id='" + TheDataView_H(i).Item("MG_Id").ToString + "'"
                    If TheDataView_MG.Count > 0 AndAlso TheDataView_MG(0)("MG_Name").ToString <> "" Then
                        SWtest.WriteLine(My.Resources.FormTitle.String53 + ": " + TheDataView_MG(0)("MG_Name").ToString)
                    End If
                    TheDataView_MGComp.RowFilter = "UBfield_01='" + TheDataView_H(i).Item("MG_Id").ToString + "'"
                    If TheDataView_MGComp.Count > 0 AndAlso TheDataView_MGComp(0)("UBfield_02").ToString <> "" Then
                        SWtest.WriteLine(Manager.LblCompanyName.Text + ": " + TheDataView_MGComp(0)("UBfield_02").ToString)
                    End If

                    SWtest.WriteLine("")
                    StartAmt = 0
                    EndAmt = 0
                    RecFrom = ""

                    ' The header defines six columns: from, date, item, received, expense,
                    ' balance. Each receipt row and the subtotal row follow this layout.
                    SWtest.WriteLine(Received.LblFromTitle.Text + "," + Received.LblDateTitle.Text + "," + MDI_Main.EditMenu_ReceiveItem.Text + "," + My.Resources.FormTitle.String42 + "," + My.Resources.FormTitle.String43 + "," + Received.LblBalanceTitle.Text)

                    ' Both bounds are inclusive and are written as yyyy/MM/dd with literal
                    ' slashes, so the comparison matches Rec_Date values stored in that text form.
                    ' The house's room ids come from MakeingHouseRoomString.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" + Format(StartDate, "yyyy\/MM\/dd") + "' and Rec_Date<='" + Format(EndDate, "yyyy\/MM\/dd") + "' and (" + MakeingHouseRoomString(TheDataView_H(i)("House_Id").ToString, "House_Id") + ")"

                    If TheDataView_Rec.Count > 0 Then
                        For j As Integer = 0 To TheDataView_Rec.Count - 1


                            TheDataView_RecD.RowFilter = "Rec_Id='" + TheDataView_Rec(j)("Rec_Id").ToString + "'"
                            '逐項相加RD
                            PiorRow = "" 'Case '全部 叠於 PiorRow 
                            ' These per-receipt sums are cleared for each receipt before its
                            ' details are added.
                            StartAmt = 0
                            EndAmt = 0
                            If TheDataView_RecD.Count > 0 Then
                                For k As Integer = 0 To TheDataView_RecD.Count - 1
                                    ' When the receipt's UBfield_01 is "1", each detail's RD_Tax
                                    ' is added to its RD_Total. For example, a received detail of
                                    ' 100 with tax 5 and an expense detail of 40 with tax 2 give
                                    ' StartAmt 105 and EndAmt 42; without the flag they give 100
                                    ' and 40.
                                    If TheDataView_Rec(j)("UBfield_01").ToString = "1" Then
                                        If CType(TheDataView_RecD(k)("RD_RecOrExp"), Boolean) = True Then 'rec=true
                                            StartAmt = StartAmt + CType(TheDataView_RecD(k)("RD_Total"), Decimal) + CType(TheDataView_RecD(k)("RD_Tax"), Decimal)

                                        Else
                                            EndAmt = EndAmt + CType(TheDataView_RecD(k)("RD_Total"), Decimal) + CType(TheDataView_RecD(k)("RD_Tax"), Decimal)
                                        End If
                                    Else
                                        If CType(TheDataView_RecD(k)("RD_RecOrExp"), Boolean) = True Then 'rec=true
                                            StartAmt = StartAmt + CType(TheDataView_RecD(k)("RD_Total"), Decimal)
                                        Else
                                            EndAmt = EndAmt + CType(TheDataView_RecD(k)("RD_Total"), Decimal)
                                        End If
                                    End If


                                    PP = TheDataView_PP.Find(TheDataView_RecD(k)("PP_Id").ToString)
                                    If PP > -1 Then
                                        ' Item names are joined with " / ", and a detail with an
                                        ' RD_From date gets "(from~to)" appended, for example
                                        ' "Rent (a~b) / Water". Details whose PP_Id is not found
                                        ' add nothing to the text but still count in the amounts.
                                        PiorRow = PiorRow + CStr(IIf(PiorRow = "", "", " / ")) + TheDataView_PP(PP).Item("PP_Name").ToString + IIf(TheDataView_RecD(k)("RD_From").ToString = "", "", " (" + TranslateDateFromDB(TheDataView_RecD(k)("RD_From").ToString) + "~" + TranslateDateFromDB(TheDataView_RecD(k)("RD_To").ToString) + ")")

                                    End If
                                Next
                            End If
                            RecAmt += StartAmt
                            ExpAmt += EndAmt

                            ' The balance subtotal adds each receipt's stored Rec_Balance rather
                            ' than recomputing it from the details.
                            BalAmt += CType(TheDataView_Rec(j)("Rec_Balance"), Decimal)

                            ' This leaves TheDataView_T filtered to one tenant. Any later search
                            ' on it must clear RowFilter first, as CreateCSVfile_30 does before
                            ' its Find calls.
                            TheDataView_T.RowFilter = "Ten_Id='" + TheDataView_Rec(j)("Rec_From").ToString + "'"

                            ' The payer shown is the tenant company when Rec_From is a tenant id,
                            ' otherwise the person's name, and otherwise the raw Rec_From value.
                            If TheDataView_T.Count > 0 Then
                                RecFrom = TheDataView_T(0)("Ten_Company").ToString
                            Else
                                theDataview_P.RowFilter = "Peop_Id='" + TheDataView_Rec(j)("Rec_From").ToString + "'"
                                If theDataview_P.Count > 0 Then
                                    RecFrom = theDataview_P(0)("Peop_Name").ToString

                                Else
                                    RecFrom = TheDataView_Rec(j)("Rec_From").ToString
                                End If
                            End If
                            '++ loop SWtest
                            SWtest.WriteLine(CsvField(RecFrom) + "," + CType(TranslateDate(TheDataView_Rec(j)("Rec_Date").ToString), String) + "," + CsvField(PiorRow) + "," + CheckNegativeWithCurrence(StartAmt).Replace(",", "") + "," + CheckNegativeWithCurrence(EndAmt).Replace(",", "") + "," + CheckNegativeWithCurrence(CType(TheDataView_Rec(j)("Rec_Balance"), Decimal)).Replace(",", ""))
                            SWtest.WriteLine("")
                        Next j
                        '''''''''''SubTotal
                        SWtest.WriteLine(Received.LblSubTotalTitle.Text + ",,," + CheckNegativeWithCurrence(RecAmt).Replace(",", "") + "," + CheckNegativeWithCurrence(ExpAmt).Replace(",", "") + "," + CheckNegativeWithCurrence(BalAmt).Replace(",", ""))

                        '''''''''''SubTotal end
                        SWtest.WriteLine("")
                    End If

                Next
                SWtest.WriteLine("")
            End If

            SWtest.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The tag "HJ_40House_SCV" identifies this export in the error message. The Finally
            ' block still closes the writer after a failure.
            MsgBox(My.Resources.MsgBoxGeneral.String27 + "HJ_40House_SCV" + vbNewLine + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Finally
            If SWtest IsNot Nothing Then SWtest.Close()
        End Try

    End Sub

#End Region


End Class
