''' <summary>
''' Add/edit form for one calendar entry in the CE table. The caller sets UpdateId (empty for a new
''' entry) and the form's Tag (a database-format date), then calls FindingDataRow to fill the fields
''' before Load runs. Two masked date boxes share a single MonthCalendar popup: actionObject records
''' which box opened it, and the calendar's Tag keeps its starting Left so it can be repositioned.
''' Saving validates the fields, writes an insert or an update through OleDb, refreshes the calendar
''' data and disposes the form on success.
''' </summary>
Public Class Add_CalenderDetail
    ''' <summary>
    ''' Empty string means add mode; otherwise it is the CE_Id of the row being edited, used both to
    ''' look the row up and as the update key.
    ''' </summary>
    Public UpdateId As String = ""
    ''' <summary>
    ''' A click on the form background closes the date popup and moves focus off the date boxes.
    ''' </summary>
    Private Sub Add_CalenderDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        MonthCalendar1.Visible = False
        SaveBut.Focus()
    End Sub
    Private Sub Add_CalenderDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Mono's MaskedTextBox drops its text when its Mask is set, and FindingDataRow has already
        ' filled in the dates, so they are put back.
        Dim DateFrom As String = MTxtDateFrom.Text, DateTo As String = MTxtDateto.Text
        MTxtDateFrom.Mask = MaskDateformatStr
        MTxtDateto.Mask = MaskDateformatStr
        MTxtDateFrom.Text = DateFrom
        MTxtDateto.Text = DateTo
        ' The calendar's original Left is kept in its Tag because GotFocus moves the calendar and
        ' the To box positions it relative to this value.
        MonthCalendar1.Tag = MonthCalendar1.Left


    End Sub
    ''' <summary>
    ''' The date box the popup was last opened for; DateSelected writes into it, so it must be set
    ''' by GotFocus first.
    ''' </summary>
    Dim actionObject As MaskedTextBox
    Private Sub MTxtDateFrom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtDateFrom.GotFocus, MTxtDateto.GotFocus
        actionObject = sender
        If sender Is MTxtDateFrom Then
            ' For the From box, the nested container offsets are summed so the calendar lines up
            ' under that box.
            MonthCalendar1.Left = Panel2.Left + GroupBox2.Left + TableLayoutPanel4.Left + TableLayoutPanel5.Left + sender.Left
        Else
            ' For the To box, the calendar is placed 70 pixels left of the position stored at
            ' Load.
            MonthCalendar1.Left = MonthCalendar1.Tag - 70
        End If

        Dim DateStr As String = TranslateDateForDB(sender.text)
        Select Case DateStr
            ' "False" is what TranslateDateForDB gives for text it cannot read, and "" is an empty
            ' box; both open the calendar on today.
            Case "False", ""
                MonthCalendar1.SetSelectionRange(Now.Date, Now.Date)
            Case Else
                MonthCalendar1.SetSelectionRange(TranslateDate(DateStr), TranslateDate(DateStr))
        End Select

        MonthCalendar1.Visible = True
    End Sub

    Private Sub MTxtDateFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtDateFrom.LostFocus, MTxtDateto.LostFocus
        ' When focus moves into the calendar, it stays visible so a day can still be clicked.
        If MonthCalendar1.Focused = False Then
            MonthCalendar1.Visible = False
        End If
    End Sub
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ' A dragged range is collapsed to its first day, so the popup always selects a single
        ' date.
        If e.End <> e.Start Then MonthCalendar1.SetDate(e.Start)
    End Sub

    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' When the stored format is yyyy/MM/dd, the slashes are escaped so Format writes literal
        ' slashes instead of the culture's date separator, which keeps the text matching the mask.
        actionObject.Text = Format(MonthCalendar1.SelectionRange.Start, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString))
        MonthCalendar1.Visible = False
        ' Picking the From date moves on to the To box, and picking the To date moves on to the
        ' number field.
        If actionObject.Name = "MTxtDateFrom" Then
            MTxtDateto.Focus()
        Else
            NumericUpDown2.Focus()
        End If
    End Sub

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the form from the shared dataset. It must run before the form loads, because Load
    ''' reapplies the masks and restores the dates set here.
    ''' </summary>
    Public Sub FindingDataRow()

        Me.CombUnit.Items.Clear()
        For i As Integer = 0 To UnitSimpleStr2.Length - 1
            Me.CombUnit.Items.Add(UnitSimpleStr2(i))
        Next

        If UpdateId = "" Then
            Me.Text = My.Forms.MDI_Main.AddNewMenu.Text & " " & My.Forms.MDI_Main.ViewMenu_Calendar.Text

            Me.TxtName.Text = ""
            Me.Txtmemo.Text = ""
            Me.NumericUpDown2.Value = 0
            Me.CombUnit.SelectedIndex = 0
            Me.RadioButton1.Checked = True
            ' In add mode both dates start as the day held in the form's Tag.
            Me.MTxtDateFrom.Text = TranslateDateFromDB(Me.Tag)
            Me.MTxtDateto.Text = TranslateDateFromDB(Me.Tag)
            Me.LblColour.BackColor = System.Drawing.Color.Black
        Else
            Me.Text = My.Forms.MDI_Main.EditMenu.Text & " " & My.Forms.MDI_Main.ViewMenu_Calendar.Text

            Dim myDataView As New DataView(TheDataSet.Tables("CE"))
            myDataView.Sort = "CE_Id"
            Dim indexRow As Integer = -1
            ' DataView.Find needs the Sort on CE_Id; it returns -1 when no row matches, and the
            ' fields are then left as designed.
            indexRow = myDataView.Find(UpdateId)

            If indexRow > -1 Then
                Dim TmpStr As String = myDataView(indexRow).Item("CE_Title").ToString
                ' The stored title can hold placeholders, which are replaced with the reminder
                ' texts from the settings row S before display.
                TmpStr = TmpStr.Replace("<%0%>", TheDataSet.Tables("S").Rows(0)("ReminRental").ToString)
                TmpStr = TmpStr.Replace("<%4%>", TheDataSet.Tables("S").Rows(0)("ReminContract").ToString)
                Me.TxtName.Text = TmpStr
                Me.Txtmemo.Text = myDataView(indexRow).Item("CE_Detail").ToString
                Me.NumericUpDown2.Value = myDataView(indexRow).Item("CE_Number").ToString
                Me.CombUnit.SelectedIndex = myDataView(indexRow).Item("CE_Unit").ToString
                ' Type codes 0 to 4 map to RadioButton6 and RadioButton2 through 5, and any other
                ' value selects RadioButton1; FindingType performs the reverse mapping, giving 5
                ' for RadioButton1.
                Select Case myDataView(indexRow).Item("CE_Type").ToString
                    Case 0
                        Me.RadioButton6.Checked = True
                    Case 1
                        Me.RadioButton2.Checked = True
                    Case 2
                        Me.RadioButton3.Checked = True
                    Case 3
                        Me.RadioButton4.Checked = True
                    Case 4
                        Me.RadioButton5.Checked = True
                    Case Else
                        Me.RadioButton1.Checked = True
                End Select
                Me.MTxtDateFrom.Text = TranslateDateFromDB(myDataView(indexRow).Item("CE_StartDay").ToString)
                Me.MTxtDateto.Text = TranslateDateFromDB(myDataView(indexRow).Item("CE_EndDay").ToString)

                ' Rows whose CE_UpdateYN is false keep the two layout panels disabled, so their
                ' fields cannot be edited.
                If myDataView(indexRow).Item("CE_UpdateYN") Then
                    Me.TableLayoutPanel3.Enabled = True
                    Me.TableLayoutPanel4.Enabled = True
                Else
                    Me.TableLayoutPanel3.Enabled = False
                    Me.TableLayoutPanel4.Enabled = False
                End If
                ' The colour is stored as an ARGB integer, matching the ToArgb value written on
                ' save.
                Me.LblColour.BackColor = Color.FromArgb(myDataView(indexRow).Item("CE_Colour"))
            End If
            myDataView.Dispose()
        End If
        ' The caption always ends with the form's Tag date, in both add and edit mode.
        Me.Text = Me.Text & "(" & TranslateDateFromDB(Me.Tag) & ")"

    End Sub

    Private Sub SaveBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        saveMe()
    End Sub
    ''' <summary>
    ''' Collects every validation message first and saves only when none were found, so the user
    ''' sees all of the problems in a single message box.
    ''' </summary>
    Private Sub saveMe()
        'Check Data First
        Dim MsgCheck As String = ""
        Me.TxtName.Text = Me.TxtName.Text.Trim

        If Me.TxtName.Text = "" Then
            MsgCheck = My.Resources.MsgBoxGeneral.String5 & vbCrLf & vbCrLf
        End If

        ' Each date box's Tag receives the database form of its text: "False" for unreadable text,
        ' "" for an empty box. The save commands read these Tags, not the Text.
        Me.MTxtDateFrom.Tag = TranslateDateForDB(Me.MTxtDateFrom.Text.ToString)
        Me.MTxtDateto.Tag = TranslateDateForDB(Me.MTxtDateto.Text.ToString)

        If Me.MTxtDateFrom.Tag = "False" Or Me.MTxtDateto.Tag = "False" Then
            MsgCheck = MsgCheck & My.Resources.MsgBoxGeneral.String23 & vbCrLf & vbCrLf
        End If

        Select Case Me.MTxtDateFrom.Tag
            Case "" 'null
                MsgCheck = MsgCheck & My.Resources.MsgBoxGeneral.String32 & vbCrLf & vbCrLf
            Case "False"

                ' An unreadable From date is cleared after its message has been added, so the user
                ' has to enter it again.
                Me.MTxtDateFrom.Text = ""

            Case Else
                'Exchange the Date from-to if need
                If Me.MTxtDateto.Tag <> "" And Me.MTxtDateto.Tag <> "False" Then
                    ' This is a string comparison of the database-format values, so the swap
                    ' relies on that format sorting in date order. Both the Tags and the visible
                    ' texts are swapped so that they stay paired.
                    If Me.MTxtDateFrom.Tag > Me.MTxtDateto.Tag Then
                        Dim TempStr As String
                        TempStr = Me.MTxtDateFrom.Tag
                        Me.MTxtDateFrom.Tag = Me.MTxtDateto.Tag
                        Me.MTxtDateto.Tag = TempStr

                        TempStr = Me.MTxtDateFrom.Text
                        Me.MTxtDateFrom.Text = Me.MTxtDateto.Text
                        Me.MTxtDateto.Text = TempStr
                    End If
                End If

                ' The From date is passed to the calendar view form through its Tag.
                My.Forms.CalenderDetail.Tag = Me.MTxtDateFrom.Tag
        End Select

        'Saving
        If MsgCheck = "" Then
            If UpdateId = "" Then
                'Insert New Data
                If AddNewDataRow() Then
                    Me.Dispose()
                End If
            Else
                If UpdateDataRow() Then
                    Me.Dispose()
                End If


            End If

        Else
            'msg
            MsgBox(MsgCheck, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")

        End If
    End Sub
    ''' <summary>
    ''' Converts the checked radio button into the CE_Type code; the order of checks does not matter
    ''' because only one button in the group can be checked.
    ''' </summary>
    Private Function FindingType() As Integer
        If Me.RadioButton1.Checked = True Then
            Return 5
        ElseIf Me.RadioButton2.Checked = True Then
            Return 1
        ElseIf Me.RadioButton3.Checked = True Then
            Return 2
        ElseIf Me.RadioButton4.Checked = True Then
            Return 3
        ElseIf Me.RadioButton5.Checked = True Then
            Return 4
        ElseIf Me.RadioButton6.Checked = True Then
            Return 0
        End If
    End Function

    Private Function UpdateDataRow() As Boolean
        Dim myBookCMD As New OleDb.OleDbCommand("update Even set CE_Type=@CE_Type,CE_Title=@CE_Title,CE_Detail=@CE_Detail,CE_Colour=@CE_Colour,CE_Number=@CE_Number,CE_Unit=@CE_Unit,CE_StartDay=@CE_StartDay,CE_EndDay=@CE_EndDay  where CE_Id=@CE_Id", strConnC)

        ' A duration of 0 turns the entry into a single-day event by forcing the end day to equal
        ' the start day.
        If Me.NumericUpDown2.Value = 0 Then
            Me.MTxtDateto.Tag = Me.MTxtDateFrom.Tag
        End If
        ' OleDb binds parameters by position, so the Add calls have to follow the order of the
        ' placeholders in the SQL text.
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Type", FindingType))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Title", Me.TxtName.Text))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Detail", Me.Txtmemo.Text))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Colour", Me.LblColour.BackColor.ToArgb))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Number", Me.NumericUpDown2.Value))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Unit", Me.CombUnit.SelectedIndex))

        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_StartDay", Me.MTxtDateFrom.Tag))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_EndDay", Me.MTxtDateto.Tag))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", UpdateId))


        Try
            strConnC.Open()
            myBookCMD.ExecuteNonQuery()
            Return True
        Catch myerror As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "ACD_UDR" & vbCrLf & myerror.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            strConnC.Close()
            myBookCMD.Dispose()

            'Refresh Calender
            GetCalendarEven()
        End Try


    End Function
    ''' <summary>
    ''' Builds a new id from "CE", the current year, month and day, and a counter. The counter rises
    ''' 1, 2, 3… until no CE row has that id, which is checked with a RowFilter.
    ''' </summary>
    Private Function AddNewDataRow() As Boolean
        'Check ID before Adding 
        Dim NewId As Long = 0
        Dim NewIDStr As String = ""
        Dim myDataViewID As New DataView(TheDataSet.Tables("CE"))
        Dim colName As String = "CE_Id"
        Do
            NewId += 1
            NewIDStr = "CE" & Now.Year & Now.Month & Now.Day & NewId.ToString


            ' An id longer than 30 characters stops the add and shows a message, without touching
            ' the database.
            If NewIDStr.Length > 30 Then
                'Job is Tooooo Big
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Return False
            End If
            myDataViewID.RowFilter = colName + "='" + NewIDStr + "'"
        Loop While myDataViewID.Count <> 0
        myDataViewID.Dispose()


        ' CE_Refence is written as an empty literal and CE_Important is always 1, so the parameter
        ' list below has no entry for CE_Refence.
        Dim myBookCMD As New OleDb.OleDbCommand("Insert into Even(CE_Id,CE_Type,CE_Title,CE_Detail,CE_Colour,CE_Important,CE_Number,CE_Unit,CE_StartDay,CE_EndDay,CE_Refence) values(@CE_Id,@CE_Type,@CE_Title,@CE_Detail,@CE_Colour,@CE_Important,@CE_Number,@CE_Unit,@CE_StartDay,@CE_EndDay,'')", strConnC)
        If Me.NumericUpDown2.Value = 0 Then
            Me.MTxtDateto.Tag = Me.MTxtDateFrom.Tag
        End If
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Id", NewIDStr))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Type", FindingType))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Title", Me.TxtName.Text))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Detail", Me.Txtmemo.Text))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Colour", Me.LblColour.BackColor.ToArgb))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Important", 1))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Number", Me.NumericUpDown2.Value))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_Unit", Me.CombUnit.SelectedIndex))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_StartDay", Me.MTxtDateFrom.Tag))
        myBookCMD.Parameters.Add(New OleDb.OleDbParameter("@CE_EndDay", Me.MTxtDateto.Tag))

        Try
            'Insert Master
            strConnC.Open()
            myBookCMD.ExecuteNonQuery()
            Return True
        Catch myerror As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "ACD_ANDR" & vbCrLf & myerror.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            strConnC.Close()
            myBookCMD.Dispose()

            'Refresh Calender
            GetCalendarEven()

        End Try


    End Function

    ''' <summary>
    ''' The dialog opens on the current colour; cancelling it leaves the label unchanged.
    ''' </summary>
    Private Sub LblColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblColour.Click
        ColorDialog1.Color = LblColour.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LblColour.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub HelpBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_CalenderDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'Check DPI
        If e.Graphics.DpiX > 96 And Font.Size >= 7 Then
            For Each ctl In Controls
                If ctl.Font.Size <> 6.5 Then ctl.Font = New Font(Font.Name, (6.5))
            Next
        End If
    End Sub

    Private Sub MTxtDateto_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MTxtDateto.MaskInputRejected

    End Sub

End Class
