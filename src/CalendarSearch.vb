''' <summary>
''' Searches the calendar events in TheDataSet's "CE" table for a keyword in the title or detail
''' text. It lists the matches in a grid, newest start day first, and lets the user edit or delete
''' the selected rows. SearchNow rebuilds the whole grid. After Add_CalenderDetail closes or
''' CheckForDeleteEvent runs, UpdateSearchresult refreshes only the selected rows and drops any
''' whose id has gone from the table. Whenever a row is selected, TextBox1 shows FindingEvent's text
''' for that row's EventId. The first row of the "S" table supplies the title placeholder values and
''' the date format, so that table must hold at least one row.
''' </summary>
Public Class CalendarSearch

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        EditItem()
    End Sub

    ''' <summary>
    ''' Hands the first selected row's EventId to Add_CalenderDetail through UpdateId and calls
    ''' FindingDataRow before showing the dialog. Once it closes, UpdateSearchresult re-reads that
    ''' row.
    ''' </summary>
    Private Sub EditItem()
        If DGV_Search.SelectedRows.Count > 0 Then
            Add_CalenderDetail.Tag = Me.Tag
            Add_CalenderDetail.UpdateId = CStr(Me.DGV_Search.SelectedRows(0).Cells("EventId").Value)
            Add_CalenderDetail.FindingDataRow()
            Add_CalenderDetail.ShowDialog()
            UpdateSearchresult()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Sub DGV_Up_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Search.CellDoubleClick
        EditItem()
    End Sub

    Private Sub ButSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSearch.Click
        SearchNow()
    End Sub
    Sub SearchNow()
        ' The grid is cleared before the keyword check, so an empty keyword leaves it empty.
        DGV_Search.Rows.Clear()
        If TxtKeyword.Text <> "" Then
            Dim DV_Search As New DataView(TheDataSet.Tables("CE"))
            ' Doubling single quotes keeps the keyword inside the RowFilter string literal, e.g.
            ' O'Neil becomes O''Neil.
            Dim Keyword As String = TxtKeyword.Text.Replace("'", "''")
            ' Bracketing [, ], * and % makes LIKE match them literally, e.g. "50%" becomes "50[%]"
            ' and "[x]" becomes "[[]x[]]".
            Keyword = System.Text.RegularExpressions.Regex.Replace(Keyword, "[\[\]\*%]", "[$0]")
            With DV_Search
                .RowFilter = "CE_Title like '%" & Keyword & "%' or CE_Detail like '%" & Keyword & "%'"
                .Sort = "CE_StartDay DESC"
            End With

            If DV_Search.Count > 0 Then
                Dim AddNow As String = ""

                For i As Integer = 0 To DV_Search.Count - 1
                    DGV_Search.Rows.Add()
                    ' The placeholders <%0%> and <%4%> in titles become the ReminRental and
                    ' ReminContract values from the first "S" row.
                    AddNow = DV_Search(i)("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0)("ReminRental").ToString)
                    AddNow = AddNow.Replace("<%4%>", TheDataSet.Tables("S").Rows(0)("ReminContract").ToString)
                    DGV_Search.Rows(DGV_Search.Rows.Count - 1).Cells("EventTitle").Value = AddNow
                    DGV_Search.Rows(DGV_Search.Rows.Count - 1).Cells("EventDate").Value = TranslateDate(DV_Search(i)("CE_StartDay").ToString)
                    ' A CE_Number of zero marks a one-off event. Any other value shows "Yes".
                    If CLng(DV_Search(i)("CE_Number")) = 0 Then
                        DGV_Search.Rows(DGV_Search.Rows.Count - 1).Cells("RepeatYN").Value = "No"
                    Else
                        DGV_Search.Rows(DGV_Search.Rows.Count - 1).Cells("RepeatYN").Value = "Yes"
                    End If
                    DGV_Search.Rows(DGV_Search.Rows.Count - 1).Cells("EventId").Value = DV_Search(i)("CE_Id").ToString
                Next
                ' Selects the first row, which has the latest start day given the DESC sort, and
                ' fills TextBox1 for it directly.
                DGV_Search.Rows(0).Selected = True

                TextBox1.Text = FindingEvent(CStr(DGV_Search.SelectedRows(0).Cells("EventId").Value))
            End If
            DV_Search.Dispose()
        End If
        DGV_Search.Focus()
    End Sub

    Sub UpdateSearchresult()
        If DGV_Search.SelectedRows.Count > 0 Then
            Dim DV As New DataView(TheDataSet.Tables("CE"))
            DV.Sort = "CE_Id"
            Dim i As Integer = -1
            Dim AddNow As String = ""
            ' Walks the selection from its last entry down to zero, so removing an entry leaves
            ' the lower positions still to be visited.
            For k As Integer = DGV_Search.SelectedRows.Count - 1 To 0 Step -1
                ' The view is sorted on CE_Id so Find can look up by id. A result of -1 means the
                ' event no longer exists, and its grid row is removed.
                i = DV.Find(DGV_Search.SelectedRows(k).Cells("EventId").Value)
                If i = -1 Then
                    DGV_Search.Rows.RemoveAt(DGV_Search.SelectedRows(k).Index)
                Else
                    AddNow = DV(i)("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0)("ReminRental").ToString)
                    AddNow = AddNow.Replace("<%4%>", TheDataSet.Tables("S").Rows(0)("ReminContract").ToString)
                    DGV_Search.Rows(DGV_Search.SelectedRows(k).Index).Cells("EventTitle").Value = AddNow
                    DGV_Search.Rows(DGV_Search.SelectedRows(k).Index).Cells("EventDate").Value = TranslateDate(DV(i)("CE_StartDay").ToString)
                    If CLng(DV(i)("CE_Number")) = 0 Then
                        DGV_Search.Rows(DGV_Search.SelectedRows(k).Index).Cells("RepeatYN").Value = "No"
                    Else
                        DGV_Search.Rows(DGV_Search.SelectedRows(k).Index).Cells("RepeatYN").Value = "Yes"
                    End If
                End If
            Next
            DV.Dispose()
        End If
    End Sub
    Private Sub CalendarSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.FindEventFormBigButton.Text
        ' Typing the column as DateTime lets the grid treat EventDate cell values as dates.
        DGV_Search.Columns("EventDate").ValueType = GetType(DateTime)
    End Sub
    Private Sub DGV_Search_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_Search.SelectionChanged
        If DGV_Search.SelectedRows.Count > 0 Then
            TextBox1.Text = FindingEvent(CStr(DGV_Search.SelectedRows(0).Cells("EventId").Value))
        End If
    End Sub

    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        If DGV_Search.SelectedRows.Count > 0 Then
            ' The array is sized to the selection count, so it holds one id per selected row.
            Dim m_strToDelete(DGV_Search.SelectedRows.Count - 1) As String
            For i As Integer = 0 To DGV_Search.SelectedRows.Count - 1
                m_strToDelete(i) = CStr(DGV_Search.SelectedRows(i).Cells("EventId").Value)
            Next
            CheckForDeleteEvent(m_strToDelete)
            UpdateSearchresult()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub CalendarSearch_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Above 96 DPI, with a form font of at least 7 points, each control gets a 6.5-point font
        ' in the form's family. The inequality check stops fonts being recreated on later paints.
        ' The Font members are reached through late binding on Object.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            For Each c As Object In Me.Controls
                If c.Font.Size <> 6.5 Then c.Font = New Font(Me.Font.Name, 6.5F)
            Next
        End If
    End Sub

    Private Sub DGV_Search_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DGV_Search.CellFormatting
        If e.ColumnIndex = 1 Then
            ' Only column 1 is formatted, using the "Dateformat" setting. The value "yyyy/MM/dd"
            ' is escaped to "yyyy\/MM\/dd" so the slashes print literally instead of as the
            ' culture's date separator.
            e.Value = Format(e.Value, CStr(IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))
        End If
    End Sub
End Class
