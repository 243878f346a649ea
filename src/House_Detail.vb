' Edits one house record held in the shared dataset tables. FindingDataRow loads the row whose
' House_Id equals UpdateId into the controls. SaveHouseDetail validates the controls, writes them
' back with OleDb commands, then reloads the dataset through GetHouse, GetRoom and GetPeople. The
' house's rooms appear in DataGridView1, where they can be added or edited through Add_Room,
' deleted, or reordered, each change going straight to the database. Many controls use their Tag
' to hold either the value last loaded, for change detection, or a parsed value for saving.
' SaveBut.Tag is True when the controls match what was loaded or saved and False after any edit.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Public Class House_Detail
    ''' <summary>
    ''' House_Id of the house shown. Callers set it before FindingDataRow, which may replace it with
    ''' the first house's id when no row matches.
    ''' </summary>
    Public UpdateId As String = ""
    ''' <summary>
    ''' The date box that most recently got focus. MonthCalendar1_DateSelected writes the picked
    ''' date into it and uses its Name to choose where focus goes next.
    ''' </summary>
    Private actionObject As Windows.Forms.MaskedTextBox
    Private DateStr As String

    ''' <summary>
    ''' A click on the form background or its layout panels closes the date picker. Moving focus to
    ''' SaveBut takes it off any date box, so clicking that box again raises GotFocus and reopens
    ''' the calendar.
    ''' </summary>
    Private Sub House_Detail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click, TableLayoutPanel3.Click, TableLayoutPanel2.Click
        MonthCalendar1.Visible = False
        SaveBut.Focus()
    End Sub


    Private Sub House_Detail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both Basic editions hide the button for adding a new manager. The manager combo itself
        ' still works.
        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
            ButAddH.Visible = False
        End If

        MTxtBuyDate.Mask = MaskDateformatStr
        MTxtSaleDate.Mask = MaskDateformatStr

        ' The load-time Left is kept in the Tag because mTxtBuydate_GotFocus recomputes Left from
        ' it on every focus. Reading Left itself would push the calendar a further 70 pixels left
        ' each time.
        MonthCalendar1.Tag = MonthCalendar1.Left

        ' Items are added in UnitStr order, so an item's index is the unit code. FindingDataRow
        ' sets SelectedIndex straight from House_DefaultRentalUnit, and SaveHouseDetail stores
        ' SelectedIndex back.
        CombUnit.Items.Clear()
        For nowrow As Integer = 0 To UnitStr.Length - 1
            CombUnit.Items.Add(UnitStr(nowrow))
        Next

        ' Marks the form as holding no unsaved edits.
        SaveBut.Tag = True
    End Sub

    ''' <summary>
    ''' Fills every control from the house row with House_Id = UpdateId, so it must run after
    ''' UpdateId is set. CancelBut also calls it to discard edits by reloading. DataView.Find needs
    ''' the Sort on House_Id first and returns -1 when nothing matches.
    ''' </summary>
    Sub FindingDataRow()
        Dim vDataView As DataView
        Dim FirstItem As Integer


        vDataView = New DataView(TheDataSet.Tables("H"))
        vDataView.Sort = "House_Id"
        FirstItem = vDataView.Find(UpdateId)

        ' When the id is missing, the user is warned. If any houses exist, the first in House_Id
        ' order is shown instead and UpdateId follows it, so later saves and room queries use that
        ' house. With no houses, FirstItem stays -1 and the controls keep their previous contents.
        If FirstItem = -1 Then
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")

            'for msgbox problem
            If vDataView.Count > 0 Then
                UpdateId = vDataView(0)("House_Id").ToString
                FirstItem = 0
            End If

        End If

        If FirstItem > -1 Then

            LblTitle.Text = vDataView(FirstItem)("House_Name").ToString & " - " & My.Resources.FormTitle.String1

            ' The Tags keep the loaded user id and name. SaveHouseDetail skips the duplicate-id
            ' scan when the id is unchanged, and compares the name to decide which tree views to
            ' rebuild.
            TxtId.Text = vDataView(FirstItem)("House_UserId").ToString
            TxtId.Tag = vDataView(FirstItem)("House_UserId").ToString

            TxtHouseName.Tag = vDataView(FirstItem)("House_Name").ToString
            TxtHouseName.Text = vDataView(FirstItem)("House_Name").ToString

            TxtAddress.Text = vDataView(FirstItem)("House_Address").ToString

            FillInManager(vDataView(FirstItem)("MG_Id").ToString)


            ' An empty date column leaves the box blank rather than passing an empty string to
            ' TranslateDateFromDB.
            If Not vDataView(FirstItem)("House_BuyDate").ToString = "" Then
                MTxtBuyDate.Text = TranslateDateFromDB(vDataView(FirstItem)("House_BuyDate").ToString)
            Else
                MTxtBuyDate.Text = ""
            End If



            ' The Tag holds the rounded decimal that will be saved. Setting Text afterwards raises
            ' TxtBuyPrice_TextChanged, which parses the formatted text back into the Tag.
            TxtBuyPrice.Tag = Rounding45(CDec(vDataView(FirstItem)("House_BuyPrice").ToString))
            TxtBuyPrice.Text = FormatNumber(TxtBuyPrice.Tag, DecimalsInt)

            If Not vDataView(FirstItem)("House_SaleDate").ToString = "" Then
                MTxtSaleDate.Text = TranslateDateFromDB(vDataView(FirstItem)("House_SaleDate").ToString)
            Else
                MTxtSaleDate.Text = ""
            End If

            TxtSalePrice.Tag = Rounding45(CDec(vDataView(FirstItem)("House_SalePrice").ToString))
            TxtSalePrice.Text = FormatNumber(TxtSalePrice.Tag, DecimalsInt)

            TxtMemo.Text = vDataView(FirstItem)("House_Memo").ToString

            'For Disabled the Discountinue Save button
            CheckDiscountinue.Tag = CBool(vDataView(FirstItem)("House_CloseYn"))
            ' The Tag was filled just above, so when CheckedChanged fires here Checked equals Tag.
            ' The discontinue checks and the unsaved flag are therefore skipped during loading.
            CheckDiscountinue.Checked = vDataView(FirstItem)("House_CloseYn")

            TxtRental.Tag = Rounding45(CDec(vDataView(FirstItem)("House_DefaultRental")))
            TxtRental.Text = FormatNumber(TxtRental.Tag, DecimalsInt)
            CombUnit.SelectedIndex = vDataView(FirstItem)("House_DefaultRentalUnit")

            ' House_Colour holds an ARGB integer. The Tag keeps it so a save can tell whether the
            ' colour changed and the house tree needs rebuilding.
            LblColour.BackColor = Color.FromArgb(vDataView(FirstItem)("House_Colour"))
            LblColour.Tag = LblColour.BackColor.ToArgb


            ' The landlord is the People row whose Peop_Id is the letter L followed by the house
            ' id. If none exists, the landlord box and balance keep their previous contents.
            Dim LandlordView As New DataView(TheDataSet.Tables("P"))
            LandlordView.RowFilter = "Peop_Id='L" & UpdateId & "'"
            If LandlordView.Count > 0 Then
                TxtLandlord.Text = LandlordView(0)("Peop_Name").ToString

                LblLandlordBalance.Tag = Rounding45(CDec(LandlordView(0)("Peop_Balance")))
                LblLandlordBalance.Text = CheckNegative(LblLandlordBalance.Tag)
            End If
            LandlordView.Dispose()

            FillinRooms()


            ' FillinRooms selected the first row. Clearing it starts with no room selected, so
            ' CheckButton disables the move, edit and delete buttons.
            DataGridView1.ClearSelection()
            CheckButton()

        End If

        TxtId.Focus()
        vDataView.Dispose()
        ' Setting the fields above raised the change handlers, which set SaveBut.Tag to False.
        ' Resetting it last marks the freshly loaded values as saved.
        SaveBut.Tag = True
    End Sub

    ''' <summary>
    ''' Rebuilds the room grid from this house's R rows, ordered by Room_Order, which the up and
    ''' down buttons rewrite as 0, 1, 2 and so on. Grid row i is view row i.
    ''' </summary>
    Private Sub FillinRooms()
        Dim vDataView As New DataView(TheDataSet.Tables("R"))
        vDataView.RowFilter = "House_Id='" & UpdateId & "'"
        vDataView.Sort = "Room_Order"

        DataGridView1.Rows.Clear()

        If vDataView.Count > 0 Then
            For i As Integer = 0 To vDataView.Count - 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows(i).Cells("Room_Id").Value = vDataView(i)("Room_Id").ToString

                DataGridView1.Rows(i).Cells("Room_Name").Value = vDataView(i)("Room_Name").ToString

                ' Shown as the formatted default rental, a slash, and the short unit name looked
                ' up by unit code in UnitSimpleStr2.
                DataGridView1.Rows(i).Cells("DefaultRental").Value = FormatNumber(Rounding45(CDec(vDataView(i)("Room_DefaultRental"))), DecimalsInt) & " / " & UnitSimpleStr2(CInt(vDataView(i)("Room_DefaultRentalUnit")))
                ' Closed rooms are marked with an X; open ones get an empty cell.
                If CBool(vDataView(i)("Room_CloseYn").ToString) Then
                    DataGridView1.Rows(i).Cells("ClosePic").Value = "X"
                Else
                    DataGridView1.Rows(i).Cells("ClosePic").Value = ""
                End If
                DataGridView1.Rows(i).Cells("Memo").Value = vDataView(i)("Room_memo").ToString

                ' The Rental column is computed by CountRoomRental from the room id.
                DataGridView1.Rows(i).Cells("Rental").Value = CountRoomRental(vDataView(i)("Room_Id").ToString)

            Next

            ' Guarded by the count check, since Rows(0) would fail on an empty grid.
            DataGridView1.Rows(0).Selected = True

        End If

        vDataView.Dispose()
    End Sub


    ''' <summary>
    ''' Manager ids kept in step with ComboManager's items: MGId(i) is the MG_Id of item i.
    ''' SaveHouseDetail reads it by SelectedIndex.
    ''' </summary>
    Private MGId() As String

    ''' <summary>
    ''' Refills ComboManager in MG_Sort order and selects the manager whose id equals TheId, falling
    ''' back to the first manager when none matches. With no managers the combo is left empty and
    ''' unselected, which SaveHouseDetail rejects.
    ''' </summary>
    Public Sub FillInManager(ByVal TheId As String)
        Dim FirstItem As Integer = 0
        ComboManager.Items.Clear()

        Dim MGView As New DataView(TheDataSet.Tables("MG"))
        MGView.Sort = "MG_Sort"
        ' ReDim takes an upper bound, so Count managers give Count + 1 slots and the last stays
        ' Nothing. ButAddH_Click grows the array from that length.
        ReDim MGId(MGView.Count)

        If MGView.Count > 0 Then
            For i As Integer = 0 To MGView.Count - 1
                ComboManager.Items.Add(MGView(i)("MG_Name").ToString)
                MGId(i) = MGView(i)("MG_Id").ToString

                If TheId = MGView(i)("MG_Id").ToString Then
                    FirstItem = i
                End If

            Next
            ComboManager.SelectedIndex = FirstItem
        End If

    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        CheckButton()
    End Sub

    ''' <summary>
    ''' Up is enabled only when the selected row is not the first, and down only when it is not the
    ''' last. With zero or one row, or no selection, both are off. Example: three rows with the last
    ''' selected gives up on and down off. Edit and delete need any selection.
    ''' </summary>
    Private Sub CheckButton()
        If DataGridView1.RowCount <= 1 Then
            ButDownListBox.Enabled = False
            ButUpListBox.Enabled = False
        Else
            If DataGridView1.SelectedRows.Count > 0 Then
                Dim selectrow As Integer = DataGridView1.SelectedRows(0).Index
                If selectrow = 0 Then
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = False
                ElseIf selectrow = DataGridView1.RowCount - 1 Then
                    ButDownListBox.Enabled = False
                    ButUpListBox.Enabled = True
                Else
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = True
                End If
            Else
                ButDownListBox.Enabled = False
                ButUpListBox.Enabled = False
            End If
        End If

        If DataGridView1.SelectedRows.Count > 0 Then
            ButEdit.Enabled = True
            ButMin.Enabled = True
        Else
            ButEdit.Enabled = False
            ButMin.Enabled = False
        End If
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveHouseDetail(True)
    End Sub

    ''' <summary>
    ''' Validates the controls, collecting every problem into one message, and writes the house only
    ''' when there are none. MsgYn False suppresses the success message for callers that save
    ''' silently; errors are still shown.
    ''' </summary>
    Public Sub SaveHouseDetail(ByVal MsgYn As Boolean)
        Dim Msgstr As String = ""
        TxtId.Text = TxtId.Text.Trim
        TxtHouseName.Text = TxtHouseName.Text.Trim
        MTxtSaleDate.Text = MTxtSaleDate.Text.Trim
        MTxtBuyDate.Text = MTxtBuyDate.Text.Trim


        Dim HView As New DataView(TheDataSet.Tables("H"))

        ' Name, landlord and a chosen manager are all required.
        If TxtHouseName.Text = "" Or TxtLandlord.Text = "" Or ComboManager.SelectedIndex < 0 Then
            Msgstr = My.Resources.MsgBoxGeneral.String5 & vbCrLf & vbCrLf
        End If

        ' TranslateDateForDB converts the displayed date to stored form, and the code treats the
        ' string False as its parse failure. A bad date is cleared from its box and reported,
        ' which stops the save.
        MTxtBuyDate.Tag = TranslateDateForDB(MTxtBuyDate.Text.ToString)
        MTxtSaleDate.Tag = TranslateDateForDB(MTxtSaleDate.Text.ToString)

        If MTxtBuyDate.Tag = "False" Or MTxtSaleDate.Tag = "False" Then
            Msgstr += My.Resources.MsgBoxGeneral.String23 & vbCrLf & vbCrLf
            If MTxtBuyDate.Tag = "False" Then
                MTxtBuyDate.Text = ""
            End If
            If MTxtSaleDate.Tag = "False" Then
                MTxtSaleDate.Text = ""
            End If

        End If

#Region "Id check - start"
        ' The user id must be non-empty. If it changed from the loaded value, it must also not
        ' equal the House_UserId of any house.
        If TxtId.Text = "" Then
            Msgstr += My.Resources.MsgBoxGeneral.String5 & vbCrLf & vbCrLf
        Else
            If TxtId.Text = TxtId.Tag Then

            Else
                ' An empty filter scans all houses. The current house's own row still holds the
                ' old id, which differs from the new text, so it never counts as a clash.
                HView.RowFilter = ""
                If HView.Count > 0 Then
                    For i As Integer = 0 To HView.Count - 1
                        If HView(i)("House_UserId").ToString = TxtId.Text Then
                            Msgstr += My.Resources.MsgBoxGeneral.String64 & vbCrLf & vbCrLf
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
#End Region


        ' Nothing is written when any check failed.
        If Msgstr = "" Then


            Dim strSQL As String
            ' OleDb binds parameters by position, not by name, so the Add calls below must follow
            ' the order of the placeholders in this statement.
            strSQL = "update H SET " _
                & "House_UserId=@House_UserId,House_Name=@House_Name,House_Address=@House_Address," _
                & "House_BuyDate=@House_BuyDate,House_BuyPrice=@House_BuyPrice,House_SaleDate=@House_SaleDate,House_SalePrice=@House_SalePrice," _
                & "House_DefaultRental=@House_DefaultRental,House_DefaultRentalUnit=@House_DefaultRentalUnit,House_CloseYn=@House_CloseYn," _
                & "House_Memo=@House_Memo,House_Colour=@House_Colour,MG_Id=@MGId WHERE House_Id=@House_Id"

            Dim myCommand As New OleDbCommand(strSQL, strConn)

            myCommand.Parameters.Add(New OleDbParameter("@House_UserId", TxtId.Text))
            myCommand.Parameters.Add(New OleDbParameter("@House_Name", TxtHouseName.Text))
            myCommand.Parameters.Add(New OleDbParameter("@House_Address", TxtAddress.Text))
            ' The Tags hold the parsed values: dates in database form, and amounts as the decimals
            ' set by TxtBuyPrice_TextChanged.
            myCommand.Parameters.Add(New OleDbParameter("@House_BuyDate", MTxtBuyDate.Tag.ToString))
            myCommand.Parameters.Add(New OleDbParameter("@House_BuyPrice", TxtBuyPrice.Tag))
            myCommand.Parameters.Add(New OleDbParameter("@House_SaleDate", MTxtSaleDate.Tag.ToString))
            myCommand.Parameters.Add(New OleDbParameter("@House_SalePrice", TxtSalePrice.Tag))
            myCommand.Parameters.Add(New OleDbParameter("@House_DefaultRental", TxtRental.Tag))
            ' The unit index doubles as the stored unit code.
            myCommand.Parameters.Add(New OleDbParameter("@House_DefaultRentalUnit", CombUnit.SelectedIndex))
            myCommand.Parameters.Add(New OleDbParameter("@House_CloseYn", CheckDiscountinue.Checked))
            myCommand.Parameters.Add(New OleDbParameter("@House_Memo", TxtMemo.Text))
            myCommand.Parameters.Add(New OleDbParameter("@House_Colour", LblColour.BackColor.ToArgb))
            myCommand.Parameters.Add(New OleDbParameter("@MG_Id", MGId(ComboManager.SelectedIndex)))
            myCommand.Parameters.Add(New OleDbParameter("@House_Id", UpdateId))

            'Follow upto House
            Dim myCommand2 As New OleDbCommand("Update R Set Room_CloseYn=@CloseYn where House_Id=@House_Id", strConn)
            ' This is the closed flag for every room of the house. Its value is filled in inside
            ' the Try, once it is known whether rooms need updating.
            myCommand2.Parameters.Add(New OleDbParameter("@CloseYn", OleDbType.Boolean))
            myCommand2.Parameters.Add(New OleDbParameter("@House_Id", UpdateId))

            ' Keeps the landlord People row's name and closed flag in step with the house.
            Dim MyCommand3 As New OleDbCommand("Update P Set Peop_CloseYn=@CloseYn, Peop_Name=@Peop_Name where Peop_Id=@Peop_Id", strConn)
            MyCommand3.Parameters.Add(New OleDbParameter("@CloseYn", OleDbType.Boolean))
            MyCommand3.Parameters.Add(New OleDbParameter("@Peop_Name", TxtLandlord.Text))
            MyCommand3.Parameters.Add(New OleDbParameter("@Peop_Id", "L" & UpdateId))

            ' Both shared connections are opened here and closed in Finally, whether or not a
            ' command fails.
            Try
                strConn.Open()
                strConnA.Open()

                myCommand.ExecuteNonQuery()
                ' Once the house row is written, the new id becomes the baseline for the next
                ' duplicate check.
                TxtId.Tag = TxtId.Text


                ' The condition reduces to: checked, or changed from the loaded value. Closing the
                ' house closes all its rooms, and reopening it (Tag True, now unchecked) reopens
                ' them all. A house that stays open leaves each room's own closed flag alone.
                If CheckDiscountinue.Checked OrElse (Not CheckDiscountinue.Checked AndAlso Not CheckDiscountinue.Checked = CheckDiscountinue.Tag) Then

                    myCommand2.Parameters("@CloseYn").Value = CheckDiscountinue.Checked
                    myCommand2.ExecuteNonQuery()
                End If

                MyCommand3.Parameters("@CloseYn").Value = CheckDiscountinue.Checked
                ' The landlord row always follows the house's closed flag.
                MyCommand3.ExecuteNonQuery()
                SaveBut.Tag = True

                ' Reloads the dataset tables so this form's views and other forms see the written
                ' rows.
                GetHouse()
                GetRoom()
                GetPeople()
                If MsgYn Then
                    MsgBox(My.Resources.MsgBoxGeneral.String33, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                End If

                ' Compared with the values loaded by FindingDataRow. A renamed house rebuilds both
                ' the house and tenant trees in MDI_Main, while a change only in the closed flag
                ' or colour rebuilds the house tree alone.
                If Not TxtHouseName.Tag = TxtHouseName.Text Then
                    MDI_Main.FillInTreeViewHouse("House_Order, House_Name")
                    MDI_Main.FillInTreeViewTenant("Ten_Order,Ten_Company")
                    MDI_Main.CheckforReload()
                ElseIf Not CheckDiscountinue.Tag = CheckDiscountinue.Checked OrElse Not LblColour.Tag = LblColour.BackColor.ToArgb Then
                    MDI_Main.FillInTreeViewHouse("House_Order, House_Name")
                    MDI_Main.CheckforReload()
                End If

            Catch myException As Exception
                ' The message carries the tag HD_SBC so the failing routine can be identified.
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HD_SBC" & vbCrLf & myException.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConn.Close()
                strConnA.Close()
                myCommand.Dispose()
                myCommand2.Dispose()
                HView.Dispose()
            End Try
        Else
            MsgBox(Msgstr, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End If

    End Sub

    ''' <summary>
    ''' Shared by both date boxes. It records which box the calendar serves, places the calendar
    ''' just below that box, and preselects the box's date, or today when the box is empty or
    ''' unparseable.
    ''' </summary>
    Private Sub mTxtBuydate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtBuyDate.GotFocus, MTxtSaleDate.GotFocus
        actionObject = CType(sender, Windows.Forms.MaskedTextBox)
        ' Adding TableLayoutPanel2.Top turns the box's Top, which the code treats as relative to
        ' that panel, into a form position.
        MonthCalendar1.Top = sender.top + sender.height + TableLayoutPanel2.Top
        ' Offset 70 pixels left of the position saved at load.
        MonthCalendar1.Left = MonthCalendar1.Tag - 70

        Dim DateStr As String
        DateStr = TranslateDateForDB(sender.text)
        ' An empty box gives an empty string and an invalid one gives False; both fall back to
        ' today.
        Select Case DateStr
            Case "False", ""
                MonthCalendar1.SetSelectionRange(Date.Today, Date.Today)
            Case Else
                MonthCalendar1.SetSelectionRange(TranslateDate(DateStr), TranslateDate(DateStr))
        End Select
        MonthCalendar1.Visible = True
    End Sub

    ''' <summary>
    ''' Clicking the calendar takes focus from the box. Keeping it visible in that case lets
    ''' DateSelected run.
    ''' </summary>
    Private Sub mTxtBuydate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtBuyDate.LostFocus, MTxtSaleDate.LostFocus
        If Not MonthCalendar1.Focused Then
            MonthCalendar1.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Writes the picked date into the active box using the date format stored in the S table. It
    ''' then hides the calendar and moves focus to the amount that goes with that date.
    ''' </summary>
    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected

        ' In a .NET custom format a slash stands for the culture's date separator. yyyy/MM/dd is
        ' therefore given escaped slashes to force literal ones; other stored formats are used as
        ' they are.
        actionObject.Text = Format(MonthCalendar1.SelectionRange.Start, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString))

        MonthCalendar1.Visible = False

        If actionObject.Name = "MTxtBuyDate" Then
            TxtBuyPrice.Focus()
        Else
            TxtSalePrice.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Discards edits by reloading all controls from the dataset.
    ''' </summary>
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        FindingDataRow()
    End Sub


    ''' <summary>
    ''' Turning discontinue on is refused, and the box unchecked again, while this house has any
    ''' open HR row or any Rec row, matched through the filter built by MakeingHouseRoomString. Any
    ''' change that stands away from the loaded value clears SaveBut.Tag.
    ''' </summary>
    Private Sub CheckDiscountinue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDiscountinue.CheckedChanged
        If Not CheckDiscountinue.Checked = CheckDiscountinue.Tag AndAlso CheckDiscountinue.Checked Then
            Dim MyView As New DataView(TheDataSet.Tables("HR"))
            MyView.RowFilter = "(" & MakeingHouseRoomString(UpdateId, "House_Id") & ") and HR_CloseYn=False"
            If MyView.Count > 0 Then
                MsgBox(My.Resources.MsgBoxGeneral.String7 & vbCrLf & My.Resources.MsgBoxGeneral.String79, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                ' Setting Checked here re-enters this handler. The refused branch only runs when
                ' the loaded Tag is False, so the new value equals Tag and neither branch runs
                ' again.
                CheckDiscountinue.Checked = False
            Else
                Dim MyView2 As New DataView(TheDataSet.Tables("Rec"))
                MyView2.RowFilter = MakeingHouseRoomString(UpdateId, "House_Id")
                If MyView2.Count > 0 Then
                    MsgBox(My.Resources.MsgBoxGeneral.String7 & vbCrLf & My.Resources.MsgBoxGeneral.String79, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                    CheckDiscountinue.Checked = False
                Else
                    SaveBut.Tag = False
                End If
                MyView2.Dispose()
            End If
            MyView.Dispose()
        ElseIf Not CheckDiscountinue.Checked = CheckDiscountinue.Tag Then
            SaveBut.Tag = False
        End If

    End Sub



    ''' <summary>
    ''' Any edit to these fields marks the form as having unsaved changes.
    ''' </summary>
    Private Sub TxtAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAddress.TextChanged, TxtHouseName.TextChanged, MTxtSaleDate.TextChanged, MTxtBuyDate.TextChanged, TxtMemo.TextChanged, CombUnit.SelectedIndexChanged, LblColour.BackColorChanged, TxtLandlord.TextChanged, TxtId.TextChanged
        SaveBut.Tag = False
    End Sub

    ''' <summary>
    ''' Opens Add_Room for a new room of this house. Add_Room.UpdateId is cleared first and is
    ''' non-empty afterwards only when the dialog stored a room.
    ''' </summary>
    Private Sub ButAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAdd.Click
        Add_Room.HouseId = UpdateId
        Add_Room.UpdateId = ""
        Add_Room.FindingDataRow()
        Add_Room.ShowDialog()

        ' The new room is looked up in R by Room_Id within this house and inserted at the top of
        ' the grid instead of rebuilding it. If it is not found, only the selection is reset.
        If Not Add_Room.UpdateId = "" Then
            Dim rView As New DataView(TheDataSet.Tables("R"))
            rView.RowFilter = "House_Id='" & UpdateId & "'"
            rView.Sort = "Room_Id"
            Dim founded As Integer = rView.Find(Add_Room.UpdateId)
            If founded > -1 Then

                DataGridView1.Rows.Insert(0)
                With DataGridView1.Rows(0)
                    .Cells("Room_Id").Value = rView(founded)("Room_Id").ToString

                    .Cells("Room_Name").Value = rView(founded)("Room_Name").ToString

                    .Cells("DefaultRental").Value = FormatNumber(Rounding45(CDec(rView(founded)("Room_DefaultRental"))), DecimalsInt) & " / " & UnitSimpleStr2(CInt(rView(founded)("Room_DefaultRentalUnit")))

                    .Cells("Rental").Value = CountRoomRental(rView(founded)("Room_Id").ToString)

                    If CBool(rView(founded)("Room_CloseYn").ToString) Then
                        .Cells("ClosePic").Value = "X"
                    Else
                        .Cells("ClosePic").Value = ""
                    End If
                    .Cells("Memo").Value = rView(founded)("Room_memo").ToString


                End With

            End If
            DataGridView1.ClearSelection()
            If DataGridView1.RowCount > 0 Then
                DataGridView1.Rows(0).Selected = True
            End If
            rView.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected rooms that have no open HR row and no Rec row; rooms that have them are
    ''' listed as in use. The user confirms a single message listing both groups.
    ''' </summary>
    Private Sub ButMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMin.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim DeleteIds, DeleteNames, MsgStr, UsedName As String
            UsedName = ""
            DeleteIds = ""
            DeleteNames = ""

            Dim HRView As New DataView(TheDataSet.Tables("HR"))
            ' HR and Rec are searched on their House_Id column using the room id, so in these
            ' tables that column holds room ids.
            HRView.RowFilter = "HR_CloseYn=false"
            HRView.Sort = "House_Id"
            Dim RecView As New DataView(TheDataSet.Tables("Rec"))
            RecView.Sort = "House_Id"
            Dim Founded As Integer = -1

            For i As Integer = 0 To DataGridView1.SelectedRows.Count - 1
                Founded = HRView.Find(DataGridView1.SelectedRows(i).Cells("Room_Id").Value)
                If Founded > -1 Then
                    UsedName &= DataGridView1.SelectedRows(i).Cells("Room_Name").Value & vbCrLf
                Else
                    Founded = RecView.Find(DataGridView1.SelectedRows(i).Cells("Room_Id").Value)
                    If Founded > -1 Then
                        UsedName &= DataGridView1.SelectedRows(i).Cells("Room_Name").Value & vbCrLf
                    Else
                        ' Ids and names are appended in the same branch, so after splitting, the
                        ' i-th id and the i-th name belong to the same room.
                        DeleteIds &= DataGridView1.SelectedRows(i).Cells("Room_Id").Value & ";"
                        DeleteNames &= DataGridView1.SelectedRows(i).Cells("Room_Name").Value & vbCrLf
                    End If
                End If
            Next
            HRView.Dispose()
            RecView.Dispose()

            MsgStr = ""
            If UsedName <> "" Then
                MsgStr = MsgStr & My.Resources.MsgBoxGeneral.String36 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf & vbCrLf & vbCrLf & UsedName
                MsgStr &= vbCrLf
            End If

            If DeleteNames <> "" Then
                MsgStr = MsgStr & My.Resources.MsgBoxGeneral.String57 & vbCrLf & vbCrLf & DeleteNames
                MsgStr &= vbCrLf & vbCrLf
            End If

            ' AndAlso short-circuits, so no dialog appears when there is nothing to report.
            If MsgStr <> "" AndAlso MsgBox(MsgStr, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                Dim DelRoomCommand As New OleDbCommand("delete from R where Room_Id=@Room_Id", strConn)
                DelRoomCommand.Parameters.Add(New OleDbParameter("@Room_Id", OleDbType.VarChar))

                ' HR commands run on strConnA while room deletes use strConn, so both connections
                ' are opened below.
                Dim DelHRCommand As New OleDbCommand("delete from HR where HR_Id=@HRId", strConnA)
                DelHRCommand.Parameters.Add("@HRId", OleDbType.Char)

                Dim UpdHRCommand As New OleDbCommand("update HR Set House_Id=@HouseName where HR_Id=@HRId", strConnA)
                UpdHRCommand.Parameters.Add("@HouseName", OleDbType.Char)
                UpdHRCommand.Parameters.Add("@HRId", OleDbType.Char)

                Dim RoomHRView As New DataView(TheDataSet.Tables("HR"))

                Dim AryRoomId() As String = DeleteIds.Split(";"c)
                Dim AryRoomName() As String = DeleteNames.Split(New String() {vbCrLf}, StringSplitOptions.None)

                If AryRoomId.Length > 0 Then
                    Try
                        strConn.Open()
                        strConnA.Open()

                        Dim TenView As New DataView(TheDataSet.Tables("T"))
                        TenView.Sort = "Ten_Id"

                        ' For each room, the HR rows pointing at it are handled first. If the
                        ' tenant still exists in T, the HR row's House_Id is overwritten with the
                        ' room name so the record stays readable once the room is gone; otherwise
                        ' the HR row is deleted. Then the room row itself is deleted.
                        For i As Integer = 0 To AryRoomId.Length - 1
                            RoomHRView.RowFilter = "House_Id='" & AryRoomId(i) & "'"
                            If RoomHRView.Count > 0 Then
                                For j As Integer = 0 To RoomHRView.Count - 1
                                    If TenView.Find(RoomHRView(j)("Ten_Id").ToString) > -1 Then
                                        UpdHRCommand.Parameters("@HouseName").Value = AryRoomName(i)
                                        UpdHRCommand.Parameters("@HRId").Value = RoomHRView(j)("HR_Id").ToString
                                        UpdHRCommand.ExecuteNonQuery()
                                    Else
                                        DelHRCommand.Parameters("@HRId").Value = RoomHRView(j)("HR_Id").ToString
                                        DelHRCommand.ExecuteNonQuery()
                                    End If
                                Next
                            End If
                            DelRoomCommand.Parameters("@Room_Id").Value = AryRoomId(i)
                            DelRoomCommand.ExecuteNonQuery()
                        Next

                        TenView.Dispose()
                        ' Reloads R and rebuilds the grid from it.
                        GetRoom()
                        FillinRooms()

                    Catch myException As Exception
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "HD_BMC" & vbCrLf & myException.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Finally
                        strConn.Close()
                        strConnA.Close()
                        DelRoomCommand.Dispose()
                        DelHRCommand.Dispose()
                        UpdHRCommand.Dispose()
                    End Try
                End If

                RoomHRView.Dispose()
            End If
        End If

    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        EditRoom()
    End Sub

    ''' <summary>
    ''' Opens Add_Room on the selected room. Callers must ensure a row is selected, as the
    ''' double-click check and CheckButton's enabling do.
    ''' </summary>
    Private Sub EditRoom()
        Add_Room.HouseId = UpdateId
        Add_Room.UpdateId = DataGridView1.SelectedRows(0).Cells("Room_Id").Value
        Add_Room.FindingDataRow()
        Add_Room.ShowDialog()
    End Sub


    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.SelectedRows.Count > 0 Then EditRoom()
    End Sub

    ''' <summary>
    ''' Swaps the selected room with the one above it, then renumbers Room_Order for every room as
    ''' its grid position.
    ''' </summary>
    Private Sub ButUpListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpListBox.Click
        If Not DataGridView1.SelectedRows.Count = 0 AndAlso Not DataGridView1.SelectedRows(0).Index = 0 Then

            Dim SelectedRoomId As String = DataGridView1.SelectedRows(0).Cells("Room_Id").Value
            Dim AryRoomId(DataGridView1.RowCount - 1) As String
            Dim swapYn As Boolean = False
            ' Walking from the bottom, the selected row's slot takes the id above it and the next
            ' slot up takes the selected id. Example: grid A, B, C with C selected gives A, C, B.
            For i As Integer = DataGridView1.RowCount - 1 To 0 Step -1
                If swapYn Then
                    AryRoomId(i) = SelectedRoomId
                    swapYn = False
                ElseIf DataGridView1.Rows(i).Cells("Room_Id").Value = SelectedRoomId Then
                    swapYn = True
                    AryRoomId(i) = DataGridView1.Rows(i - 1).Cells("Room_Id").Value
                Else
                    AryRoomId(i) = DataGridView1.Rows(i).Cells("Room_Id").Value
                End If
            Next


            Dim myCommand2 As New OleDbCommand("Update R Set Room_Order=@Order where Room_Id=@RoomId", strConn)
            myCommand2.Parameters.Add(New OleDbParameter("@Order", OleDbType.BigInt))
            myCommand2.Parameters.Add(New OleDbParameter("@RoomId", OleDbType.Char))

            Try
                strConn.Open()

                ' Every room gets its new index as Room_Order, which FillinRooms sorts by.
                For i As Integer = 0 To AryRoomId.Length - 1
                    myCommand2.Parameters("@Order").Value = i
                    myCommand2.Parameters("@RoomId").Value = AryRoomId(i)
                    myCommand2.ExecuteNonQuery()
                Next


                GetRoom()

                ' The grid is patched by moving the row object one place up rather than refilled,
                ' and the selection stays on the moved room.
                Dim itemSelected As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) - 1
                Dim SelectedRow As DataGridViewRow
                SelectedRow = DataGridView1.SelectedRows(0)
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                DataGridView1.Rows.Insert(itemSelected, SelectedRow)

                DataGridView1.ClearSelection()
                DataGridView1.Rows(itemSelected).Selected = True
                CheckButton()

            Catch myException As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HD_BULB" & vbCrLf & myException.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally

                strConn.Close()

                myCommand2.Dispose()
            End Try

        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the up button: walking from the top, the selected row's slot takes the id below it
    ''' and the next slot takes the selected id. Example: A, B, C with A selected gives B, A, C.
    ''' </summary>
    Private Sub ButDownListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownListBox.Click

        If Not DataGridView1.SelectedRows.Count = 0 AndAlso Not DataGridView1.SelectedRows(0).Index = DataGridView1.RowCount - 1 Then

            Dim SelectedRoomId As String = DataGridView1.SelectedRows(0).Cells("Room_Id").Value
            Dim AryRoomId(DataGridView1.RowCount - 1) As String
            Dim swapYn As Boolean = False
            For i As Integer = 0 To DataGridView1.RowCount - 1
                If swapYn Then
                    AryRoomId(i) = SelectedRoomId
                    swapYn = False
                ElseIf DataGridView1.Rows(i).Cells("Room_Id").Value = SelectedRoomId Then
                    swapYn = True
                    AryRoomId(i) = DataGridView1.Rows(i + 1).Cells("Room_Id").Value
                Else
                    AryRoomId(i) = DataGridView1.Rows(i).Cells("Room_Id").Value
                End If
            Next


            Dim myCommand2 As New OleDbCommand("Update R Set Room_Order=@Order where Room_Id=@RoomId", strConn)
            myCommand2.Parameters.Add(New OleDbParameter("@Order", OleDbType.BigInt))
            myCommand2.Parameters.Add(New OleDbParameter("@RoomId", OleDbType.Char))

            Try
                strConn.Open()

                For i As Integer = 0 To AryRoomId.Length - 1
                    myCommand2.Parameters("@Order").Value = i
                    myCommand2.Parameters("@RoomId").Value = AryRoomId(i)
                    myCommand2.ExecuteNonQuery()
                Next


                GetRoom()

                Dim itemSelected As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) + 1
                Dim SelectedRow As DataGridViewRow
                SelectedRow = DataGridView1.SelectedRows(0)
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                DataGridView1.Rows.Insert(itemSelected, SelectedRow)
                DataGridView1.ClearSelection()
                DataGridView1.Rows(itemSelected).Selected = True
                CheckButton()

            Catch myException As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HD_BDLB" & vbCrLf & myException.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally

                strConn.Close()

                myCommand2.Dispose()
            End Try

        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Passes this house's id to CheckforDeleteHouse as a one-element array.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim StrSQL(0) As String
        StrSQL(0) = UpdateId
        CheckforDeleteHouse(StrSQL)
    End Sub

    ''' <summary>
    ''' Shared by the three amount boxes; the Tag receives the decimal to save. Non-numeric or
    ''' negative text warns and stores 0, and empty text stores 0 silently. Example: typing -5 shows
    ''' the warning and leaves the Tag at 0D.
    ''' </summary>
    Private Sub TxtBuyPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBuyPrice.TextChanged, TxtSalePrice.TextChanged, TxtRental.TextChanged
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = CDec(sender.Text)
        ElseIf sender.Text = "" Then
            sender.Tag = 0D
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            sender.Tag = 0D
        End If
        SaveBut.Tag = False
    End Sub

    ''' <summary>
    ''' Reformats the box from its Tag with DecimalsInt decimals, so rejected text is replaced by a
    ''' formatted 0.
    ''' </summary>
    Private Sub TxtBuyPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBuyPrice.LostFocus, TxtSalePrice.LostFocus, TxtRental.LostFocus
        sender.Text = FormatNumber(sender.tag, DecimalsInt)
    End Sub

    ''' <summary>
    ''' Collapses a dragged range to its start date, so only one day is ever selected.
    ''' </summary>
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        If e.End <> e.Start Then MonthCalendar1.SetDate(e.Start)
    End Sub

    ''' <summary>
    ''' Opens Manager for a new manager. If one is stored, it becomes the first combo item and is
    ''' selected, and MGId is shifted so the indexes still match the combo.
    ''' </summary>
    Private Sub ButAddH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddH.Click
        Manager.UpdateId = ""
        Manager.FindingDataRow()
        Manager.ShowDialog()
        If Not Manager.UpdateId = "" Then
            ComboManager.Items.Insert(0, Manager.TxtMangeName.Text)
            ComboManager.SelectedIndex = 0
            ' Example: MGId {a, b, x} grows to four slots, the loop shifts it to {a, a, b, x}, and
            ' the new id then replaces slot 0.
            ReDim Preserve MGId(MGId.Length)
            For i As Integer = MGId.Length - 1 To 1 Step -1
                MGId(i) = MGId(i - 1)
            Next
            MGId(0) = Manager.UpdateId
        End If
    End Sub

    ''' <summary>
    ''' The chosen colour is saved later as its ARGB value.
    ''' </summary>
    Private Sub LblColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblColour.Click
        ColorDialog1.Color = LblColour.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            LblColour.BackColor = ColorDialog1.Color
            SaveBut.Tag = False
        End If
    End Sub

    ''' <summary>
    ''' On displays above 96 DPI the font drops to 6.5 points. After that the size test fails, so
    ''' the font is replaced only once.
    ''' </summary>
    Private Sub House_Detail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'For the problem that label title will be blur when windows setting customer DPI

        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            Me.Font = New Font(Me.Font.Name, 6.5)
        End If

    End Sub

    Private Sub LblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblTitle.Click
    End Sub

    Private Sub MTxtSaleDate_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MTxtSaleDate.MaskInputRejected
    End Sub
End Class
