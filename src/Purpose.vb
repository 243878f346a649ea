' Lists the records of the shared "PP" table in a grid, ordered by PP_Sort, showing each record's
' tax name looked up by Tax_Id in the shared "Tax" table. The user can move the selected record up
' or down, add or edit a record through the Add_Purpos dialog, or delete records. Moving a record
' writes a fresh PP_Sort value to the database for every listed record. Moves and deletes then
' call GetPurpose and update the grid in place instead of reloading it. The add and edit paths
' read the record back from TheDataSet after the dialog closes. CheckButton runs after load, after
' each change and on every selection change, so that only actions valid for the current selection
' are enabled.
Imports System.Data.OleDb


Public Class Purpose

    Private Sub Purpose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.EditMenu_ReceiveItem.Text
        Dim TmDataView As New DataView(TheDataSet.Tables("PP"))
        TmDataView.Sort = "PP_Sort"
        DataGridView1.Rows.Clear()
        If TmDataView.Count > 0 Then
            Dim TmpTaxRow As Integer = -1
            Dim TmpTotal As Decimal
            Dim TmpSubTotal As Decimal
            Dim TmDataView3 As New DataView(TheDataSet.Tables("Tax"))
            TmDataView3.Sort = "Tax_Id"
            For I As Integer = 0 To TmDataView.Count - 1
                TmpTotal = 0
                TmpSubTotal = 0
                DataGridView1.Rows.Add()
                With DataGridView1.Rows(I)
                    .Cells("PP_Id").Value = TmDataView(I)("PP_Id").ToString
                    .Cells("PP_Name").Value = TmDataView(I)("PP_Name").ToString
                    ' Find on a view sorted by Tax_Id returns the matching row index or -1. On -1
                    ' the first Tax row in Tax_Id order is shown, so a record with an unknown tax
                    ' still gets a name.
                    TmpTaxRow = TmDataView3.Find(TmDataView(I)("Tax_Id").ToString)
                    If TmpTaxRow = -1 Then
                        TmpTaxRow = 0
                    End If
                    .Cells("Tax_Name").Value = TmDataView3(TmpTaxRow)("Tax_Name").ToString
                    .Cells("PP_Note").Value = TmDataView(I)("PP_Note").ToString
                    ' The raw value is kept rather than its text because the delete handler tests
                    ' this cell as a Boolean.
                    .Cells("PP_DeleteYn").Value = TmDataView(I)("PP_DeleteYn")
                End With
            Next
            ' With nothing selected, CheckButton disables editing, deleting and both move buttons
            ' until the user picks a row.
            DataGridView1.ClearSelection()
            TmDataView3.Dispose()
        End If
        TmDataView.Dispose()
        CheckButton()
    End Sub
    ''' <summary>
    ''' Only the first selected row decides the move buttons. Up is off at index 0 and Down is off
    ''' at the last index, and both are off with one row or none. For example, with 3 rows and index
    ''' 2 selected, Down is off and Up is on.
    ''' </summary>
    Private Sub CheckButton()
        If DataGridView1.RowCount <= 1 Then
            ButDownListBox.Enabled = False
            ButUpListBox.Enabled = False
        Else
            If DataGridView1.SelectedRows.Count > 0 Then
                If DataGridView1.SelectedRows(0).Index = 0 Then
                    ButDownListBox.Enabled = True
                    ButUpListBox.Enabled = False
                ElseIf DataGridView1.SelectedRows(0).Index = DataGridView1.RowCount - 1 Then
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

    ''' <summary>
    ''' The new order is built by walking from the last row to the first and swapping the selected
    ''' id with the one above it. For ids A, B, C with C selected: I=2 matches, so Tmp(2)=B; I=1
    ''' gets C; I=0 keeps A, giving A, C, B. The guard on index 0 keeps Rows(I - 1) in range.
    ''' </summary>
    Private Sub ButUpListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpListBox.Click
        If DataGridView1.SelectedRows.Count <> 0 AndAlso DataGridView1.SelectedRows(0).Index <> 0 Then
            Dim TmpC As String = DataGridView1.SelectedRows(0).Cells("PP_Id").Value
            Dim Tmp() As String = New String(DataGridView1.Rows.Count - 1) {}
            Dim Selected As Boolean = False
            For I As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                If Selected = True Then
                    Tmp(I) = TmpC
                    Selected = False
                ElseIf DataGridView1.Rows(I).Cells("PP_Id").Value = TmpC Then
                    Selected = True
                    Tmp(I) = DataGridView1.Rows(I - 1).Cells("PP_Id").Value
                Else
                    Tmp(I) = DataGridView1.Rows(I).Cells("PP_Id").Value
                End If
            Next
            ' Parameters are added in the order their placeholders appear in the SQL text, which
            ' OleDb binds by position.
            Dim SqlCmd As New OleDbCommand("Update PP Set PP_Sort=@Order where PP_Id=@PP_Id", strConn)
            SqlCmd.Parameters.Add(New OleDbParameter("@Order", OleDbType.BigInt))
            SqlCmd.Parameters.Add(New OleDbParameter("@PP_Id", OleDbType.Char))
            Try
                strConn.Open()
                ' Each record's PP_Sort becomes its 0-based position, so every move renumbers the
                ' whole list without gaps.
                For I As Integer = 0 To Tmp.Length - 1
                    SqlCmd.Parameters("@Order").Value = I
                    SqlCmd.Parameters("@PP_Id").Value = Tmp(I)
                    SqlCmd.ExecuteNonQuery()
                Next
            Catch ex As Exception
                ' The code tag after the resource text tells this failure apart from the other
                ' database errors on this form.
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "PP_BULBC" & vbCrLf & ex.Message, vbCritical, "ALVERO RentalGuy Message")
                ' Exit Sub skips the local grid reorder, but the Finally block still closes the
                ' connection, disposes the command and calls GetPurpose.
                Exit Sub
            Finally
                strConn.Close()
                SqlCmd.Dispose()
                GetPurpose()
            End Try

            ' The target index is taken before the row is removed. With the selected row at 2, it
            ' is removed and reinserted at 1, above its former neighbour, and then reselected so
            ' that CheckButton sees the new position.
            Dim TmpRowIndex As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) - 1
            Dim TmpRowToCopy As DataGridViewRow = DataGridView1.SelectedRows(0)
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            DataGridView1.Rows.Insert(TmpRowIndex, TmpRowToCopy)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(TmpRowIndex).Selected = True
            CheckButton()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the move up, walking forward instead. For A, B, C with A selected: I=0 matches, so
    ''' Tmp(0)=B; I=1 gets A; I=2 keeps C, giving B, A, C. The guard on the last index keeps Rows(I
    ''' + 1) in range.
    ''' </summary>
    Private Sub ButDownListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDownListBox.Click
        If DataGridView1.SelectedRows.Count <> 0 AndAlso DataGridView1.SelectedRows(0).Index <> DataGridView1.Rows.Count - 1 Then
            Dim TmpC As String = DataGridView1.SelectedRows(0).Cells("PP_Id").Value
            Dim Tmp() As String = New String(DataGridView1.Rows.Count - 1) {}
            Dim Selected As Boolean = False
            For I As Integer = 0 To DataGridView1.Rows.Count - 1
                If Selected = True Then
                    Tmp(I) = TmpC
                    Selected = False
                ElseIf DataGridView1.Rows(I).Cells("PP_Id").Value = TmpC Then
                    Selected = True
                    Tmp(I) = DataGridView1.Rows(I + 1).Cells("PP_Id").Value
                Else
                    Tmp(I) = DataGridView1.Rows(I).Cells("PP_Id").Value
                End If
            Next
            Dim SqlCmd As New OleDbCommand("Update PP Set PP_Sort=@Order where PP_Id=@PP_Id", strConn)
            SqlCmd.Parameters.Add(New OleDbParameter("@Order", OleDbType.BigInt))
            SqlCmd.Parameters.Add(New OleDbParameter("@PP_Id", OleDbType.Char))
            Try
                strConn.Open()
                For I As Integer = 0 To Tmp.Length - 1
                    SqlCmd.Parameters("@Order").Value = I
                    SqlCmd.Parameters("@PP_Id").Value = Tmp(I)
                    SqlCmd.ExecuteNonQuery()
                Next
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "PP_BDLBC" & vbCrLf & ex.Message, vbCritical, "ALVERO RentalGuy Message")
                Exit Sub
            Finally
                strConn.Close()
                SqlCmd.Dispose()
                GetPurpose()
            End Try

            ' After the row at 0 of A, B, C is removed, inserting it at 1 places it just after B.
            Dim TmpRowIndex As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) + 1
            Dim TmpRowToCopy As DataGridViewRow = DataGridView1.SelectedRows(0)
            DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            DataGridView1.Rows.Insert(TmpRowIndex, TmpRowToCopy)
            DataGridView1.ClearSelection()
            DataGridView1.Rows(TmpRowIndex).Selected = True
            CheckButton()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Dispose()
    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        EditRow()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        EditRow()
    End Sub
    ''' <summary>
    ''' The id is handed over through UpdateId and FindingDataRow is called before the dialog opens.
    ''' Afterwards the record is looked up again by PP_Id in TheDataSet. If it is gone, the grid row
    ''' is removed. Otherwise the row's cells are refreshed, with the same first-tax fallback used
    ''' on load.
    ''' </summary>
    Private Sub EditRow()
        If DataGridView1.SelectedRows.Count > 0 Then
            Add_Purpos.UpdateId = DataGridView1.SelectedRows(0).Cells("PP_Id").Value
            Add_Purpos.FindingDataRow()
            Add_Purpos.ShowDialog()
            Dim TmDataView As New DataView(TheDataSet.Tables("PP"))
            TmDataView.Sort = "PP_Id"
            Dim TmpRow As Integer = TmDataView.Find(DataGridView1.SelectedRows(0).Cells("PP_Id").Value)
            If TmpRow = -1 Then
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            Else
                With DataGridView1.SelectedRows(0)
                    .Cells("PP_Name").Value = TmDataView(TmpRow)("PP_Name").ToString
                    Dim TmDataView3 As New DataView(TheDataSet.Tables("Tax"))
                    TmDataView3.Sort = "Tax_Id"
                    Dim TmpTaxRow As Integer = TmDataView3.Find(TmDataView(TmpRow)("Tax_Id").ToString)
                    If TmpTaxRow = -1 Then
                        TmpTaxRow = 0
                    End If
                    .Cells("Tax_Name").Value = TmDataView3(TmpTaxRow)("Tax_Name").ToString
                    .Cells("PP_Note").Value = TmDataView(TmpRow)("PP_Note").ToString
                    .Cells("PP_DeleteYn").Value = TmDataView(TmpRow)("PP_DeleteYn")
                End With
            End If
            TmDataView.Dispose()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' UpdateId is cleared before the dialog opens and read back after it closes. The grid gains a
    ''' row only when some PP record has that id, and the new row is appended at the bottom whatever
    ''' its PP_Sort value.
    ''' </summary>
    Private Sub ButAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNew.Click
        Add_Purpos.UpdateId = ""
        Add_Purpos.FindingDataRow()
        Add_Purpos.ShowDialog()
        Dim TmDataView As New DataView(TheDataSet.Tables("PP"))
        TmDataView.Sort = "PP_Id"
        Dim TmpRow As Integer = TmDataView.Find(Add_Purpos.UpdateId)
        If TmpRow > -1 Then
            DataGridView1.Rows.Add()
            With DataGridView1.Rows(DataGridView1.RowCount - 1)
                .Cells("PP_Id").Value = TmDataView(TmpRow)("PP_Id").ToString
                .Cells("PP_Name").Value = TmDataView(TmpRow)("PP_Name").ToString
                Dim TmDataView3 As New DataView(TheDataSet.Tables("Tax"))
                TmDataView3.Sort = "Tax_Id"
                Dim TmpTaxRow As Integer = TmDataView3.Find(TmDataView(TmpRow)("Tax_Id").ToString)
                If TmpTaxRow = -1 Then
                    TmpTaxRow = 0
                End If
                .Cells("Tax_Name").Value = TmDataView3(TmpTaxRow)("Tax_Name").ToString
                .Cells("PP_Note").Value = TmDataView(TmpRow)("PP_Note").ToString
                .Cells("PP_DeleteYn").Value = TmDataView(TmpRow)("PP_DeleteYn")
            End With
        End If
        TmDataView.Dispose()
        DataGridView1.ClearSelection()
        ' Selects the last row, which is the new record when one was added, so it can be edited or
        ' moved straight away.
        If DataGridView1.RowCount > 0 Then DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
        CheckButton()
    End Sub

    ''' <summary>
    ''' The selected rows are sorted into three groups. Rows with PP_DeleteYn false cannot be
    ''' deleted, and their names go to StrNoT. Rows still referenced in "RecD" go to StrYesS. The
    ''' rest are candidates: their ids go to StrYes and their names to StrYesNo. A single message
    ''' lists every group. It offers OK/Cancel only when at least one candidate exists and is a
    ''' plain warning otherwise.
    ''' </summary>
    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMin.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim StrYesNo As String = ""
            Dim StrYes As String = ""
            Dim StrYesS As String = ""
            Dim StrNoT As String = ""
            Dim StrNoTS As String = ""
            Dim TmDataView As New DataView(TheDataSet.Tables("RecD"))
            Dim TmI As Integer
            For TmI = 0 To DataGridView1.SelectedRows.Count - 1
                If Not DataGridView1.SelectedRows(TmI).Cells("PP_DeleteYn").Value Then
                    StrNoT = StrNoT & DataGridView1.SelectedRows(TmI).Cells("PP_Name").Value & vbCrLf
                Else
                    ' Any "RecD" row carrying this PP_Id blocks the deletion.
                    TmDataView.RowFilter = "PP_Id='" & DataGridView1.SelectedRows(TmI).Cells("PP_Id").Value & "'"
                    If TmDataView.Count > 0 Then
                        StrYesS = StrYesS & DataGridView1.SelectedRows(TmI).Cells("PP_Name").Value & vbCrLf
                    Else
                        ' Each id is followed by ";", so after the deletes the membership test can
                        ' find any id bounded by separators on both sides.
                        StrYes = StrYes & DataGridView1.SelectedRows(TmI).Cells("PP_Id").Value & ";"
                        StrYesNo = StrYesNo & DataGridView1.SelectedRows(TmI).Cells("PP_Name").Value & vbCrLf
                    End If
                End If
            Next
            TmDataView.Dispose()
            Dim StrMSg As String = ""
            If StrNoT <> "" Then StrMSg = StrMSg & My.Resources.MsgBoxGeneral.String37 & vbCrLf & vbCrLf & StrNoT & vbCrLf & vbCrLf
            If StrYesS <> "" Then StrMSg = StrMSg & My.Resources.MsgBoxGeneral.String36 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf & vbCrLf & StrYesS & vbCrLf & vbCrLf
            If StrYesNo <> "" Then StrMSg = StrMSg & My.Resources.MsgBoxGeneral.String57 & vbCrLf & vbCrLf & StrYesNo & vbCrLf & vbCrLf
            If StrMSg <> "" Then
                If StrYesNo <> "" Then
                    If MsgBox(StrMSg, vbQuestion + vbOKCancel, "ALVERO RentalGuy Message") = vbOK Then
                        Dim SqlCmd As New OleDbCommand("Delete from PP where PP_Id=@PP_Id", strConn)
                        SqlCmd.Parameters.Add(New OleDbParameter("@PP_Id", OleDbType.VarChar))
                        Dim AllId() As String = StrYes.Split(";")
                        Dim Alln() As String = StrYesNo.Split(vbCrLf)
                        ' Deleted becomes True only after every delete command has run without an
                        ' exception. Otherwise no grid rows are removed.
                        Dim Deleted As Boolean = False
                        Try
                            strConn.Open()
                            For I As Integer = 0 To AllId.Length - 1
                                SqlCmd.Parameters("@PP_Id").Value = AllId(I)
                                SqlCmd.ExecuteNonQuery()
                            Next
                            Deleted = True
                        Catch er As Exception
                            MsgBox(My.Resources.MsgBoxGeneral.String31 & "PP_BMC" & vbCrLf & er.Message, vbCritical, "ALVERO RentalGuy Message")
                        Finally
                            strConn.Close()
                            SqlCmd.Dispose()
                            GetPurpose()
                        End Try
                        ' The loop walks backwards because each removal shrinks SelectedRows, and
                        ' walking forward would skip rows. Putting ";" in front gives each id a
                        ' separator on both sides. With StrYes "A1;A2;" the text ";A1;A2;"
                        ' contains ";A2;" but not ";A;", so one id that is part of another never
                        ' matches.
                        For I As Integer = DataGridView1.SelectedRows.Count - 1 To 0 Step -1
                            If Deleted AndAlso (";" & StrYes).IndexOf(";" & DataGridView1.SelectedRows(I).Cells("PP_Id").Value & ";") > -1 Then
                                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(I))
                            End If
                        Next
                        MDI_Main.CheckforReload()
                    End If
                Else
                    MsgBox(StrMSg, vbExclamation, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, vbInformation, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the enabled state of edit, delete and the move buttons matched to the current
    ''' selection.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        CheckButton()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Purpose_Paint(ByVal sender As System.Object, _
           ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' The check uses the form's font, which this loop never changes. So while the DPI is above
        ' 96, every paint checks each control and assigns the 6.5 pt font where it is missing. The
        ' Font property is reached through late binding on Object.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            Dim obj As Object
            For Each obj In Me.Controls
                If obj.Font.Size <> 6.5 Then obj.Font = New Font(Me.Font.Name, 6.5!)
            Next
        End If
    End Sub

End Class
