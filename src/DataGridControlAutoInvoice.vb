' Lists invoices that are due in two grids: rent owed under open leases, and repeat-invoice
' templates. Both grids are filled from tables of the shared data set TheDataSet.
' FillinCell_AutoInvoice and FillinCell_RepeatInvoice each clear and rebuild their own grid and
' set RentalYN. LoadForm or a tab change then points RentalYN at the grid on screen. The CSV
' export, the HTML-based .doc export and the paged printout all read the grid RentalYN names, as
' it is displayed. Double-clicking a row opens the Received form for that lease or template, and
' the grid is rebuilt once the form closes; deleting templates rebuilds it the same way.
Imports Microsoft.Office.Interop

Public Class DataGridControlAutoInvoice
    ''' <summary>
    ''' Set True by FillinCell_AutoInvoice and False by FillinCell_RepeatInvoice; LoadForm and a
    ''' change of tab then set it to name the grid of the tab shown. Export and printing follow it.
    ''' </summary>
    Private RentalYN As Boolean = True

    'Rental_C1                  Rental Name 
    'Rental_C2                  Rental Date
    'Rental_C3                  Rental Amount
    'Rental_C4                  Rental Tag Information 
    'Rental_C5                  Rental Date sort 

    'NonRental_C1                House Name
    'NonRental_C2                Date
    'NonRental_C3                Name 
    'NonRental_C4                Description
    'NonRental_C5                Amount
    'NonRental_C6                Date sort 
    'NonRental_C7                Template Id 

    Private Sub DataGridControlAutoInvoice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title label takes its text from the main window's menu item, and that text becomes
        ' the heading of the CSV file, the .doc file and every printed page.
        LblTitle.Text = MDI_Main.ViewMenu_AutoInvoice.Text
    End Sub

