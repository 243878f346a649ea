''' <summary>
''' Maintains the ordered list of payment types stored in the HW table of TheDataSet and the
''' database. FillInDatagrid loads the rows into DataGridView1 sorted by How_Sort, and CheckButton
''' enables or disables the move, edit and delete buttons from the current selection; it runs again
''' whenever the selection changes. The up and down handlers swap one row with its neighbour,
''' rewrite How_Sort as 0 to n-1 for every row, then move the grid row to match. Adding and editing
''' go through the Add_PaymentType dialog and reload the grid afterwards. Deleting first sorts the
''' selected types into blocked and deletable groups using the RecP and HR tables, then removes only
''' the deletable ones after the user confirms.
''' </summary>
Public Class PaymentType
    Private Sub PaymentType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '找到目前表單名稱, 作為標題
        Me.Text = MDI_Main.EditMenu_Payment.Text

        ' The grid must be filled before CheckButton runs, because CheckButton reads the row count
        ' and the selection.
        Call FillInDatagrid()
        Call CheckButton()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch on every call, so rows added, edited or deleted elsewhere
    ''' appear after a reload. Any current selection is lost.
    ''' </summary>
    Private Sub FillInDatagrid()
        ' The view is sorted on How_Sort so that grid row i has the i-th sort position. The move
        ' handlers depend on this, because they write the row index back as the new How_Sort.
        Dim work As New DataView(TheDataSet.Tables("HW"))
        work.Sort = "How_Sort"
        ' Rows are cleared first so that Rows(i) below refers to the row that was just added.
        DataGridView1.Rows.Clear()

        If work.Count > 0 Then
            For i As Integer = 0 To work.Count - 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows(i).Cells("How_Id").Value = work(i).Item("How_Id").ToString
                DataGridView1.Rows(i).Cells("How_Name").Value = work(i).Item("How_Name").ToString
                ' How_DeleteYn is copied as its raw value rather than with ToString, because
                ' CheckButton and the delete handler test it directly as a Boolean.
                DataGridView1.Rows(i).Cells("How_DeleteYn").Value = work(i).Item("How_DeleteYn")
            Next
        End If
        work.Dispose()

    End Sub

    ''' <summary>
    ''' Up is disabled on the first row and Down on the last row. With one row or none, both are
    ''' disabled. Edit needs a selected row whose How_DeleteYn is true, while delete (ButMin) needs
    ''' only a selection.
    ''' </summary>
    Private Sub CheckButton()
        If DataGridView1.RowCount <= 1 Then
            ButDownListBox.Enabled = False
            ButUpListBox.Enabled = False
        Else
            If DataGridView1.SelectedRows.Count > 0 Then
                Dim Index As Integer = DataGridView1.SelectedRows(0).Index
                If Index = 0 Then
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = False
                ElseIf Index = DataGridView1.RowCount - 1 Then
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
            ButMin.Enabled = True
            If DataGridView1.SelectedRows(0).Cells("How_DeleteYn").Value Then
                ButEdit.Enabled = True
            Else
                ButEdit.Enabled = False
            End If
        Else
            ButEdit.Enabled = False
            ButMin.Enabled = False
        End If

    End Sub

    Private Sub ButUpListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpListBox.Click
        ' Rows(j - 1) in the loop below needs the selected row to have a row above it, which this
        ' index check guarantees.
        If DataGridView1.SelectedRows.Count <> 0 AndAlso DataGridView1.SelectedRows(0).Index <> 0 Then '有資料, 第一筆不能上移
            Dim SelectId As String = DataGridView1.SelectedRows(0).Cells("How_Id").Value

            '更新順序
            Dim MyCreateArray(DataGridView1.Rows.Count - 1) As String
            Dim IsSwitch As Boolean = False

            ' Walks upward and swaps the selected id with the one above it. Example: rows A,B,C
            ' with C selected. At j=2, C matches, so slot 2 gets B and IsSwitch is set. At j=1 the
            ' slot gets C. At j=0 it gets A. The result is A,C,B.
            For j As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                If IsSwitch = True Then
                    MyCreateArray(j) = SelectId
                    IsSwitch = False
                Else
                    If DataGridView1.Rows(j).Cells("How_Id").Value = SelectId Then
                        IsSwitch = True
                        MyCreateArray(j) = DataGridView1.Rows(j - 1).Cells("How_Id").Value
                    Else
                        MyCreateArray(j) = DataGridView1.Rows(j).Cells("How_Id").Value
                    End If
                End If
            Next

            'save to database
            Dim cmd As New OleDb.OleDbCommand("Update HW Set How_Sort=@Order where How_Id=@How_Id", strConn)
            cmd.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))
            cmd.Parameters.Add(New OleDb.OleDbParameter("@How_Id", OleDb.OleDbType.Char))
            Try
                strConn.Open()
                ' Every row gets a new How_Sort equal to its array index, not just the two swapped
                ' rows. The sort values end up as 0 to n-1 with no gaps, even if they had gaps
                ' before.
                For i As Integer = 0 To MyCreateArray.Length - 1
                    cmd.Parameters("@Order").Value = i
                    cmd.Parameters("@How_Id").Value = MyCreateArray(i)
                    cmd.ExecuteNonQuery()
                Next i
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "PT_BULBC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                ' Exit Sub still runs the Finally block, but it skips the grid move below. The
                ' grid therefore keeps its old order after a failed update.
                Exit Sub
            Finally
                strConn.Close()
                cmd.Dispose()
                ' GetPaymentType is in Finally, so it also runs after a failed update. The grid
                ' row below is moved only when the update succeeded.
                Call GetPaymentType()
            End Try

            '更新表單中次序
            Dim NewIndex As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) - 1
            Dim SelRow As DataGridViewRow = DataGridView1.SelectedRows(0)
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            DataGridView1.Rows.Insert(NewIndex, SelRow)
            DataGridView1.ClearSelection()
            ' Reselecting the moved row keeps it selected, so repeated clicks keep moving the same
            ' item.
            DataGridView1.Rows(NewIndex).Selected = True
            Call CheckButton()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If


    End Sub

    Private Sub ButDownListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownListBox.Click
        ' Mirror of the up handler. Rows(j + 1) below needs the selected row not to be the last
        ' one.
        If DataGridView1.SelectedRows.Count <> 0 AndAlso DataGridView1.SelectedRows(0).Index <> DataGridView1.Rows.Count - 1 Then '有資料, 最後一筆不能下移
            Dim SelectId As String = DataGridView1.SelectedRows(0).Cells("How_Id").Value

            '更新順序
            Dim MyCreateArray(DataGridView1.Rows.Count - 1) As String
            Dim IsSwitch As Boolean = False

            ' Walks downward and swaps the selected id with the one below it. Example: rows A,B,C
            ' with A selected. At j=0, A matches, so slot 0 gets B. At j=1 the slot gets A. At j=2
            ' it gets C. The result is B,A,C.
            For j As Integer = 0 To DataGridView1.Rows.Count - 1
                If IsSwitch = True Then
                    MyCreateArray(j) = SelectId
                    IsSwitch = False
                Else
                    If DataGridView1.Rows(j).Cells("How_Id").Value = SelectId Then
                        IsSwitch = True
                        MyCreateArray(j) = DataGridView1.Rows(j + 1).Cells("How_Id").Value
                    Else
                        MyCreateArray(j) = DataGridView1.Rows(j).Cells("How_Id").Value
                    End If
                End If
            Next

            'save to database
            Dim cmd As New OleDb.OleDbCommand("Update HW Set How_Sort=@Order where How_Id=@How_Id", strConn)
            cmd.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))
            cmd.Parameters.Add(New OleDb.OleDbParameter("@How_Id", OleDb.OleDbType.Char))
            Try
                strConn.Open()
                For i As Integer = 0 To MyCreateArray.Length - 1
                    cmd.Parameters("@Order").Value = i
                    cmd.Parameters("@How_Id").Value = MyCreateArray(i)
                    cmd.ExecuteNonQuery()
                Next i
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "PT_BDLBC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Exit Sub
            Finally
                strConn.Close()
                cmd.Dispose()
                Call GetPaymentType()
            End Try

            '更新表單中次序
            Dim NewIndex As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) + 1
            Dim SelRow As DataGridViewRow = DataGridView1.SelectedRows(0)
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            DataGridView1.Rows.Insert(NewIndex, SelRow)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(NewIndex).Selected = True
            Call CheckButton()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If

    End Sub

    Private Sub ButAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNew.Click
        'Add new payment type
        Add_PaymentType.AreaInt = 0 '決定視窗暫存文字
        Add_PaymentType.UpdateId = ""
        Call Add_PaymentType.FindingDataRow()
        Add_PaymentType.ShowDialog()

        Call FillInDatagrid()
        DataGridView1.ClearSelection()
        ' After the reload, the last row in How_Sort order is selected. The RowCount check avoids
        ' indexing into an empty grid.
        If DataGridView1.RowCount > 0 Then
            DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
        End If

        Call CheckButton()
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        Call EditRow()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Call EditRow()
    End Sub

    ''' <summary>
    ''' Shared by the Edit button and the cell double-click. The dialog is given the selected
    ''' How_Id, and the grid is rebuilt once the dialog closes.
    ''' </summary>
    Private Sub EditRow()
        If DataGridView1.SelectedRows.Count > 0 Then '有資料
            Add_PaymentType.AreaInt = 0 '決定視窗暫存文字
            Add_PaymentType.UpdateId = DataGridView1.SelectedRows(0).Cells("How_Id").Value
            Call Add_PaymentType.FindingDataRow()
            Add_PaymentType.ShowDialog()

            Call FillInDatagrid()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Each selected type is put into one of three groups. Types whose How_DeleteYn is false cannot
    ''' be deleted. Types that are still referenced go into YnMessageNew. The rest are collected in
    ''' HW_IdCloseYn and HW_NameCloseYn.
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMin.Click
        If DataGridView1.SelectedRows.Count > 0 Then '有資料
            Dim HW_IdCloseYn As String = ""
            Dim HW_NameCloseYn As String = ""
            Dim YnMessageNew As String = ""
            Dim YnMessageMaxOK As String = ""
            Dim work As DataView

            '檢查資料
            Dim WorkFindRecP As New DataView(TheDataSet.Tables("RecP"))
            ' DataView.Find searches the Sort column, so both views are sorted on HW_Id before
            ' Find is used. Find returns -1 when there is no match.
            WorkFindRecP.Sort = "HW_Id"

            work = New DataView(TheDataSet.Tables("HR"))
            work.Sort = "HW_Id"

            Dim Find As Integer = -1
            For i As Integer = 0 To DataGridView1.SelectedRows.Count - 1
                If Not DataGridView1.SelectedRows(i).Cells("How_DeleteYn").Value Then
                    YnMessageMaxOK &= DataGridView1.SelectedRows(i).Cells("How_Name").Value & vbCrLf

                Else
                    ' Any row in RecP that has this id marks the type as in use, whatever its HR
                    ' rows say.
                    Find = WorkFindRecP.Find(DataGridView1.SelectedRows(i).Cells("How_Id").Value)
                    If Find > -1 Then
                        YnMessageNew &= DataGridView1.SelectedRows(i).Cells("How_Name").Value & vbCrLf
                    Else
                        ' FindRows returns every HR row for this id, and HR_CloseYN must be set on
                        ' all of them.
                        Find = work.Find(DataGridView1.SelectedRows(i).Cells("How_Id").Value)
                        If Find > -1 Then
                            If Array.TrueForAll(work.FindRows(DataGridView1.SelectedRows(i).Cells("How_Id").Value), Function(r) CBool(r("HR_CloseYN"))) Then
                                ' Ids are joined with ";" and names with vbCrLf in the same order.
                                ' After splitting, position i in MyArrayId and position i in
                                ' MyArrayName refer to the same type.
                                HW_IdCloseYn &= DataGridView1.SelectedRows(i).Cells("How_Id").Value & ";"
                                HW_NameCloseYn &= DataGridView1.SelectedRows(i).Cells("How_Name").Value & vbCrLf
                            Else
                                YnMessageNew &= DataGridView1.SelectedRows(i).Cells("How_Name").Value & vbCrLf
                            End If
                        Else
                            ' A type with no HR rows at all, and not found in RecP, can be
                            ' deleted.
                            HW_IdCloseYn &= DataGridView1.SelectedRows(i).Cells("How_Id").Value & ";"
                            HW_NameCloseYn &= DataGridView1.SelectedRows(i).Cells("How_Name").Value & vbCrLf
                        End If
                    End If
                End If
            Next

            work.Dispose()
            WorkFindRecP.Dispose()

            '處理訊息
            Dim MessageShow As String = ""
            If YnMessageMaxOK <> "" Then
                MessageShow &= My.Resources.MsgBoxGeneral.String37 & vbCrLf & vbCrLf & YnMessageMaxOK & vbCrLf & vbCrLf
            End If
            If YnMessageNew <> "" Then
                MessageShow &= My.Resources.MsgBoxGeneral.String36 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf & vbCrLf & YnMessageNew & vbCrLf & vbCrLf
            End If
            If HW_NameCloseYn <> "" Then
                MessageShow &= My.Resources.MsgBoxGeneral.String57 & vbCrLf & vbCrLf & HW_NameCloseYn & vbCrLf & vbCrLf
            End If

            If MessageShow <> "" Then
                If HW_NameCloseYn <> "" Then
                    ' The OK/Cancel prompt appears only when at least one type can be deleted. If
                    ' nothing can be deleted, the message is only shown with an Exclamation icon.
                    If MsgBox(MessageShow, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                        Dim cmd As New OleDb.OleDbCommand("Delete from HW where How_Id=@How_Id", strConn)
                        cmd.Parameters.Add(New OleDb.OleDbParameter("@How_Id", OleDb.OleDbType.VarChar))
                        ' Runs on the second connection, strConnA. It replaces HW_Id in the
                        ' matching HR rows with the type's name.
                        Dim cmd_close As New OleDb.OleDbCommand("Update HR Set HW_Id = @HW_Name Where HW_Id = @HW_Id", strConnA)
                        cmd_close.Parameters.Add(New OleDb.OleDbParameter("@HW_Name", OleDb.OleDbType.VarChar))
                        cmd_close.Parameters.Add(New OleDb.OleDbParameter("@HW_Id", OleDb.OleDbType.VarChar))
                        Dim MyArrayId() As String = HW_IdCloseYn.Split(";")
                        Dim MyArrayName() As String = HW_NameCloseYn.Split(New String() {vbCrLf}, StringSplitOptions.None)
                        Try
                            strConn.Open()
                            strConnA.Open()
                            ' For each id, the HW row is deleted first and then the HR rows are
                            ' updated. Each statement executes on its own.
                            For i As Integer = 0 To MyArrayId.Length - 1
                                cmd.Parameters("@How_Id").Value = MyArrayId(i)
                                cmd.ExecuteNonQuery()

                                cmd_close.Parameters("@HW_Name").Value = MyArrayName(i)
                                cmd_close.Parameters("@HW_Id").Value = MyArrayId(i)
                                cmd_close.ExecuteNonQuery()
                            Next i
                        Catch ex As Exception
                            ' There is no Exit Sub here, so FillInDatagrid below still runs after
                            ' a failure and shows whatever rows remain.
                            MsgBox(My.Resources.MsgBoxGeneral.String31 & "PT_BMC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        Finally
                            strConn.Close()
                            strConnA.Close()
                            cmd.Dispose()
                            cmd_close.Dispose()
                            Call GetPaymentType()
                        End Try

                        Call FillInDatagrid()
                    End If

                Else
                    MsgBox(MessageShow, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Dispose()
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        Call CheckButton()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call DisplayMCTAweb()

    End Sub

    Private Sub PaymentType_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        '150%
        If e.Graphics.DpiX > 96.0 Then
            If Me.Font.Size >= 7 Then
                ' Runs on every paint when DpiX is above 96, for example 144 at 150% scaling. Only
                ' the form's direct child controls are changed, each to the form's font family at
                ' size 6.5. The size check skips controls that are already at 6.5, so fonts are
                ' not recreated on every repaint.
                For Each obj In Me.Controls
                    If obj.Font.Size <> 6.5 Then obj.Font = New Font(Me.Font.Name, 6.5)
                Next
            End If
        End If

    End Sub
End Class
