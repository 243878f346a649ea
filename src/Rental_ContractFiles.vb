' Keeps a per-record folder of pictures and shows them as thumbnails in a grid. The folder sits
' under the Pictures directory of the startup path and is named by UpdateId. It holds copied image
' files plus Order.txt, which lists their file names one per line in display order. FindingDataRow
' rebuilds the grid and BigPicArr from Order.txt. Adding, removing and moving a picture each edit
' OrderArr and write it back to Order.txt, then either rebuild the grid or swap cells in place,
' while CheckButtonImage keeps the buttons in step with the selection.
Imports System.IO
Public Class Rental_ContractFiles
    ''' <summary>
    ''' Must be set before the form loads, because Load appends it to the Pictures path to name this
    ''' record's folder.
    ''' </summary>
    Public UpdateId As String
    ''' <summary>
    ''' Load overwrites this start value with the folder that includes UpdateId.
    ''' </summary>
    Private PicPath As String = Application.StartupPath & "\Pictures\"
    ''' <summary>
    ''' Counts the pictures actually placed by the last FindingDataRow. Names whose file is missing
    ''' are not counted, so it can be smaller than OrderArr.Length.
    ''' </summary>
    Private TotalImage As Integer = 0
    ''' <summary>
    ''' Lines of Order.txt as last read or written; every handler changes the display order through
    ''' this array.
    ''' </summary>
    Private OrderArr() As String
    Private BigPicArr() As String

    Private Sub Rental_ContractFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Creating the folder and an empty Order.txt first means a new record reads as zero
        ' pictures instead of failing on a missing file.
        PicPath = Application.StartupPath & "\Pictures\" & UpdateId
        If Not Directory.Exists(PicPath) Then
            Directory.CreateDirectory(PicPath)
        End If
        If Not File.Exists(PicPath & "\Order.txt") Then
            File.WriteAllText(PicPath & "\Order.txt", "")
        End If

        FindingDataRow()
    End Sub

    ''' <summary>
    ''' Fills cells left to right and adds a 100-pixel row whenever CN wraps. With 3 columns and 5
    ''' existing files, they fill row 0 cells 0-2 and row 1 cells 0-1, so grid index row*3+col
    ''' equals the BigPicArr index. Any exception is shown in a message box, and the buttons are
    ''' still updated afterwards.
    ''' </summary>
    Private Sub FindingDataRow()
        Try
            TotalImage = 0
            OrderArr = File.ReadAllLines(PicPath & "\Order.txt")
            ' Rw walks OrderArr, Rw1 is the current grid row (starting at -1 so the first Add
            ' makes it 0), and CN is the next column to fill.
            Dim Rw As Integer, Rw1 As Long = -1, CN As Integer = 0

            ' Old thumbnails are disposed before Clear, so their image handles are released on
            ' every rebuild.
            For Each OldRow As DataGridViewRow In DataGridView2.Rows
                For Each OldCell As DataGridViewCell In OldRow.Cells
                    Dim OldImg As Image = TryCast(OldCell.Value, Image)
                    If OldImg IsNot Nothing Then
                        OldCell.Value = Nothing
                        OldImg.Dispose()
                    End If
                Next
            Next
            DataGridView2.Rows.Clear()

            Rw = 0
            Do While Rw < OrderArr.Length
                ' A name without a file on disk gets no cell, no BigPicArr slot and no count.
                If File.Exists(PicPath & "\" & OrderArr(Rw)) Then
                    ' BigPicArr is grown to cover grid position TotalImage and keeps the full
                    ' paths the viewer steps through.
                    ReDim Preserve BigPicArr(TotalImage)
                    If CN = 0 Then
                        DataGridView2.Rows.Add()
                        Rw1 += 1
                        DataGridView2.Rows(Rw1).Height = 100
                    End If

                    ' The image is decoded from a memory stream and copied into a new Bitmap, so
                    ' the cell's image has no tie to the stream. Both the source image and the
                    ' stream are disposed right after.
                    Dim ms As New MemoryStream(MyGetBinaryFile(PicPath & "\" & OrderArr(Rw), 0, 0))
                    Dim src As Image = Image.FromStream(ms)
                    Dim bmp As Image = New Bitmap(src)
                    src.Dispose()
                    DataGridView2.Rows(Rw1).Cells(CN).Value = bmp
                    ms.Dispose()
                    BigPicArr(TotalImage) = PicPath & "\" & OrderArr(Rw)
                    DataGridView2.Rows(Rw1).Cells(CN).Tag = PicPath & "\" & OrderArr(Rw)
                    DataGridView2.Rows(Rw1).Cells(CN).ToolTipText = OrderArr(Rw)
                    ' After the last column CN returns to 0, so the next picture found opens a new
                    ' row.
                    CN = IIf(CN = DataGridView2.ColumnCount - 1, 0, CN + 1)

                    TotalImage += 1
                End If

                Rw += 1
            Loop
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try

        CheckButtonImage()
    End Sub

    Private Sub ButAddPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddPicture.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Not Directory.Exists(PicPath) Then
                Directory.CreateDirectory(PicPath)
                File.WriteAllText(PicPath & "\Order.txt", "")
            End If

            Dim NewPic As String = OpenFileDialog1.FileName
            Dim fl As String = ""

            Dim nw As String = ""
            Dim tmpArr() As String
            Dim i As Integer = 0
            ' The name is a timestamp to the second followed by a counter (0, then 1, and so on)
            ' until no such file exists, so two adds within one second still get distinct names.
            Do
                nw = Format(Now, "yyyyMMddHHmmss") & i
                fl = PicPath & "\" & nw
                i += 1
            Loop While File.Exists(fl)

            File.Copy(NewPic, fl)

            ' The ReDim upper bound equals the old length, making tmpArr one longer. The new name
            ' goes to index 0 and old names shift by one, e.g. [a, b] becomes [new, a, b].
            ReDim tmpArr(OrderArr.Length)
            tmpArr(0) = nw
            If OrderArr.Length > 0 Then
                For R As Integer = 0 To OrderArr.Length - 1
                    tmpArr(R + 1) = OrderArr(R)
                Next
            End If
            File.WriteAllLines(PicPath & "\Order.txt", tmpArr)

            FindingDataRow()
        End If
    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
    End Sub

    ''' <summary>
    ''' ArrIndex uses the same row*columns+column position that filled BigPicArr, so the viewer
    ''' starts at this picture's entry. Cells without a Tag, such as empty trailing cells, are
    ''' ignored.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If DataGridView2.SelectedCells.Count > 0 AndAlso DataGridView2.SelectedCells(0).Tag IsNot Nothing Then
            ShownPicture.PicArr = BigPicArr
            ShownPicture.ArrIndex = (DataGridView2.SelectedCells(0).RowIndex * DataGridView2.Columns.Count) + DataGridView2.SelectedCells(0).ColumnIndex

            If File.Exists(DataGridView2.SelectedCells(0).Tag.ToString) Then
                ShownPicture.LblNoImage.Visible = False
                ' Read from a byte copy, as FindingDataRow does: GDI+ opens a path itself and, off
                ' Windows, cannot follow the backslashes in it.
                ShownPicture.PictureBox1.Image = Image.FromStream(New MemoryStream(MyGetBinaryFile(DataGridView2.SelectedCells(0).Tag.ToString, 0, 0)))
                ShownPicture.Text = Path.GetFileName(DataGridView2.SelectedCells(0).Tag.ToString)
            Else
                ' A file removed since the grid was built shows the no-image label instead of
                ' being loaded.
                ShownPicture.PictureBox1.Image = Nothing
                ShownPicture.LblNoImage.Visible = True
                ShownPicture.Text = ""
            End If
            ShownPicture.ShowDialog()
        End If
    End Sub

    Private Sub ButMinPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMinPicture.Click
        If DataGridView2.SelectedCells.Count > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ' The picture is located in OrderArr by its tooltip name; later names then move up
                ' one slot.
                Dim ind As Integer = Array.IndexOf(OrderArr, DataGridView2.SelectedCells(0).ToolTipText)
                If ind <= OrderArr.Length - 1 Then
                    For I As Integer = ind To OrderArr.Length - 2
                        OrderArr(I) = OrderArr(I + 1)
                    Next
                End If

                ' Shrinks the array by exactly one element: 4 names (bounds 0-3) become bounds
                ' 0-2, dropping the now duplicated last slot.
                ReDim Preserve OrderArr(OrderArr.Length - 2)
                File.WriteAllLines(PicPath & "\Order.txt", OrderArr)
                ' The file is deleted by the full path kept in the cell's Tag, after Order.txt no
                ' longer lists it.
                File.Delete(DataGridView2.SelectedCells(0).Tag)

                FindingDataRow()
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected picture with the next grid position and keeps three places in step: the
    ''' two cells' image, Tag and tooltip; the two names in OrderArr, written to Order.txt; and the
    ''' two BigPicArr entries. Selection then follows the moved picture, so repeated clicks carry it
    ''' onward.
    ''' </summary>
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click
        Dim CurRow As Integer = DataGridView2.SelectedCells(0).RowIndex
        Dim CurCol As Integer = DataGridView2.SelectedCells(0).ColumnIndex
        Dim curInd As Integer = (CurRow * DataGridView2.Columns.Count) + CurCol
        Dim ChgRow As Integer = CurRow, ChgCol As Integer = CurCol + 1, ChgInd As Integer = curInd + 1

        Try
            ' Stays within the filled cells. With 4 columns, cell (0,3) has index 3, so the target
            ' index is 4 and column 4 wraps to row 1, column 0.
            If ChgInd < TotalImage Then
                If ChgCol > DataGridView2.Columns.Count - 1 Then
                    ChgRow += 1
                    ChgCol = 0
                End If

                'Replace Picture
                Dim imgTemp As Image = DataGridView2.SelectedCells(0).Value
                Dim tmpStr As String = DataGridView2.SelectedCells(0).Tag, tmp1Str As String = DataGridView2.SelectedCells(0).ToolTipText
                DataGridView2.SelectedCells(0).Value = DataGridView2.Item(ChgCol, ChgRow).Value
                DataGridView2.SelectedCells(0).Tag = DataGridView2.Item(ChgCol, ChgRow).Tag
                DataGridView2.SelectedCells(0).ToolTipText = DataGridView2.Item(ChgCol, ChgRow).ToolTipText
                DataGridView2.Item(ChgCol, ChgRow).Value = imgTemp
                DataGridView2.Item(ChgCol, ChgRow).Tag = tmpStr
                DataGridView2.Item(ChgCol, ChgRow).ToolTipText = tmp1Str

                ' Order positions are looked up by name, not grid index, because OrderArr may hold
                ' names of missing files that have no cell.
                Dim OrdCur As Integer = Array.IndexOf(OrderArr, tmp1Str), OrdChg As Integer = Array.IndexOf(OrderArr, DataGridView2.SelectedCells(0).ToolTipText)
                tmpStr = OrderArr(OrdChg)
                OrderArr(OrdChg) = OrderArr(OrdCur)
                OrderArr(OrdCur) = tmpStr
                File.WriteAllLines(PicPath & "\Order.txt", OrderArr)
                ' BigPicArr was filled in grid order, so grid indexes address it directly.
                tmpStr = BigPicArr(ChgInd)
                BigPicArr(ChgInd) = BigPicArr(curInd)
                BigPicArr(curInd) = tmpStr

                DataGridView2.ClearSelection()
                DataGridView2.Item(ChgCol, ChgRow).Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the Next move toward the previous position. At column 0 the target wraps to the last
    ''' column of the row above; with 4 columns, index 4 (1,0) swaps with index 3 (0,3).
    ''' </summary>
    Private Sub ButLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLast.Click
        Dim CurRow As Integer = DataGridView2.SelectedCells(0).RowIndex
        Dim CurCol As Integer = DataGridView2.SelectedCells(0).ColumnIndex
        Dim curInd As Integer = (CurRow * DataGridView2.Columns.Count) + CurCol
        Dim ChgRow As Integer = CurRow, ChgCol As Integer = CurCol - 1, ChgInd As Integer = curInd - 1

        Try
            If ChgInd >= 0 Then
                If ChgCol < 0 Then
                    ChgRow -= 1
                    ChgCol = DataGridView2.Columns.Count - 1
                End If

                'Replace Picture
                Dim imgTemp As Image = DataGridView2.SelectedCells(0).Value
                Dim tmpStr As String = DataGridView2.SelectedCells(0).Tag, tmp1Str As String = DataGridView2.SelectedCells(0).ToolTipText
                DataGridView2.SelectedCells(0).Value = DataGridView2.Item(ChgCol, ChgRow).Value
                DataGridView2.SelectedCells(0).Tag = DataGridView2.Item(ChgCol, ChgRow).Tag
                DataGridView2.SelectedCells(0).ToolTipText = DataGridView2.Item(ChgCol, ChgRow).ToolTipText
                DataGridView2.Item(ChgCol, ChgRow).Value = imgTemp
                DataGridView2.Item(ChgCol, ChgRow).Tag = tmpStr
                DataGridView2.Item(ChgCol, ChgRow).ToolTipText = tmp1Str

                Dim OrdCur As Integer = Array.IndexOf(OrderArr, tmp1Str), OrdChg As Integer = Array.IndexOf(OrderArr, DataGridView2.SelectedCells(0).ToolTipText)
                tmpStr = OrderArr(OrdChg)
                OrderArr(OrdChg) = OrderArr(OrdCur)
                OrderArr(OrdCur) = tmpStr
                File.WriteAllLines(PicPath & "\Order.txt", OrderArr)
                tmpStr = BigPicArr(ChgInd)
                BigPicArr(ChgInd) = BigPicArr(curInd)
                BigPicArr(curInd) = tmpStr

                DataGridView2.ClearSelection()
                DataGridView2.Item(ChgCol, ChgRow).Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")

        End Try
    End Sub

    Private Sub DataGridView2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        CheckButtonImage()
    End Sub

    ''' <summary>
    ''' Last is disabled at index 0 and Next at the last filled index, TotalImage - 1. All three
    ''' buttons are disabled for an empty cell or no selection. With 5 pictures in 3 columns,
    ''' selecting (1,1) gives index 4, so Next is disabled.
    ''' </summary>
    Private Sub CheckButtonImage()
        If DataGridView2.SelectedCells.Count > 0 Then
            Dim CurRow As Integer = DataGridView2.SelectedCells(0).RowIndex
            Dim CurCol As Integer = DataGridView2.SelectedCells(0).ColumnIndex
            ButLast.Enabled = True
            ButNext.Enabled = True
            ButMinPicture.Enabled = True
            Dim CurInd As Integer = (CurRow * DataGridView2.Columns.Count) + CurCol

            If CurInd <= 0 Then ButLast.Enabled = False
            If CurInd >= TotalImage - 1 Then ButNext.Enabled = False
            If DataGridView2.Item(CurCol, CurRow).Value Is Nothing Then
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

    Private Sub CancelBut_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Nothing is saved on close; each earlier action already wrote Order.txt.
        Me.Dispose()
    End Sub
End Class
