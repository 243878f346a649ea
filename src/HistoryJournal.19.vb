' Exports two history reports from this form as UTF-8 CSV files, each opening with the form title
' and the chosen period written in the date format held in the first row of table S. The first
' writes, for each selected person, every receipt in the period with its joined item names, its
' received, expended and balance amounts, and a subtotal row. The second writes, for each selected
' house of a manager, tax totals per tax drawn from receipts whose balance is zero. Both call
' CheckDateTime_RecExpHistory first and then narrow shared DataViews by resetting their RowFilter
' inside nested loops, so each inner view only holds rows for the current outer row. Success or
' failure is reported to the user through message boxes, and no value is returned.
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

#Region " SaveToPrint4_0 From Future more than three legal"
    ''' <summary>
    ''' Writes the per-person receipt report to FileNameStr, with one block per person from
    ''' theDataview_P.
    ''' </summary>
    Private Sub CreateCSVfile_40_LandlordOther(ByVal FileNameStr As String)

        ' Called before StartDate and EndDate are read for the header line and the receipt filters
        ' below.
        CheckDateTime_RecExpHistory()

        ' The selected name entry picks the people: "LandlordsAll" keeps open people whose Id
        ' starts with L, "OthersAll" keeps open people whose Id does not, and any other entry is
        ' used as a single Peop_Id whether closed or not.
        If NameArr(CombName.SelectedIndex) = "LandlordsAll" Then
            theDataview_P.RowFilter = "Peop_Id like 'L*' and Peop_CloseYn=False"
        ElseIf NameArr(CombName.SelectedIndex) = "OthersAll" Then
            theDataview_P.RowFilter = "Peop_Id not like 'L*' and Peop_CloseYn=False"
        Else
            theDataview_P.RowFilter = "Peop_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If


        Dim csvfile As System.IO.StreamWriter = Nothing

        Try
            ' The False argument overwrites any existing file instead of appending to it.
            csvfile = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)

            csvfile.WriteLine(Me.Text)

            ' When the stored format is yyyy/MM/dd, the slashes are escaped so they print as
            ' literal slashes rather than as the culture's date separator; any other stored format
            ' is passed to Format unchanged.
            csvfile.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)))

            If theDataview_P.Count > 0 Then

                Dim CombineItems As String = ""
                Dim CombineName As String = ""
                Dim TimesReceived As Decimal = 0
                Dim TimesExpended As Decimal = 0
                Dim SubReceived As Decimal = 0
                Dim SubExpended As Decimal = 0
                Dim SubBalance As Decimal = 0

                ' The filter is cleared so every item can be looked up. The view is sorted by
                ' PP_Id because the Find call below searches on the sort key.
                TheDataView_PP.RowFilter = ""
                TheDataView_PP.Sort = "PP_Id"

                Dim PP_Idx As Integer = -1

                ' Subtotals are reset for each person, so each subtotal row covers only that
                ' person's receipts.
                For i As Integer = 0 To theDataview_P.Count - 1

                    SubReceived = 0
                    SubExpended = 0
                    SubBalance = 0

                    csvfile.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    csvfile.WriteLine("")

                    csvfile.WriteLine(theDataview_P.Item(i).Item("Peop_Name").ToString)

                    csvfile.WriteLine("")

                    TimesReceived = 0
                    TimesExpended = 0

                    ' Header row for the six columns that each receipt row below fills in the same
                    ' order.
                    csvfile.WriteLine(Received.LblFromTitle.Text & "," & Received.LblDateTitle.Text & "," & MDI_Main.EditMenu_ReceiveItem.Text & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43 & "," & Received.LblBalanceTitle.Text)

                    ' The period bounds are written in fixed yyyy/MM/dd form, whatever the user's
                    ' display format, and matched against the receipt's payer.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and  Rec_From='" & theDataview_P.Item(i).Item("Peop_Id").ToString & "'"
                    If TheDataView_Rec.Count > 0 Then

                        For j As Integer = 0 To TheDataView_Rec.Count - 1

                            ' Narrows the details to this receipt. The counters are reset so each
                            ' CSV row shows only this receipt's own amounts.
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(j).Item("Rec_Id").ToString & "'"
                            CombineItems = ""
                            TimesReceived = 0
                            TimesExpended = 0

                            If TheDataView_RecD.Count > 0 Then

                                For k As Integer = 0 To TheDataView_RecD.Count - 1

                                    ' A receipt flagged "1" counts tax on top of each line total.
                                    ' For example, RD_Total 100 with RD_Tax 5 adds 105 when
                                    ' flagged and 100 when not.
                                    If TheDataView_Rec.Item(j).Item("UBfield_01").ToString = "1" Then
                                        If CBool(TheDataView_RecD.Item(k).Item("RD_RecOrExp")) Then
                                            TimesReceived += CDec(TheDataView_RecD.Item(k).Item("RD_Total")) + CDec(TheDataView_RecD.Item(k).Item("RD_Tax"))
                                        Else
                                            TimesExpended += CDec(TheDataView_RecD.Item(k).Item("RD_Total")) + CDec(TheDataView_RecD.Item(k).Item("RD_Tax"))
                                        End If
                                    Else
                                        If CBool(TheDataView_RecD.Item(k).Item("RD_RecOrExp")) Then
                                            TimesReceived += CDec(TheDataView_RecD.Item(k).Item("RD_Total"))
                                        Else
                                            TimesExpended += CDec(TheDataView_RecD.Item(k).Item("RD_Total"))
                                        End If
                                    End If

                                    ' If the item is missing, Find returns -1 and the item is left
                                    ' out of the description, but its amounts above are still
                                    ' counted.
                                    PP_Idx = TheDataView_PP.Find(TheDataView_RecD.Item(k).Item("PP_Id").ToString)
                                    If PP_Idx > -1 Then
                                        ' Items are joined with " / ", and a date range is
                                        ' appended in brackets only when RD_From is not empty.
                                        CombineItems += IIf(CombineItems = "", "", " / ") & TheDataView_PP.Item(PP_Idx).Item("PP_Name").ToString & IIf(TheDataView_RecD.Item(k).Item("RD_From").ToString = "", "", " (" & TranslateDateFromDB(TheDataView_RecD.Item(k).Item("RD_From").ToString) & "~" & TranslateDateFromDB(TheDataView_RecD.Item(k).Item("RD_To").ToString) & ")")
                                    End If

                                Next

                            End If

                            SubReceived += TimesReceived
                            SubExpended += TimesExpended

                            ' The balance subtotal adds each receipt's stored Rec_Balance instead
                            ' of deriving it from received minus expended.
                            SubBalance += CDec(TheDataView_Rec.Item(j).Item("Rec_Balance"))

                            ' Commas are removed from the formatted amounts so they cannot split
                            ' into extra CSV columns. Text fields go through CsvField.
                            csvfile.WriteLine(CsvField(theDataview_P.Item(i).Item("Peop_Name").ToString) & "," & TranslateDate(TheDataView_Rec.Item(j).Item("Rec_Date").ToString) & "," & CsvField(CombineItems) & "," & CheckNegativeWithCurrence(TimesReceived).Replace(",", "") & "," & CheckNegativeWithCurrence(TimesExpended).Replace(",", "") & "," & CheckNegativeWithCurrence(CDec(TheDataView_Rec.Item(j).Item("Rec_Balance"))).Replace(",", ""))

                            csvfile.WriteLine("")
                        Next

                        ' The subtotal row is written only for people who have receipts in the
                        ' period. The three empty cells line it up under the amount columns.
                        csvfile.WriteLine(Received.LblSubTotalTitle.Text & ",,," & CheckNegativeWithCurrence(SubReceived).Replace(",", "") & "," & CheckNegativeWithCurrence(SubExpended).Replace(",", "") & "," & CheckNegativeWithCurrence(SubBalance).Replace(",", ""))

                        csvfile.WriteLine("")

                    End If

                Next

                csvfile.WriteLine("")

            End If


            csvfile.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The routine tag in the message identifies which export failed.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_40LandlordOther_SCV" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' Runs on the failure path too, so the file is closed even when writing throws partway
            ' through.
            If csvfile IsNot Nothing Then csvfile.Close()
        End Try

    End Sub

