''' <summary>
''' Adds or edits one equipment record in the "HE" table, attached either to a house or to one of
''' that house's rooms. The caller sets LblHouseName.Tag to a house id, and sets either EquId (a
''' room to preselect) or UpdateId (the record to edit), then calls FindingDataRow to fill the
''' controls. ListArr is kept parallel to the ComboGroup items so that a selected index maps back to
''' an id. SaveMe checks the name and date, then runs a parameterized INSERT or UPDATE over the
''' shared connection strConn and closes the form only on success. The buy price keeps its decimal
''' value in its Tag while its Text shows the formatted figure.
''' </summary>
Public Class Add_Equipment
    ''' <summary>
    ''' In add mode this is matched against room ids, so a value that matches no room leaves the
    ''' house entry (index 0) selected.
    ''' </summary>
    Public EquId As String = ""
    ''' <summary>
    ''' An empty value means add mode. Any other value is the id of the record being edited, and
    ''' AddNewDataRow also writes to it.
    ''' </summary>
    Public UpdateId As String = ""
    ''' <summary>
    ''' Holds ids parallel to ComboGroup items: index 0 is the house id and index i+1 is the id of
    ''' the room shown at item i+1.
    ''' </summary>
    Dim ListArr(0) As String

    Private Sub Add_Equipment_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.TxtName.Focus()
    End Sub

    Private Sub Add_Equipment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Clicking the form background hides the date popup, and moving focus to SaveBut takes it
        ' off the date box.
        Me.MonthCalendar1.Visible = False
        Me.SaveBut.Focus()
    End Sub

    Private Sub Add_Equipment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MTxtBuyDate.Mask = MaskDateformatStr
    End Sub
    Public Sub FindingDataRow()
        ' Must run after LblHouseName.Tag is set, because both the house lookup and FillInCombobox
        ' read that tag.
        Dim MyView As New DataView(TheDataSet.Tables("H"))
        Dim Index As Integer

        ' Find needs the view sorted on the searched column. If no house matches, the label text
        ' is left as it was and still becomes combo entry 0.
        MyView.Sort = "House_Id"
        Index = MyView.Find(Me.LblHouseName.Tag)
        If Index > -1 Then
            Me.LblHouseName.Text = MyView.Item(Index).Item("House_Name").ToString
        End If

        If UpdateId = "" Then
            'adding equipment
            Me.Text = MDI_Main.AddNewMenu.Text & " " & My.Resources.FormTitle.String2
            FillInCombobox(EquId)
            Me.TxtName.Text = ""
            ' Save reads the price from Tag, not from the displayed text.
            Me.TxtBuyPrice.Tag = Decimal.Zero
            Me.TxtBuyPrice.Text = FormatNumber(Me.TxtBuyPrice.Tag, DecimalsInt)
            Me.MTxtBuyDate.Text = ""
            Me.Txtmemo.Text = ""
        Else
            'Me is Editing Equipment
            Me.Text = MDI_Main.EditMenu.Text & " " & My.Resources.FormTitle.String2

            Dim MyDataview As New DataView(TheDataSet.Tables("HE")) 'Equipment Table
            MyDataview.RowFilter = "Equ_Id = '" & UpdateId & "'"
            If MyDataview.Count > 0 Then
                ' The stored House_Id is compared against room ids, so a record saved under a room
                ' reselects that room, while one saved under the house itself falls back to index
                ' 0.
                FillInCombobox(MyDataview(0).Item("House_Id").ToString)
                Me.TxtName.Text = MyDataview(0).Item("Equ_name").ToString
                Me.MTxtBuyDate.Text = MyDataview(0).Item("Equ_BuyDate").ToString
                ' The price is rounded with Rounding45 and then shown with DecimalsInt decimals,
                ' the same way TxtBuyPrice_TextChanged treats typed input.
                Me.TxtBuyPrice.Tag = Rounding45(CDec(MyDataview(0).Item("Equ_Price")))
                Me.TxtBuyPrice.Text = FormatNumber(Me.TxtBuyPrice.Tag, DecimalsInt)
                Me.Txtmemo.Text = MyDataview(0).Item("Equ_Memo").ToString
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                MyDataview.Dispose()
                Me.Close()
            End If
            MyDataview.Dispose()
        End If
        MyView.Dispose()
    End Sub
    ''' <summary>
    ''' Rebuilds the house/room list and selects the room whose id equals TheSelectionId, or the
    ''' house when none does.
    ''' </summary>
    Private Sub FillInCombobox(ByVal TheSelectionId As String)
        Dim SelectedIndex As Long = 0
        Dim MyDataView As New DataView(TheDataSet.Tables("R"))
        MyDataView.RowFilter = "House_Id='" & Me.LblHouseName.Tag & "'"
        MyDataView.Sort = "Room_Name"
        ' VB's ReDim takes an upper bound, so this gives Count+1 slots: for example, 3 rooms give
        ' indices 0 to 3, one for the house plus three rooms.
        ReDim ListArr(MyDataView.Count)
        Me.ComboGroup.Items.Clear()
        Me.ComboGroup.Items.Add(Me.LblHouseName.Text)
        'set (0) is house
        ListArr(0) = Me.LblHouseName.Tag

        If MyDataView.Count > 0 Then
            Dim i As Integer
            For i = 0 To MyDataView.Count - 1
                Me.ComboGroup.Items.Add(MyDataView(i).Item("Room_Name").ToString)
                ListArr(i + 1) = MyDataView(i).Item("Room_Id").ToString
                If TheSelectionId = MyDataView(i).Item("Room_Id").ToString Then
                    SelectedIndex = i + 1
                End If
            Next
        End If
        MyDataView.Dispose()
        ' Selection is set only after the list and ListArr are both complete, so the index is
        ' always valid for ListArr.
        Me.ComboGroup.SelectedIndex = SelectedIndex
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveMe()

    End Sub
    Private Sub SaveMe()
        Dim ErrMsg As String = ""

        Me.MTxtBuyDate.Text = Me.MTxtBuyDate.Text.Trim

        If Me.TxtName.Text.Trim = "" Then
            ErrMsg = My.Resources.MsgBoxGeneral.String5 & vbCrLf
        End If
        ' A result of "False" marks an invalid date. Any other result is kept in Tag for the save
        ' methods, so an empty date box is not rejected here.
        Me.MTxtBuyDate.Tag = TranslateDateForDB(Me.MTxtBuyDate.Text.ToString)
        If Me.MTxtBuyDate.Tag = "False" Then
            ErrMsg &= My.Resources.MsgBoxGeneral.String23 & vbCrLf & vbCrLf
            Me.MTxtBuyDate.Text = ""
        End If
        ' Messages are collected first so a missing name and a bad date are reported in a single
        ' box.
        If ErrMsg = "" Then
            If UpdateId = "" Then
                ' The form stays open with the user's entries when the write fails.
                If AddNewDataRow() Then Me.Close()
            Else
                If UpdateDataRow() Then Me.Close()
            End If
        Else
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Function UpdateDataRow() As Boolean
        Dim ComUpdate As New OleDb.OleDbCommand("UPDATE [HE] SET [House_Id] = @House_Id," & _
           "[Equ_name] = @Equ_name," & _
           "[Equ_BuyDate] = @Equ_BuyDate," & _
           "[Equ_Price] = @Equ_Price ," & _
           "[Equ_Memo] = @Equ_Memo " & _
           "WHERE [Equ_Id] = @Equ_Id", strConn)

        ' OleDb binds parameters by position, so each Add must follow the order of the
        ' placeholders in the SQL. House_Id receives either the house id or a room id, depending
        ' on the combo selection.
        ComUpdate.Parameters.Add(New OleDb.OleDbParameter("@House_Id", ListArr(Me.ComboGroup.SelectedIndex)))
        ComUpdate.Parameters.Add(New OleDb.OleDbParameter("@Equ_name", Me.TxtName.Text.Trim))
        ComUpdate.Parameters.Add(New OleDb.OleDbParameter("@Equ_BuyDate", Me.MTxtBuyDate.Tag.ToString))
        ComUpdate.Parameters.Add(New OleDb.OleDbParameter("@Equ_Price", Me.TxtBuyPrice.Tag))
        ComUpdate.Parameters.Add(New OleDb.OleDbParameter("@Equ_Memo", Me.Txtmemo.Text))
        ComUpdate.Parameters.Add(New OleDb.OleDbParameter("@Equ_Id", UpdateId))

        Try
            strConn.Open()
            ComUpdate.ExecuteNonQuery()
            UpdateDataRow = True
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AE_UDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            UpdateDataRow = False
        Finally
            strConn.Close()
            ComUpdate.Dispose()
            ' GetEquip runs after every attempt, whether the update succeeded or failed.
            GetEquip()
        End Try

    End Function
    ''' <summary>
    ''' This assigns Me.UpdateId as a side effect, so after it succeeds the form holds the new
    ''' record's id.
    ''' </summary>
    Private Function AddNewDataRow() As Boolean
        Dim TotalLength As Long = 0
        Dim MyDataview As New DataView(TheDataSet.Tables("HE")) 'Equipment Table
        ' Builds ids of the form "HE" followed by the unpadded year, month, day and a counter. The
        ' counter rises 1, 2, 3 and so on until no row in the in-memory table has that id.
        Do
            TotalLength += 1
            Me.UpdateId = "HE" & Now().Year & Now().Month & Now().Day & TotalLength.ToString
            ' The id would pass 30 characters only after the counter had gained many digits; the
            ' loop then gives up and clears UpdateId.
            If Me.UpdateId.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Me.UpdateId = ""
                Return False
            End If
            MyDataview.RowFilter = "Equ_Id='" & UpdateId & "'"
        Loop Until MyDataview.Count = 0

        MyDataview.Dispose()

        ' Equ_Order always starts at 0 for a new record.
        Dim Commander As New OleDb.OleDbCommand("INSERT INTO [HE]" & _
                                   "([Equ_Id],[House_Id],[Equ_name],[Equ_BuyDate],[Equ_Price],[Equ_Memo],[Equ_Order])" & _
                                   " VALUES(@Equ_Id,@House_Id,@Equ_name,@Equ_BuyDate,@Equ_Price,@Equ_Memo,0)", strConn)
        Commander.Parameters.Add(New OleDb.OleDbParameter("@Equ_Id", UpdateId))
        Commander.Parameters.Add(New OleDb.OleDbParameter("@House_Id", ListArr(Me.ComboGroup.SelectedIndex)))
        Commander.Parameters.Add(New OleDb.OleDbParameter("@Equ_name", Me.TxtName.Text.Trim))
        Commander.Parameters.Add(New OleDb.OleDbParameter("@Equ_BuyDate", Me.MTxtBuyDate.Tag.ToString))
        Commander.Parameters.Add(New OleDb.OleDbParameter("@Equ_Price", Me.TxtBuyPrice.Tag))
        Commander.Parameters.Add(New OleDb.OleDbParameter("@Equ_Memo", Me.Txtmemo.Text))

        Try
            strConn.Open()
            Commander.ExecuteNonQuery()
            AddNewDataRow = True
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AE_ANDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            ' Clearing UpdateId keeps the form in add mode, so pressing Save again retries the
            ' insert instead of updating a row that does not exist.
            Me.UpdateId = ""
            AddNewDataRow = False
        Finally
            strConn.Close()
            Commander.Dispose()
            GetEquip()
        End Try
    End Function
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub MTxtBuyDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtBuyDate.GotFocus
        ' The typed text is converted first; an invalid or empty result opens the calendar on
        ' today, otherwise on the typed date.
        Dim NewDate As String = TranslateDateForDB(sender.text)

        Select Case NewDate
            Case "False", ""
                Me.MonthCalendar1.SetSelectionRange(Date.Today, Date.Today)
            Case Else
                Me.MonthCalendar1.SetSelectionRange(TranslateDate(NewDate), TranslateDate(NewDate))
        End Select

        ' Offsets by Panel2 so the popup lines up horizontally with the date box inside that
        ' panel.
        Me.MonthCalendar1.Left = Me.Panel2.Left + Me.MTxtBuyDate.Left
        Me.MonthCalendar1.Visible = True

    End Sub
    Private Sub MTxtBuyDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtBuyDate.LostFocus
        ' Keeps the popup open when focus moved into the calendar itself, so the user can click a
        ' day.
        If MonthCalendar1.Focused = False Then
            Me.MonthCalendar1.Visible = False
        End If
    End Sub
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ' Dragging a range collapses it back to its first day, so only a single date is ever
        ' selected.
        If e.End <> e.Start Then MonthCalendar1.SetDate(e.Start)
    End Sub
    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' The format comes from the first row of the "S" table. "yyyy/MM/dd" is escaped so the
        ' slashes stay literal rather than becoming the culture's date separator, which keeps the
        ' text matching the mask.
        Me.MTxtBuyDate.Text = Format(Me.MonthCalendar1.SelectionRange.Start, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
        Me.MonthCalendar1.Visible = False
    End Sub
    Private Sub TxtBuyPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBuyPrice.TextChanged
        ' Runs on every change, so Tag always follows the current text. Negative or non-numeric
        ' text leaves Tag at zero, and LostFocus then shows that zero.
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = Rounding45(CDec(sender.Text))
        ElseIf sender.Text = "" Then
            sender.Tag = Decimal.Zero
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Tag = Decimal.Zero
        End If
    End Sub
    Private Sub TxtBuyPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBuyPrice.LostFocus
        ' Replaces whatever was typed with the formatted value held in Tag.
        sender.Text = FormatNumber(sender.tag, DecimalsInt)
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_Equipment_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' On screens above 96 DPI, every direct child control gets a 6.5-point font in the form's
        ' font family. The size check stops later paints from creating new fonts, and controls
        ' nested inside panels are not reached.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            Dim MyControl As Object
            For Each MyControl In Me.Controls
                If MyControl.Font.Size <> 6.5 Then MyControl.Font = New Font(Me.Font.Name, 6.5)
            Next
        End If
    End Sub

    Private Sub MTxtBuyDate_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MTxtBuyDate.MaskInputRejected

    End Sub

    End Class
