' Draws a receipt-style document page by page for a PrintDocument: a manager logo, a title, header
' fields taken from the form, a table of charge rows from DataGridView1, four total lines, and a
' wrapped note. PrintSitut then picks what follows. "Print" appends the payment rows from
' DataGridView2, while "DoublePrint" draws a second copy of the same document on the lower half of
' the same page. The handler flips PrintSitut to "SecondSheet" while that copy is drawn and back
' to "DoublePrint" before it returns. Counters kept in form fields carry the print position from
' one PrintPage call to the next, and the end of the handler decides whether another page is
' requested.
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class Received
    Inherits Form

    ' Handles the PrintPage event
    Private Sub mdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
        ' Each call draws one printed page. The fields intkeepindex (next charge row),
        ' intkeepindex2 (next totals line, 0 to 3, then 4 for the note heading), intkeepindex3 (next
        ' payment row), intkeepstart (note characters already printed) and PageNumber carry the
        ' position from one page to the next, so a new page resumes where the last one stopped.
        ' They are all reset when the job ends.
        Static leftEdge As Integer = e.MarginBounds.Left / 2 ' Less on the left
        ' Static means these edges are computed once, on the first call in the form's lifetime,
        ' and every later page and job reuses them. The divisions give Doubles that are rounded to
        ' Integer, so a left margin of 100 gives leftEdge 50, and a page width of 850 with margin
        ' right 750 gives rightEdge 750 + 25 = 775.
        Static rightEdge As Integer = e.MarginBounds.Right + (e.PageBounds.Width - e.MarginBounds.Right) / 4 ' More on the right
        Static topEdge As Integer = e.MarginBounds.Top / 2 ' Less on the top
        ' Every section that can break across pages compares ypos with this value and stops once
        ' it is reached.
        Static bottomEdge As Integer = e.MarginBounds.Bottom
        Dim g As Graphics = e.Graphics
        Dim xpos As Single = leftEdge
        Dim ypos As Single = topEdge
        ' LineLimit makes MeasureString and DrawString count and draw only whole lines that fit
        ' the layout box, so charfitted stops at the end of the last complete line; the wrap loops
        ' and the note paging both rely on this.
        Dim sf As New StringFormat(StringFormatFlags.LineLimit)
        Dim noOfPage As Integer = 0
        Dim strPageNumber As String = ""
        ' Sort and RowFilter set below change only these views, not the shared tables, so each
        ' call starts from unfiltered views.
        Dim dtHouse As New DataView(TheDataSet.Tables("H"))
        Dim dtRoom As New DataView(TheDataSet.Tables("R"))
        Dim dtManager As New DataView(TheDataSet.Tables("MG"))
        Dim dtManagerComp As New DataView(TheDataSet.Tables("MGComp"))
        Dim strLastSelectAddress As String = ""
        Dim intLastSelectIndex As Integer
        Dim LoadImage As Image
        Const MaxImageWidth As Single = 450.0F
        Const MaxImageHeight As Single = 40.0F
        Dim imageScale As Single

        strLastSelectAddress = ""
        ' DataView.Find needs Sort on the key column and returns -1 when nothing matches; the
        ' value from H at the selected combo index is tried first as a Room_Id, and the room's
        ' House_Id then locates the house.
        dtRoom.Sort = "Room_Id"
        intLastSelectIndex = dtRoom.Find(H(CombHouse.SelectedIndex))
        If intLastSelectIndex > -1 Then
            dtHouse.Sort = "House_Id"
            ' From here on intLastSelectIndex is a dtHouse position, or -1 when the room's house
            ' is not found.
            intLastSelectIndex = dtHouse.Find(dtRoom(intLastSelectIndex).Item("House_Id").ToString)
            If intLastSelectIndex > -1 Then
                strLastSelectAddress = dtHouse(intLastSelectIndex).Item("House_Address").ToString
            End If
        Else
            ' Clearing RowFilter lets Find search every house when the value is not a room id.
            dtHouse.RowFilter = ""
            dtHouse.Sort = "House_Id"
            intLastSelectIndex = dtHouse.Find(H(CombHouse.SelectedIndex)) 'find the select property address
            If intLastSelectIndex > -1 Then 'if find the property address
                strLastSelectAddress = dtHouse(intLastSelectIndex).Item("House_Address").ToString
            End If
        End If

        ' The logo is drawn only when a house row was found, since its MG_Id is needed to find the
        ' manager.
        If intLastSelectIndex > -1 Then

            ' The filter compares MG_Id as a quoted string literal, so at most the rows with
            ' exactly that id remain and dtManager(0) is the first of them.
            dtManager.RowFilter = "MG_Id='" & dtHouse(intLastSelectIndex).Item("MG_Id").ToString & "'"

            ' The logo needs a manager row with a non-empty path that exists on disk; otherwise
            ' the title starts at topEdge.
            If dtManager.Count > 0 AndAlso dtManager(0).Item("MG_Logo").ToString <> "" AndAlso File.Exists(dtManager(0).Item("MG_Logo").ToString) Then 'if the path exsit
                LoadImage = New Bitmap(dtManager(0).Item("MG_Logo").ToString)
                imageScale = 1.0F
                ' The scale steps down by 0.1 from 1.0 until both width <= 450 and height <= 40. A
                ' 600x80 logo stops at 0.5, giving 300x40. Below 0.1 it halves instead, so a logo
                ' taller than 400 still fits at a scale above zero. The loop always ends, and the
                ' logo is never enlarged.
                Do Until LoadImage.Width * imageScale <= MaxImageWidth AndAlso LoadImage.Height * imageScale <= MaxImageHeight
                    imageScale = If(imageScale > 0.15, imageScale - 0.1, imageScale / 2) 'changes the scale so the image can fit.
                Loop
                ' The logo is centred between leftEdge and rightEdge: edges 50 and 775 span 725,
                ' so a 300-wide scaled logo starts at 50 + 212.5 = 262.5, and ypos then moves down
                ' by the scaled height.
                xpos = leftEdge + ((rightEdge - leftEdge) - LoadImage.Width * imageScale) / 2
                g.DrawImage(LoadImage, xpos, ypos, LoadImage.Width * imageScale, LoadImage.Height * imageScale)
                ypos = ypos + (LoadImage.Height * imageScale)
            End If
        End If

        ' Draw the title
        Dim fontTitle As New Font("Arial", 16, FontStyle.Bold)

        ' strPageNumber is used as a scratch string for every piece of text, not only page
        ' numbers; in "DoublePrint" the form caption gets a resource suffix, in any other mode it
        ' is printed as is.
        Select Case PrintSitut
            Case "DoublePrint"
                strPageNumber = Me.Text & My.Resources.FormTitle.String57
            Case Else
                strPageNumber = Me.Text
        End Select

        ' Centred the same way as the logo, using the measured width of the title in the 16-point
        ' bold font.
        xpos = leftEdge + ((rightEdge - leftEdge) - g.MeasureString(strPageNumber, fontTitle).Width) / 2
        g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
        xpos = leftEdge
        ypos += fontTitle.GetHeight(e.Graphics) + 5

        ' The header block and column headings are drawn only while no charge row and no total
        ' line has been printed yet, which is the first page of the job; continuation pages carry
        ' just the logo and title.
        If Me.intkeepindex = 0 AndAlso Me.intkeepindex2 = 0 Then

            fontTitle = New Font("Arial", 10, FontStyle.Regular)
            xpos = leftEdge
            xpos = leftEdge
            g.DrawString(LblDateTitle.Text & ": " & DateTimePicker1.Text, fontTitle, Brushes.Black, xpos, ypos)
            ' Right alignment: starting at rightEdge minus the measured width makes the text end
            ' exactly at rightEdge.
            xpos = rightEdge - g.MeasureString(Me.LblNumberTitle.Text & ": " & TxtId.Text, fontTitle).Width
            g.DrawString(LblNumberTitle.Text & ": " & TxtId.Text, fontTitle, Brushes.Black, xpos, ypos)
            ypos += fontTitle.GetHeight(e.Graphics) + 5
            xpos = leftEdge
            g.DrawString(LblFromTitle.Text & ": " & CombFrom.Text, fontTitle, Brushes.Black, xpos, ypos)

            ' The manager name line is printed only when a manager row exists and its name is not
            ' empty; the left half of the line still shows the From field.
            If dtManager.Count > 0 AndAlso dtManager(0).Item("MG_Name").ToString <> "" Then
                strPageNumber = My.Resources.FormTitle.String53 & ": " & dtManager(0).Item("MG_Name").ToString
                xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
            End If

            ypos += fontTitle.GetHeight(e.Graphics) + 5
            xpos = leftEdge
            ' The label caption comes from the BeforeAddProperty form, and the property name is
            ' the combo text with surrounding spaces trimmed.
            g.DrawString(BeforeAddProperty.lblPropertynameTitle.Text & ": " & (CombHouse.Text).Trim, fontTitle, Brushes.Black, xpos, ypos)

            ' The company row is the MGComp row whose UBfield_01 equals the house's MG_Id, and
            ' UBfield_02 is printed beside the label caption from the Manager form.
            dtManagerComp.RowFilter = "UBfield_01='" & dtHouse(intLastSelectIndex).Item("MG_Id").ToString & "'"

            If dtManagerComp.Count > 0 AndAlso dtManagerComp(0).Item("UBfield_02").ToString <> "" Then
                strPageNumber = Manager.LblCompanyName.Text & ": " & dtManagerComp(0).Item("UBfield_02").ToString
                xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
            End If

            ypos += fontTitle.GetHeight(e.Graphics) + 5
            xpos = leftEdge
            ' The address is empty when the house lookup failed, so only the resource caption and
            ' colon appear.
            strPageNumber = My.Resources.FormTitle.String7 & ": " & strLastSelectAddress
            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
            ypos += fontTitle.GetHeight(e.Graphics) + 5
            fontTitle = New Font("Arial", 9, FontStyle.Regular)
            xpos = leftEdge
            ' The heading bar is one 9-point line plus 5 tall and spans the full width; the text
            ' is then drawn 2 below its top.
            g.FillRectangle(Brushes.Silver, xpos, ypos, rightEdge - leftEdge, fontTitle.GetHeight(e.Graphics) + 5)
            g.DrawRectangle(Pens.Black, xpos, ypos, rightEdge - leftEdge, fontTitle.GetHeight(e.Graphics) + 5)
            ypos += 2
            xpos = leftEdge
            ' Draw the column headings
            g.DrawString(DataGridView1.Columns.Item(0).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 110
            g.DrawString(DataGridView1.Columns.Item(1).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 110
            g.DrawString(DataGridView1.Columns.Item(2).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 60
            g.DrawString(DataGridView1.Columns.Item(3).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 90
            g.DrawString(DataGridView1.Columns.Item(5).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 60
            g.DrawString(DataGridView1.Columns.Item(6).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos = leftEdge
            ypos += fontTitle.GetHeight(e.Graphics) + 5
        End If

        Dim txtarea As SizeF
        Dim txt As String
        Dim charfitted, linesfilled As Integer
        Dim linecount As Integer


        ' With no charge rows, the row, totals and note sections are all skipped, so only the
        ' header is printed.
        If Me.DataGridView1.Rows.Count > 0 Then

            ' Rows resume at intkeepindex, so a page that stopped after row 7 starts the next page
            ' with row 8.
            While Me.intkeepindex < Me.DataGridView1.Rows.Count

                fontTitle = New Font("Arial", 8, FontStyle.Regular)
                ' linecount is reset per row but shared by the first and last columns: the last
                ' column's loop starts from the count the first column needed and only grows, so
                ' the row height is the taller of the two.
                linecount = 1
                txt = CStr(DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(0).Value)

                Do

                    ' The box is 110 wide and linecount lines high plus 1; it grows one line per
                    ' pass until charfitted covers the whole text, so text that wraps to three
                    ' lines stops at linecount 3.
                    txtarea = New SizeF(110, (fontTitle.GetHeight(e.Graphics) * linecount) + 1)

                    ' Calculate the area needed to draw the string one line below where the last string was drawn
                    g.MeasureString(txt, fontTitle, txtarea, sf, charfitted, linesfilled)

                    If charfitted < txt.Length Then
                        'if the string is too long, increase the text area by one line height
                        linecount += 1
                    End If

                Loop Until charfitted >= txt.Length

                ' The first column is drawn inside the box just measured, so it wraps within the
                ' 110 width.
                g.DrawString(txt, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                xpos += 110

                ' Amount cells get the currency title from the first row of table S: with a title
                ' of "$", "(12.00)" becomes "($12.00)" and "12.00" becomes "$12.00".
                If DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(1).Value.ToString.IndexOf("(") > -1 Then
                    txt = DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(1).Value.ToString.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                Else
                    txt = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(1).Value
                End If

                ' Columns 1 and 2 are drawn at a point with no layout box, so they do not wrap and
                ' can run past their 110 and 60 spacing.
                g.DrawString(txt, fontTitle, Brushes.Black, xpos, ypos)
                xpos += 110

                If DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(2).Value.ToString.IndexOf("(") > -1 Then
                    txt = DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(2).Value.ToString.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                Else
                    txt = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(2).Value
                End If

                g.DrawString(txt, fontTitle, Brushes.Black, xpos, ypos)
                xpos += 60

                If DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(3).Value.ToString.IndexOf("(") > -1 Then
                    txt = DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(3).Value.ToString.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                Else
                    txt = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(3).Value
                End If

                ' Columns 3 and 5 reuse the first column's box, 110 wide and as tall as that
                ' column needed, so long values wrap inside it.
                g.DrawString(txt, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                xpos += 90

                If DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(5).Value.ToString.IndexOf("(") > -1 Then
                    txt = DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(5).Value.ToString.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                Else
                    txt = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(5).Value
                End If

                g.DrawString(txt, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                xpos += 60

                ' The last column gets the width from offset 430 to rightEdge: edges 50 and 775
                ' give 775 - 50 - 430 = 295.
                txt = CStr(DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(6).Value)

                Do

                    'reset area needed for measuring the text
                    txtarea = New SizeF(CSng(rightEdge - leftEdge - 430), (fontTitle.GetHeight(e.Graphics) * linecount) + 1)

                    ' Calculate the area needed to draw the string one line below where the last string was drawn
                    g.MeasureString(txt, fontTitle, txtarea, sf, charfitted, linesfilled)

                    If charfitted < txt.Length Then
                        'if the string is too long, increase the text area by one line height
                        linecount += 1
                    End If

                Loop Until charfitted >= txt.Length

                g.DrawString(txt, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                ' The row index advances before the page check, so a drawn row is never repeated,
                ' and ypos moves down by the final box height, which is the row height.
                Me.intkeepindex += 1
                xpos = leftEdge
                ypos += txtarea.Height

                ' A row that starts above bottomEdge is drawn in full even if it crosses that
                ' line; only then does the page stop.
                If ypos >= bottomEdge Then

                    Exit While

                End If

            End While

                ' Totals start only after the last charge row and print while room remains;
                ' intkeepindex2 tells which of the four lines comes next, so a break between lines
                ' resumes with the next one.
                While Me.intkeepindex = Me.DataGridView1.Rows.Count AndAlso Me.intkeepindex2 <= 3 AndAlso ypos < bottomEdge

                    Select Case Me.intkeepindex2

                        ' The subtotal is bold and right-aligned; like the other totals, a value
                        ' with "(" gets the currency title placed inside the parenthesis.
                        Case 0
                            fontTitle = New Font("Arial", 8, FontStyle.Bold)

                            If LblSubTotal.Text.IndexOf("(") > -1 Then
                                strPageNumber = LblSubTotalTitle.Text & " " & LblSubTotal.Text.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString) 'in parentheses
                            Else
                                strPageNumber = LblSubTotalTitle.Text & " " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblSubTotal.Text
                            End If

                            xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)

                        ' The tax line is regular weight and formatted like the subtotal.
                        Case 1
                            fontTitle = New Font("Arial", 8, FontStyle.Regular)

                            If LblTax.Text.IndexOf("(") > -1 Then
                                strPageNumber = LblTxtTitle.Text & " " & LblTax.Text.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString) 'in parentheses
                            Else
                                strPageNumber = LblTxtTitle.Text & " " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblTax.Text
                            End If

                            xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)

                        ' This line depends on whether LblTruly1 is visible rather than on the
                        ' text: when it is visible, the currency title and TxtTruly value are
                        ' wrapped together in parentheses, and otherwise the currency title is
                        ' prefixed.
                        Case 2
                            fontTitle = New Font("Arial", 8, FontStyle.Regular)

                            If LblTruly1.Visible Then
                                strPageNumber = LblTrulyTitle.Text & " (" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & TxtTruly.Text & ")" 'in parentheses
                            Else
                                strPageNumber = LblTrulyTitle.Text & " " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & TxtTruly.Text
                            End If

                            xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
                        ' The balance line is bold like the subtotal.
                        Case 3
                            fontTitle = New Font("Arial", 8, FontStyle.Bold)

                            If LblBalance.Text.IndexOf("(") > -1 Then
                                strPageNumber = LblBalanceTitle.Text & " " & LblBalance.Text.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString) 'in parentheses
                            Else
                                strPageNumber = LblBalanceTitle.Text & " " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblBalance.Text
                            End If

                            xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)

                    End Select

                    ' ypos moves by the height of the font that line used, plus 5.
                    Me.intkeepindex2 += 1
                    ypos += fontTitle.GetHeight(e.Graphics) + 5

                    If ypos >= bottomEdge Then
                        Exit While

                    End If

                End While

                ' Once the totals are printed, the note heading follows them, on a page with room.
                If Me.intkeepindex2 = 4 AndAlso ypos < bottomEdge Then
                    xpos = leftEdge
                    fontTitle = New Font("Arial", 9, FontStyle.Bold)
                    g.FillRectangle(Brushes.Silver, xpos, ypos, rightEdge - leftEdge, fontTitle.GetHeight(e.Graphics) + 5)
                    ypos += 2
                    g.DrawString(LblNoteTitle.Text, fontTitle, Brushes.Black, xpos, ypos)
                    ypos += fontTitle.GetHeight(e.Graphics) + 5
                    ' The counter becomes 5, the value the note loop waits for, so the heading is
                    ' drawn once and is not repeated on the note's continuation pages.
                    Me.intkeepindex2 += 1
                End If

            ' Mid is 1-based, so Mid(text, intkeepstart + 1) is the part not yet printed; it is
            ' measured in a box reaching from ypos to bottomEdge, and only whole lines fit.
            While Me.intkeepindex2 > 4 AndAlso Me.intkeepstart < TxtNote.Text.Length
                fontTitle = New Font("Arial", 8, FontStyle.Regular)
                txtarea = New SizeF(rightEdge - leftEdge, bottomEdge - ypos)
                ' Calculate the area needed to draw the string one line below where the last string was drawn
                g.MeasureString(Mid(Me.TxtNote.Text, Me.intkeepstart + 1), fontTitle, txtarea, sf, charfitted, linesfilled)
                g.DrawString(Mid(Me.TxtNote.Text, Me.intkeepstart + 1), fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                ' charfitted counts the characters in the whole lines that fitted: a 500-character
                ' note of which 320 fit leaves intkeepstart at 320, and the next page starts at
                ' character 321.
                Me.intkeepstart += charfitted

                ' More of the note remains, so ypos goes below bottomEdge and the end of the
                ' method requests another page.
                If Me.intkeepstart < Me.TxtNote.Text.Length Then
                    e.HasMorePages = True
                    ypos = bottomEdge + 50

                    Exit While

                Else
                    e.HasMorePages = False
                    ' When the rest of the note fits, ypos moves below the drawn lines plus one
                    ' spare 8-point line and 5.
                    ypos += fontTitle.GetHeight(e.Graphics) * (linesfilled + 1) + 5

                End If

            End While

        End If

        ' Any other PrintSitut value adds nothing after the invoice.
        Select Case PrintSitut

            Case "Print"

                ' The payments follow the invoice on a page with room left. The heading is drawn
                ' only before the first payment row, not on continuation pages.
                If Me.intkeepindex3 = 0 AndAlso ypos < bottomEdge Then
                    ' The gap before the payments heading is three lines of whichever font was set
                    ' last.
                    ypos += fontTitle.GetHeight(e.Graphics) * 3
                    xpos = leftEdge
                    fontTitle = New Font("Arial", 9, FontStyle.Bold)
                    g.FillRectangle(Brushes.Silver, xpos, ypos, rightEdge - leftEdge, fontTitle.GetHeight(e.Graphics) + 5)
                    ypos += 2
                    g.DrawString(My.Forms.Received_Payment.Text, fontTitle, Brushes.Black, xpos, ypos)
                    ypos += fontTitle.GetHeight(e.Graphics) + 5
                End If

                ' Payment rows print only when there is room left on this page; otherwise they
                ' start on the next page, and the heading is not drawn there.
                If DataGridView2.RowCount > 0 AndAlso ypos < bottomEdge Then

                    While Me.intkeepindex3 < DataGridView2.RowCount
                        fontTitle = New Font("Arial", 9, FontStyle.Regular)
                        ' Payment columns 0, 1 and 3 are placed at offsets 0, 200 and 400, in a
                        ' box the size of txtarea as it was last measured above.
                        strPageNumber = DataGridView2.Rows.Item(Me.intkeepindex3).Cells.Item(0).Value
                        g.DrawString(strPageNumber, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                        xpos += 200
                        strPageNumber = DataGridView2.Rows.Item(Me.intkeepindex3).Cells.Item(1).Value
                        g.DrawString(strPageNumber, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                        xpos += 200

                        strPageNumber = DataGridView2.Rows.Item(Me.intkeepindex3).Cells.Item(3).Value

                        ' The payment amount gets the currency title the same way as the charge
                        ' amounts.
                        If strPageNumber.IndexOf("(") > -1 Then
                            strPageNumber = strPageNumber.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                        Else
                            strPageNumber = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & strPageNumber
                        End If

                        g.DrawString(strPageNumber, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                        ' As with the charge rows, the index advances before the page check, so a
                        ' page break never repeats a payment.
                        Me.intkeepindex3 += 1
                        xpos = leftEdge
                        ypos += fontTitle.GetHeight(e.Graphics) + 5

                        If ypos >= bottomEdge Then
                            Exit While
                        End If

                    End While
                End If

            Case "DoublePrint"
                ' The copy is drawn from one 10-point line and topEdge below the midpoint between
                ' topEdge and bottomEdge, and is as tall as the first copy less the spare line after
                ' its note. It fits only if it then ends above bottomEdge. For example, top 50 and
                ' bottom 1000 give a midpoint of 525, and a first copy ending at 400 with no note
                ' gives a copy ending at 400 + 525 + 16 = 941. Otherwise the page is blanked and
                ' the job is cancelled.
                If ypos + (bottomEdge - topEdge) / 2 + topEdge + New Font("Arial", 10, FontStyle.Bold).GetHeight(e.Graphics) - IIf(TxtNote.Text = "", 0, New Font("Arial", 8, FontStyle.Regular).GetHeight(e.Graphics)) < bottomEdge Then
                    ' A first copy that overflowed reaches this test with ypos at or past
                    ' bottomEdge, so a double print can only go ahead when the whole first copy
                    ' fits on one page.
                    fontTitle = New Font("Arial", 10, FontStyle.Bold)
                    xpos = leftEdge
                    ' The text is drawn 30 above the midpoint, and ypos then moves to the
                    ' midpoint, so the cut line sits 30 below the text: top 50 and bottom 1000 put
                    ' the text at 495 and the line at 525.
                    ypos = (bottomEdge - topEdge) / 2 + topEdge - 30
                    g.DrawString(My.Resources.FormTitle.String62, fontTitle, Brushes.Black, xpos, ypos)

                    If ypos < (bottomEdge - topEdge) / 2 + topEdge Then
                        ypos = (bottomEdge - topEdge) / 2 + topEdge
                    End If

                    xpos = leftEdge
                    ' The two images mark the ends of the cut line, drawn 6 above it at leftEdge
                    ' and at rightEdge - 20, and the gray line runs between leftEdge + 20 and
                    ' rightEdge - 20.
                    g.DrawImage(PicCut2.Image, xpos, ypos - 6)
                    xpos = rightEdge - leftEdge + leftEdge - 20
                    g.DrawImage(PicCut.Image, xpos, ypos - 6)
                    xpos = leftEdge
                    g.DrawLine(New Pen(Brushes.Gray), CSng(leftEdge + 20), ypos, CSng(rightEdge - leftEdge + leftEdge - 20), ypos)
                    ypos = ypos + fontTitle.GetHeight(e.Graphics) + topEdge
                    ' Switching to "SecondSheet" and zeroing the row, totals and note counters
                    ' makes the block below draw the copy again from its first row; intkeepindex3
                    ' is left as it is because the copy prints no payments.
                    PrintSitut = "SecondSheet"
                    Me.intkeepindex = 0
                    Me.intkeepindex2 = 0
                    Me.intkeepstart = 0
                Else
                    ' The white fill covers everything already drawn on this page before the job
                    ' is cancelled.
                    g.FillRectangle(Brushes.White, e.PageBounds.Left, e.PageBounds.Top, e.PageBounds.Width, e.PageBounds.Height)
                    Me.intkeepindex = 0
                    Me.intkeepindex2 = 0
                    Me.intkeepindex3 = 0
                    Me.intkeepstart = 0
                    ' The message comes after the counters are zeroed: while it is open, the print
                    ' preview may start the document again, which then begins at the first row.
                    MsgBox(My.Resources.MsgBoxGeneral.String109, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                    e.Cancel = True
                End If

        End Select

        ' The copy repeats the logo, header, headings, rows, totals and note of the first copy,
        ' with a different resource suffix in the title. Its loops do not test bottomEdge and
        ' depend on the fit test made in the "DoublePrint" case.
        If PrintSitut = "SecondSheet" Then
            If dtManager.Count > 0 AndAlso dtManager(0).Item("MG_Logo").ToString <> "" AndAlso File.Exists(dtManager(0).Item("MG_Logo").ToString) Then 'if the path exsit
                LoadImage = New Bitmap(dtManager(0).Item("MG_Logo").ToString)
                imageScale = 1.0F
                ' The same fit loop as for the first logo, so both copies show the logo at the
                ' same scale.
                Do Until LoadImage.Width * imageScale <= MaxImageWidth AndAlso LoadImage.Height * imageScale <= MaxImageHeight
                    imageScale = If(imageScale > 0.15, imageScale - 0.1, imageScale / 2) 'changes the scale so the image can fit.
                Loop
                xpos = leftEdge + ((rightEdge - leftEdge) - LoadImage.Width * imageScale) / 2
                g.DrawImage(LoadImage, xpos, ypos, LoadImage.Width * imageScale, LoadImage.Height * imageScale)
                ypos = ypos + (LoadImage.Height * imageScale)
            End If
            ' Draw the title
            fontTitle = New Font("Arial", 16, FontStyle.Bold)
            strPageNumber = Me.Text & My.Resources.FormTitle.String58
            xpos = leftEdge + ((rightEdge - leftEdge) - g.MeasureString(strPageNumber, fontTitle).Width) / 2
            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
            xpos = leftEdge
            ypos += fontTitle.GetHeight(e.Graphics) + 5
            fontTitle = New Font("Arial", 10, FontStyle.Regular)
            xpos = leftEdge
            g.DrawString(LblDateTitle.Text & ": " & DateTimePicker1.Text, fontTitle, Brushes.Black, xpos, ypos)
            xpos = rightEdge - g.MeasureString(Me.LblNumberTitle.Text & ": " & TxtId.Text, fontTitle).Width
            g.DrawString(LblNumberTitle.Text & ": " & TxtId.Text, fontTitle, Brushes.Black, xpos, ypos)
            ypos += fontTitle.GetHeight(e.Graphics) + 5
            xpos = leftEdge
            g.DrawString(LblFromTitle.Text & ": " & CombFrom.Text, fontTitle, Brushes.Black, xpos, ypos)

            If dtManager.Count > 0 AndAlso dtManager(0).Item("MG_Name").ToString <> "" Then
                strPageNumber = My.Resources.FormTitle.String53 & ": " & dtManager(0).Item("MG_Name").ToString
                xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
            End If

            ypos += fontTitle.GetHeight(e.Graphics) + 5
            xpos = leftEdge

            g.DrawString(BeforeAddProperty.lblPropertynameTitle.Text & ": " & (CombHouse.Text).Trim, fontTitle, Brushes.Black, xpos, ypos)

            ' This uses the dtHouse position found at the start of the call, the same as the first
            ' copy.
            dtManagerComp.RowFilter = "UBfield_01='" & dtHouse(intLastSelectIndex).Item("MG_Id").ToString & "'"

            If dtManagerComp.Count > 0 AndAlso dtManagerComp(0).Item("UBfield_02").ToString <> "" Then
                strPageNumber = Manager.LblCompanyName.Text & ": " & dtManagerComp(0).Item("UBfield_02").ToString
                xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
            End If

            ypos += fontTitle.GetHeight(e.Graphics) + 5
            xpos = leftEdge
            strPageNumber = My.Resources.FormTitle.String7 & ": " & strLastSelectAddress
            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
            ypos += fontTitle.GetHeight(e.Graphics) + 5
            fontTitle = New Font("Arial", 9, FontStyle.Regular)
            xpos = leftEdge
            g.FillRectangle(Brushes.Silver, xpos, ypos, rightEdge - leftEdge, fontTitle.GetHeight(e.Graphics) + 5)
            g.DrawRectangle(Pens.Black, xpos, ypos, rightEdge - leftEdge, fontTitle.GetHeight(e.Graphics) + 5)
            ypos += 2
            xpos = leftEdge
            ' Draw the column headings
            g.DrawString(DataGridView1.Columns.Item(0).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 110
            g.DrawString(DataGridView1.Columns.Item(1).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 110
            g.DrawString(DataGridView1.Columns.Item(2).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 60
            g.DrawString(DataGridView1.Columns.Item(3).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 90
            g.DrawString(DataGridView1.Columns.Item(5).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos += 60
            g.DrawString(DataGridView1.Columns.Item(6).HeaderText, fontTitle, Brushes.Black, xpos, ypos)
            xpos = leftEdge
            ypos += fontTitle.GetHeight(e.Graphics) + 5

            ' With no charge rows the copy stops after its column headings.
            If Me.DataGridView1.Rows.Count > 0 Then

                ' intkeepindex was reset to 0 above, so this prints every row in one pass.
                While Me.intkeepindex < Me.DataGridView1.Rows.Count

                    fontTitle = New Font("Arial", 8, FontStyle.Regular)
                    linecount = 1
                    txt = CStr(DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(0).Value)

                    Do

                        txtarea = New SizeF(110, (fontTitle.GetHeight(e.Graphics) * linecount) + 1)

                        ' Calculate the area needed to draw the string one line below where the last string was drawn
                        g.MeasureString(txt, fontTitle, txtarea, sf, charfitted, linesfilled)

                        If charfitted < txt.Length Then
                            'if the string is too long, increase the text area by one line height
                            linecount += 1
                        End If

                    Loop Until charfitted >= txt.Length

                    g.DrawString(txt, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                    xpos += 110

                    If DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(1).Value.ToString.IndexOf("(") > -1 Then
                        txt = DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(1).Value.ToString.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                    Else
                        txt = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(1).Value
                    End If

                    g.DrawString(txt, fontTitle, Brushes.Black, xpos, ypos)
                    xpos += 110

                    If DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(2).Value.ToString.IndexOf("(") > -1 Then
                        txt = DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(2).Value.ToString.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                    Else
                        txt = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(2).Value
                    End If

                    g.DrawString(txt, fontTitle, Brushes.Black, xpos, ypos)
                    xpos += 60

                    If DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(3).Value.ToString.IndexOf("(") > -1 Then
                        txt = DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(3).Value.ToString.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                    Else
                        txt = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(3).Value
                    End If

                    g.DrawString(txt, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                    xpos += 90

                    If DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(5).Value.ToString.IndexOf("(") > -1 Then
                        txt = DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(5).Value.ToString.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString)
                    Else
                        txt = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(5).Value
                    End If

                    g.DrawString(txt, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                    xpos += 60

                    txt = CStr(DataGridView1.Rows.Item(Me.intkeepindex).Cells.Item(6).Value)

                    Do

                        'reset area needed for measuring the text
                        txtarea = New SizeF(CSng(rightEdge - leftEdge - 430), (fontTitle.GetHeight(e.Graphics) * linecount) + 1)

                        ' Calculate the area needed to draw the string one line below where the last string was drawn
                        g.MeasureString(txt, fontTitle, txtarea, sf, charfitted, linesfilled)

                        If charfitted < txt.Length Then
                            'if the string is too long, increase the text area by one line height
                            linecount += 1
                        End If

                    Loop Until charfitted >= txt.Length

                    g.DrawString(txt, fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                    Me.intkeepindex += 1
                    xpos = leftEdge
                    ' Row heights follow the same shared linecount rule as in the first copy.
                    ypos += txtarea.Height

                End While

                ' All four total lines are printed, starting from the counter reset to 0 before
                ' the copy.
                While Me.intkeepindex2 <= 3

                    Select Case Me.intkeepindex2

                        Case 0
                            fontTitle = New Font("Arial", 8, FontStyle.Bold)

                            If LblSubTotal.Text.IndexOf("(") > -1 Then
                                strPageNumber = LblSubTotalTitle.Text & " " & LblSubTotal.Text.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString) 'in parentheses
                            Else
                                strPageNumber = LblSubTotalTitle.Text & " " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblSubTotal.Text
                            End If

                            xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)

                        Case 1
                            fontTitle = New Font("Arial", 8, FontStyle.Regular)

                            If LblTax.Text.IndexOf("(") > -1 Then
                                strPageNumber = LblTxtTitle.Text & " " & LblTax.Text.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString) 'in parentheses
                            Else
                                strPageNumber = LblTxtTitle.Text & " " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblTax.Text
                            End If

                            xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)

                        Case 2
                            fontTitle = New Font("Arial", 8, FontStyle.Regular)

                            If LblTruly1.Visible Then
                                strPageNumber = LblTrulyTitle.Text & " (" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & TxtTruly.Text & ")" 'in parentheses
                            Else
                                strPageNumber = LblTrulyTitle.Text & " " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & TxtTruly.Text
                            End If

                            xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)
                        Case 3
                            fontTitle = New Font("Arial", 8, FontStyle.Bold)

                            If LblBalance.Text.IndexOf("(") > -1 Then
                                strPageNumber = LblBalanceTitle.Text & " " & LblBalance.Text.Replace("(", "(" & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString) 'in parentheses
                            Else
                                strPageNumber = LblBalanceTitle.Text & " " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblBalance.Text
                            End If

                            xpos = rightEdge - g.MeasureString(strPageNumber, fontTitle).Width
                            g.DrawString(strPageNumber, fontTitle, Brushes.Black, xpos, ypos)

                    End Select

                    Me.intkeepindex2 += 1
                    ypos += fontTitle.GetHeight(e.Graphics) + 5

                End While

                ' The note heading is always drawn in the copy, even when the note is empty.
                xpos = leftEdge
                fontTitle = New Font("Arial", 9, FontStyle.Bold)
                g.FillRectangle(Brushes.Silver, xpos, ypos, rightEdge - leftEdge, fontTitle.GetHeight(e.Graphics) + 5)
                ypos += 2
                g.DrawString(LblNoteTitle.Text, fontTitle, Brushes.Black, xpos, ypos)
                ypos += fontTitle.GetHeight(e.Graphics) + 5

                ' Each pass draws the remaining note into the space down to bottomEdge and moves
                ' ypos by the lines drawn plus 5, without the spare line the first copy adds.
                While intkeepstart < TxtNote.Text.Length

                    fontTitle = New Font("Arial", 8, FontStyle.Regular)
                    txtarea = New SizeF(rightEdge - leftEdge, bottomEdge - ypos)
                    ' Calculate the area needed to draw the string one line below where the last string was drawn
                    g.MeasureString(Mid(Me.TxtNote.Text, Me.intkeepstart + 1), fontTitle, txtarea, sf, charfitted, linesfilled)
                    g.DrawString(Mid(Me.TxtNote.Text, Me.intkeepstart + 1), fontTitle, Brushes.Black, New RectangleF(xpos, ypos, txtarea.Width, txtarea.Height), sf)
                    Me.intkeepstart = Me.intkeepstart + charfitted
                    ypos += fontTitle.GetHeight(e.Graphics) * linesfilled + 5

                End While

            End If
        End If

        ' dtManager is still needed for the logo and name until this point, so the views are
        ' released only here.
        dtManager.Dispose()
        dtRoom.Dispose()
        dtHouse.Dispose()

        ' Reaching bottomEdge anywhere above means more content remains, so the page number goes
        ' up and is printed 50 below bottomEdge with a second resource suffix. The counters keep
        ' their values so the next call resumes, and another page is requested.
        If ypos >= bottomEdge Then
            Me.PageNumber += 1
            fontTitle = New Font("Arial", 9, FontStyle.Regular)
            xpos = leftEdge + ((rightEdge - leftEdge) - g.MeasureString(My.Resources.FormTitle.String61 & Me.PageNumber.ToString, fontTitle).Width) / 2
            ypos = bottomEdge + 50
            ' On the third overflowing page PageNumber is 3, so the label reads the resource
            ' caption, 3, then the suffix.
            g.DrawString(My.Resources.FormTitle.String61 & Me.PageNumber.ToString & My.Resources.FormTitle.String32, fontTitle, Brushes.Black, xpos, ypos)
            e.HasMorePages = True
        Else
            ' The last page gets the resource line at bottomEdge; its page number is printed only
            ' outside the double-print modes, also at bottomEdge and centred.
            fontTitle = New Font("Arial", 10, FontStyle.Bold)
            xpos = leftEdge
            ypos = bottomEdge
            g.DrawString(My.Resources.FormTitle.String62, fontTitle, Brushes.Black, xpos, ypos)

            ' After a copy that fit, PrintSitut is "SecondSheet" here, so a double print never
            ' shows a page number.
            If PrintSitut <> "DoublePrint" AndAlso PrintSitut <> "SecondSheet" Then
                Me.PageNumber += 1

                fontTitle = New Font("Arial", 9, FontStyle.Regular)
                xpos = leftEdge + ((rightEdge - leftEdge) - g.MeasureString(My.Resources.FormTitle.String61 & Me.PageNumber.ToString, fontTitle).Width) / 2
                ypos = bottomEdge
                g.DrawString(My.Resources.FormTitle.String61 & Me.PageNumber.ToString, fontTitle, Brushes.Black, xpos, ypos)

            End If


            ' Zeroing PageNumber and every counter lets the next job, or a preview redraw, start
            ' from the first row.
            e.HasMorePages = False
            Me.PageNumber = 0
            Me.intkeepindex = 0
            Me.intkeepindex2 = 0
            Me.intkeepindex3 = 0
            Me.intkeepstart = 0

        End If

        ' Restoring "DoublePrint" means a later run of the same document draws the first copy and
        ' the test for a second copy again.
        If PrintSitut = "SecondSheet" Then
            PrintSitut = "DoublePrint"
        End If

        ' This clears only the local reference; the Graphics object belongs to the event arguments
        ' and is not disposed here.
        g = Nothing

    End Sub

End Class
