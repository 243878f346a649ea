' Exports a CSV report of received and expense totals per purpose for each room that matches the
' selected name, over the period from StartDate to EndDate. The RecP payment rows are first
' reduced to one row per receipt. A receipt is kept only when its latest payment overall falls
' inside the period, and the ordinary purposes are summed through those receipts. Three special
' purposes, PP_Bone, PP_Deposi and PP_Account, are summed separately from receipts dated inside
' the period. The routine rewrites the RowFilter and Sort of the form's shared DataViews as it
' goes, so after it returns they hold the last filters set here.
Imports System.Text

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form


#Region "Create CSV file for Excel --Room "
    ''' <summary>
    ''' Writes the report to FileNameStr, replacing any existing file, and reports success or
    ''' failure in a message box instead of throwing.
    ''' </summary>
    Private Sub CreateCSVfile_10_Room(ByVal FileNameStr As String)
        Dim ThediView As DataView
        Dim StrRec_ID As String
        Dim TheWriter As System.IO.StreamWriter = Nothing
        Dim Total_Received, Total_Expense As Decimal
        ' Total_* hold one purpose's sums for the current room; SubTotal_* add up that room's
        ' purposes and are reset at the start of each room.
        Dim SubTotal_Received, SubTotal_Expense As Decimal
        ' A local view over a copy of RecP, so the deletions below leave the shared table untouched.
        Dim TheDataView_RecP As New DataView(TheDataSet.Tables("RecP").Copy())

        ' Runs before StartDate and EndDate are read by the filters below.
        CheckDateTime_RecExpHistory()

        ' Limits the rooms to those whose Room_Id equals the NameArr entry at the combo box's
        ' selected index.
        TheDataView_R.RowFilter = "Room_Id='" & NameArr(CombName.SelectedIndex) & "'"

        ' The backslash-escaped slashes give a literal "/" whatever the current culture's date
        ' separator is, so the filter literals always read as year/month/day.
        TheDataView_RecP.RowFilter = "RP_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and RP_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "'"
        ' Sorting by receipt and then by date puts each receipt's payments together, with the
        ' latest one last, which the backward loop below depends on.
        TheDataView_RecP.Sort = "REC_Id,RP_Date"
        StrRec_ID = ""

        If TheDataView_RecP.Count > 0 Then
            ThediView = New DataView(TheDataSet.Tables("RecP"))

            ' Walks backwards because deleting a row drops it from the view and shifts the later
            ' indices, and this order never skips an unvisited row. The first row met for each
            ' Rec_Id is its latest payment in the period, and every earlier row of that receipt is
            ' deleted.
            For I As Integer = TheDataView_RecP.Count - 1 To 0 Step -1
                If StrRec_ID = TheDataView_RecP.Item(I).Item("Rec_Id").ToString Then
                    ' Delete marks the row deleted only in the local copy, not in the RecP table
                    ' itself.
                    TheDataView_RecP.Item(I).Delete()
                Else
                    StrRec_ID = TheDataView_RecP.Item(I).Item("Rec_Id").ToString

                    ' ThediView reads the full RecP table rather than the copy, so it sees the
                    ' receipt's payments from any date.
                    ThediView.RowFilter = "Rec_Id='" & StrRec_ID & "'"
                    ThediView.Sort = "RP_Date DESC"
                    If ThediView.Count > 1 Then

                        ' If the receipt has more than one payment and this row is not the latest
                        ' overall, the kept row is deleted as well and the receipt drops out of
                        ' the report. Example: payments on the 3rd and 8th are inside the period
                        ' and one on the 20th is after EndDate. The 8th is seen first, but the
                        ' 20th sorts first in ThediView, so the 8th is deleted; the 3rd is then
                        ' deleted as a duplicate.
                        If TheDataView_RecP.Item(I).Item("RP_Id").ToString <> ThediView.Item(0).Item("RP_Id") Then
                            TheDataView_RecP.Item(I).Delete()
                        End If

                    End If

                End If

            Next
        End If

        Try
            ' False replaces an existing file; Encoding.UTF8 writes a byte-order mark at the start
            ' of the file.
            TheWriter = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            TheWriter.WriteLine(Me.Text & " - " & MDI_Main.AddMenu_AddHouse.Text)
            ' The period line uses the date format stored in the first row of table S. When that
            ' format is exactly "yyyy/MM/dd" its slashes are escaped so they print as slashes
            ' rather than the culture's separator. An empty S table throws here and lands in the
            ' Catch.
            TheWriter.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)))

            ' With no matching rooms, only the two header lines are written.
            If TheDataView_R.Count > 0 Then
                Total_Expense = 0
                Total_Received = 0
                SubTotal_Received = 0
                SubTotal_Expense = 0

                'TheDataView_PP
                TheDataView_PP.RowFilter = ""

                ' Each room gets its own block: a separator, a title, the address, manager and
                ' company lines, then the two purpose sections.
                For R As Integer = 0 To TheDataView_R.Count - 1
                    SubTotal_Received = 0
                    SubTotal_Expense = 0

                    TheWriter.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    TheWriter.WriteLine("")

                    'TheDataView_H
                    TheDataView_H.RowFilter = "House_Id='" & TheDataView_R.Item(R).Item("House_Id").ToString & "'"

                    ' The title is "house name - room name" when the room's House_Id matches a
                    ' house, otherwise just the room name.
                    TheWriter.WriteLine(IIf(TheDataView_H.Count > 0, TheDataView_H(0).Item("House_Name").ToString & " - " & TheDataView_R(R).Item("Room_Name").ToString, TheDataView_R(R).Item("Room_Name").ToString))

                    If TheDataView_H.Count > 0 Then
                        TheWriter.WriteLine(My.Resources.FormTitle.String7 & ": " & TheDataView_H(0).Item("House_Address").ToString)

                        ' The manager and company lines are written only when their lookup finds a
                        ' non-empty name; the company row is the MGComp row whose UBfield_01 holds
                        ' the house's MG_Id.
                        TheDataView_MG.RowFilter = "MG_Id='" & TheDataView_H(0).Item("MG_Id").ToString & "'"

                        If TheDataView_MG.Count > 0 AndAlso TheDataView_MG(0).Item("MG_Name").ToString <> "" Then
                            TheWriter.WriteLine(My.Resources.FormTitle.String53 & ": " & TheDataView_MG(0).Item("MG_Name").ToString)
                            TheWriter.WriteLine("")
                        End If

                        TheDataView_MGComp.RowFilter = "UBfield_01='" & TheDataView_H(0).Item("MG_Id").ToString & "'"

                        If TheDataView_MGComp.Count > 0 AndAlso TheDataView_MGComp(0).Item("UBfield_02").ToString <> "" Then
                            TheWriter.WriteLine(Manager.LblCompanyName.Text & ": " & TheDataView_MGComp(0).Item("UBfield_02").ToString)
                            TheWriter.WriteLine("")
                        End If

                    End If

                    'TheDataView_PP
                    TheDataView_PP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                    ' Ordinary purposes are all purposes except the three special ones, in PP_Sort
                    ' order, under a header row of purpose name, received and expense.
                    TheDataView_PP.Sort = "PP_Sort"

                    If TheDataView_PP.Count > 0 Then
                        TheWriter.WriteLine(Purpose.DataGridView1.Columns("PP_Name").HeaderText & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43)

                        For PP As Integer = 0 To TheDataView_PP.Count - 1
                            ' Totals restart for each purpose.
                            Total_Received = 0
                            Total_Expense = 0

                            'PP-T

                            'TheDataView_RecP 
                            If TheDataView_RecP.Count > 0 Then

                                ' For each surviving payment row, its receipt counts only when its
                                ' House_Id equals this room's Room_Id and its Rec_Balance is 0. So
                                ' a purpose's amounts come from receipts whose final payment lies
                                ' in the period.
                                For RP As Integer = 0 To TheDataView_RecP.Count - 1
                                    'TheDataView_Rec
                                    TheDataView_Rec.RowFilter = "Rec_Id='" & TheDataView_RecP.Item(RP).Item("Rec_Id").ToString & "' and (House_Id='" & TheDataView_R.Item(R).Item("Room_Id").ToString & "') " & " and Rec_Balance=0"

                                    If TheDataView_Rec.Count > 0 Then

                                        For RE As Integer = 0 To TheDataView_Rec.Count - 1
                                            'TheDataView_RecD
                                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(RE).Item("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP.Item(PP).Item("PP_Id").ToString & "'"

                                            ' Narrows the receipt's detail lines to the current
                                            ' purpose.
                                            If TheDataView_RecD.Count > 0 Then

                                                ' When the receipt's UBfield_01 is "1", the detail's
                                                ' RD_Tax is added to RD_Total; otherwise only
                                                ' RD_Total counts. RD_RecOrExp true sends the amount
                                                ' to received and false sends it to expense.
                                                ' Example: RD_Total 100 and RD_Tax 5 on a received
                                                ' line adds 105 with UBfield_01 "1" and 100 with
                                                ' "0".
                                                For PPD As Int32 = 0 To TheDataView_RecD.Count - 1
                                                    'UBfield_01= 0:1*
                                                    If TheDataView_Rec.Item(RE).Item("UBfield_01").ToString = "1" Then
                                                        If TheDataView_RecD.Item(PPD).Item("RD_RecOrExp") Then
                                                            Total_Received += CDec(TheDataView_RecD.Item(PPD).Item("RD_Total")) + CDec(TheDataView_RecD.Item(PPD).Item("RD_Tax"))
                                                        Else
                                                            Total_Expense += CDec(TheDataView_RecD.Item(PPD).Item("RD_Total")) + CDec(TheDataView_RecD.Item(PPD).Item("RD_Tax"))
                                                        End If
                                                    Else
                                                        If TheDataView_RecD.Item(PPD).Item("RD_RecOrExp") Then
                                                            Total_Received += CDec(TheDataView_RecD.Item(PPD).Item("RD_Total"))
                                                        Else
                                                            Total_Expense += CDec(TheDataView_RecD.Item(PPD).Item("RD_Total"))
                                                        End If

                                                    End If

                                                Next
                                            End If
                                        Next
                                    End If
                                Next

                            End If
                            SubTotal_Received += Total_Received
                            SubTotal_Expense += Total_Expense
                            ' Any commas that CheckNegativeWithCurrence produces, such as
                            ' thousands separators, are removed so each amount stays in one CSV
                            ' column; the purpose name is passed through CsvField.
                            TheWriter.WriteLine(CsvField(TheDataView_PP.Item(PP).Item("PP_Name").ToString) & "," & CheckNegativeWithCurrence(Total_Received).Replace(",", "") & "," & CheckNegativeWithCurrence(Total_Expense).Replace(",", ""))
                        Next

                        ' This subtotal covers only the room's ordinary purposes.
                        TheWriter.WriteLine(Received.LblSubTotalTitle.Text & "," & CheckNegativeWithCurrence(SubTotal_Received).Replace(",", "") & "," & CheckNegativeWithCurrence(SubTotal_Expense).Replace(",", ""))
                        TheWriter.WriteLine("")

                    End If

                    'TheDataView_PP
                    TheDataView_PP.RowFilter = "PP_Id='PP_Bone' or PP_Id='PP_Deposi' or PP_Id='PP_Account' "
                    ' The special purposes are listed without a header row or a subtotal row.
                    TheDataView_PP.Sort = "PP_Sort"

                    If TheDataView_PP.Count > 0 Then

                        For PP As Integer = 0 To TheDataView_PP.Count - 1
                            Total_Received = 0
                            Total_Expense = 0

                            'PP-Others
                            'TheDataView_Rec
                            TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (House_Id='" & TheDataView_R.Item(R).Item("Room_Id").ToString & "') and Rec_Balance=0"

                            ' Unlike the ordinary purposes, these pick receipts directly by a
                            ' Rec_Date inside the period rather than through the reduced payment
                            ' rows. The same room and Rec_Balance=0 conditions apply.
                            If TheDataView_Rec.Count > 0 Then

                                For RE As Integer = 0 To TheDataView_Rec.Count - 1
                                    'TheDataView_RecD
                                    TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(RE).Item("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP.Item(PP).Item("PP_Id").ToString & "'"

                                    If TheDataView_RecD.Count > 0 Then

                                        For PPD As Int32 = 0 To TheDataView_RecD.Count - 1

                                            'UBfield_01= 0:1*
                                            If TheDataView_Rec.Item(RE).Item("UBfield_01").ToString = "1" Then
                                                If TheDataView_RecD.Item(PPD).Item("RD_RecOrExp") Then

                                                    ' Uses the same tax rule as the ordinary purposes.
                                                    Total_Received += CDec(TheDataView_RecD.Item(PPD).Item("RD_Total")) + CDec(TheDataView_RecD.Item(PPD).Item("RD_Tax"))
                                                Else
                                                    Total_Expense += CDec(TheDataView_RecD.Item(PPD).Item("RD_Total")) + CDec(TheDataView_RecD.Item(PPD).Item("RD_Tax"))
                                                End If
                                            Else
                                                If TheDataView_RecD.Item(PPD).Item("RD_RecOrExp") Then
                                                    Total_Received += CDec(TheDataView_RecD.Item(PPD).Item("RD_Total"))
                                                Else
                                                    Total_Expense += CDec(TheDataView_RecD.Item(PPD).Item("RD_Total"))
                                                End If

                                            End If

                                        Next
                                    End If
                                Next

                            End If

                            SubTotal_Received += Total_Received
                            SubTotal_Expense += Total_Expense

                            TheWriter.WriteLine(CsvField(TheDataView_PP.Item(PP).Item("PP_Name").ToString) & "," & CheckNegativeWithCurrence(Total_Received).Replace(",", "") & "," & CheckNegativeWithCurrence(Total_Expense).Replace(",", ""))
                        Next

                        TheWriter.WriteLine("")
                    End If

                Next


            End If

            ' Closing before the message box flushes the file, so it is complete when the user is
            ' told; the second Close in Finally has no effect on an already closed writer.
            TheWriter.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")

        Catch ex As Exception
            ' Any failure, including one part-way through writing, is shown with the tag
            ' HJ_SF10Room_DOC and the exception message, and a partly written file may remain.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF10Room_DOC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' Releases the file handle when an exception skipped the Close above.
            If TheWriter IsNot Nothing Then TheWriter.Close()
        End Try

    End Sub

#End Region

End Class
