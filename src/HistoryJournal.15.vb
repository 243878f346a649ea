' Exports CSV summaries of received and paid amounts per purpose for the StartDate to EndDate
' period, one party at a time. There is one report for tenants, one for landlords or other people,
' and a dispatcher for the 20.02 report. Both report methods follow the same path: narrow the
' party view from the combo selection, build a date-filtered private copy of the RecP payments and
' cut it to one payment per record, then total each party's matching RecD lines per purpose and
' write them out. They re-filter the form's shared views (TheDataView_PP, TheDataView_Rec,
' TheDataView_RecD and the party views), so those views keep the last filters set here.
Imports System.IO

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

#Region "CSV 10.03.公共場所出租人租賃所得明細表（出租人）"

    ''' <summary>
    ''' Writes the report for one tenant or for all open tenants to FileNameStr, replacing any
    ''' existing file. Each tenant gets a name line, a block of general purposes with a subtotal
    ''' row, and a block of the three special purposes.
    ''' </summary>
    Private Sub CreateCSVfile_10_Tenant(ByVal FileNameStr As String)
        ' A local view over a copy of RecP, so the deletions below leave the shared table untouched.
        Dim TheDataView_RecP As New DataView(TheDataSet.Tables("RecP").Copy())
        ' Called before StartDate and EndDate are read below.
        CheckDateTime_RecExpHistory()

        '--------------------篩選出租人--------------------
        If NameArr(CombName.SelectedIndex) = "TenantsAll" Then
            ' "TenantsAll" takes only tenants that are not closed, ordered by Ten_Order and then
            ' by company name. Choosing a single tenant filters by Ten_Id alone, so a closed
            ' tenant is still reported when picked directly.
            TheDataView_T.RowFilter = "Ten_CloseYn=False"
            TheDataView_T.Sort = "Ten_Order,Ten_Company"
        Else
            TheDataView_T.RowFilter = "Ten_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If

        '--------------------篩選收款資料--------------------
        TheDataView_RecP.RowFilter = "RP_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and RP_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "'"
        ' Ascending RP_Date within each REC_Id means the backward walk below meets each record's
        ' latest in-range payment first.
        TheDataView_RecP.Sort = "REC_Id,RP_Date"
        Dim NowREC_Id As String = ""
        Dim CheckDataView As DataView
        If TheDataView_RecP.Count > 0 Then
            CheckDataView = New DataView(TheDataSet.Tables("RecP"))
            ' The walk runs backward because Delete drops the row from the view, and that shifts
            ' only the rows after it. Rows still to be visited keep their indexes.
            For i As Integer = TheDataView_RecP.Count - 1 To 0 Step -1
                ' Any further row with the same Rec_Id is an earlier in-range payment of a record
                ' already seen, so it is removed.
                If NowREC_Id = TheDataView_RecP(i)("Rec_Id").ToString Then
                    ' Delete marks the row in the local copy only, not in the RecP table itself.
                    TheDataView_RecP(i).Delete()
                Else
                    NowREC_Id = TheDataView_RecP(i)("Rec_Id").ToString
                    ' CheckDataView looks at every payment of the record in the whole RecP table,
                    ' not just those in the date range.
                    CheckDataView.RowFilter = "Rec_Id='" & NowREC_Id & "'"
                    CheckDataView.Sort = "RP_Date DESC"
                    ' The record's first-seen row survives only if it is the record's latest
                    ' payment overall, or the record has just one payment. Example: a record has
                    ' payments A inside the range and B after EndDate. Only A is in the local
                    ' view, but B heads CheckDataView, so A is deleted and the record is left out
                    ' of this period.
                    If CheckDataView.Count > 1 AndAlso TheDataView_RecP(i)("RP_Id").ToString <> CheckDataView(0)("RP_Id") Then
                        TheDataView_RecP(i).Delete()
                    End If
                End If
            Next
        End If

        Dim sw As StreamWriter = Nothing
        Try
            sw = New StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)

            sw.WriteLine(Text & " - " & MDI_Main.AddMenu_AddTenant.Text)
            ' A stored format of exactly "yyyy/MM/dd" is swapped for the escaped form so the
            ' slashes print literally whatever the culture's date separator. Any other stored
            ' format is used as it is.
            sw.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))

            If TheDataView_T.Count > 0 Then
                Dim N_SumRec = New Decimal
                Dim N_SumExp = New Decimal
                Dim N_SubSumRec = New Decimal
                Dim N_SubSumExp = New Decimal

                TheDataView_PP.RowFilter = "" '排序用

                ' Both sums are reset for each tenant, so subtotals never carry over from one
                ' tenant to the next.
                For Nt As Integer = 0 To TheDataView_T.Count - 1
                    N_SubSumRec = New Decimal
                    N_SubSumExp = New Decimal
                    sw.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    sw.WriteLine("")
                    sw.WriteLine(TheDataView_T(Nt)("Ten_Company").ToString)
                    ' First block: every purpose except the three special ones, in PP_Sort order.
                    TheDataView_PP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                    TheDataView_PP.Sort = "PP_Sort"
                    If TheDataView_PP.Count > 0 Then
                        ' The purpose column header is taken from the Purpose form's grid, so the
                        ' CSV uses the same label as that screen.
                        sw.WriteLine(Purpose.DataGridView1.Columns("PP_Name").HeaderText & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43)
                        For P1 As Integer = 0 To TheDataView_PP.Count - 1
                            N_SumRec = New Decimal
                            N_SumExp = New Decimal
                            ' Only records that still have a payment row after the pruning above
                            ' are counted. Because at most one row per Rec_Id remains, each
                            ' record's lines are added once.
                            If TheDataView_RecP.Count > 0 Then
                                For i As Integer = 0 To TheDataView_RecP.Count - 1
                                    ' A record matches only if it belongs to this tenant and has a
                                    ' zero Rec_Balance.
                                    TheDataView_Rec.RowFilter = "Rec_Id='" & TheDataView_RecP(i)("Rec_Id").ToString & "' and Rec_From='" & TheDataView_T(Nt)("Ten_Id").ToString & "' and Rec_Balance=0"
                                    If TheDataView_Rec.Count > 0 Then
                                        For R1 As Integer = 0 To TheDataView_Rec.Count - 1
                                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(R1)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(P1)("PP_Id").ToString & "'"
                                            If TheDataView_RecD.Count > 0 Then
                                                For i2 As Integer = 0 To TheDataView_RecD.Count - 1
                                                    ' When UBfield_01 is "1" the line's tax is added to
                                                    ' its total. Example: RD_Total 1000 and RD_Tax 50
                                                    ' adds 1050, or just 1000 otherwise. RD_RecOrExp
                                                    ' True goes to the received sum, False to the paid
                                                    ' sum.
                                                    If TheDataView_Rec(R1)("UBfield_01").ToString = "1" Then
                                                        If CBool(TheDataView_RecD(i2)("RD_RecOrExp")) = True Then
                                                            N_SumRec += CDec(TheDataView_RecD(i2)("RD_Total")) + CDec(TheDataView_RecD(i2)("RD_Tax"))
                                                        Else
                                                            N_SumExp += CDec(TheDataView_RecD(i2)("RD_Total")) + CDec(TheDataView_RecD(i2)("RD_Tax"))
                                                        End If
                                                    Else
                                                        If CBool(TheDataView_RecD(i2)("RD_RecOrExp")) = True Then
                                                            N_SumRec += CDec(TheDataView_RecD(i2)("RD_Total"))
                                                        Else
                                                            N_SumExp += CDec(TheDataView_RecD(i2)("RD_Total"))
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                            ' The purpose's totals are added to the tenant's running subtotal
                            ' after all matching records have been scanned.
                            N_SubSumRec += N_SumRec
                            N_SubSumExp += N_SumExp
                            ' Commas are stripped from the formatted amounts so that each amount
                            ' stays a single CSV field.
                            sw.WriteLine(CsvField(TheDataView_PP(P1)("PP_Name").ToString) & "," & CheckNegativeWithCurrence(N_SumRec).Replace(",", "") & "," & CheckNegativeWithCurrence(N_SumExp).Replace(",", ""))
                        Next
                        ' The subtotal row covers only the first block and uses its label from the
                        ' Received form.
                        sw.WriteLine(Received.LblSubTotalTitle.Text & "," & CheckNegativeWithCurrence(N_SubSumRec).Replace(",", "") & "," & CheckNegativeWithCurrence(N_SubSumExp).Replace(",", ""))
                        sw.WriteLine("")
                    End If

                    ' Second block: the three special purposes, which get their own rows but no
                    ' subtotal row.
                    TheDataView_PP.RowFilter = "PP_Id='PP_Bone' or PP_Id='PP_Deposi' or PP_Id='PP_Account' "
                    TheDataView_PP.Sort = "PP_Sort"
                    If TheDataView_PP.Count > 0 Then
                        For P1 As Integer = 0 To TheDataView_PP.Count - 1
                            N_SumRec = New Decimal
                            N_SumExp = New Decimal
                            ' These rows are picked by Rec_Date within the period, not through the
                            ' pruned payment list, so the latest-payment rule does not apply to
                            ' them. The record must still belong to this tenant and have a zero
                            ' balance.
                            TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and Rec_From='" & TheDataView_T(Nt)("Ten_Id").ToString & "'  and Rec_Balance=0"
                            If TheDataView_Rec.Count > 0 Then
                                For i As Integer = 0 To TheDataView_Rec.Count - 1
                                    TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(i)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(P1)("PP_Id").ToString & "'"
                                    If TheDataView_RecD.Count > 0 Then
                                        For i2 As Integer = 0 To TheDataView_RecD.Count - 1
                                            ' Same rule as the first block: UBfield_01 "1" adds
                                            ' RD_Tax to RD_Total, and RD_RecOrExp picks the
                                            ' received or paid column.
                                            If TheDataView_Rec(i)("UBfield_01").ToString = "1" Then
                                                If CBool(TheDataView_RecD(i2)("RD_RecOrExp")) = True Then
                                                    N_SumRec += CDec(TheDataView_RecD(i2)("RD_Total")) + CDec(TheDataView_RecD(i2)("RD_Tax"))
                                                Else
                                                    N_SumExp += CDec(TheDataView_RecD(i2)("RD_Total")) + CDec(TheDataView_RecD(i2)("RD_Tax"))
                                                End If
                                            Else

                                                If CBool(TheDataView_RecD(i2)("RD_RecOrExp")) = True Then
                                                    N_SumRec += CDec(TheDataView_RecD(i2)("RD_Total"))
                                                Else
                                                    N_SumExp += CDec(TheDataView_RecD(i2)("RD_Total"))
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                            N_SubSumRec += N_SumRec
                            N_SubSumExp += N_SumExp
                            sw.WriteLine(CsvField(TheDataView_PP(P1)("PP_Name").ToString) & "," & CheckNegativeWithCurrence(N_SumRec).Replace(",", "") & "," & CheckNegativeWithCurrence(N_SumExp).Replace(",", ""))
                        Next
                        sw.WriteLine("")
                    End If
                Next
            End If
            ' Closing here flushes the file before the user is told the export finished. The
            ' Finally close runs again on success and on error, and closing an already closed
            ' StreamWriter has no further effect.
            sw.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The tag in the message identifies which export routine failed.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF10Tenant_DOC" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Landlord and other-person version of the tenant report above. It uses the same pruning,
    ''' blocks and sums, but reads parties from theDataview_P and matches Rec_From against Peop_Id.
    ''' </summary>
    Private Sub CreateCSVfile_10_LandlordOther(ByVal FileNameStr As String)
        ' A local view over a copy of RecP, so the deletions below leave the shared table untouched.
        Dim TheDataView_RecP As New DataView(TheDataSet.Tables("RecP").Copy())
        CheckDateTime_RecExpHistory()

        '--------------------篩選房客--------------------
        If NameArr(CombName.SelectedIndex) = "LandlordsAll" Then
            ' Landlords are the open people whose Peop_Id starts with "L" (the RowFilter "*"
            ' wildcard). "OthersAll" takes every other open person.
            theDataview_P.RowFilter = "Peop_Id like 'L*' and Peop_CloseYn=False"
        ElseIf NameArr(CombName.SelectedIndex) = "OthersAll" Then
            theDataview_P.RowFilter = "Peop_Id not like 'L*' and Peop_CloseYn=False"
        Else
            ' A single chosen person is filtered by id alone, so a closed person is still
            ' included.
            theDataview_P.RowFilter = "Peop_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If
        theDataview_P.Sort = "Peop_Sort,Peop_Name"

        '--------------------篩選收款資料--------------------
        TheDataView_RecP.RowFilter = "RP_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and RP_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "'"
        TheDataView_RecP.Sort = "REC_Id,RP_Date"
        Dim NowREC_Id As String = ""
        Dim CheckDataView As DataView
        If TheDataView_RecP.Count > 0 Then
            CheckDataView = New DataView(TheDataSet.Tables("RecP"))
            ' Same backward pruning as the tenant report: each record keeps only the in-range
            ' payment that is also its latest payment in all of RecP.
            For i As Integer = TheDataView_RecP.Count - 1 To 0 Step -1
                If NowREC_Id = TheDataView_RecP(i)("Rec_Id").ToString Then
                    TheDataView_RecP(i).Delete()
                Else
                    NowREC_Id = TheDataView_RecP(i)("Rec_Id").ToString
                    CheckDataView.RowFilter = "Rec_Id='" & NowREC_Id & "'"
                    CheckDataView.Sort = "RP_Date DESC"
                    If CheckDataView.Count > 1 AndAlso TheDataView_RecP(i)("RP_Id").ToString <> CheckDataView(0)("RP_Id") Then
                        TheDataView_RecP(i).Delete()
                    End If
                End If
            Next
        End If

        Dim sw As StreamWriter = Nothing
        Try
            sw = New StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)

            ' The title line is the form text alone, without the menu label the tenant report
            ' adds.
            sw.WriteLine(Text)
            sw.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))

            If theDataview_P.Count > 0 Then

                Dim N_SumRec = New Decimal
                Dim N_SumExp = New Decimal
                Dim N_SubSumRec = New Decimal
                Dim N_SubSumExp = New Decimal

                TheDataView_PP.RowFilter = "" '排序用

                ' The sums are reset for each person, as in the tenant report.
                For N As Integer = 0 To theDataview_P.Count - 1
                    N_SubSumRec = New Decimal
                    N_SubSumExp = New Decimal
                    sw.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    sw.WriteLine("")
                    sw.WriteLine(theDataview_P(N)("Peop_Name").ToString)

                    TheDataView_PP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                    TheDataView_PP.Sort = "PP_Sort"
                    If TheDataView_PP.Count > 0 Then
                        ' This heading names both the received and paid columns that each row below
                        ' writes.
                        sw.WriteLine(Purpose.DataGridView1.Columns("PP_Name").HeaderText & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43)
                        For P1 As Integer = 0 To TheDataView_PP.Count - 1
                            N_SumRec = New Decimal
                            N_SumExp = New Decimal

                            If TheDataView_RecP.Count > 0 Then
                                For i As Integer = 0 To TheDataView_RecP.Count - 1
                                    ' Records must come from this person and have a zero
                                    ' Rec_Balance. The lookup goes through the pruned payment
                                    ' rows, so each record is counted once.
                                    TheDataView_Rec.RowFilter = "Rec_Id='" & TheDataView_RecP(i)("Rec_Id").ToString & "' and Rec_From='" & theDataview_P(N)("Peop_Id").ToString & "' and Rec_Balance=0"
                                    If TheDataView_Rec.Count > 0 Then
                                        For R1 As Integer = 0 To TheDataView_Rec.Count - 1
                                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(R1)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(P1)("PP_Id").ToString & "'"
                                            If TheDataView_RecD.Count > 0 Then
                                                For i2 As Integer = 0 To TheDataView_RecD.Count - 1
                                                    ' Tax is included only when UBfield_01 is "1", and
                                                    ' RD_RecOrExp chooses the column.
                                                    If TheDataView_Rec(R1)("UBfield_01").ToString = "1" Then
                                                        If CBool(TheDataView_RecD(i2)("RD_RecOrExp")) = True Then
                                                            N_SumRec += CDec(TheDataView_RecD(i2)("RD_Total")) + CDec(TheDataView_RecD(i2)("RD_Tax"))
                                                        Else
                                                            N_SumExp += CDec(TheDataView_RecD(i2)("RD_Total")) + CDec(TheDataView_RecD(i2)("RD_Tax"))
                                                        End If
                                                    Else
                                                        If CBool(TheDataView_RecD(i2)("RD_RecOrExp")) = True Then
                                                            N_SumRec += CDec(TheDataView_RecD(i2)("RD_Total"))
                                                        Else
                                                            N_SumExp += CDec(TheDataView_RecD(i2)("RD_Total"))
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                            N_SubSumRec += N_SumRec
                            N_SubSumExp += N_SumExp
                            sw.WriteLine(CsvField(TheDataView_PP(P1)("PP_Name").ToString) & "," & CheckNegativeWithCurrence(N_SumRec).Replace(",", "") & "," & CheckNegativeWithCurrence(N_SumExp).Replace(",", ""))
                        Next
                        ' The subtotal row covers the general purposes only.
                        sw.WriteLine(Received.LblSubTotalTitle.Text & "," & CheckNegativeWithCurrence(N_SubSumRec).Replace(",", "") & "," & CheckNegativeWithCurrence(N_SubSumExp).Replace(",", ""))
                        sw.WriteLine("")
                    End If

                    ' The special purposes follow, one row each and with no subtotal row.
                    TheDataView_PP.RowFilter = "PP_Id='PP_Bone' or PP_Id='PP_Deposi' or PP_Id='PP_Account' "
                    TheDataView_PP.Sort = "PP_Sort"
                    If TheDataView_PP.Count > 0 Then
                        For P1 As Integer = 0 To TheDataView_PP.Count - 1
                            N_SumRec = New Decimal
                            N_SumExp = New Decimal
                            ' Special purposes are chosen by Rec_Date in the period rather than by
                            ' payment date.
                            TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and Rec_From='" & theDataview_P(N)("Peop_Id").ToString & "'  and Rec_Balance=0"
                            If TheDataView_Rec.Count > 0 Then
                                For i As Integer = 0 To TheDataView_Rec.Count - 1
                                    TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(i)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(P1)("PP_Id").ToString & "'"
                                    If TheDataView_RecD.Count > 0 Then
                                        For i2 As Integer = 0 To TheDataView_RecD.Count - 1
                                            If TheDataView_Rec(i)("UBfield_01").ToString = "1" Then
                                                If CBool(TheDataView_RecD(i2)("RD_RecOrExp")) = True Then
                                                    N_SumRec += CDec(TheDataView_RecD(i2)("RD_Total")) + CDec(TheDataView_RecD(i2)("RD_Tax"))
                                                Else
                                                    N_SumExp += CDec(TheDataView_RecD(i2)("RD_Total")) + CDec(TheDataView_RecD(i2)("RD_Tax"))
                                                End If
                                            Else

                                                If CBool(TheDataView_RecD(i2)("RD_RecOrExp")) = True Then
                                                    N_SumRec += CDec(TheDataView_RecD(i2)("RD_Total"))
                                                Else
                                                    N_SumExp += CDec(TheDataView_RecD(i2)("RD_Total"))
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                            N_SubSumRec += N_SumRec
                            N_SubSumExp += N_SumExp
                            sw.WriteLine(CsvField(TheDataView_PP(P1)("PP_Name").ToString) & "," & CheckNegativeWithCurrence(N_SumRec).Replace(",", "") & "," & CheckNegativeWithCurrence(N_SumExp).Replace(",", ""))
                        Next
                        sw.WriteLine("")
                    End If
                Next
            End If
            ' Flushes and closes before the success message. The Finally block closes it again,
            ' which has no further effect.
            sw.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The tag in the message names the landlord export routine.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF10Landlord_DOC" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub
#End Region

#Region "CSV 20.02."

    ''' <summary>
    ''' Routes the 20.02 export by the first character of the selected id: "T" goes to the tenant
    ''' report and any other character goes to the landlord or other-person report.
    ''' </summary>
    Private Sub CreateCSVfile_20(ByVal FileNameStr As String)
        CheckDateTime_RecExpHistory()
        Dim Peop_Cateogory As String = NameArr(CombName.SelectedIndex).Substring(0, 1)

        If Peop_Cateogory = "T" Then
            CreateCSVfile_20_Tenant(FileNameStr)
        Else
            CreateCSVfile_20_LandlordOther(FileNameStr)
        End If
    End Sub

#End Region

End Class
