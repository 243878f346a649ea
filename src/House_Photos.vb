''' <summary>
''' Shows one house's photos as thumbnails in a grid and lets the user add, remove, reorder and open
''' them, keeping the HEP table, the thumbnail folder and the grid in step. FindingDataRow is the
''' central refresh: it reads the house's rows from the cached HEP table and fills the grid left to
''' right, wrapping at the last column. It also fills IdArr, PathArr and BigPicArr so that position
''' row * column count + column in each array describes that cell. The add and remove handlers call
''' GetPhoto and then FindingDataRow after changing the database. The move handlers instead swap
''' cells and array entries themselves and then call GetPhoto. Picture order is kept in UBfield_02
''' as 30-digit zero-padded text, so sorting it as text gives the numeric order.
''' </summary>
Public Class House_Photos
    ''' <summary>
    ''' HEP House_Id of the house whose photos are shown; it must be set before FindingDataRow runs,
    ''' because both the title lookup and the photo filter use it.
    ''' </summary>
    Public UpdateId As String = ""
    ''' <summary>
    ''' HouPic_Id for each grid position, in the same order as the cells; its length is the number
    ''' of pictures shown.
    ''' </summary>
    Private IdArr(0) As String
    ''' <summary>
    ''' Full path of the thumbnail file for each grid position; removal deletes these files.
    ''' </summary>
    Private PathArr(0) As String
    ''' <summary>
    ''' HouPic_Path for each grid position, which is the source file the user picked when adding; it
    ''' is handed to ShownPicture.
    ''' </summary>
    Private BigPicArr(0) As String
    Private PicW As String
    Private PicH As String
    ''' <summary>
    ''' Folder holding the thumbnails; their names are the HouPic_Name values and have no extension.
    ''' </summary>
    Private PicPath As String = Application.StartupPath & "\Pictures\House"

    ''' <summary>
    ''' Rebuilds the grid and the three arrays from the cached tables. Thumbnails whose file no
    ''' longer exists lose their HEP row instead of being shown, so the arrays end up shorter than
    ''' the row count.
    ''' </summary>
    Public Sub FindingDataRow()
        ' Create a new DataView
        Dim TargetView As New DataView(TheDataSet.Tables("H"))
        ' DataView.Find searches only the sort column, so the sort must be set first; Find returns
        ' -1 when no house matches, and the title is then left unchanged.
        TargetView.Sort = "House_Id"

        ' Get value index number fromtarget column and tagert value
        Dim RowIndex As Integer = TargetView.Find(UpdateId)

        If RowIndex > -1 Then
            LblTitle.Text = (TargetView.Item(RowIndex).Item("House_Name").ToString & " - " & My.Resources.FormTitle.String3)
        End If

        Dim PhotoView As New DataView(TheDataSet.Tables("HEP"))
        PhotoView.RowFilter = "House_Id = '" & UpdateId & "' and [HouPic_House] = 1"
        ' UBfield_02 is zero-padded text, so this sorts numerically; equal order values, such as a
        ' newly added picture's all-zero value, fall back to HouPic_Id.
        PhotoView.Sort = "UBfield_02,HouPic_Id"
        ' Starts at -1 so the first added grid row becomes row 0.
        Dim rowcount As Long = -1
        Dim columncount As Integer = 0
        DataGridView2.Rows.Clear()
        ' Sized for every matching row here and trimmed to the pictures actually shown after the
        ' loop; with no rows the arrays become empty.
        ReDim IdArr(PhotoView.Count - 1)
        ReDim PathArr(PhotoView.Count - 1)
        ReDim BigPicArr(PhotoView.Count - 1)

        If PhotoView.Count > 0 Then
            ButMinPicture.Enabled = True
            Dim PicFile As String = ""
            Dim shown As Integer = 0
            For j As Integer = 0 To PhotoView.Count - 1
                PicFile = PicPath & "\" & PhotoView.Item(j).Item("HouPic_Name").ToString
                If IO.File.Exists(PicFile) Then
                    If columncount = 0 Then
                        DataGridView2.Rows.Add()
                        rowcount = rowcount + 1
                        DataGridView2.Rows(rowcount).Height = 100
                    End If
                    ' Indexed by shown, not j, so skipped rows leave no gaps and array index
                    ' matches the cell's row * column count + column.
                    IdArr(shown) = PhotoView.Item(j).Item("HouPic_Id").ToString
                    PathArr(shown) = PicFile
                    BigPicArr(shown) = PhotoView.Item(j).Item("HouPic_Path").ToString
                    shown = shown + 1
                    DataGridView2.Rows(rowcount).Cells(columncount).Tag = PhotoView.Item(j).Item("HouPic_Path").ToString
                    DataGridView2.Rows(rowcount).Cells(columncount).ToolTipText = PhotoView.Item(j).Item("UBfield_01").ToString

                    ' The thumbnail bytes are wrapped in a MemoryStream so Image.FromStream can
                    ' decode them.
                    Dim img As New IO.MemoryStream(MyGetBinaryFile(PicFile, 0, 0))
                    Dim bm As Image = Image.FromStream(img)
                    DataGridView2.Rows(rowcount).Cells(columncount).Value = bm
                    img.Dispose()

                    ' Wraps to column 0 after the last column, so the next picture starts a new
                    ' grid row; with 4 columns, picture 5 lands in row 1, column 1.
                    columncount = IIf(columncount = DataGridView2.ColumnCount - 1, 0, columncount + 1)
                Else
                    ' The thumbnail file is gone, so its HEP row is deleted rather than shown.
                    Dim mycmd As New OleDb.OleDbCommand("DELETE from HEP WHERE HouPic_Id = @PicId", strConn)
                    mycmd.Parameters.Add(New OleDb.OleDbParameter("@PicId", PhotoView.Item(j).Item("HouPic_Id").ToString))
                    Try
                        strConn.Open()
                        mycmd.ExecuteNonQuery()
                    Finally
                        strConn.Close()
                        mycmd.Dispose()
                    End Try
                End If
            Next
            ' The cache is reloaded only after the loop, so the view does not shrink while it is
            ' walked.
            If shown < PhotoView.Count Then GetPhoto()
            ' Trims to the count actually shown, so IdArr.Length equals the number of filled
            ' cells, which CheckButtonImage and the move buttons rely on.
            ReDim Preserve IdArr(shown - 1)
            ReDim Preserve PathArr(shown - 1)
            ReDim Preserve BigPicArr(shown - 1)
        End If
        PhotoView.Dispose()
        TargetView.Dispose()

        CheckButtonImage()
    End Sub

    ''' <summary>
    ''' Writes a copy of the image scaled to fit a 100 by 100 box, keeping its aspect ratio; images
    ''' under 100 on both sides keep their size.
    ''' </summary>
    Private Sub SaveAsIMage(ByVal OriganPath As String, ByVal TargetPath As String)
        Dim MyImg As New Bitmap(OriganPath)
        Dim newWidth As Integer, newHeight As Integer

        ' Both sides must be under 100 to skip scaling. 400 by 300 becomes 100 by 75, and 50 by
        ' 150 becomes 33 by 100, because VB's / divides in floating point and the result rounds on
        ' assignment to Integer.
        If MyImg.Width < 100 And MyImg.Height < 100 Then
            newWidth = MyImg.Width : newHeight = MyImg.Height
        ElseIf MyImg.Width >= MyImg.Height Then
            newWidth = 100
            newHeight = MyImg.Height * (newWidth / MyImg.Width)
        ElseIf MyImg.Height > MyImg.Width Then
            newHeight = 100
            newWidth = MyImg.Width * (newHeight / MyImg.Height)
        End If
        Dim bp As New Bitmap(MyImg, newWidth, newHeight)
        MyImg.Dispose()
        ' The path has no extension and no format is given. A new Bitmap has no file encoder of
        ' its own, so GDI+ writes it as PNG. GDI+ opens the file itself, so off Windows the path
        ' needs the system's own separator in place of the backslashes.
        bp.Save(TargetPath.Replace("\"c, IO.Path.DirectorySeparatorChar))
        bp.Dispose()
    End Sub

    Private Sub ButAddPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddPicture.Click
        ' Opens the file chooser, writes a thumbnail under a new unique name and inserts an HEP
        ' row for it, then rebuilds the grid.
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Check Path Exist, if not, create one
            If Not IO.Directory.Exists(PicPath) Then
                IO.Directory.CreateDirectory(PicPath)
            End If

            Dim SourceFile As String = OpenFileDialog1.FileName
            Dim PicName As String = ""
            Dim TargetFile As String = ""
            Dim counter As Integer = 0

            Do
                ' The name is the current time to the second with counter 0, 1, 2 and so on
                ' appended, until no file of that name exists.
                PicName = Format$(Now(), "yyyyMMddHHmmss") & counter
                TargetFile = PicPath & "\" & PicName
                counter = counter + 1
            Loop Until Not IO.File.Exists(TargetFile)
            SaveAsIMage(SourceFile, TargetFile)

            Dim RdCounter As Long = 0
            Dim PicId As String = ""
            Dim mycmd As OleDb.OleDbCommand
            Dim PhotoView As New DataView(TheDataSet.Tables("HEP"))

            ' Check is Id already exist! 
            Do
                RdCounter = RdCounter + 1
                ' The hh format gives a 12-hour clock. With "HP" and 14 digits the id is 16
                ' characters, so the 30-character limit is passed only once the counter reaches 15
                ' digits.
                PicId = "HP" & Format$(Now(), "yyyyMMddhhmmss") & RdCounter.ToString
                If PicId.Length > 30 Then
                    MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Exit Sub
                End If
                ' The loop ends once no cached HEP row has this id.
                PhotoView.RowFilter = " HouPic_Id='" & PicId & "'"
            Loop Until PhotoView.Count = 0
            PhotoView.Dispose()

            ' Modify Fields 02 for All pictures
            Try
                strConn.Open()
                If PhotoView.Count > 0 Then
                    mycmd = New OleDb.OleDbCommand("Update [HEP] Set [UBfield_02]=@HouPic_Order Where HouPic_Id=@HouPic_Id", strConn)
                    mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Order", OleDb.OleDbType.Char))
                    mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Id", OleDb.OleDbType.Char))
                    For j As Integer = 0 To PhotoView.Count - 1
                        mycmd.Parameters("@HouPic_Order").Value = Format(j + 1, "000000000000000000000000000000")
                        mycmd.Parameters("@HouPic_Id").Value = PhotoView.Item(j).Item("HousePic_Id").ToString
                        mycmd.ExecuteNonQuery()
                    Next
                End If
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HP_BAPC1" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConn.Close()
            End Try

            ' The new row gets an all-zero order value, the lowest possible, so it ties with
            ' position 0 and HouPic_Id decides between them.
            mycmd = New OleDb.OleDbCommand("INSERT INTO [HEP]([HouPic_Id],[House_Id],[HouPic_Path],[HouPic_Name],[UBfield_01],[UBfield_02],[HouPic_House]) VALUES (@HouPic_Id,@House_Id,@HouPic_Path,@HouPic_Name,@HouPic_FileName,'000000000000000000000000000000',True)", strConn)
            mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Id", PicId))
            mycmd.Parameters.Add(New OleDb.OleDbParameter("@House_Id", UpdateId))
            ' HouPic_Path stores the chosen source file and HouPic_Name the thumbnail name, so the
            ' thumbnail is read from PicPath and the source is opened for the large view.
            mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Path", SourceFile))
            mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Name", PicName))
            mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_FileName", IO.Path.GetFileName(SourceFile)))

            Try
                strConn.Open()
                mycmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "HP_BAPC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConn.Close()
                mycmd.Dispose()
                GetPhoto()
            End Try

            ' Rebuilds the grid so the new picture gets a cell and array entries.
            FindingDataRow()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the HEP row and thumbnail file of every selected filled cell after a Yes/No
    ''' confirmation, then reloads and rebuilds.
    ''' </summary>
    Private Sub ButMinPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMinPicture.Click
        If DataGridView2.SelectedCells.Count > 0 Then
            ' If popup is Yes then proceed;
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                Dim IndexArr(DataGridView2.SelectedCells.Count - 1) As String
                Dim index As Long = 0
                Dim mycmd As New OleDb.OleDbCommand("DELETE from HEP WHERE HouPic_Id = @PicId", strConn)
                mycmd.Parameters.Add(New OleDb.OleDbParameter("@PicId", OleDb.OleDbType.Char))

                Try
                    strConn.Open()
                    For j As Integer = 0 To DataGridView2.SelectedCells.Count - 1
                        ' Only filled cells carry a Tag; the empty trailing cells of the last row
                        ' are skipped.
                        If Not DataGridView2.SelectedCells(j).Tag Is Nothing Then
                            ' Turns the cell into its array index; with 4 columns, row 1, column 2
                            ' is index 6.
                            index = DataGridView2.SelectedCells(j).RowIndex * DataGridView2.Columns.Count + DataGridView2.SelectedCells(j).ColumnIndex
                            mycmd.Parameters("@PicId").Value = IdArr(index)
                            mycmd.ExecuteNonQuery()
                            ' Only the thumbnail is removed; the source file in HouPic_Path is
                            ' left in place.
                            IO.File.Delete(PathArr(index))
                        End If
                    Next
                Catch ex As Exception
                    ' The first failure ends the loop, so selected cells after it are not deleted,
                    ' but the reload in Finally still runs.
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "HP_BMPC1" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    strConn.Close()
                    mycmd.Dispose()
                    GetPhoto()
                End Try

                FindingDataRow()
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Opens the first selected cell's picture in ShownPicture as a modal dialog, passing BigPicArr
    ''' and the cell's array index.
    ''' </summary>
    Private Sub showimage()
        If DataGridView2.SelectedCells.Count > 0 AndAlso DataGridView2.SelectedCells(0).Tag IsNot Nothing Then
            ShownPicture.PicArr = BigPicArr
            ShownPicture.ArrIndex = DataGridView2.SelectedCells(0).RowIndex * DataGridView2.Columns.Count + DataGridView2.SelectedCells(0).ColumnIndex
            ' The Tag holds HouPic_Path, the source file, so a moved or deleted original shows the
            ' no-image label instead.
            If System.IO.File.Exists(DataGridView2.SelectedCells(0).Tag.ToString) Then
                ShownPicture.LblNoImage.Visible = False
                ShownPicture.PictureBox1.Image = System.Drawing.Image.FromFile(DataGridView2.SelectedCells(0).Tag.ToString)
                ShownPicture.Text = System.IO.Path.GetFileName(DataGridView2.SelectedCells(0).Tag.ToString)
            Else
                ShownPicture.PictureBox1.Image = Nothing
                ShownPicture.LblNoImage.Visible = True
                ShownPicture.Text = "Can not find image at " & DataGridView2.SelectedCells(0).Tag.ToString
            End If
            ShownPicture.ShowDialog()
        End If
    End Sub

    Private Sub House_Photos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For i As Integer = 0 To DataGridView2.Columns.Count - 1
            ' Empty cells display nothing instead of the image column's default placeholder
            ' picture.
            DataGridView2.Columns(i).DefaultCellStyle.NullValue = Nothing
        Next
    End Sub

    Private Sub House_Photos_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' After the font becomes 6.5, Size is below 7, so later paints leave it alone.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            Me.Font = New Font(Me.Font.Name, 6.5)
        End If
    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
    End Sub

    Private Sub DataGridView2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        showimage()
    End Sub

    Private Sub DataGridView2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        CheckButtonImage()
    End Sub

    ''' <summary>
    ''' Enables the move and remove buttons for the selected cell: the first index disables moving
    ''' back, the last index disables moving forward, and an empty cell disables all three.
    ''' </summary>
    Private Sub CheckButtonImage()
        If DataGridView2.SelectedCells.Count > 0 Then
            Dim row As Integer = DataGridView2.SelectedCells(0).RowIndex, col As Integer = DataGridView2.SelectedCells(0).ColumnIndex

            ButLast.Enabled = True : ButNext.Enabled = True : ButMinPicture.Enabled = True
            Dim index As Integer = row * DataGridView2.Columns.Count + col
            If index <= 0 Then ButLast.Enabled = False
            If index >= IdArr.Length - 1 Then ButNext.Enabled = False
            If DataGridView2.Item(col, row).Value Is Nothing Then
                ButLast.Enabled = False : ButNext.Enabled = False : ButMinPicture.Enabled = False
            End If
        Else
            ButLast.Enabled = False : ButNext.Enabled = False : ButMinPicture.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected picture one place forward by swapping it with the following cell, then
    ''' writes the new order of every picture to the database.
    ''' </summary>
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click
        Dim row As Integer = DataGridView2.SelectedCells(0).RowIndex, col As Integer = DataGridView2.SelectedCells(0).ColumnIndex
        Dim Index As Integer = row * DataGridView2.Columns.Count + col
        ' The following position is one column right, wrapping to column 0 of the next row; with 4
        ' columns, row 0, column 3 (index 3) moves to row 1, column 0 (index 4).
        Dim RowN As Integer = row, ColN As Integer = col + 1, IndexNext As Integer = Index + 1
        Try
            ' Stops at the last picture, so nothing is swapped into an empty cell.
            If IndexNext < IdArr.Length Then
                If ColN > DataGridView2.Columns.Count - 1 Then
                    RowN = RowN + 1 : ColN = 0
                End If

                Dim pic As Image = DataGridView2.SelectedCells(0).Value, pic1 As String = DataGridView2.SelectedCells(0).Tag, picTT As String = DataGridView2.SelectedCells(0).ToolTipText
                DataGridView2.SelectedCells(0).Value = DataGridView2.Item(ColN, RowN).Value
                DataGridView2.SelectedCells(0).Tag = DataGridView2.Item(ColN, RowN).Tag
                DataGridView2.SelectedCells(0).ToolTipText = DataGridView2.Item(ColN, RowN).ToolTipText

                DataGridView2.Item(ColN, RowN).Value = pic
                DataGridView2.Item(ColN, RowN).Tag = pic1
                DataGridView2.Item(ColN, RowN).ToolTipText = picTT

                ' The three arrays are swapped at Index and IndexNext so they stay aligned with
                ' the swapped cells.
                pic1 = IdArr(IndexNext) : IdArr(IndexNext) = IdArr(Index) : IdArr(Index) = pic1 : pic1 = PathArr(IndexNext) : PathArr(IndexNext) = PathArr(Index) : PathArr(Index) = pic1 : pic1 = BigPicArr(IndexNext) : BigPicArr(IndexNext) = BigPicArr(Index) : BigPicArr(Index) = pic1

                Try
                    strConn.Open()
                    If IdArr.Length > 0 Then
                        Dim mycmd As OleDb.OleDbCommand
                        mycmd = New OleDb.OleDbCommand("Update [HEP] Set [UBfield_02]=@HouPic_Order Where HouPic_Id=@HouPic_Id", strConn)
                        mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Order", OleDb.OleDbType.Char))
                        mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Id", OleDb.OleDbType.Char))
                        For j As Integer = 0 To IdArr.Length - 1
                            ' Writes each position as its 0-based index, 30 digits wide, so the
                            ' next FindingDataRow sort reproduces this order.
                            mycmd.Parameters("@HouPic_Order").Value = Format(j, "000000000000000000000000000000")
                            mycmd.Parameters("@HouPic_Id").Value = IdArr(j)
                            mycmd.ExecuteNonQuery()
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "HP_BN" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    strConn.Close()
                    GetPhoto()
                End Try

                ' Selection follows the moved picture, so repeated clicks keep moving the same
                ' picture.
                DataGridView2.ClearSelection()
                DataGridView2.Item(ColN, RowN).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of ButNext_Click: swaps the selected picture with the cell before it, wrapping to the
    ''' last column of the previous row, then rewrites every order value.
    ''' </summary>
    Private Sub ButLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLast.Click
        Dim row As Integer = DataGridView2.SelectedCells(0).RowIndex, col As Integer = DataGridView2.SelectedCells(0).ColumnIndex
        Dim Index As Integer = row * DataGridView2.Columns.Count + col
        Dim RowN As Integer = row, ColN As Integer = col - 1, IndexNext As Integer = Index - 1
        Try
            ' Stops at index 0, the first picture.
            If IndexNext >= 0 Then
                If ColN < 0 Then
                    RowN = RowN - 1 : ColN = DataGridView2.Columns.Count - 1
                End If

                Dim pic As Image = DataGridView2.SelectedCells(0).Value, pic1 As String = DataGridView2.SelectedCells(0).Tag, picTT As String = DataGridView2.SelectedCells(0).ToolTipText
                DataGridView2.SelectedCells(0).Value = DataGridView2.Item(ColN, RowN).Value
                DataGridView2.SelectedCells(0).Tag = DataGridView2.Item(ColN, RowN).Tag
                DataGridView2.SelectedCells(0).ToolTipText = DataGridView2.Item(ColN, RowN).ToolTipText

                DataGridView2.Item(ColN, RowN).Value = pic
                DataGridView2.Item(ColN, RowN).Tag = pic1

1:
                DataGridView2.Item(ColN, RowN).ToolTipText = picTT

                ' Keeps the three arrays aligned with the swapped cells, as the order rewrite
                ' below reads IdArr.
                pic1 = IdArr(IndexNext) : IdArr(IndexNext) = IdArr(Index) : IdArr(Index) = pic1 : pic1 = PathArr(IndexNext) : PathArr(IndexNext) = PathArr(Index) : PathArr(Index) = pic1 : pic1 = BigPicArr(IndexNext) : BigPicArr(IndexNext) = BigPicArr(Index) : BigPicArr(Index) = pic1

                Try
                    strConn.Open()
                    If IdArr.Length > 0 Then
                        Dim mycmd As OleDb.OleDbCommand
                        mycmd = New OleDb.OleDbCommand("Update [HEP] Set [UBfield_02]=@HouPic_Order Where HouPic_Id=@HouPic_Id", strConn)
                        mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Order", OleDb.OleDbType.Char))
                        mycmd.Parameters.Add(New OleDb.OleDbParameter("@HouPic_Id", OleDb.OleDbType.Char))
                        For j As Integer = 0 To IdArr.Length - 1
                            mycmd.Parameters("@HouPic_Order").Value = Format(j, "000000000000000000000000000000")
                            mycmd.Parameters("@HouPic_Id").Value = IdArr(j)
                            mycmd.ExecuteNonQuery()
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "HP_BL" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    strConn.Close()
                    GetPhoto()
                End Try

                DataGridView2.ClearSelection()
                DataGridView2.Item(ColN, RowN).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
