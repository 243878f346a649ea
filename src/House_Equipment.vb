''' <summary>
''' A form that shows a house together with its rooms in ListBox1. For the selected entry it shows
''' equipment rows in DataGridView1 and picture thumbnails in DataGridView2. The caller sets HouseId
''' and then calls FillInListbox. Each list selection rebuilds both grids from DataViews over
''' TheDataSet, keyed by the id held at the same index in ListArr. Every add, delete and reorder is
''' written straight to the database through OleDb commands on strConn. GetEquip or GetPhoto is then
''' called and the affected grid is rebuilt. Thumbnail cell positions map to indices of three
''' parallel arrays as row * column count + column, and the picture paging, viewing and deleting
''' code relies on that mapping.
''' </summary>
Public Class House_Equipment
#Region "MainCode"
    ''' <summary>
    ''' Folder that holds the resized thumbnails. The HouPic_Name column stores only the file name,
    ''' and the full path is always built by joining it to this folder.
    ''' </summary>
    Dim PicPath As String = Application.StartupPath & "\Pictures\Equipment"
    ''' <summary>
    ''' Must be set before FillInListbox runs. It filters the R rows and is sent to Add_Equipment as
    ''' the label tag.
    ''' </summary>
    Public HouseId As String = ""
    ''' <summary>
    ''' HouPic_Id values in display order. An index is row * DataGridView2 column count + column.
    ''' ButNext and ButLast swap entries in this array, and the swapped order is then written back
    ''' as UBfield_02.
    ''' </summary>
    Dim IdArr(0) As String
    ''' <summary>
    ''' Full thumbnail path for each position in IdArr. ButMinPicture deletes the file at this path.
    ''' </summary>
    Dim PathArr(0) As String
    ''' <summary>
    ''' Id for each ListBox1 item, at the same index. Slot 0 holds HouseId and slots 1..n hold the
    ''' Room_Id of each room in Room_Name order. Both are used as the House_Id filter for the HE and
    ''' HEP rows.
    ''' </summary>
    Dim ListArr(0) As String
    ''' <summary>
    ''' HouPic_Path value for each position in IdArr. showimage passes the whole array to
    ''' ShownPicture.
    ''' </summary>
    Dim BigPicArr(0) As String
    Public ActRoomYn As Boolean = False
    ''' <summary>
    ''' Rebuilds the list with the house name first and then its rooms sorted by name. Afterwards it
    ''' selects the entry whose Room_Id equals TheSelectionId, or the house entry when nothing
    ''' matches. Changing the selection raises SelectedIndexChanged, which refills both grids.
    ''' </summary>
    Public Sub FillInListbox(ByVal TheSelectionId As String)
        Dim ReOrder As Long = 0
        Dim HouLoop As Integer = 0
        Dim RoomView = New DataView(TheDataSet.Tables("R"))
        RoomView.RowFilter = "House_Id='" & HouseId & "'"
        RoomView.Sort = "Room_Name"
        ' Sized to the room count plus one so that index 0 can hold the house. For example, 3
        ' rooms gives indices 0..3.
        ReDim ListArr(RoomView.Count)
        ' Clearing the items sets SelectedIndex to -1, which the change handler ignores.
        ListBox1.Items.Clear()
        Dim HouseView = New DataView(TheDataSet.Tables("H"))
        HouseView.Sort = "House_Id"
        ' Find needs the view sorted on House_Id and returns -1 when no house row matches. In that
        ' case the title and the house entry are left unchanged.
        HouLoop = HouseView.Find(HouseId)
        If HouLoop > -1 Then
            LblTitle.Text = HouseView(HouLoop)("House_Name").ToString & " - " & My.Resources.FormTitle.String2     '改變畫面大標題
            ListBox1.Items.Add(HouseView(HouLoop)("House_Name").ToString)
            ListArr(0) = HouseId
        End If
        If RoomView.Count > 0 Then
            For i = 0 To RoomView.Count - 1
                ListBox1.Items.Add(RoomView(i)("Room_Name").ToString)
                ListArr(i + 1) = RoomView(i)("Room_Id").ToString
                ' List position is the room index plus one, because the house occupies item 0. For
                ' example, the second room by name gives ReOrder = 2.
                If TheSelectionId = RoomView(i)("Room_Id").ToString Then
                    ReOrder = i + 1
                End If
            Next
        End If
        RoomView.Dispose()
        HouseView.Dispose()
        ' ReOrder stays 0 when TheSelectionId is empty or unmatched, so the house entry is
        ' selected by default.
        If ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = ReOrder
        End If
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' The guard skips the -1 index raised while the list is being cleared, which would
        ' otherwise index ListArr out of range.
        If ListBox1.SelectedIndex >= 0 Then
            FillInDatagrid("")
            fillOutImages()
        End If
    End Sub

