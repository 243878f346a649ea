' Lists tax records from the shared data set in a grid, showing each tax's current percentage
' taken from the TaxDate table, and lets the user add, edit or delete taxes. Add and Edit both set
' Add_Tax.UpdateId, call FindingDataRow and then show the dialog, in that order. Afterwards they
' look the tax up again in the Tax table to refresh, add or drop the matching grid row. Delete
' sorts the selected rows into three groups: not deletable, still referenced by RecD or PP, or
' free. Only the free rows are removed from the database through strConn, after which getTax runs.
' CheckButton sets the Edit and Delete buttons from the current selection after load and after an
' add.
Option Strict Off
Public Class Tax

    Private Sub Tax_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The caption is copied from the MDI_Main menu item, so the window title always matches
        ' the menu entry that opened it.
        Me.Text = MDI_Main.EditMenu_Tax.Text

        ' The grid is rebuilt from scratch, so grid row i lines up with view row i in the loop
        ' below.
        DataGridView1.Rows.Clear()
        Dim TaxDV As New DataView(TheDataSet.Tables("Tax"))
        Dim TaxDateDV As DataView
        If TaxDV.Count > 0 Then
            Dim i As Integer
            For i = 0 To TaxDV.Count - 1
                DataGridView1.Rows.Add()

                DataGridView1.Rows(i).Cells("Tax_Id").Value = TaxDV(i)("Tax_Id").ToString
                DataGridView1.Rows(i).Cells("Tax_Name").Value = TaxDV(i)("Tax_Name").ToString
                ' The raw value is stored here, not its text, because the delete handler applies
                ' Not to this cell directly.
                DataGridView1.Rows(i).Cells("DeleteYN").Value = TaxDV(i)("Tax_DeleteYN")
                DataGridView1.Rows(i).Cells("Tax_CloseYN").Value = TaxDV(i)("Tax_CloseYN").ToString
                ' Two columns are written: Tax_CloseYN keeps the flag as text, and CloseYN shows
                ' "X" for a closed tax and a blank otherwise.
                If CBool(TaxDV(i)("Tax_CloseYN")) = True Then
                    DataGridView1.Rows(i).Cells("CloseYN").Value = "X"
                Else
                    DataGridView1.Rows(i).Cells("CloseYN").Value = ""
                End If

                TaxDateDV = New DataView(TheDataSet.Tables("TaxDate"))
                ' A fresh view is made for each tax and filtered on its Id as a quoted string
                ' literal.
                TaxDateDV.RowFilter = "Tax_Id='" & TaxDV(i)("Tax_Id").ToString & "'"
                ' Sorting ascending on NoId puts the highest NoId last, and that last row is read
                ' as the current rate.
                TaxDateDV.Sort = "NoId"
                If TaxDateDV.Count > 0 Then
                    ' The rate is stored as a fraction and shown as a percentage, so a stored 0.15
                    ' displays as 15.
                    DataGridView1.Rows(i).Cells("Tax_Persen").Value = CType(TaxDateDV(TaxDateDV.Count - 1)("Tax_Persen"), Decimal) * 100
                Else
                    ' A tax with no TaxDate rows shows a rate of 0.
                    DataGridView1.Rows(i).Cells("Tax_Persen").Value = 0D
                End If
                TaxDateDV.Dispose()
            Next
        End If

        TaxDV.Dispose()

        CheckButton()

    End Sub

    Private Sub CheckButton()

        ' With no row selected, both Edit and Delete are disabled.
        If DataGridView1.SelectedRows.Count > 0 Then
            ButEdit.Enabled = True
            ButMin.Enabled = True
        Else
            ButEdit.Enabled = False
            ButMin.Enabled = False
        End If

    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick

        EditRow()

    End Sub

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click

        Me.Dispose()

    End Sub

    Private Sub ButAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButAddNew.Click

        ' An empty UpdateId is passed before FindingDataRow. Afterwards UpdateId is read back as
        ' the Id to look up, and if Find returns -1 the grid is left unchanged.
        Add_Tax.UpdateId = ""
        Add_Tax.FindingDataRow()
        Add_Tax.ShowDialog()

        Dim TempDV As New DataView(TheDataSet.Tables("Tax"))
        ' DataView.Find needs Sort set on the key column. Its result is an index into this sorted
        ' view, which is why the values are read from TempDV(index).
        TempDV.Sort = "Tax_Id"
        Dim index As Integer
        index = TempDV.Find(Add_Tax.UpdateId)
        If index > -1 Then
            Dim TaxDateDV As DataView

            DataGridView1.Rows.Add()
            With DataGridView1.Rows(DataGridView1.RowCount - 1)
                .Cells("Tax_Id").Value = TempDV(index)("Tax_Id").ToString
                .Cells("Tax_Name").Value = TempDV(index)("Tax_Name").ToString
                .Cells("DeleteYN").Value = TempDV(index)("Tax_DeleteYN")
                .Cells("Tax_CloseYN").Value = TempDV(index)("Tax_CloseYN").ToString
                If CBool(TempDV(index)("Tax_CloseYN")) = True Then
                    .Cells("CloseYN").Value = "X"
                Else
                    .Cells("CloseYN").Value = ""
                End If

                TaxDateDV = New DataView(TheDataSet.Tables("TaxDate"))
                TaxDateDV.RowFilter = "Tax_Id='" & TempDV(index)("Tax_Id").ToString & "'"
                TaxDateDV.Sort = "NoId"
                If TaxDateDV.Count > 0 Then
                    .Cells("Tax_Persen").Value = CType(TaxDateDV(TaxDateDV.Count - 1)("Tax_Persen"), Decimal) * 100
                Else
                    .Cells("Tax_Persen").Value = 0D
                End If
                TaxDateDV.Dispose()
            End With
        End If

        TempDV.Dispose()

        ' Selection moves to the last grid row. That is the new row when one was added; otherwise
        ' it is simply the last existing row.
        DataGridView1.ClearSelection()
        If DataGridView1.RowCount > 0 Then
            DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
        End If

        CheckButton()

    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click

        EditRow()

    End Sub

    Private Sub EditRow()

        If DataGridView1.SelectedRows.Count > 0 Then
            ' Only the first selected row is edited, even when several are selected.
            Add_Tax.UpdateId = CType(DataGridView1.SelectedRows(0).Cells("Tax_Id").Value, String)
            Add_Tax.FindingDataRow()
            Add_Tax.ShowDialog()

            Dim TempDV As New DataView(TheDataSet.Tables("Tax"))
            TempDV.Sort = "Tax_Id"
            Dim index As Integer
            ' The lookup uses the Id still held in the grid. A result of -1 means the tax is no
            ' longer in the Tax table, so its grid row is removed.
            index = TempDV.Find(DataGridView1.SelectedRows(0).Cells("Tax_Id").Value)
            If index = -1 Then
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
            Else
                Dim TaxDateDV As DataView

                ' Tax_Id is not rewritten because it is the key that was just used for the lookup.
                With DataGridView1.SelectedRows(0)
                    .Cells("Tax_Name").Value = TempDV(index)("Tax_Name").ToString
                    .Cells("DeleteYN").Value = TempDV(index)("Tax_DeleteYN")
                    .Cells("Tax_CloseYN").Value = TempDV(index)("Tax_CloseYN").ToString
                    If CBool(TempDV(index)("Tax_CloseYN")) = True Then
                        .Cells("CloseYN").Value = "X"
                    Else
                        .Cells("CloseYN").Value = ""
                    End If

                    TaxDateDV = New DataView(TheDataSet.Tables("TaxDate"))
                    TaxDateDV.RowFilter = "Tax_Id='" & TempDV(index)("Tax_Id").ToString & "'"
                    TaxDateDV.Sort = "NoId"
                    If TaxDateDV.Count > 0 Then
                        .Cells("Tax_Persen").Value = CType(TaxDateDV(TaxDateDV.Count - 1)("Tax_Persen"), Decimal) * 100
                    Else
                        .Cells("Tax_Persen").Value = 0D
                    End If
                    TaxDateDV.Dispose()

                End With
            End If

            TempDV.Dispose()

        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If

    End Sub

    Private Sub ButDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButMin.Click

        ' Every selected row falls into exactly one list: TaxIdSelected, StrUsed, or StrCReady
        ' together with TaxId.
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim TaxId As String = ""
            Dim StrUsed As String = ""
            Dim StrCReady As String = ""

            Dim TaxIdSelected As String = ""

            Dim RecDDV As New DataView(TheDataSet.Tables("RecD"))
            Dim PPDV As New DataView(TheDataSet.Tables("PP"))

            Dim i As Integer

            For i = 0 To DataGridView1.SelectedRows.Count - 1

                ' A DeleteYN value of False marks the tax as not deletable. Option Strict Off lets
                ' Not work on the untyped cell value.
                If Not DataGridView1.SelectedRows(i).Cells("DeleteYN").Value Then
                    TaxIdSelected = TaxIdSelected & DataGridView1.SelectedRows(i).Cells("Tax_Name").Value & vbCrLf
                Else

                    ' A tax referenced in RecD counts as used without checking PP; otherwise a
                    ' reference in PP also marks it as used.
                    RecDDV.RowFilter = "Tax_Id='" & DataGridView1.SelectedRows(i).Cells("Tax_Id").Value & "'"

                    If RecDDV.Count > 0 Then
                        StrUsed = StrUsed & DataGridView1.SelectedRows(i).Cells("Tax_Name").Value & vbCrLf
                    Else
                        PPDV.RowFilter = "Tax_Id='" & DataGridView1.SelectedRows(i).Cells("Tax_Id").Value & "'"
                        If PPDV.Count > 0 Then
                            StrUsed = StrUsed & DataGridView1.SelectedRows(i).Cells("Tax_Name").Value & vbCrLf
                        Else
                            StrCReady = StrCReady & DataGridView1.SelectedRows(i).Cells("Tax_Name").Value & vbCrLf
                            ' Ids build up ";"-terminated, for example "T1;T2;". Both the delete
                            ' loop and the grid removal below read this string.
                            TaxId = TaxId & DataGridView1.SelectedRows(i).Cells("Tax_Id").Value & ";"
                        End If
                    End If
                End If

            Next

            RecDDV.Dispose()
            PPDV.Dispose()

            Dim strmassage As String = ""
            ' The message is assembled in a fixed order: not deletable, in use, then ready to
            ' delete. Each section is added only if its list is non-empty.
            If Not TaxIdSelected = "" Then
                strmassage = strmassage & My.Resources.MsgBoxGeneral.String37 & vbCrLf & vbCrLf & TaxIdSelected & vbCrLf & vbCrLf
            End If
            If Not StrUsed = "" Then
                strmassage = strmassage & My.Resources.MsgBoxGeneral.String36 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf & vbCrLf & StrUsed & vbCrLf & vbCrLf
            End If
            If Not StrCReady = "" Then
                strmassage = strmassage & My.Resources.MsgBoxGeneral.String57 & vbCrLf & vbCrLf & StrCReady & vbCrLf & vbCrLf
            End If
            If Not strmassage = "" Then
                ' The user is asked to confirm only when something can actually be deleted.
                ' Otherwise only a warning is shown.
                If Not StrCReady = "" Then
                    If MsgBox(strmassage, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                        Dim result As Integer
                        ' One command and one parameter are reused for every Id, with only the
                        ' parameter value changing on each pass. OleDb binds parameters by
                        ' position, not by name.
                        Dim delCmd As New OleDb.OleDbCommand("Delete from Tax where Tax_Id=@Tax_Id", strConn)
                        Dim Paraid1 As OleDb.OleDbParameter
                        Paraid1 = New OleDb.OleDbParameter("@Tax_Id", OleDb.OleDbType.VarChar)
                        delCmd.Parameters.Add(Paraid1)
                        Dim Sp_Did() As String
                        Sp_Did = TaxId.Split(";")
                        Dim Sp_Dname() As String
                        Sp_Dname = StrCReady.Split(vbCrLf)
                        Try
                            ' The connection is opened once for all deletes. An exception stops
                            ' the remaining deletes and shows the error with the tag TA_DL. The
                            ' Finally block closes the connection and calls getTax whether or not
                            ' an error occurred.
                            strConn.Open()
                            For result = 0 To Sp_Did.Length - 1
                                delCmd.Parameters("@Tax_Id").Value = Sp_Did(result)
                                delCmd.ExecuteNonQuery()
                            Next
                        Catch ex As Exception
                            MsgBox(My.Resources.MsgBoxGeneral.String31 & "TA_DL" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        Finally
                            strConn.Close()
                            delCmd.Dispose()
                            getTax()
                        End Try
                        Dim j As Integer
                        ' The selected rows are taken first: on Mono, removing a row leaves only
                        ' the current row selected.
                        Dim Chosen() As DataGridViewRow = DataGridView1.SelectedRows.Cast(Of DataGridViewRow)().ToArray()
                        ' The loop runs backwards over the snapshot and removes each row whose Id
                        ' appears in the TaxId string.
                        For j = Chosen.Length - 1 To 0 Step -1
                            If TaxId.IndexOf(Chosen(j).Cells("Tax_Id").Value) > -1 Then
                                DataGridView1.Rows.Remove(Chosen(j))
                            End If
                        Next
                    End If
                Else
                    ' When no selected tax can be deleted, the combined message is shown as a
                    ' warning with no delete step.
                    MsgBox(strmassage, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                End If
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Tax_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Above 96 DPI, every control switches to 6.5 pt. Me.Font itself is not changed, so this
        ' runs again on every repaint and sets only a font that is missing.
        If e.Graphics.DpiX > 96 Then
            ' The check uses the form's own font size. The cast-free .Font access on an Object
            ' relies on late binding under Option Strict Off, and only the form's direct child
            ' controls are changed.
            If Me.Font.Size >= 7 Then
                For Each ctl As Object In Me.Controls
                    If ctl.Font.Size <> 6.5 Then ctl.Font = New Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub

End Class
