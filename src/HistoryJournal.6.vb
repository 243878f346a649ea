Option Strict Off

Imports System.Data.OleDb

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

#Region "Create"

#Region "LandLord"

    ''' <summary>
    ''' Builds an HTML report of received and spent amounts per purpose for each selected person
    ''' between StartDate and EndDate, and shows it in WebBrowser2. It first trims a copy of the
    ''' RecP rows to at most one row per record, then for each person sums record detail amounts for
    ''' each general purpose and adds a subtotal, and finally lists three special purposes with no
    ''' subtotal. TheBodyString is overwritten at the start, and the browser gets it only once the
    ''' whole page is built.
    ''' </summary>
    Private Sub CreateHTML_10_LandlordOther()
#Region "define variable"
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim ll As Integer
        Dim mm As Integer
        Dim nn As Integer
        Dim oo As Integer
        Dim TheIN, TheOut, TheSumIN, theSumOUT As Decimal
        Dim dataview_forCheck As DataView
        Dim TheTempString As String
        ' A local view over a copy of RecP, so the deletions below leave the shared table untouched.
        Dim TheDataView_RecP As New DataView(TheDataSet.Tables("RecP").Copy())
#End Region

        ' Called first, before StartDate and EndDate are read by the filters below.
        CheckDateTime_RecExpHistory()
        '==================================
        If NameArr(CombName.SelectedIndex) = "LandlordsAll" Then
            ' "LandlordsAll" takes every open person whose Peop_Id starts with L, and "OthersAll"
            ' takes every open person whose id does not, so the two lists never share a person.
            theDataview_P.RowFilter = "Peop_Id like 'L*' and Peop_CloseYn=False"
        ElseIf NameArr(CombName.SelectedIndex) = "OthersAll" Then
            theDataview_P.RowFilter = "Peop_Id not like 'L*' and Peop_CloseYn=False"
        Else
            ' A single selected person is matched by exact id with no Peop_CloseYn test, so a
            ' closed person can still be reported on.
            theDataview_P.RowFilter = "Peop_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If
        ' This sort sets the order of the per-person sections in the page.
        theDataview_P.Sort = "Peop_Sort,Peop_Name"
        ' ========================================================
        TheDataView_RecP.RowFilter = "RP_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and RP_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "'"
        ' REC_Id comes first in the sort so all RP rows of one record sit next to each other, in
        ' date order, which the backward walk below relies on.
        TheDataView_RecP.Sort = "REC_Id,RP_Date"
        ' TheTempString holds the Rec_Id last met in the backward walk, so any later row with the
        ' same Rec_Id is an older duplicate of a row already kept.
        TheTempString = ""
        If TheDataView_RecP.Count > 0 Then
            ' This check view runs over the shared RecP table, not the copy, so it sees every RP
            ' row of a record whatever its date, and the deletions made in the copy never affect
            ' it.
            dataview_forCheck = New DataView(TheDataSet.Tables("RecP"))
            ' Walk backwards so a deleted row, which drops out of this view, never shifts the rows
            ' still to be visited. With the REC_Id,RP_Date sort, the first row met for each Rec_Id
            ' is its latest RP_Date in the range. Older rows of the same Rec_Id are deleted,
            ' leaving one row per record.
            For ll = TheDataView_RecP.Count - 1 To 0 Step -1
                If TheTempString = TheDataView_RecP(ll)("Rec_Id").ToString Then
                    ' Delete marks the row deleted only in the local copy, not in the RecP table
                    ' itself.
                    TheDataView_RecP(ll).Delete()
                Else
                    TheTempString = TheDataView_RecP(ll)("Rec_Id").ToString
                    ' Example: record R1 has in-range RP rows dated 2 and 10 of the month and a
                    ' later row outside the range. The walk meets the day-10 row first, the check
                    ' view puts the later row first, so day 10 is deleted, and then day 2 matches
                    ' TheTempString and is deleted too, leaving R1 out of this report.
                    dataview_forCheck.RowFilter = "Rec_Id='" & TheTempString & "'"

                    ' Newest first, so Item(0) is the record's latest RP row across all dates.
                    dataview_forCheck.Sort = "RP_Date DESC"
                    If dataview_forCheck.Count > 1 Then
                        ' The check view spans all dates. If the record has a later RP row outside
                        ' the range, the in-range row is dropped as well, so a record counts only
                        ' in the range holding its latest RP_Date.
                        If TheDataView_RecP(ll)("RP_Id").ToString <> dataview_forCheck.Item(0).Item("RP_Id") Then
                            TheDataView_RecP(ll).Delete()
                        End If
                    End If

                End If
            Next
        End If
        '====================================================
        ProgressBar1.Visible = True
        ' The bar starts at 1 and gains one step per person below.
        ProgressBar1.Value = 1
        ' Lets the bar repaint before the long build runs on the UI thread.
        Application.DoEvents()

        ' The page is built as one string, appended in order, so every table opened below must be
        ' closed before the next fragment is added.
        TheBodyString = "<html><head><title></title></head>"
        TheBodyString &= "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString &= "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        ' The form caption becomes the report heading.
        TheBodyString &= Me.Text
        TheBodyString &= "</div>"
        TheBodyString &= "<br />"

        ' A stored format of exactly yyyy/MM/dd has its slashes escaped so they print as slashes.
        ' Any other stored format is used as given, where "/" becomes the culture's date
        ' separator.
        TheBodyString &= PiorTitle.Text & ": " & _
                       Format(StartDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))) & _
                       " ~ " & _
                       Format(EndDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))) & _
                       "<br />"

        ' With no matching person the page holds only the heading and the date range.
        If theDataview_P.Count > 0 Then
            TheIN = 0
            TheOut = 0
            TheSumIN = 0
            theSumOUT = 0

            TheDataView_PP.RowFilter = ""

            ' Each person gets a name heading, a general-purpose table with a subtotal, and then
            ' the rows for the special purposes.
            For ii = 0 To theDataview_P.Count - 1

                ' The totals restart for each person, so the subtotal row is per person.
                TheSumIN = 0
                theSumOUT = 0

                TheBodyString &= "<hr/><br />"

                TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString &= theDataview_P(ii)("Peop_Name").ToString
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"

                ' General purposes only. The three excluded purposes are listed after the subtotal
                ' and never go into TheSumIN or theSumOUT.
                TheDataView_PP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                TheDataView_PP.Sort = "PP_Sort"
                ' With no general purposes the header, purpose rows and subtotal are all skipped,
                ' but the special purposes below are still listed.
                If TheDataView_PP.Count > 0 Then
                    TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                    TheBodyString &= "<tr>"
                    ' Header texts are read from controls on other forms and from resource
                    ' strings, not written here.
                    TheBodyString &= "<td align='left'>" & Purpose.DataGridView1.Columns("PP_Name").HeaderText & "</td>"
                    TheBodyString &= "<td width='150px' align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                    TheBodyString &= "<td width='150px' align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                    TheBodyString &= "</tr>"
                    TheBodyString &= "</table>"
                    'list all 
                    For jj = 0 To TheDataView_PP.Count - 1
                        ' Amounts restart for each purpose, so each row shows only that purpose's
                        ' figures.
                        TheIN = 0
                        TheOut = 0
                        If TheDataView_RecP.Count > 0 Then
                            ' For every purpose, all remaining RecP rows are scanned again, so the
                            ' work grows with persons times purposes times rows. Rows deleted in
                            ' the walk above are no longer counted by this view, so they are never
                            ' visited.
                            For kk = 0 To TheDataView_RecP.Count - 1
                                ' Records are reached through the remaining RecP rows, so the date
                                ' that decides inclusion here is the latest RP_Date, not Rec_Date.
                                ' Only records from this person with Rec_Balance 0 count.
                                TheDataView_Rec.RowFilter = "Rec_Id='" & TheDataView_RecP(kk)("Rec_Id").ToString & "' and Rec_From='" & theDataview_P(ii)("Peop_Id").ToString & "' and Rec_Balance=0"

                                If TheDataView_Rec.Count > 0 Then
                                    For ll = 0 To TheDataView_Rec.Count - 1
                                        ' Detail rows of this record for the current purpose only.
                                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(ll)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(jj)("PP_Id").ToString & "'"
                                        If TheDataView_RecD.Count > 0 Then
                                            For mm = 0 To TheDataView_RecD.Count - 1
                                                ' When UBfield_01 is "1", RD_Tax is added to
                                                ' RD_Total; otherwise the tax is left out. Example:
                                                ' total 100 and tax 5 give 105 in the first case and
                                                ' 100 in the second.
                                                If TheDataView_Rec(ll)("UBfield_01").ToString = "1" Then
                                                    ' A true RD_RecOrExp adds to TheIN and a false one
                                                    ' to TheOut.
                                                    If CBool(TheDataView_RecD(mm)("RD_RecOrExp")) = True Then
                                                        TheIN += CDec(TheDataView_RecD(mm)("RD_Total")) + CDec(TheDataView_RecD(mm)("RD_Tax"))
                                                    Else
                                                        TheOut += CDec(TheDataView_RecD(mm)("RD_Total")) + CDec(TheDataView_RecD(mm)("RD_Tax"))
                                                    End If
                                                Else
                                                    If CBool(TheDataView_RecD(mm)("RD_RecOrExp")) = True Then
                                                        TheIN += CDec(TheDataView_RecD(mm)("RD_Total"))
                                                    Else
                                                        TheOut += CDec(TheDataView_RecD(mm)("RD_Total"))
                                                    End If
                                                End If
                                            Next
                                        End If

                                    Next
                                End If

                            Next
                        End If

                        ' Each purpose's amounts are added to the person's subtotal before its row
                        ' is written.
                        TheSumIN += TheIN
                        theSumOUT += TheOut

                        ' Every purpose row is its own one-row table with the same fixed column
                        ' widths as the header, which keeps the columns lined up across the
                        ' separate tables.
                        TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & TheDataView_PP(jj)("PP_Name").ToString & "</td>"
                        TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TheIN) & "</td>"
                        TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TheOut) & "</td>"
                        TheBodyString &= "</tr>"
                        TheBodyString &= "</table>"
                    Next

                    'Total....
                    TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                    TheBodyString &= "<tr>"
                    ' The subtotal covers only the general purposes of this person.
                    TheBodyString &= "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                    TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TheSumIN) & "</td>"
                    TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(theSumOUT) & "</td>"
                    TheBodyString &= "</tr>"
                    TheBodyString &= "</table>"

                    TheBodyString &= "<br />"
                End If
                '======================================

                TheDataView_PP.RowFilter = "PP_Id='PP_Bone' or PP_Id='PP_Deposi' or PP_Id='PP_Account' "
                ' This filter picks exactly the three purposes the general filter left out, in the
                ' same PP_Sort order.
                TheDataView_PP.Sort = "PP_Sort"
                ' With none of these purposes present there is no second block and no trailing
                ' break.
                If TheDataView_PP.Count > 0 Then

                    For kk = 0 To TheDataView_PP.Count - 1
                        ' Amounts restart for each special purpose.
                        TheIN = 0
                        TheOut = 0

                        ' These three purposes are matched by Rec_Date in the range rather than
                        ' through the RecP rows. Their figures can therefore cover records the
                        ' section above leaves out, and the reverse.
                        TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and Rec_From='" & theDataview_P(ii)("Peop_Id").ToString & "' and Rec_Balance=0"
                        ' Records reached here need no RecP row at all. Only Rec_Date, the person
                        ' and Rec_Balance decide whether they are included.
                        If TheDataView_Rec.Count > 0 Then
                            For nn = 0 To TheDataView_Rec.Count - 1
                                TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(nn)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(kk)("PP_Id").ToString & "'"
                                If TheDataView_RecD.Count > 0 Then
                                    For oo = 0 To TheDataView_RecD.Count - 1
                                        ' Same tax rule as for the general purposes above.
                                        If TheDataView_Rec(nn)("UBfield_01").ToString = "1" Then
                                            If CBool(TheDataView_RecD(oo)("RD_RecOrExp")) = True Then
                                                TheIN += CDec(TheDataView_RecD(oo)("RD_Total")) + CDec(TheDataView_RecD(oo)("RD_Tax"))
                                            Else
                                                TheOut += CDec(TheDataView_RecD(oo)("RD_Total")) + CDec(TheDataView_RecD(oo)("RD_Tax"))
                                            End If
                                        Else
                                            If CBool(TheDataView_RecD(oo)("RD_RecOrExp")) = True Then
                                                TheIN += CDec(TheDataView_RecD(oo)("RD_Total"))
                                            Else
                                                TheOut += CDec(TheDataView_RecD(oo)("RD_Total"))
                                            End If
                                        End If
                                    Next
                                End If

                            Next
                        End If
                        ' There is no subtotal for these purposes, so their amounts appear only in
                        ' these rows.
                        TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & TheDataView_PP(kk)("PP_Name").ToString & "</td>"
                        TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TheIN) & "</td>"
                        TheBodyString &= "<td width='150px' align='right'>" & CheckNegativeWithCurrence(TheOut) & "</td>"
                        TheBodyString &= "</tr>"
                        TheBodyString &= "</table>"
                    Next
                    TheBodyString &= "<br />"
                End If


                ' The bar moves one step per person and stops at 100.
                If ProgressBar1.Value < 100 Then ProgressBar1.Value += 1
            Next
        End If

        ' The body closes after every person's section has been added.
        TheBodyString &= "</body></html>"

        '================================================
        WebBrowser2.DocumentText = TheBodyString
        '===========================================
        ProgressBar1.Value = 100
        ' Lets the bar show 100 before it is hidden.
        Application.DoEvents()
        ProgressBar1.Visible = False

    End Sub

