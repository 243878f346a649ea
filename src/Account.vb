''' <summary>
''' Lists every account from the in-memory table A in Acc_Sort order and shows each one's opening
''' balance and a balance worked out from RecP entries and transfers in Tran. It lets the user add,
''' edit, reorder, transfer between and delete accounts. Adding, editing and transferring go through
''' modal forms, after which FillInDatagrid rebuilds the grid from TheDataSet. Reordering and
''' deleting run OleDb commands on strConn (and strConnA for HR). CheckButton1 keeps the move, edit
''' and delete buttons in step with the selection and reruns after every selection change or row
''' move.
''' </summary>
Public Class Account

    ''' <summary>
    ''' Both balance columns are typed as Decimal before the grid is filled, so their cells are
    ''' treated as numbers. CheckButton1 must follow FillInDatagrid because it reads the selection
    ''' that FillInDatagrid sets.
    ''' </summary>
    Private Sub Account_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'start to set defautl
        '1. set text
        Me.Text = MDI_Main.SettingsMenu_ManagerAccount.Text
        'setup datagrid
        DataGridView1.Columns("BeginBalance").ValueType = GetType(System.Decimal)
        DataGridView1.Columns("Balance").ValueType = GetType(System.Decimal)
        FillInDatagrid()
        CheckButton1()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch: grid row i matches DV_A row i because the rows are cleared
    ''' first and one row is added per account. Balance is BeginBalance plus the account's RecP
    ''' amounts, minus transfers out, plus transfers in. For example, 100 with RecP amounts 50 and
    ''' -20, a 30 transfer out and a 10 transfer in gives 100+50-20-30+10 = 110. With no accounts
    ''' the grid stays empty and nothing is selected.
    ''' </summary>
    Private Sub FillInDatagrid()
        Dim DV_A As New DataView(TheDataSet.Tables("A")), RecP As DataView, Tran As DataView, i As Integer, j As Integer, curETINamount As Decimal, curBalance As Long
        DV_A.Sort = "Acc_Sort"

        'add account
        DataGridView1.Rows.Clear()
        If DV_A.Count > 0 Then
            curBalance = 0
            For i = 0 To DV_A.Count - 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows.Item(i).Cells("Account_Id").Value = DV_A(i)("Acc_Id").ToString
                DataGridView1.Rows.Item(i).Cells("Account_Number").Value = DV_A(i)("Acc_Number").ToString
                DataGridView1.Rows.Item(i).Cells("Account_Name").Value = DV_A(i)("Acc_Name").ToString
                DataGridView1.Rows.Item(i).Cells("DeleteYn").Value = DV_A(i)("Acc_DeleteYn")
                DataGridView1.Rows.Item(i).Cells("BeginBalance").Value = CDec(DV_A(i)("Acc_Balance"))
                curETINamount = 0
                ' New views are made for each account so every RowFilter starts from the whole
                ' table; the one Tran view is reused, first filtered on the outgoing side and then
                ' on the incoming side.
                RecP = New DataView(TheDataSet.Tables("RecP"))
                Tran = New DataView(TheDataSet.Tables("Tran"))  'From and To Account
                RecP.RowFilter = "Acc_Id='" & DV_A(i)("Acc_Id").ToString & "'"
                If RecP.Count > 0 Then
                    For j = 0 To RecP.Count - 1
                        curETINamount = curETINamount + CDec(RecP(j)("RP_ReceExp"))
                    Next
                End If
                Tran.RowFilter = "Tran_FromAccount='" & DV_A(i)("Acc_Id").ToString & "'"
                If Tran.Count > 0 Then
                    For j = 0 To Tran.Count - 1
                        curETINamount = curETINamount - CDec(Tran(j)("Tran_Amount"))
                    Next
                End If
                Tran.RowFilter = "Tran_ToAccount='" & DV_A(i)("Acc_Id").ToString & "'"
                If Tran.Count > 0 Then
                    For j = 0 To Tran.Count - 1
                        curETINamount = curETINamount + CDec(Tran(j)("Tran_Amount"))
                    Next
                End If

                RecP.Dispose()
                Tran.Dispose()
                DataGridView1.Rows.Item(i).Cells("Balance").Value = CDec(DataGridView1.Rows.Item(i).Cells("BeginBalance").Value) + curETINamount
                'Xyn
                If DV_A(i)("Acc_CloseYn") Then
                    ' A closed account shows an X; open ones get an empty string rather than being
                    ' left without a value.
                    DataGridView1.Rows.Item(i).Cells("CloseYn").Value = "X"
                Else
                    DataGridView1.Rows.Item(i).Cells("CloseYn").Value = ""
                End If
            Next
            ' ClearSelection and setting Selected both raise SelectionChanged, which reruns
            ' CheckButton1.
            DataGridView1.ClearSelection()
            ' curBalance stays 0, so each rebuild selects the first row; ButAdd_Click changes the
            ' selection afterwards.
            DataGridView1.Rows(curBalance).Selected = True
        End If

        DV_A.Dispose()
    End Sub
    ''' <summary>
    ''' Up is disabled on the first row and Down on the last, matching the guards in the move
    ''' handlers; with one row or none both are off. Edit and delete need only some selection,
    ''' wherever it is.
    ''' </summary>
    Private Sub CheckButton1()
        Dim selectRow As Integer
        'check index
        If DataGridView1.RowCount <= 1 Then
            ButDownListBox.Enabled = False
            ButUpListBox.Enabled = False
        Else
            If DataGridView1.SelectedRows.Count > 0 Then
                selectRow = DataGridView1.SelectedRows(0).Index
                If selectRow = 0 Then
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = False
                ElseIf selectRow = DataGridView1.RowCount - 1 Then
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
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        EditAccount()
    End Sub
    ''' <summary>
    ''' Passes the selected account's id to Add_Account before FindingDataRow and ShowDialog, the
    ''' same sequence ButAdd_Click uses with an empty id. The rebuild afterwards moves the selection
    ''' back to the first row.
    ''' </summary>
    Private Sub EditAccount()
        If DataGridView1.SelectedRows.Count > 0 Then
            Add_Account.UpdateId = DataGridView1.SelectedRows(0).Cells("Account_Id").Value
            Add_Account.FindingDataRow()
            Add_Account.ShowDialog()
            FillInDatagrid()
        End If
    End Sub
    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        EditAccount()
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Disposing the form closes it and releases its controls.
        Me.Dispose()
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        CheckButton1()
    End Sub

    Private Sub ButUpListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpListBox.Click
        'check choose or not (enable or disable control)
        If DataGridView1.SelectedRows.Count = 0 OrElse DataGridView1.SelectedRows(0).Index = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            Exit Sub
        End If
        Dim curId As String = CStr(DataGridView1.SelectedRows(0).Cells("Account_Id").Value)
        Dim arrayOrder(DataGridView1.Rows.Count - 1) As String
        Dim found As Boolean = False
        ' Walks from the bottom up building the new id order: at the selected row the id above it
        ' takes that slot, and the next step up receives the selected id. For ids a,b,c with c
        ' selected, i=2 stores b, i=1 stores c and i=0 stores a, giving a,c,b. The guard above
        ' keeps i-1 from reaching -1.
        For i As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
            If found = True Then
                arrayOrder(i) = curId
                found = False
            Else
                If DataGridView1.Rows(i).Cells("Account_Id").Value = curId Then
                    found = True
                    arrayOrder(i) = CStr(DataGridView1.Rows(i - 1).Cells("Account_Id").Value)
                Else
                    arrayOrder(i) = CStr(DataGridView1.Rows(i).Cells("Account_Id").Value)
                End If
            End If
        Next

        'Save Into SQL
        Dim OleDbCommand1 As New OleDb.OleDbCommand("Update A Set Acc_Sort=@Order where Acc_Id=@AccoundId", strConn)
        ' OleDb binds parameters by position, not by name, so they must be added in the order
        ' their placeholders appear in the SQL.
        OleDbCommand1.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))    'if change the type must change in number validate event
        OleDbCommand1.Parameters.Add(New OleDb.OleDbParameter("@AccoundId", OleDb.OleDbType.Char))
        Try
            strConn.Open()
            For i As Integer = 0 To arrayOrder.Length - 1
                ' Acc_Sort is rewritten for every account as its zero-based grid position, so
                ' after a full run the stored values are 0 to n-1 in grid order, whatever gaps or
                ' repeats they had before.
                OleDbCommand1.Parameters("@Order").Value = i
                OleDbCommand1.Parameters("@AccoundId").Value = arrayOrder(i)
                OleDbCommand1.ExecuteNonQuery()
            Next
            GetAccount()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AC_BULBC" & vbNewLine & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            ' Exiting here skips the grid move below, so the grid keeps its old order; Finally
            ' still closes the connection and disposes the command.
            Exit Sub
        Finally
            strConn.Close()
            OleDbCommand1.Dispose()
        End Try

        'move listbox index
        Dim newIndex As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) - 1
        Dim selectedRowToMove As DataGridViewRow = DataGridView1.SelectedRows(0)
        DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
        DataGridView1.Rows.Insert(newIndex, selectedRowToMove)
        DataGridView1.ClearSelection()
        DataGridView1.Rows(newIndex).Selected = True
        CheckButton1()
    End Sub

    Private Sub ButDownListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownListBox.Click
        'check choose or not (enable or disable control)
        If DataGridView1.SelectedRows.Count = 0 OrElse DataGridView1.SelectedRows(0).Index = DataGridView1.Rows.Count - 1 Then
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            Exit Sub
        End If
        Dim curId As String = CStr(DataGridView1.SelectedRows(0).Cells("Account_Id").Value)
        Dim arrayOrder(DataGridView1.Rows.Count - 1) As String
        Dim found As Boolean = False
        ' Mirror of the upward walk, run top down. For ids a,b,c with a selected, index 0 gets b,
        ' index 1 gets a and index 2 keeps c, giving b,a,c. The guard keeps i+1 inside the grid.
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            If found = True Then
                arrayOrder(i) = curId
                found = False
            Else
                If DataGridView1.Rows(i).Cells("Account_Id").Value = curId Then
                    found = True
                    arrayOrder(i) = CStr(DataGridView1.Rows(i + 1).Cells("Account_Id").Value)
                Else
                    arrayOrder(i) = CStr(DataGridView1.Rows(i).Cells("Account_Id").Value)
                End If
            End If
        Next

        'Save Into SQL
        Dim OleDbCommand1 As New OleDb.OleDbCommand("Update A Set Acc_Sort=@Order where Acc_Id=@AccoundId", strConn)
        OleDbCommand1.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))    'if change the type must change in number validate event
        OleDbCommand1.Parameters.Add(New OleDb.OleDbParameter("@AccoundId", OleDb.OleDbType.Char))
        Try
            strConn.Open()
            For i As Integer = 0 To arrayOrder.Length - 1
                OleDbCommand1.Parameters("@Order").Value = i
                OleDbCommand1.Parameters("@AccoundId").Value = arrayOrder(i)
                OleDbCommand1.ExecuteNonQuery()
            Next
            GetAccount()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AC_BDLBC" & vbNewLine & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            ' The error code AC_BDLBC tells this handler's failures apart from the upward move's
            ' AC_BULBC.
            Exit Sub
        Finally
            strConn.Close()
            OleDbCommand1.Dispose()
        End Try

        'move listbox index
        Dim newIndex As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) + 1
        Dim selectedRowToMove As DataGridViewRow = DataGridView1.SelectedRows(0)
        DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
        DataGridView1.Rows.Insert(newIndex, selectedRowToMove)
        DataGridView1.ClearSelection()
        DataGridView1.Rows(newIndex).Selected = True
        CheckButton1()
    End Sub

    ''' <summary>
    ''' Sorts each selected account into one of three groups. The first holds accounts whose
    ''' DeleteYN flag is off (names only, never deleted). The second holds accounts still used by a
    ''' RecP row, a Tran row on either side, or an HR row not yet closed; their names go into
    ''' canCLoseName. The rest have their ids put into canCLoseId and their names into canDeleteId,
    ''' and only these are deleted once the user confirms.
    ''' </summary>
    Private Sub ButMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMin.Click
        Dim TranF As DataView, TranT As DataView, RecP As DataView, HR As DataView, i As Integer, j As Integer
        Dim errorText As String
        Dim canDeleteId As String = ""
        Dim canCLoseId As String = ""
        Dim canCLoseName As String = ""
        Dim canDeleteName As String = ""
        If DataGridView1.SelectedRows.Count > 0 Then
            ' DataView.Find searches on the Sort column, so each view is sorted on the account
            ' column it is searched by; Find returns -1 when no row matches.
            RecP = New DataView(TheDataSet.Tables("RecP"))
            RecP.Sort = "Acc_Id"
            TranF = New DataView(TheDataSet.Tables("Tran"))
            TranF.Sort = "Tran_FromAccount"
            TranT = New DataView(TheDataSet.Tables("Tran"))
            TranT.Sort = "Tran_ToAccount"
            HR = New DataView(TheDataSet.Tables("HR"))
            HR.Sort = "Acc_Id"
            j = -1
            For i = 0 To DataGridView1.SelectedRows.Count - 1
                If Not (DataGridView1.SelectedRows(i).Cells("DeleteYN").Value) Then
                    canDeleteName = canDeleteName & DataGridView1.SelectedRows(i).Cells("Account_Name").Value & vbNewLine
                Else
                    j = RecP.Find(DataGridView1.SelectedRows(i).Cells("Account_Id").Value)
                    If j > -1 Then
                        canCLoseName = canCLoseName & DataGridView1.SelectedRows(i).Cells("Account_Name").Value & vbNewLine
                    Else
                        j = TranF.Find(DataGridView1.SelectedRows(i).Cells("Account_Id").Value)
                        If j > -1 Then
                            canCLoseName = canCLoseName & DataGridView1.SelectedRows(i).Cells("Account_Name").Value & vbNewLine
                        Else
                            j = TranT.Find(DataGridView1.SelectedRows(i).Cells("Account_Id").Value)
                            If j > -1 Then
                                canCLoseName = canCLoseName & DataGridView1.SelectedRows(i).Cells("Account_Name").Value & vbNewLine
                            Else
                                'I need to check HR too
                                'for Salary
                                j = HR.Find(DataGridView1.SelectedRows(i).Cells("Account_Id").Value)    'return index of DataView
                                If j > -1 Then
                                    ' Find has already shown that at least one HR row exists, so
                                    ' TrueForAll is never run on an empty array; an account whose
                                    ' HR rows are all closed still counts as deletable.
                                    If Array.TrueForAll(HR.FindRows(DataGridView1.SelectedRows(i).Cells("Account_Id").Value), Function(r) CBool(r("HR_CloseYN"))) Then
                                        ' Ids end with ';' and names with a newline, so both lists
                                        ' keep one entry per deletable account in the same order.
                                        canCLoseId = canCLoseId & DataGridView1.SelectedRows(i).Cells("Account_Id").Value & ";"
                                        canDeleteId = canDeleteId & DataGridView1.SelectedRows(i).Cells("Account_Name").Value & vbNewLine
                                    Else
                                        canCLoseName = canCLoseName & DataGridView1.SelectedRows(i).Cells("Account_Name").Value & vbNewLine
                                    End If
                                Else
                                    canCLoseId = canCLoseId & DataGridView1.SelectedRows(i).Cells("Account_Id").Value & ";"
                                    canDeleteId = canDeleteId & DataGridView1.SelectedRows(i).Cells("Account_Name").Value & vbNewLine
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            HR.Dispose()
            TranT.Dispose()
            TranF.Dispose()
            RecP.Dispose()
        End If

        ' Sections are appended in a fixed order: not deletable, still in use, then to be deleted.
        ' When the last section is present the message asks OK/Cancel; otherwise it only reports
        ' why nothing can be deleted.
        errorText = ""
        If canDeleteName <> "" Then
            errorText = errorText & My.Resources.MsgBoxGeneral.String37 & vbNewLine & vbNewLine & canDeleteName & vbNewLine & vbNewLine
        End If
        If canCLoseName <> "" Then
            errorText = errorText & My.Resources.MsgBoxGeneral.String36 & vbNewLine & My.Resources.MsgBoxGeneral.String79 & vbNewLine & vbNewLine & canCLoseName & vbNewLine & vbNewLine
        End If
        If canDeleteId <> "" Then
            errorText = errorText & My.Resources.MsgBoxGeneral.String57 & vbNewLine & vbNewLine & canDeleteId & vbNewLine & vbNewLine
        End If
        If errorText <> "" Then
            If canDeleteId <> "" Then
                If MsgBox(errorText, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                    Dim sqlCommand1 As New OleDb.OleDbCommand("delete from A Where Acc_Id=@Acc_Id", strConn)
                    sqlCommand1.Parameters.Add(New OleDb.OleDbParameter("@Acc_Id", OleDb.OleDbType.VarChar))
                    'We need to set account on Defult Heater to "" when delete account can't do because it is link to Historical Heater(Only)
                    Dim sqlCommand2 As New OleDb.OleDbCommand("Update HW Set How_DefaultAccount='' where How_DefaultAccount = @Acc_Id", strConn)
                    sqlCommand2.Parameters.Add(New OleDb.OleDbParameter("@Acc_Id", OleDb.OleDbType.VarChar))
                    'We need to change Salary account to @Acc_Name value because we delete account
                    Dim sqlCommand3 As New OleDb.OleDbCommand("Update HR Set Acc_Id=@Acc_Name Where Acc_Id=@Acc_Id", strConnA)
                    sqlCommand3.Parameters.Add(New OleDb.OleDbParameter("@Acc_Name", OleDb.OleDbType.VarChar))
                    sqlCommand3.Parameters.Add(New OleDb.OleDbParameter("@Acc_Id", OleDb.OleDbType.VarChar))
                    ' Each list ends with its separator, so splitting leaves one empty last
                    ' element in both. For example, 'A1;A2;' and 'N1', newline, 'N2', newline each
                    ' split into three elements. Index i pairs each id with its own name, and the
                    ' last pass runs with both values empty.
                    Dim earray As String() = canCLoseId.Split(";")
                    Dim varray As String() = Split(canDeleteId, vbNewLine)
                    Try
                        strConn.Open()
                        ' HR is updated through strConnA, a second connection, so both are opened
                        ' before the loop and both are closed in Finally.
                        strConnA.Open()
                        For i = 0 To earray.Length - 1
                            ' For each id the account row is deleted, any HW default pointing to
                            ' it is cleared, and HR rows that referenced it get the account's name
                            ' stored in Acc_Id instead.
                            sqlCommand1.Parameters("@Acc_Id").Value = earray(i)
                            sqlCommand1.ExecuteNonQuery()
                            sqlCommand2.Parameters("@Acc_Id").Value = earray(i)
                            sqlCommand2.ExecuteNonQuery()
                            sqlCommand3.Parameters("@Acc_Name").Value = varray(i)
                            sqlCommand3.Parameters("@Acc_Id").Value = earray(i)
                            sqlCommand3.ExecuteNonQuery()
                        Next
                    Catch ex As Exception
                        ' A failure stops the loop at the current id and shows code AC_BMC; there
                        ' is no Exit Sub, so Finally reloads and the grid is rebuilt afterwards
                        ' either way.
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "AC_BMC" & vbNewLine & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")

                    Finally
                        strConn.Close()
                        strConnA.Close()
                        sqlCommand1.Dispose()
                        sqlCommand2.Dispose()
                        sqlCommand3.Dispose()
                        GetAccount()
                    End Try
                    FillInDatagrid()
                End If
                ' CheckforReload runs whether the user chose OK or Cancel, but only when deletable
                ' accounts were offered.
                MDI_Main.CheckforReload()
            Else
                MsgBox(errorText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            End If
        Else
            ' Reached only when nothing is selected, since every selected row adds its name to one
            ' of the three lists.
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' An empty UpdateId opens Add_Account for a new account; after the rebuild the last row is
    ''' selected in place of the first row that FillInDatagrid chose.
    ''' </summary>
    Private Sub ButAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAdd.Click
        Add_Account.UpdateId = ""
        Add_Account.FindingDataRow()
        Add_Account.ShowDialog()
        FillInDatagrid()
        DataGridView1.ClearSelection()
        If DataGridView1.RowCount > 0 Then
            DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
        End If
        CheckButton1()
    End Sub

    ''' <summary>
    ''' Transfers change Tran, so the grid is rebuilt afterwards to recompute balances.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        AccountTransfer.UpdateId = ""
        AccountTransfer.ShowDialog()
        FillInDatagrid()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub
    Private Sub Account_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Only the child controls get the 6.5 pt font while Me.Font is left as is, so on a
        ' high-DPI screen this runs on every paint; a control that has the font keeps it.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7.0 Then
            ' Me.Controls holds only direct children, so controls inside containers are not
            ' changed here; each child is used late-bound as Object through its Font property.
            For Each ctrl As Object In Me.Controls
                If ctrl.Font.Size <> 6.5 Then ctrl.Font = New Font(Me.Font.Name, 6.5)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Columns are picked by position, so reordering columns in the designer changes which ones
    ''' pass through CheckNegative. Setting e.Value changes only the displayed text and leaves the
    ''' Decimal cell value that the Balance sum reads.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        If e.ColumnIndex = 2 OrElse e.ColumnIndex = 3 Then
            e.Value = CheckNegative(e.Value)
        End If
    End Sub

End Class
