Imports System.IO
Imports System.Net

''' <summary>
''' The .doc exports. A word processor opens an HTML page saved under a .doc name as a document,
''' so each export writes the page of what its window shows.
''' </summary>
Module ModuleExport
    ''' <summary>
    ''' The start of a page whose body is written by the caller; it is closed with "&lt;/body&gt;&lt;/html&gt;".
    ''' </summary>
    Public Const DocHead As String = "<html><head><title></title></head><body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

    ''' <summary>
    ''' Builds the page with CreateHTML and writes it to FileNameStr, as the CSV exports do: an
    ''' existing file is overwritten, and StrExportFile tells of success. Any failure, in building or
    ''' writing, shows String27 with TagStr, which names the export.
    ''' </summary>
    Public Sub WriteDocFile(ByVal FileNameStr As String, ByVal CreateHTML As Func(Of String), ByVal TagStr As String)
        Try
            ' Encoding.UTF8 writes a byte-order mark, from which the word processor reads the
            ' encoding.
            File.WriteAllText(FileNameStr, CreateHTML(), System.Text.Encoding.UTF8)
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String27 & TagStr & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
    End Sub

    ''' <summary>
    ''' An HTML table of TheGrid as the screen shows it: the header (when shown) and the formatted
    ''' cells of the visible columns, or of the columns named in ColumnNames. With CheckColumn, only
    ''' the rows ticked in that column are written.
    ''' </summary>
    Public Function GridHTML(ByVal TheGrid As DataGridView, Optional ByVal ColumnNames() As String = Nothing, Optional ByVal CheckColumn As String = "") As String
        Dim TheColumns As New List(Of DataGridViewColumn)
        Dim TheHTML As String = "<table border='1' cellpadding='3' cellspacing='0' style='width: 100%; font-size: 12px;'>"

        For Each TheColumn As DataGridViewColumn In TheGrid.Columns
            If If(ColumnNames Is Nothing, TheColumn.Visible, Array.IndexOf(ColumnNames, TheColumn.Name) > -1) Then TheColumns.Add(TheColumn)
        Next
        If TheGrid.ColumnHeadersVisible Then
            TheHTML &= "<tr style='font-weight: bold; background-color: #eeeeee;'>"
            For Each TheColumn As DataGridViewColumn In TheColumns
                TheHTML &= "<td>" & WebUtility.HtmlEncode(TheColumn.HeaderText) & "</td>"
            Next
            TheHTML &= "</tr>"
        End If
        For Each TheRow As DataGridViewRow In TheGrid.Rows
            If CheckColumn = "" OrElse CBool(TheRow.Cells(CheckColumn).Value) Then
                TheHTML &= "<tr>"
                ' FormattedValue is the text the cell shows, after the grid's CellFormatting.
                For Each TheColumn As DataGridViewColumn In TheColumns
                    TheHTML &= "<td>" & WebUtility.HtmlEncode(CStr(TheRow.Cells(TheColumn.Index).FormattedValue)) & "</td>"
                Next
                TheHTML &= "</tr>"
            End If
        Next
        Return TheHTML & "</table>"
    End Function
End Module
