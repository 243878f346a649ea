' Creates or edits one house inspection: the chosen house, inspector, date and remarks, an ordered
' list of inspected areas with ordered checklist items in each, and a set of attached pictures.
' Load picks the mode from UpdateId, then fills two in-memory tables from the cached dataset
' tables: HA_Table_Name holds the areas and their items as delimited strings, and HA_Table_Pic
' holds the pictures. The area list box, item grid and picture grid are views of those tables, and
' each edit writes back into them so list and table indexes stay equal. Saving writes the header
' row first, then replaces the picture, area and item rows through OleDb and rebuilds 100-pixel
' thumbnails. SaveBut.Tag acts as an unsaved-changes flag, and printing keeps its place across
' pages in static counters inside the PrintPage handler.
Imports System.IO
Imports System.Data.OleDb
Imports system.drawing.printing
Public Class House_Inspection
    ''' <summary>
    ''' Folder for the thumbnails this form writes; column 0 of HA_Table_Pic holds a file name
    ''' relative to it, while column 1 keeps the full source path.
    ''' </summary>
    Dim PicPath As String = Application.StartupPath + "\Pictures\House Inspection"
    ''' <summary>
    ''' Empty means a new inspection; otherwise it holds the HI_Id being edited. It must be set
    ''' before the form loads, and Load, save and print all test it to choose between insert and
    ''' update.
    ''' </summary>
    Public UpdateId As String = ""
    ''' <summary>
    ''' Parallel to the CombHouse items: H(i) is the House_Id and MGId(i) the MG_Id of combo entry
    ''' i, read through CombHouse.SelectedIndex when saving and printing.
    ''' </summary>
    Dim H(), MGId() As String
    ''' <summary>
    ''' One row per area, in list order. Column 0 is the area name. Each further column is one item
    ''' encoded as "Name;Fixed;Command;Perfect;Good;Damage;Broken", with any ";" inside Name and
    ''' Command kept as vbNullChar until decoded. Grid row r of DataGridView1 is column r+1 of the
    ''' selected area's row.
    ''' </summary>
    Public HA_Table_Name As New DataTable
    ''' <summary>
    ''' One row per attached picture, in display order: column 0 is the thumbnail file name under
    ''' PicPath, column 1 the source file path, column 2 the display name shown as tooltip and
    ''' stored as UBfield_01.
    ''' </summary>
    Dim HA_Table_Pic As New DataTable
    ''' <summary>
    ''' Source paths of the pictures in HA_Table_Pic order, handed to the picture viewer so it can
    ''' step through them; FillinPicture rebuilds it and the move buttons swap entries in step with
    ''' the table.
    ''' </summary>
    Dim BigPicArr(0) As String
    Dim ItemName As String = ""
    ''' <summary>
    ''' Raw id text that CleanForm reads from the id file or builds as a default, then passes
    ''' through SeprateStr into the id box.
    ''' </summary>
    Dim IdStr As String = ""
    
#Region " Load"
    ''' <summary>
    ''' The caption is built from the main window's menu texts, so it follows whatever language
    ''' those menus use.
    ''' </summary>
    Private Sub House_Inspection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DateTimePicker1.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat")
        For mip As Integer = 0 To DataGridView2.Columns.Count - 1
            ' A Nothing NullValue keeps empty picture cells blank instead of showing the image
            ' column's default placeholder, which matters for the trailing cells of the last grid
            ' row.
            DataGridView2.Columns(mip).DefaultCellStyle.NullValue = Nothing
        Next
        ' UpdateId decides the mode, so the caller must assign it before the form is shown.
        If UpdateId = "" Then
            Me.Text = MDI_Main.AddNewMenu.Text + " " + MDI_Main.AddMenu_Checkup.Text
            CleanForm()
        Else
            Me.Text = MDI_Main.EditMenu.Text + " " + MDI_Main.AddMenu_Checkup.Text
            FindingDataRow()
        End If
    End Sub
    'Setting Form
    Private Sub CleanForm()
        TxtId.Text = ""
        TxtId.Enabled = True
        Try
            Dim TheFile() As String
            ' The third line of AN.mta holds the stored id text; a missing file or one with fewer
            ' than three lines throws and falls through to the default below.
            TheFile = IO.File.ReadAllLines(Application.StartupPath + "\AN.mta")
            IdStr = TheFile(2)
        Catch ex As Exception
            ' Default id built from the current month and day without padding, so month 3 and day
            ' 7 give HI37_01 and month 11 and day 12 give HI1112_01.
            IdStr = "HI" & Now.Month & Now.Day & "_01"
        End Try
        TxtId.Text = SeprateStr(IdStr, "HI")

        TxtPerson.Text = ""
        DateTimePicker1.Value = Today
        TxtCommand.Text = ""
        HA_Table_Pic.Rows.Clear()
        ' Unnamed columns get the default names Column1 to Column3; AddNewDetail relies on the
        ' name Column1 when it searches this table by thumbnail name.
        HA_Table_Pic.Columns.Clear()
        HA_Table_Pic.Columns.Add()
        HA_Table_Pic.Columns.Add()
        HA_Table_Pic.Columns.Add()
        ' An empty id matches no house, so the first open house by name is selected; that
        ' selection raises CombHouse_SelectedIndexChanged, which in new mode passes the house to
        ' FoundingHouseArea and refills the area list.
        FillInHouse("")
        FillinPicture()
        ButImport.Enabled = True
        ButDeleteMe.Enabled = False
        ' True marks unsaved changes; ButPrint offers to save first while it is set.
        SaveBut.Tag = True
        TabControl1.SelectedIndex = 0
    End Sub
    'Setting Form DisplayData in Form
    Private Sub FindingDataRow()
        ' Loads an existing inspection: header fields, areas and items, then pictures, all read
        ' from the cached dataset tables and filtered by UpdateId.
        Dim FindRowHouse As New DataView(TheDataSet.Tables("HI"))
        FindRowHouse.RowFilter = ("HI_Id='" + UpdateId + "'")
        If FindRowHouse.Count > 0 Then
            TxtId.Text = UpdateId
            TxtPerson.Text = FindRowHouse.Item(0)("CheckPerson").ToString
            DateTimePicker1.Value = TranslateDate(FindRowHouse.Item(0)("Checkday").ToString)
            TxtCommand.Text = FindRowHouse.Item(0)("Command").ToString
            ' Selecting the stored house raises the combo's change event, but in edit mode that
            ' handler leaves the area data alone, so the areas come from FindingAreaData on the
            ' next line.
            FillInHouse(FindRowHouse.Item(0)("House_Id").ToString)
            FindingAreaData()
            FillInListBox()

            HA_Table_Pic.Rows.Clear()
            HA_Table_Pic.Columns.Clear()
            HA_Table_Pic.Columns.Add()
            HA_Table_Pic.Columns.Add()
            HA_Table_Pic.Columns.Add()
            Dim FindRowPic As New DataView(TheDataSet.Tables("HIP"))
            FindRowPic.RowFilter = "HI_Id='" + UpdateId + "'"
            ' Pic_Id is written as a zero-padded 30-digit string, so this text sort gives back the
            ' order the pictures were saved in.
            FindRowPic.Sort = "Pic_Id"
            If FindRowPic.Count > 0 Then
                For i As Integer = 0 To FindRowPic.Count - 1
                    HA_Table_Pic.Rows.Add()
                    HA_Table_Pic.Rows(i).Item(0) = FindRowPic.Item(i)("Pic_Name").ToString
                    HA_Table_Pic.Rows(i).Item(1) = FindRowPic.Item(i)("Pic_Path").ToString
                    HA_Table_Pic.Rows(i).Item(2) = FindRowPic.Item(i)("UBfield_01").ToString
                Next
            End If
            FindRowPic.Dispose()
            FillinPicture()
        End If
        FindRowHouse.Dispose()
        ' Import only applies to a new inspection and delete only to an existing one. Filling the
        ' text boxes above raised TextChanged, which set the flag; clearing it last marks the
        ' freshly loaded data as unchanged.
        ButImport.Enabled = False
        ButDeleteMe.Enabled = True
        SaveBut.Tag = False
    End Sub
    'Setting Form Finding Area Listbox GridView
    Private Sub FindingAreaData()
        ' Rebuilds HA_Table_Name from the HI, HIA and HIAI tables: one row per area in Area_Order,
        ' with its items in Item_Order placed in columns 1 onward.
        HA_Table_Name.Rows.Clear()
        HA_Table_Name.Columns.Clear()
        HA_Table_Name.Columns.Add()
        HA_Table_Name.Columns.Add()
        Dim FindRowInspection As New DataView(TheDataSet.Tables("HI"))
        FindRowInspection.RowFilter = ("HI_Id='" + UpdateId + "'")
        If FindRowInspection.Count > 0 Then
            Dim FindRow As New DataView(TheDataSet.Tables("HIA"))
            FindRow.RowFilter = "HI_Id='" + (FindRowInspection.Item(0)("HI_Id").ToString) + "'"
            FindRow.Sort = "Area_Order"
            Dim FindRowItem As New DataView(TheDataSet.Tables("HIAI"))
            ' Only the sort is set here; the row filter is changed for each area inside the loop.
            FindRowItem.Sort = "Item_Order"

            'FillInfo
            If FindRow.Count > 0 Then
                'HA_Table_Name
                For ih As Integer = 0 To FindRow.Count - 1
                    ' Table row ih is added before any of its item columns are written, so row
                    ' index and area order match.
                    HA_Table_Name.Rows.Add()
                    HA_Table_Name.Rows(ih).Item(0) = FindRow.Item(ih)("Area_Name").ToString
                    FindRowItem.RowFilter = "Area_Id='" + (FindRow.Item(ih)("Area_Id").ToString) + "'"
                    If FindRowItem.Count > 0 Then
                        For iz As Integer = 0 To FindRowItem.Count - 1
                            ' Columns are added only when the longest area needs them, so shorter
                            ' areas keep DBNull in their trailing columns. Example: areas of 3 and
                            ' 5 items give 6 columns, and the first area's columns 4 and 5 stay
                            ' DBNull.
                            If iz + 1 >= HA_Table_Name.Columns.Count Then
                                HA_Table_Name.Columns.Add()
                            End If
                            ' Semicolons inside the name and remark become vbNullChar so
                            ' Split(";") yields exactly seven parts; the flag fields carry their
                            ' stored text, which CBool reads back later.
                            HA_Table_Name.Rows(ih)(iz + 1) = FindRowItem.Item(iz)("Item_Name").ToString.Replace(";", vbNullChar) + ";" + FindRowItem.Item(iz)("Item_Fixed").ToString + ";" +
                                                   FindRowItem.Item(iz)("Item_Command").ToString.Replace(";", vbNullChar) + ";" + FindRowItem.Item(iz)("Item_Perfect").ToString + ";" +
                                                   FindRowItem.Item(iz)("Item_Good").ToString + ";" + FindRowItem.Item(iz)("Item_Damage").ToString + ";" +
                                                   FindRowItem.Item(iz)("Item_Broken").ToString
                        Next
                    End If
                Next
            End If
            FindRow.Dispose()
            FindRowItem.Dispose()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            ' An edit id with no header row shows the message and closes the form.
            Me.Dispose()
        End If
        FindRowInspection.Dispose()
    End Sub
    ''' <summary>
    ''' Fills CombHouse with open houses sorted by name and selects the one whose House_Id equals
    ''' TheSelectionId, or the first house when none matches.
    ''' </summary>
    Private Sub FillInHouse(ByVal TheSelectionId As String)
        Dim SelectItemindex As Integer = 0
        Dim FindingRow As New DataView(TheDataSet.Tables("H"))
        FindingRow.RowFilter = "House_CloseYn=False"
        FindingRow.Sort = "House_Name"
        CombHouse.Items.Clear()
        ' ReDim sets the upper bound to Count, one slot more than needed, so the arrays stay valid
        ' even when no house is open.
        ReDim H(FindingRow.Count), MGId(FindingRow.Count)
        If FindingRow.Count > 0 Then
            For ig As Integer = 0 To FindingRow.Count - 1
                CombHouse.Items.Add(FindingRow.Item(ig)("House_Name").ToString)
                H(ig) = FindingRow.Item(ig)("House_Id").ToString
                MGId(ig) = FindingRow.Item(ig)("MG_Id").ToString
                If TheSelectionId = FindingRow.Item(ig)("House_Id").ToString Then
                    SelectItemindex = ig
                End If
            Next
            ' After Items.Clear the index is -1, so this assignment raises SelectedIndexChanged
            ' even when the first entry is chosen.
            CombHouse.SelectedIndex = SelectItemindex
        Else
            ' With no open house nothing can be attached, so adding areas and items is disabled.
            ButAddListbox.Enabled = False
            ButAddDataGrid.Enabled = False
        End If
        FindingRow.Dispose()
    End Sub
    Private Sub CombHouse_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CombHouse.SelectedIndexChanged
        ' Only a new inspection takes its areas from the chosen house; in edit mode switching the
        ' house keeps the loaded areas and items.
        If UpdateId = "" Then
            If CombHouse.SelectedIndex >= 0 Then
                FoundingHouseArea(H(CombHouse.SelectedIndex))
                FillInListBox()
            End If
        End If
        SaveBut.Tag = True
    End Sub
#End Region

#Region " Area ListBox"
    '===================================================List Box====================================================
    Private Sub FillInListBox()
        ' Rebuilds the list from column 0 of HA_Table_Name so list index i always matches table
        ' row i; selecting index 0 then fills the item grid for the first area.
        ListBox1.Items.Clear()
        For i As Integer = 0 To HA_Table_Name.Rows.Count - 1
            ListBox1.Items.Add(HA_Table_Name.Rows(i)(0).ToString)
        Next
        If ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = 0
        End If
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Button states are set before the grid is rebuilt, so the Up and Down area buttons follow
        ' the new selection even when the area has no items.
        CheckButtonList()
        If ListBox1.SelectedIndex >= 0 Then
            DataGridView1.Rows.Clear()
            If HA_Table_Name.Columns.Count > 0 Then
                ' Walks item columns 1 to Count-1, skipping DBNull cells and items with an empty
                ' name, such as cells blanked when an item was deleted.
                For i As Integer = 0 To HA_Table_Name.Columns.Count - 2
                    If HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 1).GetType.Name <> "DBNull" Then
                        Dim DataPart() As String = HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 1).ToString.Split(";")
                        If DataPart(0) <> "" Then
                            DataGridView1.Rows.Add()
                            ' The grid row is added first because PutDataInDataGridView writes
                            ' into an existing row.
                            PutDataInDataGridView(i)
                        End If
                    End If
                Next
                CheckButton()
            End If
        End If
    End Sub
#End Region

#Region " Picture View"
    '=====================================================Picture==================================================
    Private Sub FillinPicture()
        ' Lays the pictures out row by row across DataGridView2's columns, so picture k sits at
        ' row k \ ColumnCount, column k Mod ColumnCount; with 3 columns, picture 4 is at row 1,
        ' column 1. Other handlers turn a cell back into a table index with the same formula.
        DataGridView2.Rows.Clear()
        If HA_Table_Pic.Rows.Count > 0 Then
            ButMinPicture.Enabled = True
            Dim Col As Integer = 0, RoW As Long = -1
            Dim i As Integer = 0
            Dim FilePath As String = ""
            ' i moves on only when a picture is shown; a row whose thumbnail and source are both
            ' missing is removed, and the same i then points at the next row, which keeps grid
            ' cells and table rows in the same order.
            Do
                ' A saved thumbnail is preferred; the source file is used when no thumbnail exists
                ' yet, as for a picture added since the last save.
                FilePath = PicPath + "\" + HA_Table_Pic.Rows(i)(0).ToString
                If File.Exists(FilePath) Then
                    If Col = 0 Then
                        DataGridView2.Rows.Add()
                        RoW += 1
                        DataGridView2.Rows(RoW).Height = 100
                    End If
                    ' The Tag keeps the source path for the full-size viewer, whichever file the
                    ' thumbnail was drawn from.
                    DataGridView2.Rows(RoW).Cells(Col).Tag = HA_Table_Pic.Rows(i)(1).ToString
                    DataGridView2.Rows(RoW).Cells(Col).ToolTipText = HA_Table_Pic.Rows(i)(2).ToString
                    Dim TheStream As New IO.MemoryStream(MyGetBinaryFile(FilePath, 0, 0))
                    Dim TheImage As Image = Image.FromStream(TheStream)
                    DataGridView2.Rows(RoW).Cells(Col).Value = TheImage
                    TheStream.Dispose()
                    ' Col wraps to 0 after the last grid column, so the next shown picture opens a
                    ' new grid row.
                    Col = IIf(Col = DataGridView2.ColumnCount - 1, 0, Col + 1)
                    i += 1
                Else
                    If File.Exists(HA_Table_Pic.Rows(i)(1).ToString) Then
                        If Col = 0 Then
                            DataGridView2.Rows.Add()
                            RoW += 1
                            DataGridView2.Rows(RoW).Height = 100
                        End If
                        DataGridView2.Rows(RoW).Cells(Col).Tag = HA_Table_Pic.Rows(i)(1).ToString
                        DataGridView2.Rows(RoW).Cells(Col).ToolTipText = HA_Table_Pic.Rows(i)(2).ToString
                        Dim TheStream As New IO.MemoryStream(MyGetBinaryFile(HA_Table_Pic.Rows(i)(1).ToString, 0, 0))
                        Dim TheImage As Image = Image.FromStream(TheStream)
                        DataGridView2.Rows(RoW).Cells(Col).Value = TheImage
                        TheStream.Dispose()
                        Col = IIf(Col = DataGridView2.ColumnCount - 1, 0, Col + 1)
                        i += 1
                    Else
                        ' Neither file exists, so the entry is dropped from the table and will not
                        ' be saved again.
                        HA_Table_Pic.Rows.RemoveAt(i)
                    End If
                End If
            Loop Until HA_Table_Pic.Rows.Count <= i
        End If

        If HA_Table_Pic.Rows.Count > 0 Then
            ' BigPicArr is rebuilt only after the loop, once missing pictures have been removed,
            ' so its indexes match the grid's flat indexes.
            ReDim BigPicArr(HA_Table_Pic.Rows.Count - 1)
            For ik As Integer = 0 To HA_Table_Pic.Rows.Count - 1
                BigPicArr(ik) = HA_Table_Pic.Rows(ik)(1).ToString
            Next
        Else
            ' With no pictures the array keeps a single empty slot.
            ReDim BigPicArr(0)
        End If
        CheckButtonImage()
    End Sub
    ''' <summary>
    ''' Adds a checklist item to the selected area. Add_PaymentType is opened in mode 2, and a
    ''' non-empty UpdateId after the dialog closes is the chosen item name.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles ButAddDataGrid.Click
        Add_PaymentType.AreaInt = 2
        Add_PaymentType.UpdateId = ""
        Add_PaymentType.FindingDataRow()
        Add_PaymentType.ShowDialog()
        If Add_PaymentType.UpdateId <> "" Then
            DataGridView1.Rows.Add()
            ' The new grid row count n is also the table column the item goes in. Example: with 2
            ' table columns (name plus one item) and the grid now at 2 rows, 2 > 1, so a third
            ' column is added and the item lands in column 2.
            If DataGridView1.RowCount > HA_Table_Name.Columns.Count - 1 Then
                HA_Table_Name.Columns.Add()
            End If
            ' A new item starts with every flag false and an empty remark, in the same seven-part
            ' form FindingAreaData builds.
            HA_Table_Name.Rows(ListBox1.SelectedIndex)(DataGridView1.Rows.Count) = Add_PaymentType.UpdateId.Replace(";", vbNullChar) + ";false;;false;false;false;false"
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = Add_PaymentType.UpdateId
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = False
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = False
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = False
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = False
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = False
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = ""
        End If
        CheckButton()
        SaveBut.Tag = True
    End Sub
