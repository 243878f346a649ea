' Draws a room-occupancy grid for one month (one column per day) or for twelve months starting at
' a chosen month, using the in-memory tables H (houses), R (rooms), HR (rentals) and T (tenants)
' from the shared TheDataSet. FillinDataGrid clears the columns and calls a day or month builder,
' and both builders run in two passes. The first adds a row per house followed by its rooms and
' stores the house or room id in the header cell's Tag. The second marks each covered cell with
' "HR_Id;" entries that CellPainting and OpenRentalDetail later read back. Changing the year,
' month or display mode, the legend colours, or a rental through the detail dialogs all end in a
' refill.
Imports System.Data.OleDb

Public Class RentalSituation
    Dim themonth As Integer = 0
    ''' <summary>
    ''' Rental ids handed to MessageViewRentalDetail when a cell holds several rentals;
    ''' OpenRentalDetail resets it to one element, so slot 0 is never filled and the ids start at
    ''' index 1.
    ''' </summary>
    Dim HRArr(0) As String

    Private Sub RentalSituation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-------COLOR----------------
        LblClosed.BackColor = Color.FromArgb(CInt(TheDataSet.Tables("S").Rows(0).Item("Colour1")))
        ' Each of the four legend labels takes its colour from row 0 of table S; the grid builders
        ' later copy these label colours into rows and cells, so the labels must be coloured
        ' before the first fill.
        LblAvalible.BackColor = Color.FromArgb(CInt(TheDataSet.Tables("S").Rows(0).Item("Colour2")))
        LblRental.BackColor = Color.FromArgb(CInt(TheDataSet.Tables("S").Rows(0).Item("Colour3")))
        LblRentalDouble.BackColor = Color.FromArgb(CInt(TheDataSet.Tables("S").Rows(0).Item("Colour4")))
        '----------------------------
        NumYear.Value = Now.Year
        ' Setting the month index raises CombMonth_SelectedIndexChanged and so fills the grid;
        ' NumYear is set first so that fill uses the current year, and CombDisplay has no items
        ' yet, so this first fill is in day mode.
        CombMonth.SelectedIndex = Now.Month - 1
        CombDisplay.Items.Add(My.Resources.FormTitle.StrDay)
        CombDisplay.Items.Add(My.Resources.FormTitle.StrMonth)
        ' Selecting the first display mode raises CombDisplay_SelectedIndexChanged, which rebuilds
        ' the grid a second time in day mode.
        CombDisplay.SelectedIndex = 0

    End Sub


    Private Sub CombMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombMonth.SelectedIndexChanged

        FillinDataGrid()
    End Sub

    ''' <summary>
    ''' Single entry point for rebuilding the grid, called by the navigation, year, mode and colour
    ''' handlers and after the detail dialogs close; index 1 of CombDisplay means the month view and
    ''' anything else, including -1, means the day view.
    ''' </summary>
    Public Sub FillinDataGrid()
        DataGridView1.Columns.Clear()
        If CombDisplay.SelectedIndex = 1 Then
            FillinDataGrid_Month()
        Else
            FillinDataGrid_Day()
        End If

    End Sub

    ''' <summary>
    ''' Builds the day view, with one 30-pixel column per day of the selected month and year, then
    ''' rows for houses and rooms, then rental marks on each day a rental covers.
    ''' </summary>
    Private Sub FillinDataGrid_Day()

        '增加列
        If CombMonth.SelectedIndex <> -1 Then

            ' With no month selected no columns are added, so the rows below are created without
            ' any day cells.
            For t = 1 To DateTime.DaysInMonth(CInt(NumYear.Value), CombMonth.SelectedIndex + 1)

                DataGridView1.Columns.Add("Column" & t.ToString, t.ToString)

                DataGridView1.Columns(t - 1).Width = 30
            Next
        End If
        '----------------------------

        '增加行
        DataGridView1.Rows.Clear()
        Dim HViews As New DataView(TheDataSet.Tables("H"))
        ' Open houses (House_CloseYN false) sort ahead of closed ones, and each group is ordered
        ' by House_Order.
        HViews.Sort = "House_CloseYN, House_Order"
        If HViews.Count > 0 Then
            Dim RViews As New DataView(TheDataSet.Tables("R"))

            For i = 0 To HViews.Count - 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Value = HViews.Item(i).Item("House_Name").ToString
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Style.ForeColor = Color.FromArgb(CInt(HViews.Item(i).Item("House_Colour")))
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Style.Font = New Font("Arial", 10)


                ' A closed house gets an empty header Tag, so the rental pass skips its row, and
                ' every cell gets the closed background plus the closed message as a tooltip.
                If CBool(HViews.Item(i).Item("House_CloseYN")) Then
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Tag = ""
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = LblClosed.BackColor

                    For t = 0 To DataGridView1.Columns.Count - 1
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(t).ToolTipText = vbCrLf & My.Resources.MsgBoxGeneral.String10
                    Next

                Else


                    ' For an open house the header Tag holds House_Id, which the second pass uses
                    ' to filter HR; every cell starts with the "available" text and the default
                    ' rent with its unit.
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Tag = HViews.Item(i).Item("House_Id").ToString
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = LblAvalible.BackColor

                    For t = 0 To DataGridView1.Columns.Count - 1
                        With DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(t)
                            .ToolTipText = LblAvalibleText.Text _
                                     & vbCrLf & FormatNumber(CDec(HViews.Item(i).Item("House_DefaultRental")), DecimalsInt) _
                                     & " / " & UnitSimpleStr2(CInt(HViews.Item(i).Item("House_DefaultRentalUnit")))

                        End With
                    Next

                End If

                ' The one room view is re-filtered for each house; ids are quoted because the
                ' filter compares them as strings. Room rows follow their house, indented by five
                ' spaces and drawn in the house colour.
                RViews.RowFilter = "House_Id=" & CStr("'" & HViews.Item(i).Item("House_Id").ToString & "'")
                RViews.Sort = "Room_Order"
                If RViews.Count > 0 Then
                    For k = 0 To RViews.Count - 1

                        DataGridView1.Rows.Add()
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Value = ("     " & RViews.Item(k).Item("Room_Name").ToString)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Style.ForeColor = Color.FromArgb(CInt(HViews.Item(i).Item("House_Colour")))

                        ' Rooms follow the same closed/available rule as houses, but an open
                        ' room's header Tag holds Room_Id.
                        If CBool(RViews.Item(k).Item("Room_CloseYN")) Then
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Tag = ""
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = LblClosed.BackColor
                            For t = 0 To DataGridView1.Columns.Count - 1
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(t).ToolTipText = vbCrLf & My.Resources.MsgBoxGeneral.String10
                            Next
                        Else
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Tag = RViews.Item(k).Item("Room_Id").ToString
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = LblAvalible.BackColor
                            For t = 0 To DataGridView1.Columns.Count - 1
                                With DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(t)
                                    .ToolTipText = LblAvalibleText.Text _
                                             & vbCrLf & FormatNumber(CDec(RViews.Item(k).Item("Room_DefaultRental")), DecimalsInt) _
                                             & " / " & UnitSimpleStr2(CInt(RViews.Item(k).Item("Room_DefaultRentalUnit")))

                                End With
                            Next
                        End If
                    Next
                End If

            Next

            RViews.Dispose()

        End If

        HViews.Dispose()






        ' Second pass: for each open row, HR entries whose House_Id equals the row's Tag are
        ' mapped onto day columns.
        If DataGridView1.Rows.Count > 0 Then


            Dim HRViews As New DataView(TheDataSet.Tables("HR"))
            Dim CompanyView As New DataView(TheDataSet.Tables("T"))
            ' View.Find needs the view sorted on the searched column, so the tenant view is sorted
            ' by Ten_Id before the lookups below.
            CompanyView.Sort = "Ten_Id"
            Dim CompanyIndex As Integer = -1

            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).HeaderCell.Tag <> "" Then
                    ''filter the data view for house / rooms
                    HRViews.RowFilter = ("House_Id=" & CStr("'" & DataGridView1.Rows(i).HeaderCell.Tag & "'"))
                    If HRViews.Count > 0 Then
                        For k = 0 To HRViews.Count - 1
                            ' Despite its name this holds the first day the rental covers in the
                            ' shown month. A start in an earlier month or year gives day 1, a
                            ' start within the month gives its own day, and 32 marks a start after
                            ' the month.
                            Dim StartMonth As Integer

                            If CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_Date")))).Year < NumYear.Value Then
                                StartMonth = 1
                            ElseIf CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_Date")))).Year = NumYear.Value Then
                                If CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_Date")))).Month < CombMonth.SelectedIndex + 1 Then

                                    StartMonth = 1
                                ElseIf CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_Date")))).Month = CombMonth.SelectedIndex + 1 Then
                                    StartMonth = CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_Date")))).Day
                                Else
                                    StartMonth = 32
                                End If
                            Else
                                StartMonth = 32
                            End If


                            Dim EndMonth As Integer
                            ' An empty stop date means an open-ended rental running to the month's
                            ' last day.
                            If HRViews.Item(k).Item("HR_StopDate").ToString = "" Then
                                EndMonth = DataGridView1.Columns.Count
                            Else
                                If CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_StopDate")))).Year < NumYear.Value Then
                                    ' EndMonth 0 marks a rental that ended before the shown month;
                                    ' a stop in a later month or year runs to the last column.
                                    EndMonth = 0
                                ElseIf CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_StopDate")))).Year = NumYear.Value Then
                                    If CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_StopDate")))).Month < CombMonth.SelectedIndex + 1 Then
                                        EndMonth = 0
                                    ElseIf CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_StopDate")))).Month = CombMonth.SelectedIndex + 1 Then
                                        EndMonth = CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_StopDate")))).Day
                                    Else
                                        EndMonth = DataGridView1.Columns.Count
                                    End If
                                Else
                                    EndMonth = DataGridView1.Columns.Count
                                End If
                            End If

                            ' Example: HR_Date 15 March, no stop date, March shown with 31
                            ' columns, gives StartMonth 15 and EndMonth 31, so zero-based cells 14
                            ' to 30 are marked. Either sentinel, or a start after the end, marks
                            ' nothing.
                            If StartMonth <= EndMonth AndAlso StartMonth <> 32 AndAlso EndMonth <> 0 Then
                                For re = StartMonth - 1 To EndMonth - 1
                                    ' A rental whose Ten_Id has no match in T leaves the cell
                                    ' untouched.
                                    CompanyIndex = CompanyView.Find(HRViews.Item(k).Item("Ten_Id"))
                                    If CompanyIndex >= 0 Then
                                        ' A cell already holding rental ids gets this id and
                                        ' tenant line appended, giving the "a;b;" form that counts
                                        ' as overlapping. The first rental instead replaces the
                                        ' "available" tooltip.
                                        If Not DataGridView1.Rows(i).Cells(re).Tag Is Nothing Then
                                            DataGridView1.Rows(i).Cells(re).Tag &= HRViews.Item(k).Item("HR_Id") & ";"
                                            DataGridView1.Rows(i).Cells(re).ToolTipText &= CompanyView.Item(CompanyIndex).Item("Ten_Company") & vbCrLf _
                                            & FormatNumber(CDec(HRViews.Item(k).Item("HR_Rental")), DecimalsInt) & " / " & UnitSimpleStr2(CInt(HRViews.Item(k).Item("HR_RentalUnit"))) _
                                             & vbCrLf

                                        Else
                                            DataGridView1.Rows(i).Cells(re).Tag = HRViews.Item(k).Item("HR_Id") & ";"
                                            DataGridView1.Rows(i).Cells(re).ToolTipText = CompanyView.Item(CompanyIndex).Item("Ten_Company") & vbCrLf _
                                        & FormatNumber(CDec(HRViews.Item(k).Item("HR_Rental")), DecimalsInt) & " / " & UnitSimpleStr2(CInt(HRViews.Item(k).Item("HR_RentalUnit"))) _
                                         & vbCrLf

                                        End If
                                    End If
                                Next

                            End If

                        Next

                    End If
                End If


            Next

            HRViews.Dispose()
            CompanyView.Dispose()
        End If

        ' Keeps the title label aligned with the row header column.
        lblTitle.Width = DataGridView1.RowHeadersWidth - 5
    End Sub

    ''' <summary>
    ''' Builds the month view, with twelve 70-pixel columns starting at the selected month and rows
    ''' built exactly as in the day view. Rentals are mapped onto month columns through "yyyyMM"
    ''' strings.
    ''' </summary>
    Private Sub FillinDataGrid_Month()
        ' These current-year defaults are kept only when no month is selected; otherwise the
        ' window is recalculated from NumYear and CombMonth.
        Dim StartMonth As String = Now.Year.ToString & "01"
        Dim EndMonth As String = Now.Year.ToString & "12"
        ''months 

        If CombMonth.SelectedIndex <> -1 Then


            For i = 0 To 11
                ' Column i shows the month (selected index + i) mod 12 + 1; for April (index 3),
                ' column 9 is January and column 11 is March.
                DataGridView1.Columns.Add("Column" & i.ToString, MonthName(((CombMonth.SelectedIndex + i) Mod 12) + 1))
                DataGridView1.Columns(i).Width = 70
            Next

            StartMonth = NumYear.Value.ToString & Format((CombMonth.SelectedIndex + 1), "00")
            ' When January is chosen the window is January to December of one year. Otherwise it
            ' ends in the month before the chosen one in the next year: April 2024 gives
            ' StartMonth "202404" and EndMonth "202503", since (3 + 12) mod 12 is 3.
            If CombMonth.SelectedIndex = 0 Then
                EndMonth = NumYear.Value.ToString & "12"
            Else
                EndMonth = NumYear.Value + 1 & Format(((CombMonth.SelectedIndex + 12) Mod 12), "00")
            End If
        End If
        DataGridView1.Rows.Clear()
        '增加行

        Dim HViews As New DataView(TheDataSet.Tables("H"))
        HViews.Sort = "House_CloseYN, House_Order"
        If HViews.Count > 0 Then
            Dim RViews As New DataView(TheDataSet.Tables("R"))

            For i = 0 To HViews.Count - 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Value = HViews.Item(i).Item("House_Name").ToString
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Style.ForeColor = Color.FromArgb(CInt(HViews.Item(i).Item("House_Colour")))
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Style.Font = New Font("Arial", 10)


                If CBool(HViews.Item(i).Item("House_CloseYN")) Then
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Tag = ""
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = LblClosed.BackColor

                    For t = 0 To DataGridView1.Columns.Count - 1
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(t).ToolTipText = vbCrLf & My.Resources.MsgBoxGeneral.String10
                    Next

                Else


                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Tag = HViews.Item(i).Item("House_Id").ToString
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = LblAvalible.BackColor

                    For t = 0 To DataGridView1.Columns.Count - 1
                        With DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(t)
                            .ToolTipText = LblAvalibleText.Text _
                                     & vbCrLf & FormatNumber(CDec(HViews.Item(i).Item("House_DefaultRental")), DecimalsInt) _
                                     & " / " & UnitSimpleStr2(CInt(HViews.Item(i).Item("House_DefaultRentalUnit")))

                        End With
                    Next

                End If

                RViews.RowFilter = ("House_Id=" & CStr("'" & HViews.Item(i).Item("House_Id").ToString & "'"))
                RViews.Sort = "Room_Order"
                If RViews.Count > 0 Then
                    For k = 0 To RViews.Count - 1

                        DataGridView1.Rows.Add()
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Value = ("     " & RViews.Item(k).Item("Room_Name").ToString)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Style.ForeColor = Color.FromArgb(CInt(HViews.Item(i).Item("House_Colour")))

                        If CBool(RViews.Item(k).Item("Room_CloseYN")) Then
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Tag = ""
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = LblClosed.BackColor
                            For t = 0 To DataGridView1.Columns.Count - 1
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(t).ToolTipText = vbCrLf & My.Resources.MsgBoxGeneral.String10
                            Next
                        Else
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).HeaderCell.Tag = RViews.Item(k).Item("Room_Id").ToString
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = LblAvalible.BackColor
                            For t = 0 To DataGridView1.Columns.Count - 1
                                With DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(t)
                                    .ToolTipText = LblAvalibleText.Text _
                                             & vbCrLf & FormatNumber(CDec(RViews.Item(k).Item("Room_DefaultRental")), DecimalsInt) _
                                             & " / " & UnitSimpleStr2(CInt(RViews.Item(k).Item("Room_DefaultRentalUnit")))

                                End With
                            Next
                        End If
                    Next
                End If

            Next

            RViews.Dispose()

        End If

        HViews.Dispose()


        If DataGridView1.Rows.Count > 0 Then


            Dim HRViews As New DataView(TheDataSet.Tables("HR"))
            Dim CompanyView As New DataView(TheDataSet.Tables("T"))
            CompanyView.Sort = "Ten_Id"
            Dim CompanyIndex As Integer = -1

            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).HeaderCell.Tag <> "" Then
                    ''filter the data view for house / rooms
                    HRViews.RowFilter = ("House_Id=" & CStr("'" & DataGridView1.Rows(i).HeaderCell.Tag & "'"))
                    If HRViews.Count > 0 Then
                        For k = 0 To HRViews.Count - 1
                            ' The start date is reduced to a six-digit "yyyyMM" string, so the
                            ' comparisons below work as plain string comparisons against
                            ' StartMonth and EndMonth.
                            Dim TempDate As String = CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_Date")))).Year.ToString & Format(CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_Date")))).Month, "00")

                            Dim FirstMonth As Integer
                            ' A start before the window gives the first column; FirstMonth 13
                            ' marks a start after the window.
                            If TempDate < StartMonth Then
                                FirstMonth = 1
                            ElseIf TempDate >= StartMonth And TempDate <= EndMonth Then
                                If CInt(TempDate.Substring(0, 4)) = NumYear.Value Then
                                    ' In the window's first year the column is the numeric
                                    ' difference: "202406" minus "202404" plus 1 gives 3, the June
                                    ' column.
                                    FirstMonth = CInt(TempDate) - CInt(StartMonth) + 1
                                Else
                                    ' In the next year the column counts on from the wrap: with
                                    ' April (index 3) chosen, February gives 12 - 3 + 2 = 11, the
                                    ' eleventh column.
                                    FirstMonth = 12 - CombMonth.SelectedIndex + CInt(TempDate.Substring(4, 2))
                                End If
                            Else
                                FirstMonth = 13
                            End If

                            Dim LastMonth As Integer
                            If HRViews.Item(k).Item("HR_StopDate").ToString = "" Then
                                ' An open-ended rental runs to the last of the twelve columns.
                                LastMonth = 12
                            Else
                                TempDate = CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_StopDate")))).Year.ToString & Format(CDate(TranslateDate(CStr(HRViews.Item(k).Item("HR_StopDate")))).Month, "00")

                                ' The stop date is mapped the same way; 0 marks a rental that
                                ' ended before the window, and a stop after the window gives
                                ' column 12.
                                If TempDate < StartMonth Then
                                    LastMonth = 0
                                ElseIf TempDate >= StartMonth And TempDate <= EndMonth Then
                                    If CInt(TempDate.Substring(0, 4)) = NumYear.Value Then
                                        LastMonth = CInt(TempDate) - CInt(StartMonth) + 1
                                    Else
                                        LastMonth = 12 - CombMonth.SelectedIndex + CInt(TempDate.Substring(4, 2))
                                    End If

                                Else
                                    LastMonth = 12
                                End If
                            End If

                            ' Cells FirstMonth-1 to LastMonth-1 are zero-based column indexes and
                            ' are marked as in the day view; either sentinel, or a start after the
                            ' stop, skips the rental.
                            If FirstMonth <= LastMonth AndAlso FirstMonth <> 13 AndAlso LastMonth <> 0 Then
                                For m = FirstMonth - 1 To LastMonth - 1
                                    CompanyIndex = CompanyView.Find(HRViews.Item(k).Item("Ten_Id"))
                                    If CompanyIndex >= 0 Then
                                        If Not DataGridView1.Rows(i).Cells(m).Tag Is Nothing Then
                                            DataGridView1.Rows(i).Cells(m).Tag &= HRViews.Item(k).Item("HR_Id") & ";"
                                            DataGridView1.Rows(i).Cells(m).ToolTipText &= CompanyView.Item(CompanyIndex).Item("Ten_Company") & vbCrLf _
                                            & FormatNumber(CDec(HRViews.Item(k).Item("HR_Rental")), DecimalsInt) & " / " & UnitSimpleStr2(CInt(HRViews.Item(k).Item("HR_RentalUnit"))) _
                                             & vbCrLf

                                        Else
                                            DataGridView1.Rows(i).Cells(m).Tag = HRViews.Item(k).Item("HR_Id") & ";"
                                            DataGridView1.Rows(i).Cells(m).ToolTipText = CompanyView.Item(CompanyIndex).Item("Ten_Company") & vbCrLf _
                                        & FormatNumber(CDec(HRViews.Item(k).Item("HR_Rental")), DecimalsInt) & " / " & UnitSimpleStr2(CInt(HRViews.Item(k).Item("HR_RentalUnit"))) _
                                         & vbCrLf

                                        End If
                                    End If
                                Next

                            End If

                        Next

                    End If
                End If


            Next

            HRViews.Dispose()
            CompanyView.Dispose()
        End If

        lblTitle.Width = DataGridView1.RowHeadersWidth - 5

    End Sub

    ''' <summary>
    ''' A double-click on a data cell selects it so OpenRentalDetail reads that cell's Tag; clicks
    ''' on headers (index -1) are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then

            Dim FloatPosition As New Point(e.ColumnIndex * DataGridView1.Columns(0).Width + DataGridView1.RowHeadersWidth + e.X, e.RowIndex * DataGridView1.RowTemplate.Height + DataGridView1.ColumnHeadersHeight + e.Y)

            DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True

            OpenRentalDetail()

        End If
    End Sub

    ''' <summary>
    ''' Colours cells as they paint, using the Tag built by the fill methods: "5;" splits into two
    ''' parts ("5" and an empty tail), meaning one rental, and any longer list means overlapping
    ''' rentals and gets the double-rental colour.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then
            If Not DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then

                Dim Temp As String = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString
                Dim HRArr() As String
                HRArr = Temp.Split(";")
                If HRArr.Length = 2 Then

                    e.CellStyle.BackColor = LblRental.BackColor
                Else

                    e.CellStyle.BackColor = LblRentalDouble.BackColor

                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shared by all four legend labels; the chosen colour goes onto the clicked label, then all
    ''' four colours are written back to S together so they stay in step with the values read at
    ''' load.
    ''' </summary>
    Private Sub LblClosed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblRentalDouble.Click, LblAvalible.Click, LblClosed.Click, LblRental.Click
        ColorDialog1.Color = sender.backcolor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sender.backcolor = ColorDialog1.Color
            ' The UPDATE has no WHERE clause, so every row of S gets the four colours.
            Dim SystemComm As New OleDbCommand("UPDATE [S]	SET [Colour1] = @Colour1,[Colour2] = @Colour2,[Colour3] = @Colour3, [Colour4] = @Colour4", strConn)
            SystemComm.Parameters.Add(New OleDbParameter("@Colour1", LblClosed.BackColor.ToArgb))
            SystemComm.Parameters.Add(New OleDbParameter("@Colour2", LblAvalible.BackColor.ToArgb))
            SystemComm.Parameters.Add(New OleDbParameter("@Colour3", LblRental.BackColor.ToArgb))
            SystemComm.Parameters.Add(New OleDbParameter("@Colour4", LblRentalDouble.BackColor.ToArgb))
            Try
                strConn.Open()
                SystemComm.ExecuteNonQuery()
                ' After the save, Getsystem is called and the grid is rebuilt so rows and cells
                ' pick up the new label colours; any failure shows a message, and the Finally
                ' block always closes the shared connection.
                Getsystem()
                FillinDataGrid()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "RS_LC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                SystemComm.Dispose()
                strConn.Close()
            End Try
        End If
    End Sub

    Private Sub LblPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblPre.Click

        goLastMonth()
    End Sub

    Private Sub LblNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblNext.Click
        goNextMonth()
    End Sub

    ''' <summary>
    ''' Stepping back from January moves to December of the previous year. Only the SelectedIndex
    ''' change fires the refill, so the year is changed first and the refill sees the new year.
    ''' </summary>
    Private Sub goLastMonth()
        If CombMonth.SelectedIndex - 1 < 0 Then
            NumYear.Value = NumYear.Value - 1
            CombMonth.SelectedIndex = 11
        Else
            CombMonth.SelectedIndex = CombMonth.SelectedIndex - 1
        End If
    End Sub

    ''' <summary>
    ''' Stepping forward from December moves to January of the next year, again changing the year
    ''' before the index so the refill triggered by the index uses it.
    ''' </summary>
    Private Sub goNextMonth()
        If CombMonth.SelectedIndex + 1 > 11 Then
            NumYear.Value = NumYear.Value + 1
            CombMonth.SelectedIndex = 0
        Else
            CombMonth.SelectedIndex = CombMonth.SelectedIndex + 1
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        ' Estimates the menu position inside the grid, taking every column as column 0's width and
        ' every row as the template height; the day and month builders give all their columns one
        ' width.
        Dim FloatPosition As New Point(e.ColumnIndex * DataGridView1.Columns(0).Width + DataGridView1.RowHeadersWidth + e.X, e.RowIndex * DataGridView1.RowTemplate.Height + DataGridView1.ColumnHeadersHeight + e.Y)

        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Right
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True

                    ' Right-clicking selects the cell, and the context menu appears only when that
                    ' cell's Tag is non-empty, so it never opens on cells with no rentals.
                    If DataGridView1.SelectedCells(0).Tag <> "" Then
                        Context.Show(sender, FloatPosition)

                    End If
            End Select

        Else

            ' A click on a header cell closes any open context menu.
            Context.Hide()

        End If
    End Sub

    Private Sub MenuItem_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit.Click
        OpenRentalDetail()
    End Sub

    ''' <summary>
    ''' Opens the editor for the rentals in the selected cell; a cell with no Tag does nothing and
    ''' skips the refill.
    ''' </summary>
    Private Sub OpenRentalDetail()
        If Not DataGridView1.SelectedCells(0).Tag Is Nothing Then
            Dim Temp As String = DataGridView1.SelectedCells(0).Tag.ToString
            Dim TagArr() As String
            TagArr = Temp.Split(";")
            ' Exactly one id (split gives the id and an empty tail) goes straight to Rental_Detail
            ' for editing.
            If TagArr.Length = 2 Then

                Rental_Detail.UpdateId = TagArr(0)

                Rental_Detail.ShowDialog()
            Else
                ' Several ids: each one found in HR whose tenant is found in T adds the tenant's
                ' company to the dialog's combo box. The id is appended to HRArr in the same step,
                ' so combo item n pairs with HRArr(n + 1).
                Dim HRView As New DataView(TheDataSet.Tables("HR"))
                HRView.Sort = "HR_Id"
                Dim HRIndex As Integer = -1
                Dim CompanyView As New DataView(TheDataSet.Tables("T"))
                CompanyView.Sort = "Ten_Id"
                Dim CompanyIndex As Integer = -1
                MessageViewRentalDetail.ComboBox1.Items.Clear()
                ReDim HRArr(0)
                For j = 0 To TagArr.Length - 1
                    HRIndex = HRView.Find(TagArr(j))
                    If HRIndex >= 0 Then
                        CompanyIndex = CompanyView.Find(HRView.Item(HRIndex).Item("Ten_Id"))
                        If CompanyIndex >= 0 Then
                            MessageViewRentalDetail.ComboBox1.Items.Add(CompanyView.Item(CompanyIndex).Item("Ten_Company"))
                            ReDim Preserve HRArr(HRArr.Length)
                            HRArr(HRArr.Length - 1) = TagArr(j)
                        End If
                    End If

                Next
                CompanyView.Dispose()

                ' The choice dialog opens only when at least one rental resolved to a company.
                If MessageViewRentalDetail.ComboBox1.Items.Count > 0 Then

                    MessageViewRentalDetail.Text = MDI_Main.EditMenu.Text & " " & My.Resources.FormTitle.String6
                    MessageViewRentalDetail.HRArr = HRArr

                    MessageViewRentalDetail.ShowDialog()
                End If

            End If
            ' After either dialog closes, the grid is rebuilt so edits made there are shown.
            Me.BringToFront()
            FillinDataGrid()
        End If

    End Sub

    Private Sub DataGridView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseClick
        ' A plain click anywhere on the grid closes the context menu.
        Context.Hide()
    End Sub


    Private Sub NumYear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumYear.Click


        ' The refill runs on a click of the year control, such as its arrow buttons.
        FillinDataGrid()
    End Sub

    Private Sub DataGridView1_RowHeadersWidthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.RowHeadersWidthChanged

        ' Keeps the row header at least 100 pixels wide; the reassignment raises this event again,
        ' but the check then fails, so it stops.
        If DataGridView1.RowHeadersWidth < 100 Then
            DataGridView1.RowHeadersWidth = 100
        End If
    End Sub

    Private Sub RentalSituation_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' On displays above 96 DPI the form font drops to 6.5 points, and the size check stops
        ' this from repeating on later paints.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                Me.Font = New Font(Me.Font.Name, 6.5)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching between the day and month views rebuilds the grid in the newly chosen mode.
    ''' </summary>
    Private Sub CombDisplay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CombDisplay.SelectedIndexChanged
        FillinDataGrid()
    End Sub
End Class