#Region "Fill in value"
    ''' <summary>
    ''' Fills both grids, rental first; RentalYN then names the grid of the tab shown. Does
    ''' nothing when no tab is selected.
    ''' </summary>
    Public Sub LoadForm()
        If TabControl1.SelectedIndex >= 0 Then
            FillinCell_AutoInvoice()
            FillinCell_RepeatInvoice()
            ' This must come after both fills, because the second fill always leaves RentalYN
            ' False, even when the rental tab is showing.
            RentalYN = TabControl1.SelectedTab Is TabRental
        End If
    End Sub

    ' AutoInvoice from House File 
    Public Sub FillinCell_AutoInvoice()
        ' Marking the rental grid as current here means export and print follow it straight after
        ' a refill from a double-click.
        RentalYN = True
        ' Rows are rebuilt from scratch on every call, using the column layout of the Rental_C1 to
        ' C5 list above.
        DGV_Rental.Rows.Clear()
        Dim SqlSelect1 As String
        ' Only open leases pass: not closed, and either no stop date or a stop date not before the
        ' last payment date. A null last payment date is taken as empty text, so such leases pass,
        ' and the dates are compared as their stored strings.
        SqlSelect1 = "HR_CloseYn=False and (HR_StopDate='' or HR_StopDate>=Isnull(HR_LastPaymentdate,''))"

        Dim Vtotal As Decimal = 0D
        Dim ConfirmData As Boolean
        Dim TempTag As String = ""
        Dim H_dataview As New DataView(TheDataSet.Tables("HR"))
        H_dataview.RowFilter = SqlSelect1
        Try
            If H_dataview.Count > 0 Then

                Dim Rec_dataview As New DataView(TheDataSet.Tables("Rec"))
                Dim RecD_dataview As New DataView(TheDataSet.Tables("RecD"))
                Dim S_dataview As New DataView(TheDataSet.Tables("TempS"))
                Dim T_dataview As New DataView(TheDataSet.Tables("T"))
                ' Find below searches the sort key, so the tenant view must be sorted on Ten_Id
                ' before the loop starts.
                T_dataview.Sort = "Ten_Id"

                Dim ValueT As Integer = -1
                Dim I As Integer
                ConfirmData = True
                Dim temp_Startdate, temp_Enddate As Date
                ' Slots 0 to 2 hold rent, rental unit and payment value; the fourth slot is never
                ' read.
                Dim temp_value(3) As Double
                Dim temp_Vtotal As Decimal = 0D

                For I = 0 To H_dataview.Count - 1

                    ' Reset for each lease: a lease is billable unless the check below finds rent
                    ' already outstanding for it.
                    ConfirmData = True
                    ' Selects the open receivables for the same house and tenant, meaning those
                    ' whose balance is not zero.
                    Rec_dataview.RowFilter = "House_Id='" & H_dataview(I)("House_Id").ToString & "' and Rec_From='" & _
                        H_dataview(I)("Ten_Id").ToString & "' and Rec_Balance<>0"
                    If Rec_dataview.Count > 0 Then
                        Dim J As Integer
                        For J = 0 To Rec_dataview.Count - 1

                            ' Any rent detail line on such a receivable marks the lease as
                            ' outstanding; one match is enough, and later matches change nothing.
                            RecD_dataview.RowFilter = "Rec_Id='" & Rec_dataview(J)("Rec_Id").ToString & "'" & " and PP_Id='PP_Rental'"
                            If RecD_dataview.Count > 0 Then
                                ConfirmData = False
                            End If
                        Next
                    End If

                    If ConfirmData Then
                        ' The tag holds the lease, house and tenant ids, and further on the period
                        ' and rent amount, as comma-separated text. It is handed to Received on
                        ' double-click, so its field order must stay as built here.
                        TempTag = H_dataview(I)("HR_Id").ToString & "," & H_dataview(I)("House_Id").ToString & "," & H_dataview(I)("Ten_Id").ToString
                        DGV_Rental.Rows.Add()
                        With DGV_Rental.Rows(DGV_Rental.RowCount - 1)

                            ' A tenant missing from the tenant table leaves the name cell empty
                            ' rather than raising an error.
                            ValueT = T_dataview.Find(H_dataview(I)("Ten_Id").ToString)
                            If ValueT > -1 Then
                                .Cells(0).Value = T_dataview(ValueT)("Ten_Company").ToString
                            End If

                            'Start from start date or last payment date
                            If H_dataview(I)("HR_LastPaymentdate").ToString = "" Then
                                ' A lease that has never been paid is billed from its start date;
                                ' otherwise billing resumes at the last payment date.
                                temp_Startdate = TranslateDate(H_dataview(I)("HR_Date").ToString)
                            Else
                                temp_Startdate = TranslateDate(H_dataview(I)("HR_LastPaymentdate").ToString)
                            End If

                            ' The counting rule in the first row of the settings table chooses how
                            ' the end of the billing period is found from the start date, rental
                            ' unit and payment value.
                            Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                                Case Is = 0
                                    temp_Enddate = findingEndDate0(temp_Startdate, H_dataview(I)("HR_RentalUnit"), H_dataview(I)("HR_Payment"))
                                Case Is = 1
                                    temp_Enddate = findingEndDate1(temp_Startdate, H_dataview(I)("HR_RentalUnit"), H_dataview(I)("HR_Payment"))
                            End Select
                            ' A stop date earlier than the computed end cuts the period short, so
                            ' rent runs only up to the stop date.
                            If H_dataview(I)("HR_StopDate").ToString <> "" Then
                                If TranslateDate(H_dataview(I)("HR_StopDate").ToString) < temp_Enddate Then
                                    temp_Enddate = TranslateDate(H_dataview(I)("HR_StopDate").ToString)
                                End If
                            End If

                            'FromDate
                            .Cells(1).Value = Format(temp_Startdate, TheDataSet.Tables("S").Rows(0).Item("Dateformat")) _
                                             & " ~ " & Format(temp_Enddate, TheDataSet.Tables("S").Rows(0).Item("Dateformat"))
                            ' Sort key of 16 digits, start date then end date. For example, a 15
                            ' Jan to 14 Feb 2024 period gives 2024011520240214. The grid sorts
                            ' ascending on this key, so outstanding rows, whose key is empty, come
                            ' first.
                            .Cells(4).Value = Format(temp_Startdate, "yyyyMMdd") & Format(temp_Enddate, "yyyyMMdd")

                            ' The tag's dates are the period as displayed, taken before rule 0
                            ' moves the end one day later below.
                            TempTag = TempTag & "," & Format(temp_Startdate, "yyyy\/MM\/dd") & "," & Format(temp_Enddate, "yyyy\/MM\/dd")
                            ' 1 Start from start date or last payment date
                            ' H_HR_Rental
                            ' H_HR_RentalUnit
                            ' H_HR_Payment
                            temp_value(0) = H_dataview(I)("HR_Rental")
                            temp_value(1) = H_dataview(I)("HR_RentalUnit")
                            temp_value(2) = H_dataview(I)("HR_Payment")
                            Dim temp_Count As Long = 0
                            'Calculate how many units.
                            Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                                Case Is = 0
                                    ' Under rule 0 the end date becomes exclusive. A period from 1
                                    ' Jan to 31 Jan becomes 1 Jan to 1 Feb, so it counts as
                                    ' exactly one month instead of none.
                                    temp_Enddate = temp_Enddate.AddDays(1)
                            End Select

                            Select Case temp_value(1)
                                Case 1  'Week
                                    ' With the Weekday interval, DateDiff counts whole weeks
                                    ' between the two dates; for example, 1 Mar to 15 Mar gives 2.
                                    temp_Count = DateDiff(DateInterval.Weekday, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1)
                                Case 2  'Month
                                    ' Month and year counts come from calendar boundaries crossed,
                                    ' not from days elapsed; the amount step below charges any
                                    ' remainder as days.
                                    temp_Count = DateDiff(DateInterval.Month, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1)
                                Case 3  'Year
                                    temp_Count = DateDiff(DateInterval.Year, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1)
                                Case 4  '6 Month
                                    ' The month count divided by 6 is rounded to a whole number
                                    ' when stored in the Long, so 12 months gives 2 half-years.
                                    temp_Count = DateDiff(DateInterval.Month, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1) / 6
                                Case Else 'Day
                                    ' Unit 0 and any value other than 1 to 4 are counted in days.
                                    temp_Count = DateDiff(DateInterval.Day, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1)
                            End Select
                            '2 Days Rental Amount 
                            Dim temp_Amount As Decimal = 0D
                            Select Case temp_value(1)
                                Case 0  'day
                                    ' Daily rent has no remainder to charge: the amount is days
                                    ' times the daily rate.
                                    temp_Amount = temp_Count * temp_value(0)

                                Case 1  'Week
                                    ' Each unit case moves the start forward by the whole units
                                    ' counted. If that lands exactly on the end date, the rent is
                                    ' units times rate; otherwise the leftover days are charged at
                                    ' a daily rate and added.
                                    temp_Startdate = temp_Startdate.AddDays(temp_Count * 7)
                                    If temp_Startdate = temp_Enddate Then
                                        temp_Amount = temp_Count * temp_value(0)
                                    Else
                                        Dim temp_balanceAmount As Decimal = 0D
                                        Dim Temp_balancedates As Long
                                        Temp_balancedates = DateDiff(DateInterval.Day, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1)
                                        ' Leftover days are priced at a seventh of the weekly rent
                                        ' and then passed through Rounding45.
                                        temp_balanceAmount = Rounding45(Temp_balancedates * (temp_value(0) / 7))
                                        temp_Amount = (temp_Count * temp_value(0)) + temp_balanceAmount
                                    End If

                                Case 2  'Month
                                    ' Example: start 15 Jan, end 20 Mar, rent 900. The count is 2
                                    ' and the start moves to 15 Mar, leaving 5 days at 900/30
                                    ' each. The amount is 1800 plus Rounding45 of 150.
                                    temp_Startdate = temp_Startdate.AddMonths(temp_Count)
                                    If temp_Startdate = temp_Enddate Then
                                        temp_Amount = temp_Count * temp_value(0)
                                    Else
                                        Dim temp_balanceAmount As Decimal = 0D
                                        Dim Temp_balancedates As Long
                                        Temp_balancedates = DateDiff(DateInterval.Day, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1)
                                        temp_balanceAmount = Rounding45(Temp_balancedates * (temp_value(0) / 30))
                                        temp_Amount = (temp_Count * temp_value(0)) + temp_balanceAmount
                                    End If

                                Case 3  'Year
                                    temp_Startdate = temp_Startdate.AddYears(temp_Count)
                                    If temp_Startdate = temp_Enddate Then
                                        temp_Amount = temp_Count * temp_value(0)
                                    Else
                                        Dim temp_balanceAmount As Decimal = 0D
                                        Dim Temp_balancedates As Long
                                        Temp_balancedates = DateDiff(DateInterval.Day, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1)
                                        ' Leftover days in a yearly lease use a 365-day rate,
                                        ' whatever the length of the year.
                                        temp_balanceAmount = Rounding45(Temp_balancedates * (temp_value(0) / 365))
                                        temp_Amount = (temp_Count * temp_value(0)) + temp_balanceAmount
                                    End If

                                Case 4  '6 Month
                                    temp_Startdate = temp_Startdate.AddMonths(temp_Count * 6)
                                    If temp_Startdate = temp_Enddate Then
                                        temp_Amount = temp_Count * temp_value(0)
                                    Else
                                        Dim temp_balanceAmount As Decimal = 0D
                                        Dim Temp_balancedates As Long
                                        Temp_balancedates = DateDiff(DateInterval.Day, temp_Startdate, temp_Enddate, vbSunday, vbFirstJan1)
                                        ' Half-year remainders use a 180-day rate, after the start
                                        ' has moved six months for each unit counted.
                                        temp_balanceAmount = Rounding45(Temp_balancedates * (temp_value(0) / 180))
                                        temp_Amount = (temp_Count * temp_value(0)) + temp_balanceAmount
                                    End If

                            End Select

                            ' The tag records the rent alone, before the extra charges added next,
                            ' so it can differ from the amount shown in the grid.
                            TempTag = TempTag & "," & temp_Amount

                            ' Other charges held for this lease in the TempS table, of any type
                            ' except rent, are summed into the displayed amount; the addition
                            ' converts the UBfield_04 text to a number.
                            S_dataview.RowFilter = "UBfield_01='" & H_dataview(I)("HR_Id").ToString & "' and UBfield_03<>'PP_Rental'"
                            If S_dataview.Count > 0 Then
                                Dim K As Integer
                                For K = 0 To S_dataview.Count - 1
                                    temp_Amount = temp_Amount + S_dataview(K)("UBfield_04").ToString
                                Next
                            End If

                            ' Total 
                            Vtotal = Vtotal + temp_Amount
                            ' The amount cell shows what CheckNegative returns for rent plus
                            ' extras.
                            .Cells(2).Value = CheckNegative(temp_Amount)

                            ' Information
                            .Cells(3).Value = TempTag
                        End With
                    Else
                        ' An outstanding lease gets a placeholder row: the tag NA, which the
                        ' double-click handler refuses, a dash amount and an empty sort key.
                        TempTag = "NA"
                        DGV_Rental.Rows.Add()
                        With DGV_Rental.Rows(DGV_Rental.RowCount - 1)

                            ValueT = T_dataview.Find(H_dataview(I)("Ten_Id").ToString)
                            If ValueT > -1 Then
                                .Cells(0).Value = T_dataview(ValueT)("Ten_Company").ToString
                            End If

                            .Cells(1).Value = My.Resources.FormTitle.StringOutstand
                            .Cells(2).Value = "----------"
                            .Cells(3).Value = TempTag
                            .Cells(4).Value = ""
                        End With
                    End If

                Next

                ' The views are disposed once the loop ends; an exception skips these calls and
                ' goes straight to the message below.
                Rec_dataview.Dispose()
                RecD_dataview.Dispose()
                T_dataview.Dispose()
            End If
            H_dataview.Dispose()

        Catch myerror As Exception
            ' The error message carries a short code naming this routine; rows added before the
            ' failure stay in the grid.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGCAI_FCA" & vbCrLf & myerror.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
        ' Sorting and clearing the selection run even after an error, leaving the grid ordered by
        ' period with no row highlighted.
        DGV_Rental.Sort(DGV_Rental.Columns(4), System.ComponentModel.ListSortDirection.Ascending)
        DGV_Rental.ClearSelection()
    End Sub

    ' AutoInvoice from RepeatInvoice Template
    Public Sub FillinCell_RepeatInvoice()
        ' Marks the template grid as current; LoadForm or the tab handler may then override this.
        RentalYN = False
        Dim SqlSelect1, TempTag As String
        TempTag = ""

        Dim Vtotal As Decimal = 0D
        Dim PP_Dataview As New DataView(TheDataSet.Tables("PP"))
        ' Each lookup view is sorted on the key that its Find call searches: payment type here,
        ' then tenant id and person id.
        PP_Dataview.Sort = "PP_Id"
        Dim ValueT As Integer = -1
        Dim T_dataview As New DataView(TheDataSet.Tables("T"))
        T_dataview.Sort = "Ten_Id"
        Dim ValueTN As Integer = -1
        Dim P_dataview As New DataView(TheDataSet.Tables("P"))
        P_dataview.Sort = "Peop_Id"
        Dim ValuePN As Integer = -1
        DGV_NonRental.Rows.Clear()
        Dim ITemplate_dataview As New DataView(TheDataSet.Tables("ITemplate"))
        Dim ITemplateD_dataview As DataView
        Dim J As Integer
        Dim TempIDate As Date
        Try
            If ITemplate_dataview.Count > 0 Then

                ITemplateD_dataview = New DataView(TheDataSet.Tables("ITemplateD"))
                TempIDate = Today
                For J = 0 To ITemplate_dataview.Count - 1
                    ' A template with no next date in UBfield_09 is listed for today; otherwise
                    ' that date, read through TranslateDate, is shown and used for sorting.
                    If ITemplate_dataview(J)("UBfield_09").ToString = "" Then
                        TempIDate = Today
                    Else
                        TempIDate = TranslateDate(ITemplate_dataview(J)("UBfield_09").ToString)
                    End If
                    TempTag = ""
                    SqlSelect1 = ""
                    ' A template's detail lines share its id in UBfield_01. Each line whose
                    ' payment type in UBfield_03 is found adds that type's name, so two found
                    ' types A and B give "A / B".
                    ITemplateD_dataview.RowFilter = "UBfield_01='" & ITemplate_dataview(J)("UBfield_01").ToString & "'"
                    If ITemplateD_dataview.Count > 0 Then
                        Dim K As Integer
                        For K = 0 To ITemplateD_dataview.Count - 1

                            ValueT = PP_Dataview.Find(ITemplateD_dataview(K)("UBfield_03").ToString)
                            If ValueT > -1 Then
                                TempTag = TempTag & IIf(TempTag = "", "", " / ") & PP_Dataview(ValueT)("PP_Name").ToString
                            End If

                        Next
                    End If

                    ' A template whose detail lines name no known payment type is left out of the
                    ' grid.
                    If TempTag <> "" Then

                        DGV_NonRental.Rows.Add()
                        With DGV_NonRental.Rows(DGV_NonRental.RowCount - 1)

                            ' Column 0 takes the house or room name from the template's
                            ' UBfield_05.
                            .Cells(0).Value = FindingRentalHouseRoomName(ITemplate_dataview(J)("UBfield_05").ToString)
                            .Cells(1).Value = Format(TempIDate, TheDataSet.Tables("S").Rows(0).Item("Dateformat"))
                            .Cells(5).Value = Format(TempIDate, "yyyyMMdd")

                            ' UBfield_02 names the payer. It is looked up first as a tenant and
                            ' then as a person, and if neither matches the name cell stays empty.
                            ValueTN = T_dataview.Find(ITemplate_dataview(J)("UBfield_02").ToString)

                            ValuePN = P_dataview.Find(ITemplate_dataview(J)("UBfield_02").ToString)
                            If ValueTN > -1 Then
                                .Cells(2).Value = T_dataview(ValueTN)("Ten_Company").ToString
                            ElseIf ValuePN > -1 Then
                                ' If Landlord then put the company name as block landlord 
                                ' then put the landlord name into employee name.
                                If ITemplate_dataview(J)("UBfield_02").ToString.Substring(0, 1) = "L" Then
                                    .Cells(2).Value = FindLandlordName(ITemplate_dataview(J)("UBfield_02").ToString) & " (" & My.Resources.FormTitle.String8 & ")"
                                Else
                                    .Cells(2).Value = P_dataview(ValuePN)("Peop_Name").ToString
                                End If

                            End If
                            .Cells(3).Value = TempTag

                            ' The amount is the template's UBfield_03 less UBfield_04; for
                            ' example, 500 less 50 gives 450 before Rounding45 and CheckNegative
                            ' are applied.
                            Vtotal = CDec(ITemplate_dataview(J)("UBfield_03")) - CDec(ITemplate_dataview(J)("UBfield_04"))
                            .Cells(4).Value = CheckNegative(Rounding45(Vtotal))
                            ' Column 6 keeps the template id that the double-click and delete
                            ' handlers pass on, and its Tag marks the row as coming from a
                            ' template.
                            .Cells(6).Value = ITemplate_dataview(J)("UBfield_01").ToString
                            .Cells(6).Tag = "Template"
                        End With
                        TempTag = ""
                    End If

                Next
                ITemplateD_dataview.Dispose()
                ITemplate_dataview.Dispose()
            End If

        Catch myerror As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGCAI_FCRI" & vbCrLf & myerror.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
        ' An ascending sort on the yyyyMMdd key in column 5 puts the earliest invoice date first.
        DGV_NonRental.Sort(DGV_NonRental.Columns(5), System.ComponentModel.ListSortDirection.Ascending)
        DGV_NonRental.ClearSelection()
    End Sub
