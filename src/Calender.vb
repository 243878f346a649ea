''' <summary>
''' Draws a month calendar straight onto Panel1: a gray header row of seven labels, then a 6×7 grid
''' of day cells. Each dated cell gets a day-number badge, up to five type icons and reminder lines
''' taken from the "CE" table. CalendarDrawing repaints everything and is called by Panel1's Paint
''' event, by changes to NumYear or CombMonth, and after the detail dialog closes. Each draw
''' rebuilds two shared lookups: AllDate maps a grid cell to its day number, and ToolTipArr holds
''' the reminder text for each day. The mouse handlers read those lookups together with WidthInt and
''' HeightInt, so they rely on a draw having run at the current panel size.
''' </summary>
Public Class Calender
    ''' <summary>
    ''' AreaX1 is the blank strip left of the grid. AreaY1 is the offset below the top edge, which
    ''' leaves room for the 28-pixel header row.
    ''' </summary>
    Dim AreaX1 As Integer = 10, AreaY1 As Integer = 30
    ''' <summary>
    ''' Cell size is recomputed on every draw from the panel size, and the mouse handlers reuse it
    ''' to turn a pointer position into a row and column.
    ''' </summary>
    Dim HeightInt As Long = 0, WidthInt As Long = 0
    ''' <summary>
    ''' Indexed (row, column) over 6 rows and 7 columns. A value of 0 means the cell shows no day.
    ''' </summary>
    Dim AllDate(5, 6) As Integer
    ''' <summary>
    ''' Indexed by day number 1..DaysNum. Index 0 is never filled, so blank cells, which map to 0 in
    ''' AllDate, find no text here.
    ''' </summary>
    Dim ToolTipArr As String()
    Private Sub Calender_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The year is set before the month so that the month change, which triggers a draw,
        ' already sees the current year. While no month is selected, the year handler draws
        ' nothing.
        Me.NumYear.Value = Now.Year
        Me.CombMonth.SelectedIndex = Now.Month - 1
    End Sub
    Public Sub CalendarDrawing()
        Dim picRec As Rectangle
        Dim formatString As New StringFormat()
        ' Integer division leaves any remainder unused at the right and bottom. For example, a
        ' 600×400 panel gives HeightInt = (400-30)\6 = 61 and WidthInt = (600-10)\7 = 84.
        HeightInt = ((Me.Panel1.Height - AreaY1) \ 6)
        WidthInt = ((Me.Panel1.Width - AreaX1) \ 7)

        formatString.LineAlignment = StringAlignment.Center
        formatString.Alignment = StringAlignment.Center

        ' The Graphics object comes from the panel itself rather than from PaintEventArgs, so any
        ' handler can call this method. It is disposed at the end.
        Dim AreaImg As Graphics = Me.Panel1.CreateGraphics()
        Dim Font8 As Font = New Font("Arial", 8, FontStyle.Bold)
        For i = 0 To 6
            If i = 0 Then
                picRec.X = i * WidthInt + AreaX1
                picRec.Y = 0
                picRec.Width = WidthInt
                picRec.Height = 28
            Else
                ' Every column after the first is shifted 2 pixels right and made 2 pixels
                ' narrower, which leaves a visible gap between header cells.
                picRec.X = i * WidthInt + AreaX1 + 2
                picRec.Y = 0
                picRec.Width = WidthInt - 2
                picRec.Height = 28
            End If
            AreaImg.FillRectangle(Brushes.Gray, picRec)
            AreaImg.DrawString(NumberStr(i), Font8, Brushes.Gold, picRec, formatString)
        Next
        Font8.Dispose()

        ' AllDate is cleared so that cells before the 1st and after the last day stay 0 for the
        ' mouse lookup.
        For i = 0 To 5
            For j = 0 To 6
                AllDate(i, j) = 0
            Next
        Next

        Dim Font6 As Font = New Font("Arial", 8, FontStyle.Bold)

        Dim IsShowDate As Integer = 0
        Dim backPic As SolidBrush = New SolidBrush(Me.BackColor)
        Dim dis As New Date(CType(Me.NumYear.Value, Integer), Me.CombMonth.SelectedIndex + 1, 1)
        ' Gives the column of day 1, from 0 for Sunday to 6 for Saturday. If the 1st is a
        ' Wednesday, Weekday returns 4 and firstWeekday is 3, so row 0 columns 0–2 stay blank.
        Dim firstWeekday As Integer = Weekday(dis, FirstDayOfWeek.Sunday) - 1
        Dim DaysNum As Integer = System.DateTime.DaysInMonth(CType(Me.NumYear.Value, Integer), Me.CombMonth.SelectedIndex + 1)
        ' ReDim without Preserve discards the previous month's text and creates indices
        ' 0..DaysNum, so day numbers index the array directly.
        ReDim ToolTipArr(DaysNum)

        Dim RailLeft As Integer = 20
        Dim RailTopInt As Integer = 15
        Dim PicWidthInt As Integer = 17
        Dim PicHeightInt As Integer = 15
        ' PicLen is the width left for icons to the right of the 20×15 day badge. With WidthInt 84
        ' it is 62, which fits three 17-pixel icons.
        Dim PicLen As Integer = WidthInt - RailLeft - 2

        Dim ImgBoxPic(5) As Boolean
        Dim ImgBoxPic1 As Integer = 0

        Dim SolidImg As New SolidBrush(Color.Black)

        For j3 = 0 To 5
            picRec.X = 0
            picRec.Width = AreaX1
            ' Before each row, the strip AreaX1 wide at the left edge is repainted with the form's
            ' background.
            picRec.Y = j3 * HeightInt + AreaY1
            picRec.Height = HeightInt
            AreaImg.FillRectangle(backPic, picRec)
            For i3 = 0 To 6
                ' IsShowDate acts as the walk state. It is 0 before the 1st, 1..DaysNum for the
                ' day being drawn, and 32 once the month is finished.
                If IsShowDate = 0 AndAlso i3 = firstWeekday Then
                    IsShowDate = 1
                End If
                Select Case IsShowDate
                    Case 0  '不要顯示日期
                        picRec.X = i3 * WidthInt + AreaX1
                        picRec.Y = j3 * HeightInt + AreaY1
                        picRec.Width = WidthInt
                        picRec.Height = HeightInt
                        AreaImg.FillRectangle(backPic, picRec)
                    Case 32 '已輸出全部月份,請不要顯示日期
                        ' Cells after the month ends are filled with background offset one pixel
                        ' right and down, so the black borders already drawn around the
                        ' neighbouring dated cells remain visible.
                        If i3 = 0 Then
                            picRec.X = i3 * WidthInt + AreaX1
                            picRec.Width = WidthInt + 1
                        Else
                            picRec.X = i3 * WidthInt + AreaX1 + 1
                            picRec.Width = WidthInt
                        End If
                        picRec.Y = j3 * HeightInt + AreaY1 + 1
                        picRec.Height = HeightInt
                        AreaImg.FillRectangle(backPic, picRec)
                    Case Else   '1
                        Dim OneMonthDayX As Integer = i3 * WidthInt + AreaX1
                        Dim OneMonthDayY As Integer = j3 * HeightInt + AreaY1
                        picRec.X = OneMonthDayX + 1
                        picRec.Y = OneMonthDayY + 1
                        picRec.Width = RailLeft
                        picRec.Height = RailTopInt

                        ' Today's cell gets a blue badge. Otherwise Sunday and Saturday (columns 0
                        ' and 6) get pale violet red and weekdays get silver.
                        If Me.NumYear.Value = Today.Year AndAlso
                           Me.CombMonth.SelectedIndex + 1 = Today.Month AndAlso
                           IsShowDate = Today.Day Then
                            AreaImg.FillRectangle(Brushes.Blue, picRec)
                        Else
                            If i3 = 0 Or i3 = 6 Then
                                AreaImg.FillRectangle(Brushes.PaleVioletRed, picRec)
                            Else
                                AreaImg.FillRectangle(Brushes.Silver, picRec)
                            End If
                        End If

                        AreaImg.DrawString(IsShowDate, Font6, Brushes.White, picRec, formatString)

                        PicLen = WidthInt - RailLeft - 2
                        picRec.X = OneMonthDayX + 1
                        picRec.Y = OneMonthDayY + RailTopInt
                        picRec.Width = WidthInt - 2
                        picRec.Height = HeightInt - RailTopInt
                        AreaImg.FillRectangle(Brushes.White, picRec)

                        ' Icon flags restart for every cell. The index is the row's CE_Type.
                        ImgBoxPic = New Boolean(5) {}
                        ImgBoxPic1 = 0
                        Dim DateTmp As New Date(CType(Me.NumYear.Value, Integer), Me.CombMonth.SelectedIndex + 1, IsShowDate)

                        ' The escaped slash forces a literal "/" whatever the culture. The
                        ' fixed-width yyyy/MM/dd text makes the string comparisons in the row
                        ' filter follow date order.
                        Dim p1 As String = Format(DateTmp, "yyyy\/MM\/dd")
                        ' p1 is the cell's own date. p2 is the date returned by ReminderLeadBack
                        ' for it. Rows with an empty CE_Refence are matched against p1, the others
                        ' against p2.
                        DateTmp = ReminderLeadBack(DateTmp)
                        Dim p2 As String = Format(DateTmp, "yyyy\/MM\/dd")

                        Dim viwNews As New DataView(TheDataSet.Tables("CE"))

                        ' An empty CE_EndDay makes an entry open-ended. The two DateCountingRule
                        ' variants differ only for rows with a CE_Refence: rule 0 accepts
                        ' CE_StartDay equal to CE_EndDay, while rule 1 requires the start to be
                        ' strictly earlier.
                        If TheDataSet.Tables("S").Rows(0)("DateCountingRule") = 0 Then
                            viwNews.RowFilter = "(CE_Refence='' and ((CE_StartDay<='" & p1 & "' and CE_EndDay='') or (CE_StartDay<='" & p1 & "' and CE_EndDay>='" & p1 & "'))) or" & _
                                                " (CE_Refence<>''  and ((CE_StartDay<='" & p2 & "' and CE_EndDay='') or (CE_StartDay<='" & p2 & "' and CE_EndDay>='" & p2 & "' and CE_StartDay<=CE_EndDay)))"

                        ElseIf TheDataSet.Tables("S").Rows(0)("DateCountingRule") = 1 Then
                            viwNews.RowFilter = "(CE_Refence='' and ((CE_StartDay<='" & p1 & "' and CE_EndDay='') or (CE_StartDay<='" & p1 & "' and CE_EndDay>='" & p1 & "'))) or" & _
                                                " (CE_Refence<>''  and ((CE_StartDay<='" & p2 & "' and CE_EndDay='') or (CE_StartDay<='" & p2 & "' and CE_EndDay>='" & p2 & "' and CE_StartDay<CE_EndDay)))"
                        End If

                        ' Rows are drawn in CE_Important order, so that order decides which
                        ' reminders still fit when the cell runs out of room.
                        viwNews.Sort = "CE_Important"
                        If viwNews.Count > 0 Then
                            '有資料
                            Dim StartDate As Date = Today
                            Dim ComDate As Date = Today
                            Dim Repetition As Integer = 0
                            Dim TooltipStr = ""

                            Dim Range As Rectangle
                            ' Range starts at the top of the white area, one 15-pixel line high,
                            ' and moves down one line for each reminder drawn.
                            Range = picRec
                            Range.Height = PicHeightInt
                            For j2 = 0 To viwNews.Count - 1
                                ' A CE_Number of 0 marks an entry drawn whenever the filter
                                ' matched. Any other value is a repeat interval that must land
                                ' exactly on p2.
                                If CInt(viwNews(j2).Item("CE_Number")) = 0 Then
                                    ' Stops once the next line would extend below the white area.
                                    ' Rows that no longer fit add no icon and no tooltip text
                                    ' either.
                                    If Range.Bottom > picRec.Bottom Then
                                        Exit For
                                    End If
                                    ImgBoxPic(viwNews(j2).Item("CE_Type")) = True
                                    ' The placeholders are replaced with ReminRental and
                                    ' ReminContract from the first row of table "S".
                                    TooltipStr = viwNews(j2).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0)("ReminRental").ToString)
                                    TooltipStr = TooltipStr.Replace("<%4%>", TheDataSet.Tables("S").Rows(0)("ReminContract").ToString)
                                    ToolTipArr(IsShowDate) = ToolTipArr(IsShowDate) & TooltipStr & vbCrLf
                                    If viwNews(j2).Item("CE_Colour").ToString <> "" Then
                                        ' CE_Colour holds an ARGB integer.
                                        SolidImg.Color = Color.FromArgb(viwNews(j2).Item("CE_Colour"))
                                    Else
                                        SolidImg.Color = Color.Black
                                    End If

                                    AreaImg.DrawString("* " & TooltipStr, Me.Font, SolidImg, Range)
                                    Range.Y = Range.Y + PicHeightInt
                                Else

                                    Try
                                        If viwNews(j2).Item("CE_StartDay").ToString = "" Then
                                            ' An empty CE_StartDay makes the series start today.
                                            ' The formatted string is converted back to a Date on
                                            ' assignment.
                                            StartDate = Format(Today, "yyyy\/MM\/dd")
                                        Else
                                            StartDate = ModuleFunction.TranslateDate(viwNews(j2).Item("CE_StartDay").ToString)
                                        End If

                                        Repetition = 0

                                        Do
                                            ' Each pass steps from StartDate by Repetition
                                            ' intervals rather than from the previous result. Unit
                                            ' 0 is days, 1 weeks, 2 months, 3 years and 4
                                            ' six-month blocks. The Do…Loop While form always
                                            ' evaluates Repetition 0 first, i.e. StartDate itself.
                                            Select Case CInt(viwNews(j2).Item("CE_Unit"))
                                                Case 0
                                                    ComDate = StartDate.AddDays(CInt(viwNews(j2).Item("CE_Number")) * Repetition)
                                                Case 1
                                                    ComDate = StartDate.AddDays(CInt(viwNews(j2).Item("CE_Number")) * 7 * Repetition)
                                                Case 2
                                                    ' Stepping from StartDate keeps month-end days. A
                                                    ' start of 2020/01/31, monthly, with CE_Number 1
                                                    ' gives 01/31, then 02/29, then 03/31.
                                                    ComDate = StartDate.AddMonths(CInt(viwNews(j2).Item("CE_Number")) * Repetition)
                                                Case 3
                                                    ComDate = StartDate.AddYears(CInt(viwNews(j2).Item("CE_Number")) * Repetition)
                                                Case 4
                                                    ComDate = StartDate.AddMonths(CInt(viwNews(j2).Item("CE_Number")) * 6 * Repetition)
                                            End Select
                                            Repetition = Repetition + 1
                                        Loop While (Format(ComDate, "yyyy\/MM\/dd") < p2)

                                        Dim blnConDate As Boolean = True
                                        ' Only an occurrence that lands exactly on p2 counts. The
                                        ' loop stops at the first date on or after p2, so
                                        ' overshooting means no reminder on this day.
                                        If Format(ComDate, "yyyy\/MM\/dd") = p2 Then
                                            Select Case CInt(viwNews(j2).Item("CE_Unit"))
                                                ' For monthly, yearly and half-year steps, an
                                                ' occurrence clamped to a shorter month (e.g. 04/30
                                                ' from a 31st start) is rejected.
                                                Case 2, 3, 4
                                                    If ComDate.Day = StartDate.Day Then
                                                        blnConDate = True
                                                    Else
                                                        blnConDate = False
                                                    End If
                                            End Select
                                        Else
                                            blnConDate = False
                                        End If

                                        '從末日計算+按照月份定義日期，需要特別處理,避免輸出錯誤的提醒通知
                                        If blnConDate AndAlso TheDataSet.Tables("S").Rows(0)("DateCountingRule") = 1 AndAlso Format(ComDate, "yyyy\/MM\/dd") = viwNews(j2).Item("CE_EndDay").ToString Then
                                            blnConDate = False
                                        End If
                                        If blnConDate Then
                                            ' Same space check as for one-off rows, but applied
                                            ' only after a matching occurrence is found.
                                            If Range.Bottom <= picRec.Bottom Then
                                                ImgBoxPic(viwNews(j2).Item("CE_Type")) = True
                                                TooltipStr = viwNews(j2).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0)("ReminRental").ToString)
                                                TooltipStr = TooltipStr.Replace("<%4%>", TheDataSet.Tables("S").Rows(0)("ReminContract").ToString)
                                                ToolTipArr(IsShowDate) = ToolTipArr(IsShowDate) & TooltipStr & vbCrLf
                                                If viwNews(j2).Item("CE_Colour").ToString <> "" Then
                                                    SolidImg.Color = Color.FromArgb(viwNews(j2).Item("CE_Colour"))
                                                Else
                                                    SolidImg.Color = Color.Black
                                                End If
                                                AreaImg.DrawString("* " & TooltipStr, Me.Font, SolidImg, Range)
                                                Range.Y = Range.Y + PicHeightInt
                                            Else
                                                Exit For
                                            End If
                                        End If
                                    Catch ex As Exception
                                        ' A row whose fields fail to convert shows its message,
                                        ' and the loop carries on with the next row.
                                        MsgBox(ex.Message)
                                    End Try
                                End If
                            Next
                        End If

                        '顯示圖示
                        For k = 0 To 4
                            ' Only CE_Type 0–4 have icons here. They are placed left to right
                            ' after the badge and stop when the remaining PicLen cannot hold
                            ' another 17-pixel icon.
                            If PicLen < PicWidthInt Then
                                Exit For
                            End If
                            If ImgBoxPic(k) = True Then
                                AreaImg.DrawImage(ImageList1.Images(k), OneMonthDayX + 1 + RailLeft + ImgBoxPic1 * PicWidthInt, OneMonthDayY + 1)
                                ImgBoxPic1 = ImgBoxPic1 + 1
                                PicLen = PicLen - PicWidthInt
                            End If
                        Next
                        '空白行設定
                        picRec.X = OneMonthDayX + 1 + RailLeft + ImgBoxPic1 * PicWidthInt
                        picRec.Y = OneMonthDayY + 1
                        picRec.Width = PicLen
                        picRec.Height = RailTopInt
                        ' Whites out the rest of the top strip after the last icon, covering
                        ' whatever a previous draw left there.
                        AreaImg.FillRectangle(Brushes.White, picRec)

                        picRec.X = OneMonthDayX
                        picRec.Y = OneMonthDayY
                        picRec.Width = WidthInt
                        picRec.Height = HeightInt
                        AreaImg.DrawRectangle(Pens.Black, picRec)

                        ' Records the day for the click and hover lookups, using the same row and
                        ' column the handlers compute.
                        AllDate(j3, i3) = IsShowDate

                        IsShowDate = IsShowDate + 1
                End Select
                ' 32 is larger than any month length, so once it is set, every remaining cell
                ' takes the blank branch.
                If IsShowDate > DaysNum Then
                    IsShowDate = 32
                End If
            Next
        Next

        ' Every GDI object created above is disposed, because a new set is made on each repaint.
        Font6.Dispose()
        backPic.Dispose()
        SolidImg.Dispose()
        AreaImg.Dispose()

        formatString.Dispose()

    End Sub
    Private Sub LblPre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblPre.Click
        '上月份鍵
        goLastMonth()
    End Sub
    Private Sub LblNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblNext.Click
        '下月份鍵
        goNextMonth()
    End Sub
    Private Sub goLastMonth()
        ' Moving back from January selects December and then lowers the year. Each change raises
        ' its own event, so the grid is drawn twice.
        If Me.CombMonth.SelectedIndex - 1 < 0 Then
            Me.CombMonth.SelectedIndex = 11
            Me.NumYear.Value = Me.NumYear.Value - 1
        Else
            Me.CombMonth.SelectedIndex = Me.CombMonth.SelectedIndex - 1
        End If
    End Sub
    Private Sub goNextMonth()
        ' Moving forward from December wraps to January and raises the year, again drawing once
        ' for each change.
        If Me.CombMonth.SelectedIndex + 1 > 11 Then
            Me.CombMonth.SelectedIndex = 0
            Me.NumYear.Value = Me.NumYear.Value + 1
        Else
            Me.CombMonth.SelectedIndex = Me.CombMonth.SelectedIndex + 1
        End If
    End Sub
    Private Sub CombMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombMonth.SelectedIndexChanged
        ' Index -1 means no month is selected, and the drawing code would then build an invalid
        ' Date.
        If Me.CombMonth.SelectedIndex <> -1 Then
            CalendarDrawing()

        End If
    End Sub
    Private Sub NumYear_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumYear.ValueChanged
        If Me.CombMonth.SelectedIndex <> -1 Then
            CalendarDrawing()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MDI_Main.ChangCalanderStyle(1)
    End Sub

    Private Sub Panel1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseClick
        ' Strict comparisons exclude the margin and the grid's outer edges. Inside the grid,
        ' e.X=100 and e.Y=100 with WidthInt 84 and HeightInt 61 give column (100-10)\84 = 1 and
        ' row (100-30)\61 = 1.
        If e.X > AreaX1 AndAlso e.X < WidthInt * 7 + AreaX1 AndAlso e.Y > AreaY1 AndAlso e.Y < HeightInt * 6 + AreaY1 Then
            Dim IsSelectDate As Integer = AllDate((e.Y - AreaY1) \ HeightInt, (e.X - AreaX1) \ WidthInt)

            If IsSelectDate <> 0 Then
                '是日期，可以顯示對話盒
                CalenderDetail.Tag = Format(New Date(CInt(Me.NumYear.Value.ToString), Me.CombMonth.SelectedIndex + 1, IsSelectDate), "yyyy\/MM\/dd")
                CalenderDetail.ShowDialog()

                '選項視窗關閉後就重新繪制
                CalendarDrawing()
            End If
        End If

    End Sub

    Private Sub Panel1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        If e.X > AreaX1 AndAlso e.X < WidthInt * 7 + AreaX1 AndAlso e.Y > AreaY1 AndAlso e.Y < HeightInt * 6 + AreaY1 Then
            Dim IsSelectDate As Integer = AllDate((e.Y - AreaY1) \ HeightInt, (e.X - AreaX1) \ WidthInt)
            ' Blank cells map to day 0, whose entry stays empty, so the tooltip is hidden there.
            If ToolTipArr(IsSelectDate) <> "" Then
                ' Tag remembers the day last shown, so moving within the same cell does not show
                ' the tooltip again.
                If ToolTip1.Tag <> IsSelectDate Then
                    ' "/" is floating-point division, so (e.X / WidthInt) * WidthInt is e.X again.
                    ' The tooltip therefore appears 15 pixels right of the pointer, positioned
                    ' relative to the form.
                    ToolTip1.Show(ToolTipArr(IsSelectDate), Me, (e.X / WidthInt) * WidthInt + 15, (e.Y / HeightInt) * HeightInt)
                    ToolTip1.Tag = IsSelectDate
                End If
            Else
                ToolTip1.Hide(Me)
                ' Storing the day even when it is empty makes a later move into a dated cell
                ' compare against a fresh value.
                ToolTip1.Tag = IsSelectDate
            End If
        Else
            ToolTip1.Hide(Me)
            ToolTip1.Tag = 0
        End If
    End Sub


    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' Each panel repaint redraws the whole grid and re-runs every row filter.
        CalendarDrawing()
    End Sub

    Private Sub Calender_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' On displays above 96 DPI, a form font of 7 points or more is replaced with a 6.5-point
        ' font of the same family. The reminder lines are drawn with this font.
        If e.Graphics.DpiX > 96 Then    ' For Win 7 Font Bug
            If Me.Font.Size >= 7 Then
                Me.Font = New Font(Me.Font.Name, 6.5)
            End If
        End If
    End Sub
End Class