#End Region

#Region "Tenant"

    ''' <summary>
    ''' Picks the report by the first character of the selected id.
    ''' </summary>
    Private Sub CreateHTML_20()
        ' Any id starting with "T", including "TenantsAll", goes to the tenant report. An item
        ' must be selected and its id must be non-empty, or the index or Substring throws.
        If NameArr(CombName.SelectedIndex).Substring(0, 1) = "T" Then
            CreateHTML_20_Tenant()
        Else
            ' Every id not starting with "T", including the landlord and other entries, goes to
            ' the landlord and other report.
            CreateHTML_20_LandlordOther()
        End If
    End Sub

    ''' <summary>
    ''' Builds a statement for each selected tenant. The opening balance is Ten_BeginBalance plus
    ''' all PP_Account amounts dated before StartDate. Each record in the period then gets one row
    ''' with its received amount, its spent amount and the running balance, followed by a subtotal.
    ''' Only PP_Account detail rows count, and only RD_Total is used, so RD_Tax and UBfield_01 play
    ''' no part in this statement.
    ''' </summary>
    Private Sub CreateHTML_20_Tenant()
#Region "define variable"
        Dim ii As Integer
        Dim jj As Integer
        Dim hh As Integer
        Dim kk As Integer
        Dim gg As Integer
        Dim TheStartBa As Decimal
        Dim TheCurrentBa As Decimal
        Dim TheIN As Decimal
        Dim TheOut As Decimal
        Dim TenIN As Decimal
        Dim TenOut As Decimal

