Public Class Calender_Day
    ''' <summary>
    ''' CE_Id of each item shown in column 0, indexed by grid row. FindingDetail rebuilds it with
    ''' ReDim(0), so with no items it still has length 1 and holds one Nothing. The Up and Down
    ''' buttons reorder items through this array.
    ''' </summary>
    Private todayItemNumber() As String
    ''' <summary>
    ''' The column-1 (following day) counterpart of todayItemNumber. It is filled in the same row
    ''' order and read by the UpUp/DownNext handlers.
    ''' </summary>
    Private NextDayItemNumber() As String
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MDI_Main.ChangCalanderStyle(0)
    End Sub

    ''' <summary>
    ''' The grid is rebuilt for the new day, so the old selection no longer means anything. All
    ''' eight edit, delete and move buttons are switched off until CheckButton turns them back on
    ''' for a fresh selection.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ButEdit.Enabled = False
        ButDelete.Enabled = False
        ButUp.Enabled = False
        ButDown.Enabled = False
        ButEditNext.Enabled = False
        ButDeleteNext.Enabled = False
        ButUpNext.Enabled = False
        ButDownNext.Enabled = False
        FindingDetail()
    End Sub
    ''' <summary>
    ''' Colours each item cell from the colour stored in its Tag. Untagged or empty cells keep the
    ''' grid's default colour.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ' Header cells arrive with a row or column index of -1 and carry no Tag.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        If Not DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then
            If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString <> "" Then
                ' FindingDetail writes the Tag as "CE_Id;CE_Colour", so index 1 is a signed ARGB
                ' integer. For example, "12;-16776961" gives CInt -16776961 = &HFF0000FF, which is
                ' opaque blue.
                Dim TheString() As String = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString.Split(";")
                e.CellStyle.ForeColor = Color.FromArgb(CInt(TheString(1)))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid in two passes: column 0 for the picked day and column 1 for the day after.
    ''' Each pass filters the CE table to candidate rows, then expands repeating items to see
    ''' whether an occurrence falls on the lead-adjusted day. Row i holds the i-th item of each day,
    ''' so either cell of a row may be empty.
    ''' </summary>
    Public Sub FindingDetail()
        ' Both passes write into the same rows, so everything is cleared once, before the first
        ' pass.
        DataGridView1.Rows.Clear()

        ' The slashes are escaped so they stay literal instead of becoming the culture's date
        ' separator. This keeps the string in the same zero-padded form as CE_StartDay and
        ' CE_EndDay, so the filter can compare the strings directly.
        Dim TheDayString As String = Format(DateTimePicker1.Value, "yyyy\/MM\/dd")
        ' A "yyyy/MM/dd" setting is swapped for its escaped form for the same reason, so the label
        ' shows "/" whatever the culture. The weekday name is counted with Sunday as the first
        ' day.
        LblTheDay.Text = Format(DateTimePicker1.Value, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " - " & WeekdayName(Weekday(DateTimePicker1.Value, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.Sunday)
        ReDim todayItemNumber(0)
        Dim ItemNumber As Integer = 0
        Dim ThedataView As New DataView(TheDataSet.Tables("CE"))
        ' Three alternatives are allowed. A single-day item (CE_Number = 0) must start exactly on
        ' the day. A repeating item with an empty CE_EndDay is open-ended once started. A
        ' repeating item whose end is on or after the day must also have a sane start/end order.
        ' String comparisons are valid because the dates are zero-padded year-first.
        Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
            Case 0
                ' Rule 0 accepts an item whose start and end are the same day.
                ThedataView.RowFilter = "(CE_Number=0 and CE_StartDay='" & TheDayString & "') or (CE_Number<>0 and CE_StartDay<='" & TheDayString & "' and CE_EndDay='') or ((CE_Number<>0 and CE_StartDay<='" & TheDayString & "' and CE_EndDay>='" & TheDayString & "') and (CE_StartDay<=CE_EndDay))"
            Case 1
                ' Rule 1 demands a start strictly before the end. A repeating item with equal
                ' start and end never passes.
                ThedataView.RowFilter = "(CE_Number=0 and CE_StartDay='" & TheDayString & "') or (CE_Number<>0 and CE_StartDay<='" & TheDayString & "' and CE_EndDay='') or ((CE_Number<>0 and CE_StartDay<='" & TheDayString & "' and CE_EndDay>='" & TheDayString & "') and (CE_StartDay<CE_EndDay))"
        End Select

        ' The order the rows take here is the order the move buttons renumber, since they rewrite
        ' CE_Important from 1 upwards.
        ThedataView.Sort = "CE_Important"
        Dim startDay, Thetime As Date
        Dim TNumber As Integer = 0
        Dim nDay As String = ""
        ' Occurrences are matched against the day moved back by the reminder lead, Reminday in
        ' ReminUnit (0 days, 1 weeks, 2 months, 3 years, 4 half-years), as the month view does.
        Dim LeadDayString As String = Format(ReminderLeadBack(DateTimePicker1.Value.Date), "yyyy\/MM\/dd")
        If ThedataView.Count > 0 Then
            startDay = Today
            Thetime = Today
            TNumber = 0
            nDay = ""
            For i As Integer = 0 To ThedataView.Count - 1
                ' A single-day item already matched its exact start day in the filter, so it is
                ' shown without stepping.
                If CInt(ThedataView.Item(i).Item("CE_Number")) = 0 Then
                    DataGridView1.Rows.Add()
                    ' The title placeholders <%0%> and <%4%> are replaced with the ReminRental and
                    ' ReminContract settings values before display. The same replacement is used
                    ' for the confirmation text in CheckDeleteYN.
                    nDay = ThedataView.Item(i).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0).Item("ReminRental").ToString)
                    nDay = nDay.Replace("<%4%>", TheDataSet.Tables("S").Rows(0).Item("ReminContract").ToString)
                    ' The Tag carries the id for edit, delete and move, and the colour for
                    ' CellPainting.
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("SelectDay").Tag = ThedataView.Item(i).Item("CE_Id").ToString + ";" & ThedataView.Item(i).Item("CE_Colour")
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("SelectDay").Value = nDay + ControlChars.CrLf + ThedataView.Item(i).Item("CE_Detail").ToString
                    ' Array index and grid row grow together from 0, so todayItemNumber(k) is the
                    ' id in row k.
                    ReDim Preserve todayItemNumber(ItemNumber)
                    todayItemNumber(ItemNumber) = ThedataView.Item(i).Item("CE_Id").ToString
                    ItemNumber += 1
                Else
                    ' A repeating item is stepped forward from its start date in units of
                    ' CE_Number × CE_Unit.
                    startDay = TranslateDate(ThedataView.Item(i).Item("CE_StartDay").ToString)
                    TNumber = 0
                    ' TNumber starts at 0, so the first candidate is the start itself. Each
                    ' candidate is computed from the start rather than from the previous one, so
                    ' month clamping never accumulates. For example, with unit 1 and number 2 the
                    ' candidates are start, start+14, start+28 and so on. The loop stops at the
                    ' first candidate not before the lead day.
                    Do

                        Select Case CInt(ThedataView.Item(i).Item("CE_Unit"))
                            Case 0
                                Thetime = startDay.AddDays(CInt(ThedataView.Item(i).Item("CE_Number")) * TNumber)
                            Case 1
                                Thetime = startDay.AddDays(CInt(ThedataView.Item(i).Item("CE_Number")) * 7 * TNumber)
                            Case 2
                                Thetime = startDay.AddMonths(CInt(ThedataView.Item(i).Item("CE_Number")) * TNumber)
                            Case 3
                                Thetime = startDay.AddYears(CInt(ThedataView.Item(i).Item("CE_Number")) * TNumber)
                            Case 4
                                ' Unit 4 steps CE_Number half-years, that is six months each.
                                Thetime = startDay.AddMonths(CInt(ThedataView.Item(i).Item("CE_Number")) * 6 * TNumber)
                        End Select
                        TNumber += 1
                    Loop Until Format(Thetime, "yyyy\/MM\/dd") >= LeadDayString
                    Dim CheckYN As Boolean = True


                    ' Example: the lead day is start+28 for a fortnightly item. The loop stops at
                    ' TNumber 2 with an exact hit, so the item is shown. With a lead day of
                    ' start+27 it stops at start+28, which is later, so the item is hidden.
                    If Format(Thetime, "yyyy\/MM\/dd") = LeadDayString Then
                        Select Case CInt(ThedataView.Item(i).Item("CE_Unit"))
                            Case 2, 3, 4
                                ' AddMonths and AddYears clamp to the last valid day of the month.
                                ' A start on the 31st stepped into a 30-day month lands on the
                                ' 30th, where Day 30 ≠ 31. Such clamped dates are rejected rather
                                ' than shown.
                                If Thetime.Day = startDay.Day Then
                                    Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                                        Case 1
                                            ' Under rule 1 the end day itself is excluded, so an
                                            ' occurrence falling exactly on CE_EndDay is not
                                            ' shown.
                                            If Format(Thetime, "yyyy\/MM\/dd") = ThedataView.Item(i).Item("CE_EndDay").ToString Then
                                                CheckYN = False
                                            Else
                                                CheckYN = True
                                            End If
                                        Case Else
                                            CheckYN = True
                                    End Select


                                Else
                                    CheckYN = False
                                End If
                            ' Day and week units have no clamping, so an exact hit keeps CheckYN
                            ' True.
                            Case Else
                        End Select
                    Else
                        CheckYN = False
                    End If

                    ' This end-day exclusion covers every unit, including days and weeks, whenever
                    ' DateCountingRule is 1.
                    If CheckYN = True AndAlso TheDataSet.Tables("S").Rows(0).Item("DateCountingRule") = 1 Then
                        If Format(Thetime, "yyyy\/MM\/dd") = ThedataView.Item(i).Item("CE_EndDay").ToString Then
                            CheckYN = False
                        End If
                    End If
                    If CheckYN = True Then
                        DataGridView1.Rows.Add()
                        nDay = ThedataView.Item(i).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0).Item("ReminRental").ToString)
                        nDay = nDay.Replace("<%4%>", TheDataSet.Tables("S").Rows(0).Item("ReminContract").ToString)
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("SelectDay").Tag = ThedataView.Item(i).Item("CE_Id").ToString + ";" & ThedataView.Item(i).Item("CE_Colour")
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells("SelectDay").Value = nDay + ControlChars.CrLf + ThedataView.Item(i).Item("CE_Detail").ToString
                        ReDim Preserve todayItemNumber(ItemNumber)
                        todayItemNumber(ItemNumber) = ThedataView.Item(i).Item("CE_Id").ToString
                        ItemNumber += 1


                    End If
                End If

            Next
        End If
        ' The full picker value, time of day included, is compared with Today's midnight. The
        ' "(today)" suffix and blue colour appear only when the time part is zero, as it is after
        ' the form's Load.
        If DateTimePicker1.Value = Today Then
            LblTheDay.Text += "  (" + LblToday.Text + ")"
            LblTheDay.ForeColor = Color.Blue
        Else
            LblTheDay.ForeColor = Color.Black
        End If


        ' Second pass for the following day, writing into the NextDay column. The filter and the
        ' stepping are repeated with the new day string and its reminder lead.
        TheDayString = Format(DateTimePicker1.Value.AddDays(1), "yyyy\/MM\/dd")
        ' The next day gets its own lead-adjusted target, derived from the day after the picker
        ' value.
        LeadDayString = Format(ReminderLeadBack(DateTimePicker1.Value.AddDays(1).Date), "yyyy\/MM\/dd")
        LblTheNextDay.Text = Format(DateTimePicker1.Value.AddDays(1), IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & " - " & WeekdayName(Weekday(DateTimePicker1.Value.AddDays(1), FirstDayOfWeek.Sunday), False, FirstDayOfWeek.Sunday)
        ' The next-day id list restarts. ItemNumber now counts next-day items and also serves as
        ' the row they go into.
        ReDim NextDayItemNumber(0)
        ItemNumber = 0
        ' The same filter as the first pass, rebuilt with the next day's string.
        Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
            Case 0
                ThedataView.RowFilter = "(CE_Number=0 and CE_StartDay='" & TheDayString & "') or (CE_Number<>0 and CE_StartDay<='" & TheDayString & "' and CE_EndDay='') or ((CE_Number<>0 and CE_StartDay<='" & TheDayString & "' and CE_EndDay>='" & TheDayString & "') and (CE_StartDay<=CE_EndDay))"
            Case 1
                ThedataView.RowFilter = "(CE_Number=0 and CE_StartDay='" & TheDayString & "') or (CE_Number<>0 and CE_StartDay<='" & TheDayString & "' and CE_EndDay='') or ((CE_Number<>0 and CE_StartDay<='" & TheDayString & "' and CE_EndDay>='" & TheDayString & "') and (CE_StartDay<CE_EndDay))"
        End Select

        ThedataView.Sort = "CE_Important"
        If ThedataView.Count > 0 Then
            startDay = Today
            Thetime = Today
            TNumber = 0
            nDay = ""
            For i As Integer = 0 To ThedataView.Count - 1
                If CInt(ThedataView.Item(i).Item("CE_Number")) = 0 Then
                    ' Rows left by the first pass are reused. A row is added only when the next
                    ' day has more items than the picked day.
                    If ItemNumber >= DataGridView1.RowCount Then
                        DataGridView1.Rows.Add()
                    End If
                    nDay = ThedataView.Item(i).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0).Item("ReminRental").ToString)
                    nDay = nDay.Replace("<%4%>", TheDataSet.Tables("S").Rows(0).Item("ReminContract").ToString)
                    ' This writes into row ItemNumber rather than the last row, so the next-day
                    ' item sits beside the same-numbered picked-day item.
                    DataGridView1.Rows(ItemNumber).Cells("NextDay").Tag = ThedataView.Item(i).Item("CE_Id").ToString + ";" & ThedataView.Item(i).Item("CE_Colour")
                    DataGridView1.Rows(ItemNumber).Cells("NextDay").Value = nDay + ControlChars.CrLf + ThedataView.Item(i).Item("CE_Detail").ToString
                    ReDim Preserve NextDayItemNumber(ItemNumber)
                    NextDayItemNumber(ItemNumber) = ThedataView.Item(i).Item("CE_Id").ToString
                    ItemNumber += 1
                Else
                    startDay = TranslateDate(ThedataView.Item(i).Item("CE_StartDay").ToString)
                    TNumber = 0
                    Do

                        Select Case CInt(ThedataView.Item(i).Item("CE_Unit"))
                            Case 0
                                Thetime = startDay.AddDays(CInt(ThedataView.Item(i).Item("CE_Number")) * TNumber)
                            Case 1
                                Thetime = startDay.AddDays(CInt(ThedataView.Item(i).Item("CE_Number")) * 7 * TNumber)
                            Case 2
                                Thetime = startDay.AddMonths(CInt(ThedataView.Item(i).Item("CE_Number")) * TNumber)
                            Case 3
                                Thetime = startDay.AddYears(CInt(ThedataView.Item(i).Item("CE_Number")) * TNumber)
                            Case 4
                                Thetime = startDay.AddMonths(CInt(ThedataView.Item(i).Item("CE_Number")) * 6 * TNumber)
                        End Select
                        TNumber += 1
                    Loop Until Format(Thetime, "yyyy\/MM\/dd") >= LeadDayString
                    Dim CheckYN As Boolean = True


                    ' Same clamped-date rejection as the first pass. Here the rule-1 end-day check
                    ' is left wholly to the test that follows.
                    If Format(Thetime, "yyyy\/MM\/dd") = LeadDayString Then
                        Select Case CInt(ThedataView.Item(i).Item("CE_Unit"))
                            Case 2, 3, 4
                                If Thetime.Day = startDay.Day Then
                                    CheckYN = True

                                Else
                                    CheckYN = False
                                End If
                            Case Else
                        End Select
                    Else
                        CheckYN = False
                    End If

                    ' Under rule 1 an occurrence exactly on CE_EndDay is excluded.
                    If CheckYN = True AndAlso TheDataSet.Tables("S").Rows(0).Item("DateCountingRule") = 1 Then
                        If Format(Thetime, "yyyy\/MM\/dd") = ThedataView.Item(i).Item("CE_EndDay").ToString Then
                            CheckYN = False
                        End If
                    End If
                    If CheckYN = True Then
                        ' Same row reuse as for single-day items in this pass.
                        If ItemNumber >= DataGridView1.RowCount Then
                            DataGridView1.Rows.Add()
                        End If
                        nDay = ThedataView.Item(i).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0).Item("ReminRental").ToString)
                        nDay = nDay.Replace("<%4%>", TheDataSet.Tables("S").Rows(0).Item("ReminContract").ToString)
                        DataGridView1.Rows(ItemNumber).Cells("NextDay").Tag = ThedataView.Item(i).Item("CE_Id").ToString + ";" & ThedataView.Item(i).Item("CE_Colour")
                        DataGridView1.Rows(ItemNumber).Cells("NextDay").Value = nDay + ControlChars.CrLf + ThedataView.Item(i).Item("CE_Detail").ToString
                        ReDim Preserve NextDayItemNumber(ItemNumber)
                        NextDayItemNumber(ItemNumber) = ThedataView.Item(i).Item("CE_Id").ToString

                        ItemNumber += 1


                    End If
                End If

            Next
        End If
        ' Same "today" marking, applied to the following day.
        If DateTimePicker1.Value.AddDays(1) = Today Then
            LblTheNextDay.Text += "  (" + LblToday.Text + ")"
            LblTheNextDay.ForeColor = Color.Blue
        Else
            LblTheNextDay.ForeColor = Color.Black
        End If
    End Sub

    Private Sub Calender_Day_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The picker shows dates in the format chosen in the S settings row.
        DateTimePicker1.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString
        ' Setting the value raises ValueChanged when it differs from the current value. That
        ' handler disables the buttons and calls FindingDetail.
        DateTimePicker1.Value = Today
    End Sub

    Private Sub ButAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNew.Click
        ' The dialog receives the target day through its Tag, in the same escaped yyyy/MM/dd form
        ' as the stored dates.
        Add_CalenderDetail.Tag = Format(DateTimePicker1.Value, "yyyy\/MM\/dd")
        ' An empty UpdateId, unlike the edit paths, which pass the CE_Id taken from the cell Tag.
        Add_CalenderDetail.UpdateId = ""
        ' Tag and UpdateId are set before FindingDataRow and ShowDialog so the dialog reads them
        ' first. FindingDetail runs after the modal dialog closes, so the grid shows any change.
        Add_CalenderDetail.FindingDataRow()
        Add_CalenderDetail.ShowDialog()
        FindingDetail()
    End Sub

    Private Sub ButAddNewNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNewNext.Click
        ' Same as adding for the picked day, but targeting the following day.
        Add_CalenderDetail.Tag = Format(DateTimePicker1.Value.AddDays(1), "yyyy\/MM\/dd")
        Add_CalenderDetail.UpdateId = ""
        Add_CalenderDetail.FindingDataRow()
        Add_CalenderDetail.ShowDialog()
        FindingDetail()
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        Updatetheday()
    End Sub
    ''' <summary>
    ''' Edits the item in the selected column-0 cell. It is shared by the Edit button and a
    ''' double-click.
    ''' </summary>
    Private Sub Updatetheday()
        If DataGridView1.SelectedCells.Count > 0 Then
            ' Only a non-empty cell in column 0 qualifies. A Nothing cell value compares equal to
            ' "" in VB, so blank cells in reused rows are refused too.
            If DataGridView1.SelectedCells(0).ColumnIndex = 0 AndAlso DataGridView1.SelectedCells(0).Value <> "" Then
                Add_CalenderDetail.Tag = Format(DateTimePicker1.Value, "yyyy\/MM\/dd")
                ' The id is the first part of the "CE_Id;CE_Colour" Tag written by FindingDetail.
                Dim TheString() As String = DataGridView1.SelectedCells(0).Tag.ToString.Split(";")
                Add_CalenderDetail.UpdateId = TheString(0)
                Add_CalenderDetail.FindingDataRow()
                Add_CalenderDetail.ShowDialog()
                FindingDetail()
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String69, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End If
        Else
            ' With no selection at all, an informational message is shown instead of the critical
            ' one used for a wrong or empty cell.
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub ButEditNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEditNext.Click
        UpdateNextDay()
    End Sub

    ''' <summary>
    ''' Column-1 counterpart of Updatetheday. It passes the following day to the dialog.
    ''' </summary>
    Private Sub UpdateNextDay()
        If DataGridView1.SelectedCells.Count > 0 Then
            If DataGridView1.SelectedCells(0).ColumnIndex = 1 AndAlso DataGridView1.SelectedCells(0).Value <> "" Then
                Add_CalenderDetail.Tag = Format(DateTimePicker1.Value.AddDays(1), "yyyy\/MM\/dd")
                Dim TheString() As String = DataGridView1.SelectedCells(0).Tag.ToString.Split(";")
                Add_CalenderDetail.UpdateId = TheString(0)
                Add_CalenderDetail.FindingDataRow()
                Add_CalenderDetail.ShowDialog()
                FindingDetail()
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String69, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Deletes the item in the selected column-0 cell after the checks and confirmation in
    ''' CheckDeleteYN.
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        If DataGridView1.SelectedCells.Count > 0 Then
            If DataGridView1.SelectedCells(0).ColumnIndex = 0 AndAlso DataGridView1.SelectedCells(0).Value <> "" Then
                Dim TheString() As String = DataGridView1.SelectedCells(0).Tag.ToString.Split(";")
                CheckDeleteYN(TheString)
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String69, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Column-1 counterpart of ButDelete_Click. Both routes send the split Tag to CheckDeleteYN.
    ''' </summary>
    Private Sub ButDeleteNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDeleteNext.Click
        If DataGridView1.SelectedCells.Count > 0 Then
            If DataGridView1.SelectedCells(0).ColumnIndex = 1 AndAlso DataGridView1.SelectedCells(0).Value <> "" Then
                Dim TheString() As String = DataGridView1.SelectedCells(0).Tag.ToString.Split(";")
                CheckDeleteYN(TheString)
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String69, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Looks up the item by TheId(0) in the in-memory CE table and decides whether and how to
    ''' confirm before DeleteEven runs. If no row has the id, nothing happens.
    ''' </summary>
    Private Sub CheckDeleteYN(ByVal TheId() As String)
        Dim aThedataview As New DataView(TheDataSet.Tables("CE"))
        aThedataview.RowFilter = "CE_Id='" & TheId(0) & "'"
        If aThedataview.Count > 0 Then
            ' Items whose CE_UpdateYN is false cannot be deleted; only a message is shown.
            If aThedataview.Item(0).Item("CE_UpdateYN") Then
                ' A single-day item gets an OK/Cancel prompt that quotes its title with
                ' placeholders filled. A repeating item gets a Yes/No prompt built from two
                ' resource strings.
                If aThedataview.Item(0).Item("CE_Number") = 0 Then
                    Dim TheValue As String = aThedataview.Item(0).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0).Item("ReminRental").ToString)
                    TheValue = TheValue.Replace("<%4%>", TheDataSet.Tables("S").Rows(0).Item("ReminContract").ToString)
                    If MsgBox(My.Resources.MsgBoxGeneral.String57 & ControlChars.CrLf & ControlChars.CrLf & TheValue & ControlChars.CrLf & ControlChars.CrLf, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                        DeleteEven(TheId(0))
                    End If

                Else
                    If MsgBox(My.Resources.MsgBoxGeneral.String52 & ControlChars.CrLf & My.Resources.MsgBoxGeneral.String59, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                        DeleteEven(TheId(0))
                    End If
                End If
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String24, MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the HR reminder flag linked to the item, if there is one, and then removes the Even
    ''' row. Afterwards both in-memory tables and the grid are reloaded.
    ''' </summary>
    Private Sub DeleteEven(ByVal theId As String)
        Dim aupdateCommandC As New OleDb.OleDbCommand("Update HR Set HR_NextPayRemin=@HR_NextPayRemin where HR_Id=@HR_Id", strConnA)
        Dim aupdateCommandBJ As New OleDb.OleDbCommand("Update HR Set HR_NextCountractRemin=@HR_NextCountractRemin where HR_Id=@HR_Id", strConnA)
        Dim aupdateCommand As New OleDb.OleDbCommand("Delete from Even where CE_Id=@CE_Id", strConnC)
        Try
            ' Both connections are opened up front because the HR update runs on strConnA and the
            ' delete runs on strConnC. Finally closes both even when a command throws.
            strConnC.Open()
            strConnA.Open()
            ' The row is read from the CE table before the delete, while its CE_Refence and
            ' CE_Type are still there.
            Dim ThedataView As New DataView(TheDataSet.Tables("CE"))
            ThedataView.RowFilter = "CE_Id='" & theId & "'"
            If ThedataView.Count > 0 Then
                ' Only items that carry an HR reference have a flag to clear.
                If ThedataView.Item(0).Item("CE_Refence").ToString.ToString <> "" Then
                    ' Type 1 clears HR_NextPayRemin and type 2 clears HR_NextCountractRemin. Any
                    ' other type skips the HR update but is still deleted.
                    Select Case ThedataView.Item(0).Item("CE_Type")
                        Case 1 ' Rental
                            aupdateCommandC.Parameters.Add(New OleDb.OleDbParameter("@HR_NextPayRemin", False))
                            aupdateCommandC.Parameters.Add(New OleDb.OleDbParameter("@HR_Id", ThedataView.Item(0).Item("CE_Refence").ToString.ToString))
                            aupdateCommandC.ExecuteNonQuery()
                            ' The rental data is reloaded so it reflects the cleared flag.
                            GetRental()
                        Case 2 ' Contract
                            aupdateCommandBJ.Parameters.Add(New OleDb.OleDbParameter("@HR_NextCountractRemin", False))
                            aupdateCommandBJ.Parameters.Add(New OleDb.OleDbParameter("@HR_Id", ThedataView.Item(0).Item("CE_Refence").ToString.ToString))
                            aupdateCommandBJ.ExecuteNonQuery()
                            GetRental()

                    End Select
                End If
            End If
            '  Delete
            aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", theId))
            ' The row goes from the database first. GetCalendarEven then reloads the CE table that
            ' FindingDetail filters, which is why that order is needed.
            aupdateCommand.ExecuteNonQuery()
            GetCalendarEven()
            FindingDetail()
        Catch ex As Exception
            ' The fixed tag "CD_BE" in the message identifies where the failure happened.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "CD_BE" & ControlChars.CrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            strConnC.Close()
            strConnA.Close()
            aupdateCommand.Dispose()
            aupdateCommandC.Dispose()
            aupdateCommandBJ.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The form shows two days, so paging moves two days. Assigning the value raises ValueChanged,
    ''' which refreshes the grid.
    ''' </summary>
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click
        DateTimePicker1.Value = DateTimePicker1.Value.AddDays(2)
    End Sub

    ''' <summary>
    ''' Pages back two days, refreshing the same way.
    ''' </summary>
    Private Sub ButLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLast.Click
        DateTimePicker1.Value = DateTimePicker1.Value.AddDays(-2)
    End Sub
    ''' <summary>
    ''' Moves the selected column-0 item one place up by renumbering CE_Important for every item of
    ''' the day in the new order.
    ''' </summary>
    Private Sub ButUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUp.Click
        If DataGridView1.SelectedCells.Count > 0 Then
            ' In the first row there is nothing above to swap with, so the click does nothing and
            ' shows no message.
            If DataGridView1.SelectedCells(0).RowIndex > 0 Then
                If DataGridView1.SelectedCells(0).ColumnIndex = 0 AndAlso DataGridView1.SelectedCells(0).Value <> "" Then
                    Dim TheString() As String = DataGridView1.SelectedCells(0).Tag.ToString.Split(";")
                    ' One slot per entry of todayItemNumber, which mirrors the rows of column 0.
                    Dim newOrder(todayItemNumber.Length - 1) As String
                    Dim FirstTime As Boolean = False
                    Dim newPOstion = 0
                    ' Walking backwards, the slot where the selected id is found receives its
                    ' upper neighbour, and the next slot visited receives the selected id. For
                    ' example, [A,B,C] with C selected becomes [A,C,B] and newPOstion = 1.
                    For i As Integer = todayItemNumber.Length - 1 To 0 Step -1
                        If FirstTime Then
                            newOrder(i) = TheString(0)
                            FirstTime = False
                            newPOstion = i

                        Else
                            If todayItemNumber(i) = TheString(0) Then
                                FirstTime = True
                                newOrder(i) = todayItemNumber(i - 1)
                            Else
                                newOrder(i) = todayItemNumber(i)
                            End If
                        End If
                    Next
                    ' Priorities are written as position+1 but capped at 10. Items in position 10
                    ' and beyond all get 10, so their relative order is left to the sort.
                    Dim important As Integer = 1
                    Dim aupdateCommand As New OleDb.OleDbCommand("Update Even Set CE_Important=@CE_Important where CE_Id=@CE_Id", strConnC)
                    aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Important", OleDb.OleDbType.BigInt))
                    aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", OleDb.OleDbType.Char))

                    Try
                        strConnC.Open()

                        For i As Integer = 0 To newOrder.Length - 1
                            important = i + 1
                            If important > 10 Then
                                important = 10
                            End If
                            aupdateCommand.Parameters("@CE_Important").Value = important
                            aupdateCommand.Parameters("@CE_Id").Value = newOrder(i)
                            aupdateCommand.ExecuteNonQuery()
                        Next
                        ' The tables and grid are reloaded, then the moved item is reselected at
                        ' its new row.
                        GetCalendarEven()
                        FindingDetail()
                        DataGridView1.ClearSelection()
                        DataGridView1.Rows(newPOstion).Cells(0).Selected = True
                    Catch ex As Exception
                        ' All four move handlers share the same fixed error tag.
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "ACD_BDLB" & ControlChars.CrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Finally
                        strConnC.Close()
                        aupdateCommand.Dispose()
                    End Try
                Else
                    MsgBox(My.Resources.MsgBoxGeneral.String69, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected column-0 item one place down, renumbering every item of the day as ButUp
    ''' does.
    ''' </summary>
    Private Sub ButDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDown.Click
        If DataGridView1.SelectedCells.Count > 0 Then
            ' In the last row there is nothing below, so the click does nothing.
            If DataGridView1.SelectedCells(0).RowIndex < DataGridView1.RowCount - 1 Then
                ' The cell below must also hold an item. Rows can exist only because the next day
                ' has more items, which leaves column 0 empty there.
                If DataGridView1.SelectedCells(0).ColumnIndex = 0 AndAlso DataGridView1.SelectedCells(0).Value <> "" AndAlso DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex + 1).Cells(0).Value <> "" Then
                    Dim TheString() As String = DataGridView1.SelectedCells(0).Tag.ToString.Split(";")
                    Dim newPOstion = 0
                    Dim newOrder(todayItemNumber.Length - 1) As String
                    Dim FirstTime As Boolean = False
                    ' Walking forwards, the selected slot takes the following id and the next slot
                    ' takes the selected id. For example, [A,B,C] with A selected becomes [B,A,C]
                    ' and newPOstion = 1.
                    For i As Integer = 0 To todayItemNumber.Length - 1
                        If FirstTime Then
                            newOrder(i) = TheString(0)
                            FirstTime = False
                            newPOstion = i
                        Else
                            If todayItemNumber(i) = TheString(0) Then
                                FirstTime = True
                                newOrder(i) = todayItemNumber(i + 1)
                            Else
                                newOrder(i) = todayItemNumber(i)
                            End If
                        End If
                    Next
                    Dim important As Integer = 1
                    Dim aupdateCommand As New OleDb.OleDbCommand("Update Even Set CE_Important=@CE_Important where CE_Id=@CE_Id", strConnC)
                    aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Important", OleDb.OleDbType.BigInt))
                    aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", OleDb.OleDbType.Char))

                    Try
                        strConnC.Open()

                        For i As Integer = 0 To newOrder.Length - 1
                            important = i + 1
                            If important > 10 Then
                                important = 10
                            End If
                            aupdateCommand.Parameters("@CE_Important").Value = important
                            aupdateCommand.Parameters("@CE_Id").Value = newOrder(i)
                            aupdateCommand.ExecuteNonQuery()
                        Next
                        GetCalendarEven()
                        FindingDetail()
                        DataGridView1.ClearSelection()
                        DataGridView1.Rows(newPOstion).Cells(0).Selected = True
                    Catch ex As Exception
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "ACD_BDLB" & ControlChars.CrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Finally
                        strConnC.Close()
                        aupdateCommand.Dispose()
                    End Try
                Else
                    MsgBox(My.Resources.MsgBoxGeneral.String69, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Column-1 version of ButUp_Click, reordering the following day's items through
    ''' NextDayItemNumber.
    ''' </summary>
    Private Sub ButUpNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpNext.Click
        If DataGridView1.SelectedCells.Count > 0 Then
            If DataGridView1.SelectedCells(0).RowIndex > 0 Then
                If DataGridView1.SelectedCells(0).ColumnIndex = 1 AndAlso DataGridView1.SelectedCells(0).Value <> "" Then
                    Dim TheString() As String = DataGridView1.SelectedCells(0).Tag.ToString.Split(";")
                    Dim newOrder(NextDayItemNumber.Length - 1) As String
                    Dim FirstTime As Boolean = False
                    Dim newPosition = 0
                    ' Same backward swap as ButUp, over the next-day ids.
                    For i As Integer = NextDayItemNumber.Length - 1 To 0 Step -1
                        If FirstTime Then
                            newOrder(i) = TheString(0)
                            FirstTime = False
                            newPosition = i
                        Else
                            If NextDayItemNumber(i) = TheString(0) Then
                                FirstTime = True
                                newOrder(i) = NextDayItemNumber(i - 1)
                            Else
                                newOrder(i) = NextDayItemNumber(i)
                            End If
                        End If
                    Next
                    Dim important As Integer = 1
                    Dim aupdateCommand As New OleDb.OleDbCommand("Update Even Set CE_Important=@CE_Important where CE_Id=@CE_Id", strConnC)
                    aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Important", OleDb.OleDbType.BigInt))
                    aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", OleDb.OleDbType.Char))

                    Try
                        strConnC.Open()

                        For i As Integer = 0 To newOrder.Length - 1
                            important = i + 1
                            If important > 10 Then
                                important = 10
                            End If
                            aupdateCommand.Parameters("@CE_Important").Value = important
                            aupdateCommand.Parameters("@CE_Id").Value = newOrder(i)
                            aupdateCommand.ExecuteNonQuery()
                        Next
                        GetCalendarEven()
                        FindingDetail()
                        DataGridView1.ClearSelection()
                        ' The moved item is reselected in column 1.
                        DataGridView1.Rows(newPosition).Cells(1).Selected = True
                    Catch ex As Exception
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "ACD_BDLB" & ControlChars.CrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Finally
                        strConnC.Close()
                        aupdateCommand.Dispose()
                    End Try
                Else
                    MsgBox(My.Resources.MsgBoxGeneral.String69, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Column-1 version of ButDown_Click. It also requires the column-1 cell below to hold an item.
    ''' </summary>
    Private Sub ButDownNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownNext.Click
        If DataGridView1.SelectedCells.Count > 0 Then
            If DataGridView1.SelectedCells(0).RowIndex < DataGridView1.RowCount - 1 Then
                If DataGridView1.SelectedCells(0).ColumnIndex = 1 AndAlso DataGridView1.SelectedCells(0).Value <> "" AndAlso DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex + 1).Cells(1).Value <> "" Then
                    Dim TheString() As String = DataGridView1.SelectedCells(0).Tag.ToString.Split(";")
                    Dim newOrder(NextDayItemNumber.Length - 1) As String
                    Dim newPOsition = 0
                    Dim FirstTime As Boolean = False
                    ' Same forward swap as ButDown, over the next-day ids.
                    For i As Integer = 0 To NextDayItemNumber.Length - 1
                        If FirstTime Then
                            newOrder(i) = TheString(0)
                            FirstTime = False
                            newPOsition = i
                        Else
                            If NextDayItemNumber(i) = TheString(0) Then
                                FirstTime = True
                                newOrder(i) = NextDayItemNumber(i + 1)
                            Else
                                newOrder(i) = NextDayItemNumber(i)
                            End If
                        End If
                    Next
                    Dim important As Integer = 1
                    Dim aupdateCommand As New OleDb.OleDbCommand("Update Even Set CE_Important=@CE_Important where CE_Id=@CE_Id", strConnC)
                    aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Important", OleDb.OleDbType.BigInt))
                    aupdateCommand.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", OleDb.OleDbType.Char))

                    Try
                        strConnC.Open()

                        For i As Integer = 0 To newOrder.Length - 1
                            important = i + 1
                            If important > 10 Then
                                important = 10
                            End If
                            aupdateCommand.Parameters("@CE_Important").Value = important
                            aupdateCommand.Parameters("@CE_Id").Value = newOrder(i)
                            aupdateCommand.ExecuteNonQuery()
                        Next
                        GetCalendarEven()
                        FindingDetail()
                        DataGridView1.ClearSelection()
                        DataGridView1.Rows(newPOsition).Cells(1).Selected = True
                    Catch ex As Exception
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "ACD_BDLB" & ControlChars.CrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Finally
                        strConnC.Close()
                        aupdateCommand.Dispose()
                    End Try
                Else
                    MsgBox(My.Resources.MsgBoxGeneral.String69, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Uses the current selection rather than the clicked cell's indexes. Column 0 goes to the
    ''' picked-day edit; any other column goes to UpdateNextDay, which checks for column 1 itself.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.SelectedCells(0).ColumnIndex = 0 Then
            Updatetheday()
        Else
            UpdateNextDay()
        End If
    End Sub

    ''' <summary>
    ''' Buttons follow the selection, so selection and value changes both re-evaluate them.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        CheckButton()
    End Sub
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        CheckButton()
    End Sub
    ''' <summary>
    ''' Enables only the buttons for the selected cell's column and disables the other column's set.
    ''' Edit and delete depend on the cell holding a value; up and down depend on the row position.
    ''' </summary>
    Private Sub CheckButton()
        If DataGridView1.SelectedCells.Count > 0 Then
            If DataGridView1.SelectedCells(0).ColumnIndex = 0 Then
                ButEditNext.Enabled = False
                ButDeleteNext.Enabled = False
                ButUpNext.Enabled = False
                ButDownNext.Enabled = False
                ' This checks only for Nothing. An empty-string cell still enables the buttons,
                ' and the click handlers reject it.
                If DataGridView1.SelectedCells(0).Value Is Nothing Then
                    ButEdit.Enabled = False
                    ButDelete.Enabled = False
                Else
                    ButEdit.Enabled = True
                    ButDelete.Enabled = True
                End If
                ' A single row allows no move in either direction.
                If DataGridView1.RowCount = 1 Then
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                Else
                    ' Row position alone decides up/down. Down may stay enabled when the cell
                    ' below in this column is empty, and ButDown_Click refuses that case.
                    If DataGridView1.SelectedCells(0).RowIndex = 0 Then
                        ButUp.Enabled = False
                        ButDown.Enabled = True
                    ElseIf DataGridView1.SelectedCells(0).RowIndex = DataGridView1.Rows.Count - 1 Then
                        ButDown.Enabled = False
                        ButUp.Enabled = True
                    Else
                        ButUp.Enabled = True
                        ButDown.Enabled = True
                    End If
                End If
            Else
                ButEdit.Enabled = False
                ButDelete.Enabled = False
                ButUp.Enabled = False
                ButDown.Enabled = False
                If DataGridView1.SelectedCells(0).Value Is Nothing Then
                    ButEditNext.Enabled = False
                    ButDeleteNext.Enabled = False
                Else
                    ButEditNext.Enabled = True
                    ButDeleteNext.Enabled = True
                End If
                If DataGridView1.RowCount = 1 Then
                    ButUpNext.Enabled = False
                    ButDownNext.Enabled = False
                Else
                    ' Same position rules as column 0, applied to the next-day buttons.
                    If DataGridView1.SelectedCells(0).RowIndex = 0 Then
                        ButUpNext.Enabled = False
                        ButDownNext.Enabled = True
                    ElseIf DataGridView1.SelectedCells(0).RowIndex = DataGridView1.Rows.Count - 1 Then
                        ButUpNext.Enabled = True
                        ButDownNext.Enabled = False
                    Else
                        ButUpNext.Enabled = True
                        ButDownNext.Enabled = True
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' On displays above 96 DPI the form font shrinks to 6.5 points. Because 6.5 fails the ≥ 7
    ''' test, the font is set only once, not on every repaint.
    ''' </summary>
    Private Sub Calender_Day_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If (e.Graphics.DpiX > 96) Then
            If Me.Font.Size >= 7 Then
                Me.Font = New System.Drawing.Font(Me.Font.Name, 6.5)
            End If
        End If
    End Sub
End Class
