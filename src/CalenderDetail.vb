''' <summary>
''' Lists the calendar events that fall on one day, taking that day as a date string from the form's
''' Tag. FindingDataRow filters table "CE" of TheDataSet and steps each repeating event forward to
''' see whether an occurrence lands on that day. It fills ListBox1 with the titles and keeps each
''' row's CE_Id in TheId at the same index. Adding, editing and deleting go through
''' Add_CalenderDetail or CheckForDeleteEvent, and the list is rebuilt afterwards. The up and down
''' buttons reorder events by rewriting CE_Important, the list's sort key. Tag must be set before
''' the form loads.
''' </summary>
Public Class CalenderDetail
    ''' <summary>
    ''' Index i holds the CE_Id of ListBox1 item i. The array only grows through ReDim Preserve, so
    ''' after a rebuild with fewer items, older ids stay past the item count.
    ''' </summary>
    Dim TheId() As String
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub
    Private Sub CalenderDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The SelectId argument is not read by FindingDataRow.
        Call FindingDataRow("")
    End Sub
    Private Sub FindingDataRow(ByVal SelectId As String)
        LblTheDate.Text = TranslateDateFromDB(Me.Tag)
        Dim TheView As New DataView(TheDataSet.Tables("CE"))

        Dim DateCount, DateCountTemp As Date
        Dim TextLine As String
        ' DateCountingRule in the first row of "S" picks the filter. A one-off event (CE_Number 0)
        ' matches only its start day. A repeating event matches from its start day on, either with
        ' no end day or up to the end day inclusive. Rule 0 accepts a start day equal to the end
        ' day and rule 1 does not. The dates are compared as text.
        Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
            Case 0
                TheView.RowFilter = "(CE_Number=0 and CE_StartDay='" & Me.Tag & "') or (CE_Number<>0 and CE_StartDay<='" & Me.Tag & "' and CE_EndDay='') or ((CE_Number<>0 and CE_StartDay<='" & Me.Tag & "' and CE_EndDay>='" & Me.Tag & "') and (CE_StartDay<=CE_EndDay))"
            Case 1
                TheView.RowFilter = "(CE_Number=0 and CE_StartDay='" & Me.Tag & "') or (CE_Number<>0 and CE_StartDay<='" & Me.Tag & "' and CE_EndDay='') or ((CE_Number<>0 and CE_StartDay<='" & Me.Tag & "' and CE_EndDay>='" & Me.Tag & "') and (CE_StartDay<CE_EndDay))"
        End Select
        ' Ascending CE_Important puts the list in the order saved by the up and down buttons.
        TheView.Sort = "CE_Important"
        ListBox1.Items.Clear()

        If TheView.Count > 0 Then
            DateCount = Today
            DateCountTemp = Today
            Dim ji As Integer = 0
            Dim y As Boolean
            TextLine = ""
            ' Occurrences are matched against the day moved back by the reminder lead, Reminday
            ' in ReminUnit (0 days, 1 weeks, 2 months, 3 years, 4 half-years), as the month view does.
            Dim TheDay As String = Format(ReminderLeadBack(TranslateDate(Me.Tag)), "yyyy\/MM\/dd")
            For da As Integer = 0 To TheView.Count - 1
                ' The filter already matched a one-off event on its exact day, so it is listed
                ' without stepping.
                If CInt(TheView(da).Item("CE_Number")) = 0 Then
                    ReDim Preserve TheId(ListBox1.Items.Count)

                    TheId(ListBox1.Items.Count) = TheView(da).Item("CE_Id")
                    ' Settings from "S" replace the <%0%> and <%4%> placeholders in the title.
                    TextLine = TheView(da).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0).Item("ReminRental").ToString)
                    TextLine = TextLine.Replace("<%4%>", TheDataSet.Tables("S").Rows(0).Item("ReminContract").ToString)
                    ListBox1.Items.Add(TextLine)
                Else
                    ' Step ji from 0, giving start + ji × CE_Number units, until the occurrence is
                    ' no longer before TheDay. For a start on the 10th, repeating every 2 weeks,
                    ' with TheDay on the 24th: ji 0 gives the 10th and ji 1 gives the 24th, so the
                    ' loop stops on a match. If the loop steps past TheDay, there is no occurrence
                    ' that day.
                    DateCount = TranslateDate(TheView(da).Item("CE_StartDay").ToString)
                    ji = 0
                    Do
                        Select Case CInt(TheView(da).Item("CE_Unit"))
                            Case 0
                                DateCountTemp = DateCount.AddDays(CInt(TheView(da).Item("CE_Number")) * ji)
                            Case 1
                                DateCountTemp = DateCount.AddDays(CInt(TheView(da).Item("CE_Number")) * 7 * ji)
                            Case 2
                                DateCountTemp = DateCount.AddMonths(CInt(TheView(da).Item("CE_Number")) * ji)
                            Case 3
                                DateCountTemp = DateCount.AddYears(CInt(TheView(da).Item("CE_Number")) * ji)
                            Case 4
                                DateCountTemp = DateCount.AddMonths(CInt(TheView(da).Item("CE_Number")) * 6 * ji)
                        End Select
                        ji = ji + 1
                    Loop While Format(DateCountTemp, "yyyy\/MM\/dd") < TheDay
                    y = True
                    If Format(DateCountTemp, "yyyy\/MM\/dd") = TheDay Then
                        Select Case CInt(TheView(da).Item("CE_Unit"))
                            ' AddMonths and AddYears clamp to the month's last day. A monthly
                            ' event starting on the 31st would give the 30th in a 30-day month, so
                            ' a day that differs from the start day is rejected.
                            Case 2, 3, 4
                                If DateCountTemp.Day = DateCount.Day Then
                                    y = True
                                Else
                                    y = False
                                End If
                        End Select
                    Else
                        y = False
                    End If
                    If y = True Then
                        ' Under rule 1 an occurrence on the end day itself is dropped, in line
                        ' with that rule's stricter filter.
                        If TheDataSet.Tables("S").Rows(0).Item("DateCountingRule") = 1 Then
                            If Format(DateCountTemp, "yyyy\/MM\/dd") = TheView(da).Item("CE_EndDay").ToString Then
                                y = False
                            End If
                        End If
                    End If
                    If y = True Then
                        ReDim Preserve TheId(ListBox1.Items.Count)

                        TheId(ListBox1.Items.Count) = TheView(da).Item("CE_Id")
                        TextLine = TheView(da).Item("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0).Item("ReminRental").ToString)
                        TextLine = TextLine.Replace("<%4%>", TheDataSet.Tables("S").Rows(0).Item("ReminContract").ToString)
                        ListBox1.Items.Add(TextLine)
                    End If
                End If
            Next
        Else
            TextBox1.Text = ""
        End If
        If ListBox1.Items.Count > 0 Then
            ' Selecting the first item raises SelectedIndexChanged, which fills TextBox1 and sets
            ' the move buttons.
            ListBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex >= 0 Then

            ' TheId shares the ListBox1 index, so the selection maps straight to its CE_Id.
            TextBox1.Text = FindingEvent(TheId(ListBox1.SelectedIndex))
            ' The first item can only move down and the last only up; a single item can move
            ' neither way.
            If ListBox1.Items.Count = 1 Then
                ButDownListBox.Enabled = False
                ButUpListBox.Enabled = False
            Else
                Select Case ListBox1.SelectedIndex()
                    Case 0
                        ButDownListBox.Enabled = True
                        ButUpListBox.Enabled = False
                    Case ListBox1.Items.Count - 1
                        ButDownListBox.Enabled = False
                        ButUpListBox.Enabled = True
                    Case Else
                        ButDownListBox.Enabled = True
                        ButUpListBox.Enabled = True
                End Select
            End If
        Else
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub ButAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNew.Click
        ' The day goes through Tag. An empty UpdateId marks a new event, while Edit passes the
        ' selected CE_Id instead. The dialog's FindingDataRow runs before ShowDialog, and the list
        ' is rebuilt once the modal dialog closes.
        Add_CalenderDetail.Tag = Me.Tag
        Add_CalenderDetail.UpdateId = ""
        Call Add_CalenderDetail.FindingDataRow()
        Add_CalenderDetail.ShowDialog()
        Call Me.FindingDataRow("")
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        If ListBox1.SelectedIndex >= 0 Then
            Add_CalenderDetail.Tag = Me.Tag
            Add_CalenderDetail.UpdateId = TheId(ListBox1.SelectedIndex)
            Call Add_CalenderDetail.FindingDataRow()
            Add_CalenderDetail.ShowDialog()
            Call Me.FindingDataRow("")
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        If ListBox1.SelectedIndex >= 0 Then
            ' Sel is sized to the number of selected items and holds CE_Id strings for
            ' CheckForDeleteEvent. The list is then rebuilt from TheDataSet.
            Dim Sel(ListBox1.SelectedItems.Count - 1) As String
            For a As Integer = 0 To ListBox1.SelectedItems.Count - 1
                Sel(a) = TheId(ListBox1.SelectedIndex)
                Call CheckForDeleteEvent(Sel)
                Call Me.FindingDataRow("")
            Next
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub ButUpListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpListBox.Click
        Dim v As Integer = ListBox1.SelectedIndex
        Dim h As String = TheId(ListBox1.SelectedIndex)
        ' TheId is swapped first, so every listed row is written with its new list position.
        TheId(v) = TheId(v - 1)
        TheId(v - 1) = h
        ' OleDb binds parameters by position, so they must be added in the order they appear in
        ' the SQL: CE_Important first, then CE_Id.
        Dim coms As New OleDb.OleDbCommand("Update Even Set CE_Important=@CE_Important where CE_Id=@CE_Id", strConnC)
        coms.Parameters.Add(New OleDb.OleDbParameter("@CE_Important", OleDb.OleDbType.BigInt))
        coms.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", OleDb.OleDbType.Char))
        Try
            strConnC.Open()
            ' Every listed row is renumbered 0 to n-1 by its new position. With 4 items and item 2
            ' moved up, ids at positions 1 and 2 trade places and rows get 0, 1, 2, 3.
            For i As Integer = 0 To ListBox1.Items.Count - 1
                coms.Parameters("@CE_Important").Value = i
                coms.Parameters("@CE_Id").Value = TheId(i)
                coms.ExecuteNonQuery()
            Next
            ' An exception in any update jumps to the Catch, so this runs only after all updates
            ' succeed.
            Call GetCalendarEven()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "ACD_BDLB" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' The Finally closes the shared connection and disposes the command on both success
            ' and failure.
            strConnC.Close()
            coms.Dispose()
        End Try
        ' With v = 2, item 1 is copied to index 3 and the original at index 1 is removed, giving
        ' item0, item2, item1. The selected item ends up at v-1.
        ListBox1.Items.Insert(v + 1, ListBox1.Items.Item(v - 1))
        ListBox1.Items.RemoveAt(v - 1)
    End Sub

    Private Sub ButDownListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownListBox.Click
        Dim v As Integer = ListBox1.SelectedIndex
        ' Mirrors the up button, swapping the selected id with the one below it.
        Dim h As String = TheId(v)
        TheId(v) = TheId(v + 1)
        TheId(v + 1) = h
        Dim coms As New OleDb.OleDbCommand("Update Even Set CE_Important=@CE_Important where CE_Id=@CE_Id", strConnC)
        coms.Parameters.Add(New OleDb.OleDbParameter("@CE_Important", OleDb.OleDbType.BigInt))
        coms.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", OleDb.OleDbType.Char))
        Try
            strConnC.Open()
            For i As Integer = 0 To ListBox1.Items.Count - 1
                coms.Parameters("@CE_Important").Value = i
                coms.Parameters("@CE_Id").Value = TheId(i)
                coms.ExecuteNonQuery()
            Next
            Call GetCalendarEven()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "ACD_BDLB" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            strConnC.Close()
            coms.Dispose()
        End Try
        ' With v = 1, a copy of item 2 goes in at index 1, pushing the original to 3, which is
        ' then removed. That gives item0, item2, item1.
        ListBox1.Items.Insert(v, ListBox1.Items.Item(v + 1))
        ListBox1.Items.RemoveAt(v + 2)
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        Call DisplayMCTAweb()
    End Sub

    Private Sub CalenderDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Only the form's direct controls get the 6.5 font. Me.Font itself stays the same, so this
        ' runs on every paint above 96 DPI and sets the font only where it is missing.
        If (e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7) Then
            For Each c In Me.Controls
                If c.Font.Size <> 6.5 Then c.Font = New Font(Me.Font.Name, 6.5)
            Next
        End If
    End Sub
End Class
