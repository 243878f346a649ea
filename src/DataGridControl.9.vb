Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

    Dim RowCount As Integer

    Private Sub mdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
        Dim graphicsObj As System.Drawing.Graphics = e.Graphics
        Dim leftMargin As Single = e.MarginBounds.Left
        Dim topMargin As Single = e.MarginBounds.Top
        Dim strFormat As New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.LineLimit)

        Dim charactersOnPage As Integer
        Dim linesPerPage As Integer = 0
        Dim cellLines As Integer

        Dim CellContent As String = ""
        Dim CellFont As System.Drawing.Font  'create a font for the cell content
        CellFont = New System.Drawing.Font("Arial", 16, FontStyle.Bold)  'assign a font type to the font variable

        'Insert Title
        Dim cellSize As System.Drawing.SizeF
        ' Centers the title within the margins.
        leftMargin = e.MarginBounds.Left + (e.MarginBounds.Width - graphicsObj.MeasureString(Me.LblTitle.Text, CellFont).Width) / 2  'determine the header's left margin x coordinate
        graphicsObj.DrawString(Me.LblTitle.Text, CellFont, System.Drawing.Brushes.Black, leftMargin, topMargin)

        leftMargin = e.MarginBounds.Left
        '***Start The Last Row Data
        topMargin += CellFont.GetHeight(e.Graphics) + 5 'Count the y coordinate for the row's cell data
        '***Start to print data if who write any search condition

        CellFont = New Font("Arial", 10, FontStyle.Regular) 'change the font type to

        ' A control's Visible is false when its parent is hidden. When UnclearBut hides
        ' PanelSearchBar, none of the search conditions are printed.
        If ComboCon1.Visible Then
            'Print Search Condition 1
            graphicsObj.DrawString(Me.LblCon1.Text & " : " & Me.ComboCon1.Text, CellFont, System.Drawing.Brushes.Black, leftMargin, topMargin)
            topMargin += CellFont.GetHeight(e.Graphics) + 5 'Count the y coordinate for the row's cell data
        End If

        If ComboCon2.Visible Then
            'Print Search Condition 2
            graphicsObj.DrawString(Me.LblCon2.Text & " : " & Me.ComboCon2.Text, CellFont, System.Drawing.Brushes.Black, leftMargin, topMargin)
            topMargin += CellFont.GetHeight(e.Graphics) + 5 'Count the y coordinate for the row's cell data
        End If

        If DateTimeFrom.Visible Then
            'Print Search Condition Prior Date.....
            graphicsObj.DrawString(Me.LblPrior.Text & " : " & Me.DateTimeFrom.Text & " ~ " & Me.DateTimeTo.Text, _
                                     CellFont, System.Drawing.Brushes.Black, leftMargin, topMargin)
            topMargin += CellFont.GetHeight(e.Graphics) + 5 'Count the y coordinate for the row's cell data
        End If

        CellFont = New Font("Arial", 9, FontStyle.Regular) 'change the font type to
        'Let the column title have GURY background
        graphicsObj.FillRectangle(System.Drawing.Brushes.Silver, leftMargin, topMargin, _
                                  e.MarginBounds.Width, CellFont.GetHeight(e.Graphics) + 5)
        graphicsObj.DrawRectangle(System.Drawing.Pens.Black, leftMargin, topMargin, e.MarginBounds.Width, _
                                  CellFont.GetHeight(e.Graphics) + 5)
        ' Nudges the header text 2 units down inside the silver band.
        topMargin += 2
        'Print Column Title
        For index As Integer = 0 To DGV_Up.ColumnCount - 1 'print each header's content
            'if colmns is visiable, output it
            If DGV_Up.Columns(index).Visible = True Then
                graphicsObj.DrawString(DGV_Up.Columns(index).HeaderText, CellFont, _
                                         System.Drawing.Brushes.Black, leftMargin, topMargin)

                ' Screen pixel widths are scaled so that the whole grid spans 900 page units. For
                ' example, an 80-pixel column on a 1000-pixel grid gets 72 units. Hidden columns
                ' take no space.
                leftMargin += DGV_Up.Columns(index).Width * (900 / DGV_Up.Width)  'x scale
            End If
        Next

        leftMargin = e.MarginBounds.Left
        topMargin += CellFont.GetHeight(e.Graphics) + 5 'Count the y coordinate for the row's cell data

        ''''''''''''''''''Print Data'''''''''''''''''''''''''
        If DGV_Up.Rows.Count > 0 Then
            ' Picks up at the row where the previous page stopped.
            While RowCount < DGV_Up.Rows.Count
                'reinit the font and linesPerPage
                CellFont = New Font("Arial", 9, FontStyle.Regular) 'change the font type to cellFont for measuremnt

                linesPerPage = 1

                For index1 As Integer = 0 To DGV_Up.ColumnCount - 1 'print each cell's content
                    If DGV_Up.Columns(index1).Visible = True Then 'if colmns is visiable, output it

                        ' Grows the cell rectangle one line at a time until MeasureString reports
                        ' that every character fits. With LineLimit set, partial lines are not
                        ' counted, so the text is never clipped.
                        Do

                            If DGV_Up.Columns(index1).ValueType Is GetType(Decimal) Then
                                'The Money Column
                                CellContent = CheckNegativeWithCurrence(CDec(DGV_Up.Rows(RowCount).Cells(index1).Value))

                            ElseIf DGV_Up.Columns(index1).ValueType Is GetType(Date) Then
                                'The Date Column
                                CellContent = Format(DGV_Up.Rows(RowCount).Cells(index1).Value, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)

                            ElseIf (ActiveFormName = "AutoInvoice" AndAlso index1 = 2 AndAlso _
                                                          DGV_Up.Rows(RowCount).Cells(index1).Value <> "----------") Then
                                'The Number of Tenant Column
                                CellContent = CheckNegativeWithCurrence(CDec(DGV_Up.Rows(RowCount).Cells(index1).Value))

                            ElseIf (ActiveFormName = "AvailableProperty" Or ActiveFormName = "AvailableTenant") AndAlso index1 = 2 Then
                                'The Tenant Column
                                Dim SplitArr() As String = DGV_Up.Rows(RowCount).Cells(index1).Value.ToString.Split("/"c)
                                ' Values of the form "n/text" print their first part through
                                ' CheckNegativeWithCurrence. Values without a slash print
                                ' unchanged.
                                CellContent = If(SplitArr.Length >= 2, CheckNegativeWithCurrence(CDec(SplitArr(0))) & "/" & SplitArr(1), DGV_Up.Rows(RowCount).Cells(index1).Value)
                            Else
                                CellContent = DGV_Up.Rows(RowCount).Cells(index1).Value & "" 'assign the cell content for the cellConent variable; an empty cell prints empty
                            End If

                            cellSize = New SizeF(CSng(DGV_Up.Columns(index1).Width * (900 / DGV_Up.Width)), CSng(CellFont.GetHeight(e.Graphics) * linesPerPage)) 'determine the area of the cell content
                            graphicsObj.MeasureString(CellContent, CellFont, cellSize, strFormat, _
                                                          charactersOnPage, cellLines) 'determine how many words will fit into the area

                            ' Not everything fit, so remeasure with one more line.
                            If charactersOnPage < CellContent.Length Then
                                linesPerPage += 1 'increase the lines Per Page
                            End If

                        Loop While charactersOnPage < CellContent.Length

                        graphicsObj.DrawString(CellContent, CellFont, System.Drawing.Brushes.Black, _
                                                  New RectangleF(leftMargin, topMargin, cellSize.Width, cellSize.Height), _
                                                  strFormat) 'draw the cell content onto the page

                        leftMargin += DGV_Up.Columns(index1).Width * (900 / DGV_Up.Width) 'change the x coordinate for the next column's cell data
                    End If
                Next

                RowCount += 1
                leftMargin = e.MarginBounds.Left
                topMargin += cellSize.Height
                ' Stops when another line would cross the bottom margin. RowCount stays where it
                ' is, so the next PrintPage call continues from there.
                If topMargin >= e.MarginBounds.Bottom - CellFont.GetHeight(e.Graphics) Then
                    Exit While
                End If
            End While
        End If

        ''''''''''''''''''Print Total Row Data'''''''''''''''''''''
        If DGV_Total.Visible AndAlso RowCount = DGV_Up.Rows.Count Then
            CellFont = New Font("Arial", 9, FontStyle.Regular)
            leftMargin = e.MarginBounds.Left
            'print total row background GURY
            graphicsObj.FillRectangle(System.Drawing.Brushes.Silver, _
                                      leftMargin, topMargin, e.MarginBounds.Width, CellFont.GetHeight(e.Graphics) + 5)
            topMargin += 2
            'print total row content
            For index3 As Integer = 0 To DGV_Total.ColumnCount - 1 'print each header's content
                ' Tag.ToString needs every total cell to have a Tag. All five are set when the
                ' totals grid is built.
                graphicsObj.DrawString(DGV_Total.Rows(0).Cells(index3).Tag.ToString, CellFont, _
                                         System.Drawing.Brushes.Black, leftMargin, topMargin)

                leftMargin += DGV_Total.Columns(index3).Width * (900 / DGV_Total.Width)
            Next
            ' Overwritten by the page-number block below, which makes the final HasMorePages
            ' decision.
            e.HasMorePages = False
        End If

        'Print "Page Number"
        If topMargin >= e.MarginBounds.Bottom - CellFont.GetHeight(e.Graphics) Then
            'page is full and it needs to print "Page Number" out then new page
            PageNumber += 1
            CellFont = New Font("Arial", 9, FontStyle.Regular)
            leftMargin = e.MarginBounds.Left + (e.MarginBounds.Width - graphicsObj.MeasureString(My.Resources.FormTitle.String61 & PageNumber.ToString, CellFont).Width) / 2  'determine the header's left margin x coordinate
            ' The page number is drawn 50 units below the bottom margin bound, so it does not
            ' collide with the rows.
            topMargin = e.MarginBounds.Bottom + 50
            graphicsObj.DrawString(My.Resources.FormTitle.String61 & PageNumber.ToString & My.Resources.FormTitle.String32, CellFont, Brushes.Black, leftMargin, topMargin)
            e.HasMorePages = True
        Else
            'page is not full yet so it still print "Page Number" out but stil in the page
            PageNumber += 1
            CellFont = New Font("Arial", 9, FontStyle.Regular)
            leftMargin = e.MarginBounds.Left + (e.MarginBounds.Width - graphicsObj.MeasureString(My.Resources.FormTitle.String61 & PageNumber.ToString, CellFont).Width) / 2  'determine the header's left margin x coordinate
            topMargin = e.MarginBounds.Bottom + 50
            graphicsObj.DrawString(My.Resources.FormTitle.String61 & PageNumber.ToString, CellFont, Brushes.Black, leftMargin, topMargin)

            e.HasMorePages = False
            ' Resets the counters so the next print job starts at page 1 and row 0. They are reset
            ' only when no more pages follow.
            PageNumber = 0
            RowCount = 0 'reinit RowCount to prepare for the next print command
        End If
        'end the object
        graphicsObj = Nothing
    End Sub


    Private Sub DataGridControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' On high-DPI screens the font is shrunk once. The >= 7 check stops the new Font from
        ' being reassigned on every Paint, since setting Font causes another repaint.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                Me.Font = New System.Drawing.Font(Font.Name, 6.5)
            End If
        End If
    End Sub

    Private Sub DGV_Up_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Up.CellContentClick

    End Sub

    Private Sub UnclearBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnclearBut.Click
        Me.LblTitle.Text = Me.UnclearBut.Text & " " & MDI_Main.ViewMenu_Receive.Text
        Me.PanelSearchBar.Visible = False
        ' Lets the hidden panel and the new title repaint before the long fill loop.
        Application.DoEvents()
        MDI_Main.Cursor = Cursors.WaitCursor
        Me.DGV_Up.Rows.Clear()
        ' Column value types must be set before rows are added. PrintPage and CellFormatting
        ' decide date or money formatting from them: column 1 is Date and columns 5 to 7 are
        ' Decimal, except that columns 6 and 7 are text for one item, whose rows show
        ' StrNotApplicable there.
        Me.DGV_Up.Columns(0).ValueType = GetType(String)
        Me.DGV_Up.Columns(1).ValueType = GetType(Date)
        Me.DGV_Up.Columns(2).ValueType = GetType(String)
        Me.DGV_Up.Columns(3).ValueType = GetType(String)
        Me.DGV_Up.Columns(4).ValueType = GetType(String)
        Me.DGV_Up.Columns(5).ValueType = GetType(Decimal)
        Me.DGV_Up.Columns(6).ValueType = IIf(Con2Id(Me.ComboCon2.SelectedIndex) <> "-A-", GetType(String), GetType(Decimal))
        Me.DGV_Up.Columns(7).ValueType = Me.DGV_Up.Columns(6).ValueType
        Me.DGV_Up.Columns(8).ValueType = GetType(String)

        'Declare a Recdataview By the detail search condition
        Dim RecDV As New DataView(TheDataSet.Tables("Rec"))
        ' Only receipts with an outstanding balance, newest first by date and then time.
        RecDV.RowFilter = "Rec_Balance <> 0"
        RecDV.Sort = "Rec_Date DESC,Rec_Time DESC"
        '--Caculate Received Column SubTotal
        Dim ReceivedEpxend As Decimal = 0
        Dim ReceivedEpxendTol As Decimal = 0
        Dim TrulyTolTemp As Decimal = 0
        Dim NotApp As Boolean = False
        Try
            ' With no unpaid receipts the grid stays empty, and the totals row still shows zero
            ' sums.
            If RecDV.Count > 0 Then

                'Two Row Data View
                Dim RecDDV As New DataView(TheDataSet.Tables("RecD"))
                Dim RecPDV As New DataView(TheDataSet.Tables("RecP"))

                Dim PropCon As String = ""
                Dim PPDV As New DataView(TheDataSet.Tables("PP"))
                ' Find needs each view sorted on the key being searched.
                PPDV.Sort = "PP_Id"
                Dim PPRow As Integer = -1

                Dim TDV As New DataView(TheDataSet.Tables("T"))
                TDV.Sort = "Ten_Id"
                Dim TenRow As Integer = -1

                Dim PDV As New DataView(TheDataSet.Tables("P"))
                PDV.Sort = "Peop_Id"
                Dim PeopRow As Integer = -1

                Dim DetailDate As String = ""

                For ii = 0 To RecDV.Count - 1
                    PropCon = ""
                    ' RecDDV keeps this filter (this receipt, this property) for the tax loops
                    ' further down, so the single-property subtotal counts only that property's
                    ' detail rows. Filtering it again in between would change those sums.
                    If Con2Id(Me.ComboCon2.SelectedIndex) <> "-A-" Then
                        'Only Search One Property
                        RecDDV.RowFilter = "Rec_Id='" & RecDV.Item(ii).Item("Rec_Id").ToString & "' and PP_Id='" & Con2Id(Me.ComboCon2.SelectedIndex) & "'"
                        If RecDDV.Count <> 0 Then
                            'It has the assign property or room so it must add it.
                            PropCon = ComboCon2.Text
                        End If
                    Else
                        'Search all property 
                        RecDDV.RowFilter = "Rec_Id='" & RecDV.Item(ii).Item("Rec_Id").ToString & "'"
                        ' Joins the names of every property on the receipt with " / ". Detail rows
                        ' whose PP_Id is not in PP are skipped.
                        For jj As Integer = 0 To RecDDV.Count - 1
                            'Find the property id's name for the datatable
                            PPRow = PPDV.Find(RecDDV.Item(jj).Item("PP_Id").ToString)
                            If PPRow > -1 Then
                                PropCon &= IIf(PropCon = "", "", " / ") & PPDV.Item(PPRow).Item("PP_Name").ToString
                            End If
                        Next
                    End If

                    ' Receipts with no matching property name (or, for one property, no detail row
                    ' for it) get no grid row.
                    If PropCon <> "" Then
                        '--Realase the data view columns
                        Me.DGV_Up.Rows.Add()
                        ' Every listed row has a nonzero balance, so all rows are shown in red.
                        Me.DGV_Up.Rows(Me.DGV_Up.RowCount - 1).DefaultCellStyle.ForeColor = Color.Red
                        'Add Column Language'
                        With Me.DGV_Up.Rows(Me.DGV_Up.RowCount - 1)
                            .Cells(0).Value = FindingRentalHouseRoomName(RecDV.Item(ii).Item("House_Id").ToString)
                            .Cells(1).Value = TranslateDate(RecDV.Item(ii).Item("Rec_Date").ToString)

                            '--Add Detial Date Prior Language
                            RecPDV.RowFilter = "Rec_Id='" & RecDV.Item(ii).Item("Rec_Id").ToString & "'"
                            ' Sorted ascending and read backwards, so payment dates list newest
                            ' first, comma separated.
                            RecPDV.Sort = "RP_Date"
                            DetailDate = ""
                            If RecPDV.Count > 0 Then
                                'Got the correct result
                                For jj As Integer = RecPDV.Count - 1 To 0 Step -1 'from the newest file to the oldest file
                                    If DetailDate <> "" Then
                                        DetailDate &= ", "
                                    End If
                                    DetailDate &= TranslateDateFromDB(RecPDV.Item(jj).Item("RP_Date").ToString)
                                Next
                            End If
                            .Cells(2).Value = DetailDate


                            '--Add Receive from company or people
                            'For Company'
                            TenRow = TDV.Find(RecDV.Item(ii).Item("Rec_from").ToString)
                            'For People'
                            PeopRow = PDV.Find(RecDV.Item(ii).Item("Rec_from").ToString)
                            ' A tenant match takes priority over a people match. If neither
                            ' matches, the payer cell stays empty.
                            If TenRow > -1 Then
                                .Cells(3).Value = TDV.Item(TenRow).Item("Ten_Company").ToString
                            ElseIf PeopRow > -1 Then
                                ' People ids starting with "L" are shown by FindLandlordName with
                                ' a String8 suffix in brackets.
                                If RecDV.Item(ii).Item("Rec_from").ToString.Substring(0, 1) = "L" Then
                                    .Cells(3).Value = FindLandlordName(RecDV.Item(ii).Item("Rec_from").ToString) & " (" & My.Resources.FormTitle.String8 & ")"
                                Else
                                    .Cells(3).Value = PDV.Item(PeopRow).Item("Peop_Name").ToString
                                End If
                            End If

                            '--Add Property Name
                            .Cells(4).Value = PropCon
                            '--Add Received Tax and Expend Column
                            If Con2Id(Me.ComboCon2.SelectedIndex) <> "-A-" Then
                                'Only one propperty
                                ReceivedEpxend = 0
                                ' When UBfield_01 is "1", tax is included. For example, a received
                                ' line of 100 with tax 5 and an expense line of 30 with no tax
                                ' give 75. Without tax they give 70.
                                If RecDV.Item(ii).Item("UBfield_01").ToString = "1" Then
                                    'Add the Tax in Received Dollar
                                    For jj = 0 To RecDDV.Count - 1
                                        If CBool(RecDDV.Item(jj).Item("RD_RecOrExp")) Then
                                            'paid (add)
                                            ReceivedEpxend = ReceivedEpxend + (CDec(RecDDV.Item(jj).Item("RD_Total")) + CDec(RecDDV.Item(jj).Item("RD_Tax")))
                                        Else
                                            'unpaid (minus)
                                            ReceivedEpxend = ReceivedEpxend - (CDec(RecDDV.Item(jj).Item("RD_Total")) + CDec(RecDDV.Item(jj).Item("RD_Tax")))
                                        End If
                                    Next
                                Else
                                    'Dont plus the tax amount in my rent dolalrs
                                    For jj = 0 To RecDDV.Count - 1
                                        If CBool(RecDDV.Item(jj).Item("RD_RecOrExp")) Then
                                            'paid (add)
                                            ReceivedEpxend = ReceivedEpxend + CDec(RecDDV.Item(jj).Item("RD_Total"))
                                        Else
                                            'unpaid (minus)
                                            ReceivedEpxend = ReceivedEpxend - CDec(RecDDV.Item(jj).Item("RD_Total"))
                                        End If
                                    Next
                                End If
                                .Cells(5).Value = ReceivedEpxend
                                ReceivedEpxendTol += ReceivedEpxend
                                '--Add the Truly Column and Balance Column
                                If CDec(RecDV.Item(ii).Item("Rec_Balance")) = 0 Then
                                    .Cells(6).Value = ReceivedEpxend
                                    TrulyTolTemp += ReceivedEpxend
                                    .Cells(7).Value = 0
                                Else
                                    ' Any row like this makes the totals row show StrNotApplicable
                                    ' for the truly and balance totals.
                                    NotApp = True
                                    .Cells(6).Value = My.Resources.FormTitle.StrNotApplicable
                                    .Cells(7).Value = My.Resources.FormTitle.StrNotApplicable
                                End If
                            Else
                                '--add the truly in the row column
                                If RecDV.Item(ii).Item("UBfield_01").ToString = "1" Then
                                    'Add the Tax in Received Dollar
                                    ReceivedEpxend = CDec(RecDV.Item(ii).Item("Rec_Received")) - CDec(RecDV.Item(ii).Item("Rec_Expend")) + CDec(RecDV.Item(ii).Item("Rec_Tax"))
                                Else
                                    ' Across all properties, the receipt-level totals are used
                                    ' instead of detail rows. For example, 500 received minus 50
                                    ' expended gives 450, or 475 with 25 tax added.
                                    ReceivedEpxend = CDec(RecDV.Item(ii).Item("Rec_Received")) - CDec(RecDV.Item(ii).Item("Rec_Expend"))
                                End If

                                .Cells(5).Value = ReceivedEpxend
                                ReceivedEpxendTol += ReceivedEpxend
                                .Cells(6).Value = CDec(RecDV.Item(ii).Item("Rec_Truly"))
                                TrulyTolTemp += CDec(RecDV.Item(ii).Item("Rec_Truly"))
                                .Cells(7).Value = CDec(RecDV.Item(ii).Item("Rec_Balance"))
                            End If
                            '--Add Rec_ID for fliter
                            .Cells(8).Value = RecDV.Item(ii).Item("Rec_Id").ToString
                        End With
                    End If
                Next
                RecDDV.Dispose()
                PPDV.Dispose()
                PDV.Dispose()
                TDV.Dispose()
                RecDV.Dispose()
            End If
        Catch ex As Exception
            ' On any error the rows already added stay, and the totals below are built from the
            ' partial sums. Execution carries on, so the cursor is still reset at the end.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "DGC_FCRE" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
        End Try


        '--End Modify Row Customize
        Me.DGV_Up.ClearSelection()
        'Modify the Column Header
        With Me.DGV_Up
            ' Headers and widths are applied after filling. Columns 3 and 4 fill the remaining
            ' width, and the fixed pixel widths feed the print scaling.
            .Columns(0).Visible = True
            .Columns(0).HeaderText = MDI_Main.TabHouse.Text
            .Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(0).Width = 80

            .Columns(1).Visible = True
            .Columns(1).HeaderText = Received.LblDateTitle.Text
            .Columns(1).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(1).Width = 70

            .Columns(2).Visible = True
            .Columns(2).HeaderText = Add_ReceivedPayment.LblDate.Text
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(2).Width = 70

            .Columns(3).Visible = True
            .Columns(3).HeaderText = Received.LblFromTitle.Text
            .Columns(3).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(4).Visible = True
            .Columns(4).HeaderText = MDI_Main.EditMenu_ReceiveItem.Text
            .Columns(4).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Columns(5).Visible = True
            .Columns(5).HeaderText = Received.LblSubTotalTitle.Text
            .Columns(5).SortMode = DataGridViewColumnSortMode.Automatic
            .Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(5).Width = 100

            .Columns(6).Visible = True
            .Columns(6).HeaderText = Received.LblTrulyTitle.Text
            .Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(6).Width = 60

            .Columns(7).Visible = True
            .Columns(7).HeaderText = Received.LblBalanceTitle.Text
            .Columns(7).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Columns(7).Width = 60

            .Columns(8).Visible = False
        End With

        'Delete All Data From Total Table
        With Me.DGV_Total
            ' The totals grid is rebuilt from scratch on every call, with five columns.
            .Rows.Clear()
            .Columns.Clear()
            'Create Two Columns in total row
            .Columns.Add("ColumnsTotal", "") 'Total
            .Columns.Add("ColumnsEmpty1", "") 'Empty 1
            .Columns.Add("ColumnsReceivedExpend", "") 'Received / Expend
            .Columns.Add("ColumnsTruly", "") 'Truly
            .Columns.Add("ColumnsBalance", "") 'Balance
            'Total Row Data ROw
            .Rows.Add()
            'Total
            .Rows(0).Cells("ColumnsTotal").Value = My.Resources.FormTitle.String18 'Total
            ' Value is the on-screen text, and Tag is the currency-formatted text that PrintPage
            ' draws.
            .Rows(0).Cells("ColumnsTotal").Tag = My.Resources.FormTitle.String18 'Total
            'Empty 1
            .Rows(0).Cells("ColumnsEmpty1").Value = "" 'Empty 1
            .Rows(0).Cells("ColumnsEmpty1").Tag = "" 'Empty 1
            'Received/Expend
            .Rows(0).Cells("ColumnsReceivedExpend").Value = CheckNegative(ReceivedEpxendTol)
            .Rows(0).Cells("ColumnsReceivedExpend").Tag = CheckNegativeWithCurrence(ReceivedEpxendTol)
            'Truly
            If NotApp = True Then
                .Rows(0).Cells("ColumnsTruly").Value = My.Resources.FormTitle.StrNotApplicable
                .Rows(0).Cells("ColumnsTruly").Tag = My.Resources.FormTitle.StrNotApplicable
                'Balance
                .Rows(0).Cells("ColumnsBalance").Value = My.Resources.FormTitle.StrNotApplicable
                .Rows(0).Cells("ColumnsBalance").Tag = My.Resources.FormTitle.StrNotApplicable
            Else
                .Rows(0).Cells("ColumnsTruly").Value = CheckNegative(TrulyTolTemp)
                .Rows(0).Cells("ColumnsTruly").Tag = CheckNegativeWithCurrence(TrulyTolTemp)
                ' Balance is the received total minus the truly total. For example, 475 minus 400
                ' gives 75.
                Dim Balance As Decimal = ReceivedEpxendTol - TrulyTolTemp
                'Balance
                .Rows(0).Cells("ColumnsBalance").Value = CheckNegative(Balance)
                .Rows(0).Cells("ColumnsBalance").Tag = CheckNegativeWithCurrence(Balance)
            End If

            ' Called directly with Nothing as the event args.
            Call DGV_Up_ColumnWidthChanged(Me.DGV_Up, Nothing)
        End With

        ' PrintPage prints the totals row only while DGV_Total is visible.
        Me.DGV_Total.Visible = True

        'mouse cursor
        MDI_Main.Cursor = Cursors.Default
    End Sub

    Private Sub DGV_Up_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DGV_Up.CellFormatting
        If Me.DGV_Up.Columns(e.ColumnIndex).ValueType Is GetType(Date) Then
            ' In .NET format strings "/" means the culture's date separator. Escaping it keeps
            ' literal slashes for the yyyy/MM/dd setting.
            e.Value = Format(e.Value, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
        ElseIf Me.DGV_Up.Columns(e.ColumnIndex).ValueType Is GetType(Decimal) Then
            e.Value = CheckNegative(CDec(e.Value))
        End If
    End Sub
End Class
