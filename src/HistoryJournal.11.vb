' Builds a yearly HTML statement for the period chosen in CombName and shows it in WebBrowser2,
' with ProgressBar1 tracking the work. The period's row in TheDataView_NP gives a prefix from
' which seven table names are formed. Each table is loaded through strConnP into one DataSet and
' wrapped in a DataView. The HTML is appended to the form-level TheBodyString in a fixed order:
' title and date range, one block per house with its PP and Tax tables, then tenant, debt, payment
' and manager-account sections. Per-house amounts come from columns whose names begin with the
' house id, so the PP and Tax tables carry a received and expend column pair for each house.
Option Explicit On

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

#Region "HTML 60"
    ''' <summary>
    ''' Reads CombName, CombItems, NameArr and ItemArr, so each array must hold its id at the same
    ''' index as the matching combo item; the result is left in TheBodyString and
    ''' WebBrowser2.DocumentText rather than returned.
    ''' </summary>
    Private Sub CreateHTML_60()
#Region "Declaration"
        ' i indexes PP rows and H indexes houses; j is reused for the Tax rows and for each later
        ' section, whose loops follow one another and never nest.
        Dim i, j, H, InlJ As Integer
        Dim Expend As Decimal
        ' ToB and ToA are running received and expend totals; they are reset at the start of every
        ' PP and every Tax section, so a totals row covers only one house and one section.
        Dim ToB, ToA As Decimal
        Dim ArrayT, ArrayP, ArrayA, ArrayH, ArrayPP, ArrayTax As DataView
        Dim ds As DataSet
#End Region
        ' SelectedIndex is -1 when no period is chosen; then nothing is loaded or rendered, and
        ' only the progress bar lines at the end run.
        If CombName.SelectedIndex >= 0 Then
            ' The id is wrapped in single quotes, so PirorId is compared as a string.
            TheDataView_NP.RowFilter = "PirorId='" & NameArr(CombName.SelectedIndex) & "'"
            ' Sorting by start date makes row 0 the earliest matching period; only row 0 is used
            ' below, both for the table prefix and for the displayed date range.
            TheDataView_NP.Sort = "PirorStartDate"
            If TheDataView_NP.Count > 0 Then
                ' Expend holds the net figure of whichever row or total is being written and is
                ' overwritten each time it is used.
                ToB = 0 : ToA = 0 : Expend = 0 : InlJ = -1
#Region "Declaration"
                ' A new DataSet per call, so tables from an earlier run are never mixed into this
                ' one.
                ds = New DataSet
#End Region
#Region "Data Processing"
                ' Declared outside the Try so the Finally block can reach the adapter created
                ' last.
                Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter = Nothing
                Try
                    ' Each table name is the period id plus a suffix (House, PP, Tax, T, P, A,
                    ' How), so id X1 reads [X1House]; any "]" is stripped from the id so it cannot
                    ' end the bracketed name early.
                    MyOleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from [" & TheDataView_NP(0)("PirorId").ToString.Replace("]", "") & "House]", MoudleDim.strConnP)
                    ' The table name given to Fill is the key the DataView constructors below use
                    ' to find the table, so both sides must keep the same names.
                    MyOleDbDataAdapter.Fill(ds, "House")
                    ' Each adapter is disposed before the variable is pointed at the next query;
                    ' the last one is disposed in Finally.
                    MyOleDbDataAdapter.Dispose()
                    MyOleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from [" & TheDataView_NP(0)("PirorId").ToString.Replace("]", "") & "PP]", MoudleDim.strConnP)
                    MyOleDbDataAdapter.Fill(ds, "PP")
                    MyOleDbDataAdapter.Dispose()
                    MyOleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from [" & TheDataView_NP(0)("PirorId").ToString.Replace("]", "") & "Tax]", MoudleDim.strConnP)
                    MyOleDbDataAdapter.Fill(ds, "Tax")
                    MyOleDbDataAdapter.Dispose()
                    MyOleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from [" & TheDataView_NP(0)("PirorId").ToString.Replace("]", "") & "T]", MoudleDim.strConnP)
                    MyOleDbDataAdapter.Fill(ds, "T")
                    MyOleDbDataAdapter.Dispose()
                    MyOleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from [" & TheDataView_NP(0)("PirorId").ToString.Replace("]", "") & "P]", MoudleDim.strConnP)
                    MyOleDbDataAdapter.Fill(ds, "P")
                    MyOleDbDataAdapter.Dispose()
                    MyOleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from [" & TheDataView_NP(0)("PirorId").ToString.Replace("]", "") & "A]", MoudleDim.strConnP)
                    MyOleDbDataAdapter.Fill(ds, "A")
                    MyOleDbDataAdapter.Dispose()
                    MyOleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from [" & TheDataView_NP(0)("PirorId").ToString.Replace("]", "") & "How]", MoudleDim.strConnP)
                    MyOleDbDataAdapter.Fill(ds, "How")
                Catch ex As Exception
                    ' Any load failure, such as a missing table for this period, shows the error
                    ' tagged HJ_CH60 and leaves before any HTML is built, so WebBrowser2 keeps its
                    ' previous page.
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "HJ_CH60" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Exit Sub
                Finally
                    MyOleDbDataAdapter.Dispose()
                    ds.Dispose()
                End Try
#End Region
#Region "Initialize and assign a DataSet and DataView"
                ' One DataView per loaded table; only ArrayHouse gets a row filter, and the others
                ' list rows in their stored order.
                Dim ArrayHouse As DataView = New DataView(ds.Tables("House"))
                ArrayPP = New DataView(ds.Tables("PP"))
                ArrayTax = New DataView(ds.Tables("Tax"))
                ArrayT = New DataView(ds.Tables("T"))
                ArrayP = New DataView(ds.Tables("P"))
                ArrayA = New DataView(ds.Tables("A"))
                ArrayH = New DataView(ds.Tables("How"))
#End Region
                ' Starting at 1, the bar is then raised one step per house and per row of each
                ' later section.
                ProgressBar1.Visible = True
                ProgressBar1.Value = 1
                ' DoEvents lets the bar paint before the string building, which runs on the UI
                ' thread.
                System.Windows.Forms.Application.DoEvents()
                TheBodyString = "<html><head><title></title></head>"
                TheBodyString &= "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"
                TheBodyString &= "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
                TheBodyString &= Me.Text
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"
                ' Heading line with the period's start and end dates from row 0, each passed
                ' through TranslateDateFromDB.
                TheBodyString &= MDI_Main.FileMenu_Yearly.Text & " " & Add_Received.LblPirorTitle.Text & ": " & ModuleFunction.TranslateDateFromDB(TheDataView_NP(0)("PirorStartDate").ToString) & " ~ " & ModuleFunction.TranslateDateFromDB(TheDataView_NP(0)("PirorEndDate").ToString)
#Region "House"
                ' Item 0 of CombItems stands for all houses, given by an empty filter; a later
                ' item narrows the view to the House_Id from ItemArr at the same index. With no
                ' selection (-1), neither branch runs and the view stays unfiltered.
                If CombItems.SelectedIndex = 0 Then
                    ArrayHouse.RowFilter = ""
                ElseIf CombItems.SelectedIndex > 0 Then
                    ArrayHouse.RowFilter = "House_Id='" & ItemArr(CombItems.SelectedIndex) & "'"
                End If
                ' One block per house that passes the filter; if none pass, the report goes
                ' straight to the tenant section.
                If ArrayHouse.Count > 0 Then
                    For H = 0 To ArrayHouse.Count - 1
                        TheBodyString &= "<hr/><br />"
                        TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                        TheBodyString &= MDI_Main.AddMenu_AddHouse.Text & " - " & ArrayHouse(H)("House_Name").ToString() & "<br />"
                        TheBodyString &= "</div>"
                        TheBodyString &= "<br />"
                        ' The company name line is written only when the House table has exactly
                        ' five columns; with any other count it is skipped, while MG_Name and
                        ' House_Address are still read.
                        If ArrayHouse.Table.Columns.Count = 5 Then
                            TheBodyString &= Manager.LblCompanyName.Text & ": " & ArrayHouse(H)("MG_CompanyName").ToString() & "<br />"
                        End If
                        TheBodyString &= My.Resources.FormTitle.String53 & ": " & ArrayHouse(H)("MG_Name").ToString() & "<br />"
                        TheBodyString &= My.Resources.FormTitle.String7 & ": " & ArrayHouse(H)("House_Address").ToString() & "<br />"
                        TheBodyString &= "<br />"
#Region "PP"
                        ' Section caption taken from a menu item's text, so it follows that menu's
                        ' current language.
                        TheBodyString &= MDI_Main.EditMenu_ReceiveItem.Text & "<br />"
                        ' The header row sits in its own bordered gray table and the data rows in
                        ' a second table; both use the same 100px right-aligned cells so their
                        ' columns line up.
                        TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                        TheBodyString &= "<tr>"
                        ' The first header reuses the PP_Name column header of the Purpose form's
                        ' grid.
                        TheBodyString &= "<td align='left'>" & Purpose.DataGridView1.Columns.Item("PP_Name").HeaderText & "</td>"
                        TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                        TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                        TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String50 & "</td>"
                        TheBodyString &= "</tr>"
                        TheBodyString &= "</table>"
                        ToB = 0
                        ToA = 0
                        ' With no PP rows, only the header and a zero totals row are written.
                        If ArrayPP.Count > 0 Then
                            TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                            For i = 0 To ArrayPP.Count - 1
                                TheBodyString &= "<tr>"
                                TheBodyString &= "<td align='left'>" & ArrayPP(i)("PP_Name").ToString() & "</td>"
                                ' The column name is the trimmed House_Id plus a suffix, so
                                ' House_Id "H1 " reads column H1ReceivedAmount. Every house that
                                ' passes the filter needs both of its columns in the PP table, or
                                ' the lookup throws. This cell alone is rounded with Rounding45
                                ' and formatted with FormatNumber to DecimalsInt places.
                                TheBodyString &= "<td width='100px' align='right'>" & FormatNumber(ModuleFunction.Rounding45(ArrayPP(i)(ArrayHouse(H)("House_Id").ToString().Trim() & "ReceivedAmount")), DecimalsInt) & "</td>"
                                ' CDec cannot convert DBNull, so these amount columns must hold a
                                ' number in every row.
                                ToB += CDec(ArrayPP(i)(ArrayHouse(H)("House_Id").ToString().Trim() & "ReceivedAmount"))
                                ' Expend amounts are displayed as absolute values but added with
                                ' their sign: received 500 with expend stored as -200 shows 500,
                                ' 200 and a net of 300.
                                TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Math.Abs(CDec(ArrayPP(i)(ArrayHouse(H)("House_Id").ToString().Trim() & "ExpendAmount")))) & "</td>"
                                ToA += CDec(ArrayPP(i)(ArrayHouse(H)("House_Id").ToString().Trim() & "ExpendAmount"))
                                ' The row net is received plus expend, relying on expend being
                                ' stored negative as in the example above.
                                Expend = CDec(ArrayPP(i)(ArrayHouse(H)("House_Id").ToString().Trim() & "ReceivedAmount")) + CDec(ArrayPP(i)(ArrayHouse(H)("House_Id").ToString().Trim() & "ExpendAmount"))
                                TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Expend) & "</td>"
                                TheBodyString &= "</tr>"
                            Next
                            TheBodyString &= "</table>"
                        End If
                        TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & My.Resources.FormTitle.String18 & "</td>"
                        ' Totals use the same rule: received 500 and 80 with expend -200 and -30
                        ' give ToB 580 and ToA -230, shown as 580, 230 and a net of 350.
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ToB) & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Math.Abs(ToA)) & "</td>"
                        Expend = ToB + ToA
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Expend) & "</td>"
                        TheBodyString &= "</tr>"
                        TheBodyString &= "</table>"
                        TheBodyString &= "<br />"
#End Region
#Region "Tax"
                        TheBodyString &= "<br />"
                        TheBodyString &= MDI_Main.EditMenu_Tax.Text & "<br />"
                        TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                        TheBodyString &= "<tr>"
                        ' The Tax section repeats the PP layout over the Tax table, reading the
                        ' same per-house column names, so the Tax table needs the same column pair
                        ' for every listed house.
                        TheBodyString &= "<td align='left'>" & Tax.DataGridView1.Columns.Item("Tax_Name").HeaderText & "</td>"
                        TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                        TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                        TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String50 & "</td>"
                        TheBodyString &= "</tr>"
                        TheBodyString &= "</table>"
                        ToB = 0
                        ToA = 0
                        If ArrayTax.Count > 0 Then
                            TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                            For j = 0 To ArrayTax.Count - 1
                                TheBodyString &= "<tr>"
                                TheBodyString &= "<td align='left'>" & ArrayTax(j)("Tax_Name").ToString() & "</td>"
                                ' Here the received amount goes straight to
                                ' CheckNegativeWithCurrence, without the Rounding45 and
                                ' FormatNumber step used in the PP section.
                                TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayTax(j)(ArrayHouse(H)("House_Id").ToString().Trim() & "ReceivedAmount")) & "</td>"
                                ToB += CDec(ArrayTax(j)(ArrayHouse(H)("House_Id").ToString().Trim() & "ReceivedAmount"))
                                TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Math.Abs(CDec(ArrayTax(j)(ArrayHouse(H)("House_Id").ToString().Trim() & "ExpendAmount")))) & "</td>"
                                ToA += CDec(ArrayTax(j)(ArrayHouse(H)("House_Id").ToString().Trim() & "ExpendAmount"))
                                Expend = CDec(ArrayTax(j)(ArrayHouse(H)("House_Id").ToString().Trim() & "ReceivedAmount")) + CDec(ArrayTax(j)(ArrayHouse(H)("House_Id").ToString().Trim() & "ExpendAmount"))
                                TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Expend) & "</td>"
                                TheBodyString &= "</tr>"
                            Next
                            TheBodyString &= "</table>"
                        End If
                        TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & My.Resources.FormTitle.String18 & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ToB) & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Math.Abs(ToA)) & "</td>"
                        ' The same received-plus-expend rule as the PP totals, over the Tax rows
                        ' of the current house only.
                        Expend = ToB + ToA
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Expend) & "</td>"
                        TheBodyString &= "</tr>"
                        TheBodyString &= "</table>"
                        TheBodyString &= "<br />"
#End Region
                        ' One step per house; the check stops the value from passing 100 however
                        ' many rows there are.
                        If ProgressBar1.Value < 100 Then
                            ProgressBar1.Value += 1
                        End If
                    Next
                End If
#End Region
                ' The sections from here on are written once for the whole period, whatever house
                ' CombItems selects.
                TheBodyString &= "<hr/><br />"
#Region "Tenants' Money Allocation"
                TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString &= My.Resources.FormTitle.String45
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"
                TheBodyString &= MDI_Main.TabTenant.Text & "<br />"
                TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                TheBodyString &= "<tr>"
                ' The tenant table has five columns: name, then begin, received, expend and
                ' balance.
                TheBodyString &= "<td align='left'>" & BeforeAddTenant.LblTenantNameTitle.Text & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String47 & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String48 & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String49 & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String50 & "</td>"
                TheBodyString &= "</tr>"
                TheBodyString &= "</table>"
                Expend = 0
                ' With no tenant rows, only the header is written and no totals row follows.
                If ArrayT.Count > 0 Then
                    TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                    For j = 0 To ArrayT.Count - 1
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & ArrayT(j)("Ten_Name").ToString() & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayT(j)("BeginAmount")) & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayT(j)("ReceivedAmount")) & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayT(j)("ExpendAmount")) & "</td>"
                        ' The tenant balance subtracts expend, unlike PP and Tax: begin 100,
                        ' received 50 and expend 30 give 120.
                        Expend = CDec(ArrayT(j)("BeginAmount")) + CDec(ArrayT(j)("ReceivedAmount")) - CDec(ArrayT(j)("ExpendAmount"))
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Expend) & "</td>"
                        TheBodyString &= "</tr>"
                        ' Each tenant row also advances the bar, still capped at 100.
                        If ProgressBar1.Value < 100 Then
                            ProgressBar1.Value += 1
                        End If
                    Next
                    TheBodyString &= "</table>"
                End If
#End Region
                TheBodyString &= "<br />"
#Region "Debt"
                TheBodyString &= MDI_Main.EditMenu_Target.Text & "<br />"
                TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                TheBodyString &= "<tr>"
                ' The first header is the text of Label4 on the Add_Target form.
                TheBodyString &= "<td align='left'>" & Add_Target.Label4.Text & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String47 & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String48 & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String49 & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String50 & "</td>"
                TheBodyString &= "</tr>"
                TheBodyString &= "</table>"
                Expend = 0
                ' The debt section uses the tenant formula over the P table, keyed by Peop_Name.
                If ArrayP.Count > 0 Then
                    TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                    For j = 0 To ArrayP.Count - 1
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & ArrayP(j)("Peop_Name").ToString() & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayP(j)("BeginAmount")) & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayP(j)("ReceivedAmount")) & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayP(j)("ExpendAmount")) & "</td>"
                        ' Begin 40, received 0 and expend 15 give a balance of 25.
                        Expend = CDec(ArrayP(j)("BeginAmount")) + CDec(ArrayP(j)("ReceivedAmount")) - CDec(ArrayP(j)("ExpendAmount"))
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Expend) & "</td>"
                        TheBodyString &= "</tr>"
                        If ProgressBar1.Value < 100 Then
                            ProgressBar1.Value += 1
                        End If
                    Next
                    TheBodyString &= "</table>"
                End If
#End Region
                TheBodyString &= "<br />"
#Region "How"
                ' The payment section is centered like a house heading, and its caption doubles as
                ' the first column header.
                TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString &= MDI_Main.EditMenu_Payment.Text & "<br />"
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"
                TheBodyString &= "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                TheBodyString &= "<tr>"
                TheBodyString &= "<td align='left'>" & MDI_Main.EditMenu_Payment.Text & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                TheBodyString &= "<td width='100px'  align='right'>" & My.Resources.FormTitle.String50 & "</td>"
                TheBodyString &= "</tr>"
                TheBodyString &= "</table>"
                Expend = 0
                ' Payment rows have no begin amount, so the table has four columns instead of
                ' five.
                If ArrayH.Count > 0 Then
                    TheBodyString &= "<table style='width: 100%;  font-size: 12px;'>"
                    For j = 0 To ArrayH.Count - 1
                        TheBodyString &= "<tr>"
                        TheBodyString &= "<td align='left'>" & ArrayH(j)("How_Name").ToString() & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayH(j)("ReceivedAmount")) & "</td>"
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(ArrayH(j)("ExpendAmount")) & "</td>"
                        ' Received 300 and expend 120 give 180.
                        Expend = CDec(ArrayH(j)("ReceivedAmount")) - CDec(ArrayH(j)("ExpendAmount"))
                        TheBodyString &= "<td width='100px' align='right'>" & ModuleFunction.CheckNegativeWithCurrence(Expend) & "</td>"
                        TheBodyString &= "</tr>"
                        If ProgressBar1.Value < 100 Then
                            ProgressBar1.Value += 1
                        End If
                    Next
                    TheBodyString &= "</table>"
                End If
#End Region
#Region "Manager Account"
                TheBodyString &= "<br />"
                TheBodyString &= "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString &= MDI_Main.SettingsMenu_ManagerAccount.Text & "<br />"
                TheBodyString &= "</div>"
                TheBodyString &= "<br />"
                Expend = 0
                ' Accounts are listed as indented lines rather than a table, one block of six
                ' lines per account.
                If ArrayA.Count > 0 Then
                    TheBodyString &= "<div style='font-size: 12px;'>"
                    For j = 0 To ArrayA.Count - 1
                        TheBodyString &= ArrayA(j)("Acc_Name").ToString()
                        TheBodyString &= "<br />"
                        ' This label is the header of column index 2 in Account.DataGridView1, so
                        ' that grid's column order decides the caption.
                        TheBodyString &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & Account.DataGridView1.Columns(2).HeaderText & ": " & ModuleFunction.CheckNegativeWithCurrence(ArrayA(j)("BeginAmount"))
                        TheBodyString &= "<br />"
                        TheBodyString &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & My.Resources.FormTitle.String42 & ": " & ModuleFunction.CheckNegativeWithCurrence(ArrayA(j)("ReceivedAmount"))
                        TheBodyString &= "<br />"
                        TheBodyString &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & My.Resources.FormTitle.String43 & ": " & ModuleFunction.CheckNegativeWithCurrence(ArrayA(j)("ExpendAmount"))
                        TheBodyString &= "<br />"
                        ' TurnInAmount and TurnOutAmount appear only in this section and both
                        ' enter the closing balance below.
                        TheBodyString &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & My.Resources.FormTitle.String66 & ": " & ModuleFunction.CheckNegativeWithCurrence(ArrayA(j)("TurnInAmount"))
                        TheBodyString &= "<br />"
                        TheBodyString &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & My.Resources.FormTitle.String67 & ": " & ModuleFunction.CheckNegativeWithCurrence(ArrayA(j)("TurnOutAmount"))
                        TheBodyString &= "<br />"
                        ' Closing balance is begin plus received minus expend plus transfers in
                        ' minus transfers out: 1000 + 200 - 150 + 50 - 100 = 1000.
                        Expend = CDec(ArrayA(j)("BeginAmount")) + CDec(ArrayA(j)("ReceivedAmount")) - CDec(ArrayA(j)("ExpendAmount")) + CDec(ArrayA(j)("TurnInAmount")) - CDec(ArrayA(j)("TurnOutAmount"))
                        TheBodyString &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & My.Resources.FormTitle.String50 & ": " & ModuleFunction.CheckNegativeWithCurrence(Expend)
                        TheBodyString &= "<br />"
                        If ProgressBar1.Value < 100 Then
                            ProgressBar1.Value += 1
                        End If
                    Next
                    TheBodyString &= "</div>"
                End If
#End Region
                TheBodyString &= "<br />"
                ' Closes the document that was opened on the title line; every section above
                ' appended to the same string in page order.
                TheBodyString &= "</body></html>"
                ' Assigning DocumentText replaces the displayed page with the finished HTML, and
                ' the field still holds that text after the method returns.
                WebBrowser2.DocumentText = TheBodyString
            End If
        End If
        ' These lines run on every path except the Catch exit, including when no period is chosen
        ' or it has no rows, and they leave the bar hidden.
        ProgressBar1.Value = 100
        System.Windows.Forms.Application.DoEvents()
        ProgressBar1.Visible = False
    End Sub
#End Region

End Class
