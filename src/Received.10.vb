' Produces an invoice from this form in four ways: a print preview of mDoc, an HTML e-mail, a
' document file and a comma-separated file. InvoiceHTML builds one HTML page from the form's
' controls and the DataSet tables; EmailInvoice sends that page, and SaveToFile hands the builder
' to WriteDocFile. CreateCSVfile repeats the same property, manager and company lookups but writes
' cells instead of markup. The e-mail and export handlers refuse an empty grid, and while
' ButSave.Tag is false they proceed only after the user agrees to save and RealSave returns True,
' setting UpdateId to TxtId.Text first.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports Microsoft.Office.Interop
Imports System.Text
Partial Public Class Received
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows mDoc in a 400 by 600 preview centred on the form; any exception is reported with the
    ''' tag "Rec_Print" and the exception text.
    ''' </summary>
    Private Sub PrintMe()
        Try
            Dim x As New PrintPreviewDialog
            x.Height = 600
            x.Width = 400
            x.Text = My.Resources.FormTitle.String60
            x.ShowIcon = False
            x.StartPosition = FormStartPosition.CenterParent
            x.Document = mDoc
            ' The print dialog appears only when the preview closes with Yes; any other result
            ' just disposes the preview. The new dialog's PrinterSettings are handed to mDoc
            ' before that dialog is shown.
            If x.ShowDialog = DialogResult.Yes Then
                Dim myprint As New PrintDialog
                mDoc.PrinterSettings = myprint.PrinterSettings
                myprint.ShowDialog()
                myprint.Dispose()
            End If
            x.Dispose()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "Rec_Print" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
    End Sub
    ''' <summary>
    ''' Finds the recipient from the key P(CombFrom.SelectedIndex), then sends the InvoiceHTML page
    ''' using sender and SMTP settings from row 0 of table "S". The progress message is shown first
    ''' and disposed at DeObj, which every path reaches: the GoTo, a successful send and each of the
    ''' three Catch blocks.
    ''' </summary>
    Private Sub EmailInvoice()
        PrograssBarMessage.Show()
        ' Lets the progress form paint before the lookups and the blocking Send.
        Application.DoEvents()
        Dim SendTo As String = ""
        Dim EmailTitle As String = ""

        Dim dvEmail As DataView = New DataView(TheDataSet.Tables("T"))
        dvEmail.Sort = "Ten_Id"

        ' The key is tried as a Ten_Id in table "T" first; Find returns the row index in the
        ' sorted view, or -1 when no row matches, which leads to the table "P" search.
        Dim HOME As Integer = dvEmail.Find(P(CombFrom.SelectedIndex))
        If HOME >= 0 Then
            SendTo = dvEmail(HOME)("Ten_Email").ToString
            EmailTitle = dvEmail(HOME)("Ten_Company").ToString
        Else
            Dim dvPeople As DataView = New DataView(TheDataSet.Tables("P"))
            dvPeople.Sort = "Peop_Id"
            HOME = dvPeople.Find(P(CombFrom.SelectedIndex))
            If HOME >= 0 Then
                SendTo = dvPeople(HOME)("Peop_Email").ToString
                EmailTitle = dvPeople(HOME)("Peop_Name").ToString
            End If
            dvPeople.Dispose()
        End If
        dvEmail.Dispose()

        ' An empty SendTo covers both no matching row and a matching row whose e-mail column is
        ' empty.
        If SendTo = "" Then
            MsgBox(My.Resources.MsgBoxGeneral.String18, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            GoTo DeObj
        End If
        ' The three nested Try levels report different failures. The outer one catches a bad
        ' sender address or missing settings (String87). The middle one catches a bad recipient
        ' address or a failure building the page or message (String88). The inner one catches
        ' failures while sending (String85).
        Try
            Dim From As MailAddress
            From = New MailAddress(TheDataSet.Tables("S").Rows(0)("EmailAddressFrom").ToString(), TheDataSet.Tables("S").Rows(0)("Fromname").ToString())
            Try
                Dim ToEmail As MailAddress
                ToEmail = New MailAddress(SendTo, EmailTitle)

                Dim mybody As String = InvoiceHTML()
                Dim SendEmail As New MailMessage(From, ToEmail)
                Try
                    SendEmail.Subject = Text
                    SendEmail.Body = mybody
                    SendEmail.IsBodyHtml = True
                    ' The page is one long line. Mono sends an ASCII body as it stands, which SMTP
                    ' servers refuse past 998 characters a line; a UTF-8 body goes in base64 lines.
                    SendEmail.BodyEncoding = System.Text.Encoding.UTF8
                    Me.Cursor = Cursors.WaitCursor
                    ' Host and port come from the settings row; the SmtpPort column is converted
                    ' implicitly to the integer port.
                    Using ObjSmtp As New SmtpClient(TheDataSet.Tables("S").Rows(0)("smtpserver").ToString(), TheDataSet.Tables("S").Rows(0)("SmtpPort"))   'Host and port
                        Dim smtpcredentials As New System.Net.NetworkCredential(TheDataSet.Tables("S").Rows(0)("username").ToString(), TheDataSet.Tables("S").Rows(0)("password").ToString())  'User name and password for SMTP server
                        ObjSmtp.Credentials = smtpcredentials
                        ' Timeout is stored in minutes; SmtpClient.Timeout wants milliseconds, so
                        ' a stored 2 becomes 2 * 60 * 1000 = 120000.
                        ObjSmtp.Timeout = TheDataSet.Tables("S").Rows(0)("Timeout") * 60 * 1000
                        ' SSLYn is converted implicitly to the Boolean that switches SSL on.
                        ObjSmtp.EnableSsl = TheDataSet.Tables("S").Rows(0)("SSLYn")
                        ObjSmtp.Send(SendEmail)
                    End Using
                    SendEmail.Dispose()
                    Me.Cursor = Cursors.Default
                    ' The success message appears only after Send returns without an exception.
                    MsgBox(My.Resources.MsgBoxGeneral.String19, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String85, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    SendEmail.Dispose()
                    ' Restores the cursor on the failure path too, since the catch skips the
                    ' earlier reset.
                    Me.Cursor = Cursors.Default
                End Try
            Catch
                MsgBox(My.Resources.MsgBoxGeneral.String88, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End Try
        Catch
            MsgBox(My.Resources.MsgBoxGeneral.String87, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
DeObj:
        PrograssBarMessage.Dispose()
    End Sub
    ''' <summary>
    ''' The invoice as an HTML page, as it is e-mailed and saved as a document: the heading, the
    ''' date, number, payer, manager, property and address, the rows, the totals and the note.
    ''' </summary>
    Private Function InvoiceHTML() As String
        Dim HouseAdd As String
        Dim MgName As String
        Dim DeCompany As String
        Dim HOME As Integer

        ' The key H(CombHouse.SelectedIndex) is first looked up as a Room_Id in table "R"; when it
        ' matches, that room's House_Id is found in table "H". Otherwise the key itself is looked
        ' up as a House_Id. Either way HOME ends as an index into dvh, or -1. Every later use of
        ' dvh(HOME) is guarded by HOME > -1.
        Dim dvh As DataView = New DataView(TheDataSet.Tables("H"))
        Dim dvr As DataView = New DataView(TheDataSet.Tables("R"))
        Dim dvMG As DataView = New DataView(TheDataSet.Tables("MG"))
        Dim dvMGComp As DataView = New DataView(TheDataSet.Tables("MGComp"))

        HouseAdd = ""
        MgName = ""
        DeCompany = ""
        dvr.Sort = "Room_Id"
        HOME = dvr.Find(H(CombHouse.SelectedIndex))
        If HOME > -1 Then
            dvh.Sort = "House_Id"
            HOME = dvh.Find(dvr(HOME)("House_Id").ToString)
            If HOME > -1 Then HouseAdd = dvh(HOME)("House_Address").ToString
        Else
            dvh.RowFilter = ""
            dvh.Sort = "House_Id"
            HOME = dvh.Find(H(CombHouse.SelectedIndex))
            If HOME > -1 Then HouseAdd = dvh(HOME)("House_Address").ToString
        End If
        dvr.Dispose()
        If HOME > -1 Then
            ' The manager is the first "MG" row with the house's MG_Id; a blank name leaves MgName
            ' empty.
            dvMG.RowFilter = "MG_Id='" & dvh(HOME)("MG_Id").ToString & "'"
            If dvMG.Count > 0 Then If dvMG(0)("MG_Name").ToString <> "" Then MgName = dvMG(0)("MG_Name").ToString

            ' The company is the UBfield_02 of the first "MGComp" row whose UBfield_01 equals the
            ' house's MG_Id.
            dvMGComp.RowFilter = "UBfield_01='" & dvh(HOME)("MG_Id").ToString & "'"
            If dvMGComp.Count > 0 Then
                If dvMGComp(0)("UBfield_02").ToString <> "" Then DeCompany = dvMGComp(0)("UBfield_02").ToString
            End If
        End If

        Dim mybody As String = ""
        mybody = "<html><head><title></title></head>"
        mybody &= "<body style='font-size: 12px;'>"
        ' The form caption serves as both the body heading and, in EmailInvoice, the subject.
        mybody &= "<div align='center' style='font-size: 26px; font-weight: bold;  width: 600px;'>" & Text & "</div>"
        mybody &= "<table style='width: 600px; font-size: 12px;' cellpadding='5' cellspacing='0'>"
        mybody &= "<tr>"
        mybody &= "<td  style='width: 50%;'>"
        mybody &= LblDateTitle.Text & ": " & DateTimePicker1.Text
        mybody &= "</td >"
        mybody &= "<td  align='right' style='width: 50%;'>"
        mybody &= LblNumberTitle.Text & ": " & TxtId.Text
        mybody &= "</td >"
        mybody &= "</tr>"
        mybody &= "<tr>"
        mybody &= "<td  style='width: 50%;'>"
        mybody &= LblFromTitle.Text & ": " & CombFrom.Text
        mybody &= "</td >"
        mybody &= "<td  align='right'  style='width: 50%;'>"
        ' The manager cell stays empty when no house was found, no manager row matches or its name
        ' is blank.
        If HOME > -1 Then
            dvMG.RowFilter = "MG_Id='" & dvh(HOME)("MG_Id").ToString & "'"
            If dvMG.Count > 0 Then If dvMG(0)("MG_Name").ToString <> "" Then mybody &= My.Resources.FormTitle.String53 & ": " & dvMG(0)("MG_Name").ToString
        End If
        mybody &= "</td >"

        mybody &= "</tr>"
        mybody &= "<tr>"
        mybody &= "<td  style='width: 50%;'>"
        mybody &= BeforeAddProperty.lblPropertynameTitle.Text & ": " & CombHouse.Text.Trim()
        mybody &= "</td >"
        mybody &= "<td  align='right'  style='width: 50%;'>"

        ' The company cell follows the same rule as the manager cell and ends with a line break
        ' when filled.
        If HOME > -1 Then
            dvMGComp.RowFilter = "UBfield_01='" & dvh(HOME)("MG_Id").ToString & "'"
            If dvMGComp.Count > 0 Then If dvMGComp(0)("UBfield_02").ToString <> "" Then mybody &= Manager.LblCompanyName.Text & ": " & dvMGComp(0)("UBfield_02").ToString & "<br />"
        End If

        mybody &= "</td >"

        mybody &= "</tr>"
        mybody &= "</table>"

        ' The address line is written even when HouseAdd is empty, leaving only the label and
        ' colon.
        mybody &= My.Resources.FormTitle.String7 & ": " & HouseAdd & "<br /><br />"

        mybody &= "<table style='width: 600px; font-size: 12px;' cellpadding='5' cellspacing='0'>"
        mybody &= "<tr style='font-weight: bold;width: 600px;border: 1px solid #000000; background-color: #eeeeee;'>"
        ' Only grid columns 0, 1, 2, 3, 5 and 6 appear; column 4 is left out here and in the CSV.
        mybody &= "<td >" & DataGridView1.Columns(0).HeaderText & "</td>"
        mybody &= "<td>" & DataGridView1.Columns(1).HeaderText & "</td>"
        mybody &= "<td >" & DataGridView1.Columns(2).HeaderText & "</td>"
        mybody &= "<td >" & DataGridView1.Columns(3).HeaderText & "</td>"
        mybody &= "<td >" & DataGridView1.Columns(5).HeaderText & "</td>"
        mybody &= "<td >" & DataGridView1.Columns(6).HeaderText & "</td>"
        mybody &= "</tr>"
        ' Columns 1, 2, 3 and 5 are prefixed with the currency title from settings row 0. With a
        ' title of "$" and a cell showing 100.00, the cell reads "$100.00"; columns 0 and 6 go in
        ' as they are.
        If DataGridView1.RowCount > 0 Then
            For I = 0 To DataGridView1.RowCount - 1
                mybody &= "<tr>"
                mybody &= "<td >" & DataGridView1.Rows(I).Cells(0).Value & "</td>"
                mybody &= "<td >" & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & DataGridView1.Rows(I).Cells(1).Value & "</td>"
                mybody &= "<td >" & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & DataGridView1.Rows(I).Cells(2).Value & "</td>"
                mybody &= "<td >" & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & DataGridView1.Rows(I).Cells(3).Value & "</td>"
                mybody &= "<td >" & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & DataGridView1.Rows(I).Cells(5).Value & "</td>"
                mybody &= "<td >" & DataGridView1.Rows(I).Cells(6).Value & "</td>"
                mybody &= "</tr>"
            Next
        End If
        mybody &= "</table>"
        mybody &= "<br /><br />"
        mybody &= "<div align='right' style=' width: 600px; font-weight: bold;'>"
        mybody &= LblSubTotalTitle.Text & " " & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & LblSubTotal.Text & "<br />"
        mybody &= LblTxtTitle.Text & " " & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & LblTax.Text & "<br />"
        ' While LblTruly1 is visible, the TxtTruly amount is written in parentheses, so 50.00
        ' appears as "$(50.00)" rather than "$50.00".
        If LblTruly1.Visible Then
            mybody &= LblTrulyTitle.Text & " " & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & "(" & TxtTruly.Text & ")<br />"
        Else
            mybody &= LblTrulyTitle.Text & " " & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & TxtTruly.Text & "<br />"
        End If
        mybody &= LblBalanceTitle.Text & " " & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & LblBalance.Text & "<br />"
        mybody &= "</div>"
        mybody &= "<br/><br />"

        mybody &= "<div style='border: 1px solid #000000; width: 600px; background-color: #eeeeee;'>" & LblNoteTitle.Text & "</div>"

        ' The note text follows the boxed heading directly, as typed.
        mybody &= TxtNote.Text

        mybody &= "</body></html>"
        dvMG.Dispose()
        dvr.Dispose()
        dvh.Dispose()
        Return mybody
    End Function
    ''' <summary>
    ''' Handles ButExport. With no grid rows it only shows String63. An unsaved invoice is exported
    ''' only after the Yes answer and a True from RealSave. When ButSave.Tag is true, the file
    ''' dialog opens at once.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButExport.Click
        If DataGridView1.Rows.Count = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String63, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            Exit Sub
        End If
        If Not ButSave.Tag Then
            If MsgBox(My.Resources.MsgBoxGeneral.StrSaveInovice, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                If RealSave() = True Then
                    UpdateId = TxtId.Text
                    If ExportFile1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The extension is the text after the last dot, and the comparison
                        ' ignores case. Any extension other than doc or csv writes nothing.
                        Dim Bits As String() = ExportFile1.FileName.Split(".")
                        ' For "march.invoice.DOC" the split gives three parts; the last, "DOC",
                        ' lowered to "doc", selects SaveToFile.
                        Select Case Bits(Bits.Length - 1).ToLower()
                            Case "doc" : SaveToFile(ExportFile1.FileName)
                            Case "csv" : CreateCSVfile(ExportFile1.FileName)
                        End Select
                    End If
                End If
            End If
        Else
            If ExportFile1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim Bits As String() = ExportFile1.FileName.Split(".")
                Select Case Bits(Bits.Length - 1).ToLower()
                    Case "doc" : SaveToFile(ExportFile1.FileName)
                    Case "csv" : CreateCSVfile(ExportFile1.FileName)
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the invoice as comma-separated lines in the same order as the HTML page: caption,
    ''' date and number, payer and manager, property and company, address, the item rows, the
    ''' totals, the note and a closing resource line. It repeats InvoiceHTML's lookups. Any
    ''' exception is reported with the tag "RD_SF_SCV".
    ''' </summary>
    Private Sub CreateCSVfile(ByVal FileNameStr As String)
        ' Create an instance of StreamWriter to write text to a file.
        Dim sr As StreamWriter = Nothing
        Try
            ' False replaces an existing file instead of appending; Encoding.UTF8 makes the writer
            ' start the file with a byte order mark.
            sr = New StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)     ' create a file
            Dim HouseAdd As String
            Dim MgName As String
            Dim DeCompany As String

            Dim dvh As DataView = New DataView(TheDataSet.Tables("H"))
            Dim dvr As DataView = New DataView(TheDataSet.Tables("R"))
            Dim dvMG As DataView = New DataView(TheDataSet.Tables("MG"))
            Dim dvMGComp As DataView = New DataView(TheDataSet.Tables("MGComp"))

            HouseAdd = ""
            MgName = ""
            DeCompany = ""
            dvr.Sort = "Room_Id"
            Dim HOME As Integer = dvr.Find(H(CombHouse.SelectedIndex))
            If HOME > -1 Then
                dvh.Sort = "House_Id"
                HOME = dvh.Find(dvr(HOME)("House_Id").ToString)
                If HOME > -1 Then HouseAdd = dvh(HOME)("House_Address").ToString
            Else
                dvh.RowFilter = ""
                dvh.Sort = "House_Id"
                HOME = dvh.Find(H(CombHouse.SelectedIndex))
                If HOME > -1 Then HouseAdd = dvh(HOME)("House_Address").ToString
            End If
            dvr.Dispose()
            If HOME > -1 Then
                dvMG.RowFilter = "MG_Id='" & dvh(HOME)("MG_Id").ToString & "'"
                If dvMG.Count > 0 Then If dvMG(0)("MG_Name").ToString <> "" Then MgName = dvMG(0)("MG_Name").ToString

                dvMGComp.RowFilter = "UBfield_01='" & dvh(HOME)("MG_Id").ToString & "'"
                If dvMGComp.Count > 0 Then
                    If dvMGComp(0)("UBfield_02").ToString <> "" Then DeCompany = dvMGComp(0)("UBfield_02").ToString
                End If
            End If
            ' The two leading commas put the caption in the third cell of the first line.
            sr.WriteLine(",," & Me.Text)
            ' Each label and its value sit in adjacent cells, with one empty cell between the two
            ' pairs.
            sr.WriteLine(LblDateTitle.Text & ":," & DateTimePicker1.Text & ",," & LblNumberTitle.Text & ":," & TxtId.Text)
            If MgName <> "" Then MgName = My.Resources.FormTitle.String53 & ":," & MgName
            sr.WriteLine(LblFromTitle.Text & ":," & CsvField(CombFrom.Text) & ",," & CsvField(MgName))
            If DeCompany <> "" Then DeCompany = Manager.LblCompanyName.Text & ":," & DeCompany
            sr.WriteLine(BeforeAddProperty.lblPropertynameTitle.Text & ":," & CsvField(CombHouse.Text.Trim()) & ",," & CsvField(DeCompany))

            sr.WriteLine(My.Resources.FormTitle.String7 & ":," & CsvField(HouseAdd))
            sr.WriteLine("")
            sr.WriteLine(DataGridView1.Columns(0).HeaderText & "," & DataGridView1.Columns(1).HeaderText & "," & DataGridView1.Columns(2).HeaderText & "," & DataGridView1.Columns(3).HeaderText & "," & DataGridView1.Columns(5).HeaderText & "," & DataGridView1.Columns(6).HeaderText)
            ' Amount cells have their commas removed so that a thousands separator cannot split a
            ' cell: "1,250.00" with title "$" becomes "$1250.00". The first and last cells are
            ' joined with "" so that a Nothing value becomes an empty string before CsvField.
            For I = 0 To DataGridView1.RowCount - 1
                sr.WriteLine(CsvField(DataGridView1.Rows(I).Cells(0).Value & "") & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & DataGridView1.Rows(I).Cells(1).Value.ToString.Replace(",", "") & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & DataGridView1.Rows(I).Cells(2).Value.ToString.Replace(",", "") & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & DataGridView1.Rows(I).Cells(3).Value.ToString.Replace(",", "") & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & DataGridView1.Rows(I).Cells(5).Value.ToString.Replace(",", "") & "," & CsvField(DataGridView1.Rows(I).Cells(6).Value & ""))
            Next
            sr.WriteLine("")
            ' Totals use the same comma stripping and currency prefix as the item rows.
            sr.WriteLine(LblSubTotalTitle.Text & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & LblSubTotal.Text.Replace(",", ""))
            sr.WriteLine(LblTxtTitle.Text & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & LblTax.Text.Replace(",", ""))
            ' Mirrors the HTML page: while LblTruly1 is visible, the amount is written in
            ' parentheses.
            If LblTruly1.Visible Then
                sr.WriteLine(LblTrulyTitle.Text & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & "(" & TxtTruly.Text.Replace(",", "") & ")")
            Else
                sr.WriteLine(LblTrulyTitle.Text & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & TxtTruly.Text.Replace(",", ""))
            End If
            sr.WriteLine(LblBalanceTitle.Text & "," & TheDataSet.Tables("S").Rows(0)("CurrenceTitle").ToString & LblBalance.Text.Replace(",", ""))
            sr.WriteLine("")

            sr.WriteLine(LblNoteTitle.Text & "," & CsvField(TxtNote.Text))
            sr.WriteLine("")
            sr.WriteLine(My.Resources.FormTitle.String62)
            ' Closing here completes the file before the success message; the Finally closes the
            ' writer when an exception skips this line.
            sr.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "RD_SF_SCV" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Writes the invoice as a document, the same page that EmailInvoice sends.
    ''' </summary>
    Private Sub SaveToFile(ByVal FileNameStr As String)
        ' Passes the page builder itself as a delegate, not a finished string, together with the
        ' error tag "RD_SF_DOC" for WriteDocFile.
        WriteDocFile(FileNameStr, AddressOf InvoiceHTML, "RD_SF_DOC")
    End Sub
    ''' <summary>
    ''' Uses the same guards as the export handler. For an unsaved invoice, agreeing to save is the
    ''' only confirmation before sending.
    ''' </summary>
    Private Sub ButEMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEMail.Click
        If DataGridView1.Rows.Count = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String63, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            Exit Sub
        End If
        If Not ButSave.Tag Then
            If MsgBox(My.Resources.MsgBoxGeneral.StrSaveInovice, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                If RealSave() = True Then
                    UpdateId = TxtId.Text
                    EmailInvoice()
                End If
            End If
        Else
            ' An already saved invoice needs a separate Yes to the String62 question before it is
            ' sent.
            If MsgBox(My.Resources.MsgBoxGeneral.String62, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then EmailInvoice()
        End If

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ModuleFunction.DisplayMCTAweb()
    End Sub
    Private Sub Received_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim p As Object
        ' Above 96 DPI, every direct child of the form gets a 6.5 point font in the form's
        ' typeface. The form's own Font is left unchanged, so this test passes again on each later
        ' paint, and only a control without the font gets it.
        If e.Graphics.DpiX > 96 Then
            ' A form font under 7 points skips the loop. For example, at 120 DPI with an
            ' 8.25-point form font, each direct child whose font is not 6.5 points is given a new
            ' 6.5-point font.
            If Me.Font.Size >= 7 Then
                For Each p In Controls
                    ' p is declared As Object, so Font is reached through late binding on each
                    ' control.
                    If p.Font.Size <> 6.5 Then p.Font = New Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub

End Class