#End Region
        ' Called first, before StartDate and EndDate are read by the filters below.
        CheckDateTime_RecExpHistory()
        '==============================================
        TheDataView_T.RowFilter = ""
        ' "TenantsAll" takes every open tenant, sorted by company name.
        If NameArr(CombName.SelectedIndex) = "TenantsAll" Then
            TheDataView_T.RowFilter = "Ten_CloseYn=False"
            TheDataView_T.Sort = "Ten_Company"
        Else
            ' A single tenant is shown whether closed or not.
            TheDataView_T.RowFilter = "Ten_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If
        '==============================
        ProgressBar1.Visible = True
        ' The bar starts at 1 and gains one step per tenant.
        ProgressBar1.Value = 1
        Application.DoEvents()
        TheBodyString = "<html><head><title></title></head>"
        TheBodyString &= "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString &= "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString &= Me.Text
        TheBodyString &= "</div>"
        TheBodyString &= "<br />"

        TheBodyString &= PiorTitle.Text & ": " & _
                       Format(StartDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))) & _
                       " ~ " & _
                       Format(EndDate, CStr(IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))) & _
                       "<br />"


        ' With no matching tenant the page holds only the heading and the date range.
        If TheDataView_T.Count > 0 Then

            TheStartBa = 0
            TenIN = 0
            TenOut = 0
            TheIN = 0
            TheOut = 0

            For ii = 0 To TheDataView_T.Count - 1
                TheBodyString &= "<hr/><br />"

                TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                ' The heading joins a menu item's text with the tenant's company name.
                TheBodyString &= MDI_Main.AddMenu_AddTenant.Text & " - " & TheDataView_T(ii)("Ten_Company").ToString
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"
                'show house info
                theDataview_HR.RowFilter = "Ten_Id='" & TheDataView_T(ii)("Ten_Id").ToString & "'"
                ' The newest house record comes first, so the tenant's latest house is the one
                ' shown.
                theDataview_HR.Sort = "HR_Date DESC"
                ' A tenant with no house record gets no house line.
                If theDataview_HR.Count > 0 Then
                    TheBodyString &= Rental_Detail.LblTitleHouse.Text & ": "
                    ' Row 0 is the newest house record because of the HR_Date DESC sort.
                    TheBodyString &= FindingRentalHouseRoomName(theDataview_HR(0)("House_Id").ToString)
                    ' A closed house record gets the stop checkbox's text appended in brackets.
                    If CBool(theDataview_HR(0)("HR_CloseYN")) = True Then
                        TheBodyString &= "(" & Rental_Detail.CheckStopYn.Text & ")"
                    End If

                End If
                '===============
                TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                ' The header row has four columns: date, two amount columns and the balance,
                ' matching the rows added below.
                TheBodyString &= "<tr>"
                TheBodyString &= "<td align='left'>" & Received.LblDateTitle.Text & "</td>"
                TheBodyString &= "<td width='160px' align='right'>" & My.Resources.FormTitle.String48 & "</td>"
                TheBodyString &= "<td width='160px' align='right'>" & My.Resources.FormTitle.String49 & "</td>"
                TheBodyString &= "<td width='160px' align='right'>" & My.Resources.FormTitle.String50 & "</td>"
                TheBodyString &= "</tr>"
                TheBodyString &= "</table>"

                '===================
                TheStartBa = CDec(TheDataView_T(ii)("Ten_BeginBalance"))
                ' Strictly before StartDate, so a record on the start date appears in the period
                ' rows instead and is not counted twice.
                TheDataView_Rec.RowFilter = "Rec_Date<'" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_From='" & TheDataView_T(ii)("Ten_Id").ToString & "' and Rec_Balance=0"

                ' Example: Ten_BeginBalance 100, an earlier receipt of 50 and an earlier expense
                ' of 20 give an opening balance of 130. Order does not matter for this sum, so no
                ' sort is set.
                If TheDataView_Rec.Count > 0 Then
                    For jj = 0 To TheDataView_Rec.Count - 1
                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(jj)("Rec_Id").ToString & "' and PP_Id='PP_Account'"
                        If TheDataView_RecD.Count > 0 Then
                            For hh = 0 To TheDataView_RecD.Count - 1
                                If CBool(TheDataView_RecD(hh)("RD_RecOrExp")) = True Then
                                    TheStartBa += CDec(TheDataView_RecD(hh)("RD_Total"))
                                Else
                                    TheStartBa -= CDec(TheDataView_RecD(hh)("RD_Total"))
                                End If
                            Next
                        End If

                    Next
                End If
                '====================================
                TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                ' This table is left open here. The period rows below are added into it, and it
                ' closes after the loop.
                TheBodyString &= "<tr>"
                TheBodyString &= "<td align='left'>" & My.Resources.FormTitle.String71 & "</td>"
                ' The amount columns stay blank on the opening row; only the balance column is
                ' filled.
                TheBodyString &= "<td width='160px' align='right'></td>"
                TheBodyString &= "<td width='160px' align='right'></td>"
                TheBodyString &= "<td width='160px' align='right'>" & CheckNegativeWithCurrence(TheStartBa) & "</td>"
                TheBodyString &= "</tr>"

                '================================
                TenIN = 0
                TenOut = 0
                ' Both ends of the range are inclusive, which fits the strict "<" used for the
                ' opening balance, so each record falls in exactly one of the two.
                TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and Rec_From='" & TheDataView_T(ii)("Ten_Id").ToString & "' and Rec_Balance=0"
                ' Chronological order is needed because the balance column is cumulative.
                TheDataView_Rec.Sort = "Rec_Date,Rec_Id"
                If TheDataView_Rec.Count > 0 Then
                    For gg = 0 To TheDataView_Rec.Count - 1
                        TheIN = 0
                        TheOut = 0
                        ' Only the PP_Account detail rows of this record are read.
                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(gg)("Rec_Id").ToString & "' and PP_Id='PP_Account'"
                        If TheDataView_RecD.Count > 0 Then
                            For kk = 0 To TheDataView_RecD.Count - 1
                                If CBool(TheDataView_RecD(kk)("RD_RecOrExp")) = True Then
                                    TheIN += CDec(TheDataView_RecD(kk)("RD_Total"))
                                Else
                                    TheOut += CDec(TheDataView_RecD(kk)("RD_Total"))
                                End If
                            Next
                        End If

                        ' Records with no PP_Account amount get no row and leave the balance
                        ' unchanged.
                        If TheIN <> 0 OrElse TheOut <> 0 Then
                            TheBodyString &= "<tr>"

                            ' The date cell shows Rec_Date passed through TranslateDateFromDB.
                            TheBodyString &= "<td align='left'>" & TranslateDateFromDB(TheDataView_Rec(gg)("Rec_Date").ToString) & "</td>"
                            '================================
                            TenIN += TheIN
                            TheBodyString &= "<td width='160px' align='right'>" & CheckNegativeWithCurrence(TheIN) & "</td>"
                            '===========================================
                            TenOut += TheOut
                            TheBodyString &= "<td width='160px' align='right'>" & CheckNegativeWithCurrence(TheOut) & "</td>"
                            ' The record's net amount, received minus spent.
                            TheCurrentBa = TheIN - TheOut
                            ' Running balance. Example: an opening balance of 130 followed by a
                            ' receipt of 40 gives 170, and a later expense of 25 gives 145.
                            TheStartBa += TheCurrentBa
                            TheBodyString &= "<td width='160px' align='right'>" & CheckNegativeWithCurrence(TheStartBa) & "</td>"
                            '============================================
                            TheBodyString &= "</tr>"
                        End If
                    Next
                End If

                ' Closes the table opened for the opening balance row.
                TheBodyString &= "</table>"
                '=============================================
                TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                TheBodyString &= "<tr>"
                ' The subtotal sums the amounts of the rows shown. Its balance cell stays blank,
                ' because the closing balance is the last row's balance cell.
                TheBodyString &= "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                TheBodyString &= "<td width='160px' align='right'>" & CheckNegativeWithCurrence(TenIN) & "</td>"
                TheBodyString &= "<td width='160px' align='right'>" & CheckNegativeWithCurrence(TenOut) & "</td>"
                TheBodyString &= "<td width='160px' align='right'></td>"
                TheBodyString &= "</tr>"
                TheBodyString &= "</table>"
                TheBodyString &= "<br />"

                ' The bar moves one step per tenant and stops at 100.
                If ProgressBar1.Value < 100 Then ProgressBar1.Value += 1
            Next

        End If
        ' The body closes after every tenant's section has been added.
        TheBodyString &= "</body></html>"
        ' The finished page is handed to the browser in one assignment.
        WebBrowser2.DocumentText = TheBodyString
        '=========================
        ProgressBar1.Value = 100
        ' Lets the bar show 100 before it is hidden.
        Application.DoEvents()
        ProgressBar1.Visible = False
    End Sub

#End Region

#End Region

End Class
