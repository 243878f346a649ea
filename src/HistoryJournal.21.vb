' Writes two comma-separated exports from in-memory data views over the range StartDate to
' EndDate, and handles a few form events. CreateCSVfile_70 writes, for each house, the settled
' income and expense detail totals and their net as a percentage of the amount typed in TxtValue.
' CreateCSVfile_80 writes, for each account, an opening balance carried up to StartDate, then a
' dated ledger of payments and transfers with a running balance and totals. Both exports first
' call CheckDateTime_RecExpHistory and then overwrite RowFilter and Sort on form-level views,
' which stay that way afterwards.
Imports System.IO

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the per-house summary export to FileNameStr.
    ''' </summary>
    Private Sub CreateCSVfile_70(ByVal FileNameStr As String)
        Call CheckDateTime_RecExpHistory()

        ' With no house selected the filter is cleared, so every house is exported. ItemArr maps
        ' the combo position to a House_Id.
        If CombItems.SelectedIndex > -1 Then
            TheDataView_H.RowFilter = "House_Id='" & ItemArr(CombItems.SelectedIndex) & "'"
        Else
            TheDataView_H.RowFilter = ""
        End If

        ' Declared outside the Try so the Finally block can close the writer when an exception is
        ' thrown after it was opened.
        Dim MyFile As System.IO.StreamWriter = Nothing
        Try
            ' False overwrites any existing file rather than appending to it.
            MyFile = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            Dim Huse_AR_NoJournal, Huse_AP_NoJournal As Decimal
            MyFile.WriteLine(Me.Text)
            ' When the stored format is "yyyy/MM/dd", the slashes are escaped so Format writes
            ' literal slashes instead of the culture's date separator. Any other stored format
            ' string is used as it is.
            MyFile.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))

            TheDataView_MG.RowFilter = ""
            ' Looks up the entry selected in CombName. The line is written only if a match exists
            ' and its MG_Name is not empty.
            TheDataView_MG.RowFilter = "MG_Id='" & NameArr(CombName.SelectedIndex) & "'"
            If TheDataView_MG.Count > 0 AndAlso TheDataView_MG(0)("MG_Name").ToString <> "" Then
                MyFile.WriteLine(My.Resources.FormTitle.String53 & ": " & TheDataView_MG(0)("MG_Name").ToString)
            End If

            TheDataView_MGComp.RowFilter = ""
            ' Matches the same key against UBfield_01 in a second view and prints that row's
            ' UBfield_02.
            TheDataView_MGComp.RowFilter = "UBfield_01='" & NameArr(CombName.SelectedIndex) & "'"
            If TheDataView_MGComp.Count > 0 AndAlso TheDataView_MGComp(0)("UBfield_02").ToString <> "" Then
                MyFile.WriteLine(Manager.LblCompanyName.Text & ": " & TheDataView_MGComp(0)("UBfield_02").ToString)
            End If

            If TheDataView_H.Count > 0 Then
                Huse_AR_NoJournal = 0 : Huse_AP_NoJournal = 0
                Dim CurSaveHomeMoney As Decimal
                For House_i As Integer = 0 To TheDataView_H.Count - 1
                    ' Both totals restart for each house, so each block sums only that house's
                    ' records.
                    Huse_AR_NoJournal = 0 : Huse_AP_NoJournal = 0
                    MyFile.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    MyFile.WriteLine("")
                    MyFile.WriteLine(MDI_Main.AddMenu_AddHouse.Text & " - " & TheDataView_H(House_i)("House_Name").ToString)
                    MyFile.WriteLine(My.Resources.FormTitle.String7 & ": " & TheDataView_H(House_i)("House_Address").ToString)

                    ' Dates are compared as yyyy/MM/dd strings. These sort in the same order as
                    ' the dates because the year comes first and every part is zero-padded.
                    ' Rec_Balance=0 keeps only records whose balance is zero.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (" & MakeingHouseRoomString(TheDataView_H(House_i)("House_Id").ToString, "House_Id") & ") and Rec_Balance=0"
                    If TheDataView_Rec.Count > 0 Then
                        For Rec_i As Integer = 0 To TheDataView_Rec.Count - 1
                            ' Detail lines whose PP_Id is PP_Deposi, PP_Bone or PP_Account are
                            ' left out of the totals.
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(Rec_i)("Rec_Id") & "' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Bone' and PP_Id<>'PP_Account'"
                            For D_i As Integer = 0 To TheDataView_RecD.Count - 1
                                ' A true RD_RecOrExp counts the line as income; anything else
                                ' counts it as expense.
                                If TheDataView_RecD(D_i)("RD_RecOrExp") Then
                                    Huse_AR_NoJournal += CDec(TheDataView_RecD(D_i)("RD_Total"))
                                Else
                                    Huse_AP_NoJournal += CDec(TheDataView_RecD(D_i)("RD_Total"))
                                End If
                            Next
                        Next
                    End If

                    ' The ":, " separator puts the label and the amount in separate columns.
                    ' Commas are stripped from the formatted amount so thousands separators cannot
                    ' split it across columns.
                    MyFile.WriteLine(My.Resources.FormTitle.String42 & ":, " & CheckNegativeWithCurrence(Huse_AR_NoJournal).Replace(",", ""))
                    ' Expense is written negated, so it shows as a negative amount.
                    MyFile.WriteLine(My.Resources.FormTitle.String43 & ":, " & CheckNegativeWithCurrence(0 - Huse_AP_NoJournal).Replace(",", ""))

                    ' The same TxtValue amount is used for every house.
                    CurSaveHomeMoney = CDec(Me.TxtValue.Text)
                    MyFile.WriteLine(My.Resources.FormTitle.String24 & ":, " & CheckNegativeWithCurrence(CurSaveHomeMoney).Replace(",", ""))
                    ' A zero amount would divide by zero, so a formatted 0% is written instead.
                    If CurSaveHomeMoney = 0 Then
                        MyFile.WriteLine(My.Resources.FormTitle.String55 & ":, " & FormatNumber(Rounding45(0), DecimalsInt) & "%")
                    Else
                        ' Net over amount times 100. For example, income 1200, expense 200 and
                        ' amount 50000 give (1000 / 50000) * 100 = 2, written as 2%.
                        MyFile.WriteLine(My.Resources.FormTitle.String55 & ":, " & CheckNegativeWithCurrence(((Huse_AR_NoJournal - Huse_AP_NoJournal) / CurSaveHomeMoney) * 100).Replace(",", "") & "%")
                    End If

                Next
            End If
            MyFile.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The fixed code HJ_SF70_DOC in the message identifies which export failed.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF70_DOC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If MyFile IsNot Nothing Then MyFile.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the per-account ledger export to FileNameStr.
    ''' </summary>
    Private Sub CreateCSVfile_80(ByVal FileNameStr As String)
        Call CheckDateTime_RecExpHistory()

        ' Position 0 exports every account with Acc_CloseYn false, ordered by Acc_Sort. Any other
        ' position exports just the one account whose id is in NameArr, whether it is closed or
        ' not.
        If CombName.SelectedIndex = 0 Then
            TheDataView_Acc.RowFilter = "Acc_CloseYn=False"
            TheDataView_Acc.Sort = "Acc_Sort"
        Else
            TheDataView_Acc.RowFilter = "Acc_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If
        Dim MyFile As System.IO.StreamWriter = Nothing
        Try
            MyFile = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            MyFile.WriteLine(Me.Text)
            MyFile.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))

            If TheDataView_Acc.Count > 0 Then
                ' The view is sorted by Rec_Id because DataView.Find searches the sort key. Below,
                ' a Find result above -1 means a payment belongs to a record with zero balance.
                TheDataView_Rec.RowFilter = "Rec_Balance=0"
                TheDataView_Rec.Sort = "Rec_Id"
                Dim LastBalance, AmountR, AmountP As Decimal
                For Acc_i As Integer = 0 To TheDataView_Acc.Count - 1
                    AmountR = 0 : AmountP = 0
                    MyFile.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    MyFile.WriteLine("")
                    MyFile.WriteLine(TheDataView_Acc(Acc_i)("Acc_Name").ToString)
                    Dim Acc_SortNum As Integer = 2
                    For d_i As Long = 0 To DateDiff(DateInterval.Day, StartDate, EndDate)
                        TheDataView_RecP.RowFilter = "RP_Date='" & Format(StartDate.AddDays(d_i), "yyyy\/MM\/dd") & "' and Acc_Id='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "'"
                        If TheDataView_RecP.Count > 0 Then
                            For RP_i As Integer = 0 To TheDataView_RecP.Count - 1
                                If TheDataView_Rec.Find(TheDataView_RecP(RP_i)("Rec_Id").ToString) > -1 Then
                                    Acc_SortNum += 1
                                End If
                            Next
                        End If

                        TheDataView_Tran.RowFilter = "Tran_Date='" & Format(StartDate.AddDays(d_i), "yyyy\/MM\/dd") & "' and (Tran_FromAccount='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "' or Tran_ToAccount='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "')"
                        If TheDataView_Tran.Count > 0 Then
                            For Tran_i As Integer = 0 To TheDataView_Tran.Count - 1
                                Acc_SortNum += 1
                            Next
                        End If
                    Next

                    ' Writes a five-column header. Data rows put the date first, non-negative
                    ' amounts in column 2, negative or outgoing amounts in column 3, the running
                    ' balance in column 4 and "#" plus the id in column 5.
                    MyFile.WriteLine(Received.LblDateTitle.Text & "," & My.Resources.FormTitle.String48 & "," & My.Resources.FormTitle.String49 & "," & My.Resources.FormTitle.String50 & "," & My.Resources.FormTitle.String14)
                    ' The opening balance starts from Acc_Balance, then adds qualifying payments
                    ' and transfers dated before StartDate. For example, 1000 plus payments +300
                    ' and -50 and a transfer out of 200 gives 1050.
                    LastBalance = TheDataView_Acc(Acc_i)("Acc_Balance")
                    TheDataView_RecP.RowFilter = "RP_Date<'" & Format(StartDate, "yyyy\/MM\/dd") & "' and Acc_Id='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "'"
                    If TheDataView_RecP.Count > 0 Then
                        For RP_i As Integer = 0 To TheDataView_RecP.Count - 1
                            If TheDataView_Rec.Find(TheDataView_RecP(RP_i)("Rec_Id").ToString) > -1 Then
                                LastBalance += CDec(TheDataView_RecP(RP_i)("RP_ReceExp"))
                            End If
                        Next
                    End If

                    TheDataView_Tran.RowFilter = "Tran_Date<'" & Format(StartDate, "yyyy\/MM\/dd") & "' and (Tran_FromAccount='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "' or Tran_ToAccount='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "')"
                    If TheDataView_Tran.Count > 0 Then
                        For Tran_i As Integer = 0 To TheDataView_Tran.Count - 1
                            ' A transfer into this account adds to the balance; otherwise it came
                            ' from this account and is subtracted. A transfer whose source and
                            ' target are the same account counts as incoming.
                            If TheDataView_Tran(Tran_i)("Tran_ToAccount").ToString = TheDataView_Acc(Acc_i)("Acc_Id").ToString Then
                                LastBalance += CDec(TheDataView_Tran(Tran_i)("Tran_Amount"))
                            Else
                                LastBalance -= CDec(TheDataView_Tran(Tran_i)("Tran_Amount"))
                            End If
                        Next
                    End If

                    ' The label goes in the first column and the opening balance in the fifth.
                    MyFile.WriteLine(My.Resources.FormTitle.String71 & ",,,," & CheckNegativeWithCurrence(LastBalance).Replace(",", ""))
                    Acc_SortNum = 2
                    ' Walks the range one day at a time so rows come out in date order. Within a
                    ' day, payments sorted by Rec_Id come before transfers sorted by Tran_Id.
                    For d_i As Long = 0 To DateDiff(DateInterval.Day, StartDate, EndDate)
                        TheDataView_RecP.RowFilter = "RP_Date='" & Format(StartDate.AddDays(d_i), "yyyy\/MM\/dd") & "' and Acc_Id='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "'"
                        TheDataView_RecP.Sort = "Rec_Id"
                        If TheDataView_RecP.Count > 0 Then
                            For RP_i As Integer = 0 To TheDataView_RecP.Count - 1
                                ' Only payments tied to zero-balance records are listed or added
                                ' to the running balance.
                                If TheDataView_Rec.Find(TheDataView_RecP(RP_i)("Rec_Id").ToString) > -1 Then
                                    Acc_SortNum += 1
                                    LastBalance += CDec(TheDataView_RecP(RP_i)("RP_ReceExp"))
                                    ' Non-negative amounts add to AmountR and go in column 2.
                                    ' Negative amounts add to AmountP, which stays negative, and
                                    ' go in column 3.
                                    If CDec(TheDataView_RecP(RP_i)("RP_ReceExp")) >= 0 Then
                                        AmountR += CDec(TheDataView_RecP(RP_i)("RP_ReceExp"))
                                        MyFile.WriteLine(Format(StartDate.AddDays(d_i), IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & "," & CheckNegativeWithCurrence(TheDataView_RecP(RP_i)("RP_ReceExp")).Replace(",", "") & ",," & CheckNegativeWithCurrence(LastBalance).Replace(",", "") & ",#" & TheDataView_RecP(RP_i)("Rec_Id").ToString)
                                    Else
                                        AmountP += CDec(TheDataView_RecP(RP_i)("RP_ReceExp"))
                                        MyFile.WriteLine(Format(StartDate.AddDays(d_i), IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & ",," & CheckNegativeWithCurrence(TheDataView_RecP(RP_i)("RP_ReceExp")).Replace(",", "") & "," & CheckNegativeWithCurrence(LastBalance).Replace(",", "") & ",#" & TheDataView_RecP(RP_i)("Rec_Id").ToString)
                                    End If
                                End If
                            Next
                        End If

                        TheDataView_Tran.RowFilter = "Tran_Date='" & Format(StartDate.AddDays(d_i), "yyyy\/MM\/dd") & "' and (Tran_FromAccount='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "' or Tran_ToAccount='" & TheDataView_Acc(Acc_i)("Acc_Id").ToString & "')"
                        TheDataView_Tran.Sort = "Tran_Id"
                        If TheDataView_Tran.Count > 0 Then
                            For Tran_i As Integer = 0 To TheDataView_Tran.Count - 1
                                Acc_SortNum += 1
                                If TheDataView_Tran(Tran_i)("Tran_ToAccount").ToString = TheDataView_Acc(Acc_i)("Acc_Id").ToString Then
                                    AmountR += CDec(TheDataView_Tran(Tran_i)("Tran_Amount"))
                                    LastBalance += CDec(TheDataView_Tran(Tran_i)("Tran_Amount"))
                                    MyFile.WriteLine(Format(StartDate.AddDays(d_i), IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & "," & CheckNegativeWithCurrence(TheDataView_Tran(Tran_i)("Tran_Amount")).Replace(",", "") & ",," & CheckNegativeWithCurrence(LastBalance).Replace(",", "") & ",#" & TheDataView_Tran(Tran_i)("Tran_Id").ToString)
                                Else
                                    ' Outgoing transfers are subtracted, so AmountP stays negative
                                    ' like payments. A 200 transfer out moves AmountP from 0 to
                                    ' -200, while the row shows 200 in column 3.
                                    AmountP -= CDec(TheDataView_Tran(Tran_i)("Tran_Amount"))
                                    LastBalance -= CDec(TheDataView_Tran(Tran_i)("Tran_Amount"))
                                    MyFile.WriteLine(Format(StartDate.AddDays(d_i), IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & ",," & CheckNegativeWithCurrence(TheDataView_Tran(Tran_i)("Tran_Amount")).Replace(",", "") & "," & CheckNegativeWithCurrence(LastBalance).Replace(",", "") & ",#" & TheDataView_Tran(Tran_i)("Tran_Id").ToString)
                                End If
                            Next
                        End If
                    Next

                    ' Totals row: received total in column 2, paid total in column 3.
                    MyFile.WriteLine(My.Resources.FormTitle.StrTotalAmount & "," & CheckNegativeWithCurrence(AmountR).Replace(",", "") & "," & CheckNegativeWithCurrence(AmountP).Replace(",", "") & ",,")
                Next
            End If

            MyFile.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The fixed code HJ_SF80_DOC in the message identifies which export failed.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF80_DOC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If MyFile IsNot Nothing Then MyFile.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Tag keeps the last accepted value, rounded by Rounding45. Any non-negative number is stored
    ''' and, when ActiveId is 70, the HTML view is rebuilt. Empty text stores 0. Any other text
    ''' shows a warning and restores the formatted Tag value; setting Text raises this handler
    ''' again, now with valid text.
    ''' </summary>
    Private Sub TxtValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtValue.TextChanged

        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = Rounding45(CDec(sender.Text))
            If ActiveId = 70 Then
                CreateHTML_70()
            End If
        ElseIf sender.Text = "" Then
            sender.Tag = 0D
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Text = FormatNumber(sender.Tag, DecimalsInt)
        End If
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Disposing the form closes it and releases its controls.
        Me.Dispose()
    End Sub

    Private Sub ButSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSearch.Click
        ' Search runs the same routine used when the selection changes.
        CombItemDo()
    End Sub

    Private Sub Helpbut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Helpbut.Click
        ' Help opens the web help through DisplayMCTAweb.
        DisplayMCTAweb()
    End Sub
End Class
