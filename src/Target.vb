' Shows the entries of table P in a grid, sorted by Peop_Sort and leaving out ids that start with
' "L", and lets the user reorder, add, edit and delete them. Up and down moves first rewrite
' Peop_Sort for every shown id through the shared connection strConn, then move the grid row
' itself. Add and edit open the Add_Target dialog and afterwards re-read the record from
' TheDataSet to refresh or remove its grid row. Deletion is allowed only for rows whose DeleteYN
' flag is set and whose id has no match in Rec_From of table Rec. CheckButton keeps the move, edit
' and delete buttons in step with the row count and the selection after each change.
Imports System.Data.OleDb


Public Class Target
    ''' <summary>
    ''' Fills the grid once when the form loads. Grid rows are added by hand rather than bound, so
    ''' every later change must update both the database and the grid cells.
    ''' </summary>
    Private Sub Purpose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.EditMenu_Target.Text
        ' Gives the Balance column a Decimal type so its cells hold numbers rather than text.
        DataGridView1.Columns("Balance").ValueType = GetType(Decimal)
        DataGridView1.Rows.Clear()
        '-----------------------------
        Dim dv_list As New DataView(TheDataSet.Tables("P"))
        ' The grid order follows Peop_Sort, which is the value the up and down buttons rewrite.
        dv_list.Sort = "Peop_Sort"
        If dv_list.Count > 0 Then
            For cnt = 0 To dv_list.Count - 1
                ' Rows with these ids never reach the grid, and the move buttons only renumber ids
                ' that are in the grid, so these rows keep whatever Peop_Sort they already had.
                If dv_list(cnt).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then Continue For
                Dim rowIndex As Integer = DataGridView1.Rows.Add()
                DataGridView1.Rows(rowIndex).Cells("Peop_Id").Value = dv_list(cnt).Item("Peop_Id").ToString
                DataGridView1.Rows(rowIndex).Cells("Peop_Name").Value = dv_list(cnt).Item("Peop_Name").ToString
                ' Peop_CloseYn is used as a Boolean. A closed entry shows "X" and an open one
                ' shows an empty cell.
                If dv_list(cnt).Item("Peop_CloseYn") Then
                    DataGridView1.Rows(rowIndex).Cells("Peop_CloseYn").Value = "X"
                Else
                    DataGridView1.Rows(rowIndex).Cells("Peop_CloseYn").Value = ""
                End If
                ' Peop_Balance is the whole balance, the opening balance included.
                Dim bal As Decimal = CDec(dv_list(cnt).Item("Peop_Balance"))
                DataGridView1.Rows(rowIndex).Cells("Balance").Value = bal
                ' ButDelete_Click reads this flag back from the cell and refuses to delete a row
                ' whose flag is False.
                DataGridView1.Rows(rowIndex).Cells("DeleteYN").Value = dv_list(cnt).Item("Peop_DeleteYN")
            Next
        End If
        dv_list.Dispose()
        ' The buttons are set only after all rows exist, because their state depends on the final
        ' row count.
        CheckButton()
    End Sub

    ''' <summary>
    ''' With one row or none, neither row can move. The first row can only move down and the last
    ''' only up. Example: with three rows and index 2 selected, Down is off and Up is on. Edit and
    ''' delete (ButMin) need at least one selected row.
    ''' </summary>
    Private Sub CheckButton()
        If DataGridView1.RowCount <= 1 Then
            ButDownListBox.Enabled = False
            ButUpListBox.Enabled = False
        ElseIf DataGridView1.SelectedRows.Count > 0 Then
            Dim cnt As Integer = DataGridView1.SelectedRows(0).Index
            If cnt = 0 Then
                ButDownListBox.Enabled = True
                ButUpListBox.Enabled = False
            ElseIf cnt = DataGridView1.RowCount - 1 Then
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

        ' These two buttons are set apart from the move buttons, so they also cover the case with
        ' no rows.
        If DataGridView1.SelectedRows.Count > 0 Then
            ButEdit.Enabled = True
            ButMin.Enabled = True
        Else
            ButEdit.Enabled = False
            ButMin.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected row with the one above it, in the database first and then in the grid.
    ''' The first row and an empty selection only show the select-data message.
    ''' </summary>
    Private Sub ButUpGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpListBox.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message") 'Please select data first.

        ElseIf DataGridView1.SelectedRows(0).Index = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message") 'Please select data first.
        Else
            Dim SelectRowId As String = CStr(DataGridView1.SelectedRows(0).Cells("Peop_Id").Value)
            ' Holds the new order of ids, one slot for each grid row. The slot index becomes that
            ' id's Peop_Sort.
            Dim NewIDList(DataGridView1.Rows.Count - 1) As String
            Dim go_next_cnt As Boolean = False
            ' Walks from the bottom up. The selected row's slot takes the id above it, and the
            ' flag makes the next slot up take the selected id. Example: A,B,C with C selected
            ' gives C's slot B and B's slot C, so the order becomes A,C,B.
            For intcnt = DataGridView1.Rows.Count - 1 To 0 Step -1
                If go_next_cnt = True Then
                    NewIDList(intcnt) = SelectRowId
                    go_next_cnt = False
                ElseIf DataGridView1.Rows(intcnt).Cells("Peop_Id").Value = SelectRowId Then
                    go_next_cnt = True
                    NewIDList(intcnt) = CStr(DataGridView1.Rows(intcnt - 1).Cells("Peop_Id").Value)
                Else
                    NewIDList(intcnt) = CStr(DataGridView1.Rows(intcnt).Cells("Peop_Id").Value)
                End If
            Next
            ' Every shown id is written with its position 0 to n-1, not only the two that swapped.
            ' Any earlier gaps or repeats in Peop_Sort among these rows are replaced by a
            ' continuous run.
            Dim cmd As New OleDbCommand("Update P Set Peop_Sort=@Order where Peop_Id=@Peop_Id", strConn)
            cmd.Parameters.Add(New OleDbParameter("@Order", OleDbType.BigInt))
            cmd.Parameters.Add(New OleDbParameter("@Peop_Id", OleDbType.Char))
            Try
                ' strConn is shared with other code, so it is opened only for this batch and
                ' closed in Finally.
                strConn.Open()
                For intcnt = 0 To NewIDList.Length - 1
                    cmd.Parameters("@Order").Value = intcnt
                    cmd.Parameters("@Peop_Id").Value = CStr(NewIDList(intcnt))
                    cmd.ExecuteNonQuery()
                Next
                ' GetPeople runs only when every update succeeded.
                GetPeople()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "TT_BULB" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message") ': Cannot update the data to Table
                ' Leaving from Catch skips the grid move below, so the grid keeps its old order on
                ' failure. Finally still closes the connection and disposes the command.
                Exit Sub
            Finally
                strConn.Close()
                cmd.Dispose()
            End Try

            ' The target index is taken before removal. The same row object is reinserted, so its
            ' cells, including DeleteYN, move with it.
            Dim intIndex As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) - 1
            Dim oldrow As DataGridViewRow = DataGridView1.SelectedRows(0)
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            DataGridView1.Rows.Insert(intIndex, oldrow)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(intIndex).Selected = True
            ' The selection is now on a new index, so the button state is checked again.
            CheckButton()

        End If

    End Sub

    ''' <summary>
    ''' Mirror of ButUpGrid_Click that swaps the selected row with the one below it. The last row
    ''' cannot move down.
    ''' </summary>
    Private Sub ButDownGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownListBox.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message") 'Please select data first.

        ElseIf DataGridView1.SelectedRows(0).Index = DataGridView1.Rows.Count - 1 Then
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message") 'Please select data first.
        Else
            Dim SelectRowId As String = CStr(DataGridView1.SelectedRows(0).Cells("Peop_Id").Value)
            Dim NewIDList(DataGridView1.Rows.Count - 1) As String
            Dim go_next_cnt As Boolean = False
            ' Walks from the top down. Example: A,B,C with A selected gives A's slot B and the
            ' next slot A, so the order becomes B,A,C.
            For intcnt = 0 To DataGridView1.Rows.Count - 1
                If go_next_cnt = True Then
                    NewIDList(intcnt) = SelectRowId
                    go_next_cnt = False
                ElseIf DataGridView1.Rows(intcnt).Cells("Peop_Id").Value = SelectRowId Then
                    go_next_cnt = True
                    NewIDList(intcnt) = CStr(DataGridView1.Rows(intcnt + 1).Cells("Peop_Id").Value)
                Else
                    NewIDList(intcnt) = CStr(DataGridView1.Rows(intcnt).Cells("Peop_Id").Value)
                End If
            Next
            Dim cmd As New OleDbCommand("Update P Set Peop_Sort=@Order where Peop_Id=@Peop_Id", strConn)
            cmd.Parameters.Add(New OleDbParameter("@Order", OleDbType.BigInt))
            cmd.Parameters.Add(New OleDbParameter("@Peop_Id", OleDbType.Char))
            Try
                strConn.Open()
                For intcnt = 0 To NewIDList.Length - 1
                    cmd.Parameters("@Order").Value = intcnt
                    cmd.Parameters("@Peop_Id").Value = CStr(NewIDList(intcnt))
                    cmd.ExecuteNonQuery()
                Next
                GetPeople()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "TT_BULB" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message") ': Cannot update the data to Table
                Exit Sub
            Finally
                strConn.Close()
                cmd.Dispose()
            End Try

            ' Moving one place down: once the row is removed, the old index plus one is the slot
            ' just after the former next row.
            Dim intIndex As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) + 1
            Dim oldrow As DataGridViewRow = DataGridView1.SelectedRows(0)
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            DataGridView1.Rows.Insert(intIndex, oldrow)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(intIndex).Selected = True
            CheckButton()

        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, _
                  ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                  Handles DataGridView1.CellDoubleClick
        EditRow()
    End Sub

    ''' <summary>
    ''' Only the move buttons are updated here. When nothing is selected, Edit and delete keep the
    ''' state CheckButton last gave them.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.RowCount = 1 Then
            ButDownListBox.Enabled = False
            ButUpListBox.Enabled = False
        ElseIf DataGridView1.SelectedRows.Count > 0 Then
            Dim varID As Long = DataGridView1.SelectedRows(0).Index
            Dim cnt As Integer = DataGridView1.SelectedRows(0).Index
            If cnt = 0 Then
                ButDownListBox.Enabled = True
                ButUpListBox.Enabled = False
            ElseIf cnt = DataGridView1.RowCount - 1 Then
                ButDownListBox.Enabled = False
                ButUpListBox.Enabled = True
            Else
                ButDownListBox.Enabled = True
                ButUpListBox.Enabled = True
            End If

        End If

    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click

        ' Disposing the form closes it.
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' A blank UpdateId is set before FindingDataRow and the dialog. Afterwards a non-blank
    ''' UpdateId is taken as the id of the record just saved.
    ''' </summary>
    Private Sub ButAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNew.Click

        Add_Target.UpdateId = ""
        Add_Target.FindingDataRow()
        Add_Target.ShowDialog()
        '------------------
        If Add_Target.UpdateId <> "" Then
            Dim dv_list As New DataView(TheDataSet.Tables("P"))
            ' DataView.Find searches the sort key, so the view must be sorted on Peop_Id for the
            ' id lookup.
            dv_list.Sort = "Peop_Id"
            Dim index As Integer = dv_list.Find(Add_Target.UpdateId)
            If index > -1 Then
                ' The new entry is appended at the bottom of the grid, whatever its Peop_Sort
                ' value.
                DataGridView1.Rows.Add()
                With DataGridView1.Rows(DataGridView1.RowCount - 1)
                    .Cells("Peop_Id").Value = dv_list(index).Item("Peop_Id").ToString
                    .Cells("Peop_Name").Value = dv_list(index).Item("Peop_Name").ToString
                    If dv_list(index).Item("Peop_CloseYn") Then
                        .Cells("Peop_CloseYn").Value = "X"
                    Else
                        .Cells("Peop_CloseYn").Value = ""
                    End If
                    .Cells("Balance").Value = CDec(dv_list(index).Item("Peop_Balance"))
                    .Cells("DeleteYN").Value = dv_list(index).Item("Peop_DeleteYN")
                End With
            End If
            dv_list.Dispose()
            DataGridView1.ClearSelection()
            ' Selects the bottom row so the move buttons reflect the added entry.
            DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
            CheckButton()
        End If


    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        EditRow()
    End Sub

    ''' <summary>
    ''' Shared by double-click and the Edit button. It passes the selected id to Add_Target, then
    ''' re-reads that id from table P after the dialog closes.
    ''' </summary>
    Private Sub EditRow()
        '----------do update
        If DataGridView1.SelectedRows.Count > 0 Then
            Add_Target.UpdateId = CStr(DataGridView1.SelectedRows(0).Cells("Peop_Id").Value)
            Add_Target.FindingDataRow()
            Add_Target.ShowDialog()
            '-----------------
            Dim dv_list As New DataView(TheDataSet.Tables("P"))
            dv_list.Sort = "Peop_Id"
            Dim index As Integer = dv_list.Find(DataGridView1.SelectedRows(0).Cells("Peop_Id").Value)
            ' When the id is no longer in table P, the row is dropped from the grid. Otherwise its
            ' cells are refreshed. Peop_Id itself is not rewritten.
            If index = -1 Then
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            Else
                With DataGridView1.SelectedRows(0)
                    .Cells("Peop_Name").Value = dv_list(index).Item("Peop_Name").ToString
                    If dv_list(index).Item("Peop_CloseYn") Then
                        .Cells("Peop_CloseYn").Value = "X"
                    Else
                        .Cells("Peop_CloseYn").Value = ""
                    End If
                    .Cells("Balance").Value = CDec(dv_list(index).Item("Peop_Balance"))
                    .Cells("DeleteYN").Value = dv_list(index).Item("Peop_DeleteYN")
                End With
            End If
            dv_list.Dispose()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message") 'Please select data first.
        End If
    End Sub

    ''' <summary>
    ''' Sorts each selected row into one of three lists. DeleteYN False cannot be deleted. An id
    ''' found in Rec_From is in use. Any other row is removed after confirmation.
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMin.Click
        '----------do update
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim NewRowCnt As String = ""
            Dim DeleteRowCnt As String = ""
            Dim SelectRowId As String = ""
            Dim CheckUsedName As String = ""
            Dim RowIndex As Integer = -1
            Dim dv_Rec As New DataView(TheDataSet.Tables("Rec"))
            ' Sorting on Rec_From lets Find match a person id against Rec_From.
            dv_Rec.Sort = "Rec_From"

            For cnt = 0 To DataGridView1.SelectedRows.Count - 1
                If Not DataGridView1.SelectedRows(cnt).Cells("DeleteYN").Value Then
                    DeleteRowCnt &= DataGridView1.SelectedRows(cnt).Cells("Peop_Name").Value & vbCrLf
                Else
                    RowIndex = dv_Rec.Find(DataGridView1.SelectedRows(cnt).Cells("Peop_Id").Value)
                    If RowIndex > -1 Then
                        NewRowCnt &= DataGridView1.SelectedRows(cnt).Cells("Peop_Name").Value & vbCrLf
                    Else 'Can delete because only appear in list
                        CheckUsedName &= DataGridView1.SelectedRows(cnt).Cells("Peop_Name").Value & vbCrLf
                        ' Deletable ids are joined with ";" so they can be split for the delete
                        ' loop and searched when removing grid rows.
                        SelectRowId &= DataGridView1.SelectedRows(cnt).Cells("Peop_Id").Value & ";"
                    End If

                End If
            Next
            dv_Rec.Dispose()
            Dim AllMsg As String = ""
            If DeleteRowCnt <> "" Then AllMsg &= My.Resources.MsgBoxGeneral.String37 & vbCrLf & vbCrLf & DeleteRowCnt & vbCrLf & vbCrLf 'You have selected the following item {0} use in the Planner, you can set this item to close only.
            If NewRowCnt <> "" Then AllMsg &= My.Resources.MsgBoxGeneral.String36 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf & vbCrLf & NewRowCnt & vbCrLf & vbCrLf 'Please Expand the planner first. These following {0} are not used in the planner.
            If CheckUsedName <> "" Then AllMsg &= My.Resources.MsgBoxGeneral.String57 & vbCrLf & vbCrLf & CheckUsedName & vbCrLf & vbCrLf 'Are you sure to remove this item {0} from the list?
            ' The OK/Cancel question appears only when at least one row is deletable. Otherwise
            ' the collected notes are shown as a plain warning.
            If AllMsg <> "" Then
                If CheckUsedName <> "" Then
                    If MsgBox(AllMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                        '------------ delete row 
                        Dim cmd As New OleDbCommand("Delete from P where Peop_Id=@Peop_Id", strConn)
                        ' A single parameterised command is reused for every id by changing only
                        ' its value.
                        cmd.Parameters.Add(New OleDbParameter("@Peop_Id", (OleDbType.VarChar)))
                        Dim SelectedRowId() As String = SelectRowId.Split(";")
                        Dim SelectedRowName() As String = CheckUsedName.Split(vbCrLf)
                        Try
                            strConn.Open()
                            For docnt = 0 To SelectedRowId.Length - 1
                                cmd.Parameters("@Peop_Id").Value = SelectedRowId(docnt)
                                cmd.ExecuteNonQuery()
                            Next

                        Catch ex As Exception
                            MsgBox(My.Resources.MsgBoxGeneral.String31 & "TT_DL" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message") ': Cannot update the data to Table
                        Finally
                            strConn.Close()
                            cmd.Dispose()
                            ' GetPeople is in Finally, so it runs after a failed delete too.
                            GetPeople()
                        End Try
                        '--------------------------
                        ' The selected rows are taken first: on Mono, removing a row leaves only
                        ' the current row selected.
                        Dim Chosen() As DataGridViewRow = DataGridView1.SelectedRows.Cast(Of DataGridViewRow)().ToArray()
                        For intcnt = Chosen.Length - 1 To 0 Step -1
                            ' A grid row is removed when its id occurs anywhere in the joined id
                            ' string.
                            If SelectRowId.IndexOf(Chosen(intcnt).Cells("Peop_Id").Value) > -1 Then
                                DataGridView1.Rows.Remove(Chosen(intcnt))
                            End If
                        Next
                        ' Called only after confirmed deletions, once the grid rows are gone.
                        MDI_Main.CheckforReload()

                    End If
                Else
                    MsgBox(AllMsg, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message") 'Please select data first.
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Target_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' On displays above 96 DPI, when the form font is 7 pt or larger, each direct child
        ' control gets a 6.5 pt font with the form's font name. The form's own font is not
        ' changed, so the check passes on every Paint. The size test then skips controls that are
        ' already 6.5 pt.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            For Each c In Me.Controls
                If c.Font.Size <> 6.5 Then c.Font = New Font(Me.Font.Name, 6.5!)
            Next
        End If
    End Sub

    Private Sub DataGridView1_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Only the column at index 1 is passed through CheckNegative, after its value is converted
        ' to Decimal.
        If e.ColumnIndex = 1 Then
            e.Value = CheckNegative(CDec(e.Value))
        End If
    End Sub
End Class
