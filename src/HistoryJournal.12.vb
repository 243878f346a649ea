' Builds two HTML reports for the form and prints whichever was last built. CreateHTML_70 writes,
' for each house row, income and expense totals and a return percentage on a typed cost.
' CreateHTML_80 writes, for each account, a day-by-day ledger with an opening balance and a
' running balance. Both store the page in TheBodyString and show it in WebBrowser2. ButPrint_Click
' opens a preview of mDoc, and mDoc_PrintPage then reads the same TheBodyString back tag by tag,
' so a report must be built before it can be printed.
Imports System.Math
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

#Region "Print before 2015.1.1"
    

    Private Sub CreateHTML_70()
        ' The house view filter below drives the loop, with one section per house row that passes
        ' the filter.
        CheckDateTime_RecExpHistory()

        ' With a house picked, only that House_Id is kept; with none picked, the filter is cleared
        ' so every house row gets its own section.
        If Me.CombItems.SelectedIndex > -1 Then
            Me.TheDataView_H.RowFilter = "House_Id='" & Me.ItemArr(Me.CombItems.SelectedIndex) & "'"
        Else
            Me.TheDataView_H.RowFilter = ""

        End If

        Me.ProgressBar1.Visible = True
        Me.ProgressBar1.Value = 1
        ' Lets the progress bar repaint before the long string building starts, because the loop
        ' below runs on the UI thread.
        Application.DoEvents()

        Me.TheBodyString = "<html><head><title></title></head>"
        Me.TheBodyString &= "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"
        Me.TheBodyString &= "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        Me.TheBodyString &= Me.Text
        Me.TheBodyString &= "</div>"
        Me.TheBodyString &= "<br />"
        ' Under the .NET custom date format a bare "/" is the culture's date separator, so the
        ' stored "yyyy/MM/dd" is swapped for the escaped form to force literal slashes; any other
        ' stored format is used as it stands.
        Me.TheBodyString &= Me.PiorTitle.Text & ": " &
                            Format(Me.StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " &
                            Format(Me.EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "<br />"

        Me.TheDataView_MG.RowFilter = ""
        ' This expects CombName to have a selection, because its index picks the NameArr entry
        ' that is matched against MG_Id here and against UBfield_01 below.
        Me.TheDataView_MG.RowFilter = "MG_Id='" & Me.NameArr(Me.CombName.SelectedIndex) & "'"
        If Me.TheDataView_MG.Count > 0 Then
            ' The name line is written only when a matching row exists and its MG_Name is not
            ' empty.
            If Not Me.TheDataView_MG(0).Item("MG_Name").ToString = "" Then
                Me.TheBodyString &= My.Resources.FormTitle.String53 & ": " & Me.TheDataView_MG(0).Item("MG_Name").ToString & "<br \>"
            End If
        End If

        Me.TheDataView_MGComp.RowFilter = ""
        Me.TheDataView_MGComp.RowFilter = "UBfield_01='" & Me.NameArr(Me.CombName.SelectedIndex) & "'"
        If Me.TheDataView_MGComp.Count > 0 Then
            If Not Me.TheDataView_MGComp(0).Item("UBfield_02").ToString = "" Then
                Me.TheBodyString &= Manager.LblCompanyName.Text & ": " & Me.TheDataView_MGComp(0).Item("UBfield_02").ToString & "<br \>"
            End If
        End If

        If Me.TheDataView_H.Count > 0 Then
            ' These totals are reset for every house, so each section shows only its own sums and
            ' not a running total across houses.
            Dim Rec_AddD As Decimal = 0
            Dim Rec_ExpD As Decimal = 0
            Dim houseCost As Decimal = 0

            For HouseIndex As Integer = 0 To Me.TheDataView_H.Count - 1
                Rec_AddD = 0
                Rec_ExpD = 0
                Me.TheBodyString &= "<hr/><br />"
                Me.TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                Me.TheBodyString &= MDI_Main.AddMenu_AddHouse.Text & " - " & Me.TheDataView_H(HouseIndex).Item("House_Name").ToString
                Me.TheBodyString &= "</div>"
                Me.TheBodyString &= "<br />"
                Me.TheBodyString &= My.Resources.FormTitle.String7 & ": " & Me.TheDataView_H(HouseIndex).Item("House_Address").ToString & "<br />"
                ' The record filter uses the fixed yyyy/MM/dd form, so its literals stay the same
                ' under any regional separator. It keeps rows inside the period for this house
                ' whose Rec_Balance is 0.
                Me.TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(Me.StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(Me.EndDate, "yyyy\/MM\/dd") & "' and " & _
                    "(" & MakeingHouseRoomString(Me.TheDataView_H(HouseIndex).Item("House_Id").ToString, "House_Id") & ")" & " and Rec_Balance=0"
                If Me.TheDataView_Rec.Count > 0 Then
                    For RecIndex As Integer = 0 To Me.TheDataView_Rec.Count - 1

                        ' Detail lines with the three listed PP_Id values are left out of both
                        ' totals.
                        Me.TheDataView_RecD.RowFilter = "Rec_Id='" & Me.TheDataView_Rec(RecIndex).Item("Rec_Id") & "' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Bone'" & _
                                " and PP_Id<>'PP_Account'"

                        For RecDindex As Integer = 0 To Me.TheDataView_RecD.Count - 1
                            ' RD_RecOrExp picks the side: True adds RD_Total to income, False adds
                            ' it to expense, and both stay positive sums.
                            If CBool(TheDataView_RecD(RecDindex).Item("RD_RecOrExp")) Then
                                Rec_AddD = Rec_AddD + CDec(Me.TheDataView_RecD(RecDindex).Item("RD_Total"))
                            Else
                                Rec_ExpD = Rec_ExpD + CDec(Me.TheDataView_RecD(RecDindex).Item("RD_Total"))
                            End If
                        Next

                    Next
                End If
                Me.TheBodyString &= My.Resources.FormTitle.String42 & ": " & CheckNegativeWithCurrence(Rec_AddD) & "<br />"
                Me.TheBodyString &= My.Resources.FormTitle.String43 & ": " & CheckNegativeWithCurrence(Rec_ExpD) & "<br />"
                ' The same TxtValue figure is used as the cost for every house. CDec raises on
                ' text that is not a number.
                houseCost = CDec(Me.TxtValue.Text)
                Me.TheBodyString &= My.Resources.FormTitle.String24 & ": " & CheckNegativeWithCurrence(houseCost) & "<br />"
                ' A zero cost would divide by zero, so it prints 0% instead of computing the
                ' ratio.
                If houseCost = 0 Then
                    Me.TheBodyString &= My.Resources.FormTitle.String55 & ": " & FormatNumber(Rounding45(0), DecimalsInt) & "%"
                Else
                    ' Net over cost as a percentage, e.g. income 1200, expense 200 and cost 10000
                    ' give (1200 - 200) / 10000 * 100 = 10, shown with DecimalsInt decimals.
                    Me.TheBodyString &= My.Resources.FormTitle.String55 & ": " & FormatNumber(Rounding45((Rec_AddD - Rec_ExpD) / houseCost * 100), DecimalsInt) & "%"
                End If

                Me.TheBodyString &= "<br />"
                ' The progress value is capped at 100, so a run of more than 99 houses stops at a
                ' full bar instead of raising on an out-of-range value.
                If Me.ProgressBar1.Value < 100 Then
                    Me.ProgressBar1.Value += 1
                End If
            Next

        End If
        Me.TheBodyString &= "</body></html>"

        ' The finished HTML stays in TheBodyString after display, because mDoc_PrintPage prints
        ' from that string and not from the browser.
        Me.WebBrowser2.DocumentText = Me.TheBodyString
        Me.ProgressBar1.Value = 100
        Application.DoEvents()
        Me.ProgressBar1.Visible = False


    End Sub

    ''' <summary>
    ''' Builds the account ledger. Each transfer row is listed and counted without the Rec_Id check
    ''' that payment rows must pass.
    ''' </summary>
    Private Sub CreateHTML_80()
        CheckDateTime_RecExpHistory()
        ' Index 0 stands for all open accounts, ordered by Acc_Sort; any other index selects just
        ' the one account at that position in NameArr.
        If Me.CombName.SelectedIndex = 0 Then
            Me.TheDataView_Acc.RowFilter = "Acc_CloseYn=False"
            Me.TheDataView_Acc.Sort = "Acc_Sort"

        Else
            Me.TheDataView_Acc.RowFilter = "Acc_Id='" & Me.NameArr(Me.CombName.SelectedIndex) & "'"
        End If

        Me.ProgressBar1.Visible = True
        Me.ProgressBar1.Value = 1
        Application.DoEvents()

        Me.TheBodyString = "<html><head><title></title></head>"
        Me.TheBodyString &= "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"
        Me.TheBodyString &= "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        Me.TheBodyString &= Me.Text
        Me.TheBodyString &= "</div>"
        Me.TheBodyString &= "<br />"
        Me.TheBodyString &= Me.PiorTitle.Text & ": " & _
                            Format(Me.StartDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " ~ " & _
                            Format(Me.EndDate, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "<br />"
        If Me.TheDataView_Acc.Count > 0 Then
            Me.TheDataView_Rec.RowFilter = "Rec_Balance=0"
            ' DataView.Find searches on the sort key and raises when no sort is set, so sorting by
            ' Rec_Id is what lets the lookups below test whether a payment's record passed the
            ' Rec_Balance=0 filter.
            Me.TheDataView_Rec.Sort = "Rec_Id"
            Dim Rec_TotalToday As Decimal = 0
            Dim Rec_AddD As Decimal = 0
            Dim Rec_ExpD As Decimal = 0
            For AccIndex As Integer = 0 To Me.TheDataView_Acc.Count - 1
                Rec_AddD = 0
                Rec_ExpD = 0
                Me.TheBodyString &= "<hr/><br />"
                Me.TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                Me.TheBodyString &= Me.TheDataView_Acc(AccIndex).Item("Acc_Name").ToString
                Me.TheBodyString &= "</div>"
                Me.TheBodyString &= "<br />"

                ' The header is its own grey, bordered table. When printed it becomes one line
                ' with a grey band and a frame, and its pixel widths match the ledger's columns.
                Me.TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                Me.TheBodyString &= "<tr>"
                Me.TheBodyString &= "<td align='left'>" & Received.LblDateTitle.Text & "</td>"
                Me.TheBodyString &= "<td width='110px' align='right'>" & My.Resources.FormTitle.String48 & "</td>"
                Me.TheBodyString &= "<td width='110px' align='right'>" & My.Resources.FormTitle.String49 & "</td>"
                Me.TheBodyString &= "<td width='110px' align='right'>" & My.Resources.FormTitle.String50 & "</td>"
                Me.TheBodyString &= "<td width='10px' align='left'></td>"
                Me.TheBodyString &= "<td width='170px' align='left'>" & My.Resources.FormTitle.String14 & "</td>"
                Me.TheBodyString &= "</tr>"
                Me.TheBodyString &= "</table>"
                ' The opening balance starts from the stored Acc_Balance, and then every movement
                ' dated before StartDate is applied. E.g. balance 500, earlier payments totalling
                ' -100 and a transfer in of 50 give 450.
                Rec_TotalToday = CDec(Me.TheDataView_Acc(AccIndex).Item("Acc_Balance"))

                Me.TheDataView_RecP.RowFilter = "RP_Date<'" & Format(Me.StartDate, "yyyy\/MM\/dd") & "' and Acc_Id='" & Me.TheDataView_Acc(AccIndex).Item("Acc_Id").ToString & "'"
                If Me.TheDataView_RecP.Count > 0 Then
                    For RecPindex As Integer = 0 To Me.TheDataView_RecP.Count - 1
                        ' A payment counts only when its Rec_Id is found among the records kept by
                        ' the Rec_Balance=0 filter.
                        If Me.TheDataView_Rec.Find(Me.TheDataView_RecP(RecPindex).Item("Rec_Id").ToString) > -1 Then

                            ' RP_ReceExp is signed, so a plain addition covers both sides:
                            ' receipts are positive and expenses negative.
                            Rec_TotalToday = Rec_TotalToday + CDec(Me.TheDataView_RecP(RecPindex).Item("RP_ReceExp"))
                        End If
                    Next
                End If

                Me.TheDataView_Tran.RowFilter = "Tran_Date<'" & Format(Me.StartDate, "yyyy\/MM\/dd") & "' and (Tran_FromAccount='" & Me.TheDataView_Acc(AccIndex).Item("Acc_Id").ToString & "' " & _
                                                "or Tran_ToAccount='" & Me.TheDataView_Acc(AccIndex).Item("Acc_Id").ToString & "')"
                If Me.TheDataView_Tran.Count > 0 Then
                    For Tranindex As Integer = 0 To Me.TheDataView_Tran.Count - 1
                        ' A transfer raises this account's balance when the account is the
                        ' destination and lowers it when the account is the source.
                        If Me.TheDataView_Tran(Tranindex).Item("Tran_ToAccount").ToString = Me.TheDataView_Acc(AccIndex).Item("Acc_Id").ToString Then
                            Rec_TotalToday = Rec_TotalToday + CDec(Me.TheDataView_Tran(Tranindex).Item("Tran_Amount"))
                        Else
                            Rec_TotalToday = Rec_TotalToday - CDec(Me.TheDataView_Tran(Tranindex).Item("Tran_Amount"))
                        End If
                    Next
                End If

                ' The ledger body table has no grey colour or border in its style, so it prints as
                ' plain lines. Its 12px size prints at 9 points.
                Me.TheBodyString &= "<table style='width: 100%; font-size: 12px;'>"
                Me.TheBodyString &= "<tr>"
                Me.TheBodyString &= "<td align='left'>" & My.Resources.FormTitle.String71 & "</td>"
                Me.TheBodyString &= "<td width='110px' align='right'> </td>"
                Me.TheBodyString &= "<td width='110px' align='right'> </td>"
                Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(Rec_TotalToday) & "</td>"
                Me.TheBodyString &= "<td width='10px' align='left'></td>"
                Me.TheBodyString &= "<td width='170px' align='left'></td>"
                Me.TheBodyString &= "</tr>"

                ' The loop walks the period one day at a time. Dates three days apart give a
                ' DateDiff of 2 and days 0, 1 and 2; an EndDate before StartDate makes the upper
                ' bound negative, so no day rows are written.
                For EDiff As Long = 0 To DateDiff(DateInterval.Day, Me.StartDate, Me.EndDate)
                    Me.TheDataView_RecP.RowFilter = "RP_Date='" & Format(Me.StartDate.AddDays(EDiff), "yyyy\/MM\/dd") & "' and Acc_Id='" & Me.TheDataView_Acc(AccIndex).Item("Acc_Id").ToString & "'"
                    ' Within a day, payment rows are listed in Rec_Id order, and transfers follow
                    ' them in Tran_Id order.
                    Me.TheDataView_RecP.Sort = "Rec_Id"
                    If Me.TheDataView_RecP.Count > 0 Then
                        For RecPindex As Integer = 0 To Me.TheDataView_RecP.Count - 1
                            If Me.TheDataView_Rec.Find(Me.TheDataView_RecP(RecPindex).Item("Rec_Id").ToString) > -1 Then

                                ' The running balance is updated before its cell is written, so
                                ' each row shows the balance after that movement.
                                Rec_TotalToday = Rec_TotalToday + CDec(Me.TheDataView_RecP(RecPindex).Item("RP_ReceExp"))
                                Me.TheBodyString &= "<tr>"
                                Me.TheBodyString &= "<td align='left'>" & Format(Me.StartDate.AddDays(EDiff), IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "</td>"
                                ' Zero or positive amounts go into the receipt column and negative
                                ' ones into the expense column as their absolute value, so the
                                ' expense total builds up as a negative sum.
                                If CDec(Me.TheDataView_RecP(RecPindex).Item("RP_ReceExp")) >= 0 Then
                                    Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(CDec(Me.TheDataView_RecP(RecPindex).Item("RP_ReceExp"))) & "</td>"
                                    Me.TheBodyString &= "<td width='110px' align='right'> </td>"
                                    Rec_AddD = Rec_AddD + CDec(Me.TheDataView_RecP(RecPindex).Item("RP_ReceExp"))
                                Else
                                    Me.TheBodyString &= "<td width='110px' align='right'> </td>"
                                    Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(Abs(CDec(Me.TheDataView_RecP(RecPindex).Item("RP_ReceExp")))) & "</td>"
                                    Rec_ExpD = Rec_ExpD + CDec(Me.TheDataView_RecP(RecPindex).Item("RP_ReceExp"))
                                End If

                                Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(Rec_TotalToday) & "</td>"
                                Me.TheBodyString &= "<td width='10px' align='left'></td>"
                                Me.TheBodyString &= "<td width='170px' align='left'>#" & Me.TheDataView_RecP(RecPindex).Item("Rec_Id").ToString & "</td>"
                                Me.TheBodyString &= "</tr>"
                            End If
                        Next
                    End If

                    Me.TheDataView_Tran.RowFilter = "Tran_Date='" & Format(Me.StartDate.AddDays(EDiff), "yyyy\/MM\/dd") & "' and (Tran_FromAccount='" & Me.TheDataView_Acc(AccIndex).Item("Acc_Id").ToString & "' " & _
                                                                                                "or Tran_ToAccount='" & Me.TheDataView_Acc(AccIndex).Item("Acc_Id").ToString & "')"
                    Me.TheDataView_Tran.Sort = "Tran_Id"
                    If Me.TheDataView_Tran.Count > 0 Then
                        For Tranindex As Integer = 0 To Me.TheDataView_Tran.Count - 1
                            Me.TheBodyString &= "<tr>"
                            Me.TheBodyString &= "<td align='left'>" & Format(Me.StartDate.AddDays(EDiff), IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "</td>"
                            If Me.TheDataView_Tran(Tranindex).Item("Tran_ToAccount").ToString = Me.TheDataView_Acc(AccIndex).Item("Acc_Id").ToString Then
                                Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(CDec(Me.TheDataView_Tran(Tranindex).Item("Tran_Amount"))) & "</td>"
                                Me.TheBodyString &= "<td width='110px' align='right'></td>"
                                Rec_AddD = Rec_AddD + CDec(Me.TheDataView_Tran(Tranindex).Item("Tran_Amount"))
                                Rec_TotalToday = Rec_TotalToday + CDec(Me.TheDataView_Tran(Tranindex).Item("Tran_Amount"))
                            Else
                                Me.TheBodyString &= "<td width='110px' align='right'></td>"
                                Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(Abs(CDec(Me.TheDataView_Tran(Tranindex).Item("Tran_Amount")))) & "</td>"
                                ' Subtracting keeps Rec_ExpD negative, in the same way as payment
                                ' expenses. E.g. an expense of -30 plus a transfer out of 20 gives
                                ' -50.
                                Rec_ExpD = Rec_ExpD - CDec(Me.TheDataView_Tran(Tranindex).Item("Tran_Amount"))
                                Rec_TotalToday = Rec_TotalToday - CDec(Me.TheDataView_Tran(Tranindex).Item("Tran_Amount"))
                            End If
                            Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(Rec_TotalToday) & "</td>"
                            Me.TheBodyString &= "<td width='10px' align='left'></td>"
                            Me.TheBodyString &= "<td width='170px' align='left'>#" & Me.TheDataView_Tran(Tranindex).Item("Tran_Id").ToString & "</td>"
                            Me.TheBodyString &= "</tr>"
                        Next
                    End If
                Next

                ' This closes the ledger table for the account. The running balance is not carried
                ' into the totals row.
                Me.TheBodyString &= "</table>"


                Me.TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                Me.TheBodyString &= "<tr>"
                Me.TheBodyString &= "<td align='left'>" & My.Resources.FormTitle.StrTotalAmount & "</td>"
                Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(Rec_AddD) & "</td>"
                ' Abs turns the negative expense sum into a positive figure, e.g. -50 prints as
                ' 50.
                Me.TheBodyString &= "<td width='110px' align='right'>" & CheckNegativeWithCurrence(Abs(Rec_ExpD)) & "</td>"
                Me.TheBodyString &= "<td width='110px' align='right'></td>"
                Me.TheBodyString &= "<td width='10px' align='left'></td>"
                Me.TheBodyString &= "<td width='170px' align='right'></td>"
                Me.TheBodyString &= "</tr>"
                Me.TheBodyString &= "</table>"
                Me.TheBodyString &= "<br />"
            Next

            ' This step sits after the account loop, so it moves the bar by one for the whole run.
            If Me.ProgressBar1.Value < 100 Then
                Me.ProgressBar1.Value += 1
            End If

        End If
        Me.TheBodyString &= "</body></html>"

        Me.WebBrowser2.DocumentText = Me.TheBodyString
        Me.ProgressBar1.Value = 100
        Application.DoEvents()
        Me.ProgressBar1.Visible = False
    End Sub

#End Region

    ''' <summary>
    ''' The preview renders mDoc by raising its PrintPage event, which lays out TheBodyString page
    ''' by page.
    ''' </summary>
    Private Sub ButPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrint.Click

        Try
            Dim PageDlg As New PrintPreviewDialog
            PageDlg.Height = 600
            PageDlg.Width = 400
            PageDlg.Text = My.Resources.FormTitle.String60
            PageDlg.ShowIcon = False
            PageDlg.StartPosition = FormStartPosition.CenterParent

            PageDlg.Document = mDoc
            ' The printer dialog opens only when the preview dialog's result is Yes.
            If PageDlg.ShowDialog() = DialogResult.Yes Then
                Dim PrintDlg As New PrintDialog
                mDoc.PrinterSettings = PrintDlg.PrinterSettings
                PrintDlg.ShowDialog()
                PrintDlg.Dispose()
            End If
            PageDlg.Dispose()
        Catch ex As Exception
            ' The message adds a fixed marker and the exception text, so the failing step can be
            ' traced from what the user reports.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_Print_PD" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")

        End Try
    End Sub

    Private PrintLineCount As Integer = 0 'lines of the report already drawn on the earlier pages

    ''' <summary>
    ''' Draws the report shown in WebBrowser2, one page per call. The report is kept only as the
    ''' HTML in TheBodyString, so its tags are walked in order: a br, hr, div, table or table row
    ''' ends a printed line, and an empty br is an empty line, as in the window. The td cells of a
    ''' row stand side by side at their HTML widths (a pixel to a hundredth of an inch, cells
    ''' without a width share what is left) and keep their alignment. A grey div or table gets a
    ''' grey band, a bordered one a frame, and a centred div a centred line.
    ''' </summary>
    Private Sub mDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
        ' Each call draws one page. It walks TheBodyString from the start, counts the lines
        ' already printed on earlier pages and draws only the rest.
        Dim graphicsObj As System.Drawing.Graphics = e.Graphics
        Dim leftMargin As Single = e.MarginBounds.Left
        Dim topMargin As Single = e.MarginBounds.Top
        Dim strFormat As New System.Drawing.StringFormat
        Dim CellFont As System.Drawing.Font
        Dim LineText As String = "" 'text of the line being walked
        Dim Cells As New List(Of String()) 'width, align and text of each cell of the row being walked
        Dim StyleStr As String = "" 'style of the div or table being walked
        Dim LineIndex As Integer = 0 'lines walked so far
        Dim LineHeight As Single
        Dim FreeWidth As Single
        Dim FreeCount As Integer
        Dim PageFull As Boolean = False

        ' The capture group makes Regex.Split keep each tag as its own piece, so text and tags
        ' arrive in document order.
        For Each Piece As String In System.Text.RegularExpressions.Regex.Split(Me.TheBodyString, "(<[^>]*>)")
            ' Text between tags accumulates until a line-ending tag, with &nbsp; turned into a
            ' space.
            If Not Piece.StartsWith("<") Then
                LineText &= Piece.Replace("&nbsp;", " ")
            ElseIf Piece.StartsWith("<td") Then
                ' Each td opens a cell holding its pixel width (empty when the tag has none), its
                ' alignment and its text, which is still empty. Any text gathered before the cell
                ' is dropped.
                Cells.Add(New String() {System.Text.RegularExpressions.Regex.Match(Piece, "width='(\d+)px'").Groups(1).Value, _
                                        If(Piece.Contains("right"), "right", "left"), ""})
                LineText = ""
            ElseIf Piece = "</td>" Then
                ' A closing td moves the gathered text into the most recent cell.
                Cells(Cells.Count - 1)(2) = LineText
                LineText = ""
            ElseIf System.Text.RegularExpressions.Regex.IsMatch(Piece, "^</?(br|hr|div|table|tr|body)") Then
                ' Blank text between tags produces no line, so for example the "</table>" right
                ' after "</tr>" adds nothing. A br always produces a line, even when it is empty.
                If LineText.Trim <> "" OrElse Cells.Count > 0 OrElse Piece.StartsWith("<br") Then
                    ' Lines before PrintLineCount were drawn on an earlier page and are only counted.
                    If LineIndex >= Me.PrintLineCount Then
                        ' The font size is the style's font-size, or the body's 14px, at 0.75 point a pixel.
                        CellFont = New Font("Arial", CSng(System.Text.RegularExpressions.Regex.Match(StyleStr & "font-size: 14px", "font-size: (\d+)px").Groups(1).Value) * 0.75F, _
                                            If(StyleStr.Contains("bold"), FontStyle.Bold, FontStyle.Regular))
                        ' The font-size match takes the first hit, so a style's own size wins over
                        ' the appended 14px. A 16px bold title prints at 12 points bold, and text
                        ' outside any div or table prints at 10.5 points.
                        LineHeight = CellFont.GetHeight(e.Graphics)
                        ' Cells with a width take that many hundredths of an inch, and the rest of
                        ' the margin width is split among cells without one. E.g. 650 minus
                        ' 110+110+110+10+170 leaves 140 for the single date cell.
                        FreeWidth = e.MarginBounds.Width
                        FreeCount = 0
                        If Cells.Count = 0 Then
                            ' A line that is not a table row is measured wrapped to the full
                            ' margin width, so long text makes the line taller.
                            LineHeight = Math.Max(LineHeight, graphicsObj.MeasureString(LineText, CellFont, e.MarginBounds.Width).Height)
                        End If
                        For Each Cell As String() In Cells
                            If Cell(0) = "" Then
                                FreeCount += 1
                            Else
                                FreeWidth -= CSng(Cell(0))
                            End If
                        Next
                        ' Max with 1 avoids dividing by zero when every cell has a width. The
                        ' leftover width is then not used.
                        FreeWidth = FreeWidth / Math.Max(FreeCount, 1)
                        For Each Cell As String() In Cells
                            ' A row is as tall as its tallest wrapped cell, so all of its cells
                            ' share one baseline band.
                            LineHeight = Math.Max(LineHeight, graphicsObj.MeasureString(Cell(2), CellFont, CInt(If(Cell(0) = "", FreeWidth, CSng(Cell(0))))).Height)
                        Next

                        ' A line that does not fit goes to the next page, unless it is the first on this one.
                        If topMargin + LineHeight > e.MarginBounds.Bottom AndAlso topMargin > e.MarginBounds.Top Then
                            ' The next call skips the lines counted up to here. Exit For stops the
                            ' walk, and that call starts it again from the first tag.
                            Me.PrintLineCount = LineIndex
                            PageFull = True
                            Exit For
                        End If

                        ' The band is filled before any text is drawn, so the text sits on top of
                        ' the grey.
                        If StyleStr.Contains("#eeeeee") Then
                            graphicsObj.FillRectangle(System.Drawing.Brushes.Gainsboro, leftMargin, topMargin, e.MarginBounds.Width, LineHeight)
                        End If
                        If StyleStr.Contains("border") Then
                            graphicsObj.DrawRectangle(System.Drawing.Pens.Black, leftMargin, topMargin, e.MarginBounds.Width, LineHeight)
                        End If
                        If Cells.Count = 0 Then
                            ' Only a plain line can be centred. Table cells take their own left or
                            ' right alignment.
                            strFormat.Alignment = If(StyleStr.Contains("center"), StringAlignment.Center, StringAlignment.Near)
                            graphicsObj.DrawString(LineText, CellFont, System.Drawing.Brushes.Black, _
                                                   New RectangleF(leftMargin, topMargin, e.MarginBounds.Width, LineHeight), strFormat)
                        End If
                        For Each Cell As String() In Cells
                            strFormat.Alignment = If(Cell(1) = "right", StringAlignment.Far, StringAlignment.Near)
                            graphicsObj.DrawString(Cell(2), CellFont, System.Drawing.Brushes.Black, _
                                                   New RectangleF(leftMargin, topMargin, If(Cell(0) = "", FreeWidth, CSng(Cell(0))), LineHeight), strFormat)
                            ' Each cell starts where the previous one ended, and the x position is
                            ' reset after the row.
                            leftMargin += If(Cell(0) = "", FreeWidth, CSng(Cell(0)))
                        Next
                        leftMargin = e.MarginBounds.Left
                        topMargin += LineHeight
                    End If
                    LineIndex += 1
                    LineText = ""
                    Cells.Clear()
                End If

                ' A rule is drawn only for lines that belong to this page or a later one, and it
                ' moves the line position down by 5 units.
                If Piece.StartsWith("<hr") AndAlso LineIndex >= Me.PrintLineCount Then
                    graphicsObj.DrawLine(System.Drawing.Pens.Black, leftMargin, topMargin + 2, e.MarginBounds.Right, topMargin + 2)
                    topMargin += 5
                ElseIf Piece.StartsWith("<div") OrElse Piece.StartsWith("<table") Then
                    ' The style applies until the matching close tag. In these reports divs and
                    ' tables are not nested, so one remembered style is enough.
                    StyleStr = Piece
                ElseIf Piece = "</div>" OrElse Piece = "</table>" Then
                    StyleStr = ""
                End If
            End If
        Next

        'Print "Page Number", 50 below the bottom margin bound as the other reports do
        PageNumber += 1
        ' The page label uses a fixed 9 point font, whatever the report's font sizes are.
        CellFont = New Font("Arial", 9, FontStyle.Regular)
        ' This centres the label on the margin area by halving the width that is left over after
        ' measuring the text.
        leftMargin = e.MarginBounds.Left + (e.MarginBounds.Width - graphicsObj.MeasureString(My.Resources.FormTitle.String61 & PageNumber.ToString, CellFont).Width) / 2
        topMargin = e.MarginBounds.Bottom + 50
        If PageFull Then
            ' A full page adds String32 to its label and sets HasMorePages, so PrintPage is raised
            ' again for the next page.
            graphicsObj.DrawString(My.Resources.FormTitle.String61 & PageNumber.ToString & My.Resources.FormTitle.String32, CellFont, Brushes.Black, leftMargin, topMargin)
            e.HasMorePages = True
        Else
            graphicsObj.DrawString(My.Resources.FormTitle.String61 & PageNumber.ToString, CellFont, Brushes.Black, leftMargin, topMargin)
            e.HasMorePages = False
            ' The job is over, so the next print starts again at page 1 and the first line.
            PageNumber = 0
            Me.PrintLineCount = 0
        End If
        graphicsObj = Nothing
    End Sub

End Class