#End Region

#Region "Export file"
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        If ExportFile1.ShowDialog() = DialogResult.OK Then
            Dim FN As String = ExportFile1.FileName
            ' The extension is the text after the last dot, compared ignoring case. "a.b.CSV"
            ' gives "csv", while "docx" matches neither case and nothing is written.
            Dim aN() As String = FN.Split(".")
            Select Case aN(aN.Length - 1).ToLower()
                Case "doc"
                    CreateWordFile(ExportFile1.FileName)
                Case "csv"
                    CreateCSVfile(ExportFile1.FileName)
            End Select
        End If
    End Sub
    Private Sub CreateCSVfile(ByVal FileNameStr As String)
        Dim myFile As IO.StreamWriter = Nothing
        Try
            ' The file is opened with append off, so an existing file of that name is replaced,
            ' and it is written as UTF-8.
            myFile = New IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            Dim I As Integer
            Dim TempStr As String

            ' The layout is the title line, a blank line, a header line, then one line per grid
            ' row; every field, including the last, is followed by a comma.
            myFile.WriteLine(LblTitle.Text)
            TempStr = ""

            myFile.WriteLine("")

            ' Only the grid that RentalYN names is written, so the file matches the tab last
            ' filled or shown.
            If RentalYN Then
                For I = 0 To DGV_Rental.ColumnCount - 1
                    If DGV_Rental.Columns(I).Visible Then
                        TempStr = TempStr & DGV_Rental.Columns(I).HeaderText & ","
                    End If
                Next
                myFile.WriteLine(TempStr)
                For I = 0 To DGV_Rental.Rows.Count - 1
                    TempStr = ""

                    For J As Integer = 0 To DGV_Rental.ColumnCount - 1
                        If DGV_Rental.Columns(J).Visible Then
                            If DGV_Rental.Rows(I).Cells(J).ValueType Is GetType(System.Decimal) Then
                                ' Commas are removed from the currency text so that a thousands
                                ' separator does not split one value into two CSV fields.
                                TempStr = TempStr & CheckNegativeWithCurrence(DGV_Rental.Rows(I).Cells(J).Value).Replace(",", "") & ","
                            ElseIf DGV_Rental.Rows(I).Cells(J).ValueType Is GetType(System.DateTime) Then
                                TempStr = TempStr & Format(DGV_Rental.Rows(I).Cells(J).Value, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString) & ","
                            ElseIf J = 2 AndAlso DGV_Rental.Rows(I).Cells(J).Value <> "----------" Then
                                TempStr = TempStr & CheckNegativeWithCurrence(DGV_Rental.Rows(I).Cells(J).Value).Replace(",", "") & ","
                            Else
                                ' Text with a comma is quoted, so the tag in column 3 stays one
                                ' field.
                                TempStr = TempStr & CsvField(DGV_Rental.Rows(I).Cells(J).Value & "") & ","
                            End If
                        End If
                    Next
                    myFile.WriteLine(TempStr)
                Next
            Else
                For I = 0 To DGV_NonRental.ColumnCount - 1
                    If DGV_NonRental.Columns(I).Visible Then
                        TempStr = TempStr & DGV_NonRental.Columns(I).HeaderText & ","
                    End If
                Next
                myFile.WriteLine(TempStr)
                For I = 0 To DGV_NonRental.Rows.Count - 1
                    TempStr = ""

                    For J As Integer = 0 To DGV_NonRental.ColumnCount - 1
                        If DGV_NonRental.Columns(J).Visible Then
                            If DGV_NonRental.Rows(I).Cells(J).ValueType Is GetType(System.Decimal) Then
                                TempStr = TempStr & CheckNegativeWithCurrence(DGV_NonRental.Rows(I).Cells(J).Value).Replace(",", "") & ","
                            ElseIf DGV_NonRental.Rows(I).Cells(J).ValueType Is GetType(System.DateTime) Then
                                TempStr = TempStr & Format(DGV_NonRental.Rows(I).Cells(J).Value, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString) & ","
                            Else
                                ' This grid has no index branch, so its amount in column 4 is
                                ' written as stored; text with a comma is quoted.
                                TempStr = TempStr & IIf(J = 4, DGV_NonRental.Rows(I).Cells(J).Value, CsvField(DGV_NonRental.Rows(I).Cells(J).Value & "")) & ","
                            End If
                        End If
                    Next
                    myFile.WriteLine(TempStr)
                Next
            End If
            ' The writer is closed here before the success message, and again in Finally, so a
            ' failure partway through still releases the file.
            myFile.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")

        Catch myError As Exception
            ' Any failure, such as a file that cannot be opened, shows a message with this
            ' routine's code instead of the success note.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "DGC_Cr_SCV" & vbCrLf & myError.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If myFile IsNot Nothing Then myFile.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the title and, like the CSV file, the grid RentalYN names, as it shows on screen.
    ''' </summary>
    Private Sub CreateWordFile(ByVal FileNameStr As String)
        ' The page is assembled from DocHead, the title as an h3 heading and the HTML of the
        ' current grid, then closed with the body and html end tags.
        WriteDocFile(FileNameStr, Function() DocHead & "<h3>" & LblTitle.Text & "</h3>" & GridHTML(If(RentalYN, DGV_Rental, DGV_NonRental)) & "</body></html>", "DGC_Cr_DOC")
    End Sub

#End Region

#Region "print"

    Private Sub ButPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrint.Click
        Try
            ' The preview shows mDoc, whose PrintPage handler below draws every page.
            Dim PrintPopDlg As New PrintPreviewDialog

            PrintPopDlg.Height = 600
            PrintPopDlg.Width = 400
            PrintPopDlg.Text = My.Resources.FormTitle.String60
            PrintPopDlg.ShowIcon = False
            PrintPopDlg.StartPosition = FormStartPosition.CenterParent

            ' Pages are landscape for both preview and print.
            mDoc.DefaultPageSettings.Landscape = True
            PrintPopDlg.Document = mDoc

            ' A printer dialog appears only when the preview returns Yes, and its settings object
            ' is given to mDoc before the dialog is shown.
            If PrintPopDlg.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then
                Dim PrintDlg As New PrintDialog
                mDoc.PrinterSettings = PrintDlg.PrinterSettings
                PrintDlg.ShowDialog()
                PrintDlg.Dispose()
            End If
            PrintPopDlg.Dispose()

        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_Print_PD" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
    End Sub
    ''' <summary>
    ''' One print document is kept for the form's lifetime, and its PrintPage event draws the rows.
    ''' </summary>
    Dim WithEvents mDoc As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Counts pages within one print run for the footer and is reset to 0 after the last page.
    ''' </summary>
    Private PageNumber As Integer = 0

    ''' <summary>
    ''' Index of the next grid row to draw. It carries over between PrintPage calls so each page
    ''' resumes where the previous one stopped, and it is reset to 0 after the last page.
    ''' </summary>
    Private PrintRowIndex As Integer
    Private Sub mdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
        Dim g As Graphics = e.Graphics
        Dim R As Rectangle = e.MarginBounds
        Dim X As Single = R.Left
        Dim Y As Single = R.Top
        ' LineLimit keeps only whole lines of text inside a cell's box, which the wrap loop below
        ' relies on when it counts the characters that fit.
        Dim sDrawString As StringFormat = New StringFormat(StringFormatFlags.LineLimit)
        Dim I2 As Integer = 0
        Dim TempStr As String = ""
        Dim CellSize As SizeF

        Dim TempFont As New Font("Arial", 16, FontStyle.Bold)
        Dim SizeF1 As SizeF
        SizeF1 = g.MeasureString(LblTitle.Text, TempFont)
        ' The title is centred over the margin width and repeated at the top of every page.
        X = R.Left + (R.Width - SizeF1.Width) / 2
        g.DrawString(LblTitle.Text, TempFont, Brushes.Black, X, Y)

        X = R.Left
        Y = Y + TempFont.GetHeight(e.Graphics) + 5

        TempFont = New Font("Arial", 9, FontStyle.Regular)
        ' Header band: a silver box one line plus 5 units high across the margin width, with the
        ' visible column names drawn left to right.
        g.FillRectangle(Brushes.Silver, X, Y, R.Width, TempFont.GetHeight(e.Graphics) + 5)
        g.DrawRectangle(Pens.Black, X, Y, R.Width, TempFont.GetHeight(e.Graphics) + 5)
        Y = Y + 2
        Dim HeaderGrid As DataGridView = If(RentalYN, DGV_Rental, DGV_NonRental)
        Dim L As Integer
        For L = 0 To HeaderGrid.ColumnCount - 1
            If HeaderGrid.Columns(L).Visible Then
                g.DrawString(HeaderGrid.Columns(L).HeaderText, TempFont, Brushes.Black, X, Y)
                ' Column widths are scaled by 900 over the grid's width, so a 150-wide column in a
                ' 600-wide grid takes 225 units on paper.
                X = X + HeaderGrid.Columns(L).Width * (900 / HeaderGrid.Width)
            End If
        Next

        X = R.Left
        Y = Y + TempFont.GetHeight(e.Graphics) + 5

        Dim index As Integer
        Dim I3 As Integer
        Dim I4 As Integer

        If RentalYN Then
            If DGV_Rental.Rows.Count > 0 Then
                ' Rows are drawn from PrintRowIndex until the grid runs out or the page fills.
                Do While PrintRowIndex < DGV_Rental.Rows.Count

                    TempFont = New Font("Arial", 9, FontStyle.Regular)
                    ' The row's line count starts at one and only grows as its cells need more
                    ' lines to wrap.
                    I2 = 1
                    For index = 0 To DGV_Rental.ColumnCount - 1
                        If DGV_Rental.Columns(index).Visible Then
                            ' Each cell is measured in a box of its scaled width and I2 lines.
                            ' While fewer characters fit than the text holds, I2 grows by one line
                            ' and the cell is measured again.
                            Do
                                If DGV_Rental.Rows(PrintRowIndex).Cells(index).ValueType Is GetType(System.Decimal) Then
                                    TempStr = CheckNegativeWithCurrence(DGV_Rental.Rows(PrintRowIndex).Cells(index).Value)
                                ElseIf DGV_Rental.Rows(PrintRowIndex).Cells(index).ValueType Is GetType(System.DateTime) Then
                                    TempStr = Format(DGV_Rental.Rows(PrintRowIndex).Cells(index).Value, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)
                                ElseIf index = 2 AndAlso DGV_Rental.Rows(PrintRowIndex).Cells(index).Value <> "----------" Then
                                    TempStr = CheckNegativeWithCurrence(DGV_Rental.Rows(PrintRowIndex).Cells(index).Value)
                                ElseIf (ActiveFormName = "AvailableProperty" Or ActiveFormName = "AvailableTenant") AndAlso index = 2 Then
                                    Dim TempValues As String = DGV_Rental.Rows(PrintRowIndex).Cells(index).Value.ToString
                                    Dim WorkingStr() As String = TempValues.Split("/")
                                    TempStr = CStr(IIf(WorkingStr.Length >= 2, CheckNegativeWithCurrence(WorkingStr(0)) & "/" & WorkingStr(1), DGV_Rental.Rows(PrintRowIndex).Cells(index).Value))

                                Else
                                    TempStr = CStr(DGV_Rental.Rows(PrintRowIndex).Cells(index).Value)
                                End If
                                CellSize = New SizeF(CSng(DGV_Rental.Columns(index).Width * (900 / DGV_Rental.Width)), CSng(TempFont.GetHeight(e.Graphics) * I2))
                                g.MeasureString(TempStr, TempFont, CellSize, sDrawString, I3, I4)
                                If I3 < TempStr.Length Then
                                    I2 = I2 + 1
                                End If
                            Loop While I3 < TempStr.Length

                            g.DrawString(TempStr, TempFont, Brushes.Black, New RectangleF(X, Y, CellSize.Width, CellSize.Height), sDrawString)
                            X = X + DGV_Rental.Columns(index).Width * (900 / DGV_Rental.Width)
                        End If
                    Next

                    ' move to new line
                    PrintRowIndex = PrintRowIndex + 1
                    X = R.Left
                    Y = Y + CellSize.Height
                    ' Once Y is within one line of the bottom margin, the page stops, and the
                    ' remaining rows wait for the next PrintPage call.
                    If Y >= R.Bottom - TempFont.GetHeight(e.Graphics) Then
                        Exit Do
                    End If
                Loop
            End If

        Else
            If DGV_NonRental.Rows.Count > 0 Then
                Do While PrintRowIndex < DGV_NonRental.Rows.Count

                    TempFont = New Font("Arial", 9, FontStyle.Regular)
                    I2 = 1
                    For index = 0 To DGV_NonRental.ColumnCount - 1
                        If DGV_NonRental.Columns(index).Visible Then
                            Do
                                If DGV_NonRental.Rows(PrintRowIndex).Cells(index).ValueType Is GetType(System.Decimal) Then
                                    TempStr = CheckNegativeWithCurrence(DGV_NonRental.Rows(PrintRowIndex).Cells(index).Value)
                                ElseIf DGV_NonRental.Rows(PrintRowIndex).Cells(index).ValueType Is GetType(System.DateTime) Then
                                    TempStr = Format(DGV_NonRental.Rows(PrintRowIndex).Cells(index).Value, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)
                                ElseIf (ActiveFormName = "AvailableProperty" Or ActiveFormName = "AvailableTenant") AndAlso index = 2 Then
                                    Dim TempValues As String = DGV_NonRental.Rows(PrintRowIndex).Cells(index).Value.ToString
                                    Dim WorkingStr() As String = TempValues.Split("/")
                                    TempStr = CStr(IIf(WorkingStr.Length >= 2, CheckNegativeWithCurrence(WorkingStr(0)) & "/" & WorkingStr(1), DGV_NonRental.Rows(PrintRowIndex).Cells(index).Value))
                                Else
                                    TempStr = CStr(DGV_NonRental.Rows(PrintRowIndex).Cells(index).Value)
                                End If
                                CellSize = New SizeF(CSng(DGV_NonRental.Columns(index).Width * (900 / DGV_NonRental.Width)), CSng(TempFont.GetHeight(e.Graphics) * I2))
                                g.MeasureString(TempStr, TempFont, CellSize, sDrawString, I3, I4)
                                If I3 < TempStr.Length Then
                                    I2 = I2 + 1
                                End If
                            Loop While I3 < TempStr.Length
                            g.DrawString(TempStr, TempFont, Brushes.Black, New RectangleF(X, Y, CellSize.Width, CellSize.Height), sDrawString)
                            X = X + DGV_NonRental.Columns(index).Width * (900 / DGV_NonRental.Width)
                        End If
                    Next

                    ' move to new line
                    PrintRowIndex = PrintRowIndex + 1
                    X = R.Left
                    Y = Y + CellSize.Height
                    If Y >= R.Bottom - TempFont.GetHeight(e.Graphics) Then
                        Exit Do
                    End If
                Loop
            End If

        End If
        ' A page that stopped at the bottom gets a footer with its page number and a further
        ' resource text, and asks for another page.
        If Y >= R.Bottom - TempFont.GetHeight(e.Graphics) Then

            PageNumber = PageNumber + 1
            TempFont = New Font("Arial", 9, FontStyle.Regular)
            X = R.Left + (R.Width - g.MeasureString(My.Resources.FormTitle.String61 & PageNumber.ToString, TempFont).Width) / 2
            ' The footer sits 50 units below the bottom margin, centred on the page-number text.
            Y = R.Bottom + 50
            g.DrawString(My.Resources.FormTitle.String61 & PageNumber.ToString & My.Resources.FormTitle.String32, TempFont, Brushes.Black, X, Y)
            e.HasMorePages = True

        Else
            ' The last page gets a plain page-number footer. PageNumber and PrintRowIndex are
            ' reset so the next preview or print starts again from row 0.
            PageNumber = PageNumber + 1
            TempFont = New Font("Arial", 9, FontStyle.Regular)
            X = R.Left + (R.Width - g.MeasureString(My.Resources.FormTitle.String61 & PageNumber.ToString, TempFont).Width) / 2
            Y = R.Bottom + 50
            g.DrawString(My.Resources.FormTitle.String61 & PageNumber.ToString, TempFont, Brushes.Black, X, Y)
            e.HasMorePages = False
            PageNumber = 0
            PrintRowIndex = 0
        End If
        g = Nothing
    End Sub

#End Region

    Private Sub DGV_NonRental_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_NonRental.CellDoubleClick
        ' Opens Received for the selected template with an empty update id. The grid is refilled
        ' after the modal form closes, so the list shows the data as it now stands.
        If DGV_NonRental.SelectedRows.Count > 0 Then

            Received.UpdateId = ""
            ' Column 6 holds the template id set by FillinCell_RepeatInvoice.
            Received.TemplateId = DGV_NonRental.SelectedRows(0).Cells(6).Value
            Received.ButLast.Enabled = True
            Received.ButNext.Enabled = True
            Received.ShowDialog()

            FillinCell_RepeatInvoice()
        End If
    End Sub

    Private Sub DGV_Rental_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Rental.CellDoubleClick
        If DGV_Rental.SelectedRows.Count > 0 Then

            ' Rows tagged NA are leases with rent still outstanding, and they only show the
            ' outstanding message.
            If DGV_Rental.SelectedRows(0).Cells(3).Value <> "NA" Then

                Received.UpdateId = ""
                ' The comma-separated tag of lease, house, tenant, period and rent is passed to
                ' Received as its InfoInhiry value.
                Received.InfoInhiry = DGV_Rental.SelectedRows(0).Cells(3).Value
                Received.ButLast.Enabled = True
                Received.ButNext.Enabled = True
                Received.ShowDialog()

                ' Refilling after the modal form closes shows the rental grid as the data now
                ' stands and marks it as the current grid.
                FillinCell_AutoInvoice()
            Else
                MsgBox(My.Resources.FormTitle.StringOutstand, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the repeat-invoice templates of the chosen rows. Due rents come from the leases, so
    ''' only the template list has this menu.
    ''' </summary>
    Private Sub ContextDeleteMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextDeleteMenuItem.Click
        If DGV_NonRental.SelectedRows.Count > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ' Each selected row's template id from column 6 is passed to
                ' Setting_Template.DeleteAutoRepeat, and the grid is rebuilt once after all
                ' deletions.
                For Each TemplateRow As DataGridViewRow In DGV_NonRental.SelectedRows
                    Setting_Template.DeleteAutoRepeat(TemplateRow.Cells(6).Value)
                Next
                FillinCell_RepeatInvoice()
            End If
        Else
            ' With no row selected, only a message is shown and nothing is deleted.
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub DGV_NonRental_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGV_NonRental.CellMouseDown
        ' A right-click outside the selection chooses the row under the mouse, so the menu's
        ' Delete acts on the row it was opened on.
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso Not DGV_NonRental.Rows(e.RowIndex).Selected Then
            DGV_NonRental.ClearSelection()
            DGV_NonRental.Rows(e.RowIndex).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Clears selections; nothing is refilled, and RentalYN names the grid of the tab shown.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        DGV_NonRental.ClearSelection()
        DGV_Rental.ClearSelection()
        RentalYN = TabControl1.SelectedTab Is TabRental
    End Sub
End Class
