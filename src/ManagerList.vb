' Lists the rows of the MG table in a grid ordered by MG_Sort, each with the House_Name values of
' its open H rows, and lets the user add, edit, delete and reorder them. Adding and editing go
' through the Manager dialog: UpdateId is set, then FindingDataRow, then ShowDialog. Afterwards
' the grid is patched from TheDataSet rather than rebuilt. Deleting and reordering write straight
' to the database through strConn and call getManager, then adjust the grid by hand. CheckButton
' runs after loading and on every selection change, so the Edit, delete, Up and Down buttons
' follow the selected row's position.
Imports System.Data.OleDb
Public Class ManagerList

    ''' <summary>
    ''' Rebuilds the grid from scratch with one row per MG row in MG_Sort order, so grid row i is
    ''' filled from dtvMG(i). MG_Property joins the House_Name values of that id's H rows that have
    ''' House_CloseYn False, ordered by House_Order and then House_Name. For example, houses A and B
    ''' give "A / B", and an id with no open houses gets an empty string.
    ''' </summary>
    Private Sub ManagerList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = MDI_Main.SettingsMenu_Manager.Text

        Dim dtvMG As DataView = New DataView(TheDataSet.Tables("MG"))
        dtvMG.Sort = "MG_Sort"

        DataGridView1.Rows.Clear()

        If dtvMG.Count > 0 Then
            Dim House As String = ""
            ' One view over H is reused for every MG row; its filter and sort are set again inside
            ' the loop.
            Dim dtvH As DataView = New DataView(TheDataSet.Tables("H"))

            For i As Integer = 0 To dtvMG.Count - 1
                DataGridView1.Rows.Add()

                House = ""
                With DataGridView1.Rows(i)
                    .Cells("MG_Id").Value = dtvMG(i).Item("MG_Id").ToString
                    .Cells("MG_Name").Value = dtvMG(i).Item("MG_Name").ToString

                    ' The id is quoted, so it is compared as text against the MG_Id column of H.
                    dtvH.RowFilter = "House_CloseYn=False and MG_Id='" + dtvMG(i).Item("MG_Id").ToString + "'"
                    dtvH.Sort = "House_Order,House_Name"

                    If dtvH.Count > 0 Then
                        For j As Integer = 0 To dtvH.Count - 1
                            ' The separator is added only before the second and later names, so
                            ' there is none at the start or end.
                            If House <> "" Then
                                House = House + " " + "/" + " "
                            End If
                            House = House + dtvH(j).Item("House_Name").ToString
                        Next
                    End If
                    .Cells("MG_Property").Value = House
                    .Cells("MG_DeleteYN").Value = dtvMG(i).Item("MG_DeleteYN")
                    .Cells("MG_Sort").Value = dtvMG(i).Item("MG_Sort")
                End With
            Next

            dtvH.Dispose()
        End If
        dtvMG.Dispose()

        ' Called here because filling the grid may not have raised SelectionChanged.
        CheckButton()

    End Sub

    ''' <summary>
    ''' Edit and delete are enabled whenever a row is selected, and Up or Down only when a neighbour
    ''' exists in that direction. With three rows, selecting index 0 gives Up off and Down on, index
    ''' 2 gives Up on and Down off, and index 1 turns both on. A single row turns both off.
    ''' </summary>
    Private Sub CheckButton()
        If DataGridView1.SelectedRows.Count > 0 Then
            ButEdit.Enabled = True
            ButMin.Enabled = True
            If DataGridView1.Rows.Count = 1 Then
                ButUp.Enabled = False
                ButDown.Enabled = False
            Else
                If DataGridView1.SelectedRows(0).Index = 0 Then
                    ButUp.Enabled = False
                    ButDown.Enabled = True
                ElseIf (DataGridView1.SelectedRows(0).Index = DataGridView1.Rows.Count - 1) Then
                    ButUp.Enabled = True
                    ButDown.Enabled = False
                Else
                    ButUp.Enabled = True
                    ButDown.Enabled = True
                End If
            End If
        Else
            ButEdit.Enabled = False
            ButMin.Enabled = False
            ButUp.Enabled = False
            ButDown.Enabled = False
        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        EditRow()
    End Sub

    Private Sub ButAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAdd.Click
        ' An empty UpdateId before the dialog means an add. A non-empty UpdateId afterwards is
        ' taken as the id of the saved row; if it is still empty, the grid is left untouched.
        Manager.UpdateId = ""
        Manager.FindingDataRow()
        Manager.ShowDialog()
        If Manager.UpdateId <> "" Then
            Dim dtv As DataView = New DataView(TheDataSet.Tables("MG"))
            ' Sorting the view by MG_Id is what lets Find look rows up by id; Find returns -1 when
            ' the id is absent.
            dtv.Sort = "MG_Id"
            Dim index As Integer = dtv.Find(Manager.UpdateId)
            If index > -1 Then
                ' The new row goes to the top of the grid, and its MG_Property is left empty
                ' instead of being built from H as on load.
                DataGridView1.Rows.Insert(0)

                With DataGridView1.Rows(0)
                    .Cells("MG_Id").Value = dtv(index).Item("MG_Id").ToString
                    .Cells("MG_Name").Value = dtv(index).Item("MG_Name").ToString
                    .Cells("MG_Property").Value = ""
                    .Cells("MG_DeleteYN").Value = dtv(index).Item("MG_DeleteYN")
                    .Cells("MG_Sort").Value = dtv(index).Item("MG_Sort")
                End With
                ' Adding raised the other managers' MG_Sort by one, so their cells are read again.
                For i As Integer = 1 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Cells("MG_Sort").Value = dtv(dtv.Find(DataGridView1.Rows(i).Cells("MG_Id").Value)).Item("MG_Sort")
                Next
                DataGridView1.ClearSelection()
                ' Selecting row 0 raises SelectionChanged, which also runs CheckButton.
                DataGridView1.Rows(0).Selected = True
            End If
            dtv.Dispose()
            CheckButton()
        End If
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        EditRow()
    End Sub
    ''' <summary>
    ''' Opens the Manager dialog on the first selected row's id. When it closes, the id is looked up
    ''' again in TheDataSet's MG table. If the id is gone, the grid row is removed; otherwise its
    ''' name, MG_DeleteYN and MG_Sort cells are refreshed, and MG_Property keeps its old text. The
    ''' Edit button and a double-click both use this method.
    ''' </summary>
    Private Sub EditRow()
        If DataGridView1.SelectedRows.Count > 0 Then
            Manager.UpdateId = DataGridView1.SelectedRows(0).Cells("MG_Id").Value
            Manager.FindingDataRow()
            Manager.ShowDialog()

            Dim dtv As DataView = New DataView(TheDataSet.Tables("MG"))
            dtv.Sort = "MG_Id"
            Dim index As Integer = dtv.Find(DataGridView1.SelectedRows(0).Cells("MG_Id").Value)

            If index = -1 Then 'Delete
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            Else
                With DataGridView1.SelectedRows(0)
                    .Cells("MG_Name").Value = dtv(index).Item("MG_Name").ToString
                    .Cells("MG_DeleteYN").Value = dtv(index).Item("MG_DeleteYN")
                    .Cells("MG_Sort").Value = dtv(index).Item("MG_Sort")
                End With
            End If
            dtv.Dispose()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Each selected row falls into one of three groups. Rows with MG_DeleteYN False go to
    ''' UsedName. Rows with a non-empty MG_Property go to UsedProperty. All others are deletable,
    ''' and only their ids go into DeletePro, each followed by ';'; for example, ids 4 and 7 give
    ''' "4;7;".
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMin.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim UsedProperty As String = ""
            Dim UsedName As String = ""
            Dim DeletePro As String = ""
            Dim DeleteProName As String = ""
            For i As Integer = 0 To DataGridView1.SelectedRows.Count - 1
                If Not DataGridView1.SelectedRows(i).Cells("MG_DeleteYN").Value Then
                    UsedName &= DataGridView1.SelectedRows(i).Cells("MG_Name").Value & vbNewLine
                ElseIf DataGridView1.SelectedRows(i).Cells("MG_Property").Value <> "" Then
                    UsedProperty &= DataGridView1.SelectedRows(i).Cells("MG_Name").Value & vbNewLine
                Else
                    DeleteProName &= DataGridView1.SelectedRows(i).Cells("MG_Name").Value & vbNewLine
                    DeletePro &= DataGridView1.SelectedRows(i).Cells("MG_Id").Value & ";"
                End If
            Next

            ' The message joins the text of every non-empty group.
            Dim sMsg As String = ""
            If UsedName <> "" Then
                sMsg = sMsg + My.Resources.MsgBoxGeneral.String37 + vbNewLine + vbNewLine + UsedName + vbNewLine + vbNewLine
            End If

            If UsedProperty <> "" Then
                sMsg = sMsg + My.Resources.MsgBoxGeneral.String36 + vbNewLine + My.Resources.MsgBoxGeneral.String79 + vbNewLine + vbNewLine + UsedProperty + vbNewLine + vbNewLine
            End If

            If DeleteProName <> "" Then
                sMsg = sMsg + My.Resources.MsgBoxGeneral.String57 + vbNewLine + vbNewLine + DeleteProName + vbNewLine + vbNewLine
            End If

            If sMsg <> "" Then
                ' The OK/Cancel question is asked only when at least one row is deletable.
                ' Otherwise the message is just shown, and nothing is deleted.
                If DeleteProName <> "" Then
                    If MsgBox(sMsg, vbOKCancel + vbQuestion, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                        ' The one command is reused for every id, with only the parameter value
                        ' changed on each pass.
                        Dim DelCMD As OleDbCommand = New OleDbCommand("Delete from MG where MG_Id=@MG_Id", strConn)
                        DelCMD.Parameters.Add(New OleDbParameter("@MG_Id", OleDbType.VarChar))
                        Dim DeleteProArr() As String = DeletePro.Split(";")

                        Dim DeleteProNameArr() As String = DeleteProName.Split(vbCr)

                        Try
                            ' All deletes run on one open connection. An error stops the loop at
                            ' the failing id and shows its message. Finally still closes the
                            ' connection and calls getManager and getMGCompanyName, and the grid
                            ' rows are then removed in either case.
                            strConn.Open()
                            For i As Integer = 0 To DeleteProArr.Length - 1

                                DelCMD.Parameters("@MG_Id").Value = DeleteProArr(i)
                                DelCMD.ExecuteNonQuery()
                            Next
                        Catch ex As Exception
                            MsgBox(My.Resources.MsgBoxGeneral.String31 + "ML_BMC" + vbNewLine + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        Finally
                            strConn.Close()
                            DelCMD.Dispose()
                            getManager()
                            getMGCompanyName()
                        End Try

                        ' The selected rows are taken first: on Mono, removing a row leaves only
                        ' the current row selected.
                        Dim Chosen() As DataGridViewRow = DataGridView1.SelectedRows.Cast(Of DataGridViewRow)().ToArray()
                        ' Walks the chosen rows from last to first and removes each one whose
                        ' MG_Id occurs in the DeletePro text.
                        For i As Integer = Chosen.Length - 1 To 0 Step -1
                            If DeletePro.IndexOf(Chosen(i).Cells("MG_Id").Value) > -1 Then
                                DataGridView1.Rows.Remove(Chosen(i))
                            End If
                        Next
                        DataGridView1.ClearSelection()
                    End If
                Else
                    MsgBox(sMsg, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If

    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Disposing closes the form without saving anything further.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Swaps MG_Sort in MG between the selected row and the row above it, using two UPDATEs on one
    ''' command. For example, if index 2 has 30 and index 1 has 20, the id at index 2 is written 20,
    ''' then the id at index 1 is written 30. Both values come from grid cells that are only swapped
    ''' after the database writes.
    ''' </summary>
    Private Sub ButUpListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUp.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim SelectIndex As Integer = DataGridView1.SelectedRows(0).Index
            Dim MGSortCMD As OleDbCommand = New OleDbCommand("UPDATE" + " [MG]" + vbTab + "SET [MG_Sort] = @MG_Sort where [MG_Id]=@MG_Id", strConn)
            ' OleDb binds parameters by position, so they are added in the order their
            ' placeholders appear: MG_Sort first, then MG_Id.
            MGSortCMD.Parameters.Add(New OleDbParameter("@MG_Sort", OleDbType.BigInt))
            MGSortCMD.Parameters.Add(New OleDbParameter("@MG_Id", OleDbType.Char))
            Try
                strConn.Open()

                MGSortCMD.Parameters("@MG_Sort").Value = DataGridView1.Rows(SelectIndex - 1).Cells("MG_Sort").Value
                MGSortCMD.Parameters("@MG_Id").Value = DataGridView1.Rows(SelectIndex).Cells("MG_Id").Value
                MGSortCMD.ExecuteNonQuery()

                MGSortCMD.Parameters("@MG_Sort").Value = DataGridView1.Rows(SelectIndex).Cells("MG_Sort").Value
                MGSortCMD.Parameters("@MG_Id").Value = DataGridView1.Rows(SelectIndex - 1).Cells("MG_Id").Value
                MGSortCMD.ExecuteNonQuery()

                getManager()

            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 + "MGL_BULBC" + vbNewLine + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                ' Leaves before the grid is touched, after Finally has closed the connection.
                Exit Sub
            Finally
                strConn.Close()
                MGSortCMD.Dispose()
            End Try
            ' The grid row is moved by hand rather than reloading, which keeps the current
            ' selection. Its MG_Sort cell and the one above are swapped as in MG.
            Dim SelectSort As Object = DataGridView1.Rows(SelectIndex).Cells("MG_Sort").Value
            DataGridView1.Rows(SelectIndex).Cells("MG_Sort").Value = DataGridView1.Rows(SelectIndex - 1).Cells("MG_Sort").Value
            DataGridView1.Rows(SelectIndex - 1).Cells("MG_Sort").Value = SelectSort
            Dim SelectRow As DataGridViewRow = DataGridView1.SelectedRows(0)
            ' Removing and reinserting the same row object at SelectIndex - 1 moves it with all
            ' its cell values intact.
            DataGridView1.Rows.Remove(SelectRow)
            DataGridView1.Rows.Insert(SelectIndex - 1, SelectRow)
            DataGridView1.ClearSelection()
            SelectRow.Selected = True

        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the Up handler, with SelectIndex + 1. It reads SelectedRows(0) without a check,
    ''' relying on CheckButton to disable ButDown when nothing is selected or the last row is
    ''' selected.
    ''' </summary>
    Private Sub ButDownListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDown.Click
        Dim SelectIndex As Integer = DataGridView1.SelectedRows(0).Index

        Dim MGSortCMD As OleDbCommand = New OleDbCommand("UPDATE" + " [MG]" + vbTab + "SET [MG_Sort] = @MG_Sort where [MG_Id]=@MG_Id", strConn)
        MGSortCMD.Parameters.Add(New OleDbParameter("@MG_Sort", OleDbType.BigInt))
        MGSortCMD.Parameters.Add(New OleDbParameter("@MG_Id", OleDbType.Char))
        Try
            strConn.Open()

            MGSortCMD.Parameters("@MG_Sort").Value = DataGridView1.Rows(SelectIndex + 1).Cells("MG_Sort").Value
            MGSortCMD.Parameters("@MG_Id").Value = DataGridView1.Rows(SelectIndex).Cells("MG_Id").Value
            MGSortCMD.ExecuteNonQuery()

            ' This second write uses the selected row's MG_Sort as read from the grid, which is
            ' still its value from before the first UPDATE.
            MGSortCMD.Parameters("@MG_Sort").Value = DataGridView1.Rows(SelectIndex).Cells("MG_Sort").Value
            MGSortCMD.Parameters("@MG_Id").Value = DataGridView1.Rows(SelectIndex + 1).Cells("MG_Id").Value
            MGSortCMD.ExecuteNonQuery()

            getManager()

        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MGL_BDLBC" + vbNewLine + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            ' Leaves with the grid unchanged, after Finally has run.
            Exit Sub
        Finally
            strConn.Close()
            MGSortCMD.Dispose()
        End Try

        Dim SelectSort As Object = DataGridView1.Rows(SelectIndex).Cells("MG_Sort").Value
        DataGridView1.Rows(SelectIndex).Cells("MG_Sort").Value = DataGridView1.Rows(SelectIndex + 1).Cells("MG_Sort").Value
        DataGridView1.Rows(SelectIndex + 1).Cells("MG_Sort").Value = SelectSort
        Dim SelectRow As DataGridViewRow = DataGridView1.SelectedRows(0)
        DataGridView1.Rows.Remove(SelectRow)
        ' Inserting at SelectIndex + 1 after the removal puts the row just below its former
        ' neighbour.
        DataGridView1.Rows.Insert(SelectIndex + 1, SelectRow)

        DataGridView1.ClearSelection()
        SelectRow.Selected = True
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        CheckButton()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub

    ''' <summary>
    ''' On displays above 96 DPI, and only while the form's font is 7 points or larger, each direct
    ''' child control whose font size is not 6.5 gets a new 6.5-point font in the form's font
    ''' family. The check runs on every paint. Controls nested inside containers are not reached.
    ''' </summary>
    Private Sub ManagerList_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim c As Object
        Dim g As Graphics = e.Graphics
        If g.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                For Each c In Me.Controls
                    If c.Font.Size <> 6.5 Then c.Font = New System.Drawing.Font((Me.Font.Name), 6.5!)
                Next
            End If
        End If
    End Sub
End Class
