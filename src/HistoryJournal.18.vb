' Exports a receipts journal for the selected period as comma-separated text, either for one room
' or for one or all open tenants. Each export first calls CheckDateTime_RecExpHistory, then
' narrows the form's shared DataViews with RowFilter and reads rows through them. For each receipt
' it sums the detail rows into received and expense amounts, builds an item description and writes
' one row, then writes a subtotal row. The filters and sorts set here stay on the shared views
' after the call returns. Failures are shown in a message box, and the writer is closed in
' Finally.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the room selected in CombName, with its house, manager and company header, and then
    ''' every receipt in the period with a subtotal row; FileNameStr is overwritten as UTF-8.
    ''' </summary>
    Private Sub CreateCSVfile_40_Room(ByVal FileNameStr As String)
        Dim TextLineStr As String
        Dim TotalExpAmountV As Decimal, TotalRecAmountV As Decimal, TotalBalanceV As Decimal
        Dim TenStr As String
        Dim PPindex As Integer

        Dim RecTotal As Decimal
        Dim ExpTotal As Decimal
        Dim RecDateS As String

        CheckDateTime_RecExpHistory()

        ' NameArr is indexed in step with CombName, so the selected index picks the room id; the
        ' rest of the export runs only if this filter matches at least one row.
        TheDataView_R.RowFilter = "Room_Id='" & NameArr(CombName.SelectedIndex) & "'"


        Dim textfile As System.IO.StreamWriter = Nothing
        Try
            Dim i As Integer, j As Integer
            textfile = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)

            textfile.WriteLine(Text & " - " & MDI_Main.AddMenu_AddHouse.Text)
            ' When the stored format is yyyy/MM/dd, the slashes are escaped so Format writes
            ' literal slashes instead of the culture's date separator; any other stored format is
            ' passed through as it is.
            textfile.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))
            If TheDataView_R.Count > 0 Then
                RecDateS = ""
                TenStr = ""
                TotalRecAmountV = 0
                TotalExpAmountV = 0
                RecTotal = 0
                ExpTotal = 0
                TotalBalanceV = 0
                TextLineStr = ""

                'add house data
                '----------------------------------------------------------------
                TheDataView_PP.RowFilter = ""
                ' DataView.Find searches on the Sort key, so this sort on PP_Id is what lets the
                ' Find calls below work; Find returns -1 when no row matches.
                TheDataView_PP.Sort = "PP_Id"
                PPindex = -1
                RecTotal = 0
                ExpTotal = 0

                textfile.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                textfile.WriteLine("")

                ' Only the first room row's House_Id is used; if no house matches, the house block
                ' is skipped and the receipts are still written.
                TheDataView_H.RowFilter = "House_Id='" & TheDataView_R(0)("House_Id").ToString & "'"
                If TheDataView_H.Count > 0 Then
                    textfile.WriteLine(TheDataView_H(0)("House_Name").ToString)
                    textfile.WriteLine("")

                    textfile.WriteLine(My.Resources.FormTitle.String7 & ": " & TheDataView_H(0)("House_Address").ToString)

                    TheDataView_MG.RowFilter = "MG_Id='" & TheDataView_H(0)("MG_Id").ToString & "'"
                    If TheDataView_MG.Count > 0 Then
                        If TheDataView_MG(0)("MG_Name").ToString <> "" Then textfile.WriteLine(My.Resources.FormTitle.String53 & ": " & TheDataView_MG(0)("MG_Name").ToString)
                    End If

                    ' Company rows are matched by their UBfield_01 value against the house's
                    ' MG_Id, and only a non-empty UBfield_02 is written.
                    TheDataView_MGComp.RowFilter = "UBfield_01='" & TheDataView_H(0)("MG_Id").ToString & "'"
                    If TheDataView_MGComp.Count > 0 Then
                        If TheDataView_MGComp(0)("UBfield_02").ToString <> "" Then textfile.WriteLine(Manager.LblCompanyName.Text & ": " & TheDataView_MGComp(0)("UBfield_02").ToString)
                    End If

                    textfile.WriteLine("")

                End If
                '----------------------------------------------------------------
                TotalRecAmountV = 0
                TotalExpAmountV = 0
                TenStr = ""
                ' Six column captions, in the same order as the data rows and the subtotal row
                ' below.
                textfile.WriteLine(Received.LblFromTitle.Text & "," & Received.LblDateTitle.Text & "," & MDI_Main.EditMenu_ReceiveItem.Text & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43 & "," & Received.LblBalanceTitle.Text)

                ' Rec_Date is compared as text, which orders by date only because both bounds and
                ' the stored values use zero-padded year/month/day.
                TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (House_Id='" & TheDataView_R(0)("Room_Id").ToString & "')"
                If TheDataView_Rec.Count > 0 Then
                    For i = 0 To TheDataView_Rec.Count - 1
                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(i)("Rec_Id").ToString & "'"
                        RecDateS = ""
                        ' Per-receipt amounts and description are reset here; RecTotal and
                        ' ExpTotal keep running across receipts for the subtotal.
                        TotalRecAmountV = 0
                        TotalExpAmountV = 0
                        If TheDataView_RecD.Count > 0 Then

                            For j = 0 To TheDataView_RecD.Count - 1
                                ' When the receipt's UBfield_01 is "1", each detail counts
                                ' RD_Total plus RD_Tax (100 and 8 give 108); otherwise only
                                ' RD_Total (100).
                                If TheDataView_Rec(i)("UBfield_01").ToString = "1" Then
                                    ' A true RD_RecOrExp puts the amount in the received column;
                                    ' false puts it in the expense column.
                                    If TheDataView_RecD(j)("RD_RecOrExp") Then
                                        TotalRecAmountV += CDec(TheDataView_RecD(j)("RD_Total")) + CDec(TheDataView_RecD(j)("RD_Tax"))
                                    Else
                                        TotalExpAmountV += CDec(TheDataView_RecD(j)("RD_Total")) + CDec(TheDataView_RecD(j)("RD_Tax"))
                                    End If
                                Else
                                    If TheDataView_RecD(j)("RD_RecOrExp") Then
                                        TotalRecAmountV += CDec(TheDataView_RecD(j)("RD_Total"))
                                    Else
                                        TotalExpAmountV += CDec(TheDataView_RecD(j)("RD_Total"))
                                    End If
                                End If

                                PPindex = TheDataView_PP.Find(TheDataView_RecD(j)("PP_Id").ToString)
                                If PPindex > -1 Then
                                    ' Item names are joined with " / ", and a period in
                                    ' parentheses is added when RD_From is set, so a plain item A
                                    ' followed by item B with a period gives "A / B (from~to)".
                                    ' The & "" guards against a Nothing value.
                                    RecDateS = RecDateS & IIf(RecDateS & "" = "", "", " / ") & TheDataView_PP(PPindex)("PP_Name").ToString & IIf(TheDataView_RecD(j)("RD_From").ToString = "", "", " (" & TranslateDateFromDB(TheDataView_RecD(j)("RD_From").ToString) & "~" & TranslateDateFromDB(TheDataView_RecD(j)("RD_To").ToString) & ")")
                                End If
                            Next
                        End If

                        RecTotal += TotalRecAmountV
                        ExpTotal += TotalExpAmountV
                        ' The balance comes from the receipt's own Rec_Balance, not from the
                        ' detail sums.
                        TotalBalanceV += CDec(TheDataView_Rec(i)("Rec_Balance"))


                        ' The payer name is taken from the tenant's company, or failing that from
                        ' a person's name, and otherwise the raw Rec_From id is written.
                        TheDataView_T.RowFilter = "Ten_Id='" & TheDataView_Rec(i)("Rec_From").ToString & "'"
                        If TheDataView_T.Count > 0 Then
                            TenStr = TheDataView_T(0)("Ten_Company").ToString
                        Else
                            theDataview_P.RowFilter = "Peop_Id='" & TheDataView_Rec(i)("Rec_From").ToString & "'"
                            If theDataview_P.Count > 0 Then
                                TenStr = theDataview_P(0)("Peop_Name").ToString
                            Else
                                TenStr = TheDataView_Rec(i)("Rec_From").ToString
                            End If
                        End If


                        ' Text fields pass through CsvField, and commas are removed from each
                        ' formatted amount so a thousands separator cannot split a column, for
                        ' example 1,234.50 becomes 1234.50.
                        textfile.WriteLine(CsvField(TenStr) & "," & TranslateDate(TheDataView_Rec(i)("Rec_Date").ToString) & "," & CsvField(RecDateS) & "," & CheckNegativeWithCurrence(TotalRecAmountV).Replace(",", "") & "," & CheckNegativeWithCurrence(TotalExpAmountV).Replace(",", "") & "," & CheckNegativeWithCurrence(TheDataView_Rec(i)("Rec_Balance")).Replace(",", ""))
                        textfile.WriteLine("")
                    Next

                    ' The label fills the first column and ",,," leaves the date and item columns
                    ' empty, so the three totals line up under the amount columns.
                    textfile.WriteLine(Received.LblSubTotalTitle.Text & ",,," & CheckNegativeWithCurrence(RecTotal).Replace(",", "") & "," & CheckNegativeWithCurrence(ExpTotal).Replace(",", "") & "," & CheckNegativeWithCurrence(TotalBalanceV).Replace(",", ""))
                    textfile.WriteLine("")

                End If

                textfile.WriteLine("")
            End If

            ' Closing here flushes the data before the success message; if an exception occurs
            ' earlier, Finally closes the writer instead.
            textfile.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch myerror As Exception
            ' The tag in the message identifies which export failed.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_40Room_SCV" & vbCrLf & myerror.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If textfile IsNot Nothing Then textfile.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Writes one block per tenant: a separator, the company name, the column captions, then that
    ''' tenant's receipts in the period and a subtotal row.
    ''' </summary>
    Private Sub CreateCSVfile_40_Tenant(ByVal FileNameStr As String)
        Dim TotalExpAmountV As Decimal, TotalRecAmountV As Decimal, TotalBalanceV As Decimal
        Dim TenStr As String
        Dim PPindex As Integer

        Dim RecTotal As Decimal
        Dim ExpTotal As Decimal
        Dim RecDateS As String
        Dim V1 As Integer

        CheckDateTime_RecExpHistory()

        ' The "TenantsAll" entry selects every tenant whose Ten_CloseYn is False, ordered by
        ' Ten_Order and then company; any other entry filters to that single tenant id and leaves
        ' the view's current sort.
        If NameArr(CombName.SelectedIndex) = "TenantsAll" Then
            TheDataView_T.RowFilter = "Ten_CloseYn=False"
            TheDataView_T.Sort = "Ten_Order,Ten_Company"
        Else
            TheDataView_T.RowFilter = "Ten_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If

        Dim textfile As System.IO.StreamWriter = Nothing
        Try
            Dim i As Integer, j As Integer
            textfile = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)

            textfile.WriteLine(Text & " - " & MDI_Main.AddMenu_AddTenant.Text)
            textfile.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))
            If TheDataView_T.Count > 0 Then
                RecDateS = ""
                TenStr = ""
                TotalRecAmountV = 0
                TotalExpAmountV = 0
                RecTotal = 0
                ExpTotal = 0

                TheDataView_PP.RowFilter = ""
                TheDataView_PP.Sort = "PP_Id"
                PPindex = -1
                For i = 0 To TheDataView_T.Count - 1
                    ' Totals are reset for each tenant, so each subtotal covers only that tenant
                    ' and no grand total is written.
                    RecTotal = 0
                    ExpTotal = 0
                    TotalBalanceV = 0

                    textfile.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    textfile.WriteLine("")
                    textfile.WriteLine(TheDataView_T(i)("Ten_Company").ToString)
                    textfile.WriteLine("")
                    TotalRecAmountV = 0
                    TotalExpAmountV = 0

                    textfile.WriteLine(Received.LblFromTitle.Text & "," & Received.LblDateTitle.Text & "," & MDI_Main.EditMenu_ReceiveItem.Text & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43 & "," & Received.LblBalanceTitle.Text)

                    ' Receipts are matched to the tenant through Rec_From, using the same text
                    ' comparison on Rec_Date as the room export.
                    TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and  Rec_From='" & TheDataView_T(i)("Ten_Id").ToString & "'"
                    If TheDataView_Rec.Count > 0 Then
                        For j = 0 To TheDataView_Rec.Count - 1
                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(j)("Rec_Id").ToString & "'"
                            RecDateS = ""
                            TotalRecAmountV = 0
                            TotalExpAmountV = 0
                            If TheDataView_RecD.Count > 0 Then

                                For V1 = 0 To TheDataView_RecD.Count - 1
                                    ' Same amount rule as the room export: a UBfield_01 of "1"
                                    ' adds RD_Tax to RD_Total.
                                    If TheDataView_Rec(j)("UBfield_01").ToString = "1" Then
                                        If TheDataView_RecD(V1)("RD_RecOrExp") Then
                                            TotalRecAmountV += CDec(TheDataView_RecD(V1)("RD_Total")) + CDec(TheDataView_RecD(V1)("RD_Tax"))
                                        Else
                                            TotalExpAmountV += CDec(TheDataView_RecD(V1)("RD_Total")) + CDec(TheDataView_RecD(V1)("RD_Tax"))
                                        End If
                                    Else
                                        If TheDataView_RecD(V1)("RD_RecOrExp") Then
                                            TotalRecAmountV += CDec(TheDataView_RecD(V1)("RD_Total"))
                                        Else
                                            TotalExpAmountV += CDec(TheDataView_RecD(V1)("RD_Total"))
                                        End If
                                    End If

                                    PPindex = TheDataView_PP.Find(TheDataView_RecD(V1)("PP_Id").ToString)
                                    If PPindex > -1 Then
                                        RecDateS = RecDateS & IIf(RecDateS & "" = "", "", " / ") & TheDataView_PP(PPindex)("PP_Name").ToString & IIf(TheDataView_RecD(V1)("RD_From").ToString = "", "", " (" & TranslateDateFromDB(TheDataView_RecD(V1)("RD_From").ToString) & "~" & TranslateDateFromDB(TheDataView_RecD(V1)("RD_To").ToString) & ")")
                                    End If

                                Next
                            End If


                            RecTotal += TotalRecAmountV
                            ExpTotal += TotalExpAmountV
                            TotalBalanceV += CDec(TheDataView_Rec(j)("Rec_Balance"))

                            ' The first column uses the tenant's company directly, so no lookup of
                            ' Rec_From is needed here.
                            textfile.WriteLine(CsvField(TheDataView_T(i)("Ten_Company").ToString) & "," & TranslateDate(TheDataView_Rec(j)("Rec_Date").ToString) & "," & CsvField(RecDateS) & "," & CheckNegativeWithCurrence(TotalRecAmountV).Replace(",", "") & "," & CheckNegativeWithCurrence(TotalExpAmountV).Replace(",", "") & "," & CheckNegativeWithCurrence(TheDataView_Rec(j)("Rec_Balance")).Replace(",", ""))
                            textfile.WriteLine("")
                        Next

                        ' The subtotal row is written only when the tenant has receipts in the
                        ' period; a tenant without any still gets its header and caption rows.
                        textfile.WriteLine(Received.LblSubTotalTitle.Text & ",,," & CheckNegativeWithCurrence(RecTotal).Replace(",", "") & "," & CheckNegativeWithCurrence(ExpTotal).Replace(",", "") & "," & CheckNegativeWithCurrence(TotalBalanceV).Replace(",", ""))
                        textfile.WriteLine("")

                    End If

                Next
                textfile.WriteLine("")
            End If

            textfile.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch myerror As Exception
            ' This tag marks failures of the tenant export, separate from the room export.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_40Tenant_SCV" & vbCrLf & myerror.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If textfile IsNot Nothing Then textfile.Close()
        End Try


    End Sub

End Class