#End Region


#Region " Area Data Grid View"
    '=======================================================Area DataGrid========================================================
    Private Sub ButEditDataGrid_Click(sender As Object, e As EventArgs) Handles ButEditDataGrid.Click
        EditItem()
    End Sub
    ''' <summary>
    ''' Renames the selected item through the same dialog in mode 2, seeded with the current name.
    ''' </summary>
    Private Sub EditItem()
        If DataGridView1.SelectedRows.Count > 0 AndAlso DataGridView1.SelectedRows(0).Index <> -1 Then
            Add_PaymentType.AreaInt = 2
            Add_PaymentType.UpdateId = DataGridView1.SelectedRows(0).Cells("Check_Title").Value
            Add_PaymentType.FindingDataRow()
            Add_PaymentType.ShowDialog()

            If Add_PaymentType.UpdateId <> "" Then
                ' Only the name comes from the dialog; the flags and remark are read back from the
                ' grid row, so edits already made there are kept.
                HA_Table_Name.Rows(ListBox1.SelectedIndex)(DataGridView1.SelectedRows(0).Index + 1) = Add_PaymentType.UpdateId.Replace(";", vbNullChar) + ";" &
                                                  DataGridView1.SelectedRows(0).Cells("MaintainYN").Value & ";" &
                                                  Replace(DataGridView1.SelectedRows(0).Cells("Command").Value, ";", vbNullChar) & ";" &
                                                  DataGridView1.SelectedRows(0).Cells("Perfect").Value & ";" &
                                                  DataGridView1.SelectedRows(0).Cells("Good").Value & ";" &
                                                  DataGridView1.SelectedRows(0).Cells("Damage").Value & ";" &
                                                  DataGridView1.SelectedRows(0).Cells("Broken").Value


                DataGridView1.SelectedRows(0).Cells("Check_Title").Value = Add_PaymentType.UpdateId
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
        SaveBut.Tag = True
    End Sub
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Only the name column opens the editor; the other cells are edited in place and handled
        ' by CellEndEdit.
        If e.ColumnIndex = 0 Then
            EditItem()
        End If
    End Sub
    ''' <summary>
    ''' Re-encodes the whole row into column RowIndex+1 after any in-place edit. The &amp; operator
    ''' turns checkbox values into True or False text, which CBool reads back on load, print and
    ''' save.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        If e.RowIndex >= 0 Then
            HA_Table_Name.Rows(ListBox1.SelectedIndex)(e.RowIndex + 1) = Replace(DataGridView1.Rows(e.RowIndex).Cells("Check_Title").Value, ";", vbNullChar) & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("MaintainYN").Value & ";" &
                                                                        Replace(DataGridView1.Rows(e.RowIndex).Cells("Command").Value, ";", vbNullChar) & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("Perfect").Value & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("Good").Value & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("Damage").Value & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("Broken").Value
        End If
    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex >= 0 Then
            ' Column 6 holds the remark, which is edited in a separate memo dialog that receives
            ' the row index through its Tag.
            If e.ColumnIndex = 6 Then
                Add_HouseInspectionCommand.Txtmemo.Text = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                Add_HouseInspectionCommand.Tag = e.RowIndex
                Add_HouseInspectionCommand.ShowDialog()
                ' The row is re-encoded after the dialog closes, so a remark written back into the
                ' grid's Command cell reaches the table.
                HA_Table_Name.Rows(ListBox1.SelectedIndex)(e.RowIndex + 1) = Replace(DataGridView1.Rows(e.RowIndex).Cells("Check_Title").Value, ";", vbNullChar) & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("MaintainYN").Value & ";" &
                                                                        Replace(DataGridView1.Rows(e.RowIndex).Cells("Command").Value, ";", vbNullChar) & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("Perfect").Value & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("Good").Value & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("Damage").Value & ";" &
                                                                        DataGridView1.Rows(e.RowIndex).Cells("Broken").Value
            End If
        End If
    End Sub

    'Save When Click
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        ' A new inspection stays open and resets for the next entry; an edited one closes once
        ' saved.
        If SaveMe() Then
            If UpdateId = "" Then
                MsgBox(My.Resources.MsgBoxGeneral.String33, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                MDI_Main.CheckforReload()
                CleanForm()
            Else
                MDI_Main.CheckforReload()
                Me.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The header row is written first and the detail rows only if that succeeds; a failure in
    ''' either returns False, and the caller then leaves the form as it is.
    ''' </summary>
    Private Function SaveMe() As Boolean
        If UpdateId = "" Then
            If AddNewDateRow() Then
                If AddNewDetail() Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            If UpdateDataRow() Then
                If AddNewDetail() Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If
    End Function
    Private Function AddNewDateRow() As Boolean
        Dim ErrString As String = ""
        ' A missing inspector or house and a missing id each add the same message, so both at once
        ' show it twice.
        If TxtPerson.Text.Trim = "" OrElse CombHouse.SelectedItem = "" Then
            ErrString += My.Resources.MsgBoxGeneral.String5 + vbCrLf + vbCrLf
        End If
        If TxtId.Text.Trim = "" Then
            ErrString += My.Resources.MsgBoxGeneral.String5 + vbCrLf + vbCrLf
        Else
            ' Duplicate ids are checked against the cached HI table rather than by a database
            ' query.
            Dim DuRow As New DataView(TheDataSet.Tables("HI"))
            DuRow.RowFilter = "HI_Id='" + TxtId.Text + "'"
            If DuRow.Count > 0 Then
                ErrString += My.Resources.MsgBoxGeneral.String64 + vbCrLf + vbCrLf
            End If
            DuRow.Dispose()
        End If

        If ErrString = "" Then
            ' OleDb binds parameters by position, so they are added in the column order of the
            ' VALUES list; their names are only labels.
            Dim ACommand As OleDb.OleDbCommand = New  _
                OleDb.OleDbCommand("INSERT INTO [HI](HI_Id,House_Id,CheckPerson,CheckDay,Command) " + _
                                   "VALUES (@HI_Id,@House_Id,@CheckPerson,@CheckDay,@Command)", strConnI)
            ACommand.Parameters.Add(New OleDb.OleDbParameter("@HI_Id", TxtId.Text))
            ACommand.Parameters.Add(New OleDb.OleDbParameter("@House_Id", H(CombHouse.SelectedIndex)))
            ACommand.Parameters.Add(New OleDb.OleDbParameter("@CheckPerson", TxtPerson.Text))
            ' The escaped slashes are written literally, giving year/month/day whatever date
            ' separator the culture uses.
            ACommand.Parameters.Add(New OleDb.OleDbParameter("@CheckDay", Format(DateTimePicker1.Value, "yyyy\/MM\/dd")))
            ACommand.Parameters.Add(New OleDb.OleDbParameter("@Command", TxtCommand.Text))
            Try
                strConnI.Open()
                ACommand.ExecuteNonQuery()

                ' The id is recorded only after the insert succeeds, so a failed save does not use
                ' up the number.
                SaveLastId(2, TxtId.Text)

                Return True
            Catch Ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 + "HI_ANDR" + vbCrLf + Ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Return False
            Finally
                strConnI.Close()
                ' The four getHouseIspection calls run after every attempt, success or failure,
                ' once the connection is closed.
                getHouseIspection()
                getHouseIspection_Area()
                getHouseIspection_Item()
                getHouseIspection_Picture()
            End Try
        Else
            MsgBox(ErrString, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same checks as AddNewDateRow, except that the duplicate check runs only when the id was
    ''' changed, so keeping the id doesn't clash with the inspection's own row.
    ''' </summary>
    Private Function UpdateDataRow() As Boolean
        Dim ErrString As String = ""
        If TxtPerson.Text.Trim = "" OrElse CombHouse.SelectedItem = "" Then
            ErrString += My.Resources.MsgBoxGeneral.String5 + vbCrLf + vbCrLf
        End If
        If TxtId.Text.Trim = "" Then
            ErrString += My.Resources.MsgBoxGeneral.String5 + vbCrLf + vbCrLf
        Else
            If TxtId.Text.Trim <> UpdateId Then
                Dim DuRow As New DataView(TheDataSet.Tables("HI"))
                DuRow.RowFilter = "HI_Id='" + TxtId.Text + "'"
                If DuRow.Count > 0 Then
                    ErrString += My.Resources.MsgBoxGeneral.String64 + vbCrLf + vbCrLf
                End If
                DuRow.Dispose()
            End If
        End If
        If ErrString = "" Then
            ' With positional binding the sixth parameter, the original UpdateId, fills the WHERE
            ' clause while the first writes the new id, so an inspection can be renamed in place.
            Dim UCom As OleDb.OleDbCommand = New  _
                OleDb.OleDbCommand("Update [HI] Set HI_Id=@Hi_Id,House_Id=@House_Id,CheckPerson=@CheckPerson,CheckDay=@CheckDay,Command=@Command Where HI_Id=@HI_Id", strConnI)
            UCom.Parameters.Add(New OleDb.OleDbParameter("@Hi_Id", TxtId.Text))
            UCom.Parameters.Add(New OleDb.OleDbParameter("@House_Id", H(CombHouse.SelectedIndex)))
            UCom.Parameters.Add(New OleDb.OleDbParameter("@CheckPerson", TxtPerson.Text))
            UCom.Parameters.Add(New OleDb.OleDbParameter("@CheckDay", Format(DateTimePicker1.Value, "yyyy\/MM\/dd")))
            UCom.Parameters.Add(New OleDb.OleDbParameter("@Command", TxtCommand.Text))
            UCom.Parameters.Add(New OleDb.OleDbParameter("@HI_Id", UpdateId))
            Try
                strConnI.Open()
                UCom.ExecuteNonQuery()
                Return True
            Catch Ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 + "HI_UDR1" + vbCrLf + Ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Return False
            Finally
                strConnI.Close()
                UCom.Dispose()
                getHouseIspection()
                getHouseIspection_Area()
                getHouseIspection_Item()
                getHouseIspection_Picture()
            End Try
        Else
            MsgBox(ErrString, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
        ' Reached only when validation fails; both Try paths return earlier.
        Return False
    End Function
    ''' <summary>
    ''' Replaces every detail row of the inspection. Deletes are keyed on UpdateId and inserts on
    ''' TxtId.Text, so an edit that renamed the inspection removes rows under the old id and writes
    ''' them under the new one; for a new inspection UpdateId is empty.
    ''' </summary>
    Private Function AddNewDetail() As Boolean
        Dim Dviewnow As DataView
        Dim Picdcom As New OleDb.OleDbCommand("Delete from HIP where HI_Id=@HI_Id", strConnI)
        Picdcom.Parameters.Add(New OleDb.OleDbParameter("@HI_Id", UpdateId))
        Dim PICACom As OleDb.OleDbCommand = New  _
                OleDb.OleDbCommand("INSERT INTO [HIP](HI_Id,Pic_Path,Pic_Name,Pic_Id,UBfield_01) " + _
                                   "VALUES (@HI_Id,@Pic_Path,@Pic_Name,@Pic_Id,@UBfield_01)", strConnI)
        'Creating of INSERT 
        PICACom.Parameters.Add(New OleDb.OleDbParameter("@HI_Id", OleDbType.Char))
        ' The insert commands are built once with typed parameters and reused in the loops below,
        ' with only the values changing per row.
        PICACom.Parameters.Add(New OleDb.OleDbParameter("@Pic_Path", OleDbType.Char))
        PICACom.Parameters.Add(New OleDb.OleDbParameter("@Pic_Name", OleDbType.Char))
        PICACom.Parameters.Add(New OleDb.OleDbParameter("@Pic_Id", OleDbType.Char))
        PICACom.Parameters.Add(New OleDb.OleDbParameter("@UBfield_01", OleDbType.Char))

        Dim Adcom As New OleDb.OleDbCommand("Delete from HIA where HI_Id=@HI_Id", strConnI)
        Adcom.Parameters.Add(New OleDb.OleDbParameter("@HI_Id", UpdateId))
        Dim ACOM As OleDb.OleDbCommand = New  _
                OleDb.OleDbCommand("INSERT INTO [HIA](HI_Id,Area_Id,Area_Name,Area_Order) " + _
                                   "VALUES (@HI_Id,@Area_Id,@Area_Name,@Area_Order)", strConnI)
        'Creating of INSERT 
        ACOM.Parameters.Add(New OleDb.OleDbParameter("@HI_Id", OleDbType.Char))
        ACOM.Parameters.Add(New OleDb.OleDbParameter("@Area_Id", OleDbType.Char))
        ACOM.Parameters.Add(New OleDb.OleDbParameter("@Area_Name", OleDbType.Char))
        ACOM.Parameters.Add(New OleDb.OleDbParameter("@Area_Order", OleDbType.Numeric))

        ' Item rows are linked by Area_Id only, so they are deleted for each old area before the
        ' area rows themselves go.
        Dim DelAIDcom As New OleDb.OleDbCommand("Delete from HIAI where Area_Id=@AreaId", strConnI)
        DelAIDcom.Parameters.Add(New OleDb.OleDbParameter("@AreaId", OleDbType.Char))
        Dim IDAIACom As OleDb.OleDbCommand = New  _
                OleDb.OleDbCommand("INSERT INTO [HIAI](Area_Id,Item_Id,Item_Name,Item_Perfect,Item_Good,Item_Damage,Item_Broken,Item_Fixed,Item_Command,Item_Order) " + _
                                   "VALUES (@Area_Id,@Item_Id,@Item_Name,@Item_Perfect,@Item_Good,@Item_Damage,@Item_Broken,@Item_Fixed,@Item_Command,@Item_Order)", strConnI)
        'Creating of INSERT 
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Area_Id", OleDbType.Char))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Id", OleDbType.Char))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Name", OleDbType.Char))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Perfect", OleDbType.Boolean))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Good", OleDbType.Boolean))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Damage", OleDbType.Boolean))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Broken", OleDbType.Boolean))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Fixed", OleDbType.Boolean))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Command", OleDbType.Char))
        IDAIACom.Parameters.Add(New OleDb.OleDbParameter("@Item_Order", OleDbType.Numeric))

        ' Order matters here: old thumbnails and picture rows are cleared before new ones are
        ' written, and old items before old areas.
        Try
            '----start-------------------------------------------------------------------------------
            strConnI.Open()
            Dviewnow = New DataView(TheDataSet.Tables("HIP"))
            Dviewnow.RowFilter = ("HI_Id='" + UpdateId + "'")
            If Dviewnow.Count > 0 Then
                For i As Integer = 0 To Dviewnow.Count - 1
                    Try
                        ' The previous save's thumbnails are removed. A file error is reported but
                        ' does not stop the save. Thumbnails are recreated below from the source
                        ' paths, so one still listed whose source file is gone is kept.
                        If File.Exists(Dviewnow.Item(i)("Pic_Path").ToString) OrElse HA_Table_Pic.Select("Column1='" + Dviewnow.Item(i)("Pic_Name").ToString + "'").Length = 0 Then
                            System.IO.File.Delete(PicPath + "\" + Dviewnow.Item(i)("Pic_Name").ToString)
                        End If
                    Catch ex As Exception
                        MsgBox(My.Resources.MsgBoxGeneral.String31 + "HI_UDR2" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    End Try
                Next
            End If
            Dviewnow.Dispose()
            ' Picture rows are removed only after the thumbnail pass above, which needed their
            ' names and paths.
            Picdcom.ExecuteNonQuery()
            If Not System.IO.Directory.Exists(PicPath) Then
                System.IO.Directory.CreateDirectory(PicPath)
            End If
            ' Pictures are inserted in grid order, and each thumbnail is rebuilt from its source
            ' when that file still exists; otherwise the thumbnail kept above is used.
            For iy As Integer = 0 To HA_Table_Pic.Rows.Count - 1
                PICACom.Parameters("@HI_Id").Value = TxtId.Text
                PICACom.Parameters("@Pic_Path").Value = HA_Table_Pic.Rows(iy)(1).ToString
                PICACom.Parameters("@Pic_Name").Value = HA_Table_Pic.Rows(iy)(0).ToString

                ' Pic_Id is the index padded to 30 digits, so 7 becomes 29 zeros followed by 7 and
                ' the text sort used on load returns the save order.
                PICACom.Parameters("@Pic_Id").Value = Format(iy, "000000000000000000000000000000")
                PICACom.Parameters("@UBfield_01").Value = HA_Table_Pic.Rows(iy)(2).ToString
                PICACom.ExecuteNonQuery()
                If File.Exists(HA_Table_Pic.Rows(iy)(1).ToString) Then
                    SaveAsIMage(HA_Table_Pic.Rows(iy)(1).ToString, PicPath + "\" + HA_Table_Pic.Rows(iy)(0).ToString)
                End If
            Next

            Dviewnow = New DataView(TheDataSet.Tables("HIA"))
            Dviewnow.RowFilter = ("HI_Id='" + UpdateId + "'")
            If Dviewnow.Count > 0 Then
                For iy As Integer = 0 To Dviewnow.Count - 1
                    DelAIDcom.Parameters("@AreaId").Value = Dviewnow.Item(iy)("Area_Id").ToString
                    DelAIDcom.ExecuteNonQuery()
                Next
            End If
            Dviewnow.Dispose()

            Adcom.ExecuteNonQuery()
            For iy As Integer = 0 To HA_Table_Name.Rows.Count - 1
                ACOM.Parameters("@HI_Id").Value = TxtId.Text
                ' Area ids are rebuilt from the inspection id and list position, so with id
                ' HI37_01 the third area is HI37_01-2; they change whenever areas are reordered,
                ' which is why every old row is deleted first.
                ACOM.Parameters("@Area_Id").Value = TxtId.Text & "-" & iy
                ACOM.Parameters("@Area_Order").Value = iy
                ACOM.Parameters("@Area_Name").Value = HA_Table_Name.Rows(iy)(0).ToString
                ACOM.ExecuteNonQuery()
                ' Item_Id and Item_Order are the column index, so gaps from DBNull or nameless
                ' cells appear as skipped numbers while the order is still kept.
                For iz As Integer = 1 To HA_Table_Name.Columns.Count - 1
                    If HA_Table_Name.Rows(iy)(iz).GetType.Name <> "DBNull" Then
                        Dim DataPart() As String = HA_Table_Name.Rows(iy)(iz).Split(";")
                        If DataPart.Length >= 6 Then
                            If DataPart(0) <> "" Then
                                IDAIACom.Parameters("@Area_Id").Value = TxtId.Text & "-" & iy
                                IDAIACom.Parameters("@Item_Id").Value = iz.ToString
                                ' vbNullChar turns back into semicolons only here, as the values
                                ' leave the encoded form.
                                IDAIACom.Parameters("@Item_Name").Value = DataPart(0).Replace(vbNullChar, ";")
                                IDAIACom.Parameters("@Item_Perfect").Value = CBool(DataPart(3))
                                IDAIACom.Parameters("@Item_Good").Value = CBool(DataPart(4))
                                IDAIACom.Parameters("@Item_Damage").Value = CBool(DataPart(5))
                                IDAIACom.Parameters("@Item_Broken").Value = CBool(DataPart(6))
                                IDAIACom.Parameters("@Item_Fixed").Value = CBool(DataPart(1))
                                IDAIACom.Parameters("@Item_Command").Value = DataPart(2).Replace(vbNullChar, ";")
                                IDAIACom.Parameters("@Item_Order").Value = iz
                                IDAIACom.ExecuteNonQuery()
                            End If
                        End If
                    End If
                Next
            Next
            '-------------end------------------------------------------------------------------------
            Return True
        Catch Ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "HI_AND" + vbCrLf + Ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            strConnI.Close()
            ACOM.Dispose()
            DelAIDcom.Dispose()
            Adcom.Dispose()
            IDAIACom.Dispose()
            Picdcom.Dispose()
            PICACom.Dispose()
            getHouseIspection()
            getHouseIspection_Area()
            getHouseIspection_Item()
            getHouseIspection_Picture()
        End Try
    End Function
    ''' <summary>
    ''' Writes a copy scaled so the longer side is 100 while keeping the aspect ratio; images under
    ''' 100 in both sides keep their size. Example: 400x300 gives 100x75, 150x150 gives 100x100,
    ''' 80x60 stays 80x60, and 100x50 gives 100x50.
    ''' </summary>
    Private Sub SaveAsIMage(ByVal OriganPath As String, ByVal TargetPath As String)
        Dim TheBitmap As New Bitmap(OriganPath)
        Dim NewBitmap As Bitmap
        Dim NewHeight, NewWidth As Integer
        If TheBitmap.Width < 100 And TheBitmap.Height < 100 Then
            NewWidth = TheBitmap.Width
            NewHeight = TheBitmap.Height
        ElseIf TheBitmap.Width > TheBitmap.Height Then
            NewWidth = 100
            NewHeight = CInt(TheBitmap.Height * (100 / TheBitmap.Width))
        Else
            NewHeight = 100
            NewWidth = CInt(TheBitmap.Width * (100 / TheBitmap.Height))
        End If
        NewBitmap = New Bitmap(TheBitmap, NewWidth, NewHeight)
        TheBitmap.Dispose()
        ' The source bitmap is released before the save, and the separator swap gives the target
        ' path the platform's directory separator.
        NewBitmap.Save(TargetPath.Replace("\"c, IO.Path.DirectorySeparatorChar))
        NewBitmap.Dispose()
    End Sub
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        CheckButton()
    End Sub
    ''' <summary>
    ''' Every grid button needs a selected area. Up is off on the first row and Down on the last;
    ''' both are off with at most one row or no selected row, and Delete needs a selected row.
    ''' </summary>
    Private Sub CheckButton()
        If ListBox1.SelectedIndex < 0 Then
            ButAddDataGrid.Enabled = False
            ButEditDataGrid.Enabled = False
            ButDeleteDataGrid.Enabled = False
            ButDownDataGrid.Enabled = False
            ButUpDataGrid.Enabled = False
        Else
            ButAddDataGrid.Enabled = True
            ButEditDataGrid.Enabled = True
            ButDeleteDataGrid.Enabled = True
            ButDownDataGrid.Enabled = True
            ButUpDataGrid.Enabled = True
            If DataGridView1.RowCount <= 1 Then
                ButDownDataGrid.Enabled = False
                ButUpDataGrid.Enabled = False
            Else
                If DataGridView1.SelectedRows.Count > 0 Then
                    Dim RowIndex As Integer = DataGridView1.SelectedRows(0).Index
                    If RowIndex = 0 Then
                        ButDownDataGrid.Enabled = True
                        ButUpDataGrid.Enabled = False
                    ElseIf RowIndex = DataGridView1.RowCount - 1 Then
                        ButDownDataGrid.Enabled = False
                        ButUpDataGrid.Enabled = True
                    Else
                        ButDownDataGrid.Enabled = True
                        ButUpDataGrid.Enabled = True
                    End If
                Else
                    ButDownDataGrid.Enabled = False
                    ButUpDataGrid.Enabled = False
                End If
            End If
            If DataGridView1.SelectedRows.Count > 0 Then
                ButDeleteDataGrid.Enabled = True
            Else
                ButDeleteDataGrid.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rule for the area list: Up off on the first area, Down off on the last, both off with
    ''' at most one area; Edit and Remove need a selection.
    ''' </summary>
    Private Sub CheckButtonList()
        If ListBox1.Items.Count <= 1 Then
            ButDownListBox.Enabled = False
            ButUpListBox.Enabled = False
        Else
            Dim ListBoxIndex As Integer = ListBox1.SelectedIndex
            If ListBoxIndex = 0 Then
                ButDownListBox.Enabled = True
                ButUpListBox.Enabled = False
            ElseIf ListBoxIndex = ListBox1.Items.Count - 1 Then
                ButDownListBox.Enabled = False
                ButUpListBox.Enabled = True
            Else
                ButDownListBox.Enabled = True
                ButUpListBox.Enabled = True
            End If
        End If
        If ListBox1.SelectedIndex >= 0 Then
            ButEditListBox.Enabled = True
            ButMinListBox.Enabled = True
        Else
            ButEditListBox.Enabled = False
            ButMinListBox.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' After the grid row is removed, every item cell of the area is blanked and the remaining rows
    ''' are re-encoded into columns 1 onward, so later items move up one column. Blanked cells left
    ''' past the new count have an empty name and are skipped when the grid is rebuilt.
    ''' </summary>
    Private Sub ButDeleteDataGrid_Click(sender As Object, e As EventArgs) Handles ButDeleteDataGrid.Click
        If DataGridView1.SelectedRows.Count > 0 AndAlso DataGridView1.SelectedRows(0).Index <> -1 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                For m As Integer = 1 To HA_Table_Name.Columns.Count - 1
                    HA_Table_Name.Rows(ListBox1.SelectedIndex)(m) = ""
                Next
                If DataGridView1.RowCount > 0 Then
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 1) = Replace(DataGridView1.Rows(i).Cells("Check_Title").Value, ";", vbNullChar) & ";" &
                                                                                   DataGridView1.Rows(i).Cells("MaintainYN").Value & ";" &
                                                                                   Replace(DataGridView1.Rows(i).Cells("Command").Value, ";", vbNullChar) & ";" &
                                                                                   DataGridView1.Rows(i).Cells("Perfect").Value & ";" &
                                                                                   DataGridView1.Rows(i).Cells("Good").Value & ";" &
                                                                                   DataGridView1.Rows(i).Cells("Damage").Value & ";" &
                                                                                   DataGridView1.Rows(i).Cells("Broken").Value
                    Next
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
        CheckButton()
        SaveBut.Tag = True
    End Sub
    ''' <summary>
    ''' Grid row i lives in column i+1, so moving row i up swaps columns i and i+1, redraws grid
    ''' rows i-1 and i and keeps the moved item selected. Example: selected row 2 swaps columns 2
    ''' and 3.
    ''' </summary>
    Private Sub ButUpDataGrid_Click(sender As Object, e As EventArgs) Handles ButUpDataGrid.Click
        If DataGridView1.SelectedRows.Count <> 0 AndAlso DataGridView1.SelectedRows(0).Index <> 0 Then
            Dim i As Integer = DataGridView1.SelectedRows(0).Index
            Dim OrgString As String = HA_Table_Name.Rows(ListBox1.SelectedIndex)(i)
            HA_Table_Name.Rows(ListBox1.SelectedIndex)(i) = HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 1)
            HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 1) = OrgString
            PutDataInDataGridView(i - 1)
            PutDataInDataGridView(i)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(i - 1).Selected = True
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    ''' <summary>
    ''' Moving row i down swaps columns i+1 and i+2, the selected item and the one below, then
    ''' selects row i+1.
    ''' </summary>
    Private Sub ButDownDataGrid_Click(sender As Object, e As EventArgs) Handles ButDownDataGrid.Click
        If DataGridView1.SelectedRows.Count <> 0 AndAlso DataGridView1.SelectedRows(0).Index <> DataGridView1.Rows.Count - 1 Then
            Dim i As Integer = DataGridView1.SelectedRows(0).Index
            Dim OrgString As String = HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 2)
            HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 2) = HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 1)
            HA_Table_Name.Rows(ListBox1.SelectedIndex)(i + 1) = OrgString
            PutDataInDataGridView(i)
            PutDataInDataGridView(i + 1)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(i + 1).Selected = True
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    ''' <summary>
    ''' Decodes column RowIndex+1 of the selected area into grid row RowIndex; an error, such as a
    ''' cell with fewer than seven parts, is swallowed and leaves the cells not yet written
    ''' unchanged.
    ''' </summary>
    Private Sub PutDataInDataGridView(ByVal RowIndex As Integer)
        Try
            Dim DataPart() As String = HA_Table_Name.Rows(ListBox1.SelectedIndex)(RowIndex + 1).Split(";")
            DataGridView1.Rows(RowIndex).Cells("Check_Title").Value = DataPart(0).Replace(vbNullChar, ";")
            DataGridView1.Rows(RowIndex).Cells("Perfect").Value = CBool(DataPart(3))
            DataGridView1.Rows(RowIndex).Cells("Good").Value = CBool(DataPart(4))
            DataGridView1.Rows(RowIndex).Cells("Damage").Value = CBool(DataPart(5))
            DataGridView1.Rows(RowIndex).Cells("Broken").Value = CBool(DataPart(6))
            DataGridView1.Rows(RowIndex).Cells("MaintainYN").Value = CBool(DataPart(1))
            DataGridView1.Rows(RowIndex).Cells("Command").Value = DataPart(2).Replace(vbNullChar, ";")
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Area Listbox"
    ''' <summary>
    ''' The list item and the table row move together so list index and row index stay equal. The
    ''' row's values are copied into a new row, the old one removed and the copy inserted one place
    ''' up.
    ''' </summary>
    Private Sub ButUpListBox_Click(sender As Object, e As EventArgs) Handles ButUpListBox.Click
        If ListBox1.SelectedIndex > 0 Then
            Dim TheSelectedIndex As String = ListBox1.SelectedIndex
            Dim OrgString As String = ListBox1.Items(TheSelectedIndex - 1)
            ListBox1.Items(TheSelectedIndex - 1) = ListBox1.Items(TheSelectedIndex)
            ListBox1.Items(TheSelectedIndex) = OrgString

            Dim RowMovedDn As DataRow = HA_Table_Name.NewRow
            RowMovedDn.ItemArray = HA_Table_Name.Rows(TheSelectedIndex).ItemArray
            HA_Table_Name.Rows.RemoveAt(TheSelectedIndex)
            HA_Table_Name.Rows.InsertAt(RowMovedDn, TheSelectedIndex - 1)
            ' Reselecting raises SelectedIndexChanged, which rebuilds the grid for the moved area
            ' and refreshes the buttons.
            ListBox1.SelectedIndex = TheSelectedIndex - 1
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Sub ButDownListBox_Click(sender As Object, e As EventArgs) Handles ButDownListBox.Click
        If ListBox1.SelectedIndex >= 0 AndAlso ListBox1.SelectedIndex <> ListBox1.Items.Count - 1 Then
            Dim TheSelectedIndex As String = ListBox1.SelectedIndex

            Dim OrgString As String = ListBox1.Items(TheSelectedIndex + 1)
            ListBox1.Items(TheSelectedIndex + 1) = ListBox1.Items(TheSelectedIndex)
            ListBox1.Items(TheSelectedIndex) = OrgString

            Dim RowMovedDn As DataRow = HA_Table_Name.NewRow
            RowMovedDn.ItemArray = HA_Table_Name.Rows(TheSelectedIndex).ItemArray
            HA_Table_Name.Rows.RemoveAt(TheSelectedIndex)
            HA_Table_Name.Rows.InsertAt(RowMovedDn, TheSelectedIndex + 1)
            ListBox1.SelectedIndex = TheSelectedIndex + 1
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub
    ''' <summary>
    ''' Adds an area through the same dialog in mode 1; the new row's item columns stay DBNull until
    ''' items are added.
    ''' </summary>
    Private Sub ButAddListbox_Click(sender As Object, e As EventArgs) Handles ButAddListbox.Click
        Add_PaymentType.AreaInt = 1
        Add_PaymentType.UpdateId = ""
        Add_PaymentType.FindingDataRow()
        Add_PaymentType.ShowDialog()
        If Add_PaymentType.UpdateId <> "" Then
            HA_Table_Name.Rows.Add()
            HA_Table_Name.Rows(HA_Table_Name.Rows.Count - 1)(0) = Add_PaymentType.UpdateId
            ListBox1.Items.Add(Add_PaymentType.UpdateId)
            ' Only the first area is selected automatically; later additions keep the current
            ' selection.
            If ListBox1.Items.Count = 1 Then
                ListBox1.SelectedIndex = 0
                CheckButton()
            End If
        End If
        SaveBut.Tag = True
    End Sub
    Private Sub ButEditListBox_Click(sender As Object, e As EventArgs) Handles ButEditListBox.Click
        If ListBox1.SelectedIndex >= 0 Then
            Add_PaymentType.AreaInt = 1
            Add_PaymentType.UpdateId = ListBox1.SelectedItem
            Add_PaymentType.FindingDataRow()
            Add_PaymentType.ShowDialog()
            If Add_PaymentType.UpdateId <> "" Then
                ' Renaming touches only column 0, so the area's items are kept.
                HA_Table_Name.Rows(ListBox1.SelectedIndex)(0) = Add_PaymentType.UpdateId
                ListBox1.Items(ListBox1.SelectedIndex) = Add_PaymentType.UpdateId
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
        SaveBut.Tag = True
    End Sub
    Private Sub ButMinListBox_Click(sender As Object, e As EventArgs) Handles ButMinListBox.Click
        If ListBox1.SelectedIndex >= 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ' Rows added in this form and not yet accepted are removed by Delete at once,
                ' which keeps the table aligned with the list item removed next.
                HA_Table_Name.Rows(ListBox1.SelectedIndex).Delete()
                ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
                If ListBox1.Items.Count = 0 Then
                    DataGridView1.Rows.Clear()
                    CheckButton()
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
        SaveBut.Tag = True
    End Sub
#End Region

#Region " Image View"
    ''' <summary>
    ''' Adds a picture by reference: only the source path is recorded now, and its thumbnail is
    ''' written when the inspection is saved.
    ''' </summary>
    Private Sub ButAddPicture_Click(sender As Object, e As EventArgs) Handles ButAddPicture.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Not System.IO.Directory.Exists(PicPath) Then
                System.IO.Directory.CreateDirectory(PicPath)
            End If
            Dim ThePicName As String = OpenFileDialog1.FileName
            Dim TheName As String = ""
            Dim PicIDstring As String = ""
            Dim i As Integer = 0
            Do
                ' The name is the 14-digit timestamp followed by a counter starting at 0, raised
                ' until no file of that name exists under PicPath, so two pictures added within
                ' one second still get different names.
                TheName = Format(Now, "yyyyMMddHHmmss") & i
                PicIDstring = PicPath + "\" + TheName
                i += 1
            Loop Until IO.File.Exists(PicIDstring) = False
            Dim Tworow As DataRow = HA_Table_Pic.NewRow
            Tworow(0) = TheName
            Tworow(1) = ThePicName
            Tworow(2) = Path.GetFileName(ThePicName)
            ' New pictures go first, so the latest addition appears at the top-left of the grid.
            HA_Table_Pic.Rows.InsertAt(Tworow, 0)
            FillinPicture()
        End If
        SaveBut.Tag = True
    End Sub
    Private Sub ButMinPicture_Click(sender As Object, e As EventArgs) Handles ButMinPicture.Click
        If DataGridView2.SelectedCells.Count > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ' Once accepted, Delete only marks a row, so the flat indexes of the other
                ' selected cells stay valid until AcceptChanges drops the marked rows. An empty
                ' trailing cell has no row.
                HA_Table_Pic.AcceptChanges()
                For i As Integer = 0 To DataGridView2.SelectedCells.Count - 1
                    ' Turns the cell position into a table index; with 3 columns, row 1 column 2
                    ' is picture 5.
                    Dim TheInt As Long = DataGridView2.SelectedCells(i).RowIndex * DataGridView2.Columns.Count + DataGridView2.SelectedCells(i).ColumnIndex
                    If TheInt < HA_Table_Pic.Rows.Count Then HA_Table_Pic.Rows(TheInt).Delete()
                Next
                HA_Table_Pic.AcceptChanges()
                FillinPicture()
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
        SaveBut.Tag = True
    End Sub
#End Region

#Region " Delete and Print "

    Private Sub ButDeleteMe_Click(sender As Object, e As EventArgs) Handles ButDeleteMe.Click
        Dim DeleteRowArray() As String = {UpdateId}
        DeleteHouseInspection(DeleteRowArray)
        ' The form closes after the delete call whatever that call did.
        Me.Dispose()
    End Sub
    Private Sub ButImport_Click(sender As Object, e As EventArgs) Handles ButImport.Click
        Add_HouseInspection.ShowDialog()
        FillInListBox()
        SaveBut.Tag = True
    End Sub
    ''' <summary>
    ''' Disposing discards unsaved edits without asking.
    ''' </summary>
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub
    ''' <summary>
    ''' True prints a blank form with labels but no values and with empty check boxes; False prints
    ''' the values of the current inspection.
    ''' </summary>
    Dim PrintEmptySheet As Boolean = False
    ''' <summary>
    ''' A blank sheet needs only the area and item names, so it prints without saving.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ListBox1.Items.Count > 0 Then
            PrintEmptySheet = True
            PrintMe()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String22, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End If
    End Sub
    ''' <summary>
    ''' The printed areas are reloaded from the cache through FindingAreaData with UpdateId set to
    ''' the current id, so unsaved changes must be saved first; declining the save prints nothing.
    ''' </summary>
    Private Sub ButPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrint.Click
        If ListBox1.Items.Count > 0 Then
            If SaveBut.Tag Then
                If MsgBox(My.Resources.MsgBoxGeneral.StrSaveInovice, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                    If SaveMe() Then
                        ' From here the form treats the inspection as existing, so a later save
                        ' updates it instead of inserting it again.
                        UpdateId = TxtId.Text
                        FindingAreaData()
                        PrintEmptySheet = False
                        PrintMe()
                    End If
                End If
            Else
                UpdateId = TxtId.Text
                FindingAreaData()
                PrintEmptySheet = False
                PrintMe()
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String22, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End If
    End Sub
    WithEvents mDoc As New Drawing.Printing.PrintDocument()
    ''' <summary>
    ''' Counts printed pages and is reset to 0 after the last page.
    ''' </summary>
    Dim PageNumber As Integer = 0

    ''' <summary>
    ''' Raised once per page. The static ListBoxInt, CurrentAreaIndex and CurrentColBack hold where
    ''' the previous page stopped: characters of the remarks already printed, the area being printed
    ''' and its next item column. TopMargin holds the x position and PageBreak the y position.
    ''' </summary>
    Private Sub mdoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
        Static ListBoxInt, CurrentAreaIndex, CurrentColBack As Integer
        Dim CurrentColTotal, CurrentLength As Integer
        Dim g As Graphics = e.Graphics
        Dim TopMargin As Single = e.MarginBounds.Left
        Dim PageBreak As Single = e.MarginBounds.Top
        Dim TheFormat As StringFormat = New StringFormat(StringFormatFlags.LineLimit)
        Dim RowInt As Integer = 0
        Dim StringL As String = ""
        Dim TheFont As New Font("Arial", 16, FontStyle.Bold)

        ' Centres the title: with a left margin of 100, a margin width of 650 and a title 250
        ' wide, x = 100 + (650 - 250) / 2 = 300.
        TopMargin = e.MarginBounds.Left + (e.MarginBounds.Width - g.MeasureString(MDI_Main.AddMenu_Checkup.Text, TheFont).Width) / 2
        g.DrawString(MDI_Main.AddMenu_Checkup.Text, TheFont, Brushes.Black, TopMargin, PageBreak)
        'Board Area
        TopMargin = e.MarginBounds.Left
        PageBreak += TheFont.GetHeight(e.Graphics) + 5
        TheFont = New Font("Arial", 10, FontStyle.Regular)
        ' The heading block with date, number, house, address, manager and inspector repeats on
        ' every page.
        If PrintEmptySheet Then
            StringL = LblDateTitle.Text + ": "
            TopMargin = e.MarginBounds.Left
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)

            StringL = lblNumberTitle.Text + ": " + "____________________"
            TopMargin = e.MarginBounds.Right - g.MeasureString(StringL, TheFont).Width
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)

            PageBreak += TheFont.GetHeight(e.Graphics) + 5

            StringL = BeforeAddProperty.lblPropertynameTitle.Text + ": "
            TopMargin = e.MarginBounds.Left
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)
            PageBreak += TheFont.GetHeight(e.Graphics) + 5

            'House Address
            StringL = My.Resources.FormTitle.String7 + ": "
            TopMargin = e.MarginBounds.Left
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)
            PageBreak += TheFont.GetHeight(e.Graphics) + 5

            'MG Address
            StringL = My.Resources.FormTitle.String53 + ": "
            TopMargin = e.MarginBounds.Left
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)

            StringL = LblPersonTitle.Text + ": " + "____________________"
            TopMargin = e.MarginBounds.Right - g.MeasureString(StringL, TheFont).Width
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)

            PageBreak += TheFont.GetHeight(e.Graphics) + 5


        Else
            ' These values come from the form's current fields, not from the saved rows.
            StringL = LblDateTitle.Text + ": " + DateTimePicker1.Text
            TopMargin = e.MarginBounds.Left
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)

            StringL = lblNumberTitle.Text + ": " + TxtId.Text
            TopMargin = e.MarginBounds.Right - g.MeasureString(StringL, TheFont).Width
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)

            PageBreak += TheFont.GetHeight(e.Graphics) + 5

            StringL = BeforeAddProperty.lblPropertynameTitle.Text + ": " + CombHouse.Text.Trim
            TopMargin = e.MarginBounds.Left
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)
            PageBreak += TheFont.GetHeight(e.Graphics) + 5

            'House Address
            StringL = My.Resources.FormTitle.String7 + ": "
            Dim HDV As New DataView(TheDataSet.Tables("H"))
            HDV.Sort = "House_Id"
            ' Find needs the view sorted on House_Id; -1 means the house row is missing and the
            ' address stays empty.
            Dim MR As Integer = HDV.Find(H(CombHouse.SelectedIndex))
            If MR > -1 Then
                StringL += HDV.Item(MR)("House_Address").ToString
            End If
            HDV.Dispose()
            TopMargin = e.MarginBounds.Left
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)
            PageBreak += TheFont.GetHeight(e.Graphics) + 5

            'MG Address
            StringL = My.Resources.FormTitle.String53 + ": "
            Dim DV_MG As New DataView(TheDataSet.Tables("MG"))
            DV_MG.RowFilter = "MG_Id='" + MGId(CombHouse.SelectedIndex) + "'"
            If DV_MG.Count > 0 Then
                StringL += DV_MG.Item(0)("MG_Name").ToString()
            End If
            TopMargin = e.MarginBounds.Left
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)
            DV_MG.Dispose()

            StringL = LblPersonTitle.Text + ": " + TxtPerson.Text
            TopMargin = e.MarginBounds.Right - g.MeasureString(StringL, TheFont).Width
            g.DrawString(StringL, TheFont, Brushes.Black, TopMargin, PageBreak)

            PageBreak += TheFont.GetHeight(e.Graphics) + 5
        End If

        ' The column header row is drawn on every page while areas remain and left out once the
        ' index has run past the last area. An index of 0 always draws it, which covers the first
        ' page.
        If Not (CurrentAreaIndex <> 0 AndAlso CurrentAreaIndex >= ListBox1.Items.Count) Then 'Not Finishing All Area
            '1. Creating Header
            TopMargin = e.MarginBounds.Left
            TheFont = New Font("Arial", 9, FontStyle.Regular)
            g.FillRectangle(Brushes.Silver, TopMargin, PageBreak, e.MarginBounds.Width, TheFont.GetHeight(e.Graphics) + 5)
            g.DrawRectangle(Pens.Black, TopMargin, PageBreak, e.MarginBounds.Width, TheFont.GetHeight(e.Graphics) + 5)
            PageBreak += 2
            g.DrawString(lblCheckArea.Text, TheFont, Brushes.Black, TopMargin, PageBreak)

            'Header Percent
            TopMargin = 200
            ' Column headings are placed at fixed x positions in page units, the same ones used
            ' for the item rows below.
            g.DrawString(DataGridView1.Columns(0).HeaderText, TheFont, Brushes.Black, TopMargin, PageBreak)
            TopMargin = 350
            g.DrawString(DataGridView1.Columns(1).HeaderText, TheFont, Brushes.Black, TopMargin, PageBreak)
            TopMargin = 400
            g.DrawString(DataGridView1.Columns(2).HeaderText, TheFont, Brushes.Black, TopMargin, PageBreak)
            TopMargin = 450
            g.DrawString(DataGridView1.Columns(3).HeaderText, TheFont, Brushes.Black, TopMargin, PageBreak)
            TopMargin = 500
            g.DrawString(DataGridView1.Columns(4).HeaderText, TheFont, Brushes.Black, TopMargin, PageBreak)
            TopMargin = 550
            g.DrawString(DataGridView1.Columns(5).HeaderText, TheFont, Brushes.Black, TopMargin, PageBreak)
            'Header Command
            TopMargin = 600
            g.DrawString(DataGridView1.Columns(6).HeaderText, TheFont, Brushes.Black, TopMargin, PageBreak)

            TopMargin = e.MarginBounds.Left
            PageBreak += TheFont.GetHeight(e.Graphics) + 10
        End If

        ' Prints areas until the page is full; the next page resumes at CurrentAreaIndex and
        ' CurrentColBack.
        Do While ListBox1.Items.Count > 0 AndAlso CurrentAreaIndex < ListBox1.Items.Count
            TheFont = New Font("Arial", 9, FontStyle.Regular)
            'Area Name
            RowInt = 1
            TopMargin = e.MarginBounds.Left
            Dim ColDimInfo As SizeF
            ' Grows the name box one line at a time until MeasureString reports that every
            ' character fits within 200 units of width; a name needing three lines ends with
            ' RowInt at 3.
            Do
                ColDimInfo = New SizeF(200, TheFont.GetHeight(e.Graphics) * RowInt)
                g.MeasureString(ListBox1.Items(CurrentAreaIndex), TheFont, ColDimInfo, TheFormat, CurrentLength, CurrentColTotal)
                If CurrentLength < ListBox1.Items(CurrentAreaIndex).Length Then
                    RowInt += 1
                End If
            Loop While CurrentLength < ListBox1.Items(CurrentAreaIndex).Length
            g.DrawString(ListBox1.Items(CurrentAreaIndex), TheFont, Brushes.Black, New RectangleF(TopMargin, PageBreak, ColDimInfo.Width, ColDimInfo.Height), TheFormat)

            ' Walks the area's item columns, starting at CurrentColBack so an area split over
            ' pages continues where it stopped.
            Do While CurrentColBack < HA_Table_Name.Columns.Count
                Dim DataPart() As String
                If HA_Table_Name.Columns.Count > 1 Then
                    ' Column 0 is the area name, so items start at column 1.
                    If CurrentColBack = 0 Then
                        CurrentColBack = 1
                    End If
                    ' Cells holding DBNull take the Else branch and print nothing but a separator
                    ' when they are the last column.
                    If HA_Table_Name.Rows(CurrentAreaIndex)(CurrentColBack).GetType.Name <> "DBNull" OrElse HA_Table_Name.Rows(CurrentAreaIndex)(CurrentColBack).ToString <> "" Then
                        DataPart = HA_Table_Name.Rows(CurrentAreaIndex)(CurrentColBack).ToString.Split(";")
                        DataPart(0) = DataPart(0).Replace(vbNullChar, ";")
                        ' A blank sheet prints only the item name and five empty boxes per item.
                        If PrintEmptySheet Then
                            '1.Header
                            TopMargin = 200
                            g.DrawString(DataPart(0), TheFont, Brushes.Black, TopMargin, PageBreak)
                            'Header Percent
                            TopMargin = 350
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            TopMargin = 400
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            TopMargin = 450
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            TopMargin = 500
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            TopMargin = 550
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            PageBreak += TheFont.GetHeight(e.Graphics) + 5
                        Else
                            '1.Header
                            TopMargin = 200
                            g.DrawString(DataPart(0), TheFont, Brushes.Black, TopMargin, PageBreak)
                            'Header Percent
                            TopMargin = 350
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            ' A tick is two short lines drawn inside the 15-unit box.
                            If CBool(DataPart(3)) Then
                                g.DrawLine(Pens.Black, TopMargin + 13, PageBreak + 5, TopMargin + 15, PageBreak + 12)
                                g.DrawLine(Pens.Black, TopMargin + 15, PageBreak + 12, TopMargin + 24, PageBreak + 3)
                            End If
                            TopMargin = 400
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            If CBool(DataPart(4)) Then
                                g.DrawLine(Pens.Black, TopMargin + 13, PageBreak + 5, TopMargin + 15, PageBreak + 12)
                                g.DrawLine(Pens.Black, TopMargin + 15, PageBreak + 12, TopMargin + 24, PageBreak + 3)
                            End If
                            TopMargin = 450
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            If CBool(DataPart(5)) Then
                                g.DrawLine(Pens.Black, TopMargin + 13, PageBreak + 5, TopMargin + 15, PageBreak + 12)
                                g.DrawLine(Pens.Black, TopMargin + 15, PageBreak + 12, TopMargin + 24, PageBreak + 3)
                            End If
                            TopMargin = 500
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            If CBool(DataPart(6)) Then
                                g.DrawLine(Pens.Black, TopMargin + 13, PageBreak + 5, TopMargin + 15, PageBreak + 12)
                                g.DrawLine(Pens.Black, TopMargin + 15, PageBreak + 12, TopMargin + 24, PageBreak + 3)
                            End If
                            TopMargin = 550
                            g.DrawRectangle(Pens.Black, TopMargin + 10, PageBreak, 15, 15)
                            ' The fifth box shows part 1, the flag stored as Item_Fixed, while the
                            ' first four show parts 3 to 6.
                            If CBool(DataPart(1)) Then
                                g.DrawLine(Pens.Black, TopMargin + 13, PageBreak + 5, TopMargin + 15, PageBreak + 12)
                                g.DrawLine(Pens.Black, TopMargin + 15, PageBreak + 12, TopMargin + 24, PageBreak + 3)
                            End If
                            'Header Command
                            TopMargin = 600
                            ' The remark wraps in the width right of x=600, growing RowInt until
                            ' all of it fits; the box height then moves PageBreak down.
                            DataPart(2) = DataPart(2).Replace(vbNullChar, ";")
                            Do
                                ColDimInfo = New SizeF(e.MarginBounds.Width - 600, TheFont.GetHeight(e.Graphics) * RowInt)
                                g.MeasureString(DataPart(2), TheFont, ColDimInfo, TheFormat, CurrentLength, CurrentColTotal)
                                If CurrentLength < DataPart(2).Length Then
                                    RowInt += 1
                                End If
                            Loop Until CurrentLength >= DataPart(2).Length
                            g.DrawString(DataPart(2), TheFont, Brushes.Black, New RectangleF(TopMargin, PageBreak, ColDimInfo.Width, ColDimInfo.Height), TheFormat)
                            PageBreak += ColDimInfo.Height
                        End If

                        ' After the area's last column a grey line separates it from the next
                        ' area.
                        CurrentColBack += 1
                        If CurrentColBack = HA_Table_Name.Columns.Count Then
                            g.DrawLine(Pens.Gray, e.MarginBounds.Left, PageBreak, e.MarginBounds.Width + e.MarginBounds.Left, PageBreak)
                            PageBreak += TheFont.GetHeight(e.Graphics) + 5
                        End If
                    Else
                        CurrentColBack += 1
                        If CurrentColBack = HA_Table_Name.Columns.Count Then
                            PageBreak += TheFont.GetHeight(e.Graphics) + 5
                            g.DrawLine(Pens.Gray, e.MarginBounds.Left, PageBreak, e.MarginBounds.Width + e.MarginBounds.Left, PageBreak)
                            PageBreak += TheFont.GetHeight(e.Graphics) + 5
                        End If
                    End If
                Else
                    ' With only the name column there are no items, so the area gets one blank
                    ' line and a separator.
                    PageBreak += TheFont.GetHeight(e.Graphics) + 5
                    g.DrawLine(Pens.Gray, e.MarginBounds.Left, PageBreak, e.MarginBounds.Width + e.MarginBounds.Left, PageBreak)
                    PageBreak += TheFont.GetHeight(e.Graphics) + 5
                End If
                ' The page is checked after each item, so an item may run a little past the bottom
                ' margin; the next page resumes at CurrentColBack and draws the area name again.
                If PageBreak >= e.MarginBounds.Bottom Then 'end of page 
                    Exit Do
                End If
            Loop
            ' An area finished on this page resets the column counter and moves to the next area.
            If PageBreak >= e.MarginBounds.Bottom Then
                Exit Do
            Else
                CurrentColBack = 0
                CurrentAreaIndex += 1
            End If
        Loop

        ' The remarks block prints only once every area is done.
        If CurrentAreaIndex = ListBox1.Items.Count Then
            'Print Extra Info
            TopMargin = e.MarginBounds.Left
            TheFont = New Font("Arial", 9, FontStyle.Bold)
            g.FillRectangle(Brushes.Silver, TopMargin, PageBreak, e.MarginBounds.Width, TheFont.GetHeight(e.Graphics) + 5)
            PageBreak += 2
            g.DrawString(TabPage3.Text, TheFont, Brushes.Black, TopMargin, PageBreak)
            PageBreak += TheFont.GetHeight(e.Graphics) + 5
            Do While PageBreak < e.MarginBounds.Bottom
                ' Mid is 1-based, so ListBoxInt+1 starts after the characters already printed;
                ' CurrentLength returns how many fit in the space left on the page and advances
                ' the count, and the loop exits if text remains.
                If Not PrintEmptySheet AndAlso ListBoxInt < TxtCommand.Text.Length Then
                    TopMargin = e.MarginBounds.Left
                    TheFont = New Font("Arial", 9, FontStyle.Regular)
                    Dim ColDimInfo As New SizeF(e.MarginBounds.Width, e.MarginBounds.Bottom - PageBreak)
                    g.MeasureString(Mid(TxtCommand.Text, ListBoxInt + 1), TheFont, ColDimInfo, TheFormat, CurrentLength, CurrentColTotal)
                    g.DrawString(Mid(TxtCommand.Text, ListBoxInt + 1), TheFont, Brushes.Black, New RectangleF(TopMargin, PageBreak, ColDimInfo.Width, ColDimInfo.Height), TheFormat)
                    ListBoxInt += CurrentLength
                    PageBreak += TheFont.GetHeight(e.Graphics) * (CurrentColTotal + 1) + 5
                    If ListBoxInt < TxtCommand.Text.Length Then
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Loop
        End If

        ' A full page asks for another and prints its page number centred 50 units below the
        ' bottom margin, followed by a continuation suffix.
        If PageBreak >= e.MarginBounds.Bottom Then
            PageNumber += 1
            TheFont = New Font("Arial", 9, FontStyle.Regular)
            TopMargin = e.MarginBounds.Left + (e.MarginBounds.Width - g.MeasureString(My.Resources.FormTitle.String61 + PageNumber.ToString, TheFont).Width) / 2
            PageBreak = e.MarginBounds.Bottom + 50
            g.DrawString(My.Resources.FormTitle.String61 + PageNumber.ToString + My.Resources.FormTitle.String32, TheFont, Brushes.Black, TopMargin, PageBreak)
            e.HasMorePages = True
        Else
            ' The last page gets the closing text and resets every counter, so the next preview or
            ' print starts again at the first area.
            TheFont = New Font("Arial", 10, FontStyle.Bold)
            TopMargin = e.MarginBounds.Left
            PageBreak = e.MarginBounds.Bottom
            g.DrawString(My.Resources.FormTitle.String62, TheFont, Brushes.Black, TopMargin, PageBreak)
            PageNumber += 1
            TheFont = New Font("Arial", 9, FontStyle.Regular)
            TopMargin = e.MarginBounds.Left + (e.MarginBounds.Width - g.MeasureString(My.Resources.FormTitle.String61 + PageNumber.ToString, TheFont).Width) / 2
            PageBreak = e.MarginBounds.Bottom + 50
            g.DrawString(My.Resources.FormTitle.String61 + PageNumber.ToString, TheFont, Brushes.Black, TopMargin, PageBreak)
            e.HasMorePages = False
            PageNumber = 0
            CurrentAreaIndex = 0
            CurrentColBack = 0
            ListBoxInt = 0
        End If
        g = Nothing
    End Sub
    'Printing
    Private Sub PrintMe()
        ' The preview renders the document by raising PrintPage until HasMorePages is False.
        Try
            Dim PPV As New PrintPreviewDialog
            PPV.Height = 600
            PPV.Width = 400
            PPV.Text = My.Resources.FormTitle.String60
            PPV.ShowIcon = False
            PPV.StartPosition = FormStartPosition.CenterParent
            PPV.Document = mDoc
            Dim DR As DialogResult = PPV.ShowDialog()
            ' The print dialog is shown only when the preview returns Yes; it edits the
            ' PrinterSettings object that was just assigned to mDoc.
            If DR = vbYes Then
                Dim pd As New PrintDialog
                mDoc.PrinterSettings = pd.PrinterSettings
                pd.ShowDialog()
                pd.Dispose()
            End If
            PPV.Dispose()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String27 + "HI_Print" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub
