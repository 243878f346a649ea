' Exports a history-journal report to a UTF-8 CSV file, with one block for each tenant, landlord
' or other party chosen in the name combo box. Each block shows an opening balance, the dated
' received and expense amounts, and a running balance. Both methods follow the same path: they
' filter the party view from the combo selection, write the form title and date range, then for
' each party fold every PP_Account detail row dated before StartDate into the begin balance. That
' total is written as a balance-forward row, followed by each in-range record with its running
' total and a subtotal row. They share the form's data views TheDataView_Rec and TheDataView_RecD,
' whose RowFilter and Sort are rewritten inside the loops, so each read depends on the filter set
' just before it.
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one block per tenant, each with a line naming the latest rented house, to the file at
    ''' FileNameStr; an existing file is overwritten.
    ''' </summary>
    Private Sub CreateCSVfile_20_Tenant(ByVal FileNameStr As String)
        'This is output to .csv file because of Insert Balance Forward Row. (2009/01/14)

        CheckDateTime_RecExpHistory() '(2013/04/22)
        TheDataView_T.RowFilter = ""
        '(2010/10/02)
        If NameArr(CombName.SelectedIndex) = "TenantsAll" Then
            ' The "TenantsAll" entry selects only tenants that are not closed, ordered by company
            ' name; any other entry is taken as a single Ten_Id.
            TheDataView_T.RowFilter = "Ten_CloseYn=False"
            TheDataView_T.Sort = "Ten_Company"
        Else
            TheDataView_T.RowFilter = "Ten_Id='" & (NameArr(CombName.SelectedIndex)) & "'"
        End If

        Dim MyOutput As System.IO.StreamWriter = Nothing
        Try
            ' The False argument overwrites any existing file instead of appending to it.
            MyOutput = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            MyOutput.WriteLine(Me.Text)
            ' The date format is read from the first row of table "S", so that table must hold a
            ' row or the export fails into the Catch. The backslashes in "yyyy\/MM\/dd" make the
            ' slashes literal, so the output keeps "/" whatever the culture's date separator is.
            MyOutput.WriteLine(PiorTitle.Text & ": " & Format(CDate(StartDate), IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(CDate(EndDate), IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))
            Dim i, j As Integer
            Dim Total1, TotalUpI_R, TotalUpI_E, NewCol1_R1, NewCol1_E1 As Decimal
            Dim RowsX As Integer
            Dim RowsStr As String

            ' With no matching party, the file holds only the title and date-range lines.
            If TheDataView_T.Count > 0 Then
                Total1 = 0 : TotalUpI_R = 0 : TotalUpI_E = 0
                NewCol1_R1 = 0 : NewCol1_E1 = 0
                For i = 0 To TheDataView_T.Count - 1
                    MyOutput.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    MyOutput.WriteLine("")
                    '(2005/10/25)
                    MyOutput.WriteLine(MDI_Main.AddMenu_AddTenant.Text & " - " & TheDataView_T.Item(i)("Ten_Company").ToString)
                    ' Cleared for each tenant, so a tenant with no house-rental record gets an
                    ' empty line here.
                    RowsStr = ""
                    '(2015/03/17)
                    theDataview_HR.RowFilter = "Ten_Id='" & TheDataView_T(i)("Ten_Id").ToString & "'"
                    ' Sorting by HR_Date descending puts the most recent rental record at index 0,
                    ' which is the only one read.
                    theDataview_HR.Sort = "HR_Date DESC"
                    If theDataview_HR.Count > 0 Then
                        RowsStr = Rental_Detail.LblTitleHouse.Text & ": "
                        RowsStr = RowsStr & FindingRentalHouseRoomName(theDataview_HR(0)("House_Id").ToString)
                        ' A closed rental gets a marker text appended after the house or room
                        ' name.
                        If CType(theDataview_HR(0)("HR_CloseYN"), Boolean) = True Then
                            RowsStr = RowsStr & "(" & Rental_Detail.CheckStopYn.Text & ")"
                        End If
                    End If
                    MyOutput.WriteLine(RowsStr)
                    RowsX = 2

                    ' The opening balance starts from the party's begin balance; every earlier
                    ' record is then added to it. For example, 100 plus an earlier receipt of 50
                    ' less an expense of 20 gives 130.
                    Total1 = CDec(TheDataView_T.Item(i)("Ten_BeginBalance"))
                    ' Selects this party's records dated before StartDate with Rec_Balance=0; the
                    ' date literal uses the same fixed yyyy/MM/dd form as the in-range filters
                    ' below.
                    TheDataView_Rec.RowFilter = "Rec_Date<'" & Format(CDate(StartDate), "yyyy\/MM\/dd") & "' and Rec_From='" & TheDataView_T.Item(i)("Ten_Id").ToString() & "' and Rec_Balance=0"
                    If TheDataView_Rec.Count > 0 Then
                        For j = 0 To TheDataView_Rec.Count - 1
                            '(2009_01/24)
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j)("Rec_Id").ToString() & "' and PP_Id='PP_Account'"
                            If TheDataView_RecD.Count > 0 Then
                                For X = 0 To TheDataView_RecD.Count - 1
                                    ' RD_RecOrExp True marks a received amount, which is added;
                                    ' False marks an expense, which is subtracted.
                                    If CType(TheDataView_RecD.Item(X)("RD_RecOrExp"), Boolean) = True Then
                                        Total1 = Total1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    Else
                                        Total1 = Total1 - CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    End If
                                Next X
                            End If
                        Next j
                    End If
                    TotalUpI_R = 0 : TotalUpI_E = 0
                    ' This pass applies the in-range filter, both ends inclusive, and only tallies
                    ' RowsX; nothing is written until the pass below.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(CDate(StartDate), "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(CDate(EndDate), "yyyy\/MM\/dd") & "' and Rec_From='" & TheDataView_T.Item(i)("Ten_Id").ToString() & "' and Rec_Balance=0"
                    TheDataView_Rec.Sort = "Rec_Date,Rec_Id"
                    If TheDataView_Rec.Count > 0 Then
                        '(2009/01/24)
                        For j = 0 To TheDataView_Rec.Count - 1
                            NewCol1_R1 = 0 : NewCol1_E1 = 0
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j)("Rec_Id").ToString() & "' and PP_Id='PP_Account'"
                            If TheDataView_RecD.Count > 0 Then
                                For X = 0 To TheDataView_RecD.Count - 1
                                    '(2008/06/13)
                                    If CType(TheDataView_RecD.Item(X)("RD_RecOrExp"), Boolean) = True Then
                                        NewCol1_R1 = NewCol1_R1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    Else
                                        NewCol1_E1 = NewCol1_E1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    End If
                                Next X
                            End If
                            If Not (NewCol1_R1 = 0 AndAlso NewCol1_E1 = 0) Then RowsX = RowsX + 1
                        Next j
                    End If
                    '(2015/09/03)Remove ""
                    MyOutput.WriteLine(Received.LblDateTitle.Text & "," & My.Resources.FormTitle.String48 & "," & My.Resources.FormTitle.String49 & "," & My.Resources.FormTitle.String50)

                    ' Balance-forward row: the label goes in the date column, two empty fields
                    ' follow, and the opening balance goes in the balance column. Commas in the
                    ' formatted amount, such as thousands separators, are removed so the amount
                    ' stays in one CSV field.
                    MyOutput.WriteLine(My.Resources.FormTitle.String71 & ",,," & CheckNegativeWithCurrence(Total1).Replace(",", ""))
                    TotalUpI_R = 0 : TotalUpI_E = 0 '(2012/07/05) initalvalues
                    ' Same filter and sort as above, ordered by date and then Rec_Id, so rows and
                    ' the running balance come out in date order.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(CDate(StartDate), "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(CDate(EndDate), "yyyy\/MM\/dd") & "' and Rec_From='" & TheDataView_T.Item(i)("Ten_Id").ToString() & "' and Rec_Balance=0"
                    TheDataView_Rec.Sort = "Rec_Date,Rec_Id"
                    If TheDataView_Rec.Count > 0 Then
                        RowsX = 2
                        '(2009/01/24)
                        For j = 0 To TheDataView_Rec.Count - 1
                            ' Per-record sums are reset so each record's received and expense
                            ' totals cover only its own PP_Account detail rows.
                            NewCol1_R1 = 0 : NewCol1_E1 = 0
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j)("Rec_Id").ToString() & "' and PP_Id='PP_Account'"
                            If TheDataView_RecD.Count > 0 Then
                                For X = 0 To TheDataView_RecD.Count - 1
                                    '(2008/06/13)
                                    If CType(TheDataView_RecD.Item(X)("RD_RecOrExp"), Boolean) = True Then
                                        NewCol1_R1 = NewCol1_R1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    Else
                                        NewCol1_E1 = NewCol1_E1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    End If
                                Next X
                            End If
                            ' A record whose PP_Account rows total zero on both sides is left out
                            ' of the file and the totals.
                            If Not (NewCol1_R1 = 0 AndAlso NewCol1_E1 = 0) Then
                                RowsX = RowsX + 1
                                TotalUpI_R = TotalUpI_R + NewCol1_R1
                                TotalUpI_E = TotalUpI_E + NewCol1_E1
                                ' The running balance moves by received minus expense. Continuing
                                ' the example, 130 with a record of 40 received and 10 expense
                                ' gives 160 on that line.
                                Total1 = Total1 + (NewCol1_R1 - NewCol1_E1)
                                MyOutput.WriteLine(TranslateDateFromDB(TheDataView_Rec.Item(j)("Rec_Date").ToString) & "," & CheckNegativeWithCurrence(NewCol1_R1).Replace(",", "") & "," & CheckNegativeWithCurrence(NewCol1_E1).Replace(",", "") & "," & CheckNegativeWithCurrence(Total1).Replace(",", ""))
                            End If

                        Next j
                    End If
                    ' Subtotal row with the period's received and expense sums; the trailing comma
                    ' leaves the balance column empty.
                    MyOutput.WriteLine(Received.LblSubTotalTitle.Text & "," & CheckNegativeWithCurrence(TotalUpI_R).Replace(",", "") & "," & CheckNegativeWithCurrence(TotalUpI_E).Replace(",", "") & ",")

                Next i
            End If

            ' The writer is closed before the success message so the file is complete when the
            ' user is told.
            MyOutput.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The message carries a fixed tag naming this export, which tells it apart from the
            ' landlord export's error; the file may be left partly written.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF20Tenant_DOC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' Closes the writer when an exception skipped the Close in the Try block.
            If MyOutput IsNot Nothing Then MyOutput.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same report as the tenant export, but the parties come from theDataview_P and each block is
    ''' headed by the person's name only, with no house line.
    ''' </summary>
    Private Sub CreateCSVfile_20_LandlordOther(ByVal FileNameStr As String)
        CheckDateTime_RecExpHistory() '(2013/04/22)
        '(2010/10/02)
        If NameArr(CombName.SelectedIndex) = "LandlordsAll" Then
            ' "LandlordsAll" keeps open people whose Peop_Id begins with "L"; "OthersAll" keeps
            ' open people whose Peop_Id does not; any other entry is a single Peop_Id.
            theDataview_P.RowFilter = "Peop_Id like 'L*' and Peop_CloseYn=False"
        ElseIf NameArr(CombName.SelectedIndex) = "OthersAll" Then
            theDataview_P.RowFilter = "Peop_Id not like 'L*' and Peop_CloseYn=False"
        Else
            theDataview_P.RowFilter = "Peop_Id='" & (NameArr(CombName.SelectedIndex)) & "'"
        End If
        ' The sort applies to every selection, including a single id.
        theDataview_P.Sort = "Peop_Sort"
        Dim MyOutput As System.IO.StreamWriter = Nothing
        Try
            MyOutput = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            MyOutput.WriteLine(Me.Text)
            MyOutput.WriteLine(PiorTitle.Text & ": " & Format(CDate(StartDate), IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(CDate(EndDate), IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))
            Dim i, j As Integer
            Dim Total1, TotalUpI_R, TotalUpI_E, NewCol1_R1, NewCol1_E1 As Decimal
            Dim RowsX As Integer

            If theDataview_P.Count > 0 Then
                Total1 = 0 : TotalUpI_R = 0 : TotalUpI_E = 0
                NewCol1_R1 = 0 : NewCol1_E1 = 0
                For i = 0 To theDataview_P.Count - 1
                    MyOutput.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    MyOutput.WriteLine("")

                    MyOutput.WriteLine(theDataview_P.Item(i)("Peop_Name").ToString)
                    RowsX = 2

                    ' Opening balance for this person: Peop_BeginBalance plus earlier PP_Account
                    ' receipts, minus earlier expenses.
                    Total1 = CDec(theDataview_P.Item(i)("Peop_BeginBalance"))
                    TheDataView_Rec.RowFilter = "Rec_Date<'" & Format(CDate(StartDate), "yyyy\/MM\/dd") & "' and Rec_From='" & theDataview_P.Item(i)("Peop_Id").ToString() & "' and Rec_Balance=0"
                    If TheDataView_Rec.Count > 0 Then
                        For j = 0 To TheDataView_Rec.Count - 1
                            '(2009_01/24)
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j)("Rec_Id").ToString() & "' and PP_Id='PP_Account'"
                            If TheDataView_RecD.Count > 0 Then
                                For X = 0 To TheDataView_RecD.Count - 1
                                    If CType(TheDataView_RecD.Item(X)("RD_RecOrExp"), Boolean) = True Then
                                        Total1 = Total1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    Else
                                        Total1 = Total1 - CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    End If
                                Next X
                            End If
                        Next j
                    End If
                    TotalUpI_R = 0 : TotalUpI_E = 0
                    ' Tally pass over the in-range records, inclusive of both dates; output is
                    ' written in the second pass below.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(CDate(StartDate), "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(CDate(EndDate), "yyyy\/MM\/dd") & "' and Rec_From='" & theDataview_P.Item(i)("Peop_Id").ToString() & "' and Rec_Balance=0"
                    TheDataView_Rec.Sort = "Rec_Date,Rec_Id"
                    If TheDataView_Rec.Count > 0 Then
                        '(2009/01/24)
                        For j = 0 To TheDataView_Rec.Count - 1
                            NewCol1_R1 = 0 : NewCol1_E1 = 0
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j)("Rec_Id").ToString() & "' and PP_Id='PP_Account'"
                            If TheDataView_RecD.Count > 0 Then
                                For X = 0 To TheDataView_RecD.Count - 1
                                    '(2008/06/13)
                                    If CType(TheDataView_RecD.Item(X)("RD_RecOrExp"), Boolean) = True Then
                                        NewCol1_R1 = NewCol1_R1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    Else
                                        NewCol1_E1 = NewCol1_E1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    End If
                                Next X
                            End If
                            If Not (NewCol1_R1 = 0 AndAlso NewCol1_E1 = 0) Then RowsX = RowsX + 1
                        Next j
                    End If
                    MyOutput.WriteLine(Received.LblDateTitle.Text & "," & My.Resources.FormTitle.String48 & "," & My.Resources.FormTitle.String49 & "," & My.Resources.FormTitle.String50)

                    ' Balance-forward row in the same four-column layout as the header: label, two
                    ' empty fields and the opening balance.
                    MyOutput.WriteLine(My.Resources.FormTitle.String71 & ",,," & CheckNegativeWithCurrence(Total1).Replace(",", ""))
                    TotalUpI_R = 0 : TotalUpI_E = 0 '(2012/07/05) initalvalues
                    ' Reapplies the in-range filter and date order before the writing pass, since
                    ' TheDataView_RecD was refiltered for each record in the loop above.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(CDate(StartDate), "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(CDate(EndDate), "yyyy\/MM\/dd") & "' and Rec_From='" & theDataview_P.Item(i)("Peop_Id").ToString() & "' and Rec_Balance=0"
                    TheDataView_Rec.Sort = "Rec_Date,Rec_Id"
                    If TheDataView_Rec.Count > 0 Then
                        RowsX = 2
                        '(2009/01/24)
                        For j = 0 To TheDataView_Rec.Count - 1
                            NewCol1_R1 = 0 : NewCol1_E1 = 0
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j)("Rec_Id").ToString() & "' and PP_Id='PP_Account'"
                            If TheDataView_RecD.Count > 0 Then
                                For X = 0 To TheDataView_RecD.Count - 1
                                    '(2008/06/13)
                                    If CType(TheDataView_RecD.Item(X)("RD_RecOrExp"), Boolean) = True Then
                                        NewCol1_R1 = NewCol1_R1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    Else
                                        NewCol1_E1 = NewCol1_E1 + CDec(TheDataView_RecD.Item(X)("RD_Total"))
                                    End If
                                Next X
                            End If
                            ' Records with no PP_Account amount on either side are skipped,
                            ' exactly as in the tenant export.
                            If Not (NewCol1_R1 = 0 AndAlso NewCol1_E1 = 0) Then
                                RowsX = RowsX + 1
                                TotalUpI_R = TotalUpI_R + NewCol1_R1
                                TotalUpI_E = TotalUpI_E + NewCol1_E1
                                Total1 = Total1 + (NewCol1_R1 - NewCol1_E1)
                                MyOutput.WriteLine(TranslateDateFromDB(TheDataView_Rec.Item(j)("Rec_Date").ToString) & "," & CheckNegativeWithCurrence(NewCol1_R1).Replace(",", "") & "," & CheckNegativeWithCurrence(NewCol1_E1).Replace(",", "") & "," & CheckNegativeWithCurrence(Total1).Replace(",", ""))
                            End If

                        Next j
                    End If
                    ' Subtotal of received and expense for the period, with the balance column
                    ' left empty.
                    MyOutput.WriteLine(Received.LblSubTotalTitle.Text & "," & CheckNegativeWithCurrence(TotalUpI_R).Replace(",", "") & "," & CheckNegativeWithCurrence(TotalUpI_E).Replace(",", "") & ",")

                Next i
            End If

            '(2009/07/24)
            MyOutput.Close()
            '"Export successfully!"
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The tag in the message identifies this export, as distinct from the tenant one.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF20Landlord_DOC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' Runs whether or not an exception occurred, so the file handle is released in every
            ' case.
            If MyOutput IsNot Nothing Then MyOutput.Close()
        End Try
    End Sub
End Class