#End Region
#Region "Datagrid"
    ''' <summary>
    ''' Fills DataGridView1 with the HE rows for the selected list entry, in Equ_Order order, and
    ''' then selects the row whose Equ_Id equals TheSelectionId. It falls back to the first row when
    ''' there is no match. Finally it updates the grid buttons for the new selection.
    ''' </summary>
    Private Sub FillInDatagrid(ByVal TheSelectionId As String)
        Dim ReOrder As Long = 0
        Dim DGView = New DataView(TheDataSet.Tables("HE"))
        ' The HE rows for both the house and its rooms are matched through the House_Id column,
        ' using whichever id ListArr holds for the selected item.
        DGView.RowFilter = "House_Id = '" & ListArr(ListBox1.SelectedIndex) & "'"
        DGView.Sort = "Equ_Order"
        DataGridView1.Rows.Clear()
        If DGView.Count > 0 Then
            For i = 0 To DGView.Count - 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows.Item(i).Cells("Equ_Id").Value = DGView(i)("Equ_Id").ToString
                DataGridView1.Rows.Item(i).Cells("Equ_name").Value = DGView(i)("Equ_name").ToString
                DataGridView1.Rows.Item(i).Cells("Equ_BuyDate").Value = TranslateDateFromDB(DGView(i)("Equ_BuyDate").ToString)
                DataGridView1.Rows.Item(i).Cells("Equ_Price").Value = FormatNumber(Rounding45(DGView(i)("Equ_Price")), DecimalsInt)

                DataGridView1.Rows.Item(i).Cells("Note").Value = DGView(i)("Equ_Memo").ToString
                ' The grid row index equals the view index because rows are added one per view row
                ' in the same order.
                If TheSelectionId = DGView(i)("Equ_Id").ToString Then
                    ReOrder = i
                End If
            Next
            ' ClearSelection runs first so that exactly one row is selected afterwards. An empty
            ' view skips this step and leaves no selection, which disables Edit and Delete.
            DataGridView1.ClearSelection()
            DataGridView1.Rows(ReOrder).Selected = True
        End If
        DGView.Dispose()
        CheckButtonGrid()

    End Sub
    ''' <summary>
    ''' Enables the move buttons based on where the first selected row sits. The top row can only
    ''' move down and the bottom row can only move up. Edit and Delete are enabled only while some
    ''' row is selected.
    ''' </summary>
    Private Sub CheckButtonGrid()
        ' With zero or one row there is nothing to swap, so both move buttons are turned off
        ' regardless of the selection.
        If DataGridView1.RowCount <= 1 Then
            ButDownGrid.Enabled = False
            ButUpGrid.Enabled = False
        ElseIf DataGridView1.SelectedRows.Count > 0 Then
            Select Case DataGridView1.SelectedRows(0).Index
                Case 0
                    ButDownGrid.Enabled = True
                    ButUpGrid.Enabled = False
                ' Case 0 is tested first, so this branch is reached only for the last row when
                ' there are two or more rows.
                Case DataGridView1.RowCount - 1
                    ButDownGrid.Enabled = False
                    ButUpGrid.Enabled = True
                Case Else
                    ButDownGrid.Enabled = True
                    ButUpGrid.Enabled = True

            End Select
        End If
        If DataGridView1.SelectedRows.Count > 0 Then
            ButEditGrid.Enabled = True
            ButMinGrid.Enabled = True
        Else
            ButEditGrid.Enabled = False
            ButMinGrid.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Opens Add_Equipment with an empty UpdateId to add a new item. Afterwards the grid is
    ''' refilled and the row whose id the dialog left in UpdateId is selected. If UpdateId is still
    ''' empty, the first row is selected.
    ''' </summary>
    Private Sub ButAddGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddGrid.Click
        Add_Equipment.LblHouseName.Tag = HouseId
        Add_Equipment.EquId = ListArr(ListBox1.SelectedIndex)
        Add_Equipment.UpdateId = ""
        Add_Equipment.FindingDataRow()
        Add_Equipment.ShowDialog()
        FillInDatagrid(Add_Equipment.UpdateId)
    End Sub

    Private Sub ButEditGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEditGrid.Click
        EditEquip()
    End Sub
    ''' <summary>
    ''' Shared by the Edit button and a double-click on a cell. It sends the selected row's Equ_Id
    ''' as UpdateId and then reselects that same row after the dialog closes.
    ''' </summary>
    Private Sub EditEquip()
        If DataGridView1.SelectedRows.Count > 0 Then
            Add_Equipment.LblHouseName.Tag = HouseId
            Add_Equipment.EquId = ListArr(ListBox1.SelectedIndex)
            Add_Equipment.UpdateId = CStr(DataGridView1.SelectedRows(0).Cells("Equ_id").Value)
            Add_Equipment.FindingDataRow()
            Add_Equipment.ShowDialog()
            FillInDatagrid(Add_Equipment.UpdateId)
        End If
    End Sub
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        EditEquip()
    End Sub

    ''' <summary>
    ''' Deletes every selected equipment row from HE after an OK/Cancel confirmation that lists
    ''' their names. The ids are collected as a ";"-joined string and then split back into single
    ''' values for the delete loop.
    ''' </summary>
    Private Sub ButMinGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMinGrid.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim TheId As String = ""
            Dim TheName As String = ""
            For i = 0 To DataGridView1.SelectedRows.Count - 1
                TheId = TheId & DataGridView1.SelectedRows(i).Cells("Equ_Id").Value & ";"
                TheName = TheName & DataGridView1.SelectedRows(i).Cells("Equ_Name").Value & vbCrLf
            Next
            Dim TheWords As String = ""
            If TheName <> "" Then
                TheWords = TheWords & My.Resources.MsgBoxGeneral.String57 & vbCrLf & vbCrLf & TheName
                TheWords = TheWords & vbCrLf & vbCrLf
            End If
            If TheWords <> "" Then
                ' Ok is the only answer that deletes. Cancel, or closing the box, leaves the
                ' database untouched.
                If MsgBox(TheWords, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                    Dim ArrId() As String = TheId.Split(";")
                    If ArrId.Length > 0 Then
                        ' OleDb binds parameters by position and not by name. The single
                        ' placeholder takes the value of the first added parameter.
                        Dim DeleteComm As New OleDb.OleDbCommand("delete from HE Where Equ_Id = @EquId", strConn)
                        DeleteComm.Parameters.Add(New OleDb.OleDbParameter("@EquId", OleDb.OleDbType.Char))
                        Try
                            ' An error stops the loop at the failing id, but rows already deleted
                            ' stay deleted. Finally still reloads and refills the grid.
                            strConn.Open()
                            For i = 0 To ArrId.Length - 1
                                DeleteComm.Parameters("@EquId").Value = ArrId(i)
                                DeleteComm.ExecuteNonQuery()
                            Next
                        Catch ex As Exception
                            MsgBox(My.Resources.MsgBoxGeneral.String31 & "HE_BMGC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        Finally
                            strConn.Close()
                            GetEquip()
                            ' Passing an empty selection id selects the first remaining row,
                            ' because the deleted rows no longer exist.
                            FillInDatagrid("")
                        End Try
                    End If
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected equipment row one place up. It swaps the row's id with the id above it,
    ''' then rewrites Equ_Order as 0..n-1 for every row in the new order, and finally reselects the
    ''' moved row.
    ''' </summary>
    Private Sub ButUpGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpGrid.Click
        ' The index guard keeps j - 1 from ever reaching -1 in the loop below.
        If DataGridView1.SelectedRows.Count <> 0 AndAlso DataGridView1.SelectedRows(0).Index <> 0 Then
            Dim TheEquId As String = CStr(DataGridView1.SelectedRows(0).Cells("Equ_Id").Value)
            Dim TheNewOrder(DataGridView1.RowCount - 1) As String
            Dim MoveDown As Boolean = False
            ' The loop walks from the bottom up. At the selected row it stores the id above, and
            ' the next step (j - 1) stores the selected id. For example, with A,B,C and C
            ' selected, j=2 gives B, j=1 gives C and j=0 gives A, so the result is A,C,B.
            For j = DataGridView1.RowCount - 1 To 0 Step -1
                If MoveDown = True Then
                    TheNewOrder(j) = TheEquId
                    MoveDown = False
                ElseIf DataGridView1.Rows(j).Cells("Equ_Id").Value = TheEquId Then
                    MoveDown = True
                    TheNewOrder(j) = DataGridView1.Rows(j - 1).Cells("Equ_Id").Value
                Else
                    TheNewOrder(j) = DataGridView1.Rows(j).Cells("Equ_Id").Value
                End If
            Next
            ' The placeholders are bound by position, so @Order must be added before @Equ_Id to
            ' match the SQL text. Values are later set by name, which does not depend on that
            ' order.
            Dim UpdateComm As New OleDb.OleDbCommand("Update HE Set Equ_Order = @order where Equ_Id = @Equ_Id", strConn)
            UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))
            UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@Equ_Id", OleDb.OleDbType.Char))
            Try
                strConn.Open()
                ' Every row is renumbered, not only the two that swapped. This turns any gaps or
                ' duplicates in Equ_Order into 0..n-1.
                For i = 0 To TheNewOrder.Length - 1
                    UpdateComm.Parameters("@Equ_Id").Value = TheNewOrder(i)
                    UpdateComm.Parameters("@Order").Value = i
                    UpdateComm.ExecuteNonQuery()
                Next
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HE_BUGC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConn.Close()
                UpdateComm.Dispose()
                GetEquip()
            End Try
            ' Reselecting by id rather than by index keeps the moved row highlighted at its new
            ' position.
            FillInDatagrid(TheEquId)
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Mirror of ButUpGrid for moving down. The guard excludes the last row so that j + 1 stays in
    ''' range.
    ''' </summary>
    Private Sub ButDownGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownGrid.Click
        If DataGridView1.SelectedRows.Count <> 0 AndAlso DataGridView1.SelectedRows(0).Index <> DataGridView1.RowCount - 1 Then
            Dim TheEquId As String = CStr(DataGridView1.SelectedRows(0).Cells("Equ_Id").Value)
            Dim TheNewOrder(DataGridView1.RowCount - 1) As String
            Dim MoveDown As Boolean = False
            ' Top-down walk. For A,B,C with A selected, j=0 gives B, j=1 gives A and j=2 gives C,
            ' so the result is B,A,C.
            For j = 0 To DataGridView1.RowCount - 1
                If MoveDown = True Then
                    TheNewOrder(j) = TheEquId
                    MoveDown = False
                ElseIf DataGridView1.Rows(j).Cells("Equ_Id").Value = TheEquId Then
                    MoveDown = True
                    TheNewOrder(j) = DataGridView1.Rows(j + 1).Cells("Equ_Id").Value
                Else
                    TheNewOrder(j) = DataGridView1.Rows(j).Cells("Equ_Id").Value
                End If
            Next
            Dim UpdateComm As New OleDb.OleDbCommand("Update HE Set Equ_Order = @order where Equ_Id = @Equ_Id", strConn)
            UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))
            UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@Equ_Id", OleDb.OleDbType.Char))
            Try
                strConn.Open()
                For i = 0 To TheNewOrder.Length - 1
                    UpdateComm.Parameters("@Order").Value = i
                    UpdateComm.Parameters("@Equ_Id").Value = TheNewOrder(i)
                    UpdateComm.ExecuteNonQuery()
                Next
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HE_BDGC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConn.Close()
                UpdateComm.Dispose()
                GetEquip()
            End Try
            FillInDatagrid(TheEquId)
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

#End Region
#Region "Photo"
    ''' <summary>
    ''' Resizes a user-chosen image into PicPath under a fresh file name. It then adds an HEP row
    ''' for the selected list entry with a fresh HouPic_Id and an order of all zeros, and refreshes
    ''' the thumbnails.
    ''' </summary>
    Private Sub ButAddPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddPicture.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The folder is created on first use, so the save below never targets a missing
            ' directory.
            If Not System.IO.Directory.Exists(PicPath) Then
                System.IO.Directory.CreateDirectory(PicPath)
            End If
            Dim PName As String = OpenFileDialog1.FileName

            Dim PName2 As String = ""
            Dim NewPath As String = ""
            Dim i As Integer = 0
            ' The name is a timestamp followed by a counter that starts at 0. The counter is
            ' increased until no file of that name exists, so two pictures added in the same
            ' second still get distinct names.
            Do
                PName2 = Format(Now, "yyyyMMddHHmmss") & i
                NewPath = PicPath & "\" & PName2
                i += 1
            Loop While System.IO.File.Exists(NewPath)
            ' The original file is only read, and the thumbnail is written to NewPath.
            SaveAsIMage(PName, NewPath)
            Dim Cloop As Long = 0
            Dim CName As String = ""
            Dim NewView = New DataView(TheDataSet.Tables("HEP"))
            ' Searches for a HouPic_Id not yet present in the HEP rows by increasing the numeric
            ' suffix on "HP" plus the timestamp.
            Do
                Cloop += 1
                CName = "HP" & Format(Now, "yyyyMMddhhmmss") & Cloop.ToString
                ' "HP" plus 14 timestamp digits is 16 characters, so the limit of 30 is passed
                ' only once the counter has 15 digits. The method then stops before anything is
                ' inserted.
                If CName.Length > 30 Then
                    MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Exit Sub
                Else
                    NewView.RowFilter = "HouPic_Id='" & CName & "'"
                End If
            Loop While NewView.Count <> 0
            NewView.Dispose()
            Try
                strConn.Open()
                If NewView.Count > 0 Then
                    Dim UpdateComm As New OleDb.OleDbCommand("Update [HEP] Set [UBfield_02]=@HouPic_Order Where HouPic_Id=@HouPic_Id", strConn)
                    UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Order", OleDb.OleDbType.Char))
                    UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Id", OleDb.OleDbType.Char))
                    For i = 0 To NewView.Count - 1
                        UpdateComm.Parameters("@HouPic_Order").Value = Format(i + 1, "000000000000000000000000000000")
                        UpdateComm.Parameters("@HouPic_Id").Value = NewView(i)("HousePic_Id").ToString
                        UpdateComm.ExecuteNonQuery()
                    Next
                End If
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HP_BAPC1" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConn.Close()
            End Try


            ' The insert places the values in SQL column order. HouPic_Path stores the chosen
            ' source path, HouPic_Name stores the thumbnail file name, and UBfield_01 stores the
            ' source file name that later becomes the tooltip.
            Dim InsertComm As New OleDb.OleDbCommand("INSERT INTO [HEP]([HouPic_Id],[House_Id],[HouPic_Path],[HouPic_Name],[UBfield_01],[UBfield_02],[HouPic_House]) VALUES (@HouPic_Id,@House_Id,@HouPic_Path,@HouPic_Name,@HouPic_FileName,'000000000000000000000000000000',False)", strConn)
            InsertComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Id", CName))
            InsertComm.Parameters.Add(New OleDb.OleDbParameter("@House_Id", ListArr(ListBox1.SelectedIndex)))
            InsertComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Path", PName))
            InsertComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Name", PName2))
            InsertComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_FileName", System.IO.Path.GetFileName(PName)))
            Try
                strConn.Open()
                InsertComm.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HE_BAPC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConn.Close()
                InsertComm.Dispose()
                ' Runs whether the insert failed or not. The thumbnail grid is rebuilt only while
                ' a list entry is selected, because fillOutImages indexes ListArr with it.
                GetPhoto()
                If ListBox1.SelectedIndex >= 0 Then
                    fillOutImages()
                End If

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Scales the image so its longer side becomes 100 pixels and keeps the aspect ratio. Images
    ''' smaller than 100 in both directions keep their size. It then saves the result to TargetPath.
    ''' </summary>
    Private Sub SaveAsIMage(ByVal OriganPath As String, ByVal TargetPath As String)
        Dim OnePictue As New Bitmap(OriganPath)
        Dim Newheight As Integer
        Dim Newwidth As Integer
        ' An image that is exactly 100 wide falls through to the next branch. That branch keeps
        ' the same width of 100, so the result is unchanged.
        If OnePictue.Width < 100 And OnePictue.Height < 100 Then
            Newwidth = OnePictue.Width
            Newheight = OnePictue.Height
        ElseIf OnePictue.Width >= OnePictue.Height Then
            Newwidth = 100
            ' Assigning the Double to an Integer rounds it. For example, 300x200 gives 200 *
            ' (100/300) = 66.67, which becomes a thumbnail of 100x67.
            Newheight = OnePictue.Height * (Newwidth / OnePictue.Width)
        ElseIf OnePictue.Height > OnePictue.Width Then
            Newheight = 100
            Newwidth = OnePictue.Width * (Newheight / OnePictue.Height)
        End If
        Dim bitMap1 As New Bitmap(OnePictue, Newwidth, Newheight)
        OnePictue.Dispose()
        ' The target's "\" separators are converted to the platform separator before saving.
        bitMap1.Save(TargetPath.Replace("\"c, IO.Path.DirectorySeparatorChar))
        bitMap1.Dispose()
    End Sub
    ''' <summary>
    ''' Rebuilds DataGridView2 and the three parallel arrays for the selected list entry. The first
    ''' pass deletes HEP rows whose thumbnail file is missing. After reloading, the second pass lays
    ''' the remaining thumbnails out row by row across the grid's columns.
    ''' </summary>
    Public Sub fillOutImages()
        Dim PhotoView = New DataView(TheDataSet.Tables("HEP"))
        PhotoView.RowFilter = "House_Id = '" & ListArr(ListBox1.SelectedIndex) & "' and HouPic_House = false"
        ' UBfield_02 holds 30-digit zero-padded text, so text order matches number order. For
        ' example, "...02" sorts before "...10", whereas "2" would sort after "10". Ties, such as
        ' newly added rows that are all zeros, fall back to HouPic_Id.
        PhotoView.Sort = "UBfield_02,HouPic_Id"
        Dim OldPath As String = ""
        Dim TheRow As Long = -1
        Dim TheColumn As Integer = 0
        ' The arrays are sized from the count taken before any stale rows are removed in the first
        ' pass.
        ReDim IdArr(PhotoView.Count - 1)
        ReDim PathArr(PhotoView.Count - 1)
        ReDim BigPicArr(PhotoView.Count - 1)
        DataGridView2.Rows.Clear()
        If PhotoView.Count > 0 Then
            For i As Integer = 0 To PhotoView.Count - 1
                OldPath = PicPath & "\" & PhotoView(i)("HouPic_Name").ToString
                ' The row is deleted as soon as its file is found missing. No exception is caught
                ' here, so an error leaves this method early.
                If Not System.IO.File.Exists(OldPath) Then
                    Dim DeleteComm As New OleDb.OleDbCommand("DELETE from HEP WHERE HouPic_Id = @PicId", strConn)
                    DeleteComm.Parameters.Add(New OleDb.OleDbParameter("@PicId", PhotoView(i)("HouPic_Id").ToString))
                    Try
                        strConn.Open()
                        DeleteComm.ExecuteNonQuery()
                    Finally
                        strConn.Close()
                        DeleteComm.Dispose()
                    End Try
                End If

            Next
        End If
        ' Filter and sort are set again after the reload, and the second pass then reads the view
        ' again.
        GetPhoto()
        PhotoView.RowFilter = "House_Id = '" & ListArr(ListBox1.SelectedIndex) & "' and HouPic_House = false"
        PhotoView.Sort = "UBfield_02,HouPic_Id"
        If PhotoView.Count > 0 Then
            For i As Integer = 0 To PhotoView.Count - 1
                OldPath = PicPath & "\" & PhotoView(i)("HouPic_Name").ToString
                If System.IO.File.Exists(OldPath) Then
                    ' A new grid row of height 100 starts each time the column position wraps back
                    ' to 0, matching the 100-pixel thumbnails from SaveAsIMage.
                    If TheColumn = 0 Then
                        DataGridView2.Rows.Add()
                        TheRow += 1
                        DataGridView2.Rows(TheRow).Height = 100
                    End If
                    ' Array index i and the grid position row * columns + column stay equal as
                    ' long as every file exists. The paging, viewing and deleting code all depend
                    ' on that match.
                    IdArr(i) = PhotoView(i)("HouPic_Id").ToString
                    PathArr(i) = OldPath
                    BigPicArr(i) = PhotoView(i)("HouPic_Path").ToString
                    DataGridView2.Rows(TheRow).Cells(TheColumn).Tag = PhotoView(i)("HouPic_Path").ToString
                    DataGridView2.Rows(TheRow).Cells(TheColumn).ToolTipText = PhotoView(i)("UBfield_01").ToString
                    Dim stream As New IO.MemoryStream(MyGetBinaryFile(OldPath, 0, 0))
                    Dim Icon As Drawing.Image = Drawing.Image.FromStream(stream)
                    DataGridView2.Rows(TheRow).Cells(TheColumn).Value = Icon
                    stream.Dispose()

                    ' The column advances and wraps to 0 after the last column. With 4 columns it
                    ' runs 0,1,2,3,0, and the next image then opens a new row.
                    TheColumn = IIf(TheColumn = DataGridView2.ColumnCount - 1, 0, TheColumn + 1)
                End If
            Next
        End If
        PhotoView.Dispose()

        CheckButtonImage()
    End Sub
    ''' <summary>
    ''' Enables Previous and Next from the first selected cell's linear position in IdArr. Previous
    ''' is disabled at position 0 and Next at the last index. All three buttons are disabled on an
    ''' empty trailing cell or when nothing is selected.
    ''' </summary>
    Private Sub CheckButtonImage()
        If DataGridView2.SelectedCells.Count > 0 Then
            Dim TheRow As Integer = DataGridView2.SelectedCells(0).RowIndex
            Dim TheColumn As Integer = DataGridView2.SelectedCells(0).ColumnIndex
            ButLast.Enabled = True
            ButNext.Enabled = True
            ButMinPicture.Enabled = True
            ' Same mapping used everywhere else. For example, with 4 columns, row 1 column 2 gives
            ' position 6.
            Dim OldOrder As Integer = TheRow * DataGridView2.Columns.Count + TheColumn
            If OldOrder <= 0 Then
                ButLast.Enabled = False
            End If
            If OldOrder >= IdArr.Length - 1 Then
                ButNext.Enabled = False
            End If
            ' Cells past the last thumbnail in the final row have no Value, so paging or deleting
            ' from them is blocked.
            If DataGridView2.Item(TheColumn, TheRow).Value Is Nothing Then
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
    Private Sub DataGridView2_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        showimage()
    End Sub
    Private Sub DataGridView2_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        CheckButtonImage()
    End Sub
    ''' <summary>
    ''' Opens ShownPicture on the full-size source image. The cell Tag holds the HouPic_Path value.
    ''' The viewer also receives the full BigPicArr list and the cell's linear index.
    ''' </summary>
    Private Sub showimage()
        If DataGridView2.SelectedCells.Count > 0 Then
            ' Only filled cells carry a Tag, so a double-click on an empty trailing cell does
            ' nothing.
            If DataGridView2.SelectedCells(0).Tag Is Nothing Then
                Exit Sub
            End If
            ShownPicture.PicArr = BigPicArr
            ' The index is the linear position in BigPicArr, computed as row * column count +
            ' column.
            ShownPicture.ArrIndex = DataGridView2.SelectedCells(0).RowIndex * DataGridView2.Columns.Count + DataGridView2.SelectedCells(0).ColumnIndex
            If System.IO.File.Exists(DataGridView2.SelectedCells(0).Tag.ToString) Then
                ShownPicture.LblNoImage.Visible = False
                ShownPicture.PictureBox1.Image = Image.FromFile(DataGridView2.SelectedCells(0).Tag.ToString)
                ShownPicture.Text = System.IO.Path.GetFileName(DataGridView2.SelectedCells(0).Tag.ToString)
            Else
                ShownPicture.PictureBox1.Image = Nothing
                ShownPicture.LblNoImage.Visible = True
                ShownPicture.Text = ""
            End If
            ShownPicture.ShowDialog()
        End If

    End Sub
#Region "Paging Buttons"
    ''' <summary>
    ''' Swaps the selected thumbnail with the next one. It swaps the cell image, Tag and tooltip,
    ''' and the matching entries in all three arrays. It then writes every position in IdArr back as
    ''' UBfield_02 and moves the selection to the new cell.
    ''' </summary>
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click
        Dim rowCount As Integer = DataGridView2.SelectedCells(0).RowIndex
        Dim columnCount As Integer = DataGridView2.SelectedCells(0).ColumnIndex
        ' For example, with 4 columns, cell (0,3) is position 3, so position 4 is the next one.
        Dim OldOrder As Integer = rowCount * DataGridView2.Columns.Count + columnCount
        Dim NewRow As Integer = rowCount
        Dim NewColumn As Integer = columnCount + 1
        Dim NewOrder As Integer = OldOrder + 1
        Try
            If NewOrder < IdArr.Length Then
                ' Stepping past the last column wraps to column 0 of the next row. For example,
                ' (0,3) becomes (1,0).
                If NewColumn > DataGridView2.Columns.Count - 1 Then
                    NewRow += 1
                    NewColumn = 0
                End If
                Dim TheBigLeftImage As Drawing.Image = DataGridView2.SelectedCells(0).Value
                Dim TheLeftTag As String = DataGridView2.SelectedCells(0).Tag
                Dim TheLeftToolTip As String = DataGridView2.SelectedCells(0).ToolTipText
                DataGridView2.SelectedCells(0).Value = DataGridView2.Item(NewColumn, NewRow).Value
                DataGridView2.SelectedCells(0).Tag = DataGridView2.Item(NewColumn, NewRow).Tag
                DataGridView2.SelectedCells(0).ToolTipText = DataGridView2.Item(NewColumn, NewRow).ToolTipText
                DataGridView2.Item(NewColumn, NewRow).Value = TheBigLeftImage
                DataGridView2.Item(NewColumn, NewRow).Tag = TheLeftTag
                DataGridView2.Item(NewColumn, NewRow).ToolTipText = TheLeftToolTip
                ' The arrays are swapped at the same two positions as the cells, so positions
                ' still map to cells afterwards.
                Dim TheLeftId As String = IdArr(OldOrder)
                IdArr(OldOrder) = IdArr(NewOrder)
                IdArr(NewOrder) = TheLeftId
                Dim ThePath As String = PathArr(OldOrder)
                PathArr(OldOrder) = PathArr(NewOrder)
                PathArr(NewOrder) = ThePath
                Dim BigPicSTR As String = BigPicArr(OldOrder)
                BigPicArr(OldOrder) = BigPicArr(NewOrder)
                BigPicArr(NewOrder) = BigPicSTR

                Try
                    strConn.Open()
                    If IdArr.Length > 0 Then
                        Dim UpdateComm As New OleDb.OleDbCommand("Update [HEP] Set [UBfield_02]=@HouPic_Order Where HouPic_Id=@HouPic_Id", strConn)
                        UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Order", OleDb.OleDbType.Char))
                        UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Id", OleDb.OleDbType.Char))
                        ' Every picture is renumbered 0..n-1 in the current array order, which the
                        ' next fillOutImages sort reproduces.
                        For i = 0 To IdArr.Length - 1
                            UpdateComm.Parameters("@HouPic_Order").Value = Format(i, "000000000000000000000000000000")
                            UpdateComm.Parameters("@HouPic_Id").Value = IdArr(i)
                            UpdateComm.ExecuteNonQuery()
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "HP_BN" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    strConn.Close()
                End Try
                ' Moving the selection raises SelectionChanged, which updates the paging buttons
                ' for the new position.
                DataGridView2.ClearSelection()
                DataGridView2.Item(NewColumn, NewRow).Selected = True
            End If
        Catch
        Finally
            ' Runs even when the outer empty Catch has swallowed an error, such as when no cell is
            ' selected.
            GetPhoto()
        End Try

    End Sub
    ''' <summary>
    ''' Mirror of ButNext that swaps with the previous position. NewOrder &gt;= 0 blocks the first
    ''' picture.
    ''' </summary>
    Private Sub ButLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLast.Click
        Dim rowCount As Integer = DataGridView2.SelectedCells(0).RowIndex
        Dim columnCount As Integer = DataGridView2.SelectedCells(0).ColumnIndex
        Dim OldOrder As Integer = rowCount * DataGridView2.Columns.Count + columnCount
        Dim NewRow As Integer = rowCount
        Dim NewColumn As Integer = columnCount - 1
        Dim NewOrder As Integer = OldOrder - 1
        Try
            If NewOrder >= 0 Then
                ' Stepping left of column 0 wraps to the last column of the previous row. For
                ' example, with 4 columns, (1,0) becomes (0,3).
                If NewColumn < 0 Then
                    NewRow -= 1
                    NewColumn = DataGridView2.Columns.Count - 1
                End If
                Dim TheBigLeftImage As Drawing.Image = DataGridView2.SelectedCells(0).Value
                Dim TheLeftTag As String = DataGridView2.SelectedCells(0).Tag
                Dim TheLeftToolTip As String = DataGridView2.SelectedCells(0).ToolTipText
                DataGridView2.SelectedCells(0).Value = DataGridView2.Item(NewColumn, NewRow).Value
                DataGridView2.SelectedCells(0).Tag = DataGridView2.Item(NewColumn, NewRow).Tag
                DataGridView2.SelectedCells(0).ToolTipText = DataGridView2.Item(NewColumn, NewRow).ToolTipText
                DataGridView2.Item(NewColumn, NewRow).Value = TheBigLeftImage
                DataGridView2.Item(NewColumn, NewRow).Tag = TheLeftTag
                DataGridView2.Item(NewColumn, NewRow).ToolTipText = TheLeftToolTip
                Dim TheLeftId As String = IdArr(OldOrder)
                IdArr(OldOrder) = IdArr(NewOrder)
                IdArr(NewOrder) = TheLeftId
                Dim ThePath As String = PathArr(OldOrder)
                PathArr(OldOrder) = PathArr(NewOrder)
                PathArr(NewOrder) = ThePath
                Dim BigPicSTR As String = BigPicArr(OldOrder)
                BigPicArr(OldOrder) = BigPicArr(NewOrder)
                BigPicArr(NewOrder) = BigPicSTR
                Try
                    strConn.Open()
                    If IdArr.Length > 0 Then
                        Dim UpdateComm As New OleDb.OleDbCommand("Update [HEP] Set [UBfield_02]=@HouPic_Order Where HouPic_Id=@HouPic_Id", strConn)
                        UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Order", OleDb.OleDbType.Char))
                        UpdateComm.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Id", OleDb.OleDbType.Char))
                        For i = 0 To IdArr.Length - 1
                            UpdateComm.Parameters("@HouPic_Order").Value = Format(i, "000000000000000000000000000000")
                            UpdateComm.Parameters("@HouPic_Id").Value = IdArr(i)
                            UpdateComm.ExecuteNonQuery()
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "HP_BL" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    strConn.Close()
                End Try
                DataGridView2.ClearSelection()
                DataGridView2.Item(NewColumn, NewRow).Selected = True
            End If
        Catch
        Finally
            GetPhoto()
        End Try

    End Sub
#End Region
    ''' <summary>
    ''' After a Yes/No confirmation, deletes each selected filled cell's HEP row and its thumbnail
    ''' file from PicPath. It then reloads and rebuilds the grid.
    ''' </summary>
    Private Sub ButMinPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMinPicture.Click

        If DataGridView2.SelectedCells.Count > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                Dim TheOrder(DataGridView2.SelectedCells.Count - 1) As String
                Dim i As Long = 0
                Dim DeleteComm As New OleDb.OleDbCommand("DELETE from HEP WHERE HouPic_Id = @PicId", strConn)
                DeleteComm.Parameters.Add(New OleDb.OleDbParameter("@PicId", OleDb.OleDbType.Char))
                Try
                    strConn.Open()
                    For j = 0 To DataGridView2.SelectedCells.Count - 1
                        ' Empty trailing cells have no Tag and are skipped, so they never index
                        ' past the end of IdArr.
                        If DataGridView2.SelectedCells(j).Tag Is Nothing Then

                        Else
                            ' Each cell's linear position selects its entry in IdArr and PathArr.
                            i = DataGridView2.SelectedCells(j).RowIndex * DataGridView2.Columns.Count + DataGridView2.SelectedCells(j).ColumnIndex
                            DeleteComm.Parameters("@PicId").Value = IdArr(i)
                            DeleteComm.ExecuteNonQuery()
                            ' Only the thumbnail in PicPath is removed, and the source file
                            ' recorded in HouPic_Path is not touched. An error stops the loop, but
                            ' earlier deletions remain.
                            System.IO.File.Delete(PathArr(i))
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "HE_BMPC1" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    strConn.Close()
                    DeleteComm.Dispose()
                End Try
                ' The grid is rebuilt so that positions and arrays line up again after the gaps
                ' left by deletion.
                GetPhoto()
                fillOutImages()
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub


#End Region

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        CheckButtonGrid()
    End Sub

    ''' <summary>
    ''' On displays above 96 DPI the form font is shrunk to 6.5 points. Because 6.5 is below 7,
    ''' later paints leave the font alone and it is set only once.
    ''' </summary>
    Private Sub House_Equipment_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            Me.Font = New Font(Me.Font.Name, 6.5)
        End If
    End Sub

    ''' <summary>
    ''' Setting NullValue to Nothing makes empty image cells draw blank instead of the image
    ''' column's default placeholder.
    ''' </summary>
    Private Sub House_Equipment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        For i = 0 To DataGridView2.Columns.Count - 1
            DataGridView2.Columns(i).DefaultCellStyle.NullValue = Nothing
        Next

    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub


End Class