#End Region

#Region " Window Combine "
    ''' <summary>
    ''' On screens above 96 DPI with a form font of 7 points or more, each top-level control is
    ''' switched to 6.5-point type in the form's font family; the size check skips controls already
    ''' changed on earlier repaints.
    ''' </summary>
    Private Sub House_Inspection_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If e.Graphics.DpiX > 96.0! AndAlso Me.Font.Size >= 7 Then
            For Each TheControl As Object In Me.Controls
                If TheControl.Font.Size <> 6.5 Then TheControl.Font = New Font(Me.Font.Name, 6.5!)
            Next
        End If
    End Sub
    Private Sub TxtId_TextChanged(sender As Object, e As EventArgs) Handles TxtId.TextChanged, TxtPerson.TextChanged, TxtCommand.TextChanged, _
                                                                   DateTimePicker1.ValueChanged
        ' Each edit of these fields marks the form as having unsaved changes.
        SaveBut.Tag = True
    End Sub
    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
    End Sub
    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        showimage()
    End Sub
    ''' <summary>
    ''' The viewer gets the full source-path array and the flat index of the clicked cell; empty
    ''' cells have no Tag and are ignored. A source file that no longer exists opens the viewer with
    ''' its no-image label.
    ''' </summary>
    Private Sub showimage()
        If DataGridView2.SelectedCells.Count > 0 Then
            If DataGridView2.SelectedCells(0).Tag IsNot Nothing Then
                ShownPicture.PicArr = BigPicArr
                ShownPicture.ArrIndex = DataGridView2.SelectedCells(0).RowIndex * DataGridView2.Columns.Count + DataGridView2.SelectedCells(0).ColumnIndex
                If File.Exists(DataGridView2.SelectedCells(0).Tag.ToString) Then
                    ShownPicture.LblNoImage.Visible = False
                    ShownPicture.PictureBox1.Image = Image.FromFile(DataGridView2.SelectedCells(0).Tag.ToString)
                    ShownPicture.Text = Path.GetFileName(DataGridView2.SelectedCells(0).Tag.ToString)
                Else
                    ShownPicture.PictureBox1.Image = Nothing
                    ShownPicture.LblNoImage.Visible = True
                    ShownPicture.Text = ""
                End If
                ShownPicture.ShowDialog()
            End If
        End If
    End Sub
    ' Moving Image
    Private Sub ButNext_Click(sender As Object, e As EventArgs) Handles ButNext.Click
        ' Swaps the selected picture with the next one in the grid cells, in HA_Table_Pic and in
        ' BigPicArr, so all three orders stay the same, then moves the selection with the picture.
        Dim CurrentRowIndex As Integer = DataGridView2.SelectedCells(0).RowIndex
        Dim CurrentColIndex As Integer = DataGridView2.SelectedCells(0).ColumnIndex
        Dim CurrentIndex As Integer = CurrentRowIndex * DataGridView2.Columns.Count + CurrentColIndex
        Dim NextRow, NextCol, NextIndex As Integer
        NextRow = CurrentRowIndex
        NextCol = CurrentColIndex + 1
        ' With 3 columns, moving from row 0 column 2 wraps to row 1 column 0, index 2 to index 3.
        NextIndex = CurrentIndex + 1
        Try
            If NextIndex < HA_Table_Pic.Rows.Count Then
                If NextCol > DataGridView2.Columns.Count - 1 Then
                    NextRow += 1
                    NextCol = 0
                End If
                Dim TheImage As Image = DataGridView2.SelectedCells(0).Value
                Dim TheTag As String = DataGridView2.SelectedCells(0).Tag
                Dim ToolTipText As String = DataGridView2.SelectedCells(0).ToolTipText
                DataGridView2.SelectedCells(0).Value = DataGridView2(NextCol, NextRow).Value
                DataGridView2.SelectedCells(0).Tag = DataGridView2(NextCol, NextRow).Tag
                DataGridView2.SelectedCells(0).ToolTipText = DataGridView2(NextCol, NextRow).ToolTipText
                DataGridView2(NextCol, NextRow).Value = TheImage
                DataGridView2(NextCol, NextRow).Tag = TheTag
                DataGridView2(NextCol, NextRow).ToolTipText = ToolTipText

                ' Copies the next row, deletes it and inserts the copy at the current index.
                ' Example: rows A, B, C with current 0 become B', A, C after AcceptChanges whether
                ' Delete removed B at once or only marked it.
                Dim NewRow As DataRow = HA_Table_Pic.NewRow
                For i As Integer = 0 To HA_Table_Pic.Columns.Count - 1
                    NewRow(i) = HA_Table_Pic.Rows(NextIndex)(i).ToString
                Next
                HA_Table_Pic.Rows(NextIndex).Delete()
                HA_Table_Pic.Rows.InsertAt(NewRow, CurrentIndex)
                HA_Table_Pic.AcceptChanges()

                TheTag = BigPicArr(NextIndex)
                BigPicArr(NextIndex) = BigPicArr(CurrentIndex)
                BigPicArr(CurrentIndex) = TheTag
                DataGridView2.ClearSelection()
                DataGridView2(NextCol, NextRow).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Mirror of ButNext: swaps the selected picture with the previous one in the grid, the table
    ''' and BigPicArr.
    ''' </summary>
    Private Sub ButLast_Click(sender As Object, e As EventArgs) Handles ButLast.Click
        Dim CurrentRowIndex As Integer = DataGridView2.SelectedCells(0).RowIndex
        Dim CurrentColIndex As Integer = DataGridView2.SelectedCells(0).ColumnIndex
        Dim CurrentIndex As Integer = CurrentRowIndex * DataGridView2.Columns.Count + CurrentColIndex
        Dim NextRow, NextCol, NextIndex As Integer
        NextRow = CurrentRowIndex
        NextCol = CurrentColIndex - 1
        NextIndex = CurrentIndex - 1
        Try
            If NextIndex >= 0 Then
                If NextCol < 0 Then
                    NextRow -= 1
                    NextCol = DataGridView2.Columns.Count - 1
                End If
                Dim TheImage As Image = DataGridView2.SelectedCells(0).Value
                Dim TheTag As String = DataGridView2.SelectedCells(0).Tag
                Dim ToolTipText As String = DataGridView2.SelectedCells(0).ToolTipText
                DataGridView2.SelectedCells(0).Value = DataGridView2(NextCol, NextRow).Value
                DataGridView2.SelectedCells(0).Tag = DataGridView2(NextCol, NextRow).Tag
                DataGridView2.SelectedCells(0).ToolTipText = DataGridView2(NextCol, NextRow).ToolTipText
                DataGridView2(NextCol, NextRow).Value = TheImage
                DataGridView2(NextCol, NextRow).Tag = TheTag
                DataGridView2(NextCol, NextRow).ToolTipText = ToolTipText

                ' The current row is copied, deleted and inserted one place earlier; rows A, B, C
                ' with current 1 become B', A, C once changes are accepted.
                Dim NewRow As DataRow = HA_Table_Pic.NewRow
                For i As Integer = 0 To HA_Table_Pic.Columns.Count - 1
                    NewRow(i) = HA_Table_Pic.Rows(CurrentIndex)(i).ToString
                Next
                HA_Table_Pic.Rows(CurrentIndex).Delete()
                HA_Table_Pic.Rows.InsertAt(NewRow, NextIndex)
                HA_Table_Pic.AcceptChanges()

                TheTag = BigPicArr(NextIndex)
                BigPicArr(NextIndex) = BigPicArr(CurrentIndex)
                BigPicArr(CurrentIndex) = TheTag
                DataGridView2.ClearSelection()
                DataGridView2(NextCol, NextRow).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DataGridView2_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView2.SelectionChanged
        CheckButtonImage()
    End Sub
    ''' <summary>
    ''' Back is off on the first picture and Next on the last; all three are off on an empty
    ''' trailing cell, whose value is Nothing, or when no cell is selected.
    ''' </summary>
    Private Sub CheckButtonImage()
        If DataGridView2.SelectedCells.Count > 0 Then
            Dim RowIndexI As Integer = DataGridView2.SelectedCells(0).RowIndex
            Dim ColIndexI As Integer = DataGridView2.SelectedCells(0).ColumnIndex
            ButLast.Enabled = True
            ButNext.Enabled = True
            ButMinPicture.Enabled = True
            Dim IndexI As Integer = RowIndexI * DataGridView2.Columns.Count + ColIndexI
            If IndexI <= 0 Then
                ButLast.Enabled = False
            End If
            If IndexI >= HA_Table_Pic.Rows.Count - 1 Then
                ButNext.Enabled = False
            End If
            If DataGridView2(ColIndexI, RowIndexI).Value Is Nothing Then
                ButLast.Enabled = False
                ButNext.Enabled = False
                ButMinPicture.Enabled = False
            End If
        Else
            ButLast.Enabled = False
            ButNext.Enabled = False
            ButMinPicture.Enabled = False
        End If
    End Sub
#End Region
End Class
