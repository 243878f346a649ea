' Handles the list grid of a user control: double-click to open a record, right-click selection
' and a context menu, deleting the selected rows, keeping the totals grid under the main grid's
' columns, and exporting or printing. Each handler branches on ActiveFormName, which decides which
' cell of a row holds the record's key. Double-click and delete use the same cell position for
' each list, so a change to a list's column layout must be made in both. Export reads the filter
' controls and both grids as they are shown at that moment.
Option Explicit On
Imports System.IO
Imports System.Linq

Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Works on the first selected row rather than on e.RowIndex. Tree-backed lists pass the key
    ''' cell and a node kind to MDI_Main.FindingTreeNodeByString. Transaction lists set UpdateId on
    ''' a dialog form and open it modally. Lists with no Case here do nothing.
    ''' </summary>
    Private Sub DGV_Up_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Up.CellDoubleClick
        If DGV_Up.SelectedRows.Count > 0 Then
            Select Case ActiveFormName
                Case "AvailableProperty"
                    'e.g  find one of PM_NAME 
                    MDI_Main.FindingTreeNodeByString(DGV_Up.SelectedRows(0).Cells(4).Value, "HouseName")
                ' The key cell differs between open and closed lists of the same kind, for example
                ' column 4 for AvailableProperty and column 3 for HousesClose.
                Case "HousesClose"
                    'e.g  find one of PM_INVD
                    MDI_Main.FindingTreeNodeByString(DGV_Up.SelectedRows(0).Cells(3).Value, "HouseCloseName")
                Case "AvailableTenant"
                    'e.g  find one of  PT_PUN 
                    MDI_Main.FindingTreeNodeByString(DGV_Up.SelectedRows(0).Cells(4).Value, "TenantName")
                Case "TenantClose"
                    'e.g  find one of PT_PID
                    MDI_Main.FindingTreeNodeByString(DGV_Up.SelectedRows(0).Cells(3).Value, "TenantCloseName")
                Case "HouseTenants"
                    'e.g find one of PR_NAME
                    MDI_Main.FindingTreeNodeByString(DGV_Up.SelectedRows(0).Cells(5).Value, "HouseTenantName")
                Case "HouseTenantClose"
                    'e.g  find one of PT_PUN 
                    If DGV_Up.SelectedRows(0).Cells(6).Value = "Closed" Then
                        MDI_Main.FindingTreeNodeByString(DGV_Up.SelectedRows(0).Cells(4).Value, "TenantCloseName")
                    Else
                        MDI_Main.FindingTreeNodeByString(DGV_Up.SelectedRows(0).Cells(4).Value, "TenantName")
                    End If
                Case "ReceiveExpence"
                    'e.g find one of RR_ID in Receive
                    Received.UpdateId = DGV_Up.SelectedRows(0).Cells(8).Value
                    Received.TemplateId = ""
                    Received.ButLast.Enabled = True
                    Received.ButNext.Enabled = True
                    Received.ShowDialog()
                ' Same steps as ReceiveExpence; only the cell holding the id differs, column 6
                ' here against column 8 there.
                Case "PaymentList"
                    'e.g find one of  RR_ID in PMR_ID 
                    Received.UpdateId = DGV_Up.SelectedRows(0).Cells(6).Value
                    Received.TemplateId = ""
                    Received.ButLast.Enabled = True
                    Received.ButNext.Enabled = True
                    Received.ShowDialog()
                Case "AccountTransfer"
                    'e.g find one of  AT_ID 
                    AccountTransfer.UpdateId = DGV_Up.SelectedRows(0).Cells(0).Value
                    AccountTransfer.ShowDialog()
                Case "PropertyInspecion"
                    'e.g find one of  HI_ID 
                    House_Inspection.UpdateId = DGV_Up.SelectedRows(0).Cells(0).Value
                    House_Inspection.ShowDialog()

            End Select

        End If
    End Sub
    ''' <summary>
    ''' Clicks on headers give an index of -1 and are ignored. A right-click on a row that is
    ''' already selected keeps the whole multi-selection, so a delete still applies to every
    ''' selected row.
    ''' </summary>
    Private Sub DGV_Up_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGV_Up.CellMouseClick
        If (e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0) Then

            If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
                If Not DGV_Up.Rows(e.RowIndex).Selected Then
                    ' Walks backwards because each deselection removes an entry from SelectedRows.
                    ' A forward loop would skip rows as the indexes shift.
                    For i = DGV_Up.SelectedRows.Count - 1 To 0 Step -1
                        DGV_Up.SelectedRows(i).Selected = False
                    Next
                End If
                DGV_Up.Rows(e.RowIndex).Selected = True ' Make sure the current row is selected (context menu applies to selected items).
            End If

        End If

    End Sub
    ''' <summary>
    ''' The menu opens only for a right-click below the header row, and only for the listed forms.
    ''' HouseTenants, PaymentList and others get no menu.
    ''' </summary>
    Private Sub DGV_Up_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGV_Up.MouseClick

        If e.Y > DGV_Up.ColumnHeadersHeight AndAlso e.X > 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Select Case ActiveFormName

                    Case "AvailableProperty", "HousesClose", "AvailableTenant", "TenantClose", "ReceiveExpence", "AccountTransfer", "PropertyInspecion"
                        Context.Show(sender, New Point(e.X, e.Y))
                End Select

                ' Any right-click below the header returns here, even on a form with no menu, so
                ' Hide runs only for other clicks or clicks on the header.
                Exit Sub

            End If

        End If
        Context.Hide()
    End Sub

    ''' <summary>
    ''' Collects the key of every selected row, from the same cell double-click uses, and passes the
    ''' whole array to that list's delete routine. LoadForm(True) then reloads the list in every
    ''' case, including lists with no Case here. With nothing selected, only a message is shown.
    ''' </summary>
    Private Sub ContextDeleteMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextDeleteMenuItem.Click
        Dim i As Integer
        If DGV_Up.SelectedRows.Count > 0 Then
            Select Case ActiveFormName
                Case "AvailableProperty"
                    ' The upper bound is Count - 1, so the array has one slot per row. For
                    ' example, 3 selected rows give StrHs(2), indexes 0 to 2.
                    Dim StrHs(DGV_Up.SelectedRows.Count - 1) As String

                    For i = 0 To DGV_Up.SelectedRows.Count - 1
                        StrHs(i) = DGV_Up.SelectedRows(i).Cells(4).Value
                    Next
                    CheckforDeleteHouse(StrHs)
                Case "HousesClose"
                    Dim StrHs(DGV_Up.SelectedRows.Count - 1) As String
                    For i = 0 To DGV_Up.SelectedRows.Count - 1
                        StrHs(i) = DGV_Up.SelectedRows(i).Cells(3).Value
                    Next
                    CheckforDeleteHouse(StrHs)
                Case "AvailableTenant"
                    Dim StrTs(DGV_Up.SelectedRows.Count - 1) As String
                    For i = 0 To DGV_Up.SelectedRows.Count - 1
                        StrTs(i) = DGV_Up.SelectedRows(i).Cells(4).Value
                    Next
                    CheckforDeleteTenant(StrTs)

                Case "TenantClose"
                    Dim StrTs(DGV_Up.SelectedRows.Count - 1) As String
                    For i = 0 To DGV_Up.SelectedRows.Count - 1
                        StrTs(i) = DGV_Up.SelectedRows(i).Cells(3).Value
                    Next
                    CheckforDeleteTenant(StrTs)

                Case "ReceiveExpence"
                    Dim StrRs(DGV_Up.SelectedRows.Count - 1) As String
                    For i = 0 To DGV_Up.SelectedRows.Count - 1
                        StrRs(i) = DGV_Up.SelectedRows(i).Cells(8).Value
                    Next
                    CheckforDeleteReceived(StrRs)

                Case "AccountTransfer"
                    Dim StrTr(DGV_Up.SelectedRows.Count - 1) As String
                    For i = 0 To DGV_Up.SelectedRows.Count - 1
                        StrTr(i) = DGV_Up.SelectedRows(i).Cells(0).Value
                    Next
                    DeleteAccountTransfer(StrTr)

                Case "PropertyInspecion"
                    Dim StrInspecion(DGV_Up.SelectedRows.Count - 1) As String
                    For i = 0 To DGV_Up.SelectedRows.Count - 1
                        StrInspecion(i) = DGV_Up.SelectedRows(i).Cells(0).Value
                    Next

                    DeleteHouseInspection(StrInspecion)
                    ' Inspections also refresh their cells before the general reload.
                    FillinCell_HouseInspection()
            End Select
            LoadForm(True)
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If

    End Sub
    ''' <summary>
    ''' When the chosen entry has an empty Con1Id, the selection moves to the next entry. Setting
    ''' SelectedIndex raises this event again, so a run of empty ids is stepped over one entry at a
    ''' time.
    ''' </summary>
    Private Sub ComboCon1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCon1.SelectedIndexChanged
        If Con1Id(ComboCon1.SelectedIndex) = "" Then
            ComboCon1.SelectedIndex += 1
        End If
    End Sub
    ''' <summary>
    ''' Keeps each totals column as wide as the grid columns above it. Where a totals column spans
    ''' several grid columns, its width is their sum. For example, in ReceiveExpence, columns 1 to 4
    ''' at 80, 100, 60 and 90 give a totals column 1 of 330. Any exception ends the update silently,
    ''' keeping the widths set so far.
    ''' </summary>
    Private Sub DGV_Up_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DGV_Up.ColumnWidthChanged

        If DGV_Total.Rows.Count > 0 Then
            Try
                With DGV_Total

                    Select Case ActiveFormName
                        ' These lists have one totals column per grid column, so widths are copied
                        ' index for index.
                        Case "AvailableProperty", "HousesClose", "AvailableTenant", "TenantClose"
                            Dim A As Integer
                            For A = 0 To DGV_Total.Columns.Count - 1
                                DGV_Total.Columns(A).Width = DGV_Up.Columns(A).Width
                            Next
                        Case "HouseTenants"
                            DGV_Total.Columns(0).Width = DGV_Up.Columns(0).Width
                            DGV_Total.Columns(1).Width = DGV_Up.Columns(1).Width + DGV_Up.Columns(2).Width + DGV_Up.Columns(3).Width
                            DGV_Total.Columns(2).Width = DGV_Up.Columns(4).Width
                        Case "ReceiveExpence"
                            DGV_Total.Columns(0).Width = DGV_Up.Columns(0).Width
                            DGV_Total.Columns(1).Width = DGV_Up.Columns(1).Width + DGV_Up.Columns(2).Width + DGV_Up.Columns(3).Width + DGV_Up.Columns(4).Width
                            DGV_Total.Columns(2).Width = DGV_Up.Columns(5).Width
                            DGV_Total.Columns(3).Width = DGV_Up.Columns(6).Width
                            DGV_Total.Columns(4).Width = DGV_Up.Columns(7).Width
                        Case "PaymentList"
                            DGV_Total.Columns(0).Width = DGV_Up.Columns(0).Width
                            DGV_Total.Columns(1).Width = DGV_Up.Columns(1).Width + DGV_Up.Columns(2).Width
                            DGV_Total.Columns(2).Width = DGV_Up.Columns(3).Width
                            DGV_Total.Columns(3).Width = DGV_Up.Columns(4).Width
                            DGV_Total.Columns(4).Width = DGV_Up.Columns(5).Width

                        Case "AccountTransfer"
                            DGV_Total.Columns(0).Width = DGV_Up.Columns(0).Width
                            DGV_Total.Columns(1).Width = DGV_Up.Columns(1).Width
                            DGV_Total.Columns(2).Width = DGV_Up.Columns(2).Width
                            DGV_Total.Columns(3).Width = DGV_Up.Columns(3).Width + DGV_Up.Columns(4).Width + DGV_Up.Columns(5).Width


                    End Select

                End With
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' The format is picked from the text after the last dot, in lower case. For example,
    ''' "Report.CSV" gives "csv" and a CSV export. Any other extension writes nothing.
    ''' </summary>
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        If ExportFile1.ShowDialog = DialogResult.OK Then


            Dim StrToken As String() = ExportFile1.FileName.Split(".")

            Select Case StrToken(StrToken.Length - 1).ToLower()
                Case "doc"
                    CreateWordFile(ExportFile1.FileName)
                Case "csv"
                    CreateCSVfile(ExportFile1.FileName)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Writes the title, one line per visible filter, a blank line, a header line of visible column
    ''' headers, one line per grid row, and a totals line when the totals grid is shown. Every field
    ''' is followed by a comma, so each line ends with one.
    ''' </summary>
    Private Sub CreateCSVfile(ByVal FileNameStr As String)
        Dim Csv_writer As StreamWriter = Nothing
        Try
            Csv_writer = New StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            Dim Writerresolution As String
            Dim I, j As Integer

            Csv_writer.WriteLine(LblTitle.Text)
            If ComboCon1.Visible = True Then
                Csv_writer.WriteLine(LblCon1.Text & " : " & ComboCon1.Text)
            End If
            If ComboCon2.Visible = True Then
                Csv_writer.WriteLine(LblCon2.Text & " : " & ComboCon2.Text)
            End If
            If DateTimeFrom.Visible = True Then
                Csv_writer.WriteLine(LblPrior.Text & " : " & DateTimeFrom.Text & " ~ " & DateTimeTo.Text)
            End If

            Writerresolution = ""

            Csv_writer.WriteLine("")
            For I = 0 To DGV_Up.ColumnCount - 1
                If DGV_Up.Columns(I).Visible = True Then
                    Writerresolution = Writerresolution & DGV_Up.Columns(I).HeaderText & ","
                End If
            Next
            Csv_writer.WriteLine(Writerresolution)
            For I = 0 To DGV_Up.Rows.Count - 1
                Writerresolution = ""
                For j = 0 To DGV_Up.ColumnCount - 1
                    If DGV_Up.Columns(j).Visible = True Then
                        If DGV_Up.Columns(j).ValueType Is GetType(System.Decimal) Then
                            ' Amounts pass through CheckNegativeWithCurrence, and commas are
                            ' removed from the result so a grouped amount stays in a single field.
                            Writerresolution = Writerresolution & CheckNegativeWithCurrence(DGV_Up.Rows(I).Cells(j).Value).Replace(",", "") & ","
                        ElseIf DGV_Up.Columns(j).ValueType Is GetType(System.DateTime) Then
                            ' Dates use the format stored in the Dateformat field of the first row
                            ' of table "S", so that table must be loaded with at least one row.
                            Writerresolution = Writerresolution & Format(DGV_Up.Rows(I).Cells(j).Value, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString) & ","
                        ElseIf ActiveFormName = "AutoInvoice" AndAlso j = 2 AndAlso DGV_Up.Rows(I).Cells(j).Value <> "----------" Then
                            Writerresolution = Writerresolution & CheckNegativeWithCurrence(CDec(DGV_Up.Rows(I).Cells(j).Value)).Replace(",", "") & ","
                        Else
                            ' Appending an empty string turns the cell value into text before
                            ' CsvField prepares it as a field.
                            Writerresolution &= CsvField(DGV_Up.Rows(I).Cells(j).Value & "") & ","
                        End If
                    End If
                Next
                Csv_writer.WriteLine(Writerresolution)
            Next
            Writerresolution = ""
            If DGV_Total.Visible = True Then

                For j = 0 To DGV_Total.ColumnCount - 1
                    ' Totals come from the Tag of each cell in the first totals row, not from the
                    ' displayed text.
                    Writerresolution = Writerresolution & DGV_Total.Rows(0).Cells(j).Tag.ToString.Replace(",", "") & ","
                Next
                Csv_writer.WriteLine(Writerresolution)

            End If
            ' The writer is closed before the success message and again in Finally, which covers
            ' the failure paths. A second Close on a StreamWriter has no effect.
            Csv_writer.Close()

            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")

        Catch exp As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "DGC_Cr_SCV" & vbCrLf & exp.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If Csv_writer IsNot Nothing Then Csv_writer.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Writes the list as a document: the same title and filter values as the CSV file, then the
    ''' grid and, when shown, its totals row, as they appear on screen.
    ''' </summary>
    Private Sub CreateWordFile(ByVal FileNameStr As String)
        ' ListHTML is passed as a delegate, not as its result, so the markup is built only when
        ' WriteDocFile calls it.
        WriteDocFile(FileNameStr, AddressOf ListHTML, "DGC_Cr_DOC")
    End Sub
    ''' <summary>
    ''' Builds the markup in the same order as the CSV: DocHead, a title heading, one line per
    ''' visible filter, the main grid, and the totals grid when shown. Only the combo texts are
    ''' HTML-encoded; labels, title and dates are inserted as they are.
    ''' </summary>
    Private Function ListHTML() As String
        Dim TheHTML As String = DocHead & "<h3>" & LblTitle.Text & "</h3>"

        If ComboCon1.Visible Then TheHTML &= LblCon1.Text & " : " & System.Net.WebUtility.HtmlEncode(ComboCon1.Text) & "<br />"
        If ComboCon2.Visible Then TheHTML &= LblCon2.Text & " : " & System.Net.WebUtility.HtmlEncode(ComboCon2.Text) & "<br />"
        If DateTimeFrom.Visible Then TheHTML &= LblPrior.Text & " : " & DateTimeFrom.Text & " ~ " & DateTimeTo.Text & "<br />"
        TheHTML &= "<br />" & GridHTML(DGV_Up)
        If DGV_Total.Visible Then TheHTML &= GridHTML(DGV_Total)
        Return TheHTML & "</body></html>"
    End Function
    ''' <summary>
    ''' Shows a landscape print preview of mDoc. Any exception is reported with the "HJ_Print_PD"
    ''' tag.
    ''' </summary>
    Private Sub ButPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButPrint.Click
        Try
            Dim prvdlgHJ As New PrintPreviewDialog()
            prvdlgHJ.Height = 600
            prvdlgHJ.Width = 400
            prvdlgHJ.Text = My.Resources.FormTitle.String60
            prvdlgHJ.ShowIcon = False
            prvdlgHJ.StartPosition = FormStartPosition.CenterParent
            mDoc.DefaultPageSettings.Landscape = True
            prvdlgHJ.Document = mDoc
            ' The print dialog is only reached when the preview returns Yes. Its printer settings
            ' are given to mDoc before the dialog is shown.
            If (prvdlgHJ.ShowDialog() = DialogResult.Yes) Then
                Dim dlgHJ As New PrintDialog()
                mDoc.PrinterSettings = dlgHJ.PrinterSettings
                dlgHJ.ShowDialog()
                dlgHJ.Dispose()
            End If
            prvdlgHJ.Dispose()
        Catch exp As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_Print_PD" & vbCrLf & exp.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
    End Sub

End Class