#End Region

#Region "SaveToPrint5_0 From Future More than Three Legal  "

    ''' <summary>
    ''' Writes the per-house tax report to FileNameStr for the manager chosen in CombName.
    ''' </summary>
    Private Sub CreateCSVfile_50(ByVal FileNameStr As String)

        CheckDateTime_RecExpHistory()

        ' An item index above 0 selects one house from ItemArr. Index 0 takes every open house of
        ' the selected manager, ordered by House_Order and then House_Name.
        If CombItems.SelectedIndex > 0 Then
            TheDataView_H.RowFilter = "House_Id='" & ItemArr(CombItems.SelectedIndex) & "'"
        Else
            TheDataView_H.RowFilter = "House_CloseYn=False and MG_Id='" & NameArr(CombName.SelectedIndex) & "'"
            TheDataView_H.Sort = "House_Order,House_Name"
        End If

        Dim csvfile As System.IO.StreamWriter = Nothing

        Try
            csvfile = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)

            csvfile.WriteLine(Me.Text)

            csvfile.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)))

            ' The manager name line is written only when a matching manager has a non-empty name.
            TheDataView_MG.RowFilter = "MG_Id='" & NameArr(CombName.SelectedIndex) & "'"

            If TheDataView_MG.Count > 0 Then
                If TheDataView_MG.Item(0).Item("MG_Name").ToString <> "" Then
                    csvfile.WriteLine(My.Resources.FormTitle.String53 & ": " & TheDataView_MG.Item(0).Item("MG_Name").ToString)
                End If
            End If

            TheDataView_MGComp.RowFilter = ""
            ' The company row is found by its UBfield_01 holding the manager Id, and its
            ' UBfield_02 supplies the company name.
            TheDataView_MGComp.RowFilter = "UBfield_01='" & NameArr(CombName.SelectedIndex) & "'"

            If TheDataView_MGComp.Count > 0 Then
                If TheDataView_MGComp.Item(0).Item("UBfield_02").ToString <> "" Then
                    csvfile.WriteLine(Manager.LblCompanyName.Text & ": " & TheDataView_MGComp.Item(0).Item("UBfield_02").ToString)
                End If
            End If

            If TheDataView_H.Count > 0 Then

                Dim SubExpended As Decimal = 0
                Dim SubReceived As Decimal = 0
                Dim mTimesReceived As Decimal = 0
                Dim mTimesExpended As Decimal = 0

                ' Each house gets its own block with a separator, name, address and column header.
                ' Its totals are reset so they cover only that house.
                For i As Integer = 0 To TheDataView_H.Count - 1

                    SubReceived = 0
                    SubExpended = 0

                    csvfile.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    csvfile.WriteLine("")
                    csvfile.WriteLine(MDI_Main.AddMenu_AddHouse.Text & " - " & TheDataView_H.Item(i).Item("House_Name").ToString)
                    csvfile.WriteLine(My.Resources.FormTitle.String7 & ": " & TheDataView_H.Item(i).Item("House_Address").ToString)

                    csvfile.WriteLine(Add_Tax.LblName.Text & "," & My.Resources.FormTitle.StrReceived & "," & My.Resources.FormTitle.StrReturned)

                    ' Only receipts dated in the period, matching the house condition built by
                    ' MakeingHouseRoomString, and with a zero balance are counted.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (" & MakeingHouseRoomString(TheDataView_H.Item(i).Item("House_Id").ToString, "House_Id") & ") and Rec_Balance=0"
                    ' The tax list is left unfiltered, so every tax gets a row for every house,
                    ' even when its amounts are zero.
                    TheDataView_Tax.RowFilter = ""

                    If TheDataView_Tax.Count > 0 Then

                        TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"

                        For j As Integer = 0 To TheDataView_Tax.Count - 1

                            mTimesReceived = 0
                            mTimesExpended = 0

                            If TheDataView_Rec.Count > 0 Then

                                For k As Integer = 0 To TheDataView_Rec.Count - 1

                                    ' Matches the details of this receipt that carry this tax,
                                    ' skipping the three excluded PP_Id values. Only RD_Tax is
                                    ' summed here, not the line totals.
                                    TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(k).Item("Rec_Id").ToString & "' and Tax_Id='" & TheDataView_Tax.Item(j).Item("Tax_Id").ToString & "' and PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                                    If TheDataView_RecD.Count > 0 Then

                                        For l As Integer = 0 To TheDataView_RecD.Count - 1

                                            ' Details marked as received go to the received
                                            ' column, and all others go to the returned column.
                                            If CBool(TheDataView_RecD.Item(l).Item("RD_RecOrExp")) Then
                                                mTimesReceived += CDec(TheDataView_RecD.Item(l).Item("RD_Tax"))
                                            Else
                                                mTimesExpended += CDec(TheDataView_RecD.Item(l).Item("RD_Tax"))
                                            End If

                                        Next

                                    End If

                                Next

                            End If

                            ' One row per tax, with commas stripped from the amounts as in the
                            ' other export.
                            csvfile.WriteLine(CsvField(TheDataView_Tax.Item(j).Item("Tax_Name").ToString) & "," & CheckNegativeWithCurrence(mTimesReceived).Replace(",", "") & "," & CheckNegativeWithCurrence(mTimesExpended).Replace(",", ""))

                            SubReceived += mTimesReceived
                            SubExpended += mTimesExpended

                        Next

                    End If

                    ' The total row is written for every house, and it shows zero amounts when
                    ' there are no taxes or no matching receipts.
                    csvfile.WriteLine(My.Resources.FormTitle.StrTotalAmount & "," & CheckNegativeWithCurrence(SubReceived).Replace(",", "") & "," & CheckNegativeWithCurrence(SubExpended).Replace(",", ""))

                Next

            End If

            csvfile.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF50_DOC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If csvfile IsNot Nothing Then csvfile.Close()
        End Try

    End Sub

#End Region

End Class
