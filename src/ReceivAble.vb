' Builds a receivables view: a list of tenants and people who owe money, and for the chosen one a
' grid of unpaid receipt balances plus rent periods that have fallen due, which can be ticked,
' totalled, printed, exported to CSV or a Word document, or passed to an e-mail preview.
' FillinListbox fills the list and the public array T in step, so list index i maps to T(i + 1).
' Selecting a list entry runs FindingInvoice, which rebuilds the grid from the Rec, RecD, PP, HR
' and R tables and ends by totalling the ticked rows. Printing, export and e-mail all read back
' the grid, the subtotal label and the memo text box rather than the tables, so FindingInvoice
' must have run first. The memo text is kept in RA.mta in the startup folder.
Imports System.IO

Partial Public Class ReceivAble
    ''' <summary>
    ''' Ids of the list entries, aligned with ListBox1. Slot 0 is left without an id by ReDim T(0),
    ''' so the entry at list index i has its id in T(i + 1). Tenant Ten_Id values and person Peop_Id
    ''' values share this one array, which is why later lookups try both tables.
    ''' </summary>
    Public T(0) As String
    ''' <summary>
    ''' Comma-terminated list of house ids collected by FindingInvoice for each due rent period. An
    ''' id is added only if IndexOf does not already find it in the string, and FindingInvoice does
    ''' not clear the string when another entry is selected.
    ''' </summary>
    Dim ThePropertyStr As String = ""
    ''' <summary>
    ''' Set by FindingInvoice from the first receipt row, then overwritten by the first open rental
    ''' row if there is one; reset to empty at each new selection.
    ''' </summary>
    Dim ManagerId As String = ""
    ''' <summary>
    ''' Rebuilds the list and its id array from scratch, then enables export, e-mail and print only
    ''' when at least one entry was found. T must be cut back to its single slot before FillinTenant
    ''' appends; otherwise ids from an earlier fill would stay and shift the list-to-id mapping.
    ''' </summary>
    Sub FillinListbox()
        ListBox1.Items.Clear()
        DataGridView1.Rows.Clear()

        ReDim T(0)
        FillinTenant()

        If ListBox1.Items.Count > 0 Then
            ButExport.Enabled = True
            ButEMail.Enabled = True
            ButPrint.Enabled = True
        Else
            ButExport.Enabled = False
            ButEMail.Enabled = False
            ButPrint.Enabled = False
        End If

        ' Loads the memo saved by Button1_Click; with no file the memo starts blank.
        If File.Exists(Application.StartupPath & "/RA.mta") Then
            TextBox1.Text = File.ReadAllText(Application.StartupPath & "/RA.mta")
        Else
            TextBox1.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Adds each tenant who owes money, then each person with an unpaid receipt, appending the id
    ''' to T as each name is added so the two stay in step. A tenant qualifies by any Rec row from
    ''' them with Rec_Balance above zero, or failing that by any open rental (HR_CloseYN False)
    ''' whose next payment is due. A person qualifies only by unpaid receipts. The Rec and HR views
    ''' are reused with a new RowFilter for each row rather than being rebuilt.
    ''' </summary>
    Private Sub FillinTenant()

        Dim HV As New DataView(TheDataSet.Tables("HR"))

        Dim RV As New DataView(TheDataSet.Tables("Rec"))
        Dim TV As New DataView(TheDataSet.Tables("T"))
        If TV.Count > 0 Then
            For i = 0 To TV.Count - 1
                RV.RowFilter = "Rec_From='" & TV.Item(i).Item("Ten_Id").ToString & "' and Rec_Balance > 0"
                If RV.Count > 0 Then
                    ListBox1.Items.Add(TV.Item(i).Item("Ten_Company").ToString)
                    ' T.Length is one past the top index, so ReDim Preserve T(T.Length) grows the
                    ' array by exactly one slot and the next line fills that new last slot.
                    ' Example: with T holding only slot 0 (length 1), this makes slots 0 and 1 and
                    ' stores the id in T(1), which matches list index 0.
                    ReDim Preserve T(T.Length)
                    T(T.Length - 1) = TV.Item(i).Item("Ten_Id").ToString
                Else
                    HV.RowFilter = "Ten_Id='" & TV.Item(i).Item("Ten_Id").ToString & "' and HR_CloseYN=False"
                    If HV.Count > 0 Then

                        Dim Ok As Boolean = False
                        For J = 0 To HV.Count - 1
                            Ok = False
                            ' A rental never paid is due once its start date HR_Date has arrived.
                            ' One already paid is due once HR_LastPaymentDate has arrived,
                            ' provided there is no stop date or the last payment date text does
                            ' not sort after the stop date text.
                            If HV.Item(J).Item("HR_LastPaymentDate").ToString = "" Then
                                If TranslateDate(HV.Item(J).Item("HR_Date").ToString) <= Today Then
                                    Ok = True
                                End If
                            ElseIf TranslateDate(HV.Item(J).Item("HR_LastPaymentDate").ToString) <= Today Then
                                If HV.Item(J).Item("HR_StopDate").ToString = "" Then
                                    Ok = True
                                ElseIf HV.Item(J).Item("HR_LastPaymentDate").ToString <= HV.Item(J).Item("HR_StopDate").ToString Then
                                    Ok = True
                                End If
                            End If

                            If Ok = True Then
                                ListBox1.Items.Add(TV.Item(i).Item("Ten_Company").ToString)
                                ReDim Preserve T(T.Length)
                                T(T.Length - 1) = TV.Item(i).Item("Ten_Id").ToString
                                ' One due rental is enough to list the tenant; leaving here stops
                                ' a tenant with several due rentals from being added more than
                                ' once.
                                Exit For
                            End If
                        Next


                    End If


                End If

            Next
        End If
        TV.Dispose()

        Dim PV As New DataView(TheDataSet.Tables("P"))
        If PV.Count > 0 Then
            For k = 0 To PV.Count - 1
                ' People are checked only against unpaid receipts, using the same Rec view with a
                ' new filter.
                RV.RowFilter = "Rec_From='" & PV.Item(k).Item("Peop_Id").ToString & "' and Rec_Balance > 0"
                If RV.Count > 0 Then
                    ' Ids starting with "L" get a resource label in brackets after the shown name,
                    ' while T still stores the bare id. Substring(0, 1) requires a non-empty id.
                    If PV.Item(k).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                        ListBox1.Items.Add(PV.Item(k).Item("Peop_Name").ToString & " (" & My.Resources.FormTitle.String8 & ")")
                    Else
                        ListBox1.Items.Add(PV.Item(k).Item("Peop_Name").ToString)
                    End If

                    ReDim Preserve T(T.Length)
                    T(T.Length - 1) = PV.Item(k).Item("Peop_Id").ToString
                End If
            Next
        End If
        PV.Dispose()

        If ListBox1.Items.Count > 0 Then
            ' Selecting the first entry raises SelectedIndexChanged, which runs FindingInvoice, so
            ' the grid is filled as soon as the list is.
            ListBox1.SelectedIndex = 0
        End If
        HV.Dispose()
        RV.Dispose()

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        FindingInvoice()

    End Sub

    ''' <summary>
    ''' Fills the grid for the selected entry in two parts: first one row per unpaid receipt, then
    ''' one row per rental period due from each open rental. Receipt rows keep their Rec_Id, while
    ''' generated rent rows carry a comma-joined key that EditReceived hands to the Received form.
    ''' Every row starts ticked, and the method ends by recomputing the subtotal.
    ''' </summary>
    Private Sub FindingInvoice()
        ManagerId = ""
        DataGridView1.Rows.Clear()


        'Balance From Rental Receipt
        Dim RV As New DataView(TheDataSet.Tables("Rec"))
        Dim i As Integer
        ' T(SelectedIndex + 1) maps the list position to its id. With no selection, SelectedIndex
        ' is -1 and the lookup falls on slot 0, which holds no list entry's id.
        RV.RowFilter = "Rec_From='" & T(ListBox1.SelectedIndex + 1) & "' and Rec_Balance > 0"
        RV.Sort = "Rec_Id"

        If RV.Count > 0 Then
            ManagerId = FindingRentalHouseRoomManagerId(RV.Item(0).Item("House_Id").ToString)
            For i = 0 To RV.Count - 1

                DataGridView1.Rows.Add()
                With DataGridView1.Rows(DataGridView1.Rows.Count - 1)
                    .Cells("TheDate").Value = TranslateDate(RV.Item(i).Item("Rec_Date").ToString)
                    ' Receipt rows are marked with the receive menu's text, and EditReceived tells
                    ' them apart from rent rows by comparing this column with String25.
                    .Cells("TheReference").Value = MDI_Main.AddMenu_Receive.Text
                    .Cells("PropertyArea").Value = FindingRentalHouseRoomName(RV.Item(i).Item("House_Id").ToString)
                    .Cells("Memo").Value = FindingMemo(RV.Item(i).Item("Rec_Id").ToString)
                    .Cells("Amount").Value = CDec(RV.Item(i).Item("Rec_Balance").ToString)
                    .Cells("Rec_Id").Value = RV.Item(i).Item("Rec_Id").ToString
                    .Cells("CheckPrint").Value = True
                    .Cells("IsFirstRecord").Value = False
                End With

            Next

        End If
        RV.Dispose()
        'Balance From House/Room property details

        Dim HV As New DataView(TheDataSet.Tables("HR"))
        ' Rental rows are matched on Ten_Id and must still be open.
        HV.RowFilter = "Ten_Id='" & T(ListBox1.SelectedIndex + 1) & "' and HR_CloseYN = False"
        ' FirstRec marks only the first generated rent row across all rentals; it is written to
        ' IsFirstRecord and then cleared.
        Dim FirstRec As Boolean = True


        If HV.Count > 0 Then

            ManagerId = FindingRentalHouseRoomManagerId(HV.Item(0).Item("House_Id").ToString)

            Dim RoomView As New DataView(TheDataSet.Tables("R"))
            Dim Ok As Boolean = False
            Dim CountEnd As Boolean = False
            Dim RowIndex As Integer
            For i = 0 To HV.Count - 1
                Ok = False
                ' Same due test as in FillinTenant, so a tenant listed for a due rental gets at
                ' least one rent row here.
                If HV.Item(i).Item("HR_LastPaymentDate").ToString = "" Then
                    If TranslateDate(HV.Item(i).Item("HR_Date").ToString) <= Today Then
                        Ok = True
                    End If
                Else

                    If TranslateDate(HV.Item(i).Item("HR_LastPaymentDate").ToString) <= Today Then
                        If HV.Item(i).Item("HR_StopDate").ToString = "" Then
                            Ok = True
                        ElseIf HV.Item(i).Item("HR_LastPaymentDate").ToString <= HV.Item(i).Item("HR_StopDate").ToString Then
                            Ok = True
                        End If
                    End If
                End If
                If Ok Then
                    ' For a room (House_Id starting with "R"), the R table is searched by Room_Id
                    ' so that the room's parent House_Id is recorded, and an unknown room is
                    ' skipped. Other ids are recorded as they are. The IndexOf test matches
                    ' substrings, so an id contained inside one already present is not added.
                    If HV.Item(i).Item("House_Id").ToString.Substring(0, 1) = "R" Then
                        ' Find searches the view's sort column, so Sort must be set to Room_Id
                        ' before the call.
                        RoomView.Sort = "Room_Id"
                        RowIndex = RoomView.Find(HV.Item(i).Item("House_Id").ToString)
                        If RowIndex > -1 Then
                            If Not ThePropertyStr.IndexOf(RoomView.Item(RowIndex).Item("House_Id").ToString) > -1 Then
                                ThePropertyStr = ThePropertyStr & RoomView.Item(RowIndex).Item("House_Id").ToString & ","
                            End If
                        End If
                    Else
                        If Not ThePropertyStr.IndexOf(HV.Item(i).Item("House_Id").ToString) > -1 Then
                            ThePropertyStr = ThePropertyStr & HV.Item(i).Item("House_Id").ToString & ","
                        End If
                    End If

                    Dim PropertyStr As String = FindingRentalHouseRoomName(HV.Item(i).Item("House_Id").ToString)

                    ' The first period starts at HR_Date when the rental was never paid, or else
                    ' at the last payment date; Today remains only when the chosen date field is
                    ' empty.
                    Dim DueDate As Date = Today

                    If HV.Item(i).Item("HR_LastPaymentDate").ToString = "" Then
                        If HV.Item(i).Item("HR_Date").ToString <> "" Then
                            DueDate = TranslateDate(HV.Item(i).Item("HR_Date"))
                        End If
                    Else
                        DueDate = TranslateDate(HV.Item(i).Item("HR_LastPaymentDate"))
                    End If

                    Dim CountEndDate As Boolean = False
                    Dim EndDate As Date

                    ' Emits one row per rental period, and at least one, moving DueDate forward on
                    ' each pass until the next period would start after today or after the stop
                    ' date. DateCountingRule in the settings row picks how the end date is counted
                    ' and how the next period starts.
                    Do
                        Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                            Case 0
                                EndDate = findingEndDate0(DueDate, CInt(HV.Item(i).Item("HR_RentalUnit")), CInt(HV.Item(i).Item("HR_Payment")))
                            Case Is = 1
                                EndDate = findingEndDate1(DueDate, CInt(HV.Item(i).Item("HR_RentalUnit")), CInt(HV.Item(i).Item("HR_Payment")))

                        End Select

                        ' A stop date earlier than the computed end shortens this period so that
                        ' it ends on the stop date.
                        If HV.Item(i).Item("HR_StopDate").ToString <> "" Then
                            If TranslateDate(HV.Item(i).Item("HR_StopDate").ToString) < EndDate Then
                                EndDate = TranslateDate(HV.Item(i).Item("HR_StopDate").ToString)
                            End If
                        End If

                        DataGridView1.Rows.Add()
                        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells("CheckPrint").Value = True
                        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells("TheDate").Value = DueDate
                        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells("TheReference").Value = My.Resources.FormTitle.String25
                        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells("PropertyArea").Value = PropertyStr
                        ' The memo shows the period as start~end in the user's date format.
                        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells("Memo").Value = Format(DueDate, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString) & "~" & Format(EndDate, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)
                        ' Amount is the rental rate times HR_Payment, the same count passed as the
                        ' period length to the end-date helpers.
                        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells("Amount").Value = CDec(HV.Item(i).Item("HR_Rental")) * CInt(HV.Item(i).Item("HR_Payment"))

                        ' Packs HR_Id, House_Id, Ten_Id, period start, period end and amount into
                        ' one comma-separated key. The dates use escaped slashes, so they come out
                        ' as literal slashes whatever the culture's date separator, which gives
                        ' the key a fixed layout when it is split.
                        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells("Rec_Id").Value = HV.Item(i).Item("HR_Id").ToString & "," _
                                                                                                        & HV.Item(i).Item("House_Id").ToString & "," _
                                                                                                        & HV.Item(i).Item("Ten_Id").ToString & "," _
                                                                                                        & Format(DueDate, "yyyy\/MM\/dd") & "," _
                                                                                                        & Format(EndDate, "yyyy\/MM\/dd") & "," _
                                                                                                        & CDec(HV.Item(i).Item("HR_Rental")) * CInt(HV.Item(i).Item("HR_Payment"))

                        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells("IsFirstRecord").Value = FirstRec
                        FirstRec = False

                        ' Under rule 0 the next period begins the day after EndDate, and the loop
                        ' stops once that day is after today or after the stop date. Example: a
                        ' period ending yesterday gives a next start of today, which is not after
                        ' today, so one more row follows. Under rule 1 the next period starts on
                        ' EndDate itself, and the loop stops when that is today or later, or on or
                        ' past the stop date.
                        Select Case TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")
                            Case 0
                                DueDate = EndDate.AddDays(1)
                                If DueDate > Today Then
                                    CountEndDate = True
                                ElseIf HV.Item(i).Item("HR_StopDate").ToString <> "" Then
                                    If DueDate > TranslateDate(HV.Item(i).Item("HR_StopDate").ToString) Then
                                        CountEndDate = True
                                    End If
                                End If

                            Case Is = 1
                                DueDate = EndDate
                                If DueDate >= Today Then
                                    CountEndDate = True
                                ElseIf HV.Item(i).Item("HR_StopDate").ToString <> "" Then
                                    If DueDate >= TranslateDate(HV.Item(i).Item("HR_StopDate").ToString) Then
                                        CountEndDate = True
                                    End If
                                End If

                        End Select

                    Loop Until CountEndDate

                End If

            Next
            RoomView.Dispose()

        End If

        HV.Dispose()

        ' Sets the subtotal from the rows just added, all of which are ticked.
        CountingAmount()
    End Sub

    ''' <summary>
    ''' Describes a receipt by its detail lines. Each RecD row whose PP_Id is found in PP adds "name
    ''' (from~to)", and the parts are joined with " / ". Details with an unknown PP_Id are skipped,
    ''' and a receipt with no details gives an empty string.
    ''' </summary>
    Private Function FindingMemo(ByVal RecId As String) As String
        Dim RDV As New DataView(TheDataSet.Tables("RecD"))
        Dim PPV As New DataView(TheDataSet.Tables("PP"))
        ' Find needs the view sorted on PP_Id.
        PPV.Sort = "PP_Id"
        Dim PPIdex As Integer = -1
        Dim TheRent As String = ""
        RDV.RowFilter = "Rec_Id='" & RecId & "'"
        TheRent = ""
        If RDV.Count > 0 Then
            Dim J As Integer
            For J = 0 To RDV.Count - 1
                PPIdex = PPV.Find(RDV.Item(J).Item("PP_Id").ToString)


                If PPIdex >= 0 Then
                    If TheRent = "" Then
                        TheRent = TheRent & PPV.Item(PPIdex).Item("PP_Name").ToString & " (" _
                         & TranslateDateFromDB(RDV.Item(J).Item("RD_From").ToString) & "~" _
                         & TranslateDateFromDB(RDV.Item(J).Item("RD_To").ToString) & ")"

                    Else
                        TheRent = TheRent & " / " & PPV.Item(PPIdex).Item("PP_Name").ToString & " (" _
                         & TranslateDateFromDB(RDV.Item(J).Item("RD_From").ToString) & "~" _
                         & TranslateDateFromDB(RDV.Item(J).Item("RD_To").ToString) & ")"
                    End If

                End If

            Next
        End If
        Return TheRent
    End Function

    'Counting From and the subTotal
    Private Sub CountingAmount()
        ' Sums Amount over ticked rows only and shows the result rounded by Rounding45 and
        ' formatted to DecimalsInt places. This label is what the printout, the exports and the
        ' e-mail show as the balance.
        Dim i As Integer
        Dim SubTotal As Decimal = 0


        For i = 0 To DataGridView1.RowCount - 1

            If CBool(DataGridView1.Rows(i).Cells("CheckPrint").Value) Then
                SubTotal += DataGridView1.Rows(i).Cells("Amount").Value
            End If

        Next
        LblSubTotal.Text = FormatNumber(Rounding45(SubTotal), DecimalsInt)

    End Sub

    'Edit the Received
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Column 5 is the tick box column, so double-clicking it only toggles the tick and does
        ' not open the editor.
        If e.ColumnIndex <> 5 Then
            EditReceived()
        End If

    End Sub

    ''' <summary>
    ''' Opens the Received form for the first selected row. A generated rent row has no receipt yet,
    ''' so it passes its packed key through InfoInhiry with UpdateId cleared and enables ButLast and
    ''' ButNext. A receipt row passes its Rec_Id as UpdateId and disables those buttons. With no row
    ''' selected, a message is shown instead.
    ''' </summary>
    Private Sub EditReceived()
        If DataGridView1.SelectedRows.Count > 0 Then
            If DataGridView1.SelectedRows(0).Cells("TheReference").Value = My.Resources.FormTitle.String25 Then
                Received.UpdateId = ""
                Received.InfoInhiry = DataGridView1.SelectedRows(0).Cells("Rec_Id").Value
                Received.ButLast.Enabled = True
                Received.ButNext.Enabled = True
                Received.ShowDialog()
            Else
                Received.UpdateId = DataGridView1.SelectedRows(0).Cells("Rec_Id").Value
                Received.ButLast.Enabled = False
                Received.ButNext.Enabled = False
                Received.ShowDialog()

            End If

        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub ButEditGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEditGrid.Click
        EditReceived()

    End Sub

    ''' <summary>
    ''' Printing needs at least one ticked row. The preview shows mDoc in landscape, and
    ''' mdoc_PrintPage draws its pages.
    ''' </summary>
    Private Sub ButPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButPrint.Click
        Dim SelectRow As Boolean = False
        Dim i As Integer
        If DataGridView1.RowCount > 0 Then
            For i = 0 To DataGridView1.RowCount - 1
                If CBool(DataGridView1.Rows(i).Cells("CheckPrint").Value) Then
                    SelectRow = True

                End If
            Next
        End If


        If SelectRow Then
            Try
                Dim P As New PrintPreviewDialog()


                P.Height = 600
                P.Width = 400
                P.Text = My.Resources.FormTitle.String60
                P.ShowIcon = False
                P.StartPosition = FormStartPosition.CenterParent

                mDoc.DefaultPageSettings.Landscape = True

                P.Document = mDoc

                If P.ShowDialog() = DialogResult.Yes Then
                    Dim ptd As New PrintDialog()
                    mDoc.PrinterSettings = ptd.PrinterSettings
                    ptd.ShowDialog()
                    ptd.Dispose()
                End If
                P.Dispose()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String27 & "RA_Print" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End Try
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Document printed by ButPrint_Click; its PrintPage handler draws every page.
    ''' </summary>
    Private WithEvents mDoc As New Printing.PrintDocument
    ''' <summary>
    ''' Count of pages drawn in the current print run, reset after the last page.
    ''' </summary>
    Dim PageNumber As Integer = 0

    ''' <summary>
    ''' Draws one page per call and sets HasMorePages to ask for the next. Progress across pages is
    ''' kept in the Static locals CurrentIndex (next grid row) and CurrentMemoIndex (next memo
    ''' character) and in PageNumber. All three go back to zero on the last page, so the next print
    ''' or preview starts at the top. Each page gets the centred title and the column header band,
    ''' the contact block appears only on the first page, and the memo appears only after every row
    ''' is done.
    ''' </summary>
    Private Sub mdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
        Dim g As Graphics = e.Graphics
        Dim left As Single = e.MarginBounds.Left
        Dim top As Single = e.MarginBounds.Top
        Dim Fmt As New StringFormat(StringFormatFlags.LineLimit)
        Dim charsFitted As Integer
        Dim linesFilled As Integer
        Dim TheStr As String = ""
        Dim SubTotal As Decimal = 0
        Dim FontType As Font
        ' Static keeps these values between PrintPage calls on this form instance.
        Static Dim CurrentIndex As Integer
        Static Dim CurrentMemoIndex As Integer
        FontType = New Font("Arial", 16, FontStyle.Bold)

        ' Centres the title by adding half of the width left over after the text width.
        left = e.MarginBounds.Left + (e.MarginBounds.Width - g.MeasureString(Me.LblTitle.Text, FontType).Width) / 2
        g.DrawString(Me.LblTitle.Text, FontType, Brushes.Black, left, top)
        left = e.MarginBounds.Left
        top += FontType.GetHeight(e.Graphics) + 5

        FontType = New Font("Arial", 10, FontStyle.Regular)

        ' CurrentIndex is zero only before any row has been printed, so this block appears on the
        ' first page alone. It is drawn only when the id is found among tenants, so a person gets
        ' no date, contact or balance lines.
        If CurrentIndex = 0 Then

            Dim TV As New DataView(TheDataSet.Tables("T"))
            TV.RowFilter = "Ten_Id='" & T(ListBox1.SelectedIndex + 1) & "'"
            If TV.Count > 0 Then
                left = e.MarginBounds.Left
                g.DrawString(Received.LblDateTitle.Text & ": " & Format(Today, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString), FontType, Brushes.Black, left, top)
                top += FontType.GetHeight(e.Graphics) + 5
                g.DrawString(LblTarget.Text & ": " & ListBox1.SelectedItem, FontType, Brushes.Black, left, top)
                top += FontType.GetHeight(e.Graphics) + 5
                g.DrawString(My.Resources.FormTitle.String23 & ": " & TV.Item(0).Item("Ten_Tel").ToString, FontType, Brushes.Black, left, top)
                top += FontType.GetHeight(e.Graphics) + 5
                g.DrawString("Email: " & TV.Item(0).Item("Ten_Email").ToString, FontType, Brushes.Black, left, top)
                top += FontType.GetHeight(e.Graphics) + 5
                g.DrawString(LblBalanceTitle.Text & ": " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblSubTotal.Text & "  " & My.Resources.MsgBoxGeneral.String44, FontType, Brushes.Black, left, top)
                top += FontType.GetHeight(e.Graphics) + 5
            End If
            TV.Dispose()
        End If


        FontType = New Font("Arial", 9, FontStyle.Regular)
        left = e.MarginBounds.Left
        ' Grey header band one line high plus 5 units, with the five headings placed 140 units
        ' apart.
        g.FillRectangle(Brushes.Silver, left, top, e.MarginBounds.Width, FontType.GetHeight(e.Graphics) + 5)
        g.DrawRectangle(Pens.Black, left, top, e.MarginBounds.Width, FontType.GetHeight(e.Graphics) + 5)
        top += 2
        left = e.MarginBounds.Left
        g.DrawString(Me.DataGridView1.Columns("TheDate").HeaderText, FontType, Brushes.Black, left, top)
        left += 140
        g.DrawString(Me.DataGridView1.Columns("PropertyArea").HeaderText, FontType, Brushes.Black, left, top)
        left += 140
        g.DrawString(Me.DataGridView1.Columns("TheReference").HeaderText, FontType, Brushes.Black, left, top)
        left += 140
        g.DrawString(Me.DataGridView1.Columns("Amount").HeaderText, FontType, Brushes.Black, left, top)
        left += 140
        g.DrawString(Me.DataGridView1.Columns("Memo").HeaderText, FontType, Brushes.Black, left, top)
        left = e.MarginBounds.Left
        top += FontType.GetHeight(e.Graphics) + 5

        Dim Area As SizeF
        'Print DataGrid
        If DataGridView1.Rows.Count > 0 Then


            ' Rows resume where the previous page stopped, and unticked rows are passed over.
            While CurrentIndex < Me.DataGridView1.Rows.Count

                ' nLines is shared by the columns of a row and only grows, so each column is
                ' measured at least as tall as the ones before it. The memo column's height
                ' therefore decides how far the next row moves down.
                Dim nLines As Integer = 1
                If CBool((DataGridView1.Rows(CurrentIndex).Cells("CheckPrint").Value)) Then


                    ' Grows the cell height one line at a time until MeasureString with LineLimit
                    ' reports that the whole text fits 140 units wide. Example: a text needing two
                    ' lines fails at one line and fits at two, and nLines stays 2 for the
                    ' following columns.
                    Do
                        ' A configured "yyyy/MM/dd" is rewritten with escaped slashes, because in
                        ' a .NET format string an unescaped slash prints the culture's date
                        ' separator.
                        TheStr = Format(DataGridView1.Rows(CurrentIndex).Cells("TheDate").Value, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                        Area = New SizeF(140, FontType.GetHeight(e.Graphics) * nLines)
                        g.MeasureString(TheStr, FontType, Area, Fmt, charsFitted, linesFilled)
                        If charsFitted < TheStr.Length Then
                            nLines += 1
                        End If
                    Loop Until charsFitted >= TheStr.Length

                    g.DrawString(TheStr, FontType, Brushes.Black, New RectangleF(left, top, Area.Width, Area.Height), Fmt)
                    left += 140

                    Do
                        TheStr = DataGridView1.Rows(CurrentIndex).Cells("PropertyArea").Value
                        Area = New SizeF(140, FontType.GetHeight(e.Graphics) * nLines)
                        g.MeasureString(TheStr, FontType, Area, Fmt, charsFitted, linesFilled)
                        If charsFitted < TheStr.Length Then
                            nLines += 1
                        End If
                    Loop Until charsFitted >= TheStr.Length
                    g.DrawString(TheStr, FontType, Brushes.Black, New RectangleF(left, top, Area.Width, Area.Height), Fmt)
                    left += 140


                    ' The reference is drawn on a single line without being measured.
                    g.DrawString(DataGridView1.Rows(CurrentIndex).Cells("TheReference").Value, FontType, Brushes.Black, left, top)
                    left += 140
                    Do
                        TheStr = CheckNegativeWithCurrence(DataGridView1.Rows(CurrentIndex).Cells("Amount").Value)
                        Area = New SizeF(140, FontType.GetHeight(e.Graphics) * nLines)
                        g.MeasureString(TheStr, FontType, Area, Fmt, charsFitted, linesFilled)
                        If charsFitted < TheStr.Length Then
                            nLines += 1
                        End If
                    Loop Until charsFitted >= TheStr.Length

                    SubTotal += DataGridView1.Rows(CurrentIndex).Cells("Amount").Value
                    g.DrawString(TheStr, FontType, Brushes.Black, New RectangleF(left, top, Area.Width, Area.Height), Fmt)

                    left += 140
                    Do
                        TheStr = DataGridView1.Rows(CurrentIndex).Cells("Memo").Value
                        Area = New SizeF(e.MarginBounds.Width - 420, FontType.GetHeight(e.Graphics) * nLines)

                        g.MeasureString(TheStr, FontType, Area, Fmt, charsFitted, linesFilled)

                        If charsFitted < TheStr.Length Then
                            nLines += 1

                        End If
                    Loop Until charsFitted >= TheStr.Length

                    g.DrawString(TheStr, FontType, Brushes.Black, New RectangleF(left, top, Area.Width, Area.Height), Fmt)

                End If
                CurrentIndex += 1
                left = e.MarginBounds.Left
                top += Area.Height

                ' Stops once less than one line of room is left above the bottom margin.
                ' CurrentIndex already points at the next row, so the next page continues there.
                If top >= e.MarginBounds.Bottom - FontType.GetHeight(e.Graphics) Then
                    Exit While
                End If
            End While


        End If


        'End Print DataGrid
        'Print Memo

        If CurrentIndex >= Me.DataGridView1.Rows.Count Then
            ' The memo part starts only after the last grid row, on the same page if room is left,
            ' and every page that reaches this point redraws the memo title band.
            left = e.MarginBounds.Left
            g.FillRectangle(Brushes.Silver, left, top, e.MarginBounds.Width, FontType.GetHeight(e.Graphics) + 5)
            g.DrawRectangle(Pens.Black, left, top, e.MarginBounds.Width, FontType.GetHeight(e.Graphics) + 5)
            top += 2
            g.DrawString(Add_Room.lblmemoTitle.Text, FontType, Brushes.Black, left, top)
            top += FontType.GetHeight(e.Graphics) + 5
            While top < e.MarginBounds.Bottom AndAlso CurrentMemoIndex < (Me.TextBox1.Text.Length)
                left = e.MarginBounds.Left
                Area = New SizeF(e.MarginBounds.Width, e.MarginBounds.Bottom - top)
                ' Mid is 1-based, so CurrentMemoIndex + 1 starts at the first unprinted character.
                ' MeasureString reports how many characters fit in the space left down to the
                ' bottom margin, and the index moves on by that count.
                g.MeasureString(Mid(Me.TextBox1.Text, CurrentMemoIndex + 1), FontType, Area, Fmt, charsFitted, linesFilled)
                ' Print as many characters of text as possible.
                g.DrawString(Mid(Me.TextBox1.Text, CurrentMemoIndex + 1), FontType, Brushes.Black, New RectangleF(left, top, Area.Width, Area.Height), Fmt)
                CurrentMemoIndex += charsFitted
                top += FontType.GetHeight(e.Graphics) * (linesFilled + 1) + 5

                ' Text still left means the page is full, and the next page resumes from
                ' CurrentMemoIndex.
                If CurrentMemoIndex < (Me.TextBox1.Text.Length) Then
                    Exit While
                End If
            End While

        End If

        ' Another page is requested when the content reached the bottom margin or grid rows are
        ' left. The page number is drawn 50 units below it, inside the bottom margin.
        If top >= e.MarginBounds.Bottom OrElse CurrentIndex < Me.DataGridView1.Rows.Count Then
            ' On continued pages the label is String61, then the page number, then String32; the
            ' last page leaves out String32.
            PageNumber += 1
            FontType = New Font("Arial", 9, FontStyle.Regular)
            left = e.MarginBounds.Left + (e.MarginBounds.Width - g.MeasureString(My.Resources.FormTitle.String61 + PageNumber.ToString, FontType).Width) / 2
            top = e.MarginBounds.Bottom + 50
            g.DrawString(My.Resources.FormTitle.String61 + PageNumber.ToString & My.Resources.FormTitle.String32, FontType, Brushes.Black, left, top)

            e.HasMorePages = True
        Else

            ' On the last page, String62 is written at the bottom margin, then the page number is
            ' drawn, and all print progress is reset for the next run.
            FontType = New Font("Arial", 10, FontStyle.Bold)
            left = e.MarginBounds.Left
            top = e.MarginBounds.Bottom
            g.DrawString(My.Resources.FormTitle.String62, FontType, Brushes.Black, left, top)

            PageNumber += 1
            FontType = New Font("Arial", 9, FontStyle.Regular)
            left = e.MarginBounds.Left + (e.MarginBounds.Width - g.MeasureString(My.Resources.FormTitle.String61 + PageNumber.ToString, FontType).Width) / 2
            top = e.MarginBounds.Bottom + 50
            g.DrawString(My.Resources.FormTitle.String61 + PageNumber.ToString, FontType, Brushes.Black, left, top)
            e.HasMorePages = False
            PageNumber = 0
            CurrentIndex = 0
            CurrentMemoIndex = 0
        End If

        g = Nothing

    End Sub

    'Export CSV File
    Private Sub ButExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButExport.Click
        ' The format follows the chosen file name's last dot-separated part in lower case: "doc"
        ' writes the HTML from ReceivAbleHTML through WriteDocFile, "csv" writes a CSV file, and
        ' any other extension writes nothing. Example: "report.CSV" splits into "report" and
        ' "CSV", which becomes "csv".
        If ExportFile1.ShowDialog() = DialogResult.OK Then
            Dim TheFileName() As String
            TheFileName = ExportFile1.FileName.Split(".")

            Select Case TheFileName(TheFileName.Length - 1).ToLower()
                Case "doc"
                    CreateWordFile(ExportFile1.FileName)
                Case "csv"
                    CreateCSVfile(ExportFile1.FileName)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Writes the printout's content as UTF-8 CSV lines. The selected id is looked up both as a
    ''' tenant and as a person; if it is neither, only an error message is shown. Phone and e-mail
    ''' lines are written for tenants only.
    ''' </summary>
    Private Sub CreateCSVfile(ByVal FileNameStr As String)
        Dim SubTotal As Decimal = 0
        Dim TV As New DataView(TheDataSet.Tables("T"))
        ' Find needs each view sorted on the id column it searches.
        TV.Sort = "Ten_Id"
        Dim TIndex As Integer
        TIndex = TV.Find(T(ListBox1.SelectedIndex + 1))
        Dim PV As New DataView(TheDataSet.Tables("P"))
        PV.RowFilter = ""
        PV.Sort = "Peop_Id"
        Dim PIndex As Integer
        PIndex = PV.Find(T(ListBox1.SelectedIndex + 1))
        If TIndex > -1 OrElse PIndex > -1 Then

            Dim sw As StreamWriter = Nothing
            Try
                sw = New StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
                sw.WriteLine(MDI_Main.ViewMenu_ReceivAble.Text)
                sw.WriteLine(Received.LblDateTitle.Text & ":," & Format(Today, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                ' Text fields that may hold commas go through CsvField, while dates and the fixed
                ' labels are written as they are.
                sw.WriteLine(LblTarget.Text & ":," & CsvField(ListBox1.SelectedItem & ""))
                If TIndex > -1 Then
                    sw.WriteLine(My.Resources.FormTitle.String23 & ":," & TV.Item(TIndex).Item("Ten_Tel").ToString)
                    sw.WriteLine("Email:," & TV.Item(TIndex).Item("Ten_Email").ToString)
                End If

                ' Thousands separators are removed from the subtotal so that the figure stays in
                ' one CSV field.
                sw.WriteLine(LblBalanceTitle.Text & ":," & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblSubTotal.Text.Replace(",", "") & "  " & My.Resources.MsgBoxGeneral.String44)
                sw.WriteLine("")
                sw.WriteLine(Me.DataGridView1.Columns("TheDate").HeaderText & "," & Me.DataGridView1.Columns("PropertyArea").HeaderText & "," & Me.DataGridView1.Columns("TheReference").HeaderText & "," & Me.DataGridView1.Columns("Amount").HeaderText & "," & Me.DataGridView1.Columns("Memo").HeaderText)


                If DataGridView1.RowCount > 0 Then

                    For i As Integer = 0 To DataGridView1.RowCount - 1

                        If CBool((DataGridView1.Rows(i).Cells("CheckPrint").Value)) Then
                            ' Writes one line per ticked row in grid order, with the amount's
                            ' separators stripped in the same way as the balance's.
                            sw.WriteLine(Format(DataGridView1.Rows(i).Cells("TheDate").Value, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)) & "," & CsvField(DataGridView1.Rows(i).Cells("PropertyArea").Value & "") & "," & CsvField(DataGridView1.Rows(i).Cells("TheReference").Value & "") & "," & CheckNegativeWithCurrence(DataGridView1.Rows(i).Cells("Amount").Value).Replace(",", "") & "," & CsvField(DataGridView1.Rows(i).Cells("Memo").Value & ""))
                        End If
                    Next
                End If


                sw.WriteLine("")
                sw.WriteLine(Add_Room.lblmemoTitle.Text)
                sw.WriteLine("")
                ' The memo is written as typed, without CSV quoting.
                sw.WriteLine(TextBox1.Text)

                ' Closing here flushes the file before the success message. The Finally block
                ' covers failures, and a second Close on the same StreamWriter has no further
                ' effect.
                sw.Close()
                MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String27 & "RA_CWF_SCV" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                If sw IsNot Nothing Then sw.Close()
            End Try

        Else
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")

        End If
        TV.Dispose()

    End Sub

    ''' <summary>
    ''' Writes what the CSV file and the printout hold: today's date, the chosen name (with phone and
    ''' e-mail for a tenant), the balance, the ticked rows as the grid shows them, and the memo.
    ''' </summary>
    Private Sub CreateWordFile(ByVal FileNameStr As String)
        WriteDocFile(FileNameStr, AddressOf ReceivAbleHTML, "RA_CWF_DOC")
    End Sub
    ''' <summary>
    ''' Builds the document as one HTML string starting from DocHead: title, date, chosen name,
    ''' tenant phone and e-mail when the id is a tenant, balance, the ticked grid rows, then the
    ''' memo. The name and memo are HTML-encoded, and line feeds in the memo become &lt;br /&gt; so
    ''' its line breaks survive.
    ''' </summary>
    Private Function ReceivAbleHTML() As String
        Dim TheHTML As String = DocHead & "<h3>" & LblTitle.Text & "</h3>"
        Dim TV As New DataView(TheDataSet.Tables("T"))

        TheHTML &= Received.LblDateTitle.Text & ": " & Format(Today, TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString) & "<br />"
        TheHTML &= LblTarget.Text & ": " & System.Net.WebUtility.HtmlEncode(ListBox1.SelectedItem) & "<br />"
        TV.RowFilter = "Ten_Id='" & T(ListBox1.SelectedIndex + 1) & "'"
        If TV.Count > 0 Then TheHTML &= My.Resources.FormTitle.String23 & ": " & TV.Item(0).Item("Ten_Tel").ToString & "<br />Email: " & TV.Item(0).Item("Ten_Email").ToString & "<br />"
        TV.Dispose()
        TheHTML &= LblBalanceTitle.Text & ": " & TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString & LblSubTotal.Text & "  " & My.Resources.MsgBoxGeneral.String44 & "<br /><br />"
        ' GridHTML gets the five printed columns in print order, with CheckPrint as the column
        ' that selects rows.
        TheHTML &= GridHTML(DataGridView1, {"TheDate", "PropertyArea", "TheReference", "Amount", "Memo"}, "CheckPrint")
        TheHTML &= "<br />" & Add_Room.lblmemoTitle.Text & "<br />" & System.Net.WebUtility.HtmlEncode(TextBox1.Text).Replace(vbLf, "<br />")
        Return TheHTML & "</body></html>"
    End Function

    ''' <summary>
    ''' Prepares the e-mail preview. It needs a ticked row and an e-mail address, taken from the
    ''' tenant record or, failing that, the person record, which supplies no phone number. Ticked
    ''' rows are copied into PreView_Email's grid as display text, with dates formatted and amounts
    ''' put in currency form. The memo, contact details, subtotal and target label are copied as
    ''' well before the form is shown.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEMail.Click
        Dim SelectRow As Boolean = False
        Dim i As Integer
        Dim TheEmail As String
        Dim TheName As String
        Dim TheTel As String
        If DataGridView1.RowCount > 0 Then
            For i = 0 To DataGridView1.RowCount - 1
                If CBool(DataGridView1.Rows(i).Cells("CheckPrint").Value) Then
                    SelectRow = True

                End If
            Next
        End If

        If SelectRow Then
            TheEmail = ""
            TheTel = ""
            TheName = ""
            Dim TV As New DataView(TheDataSet.Tables("T"))
            TV.Sort = "Ten_Id"
            Dim TIndex As Integer
            TIndex = TV.Find(T(ListBox1.SelectedIndex + 1))
            If TIndex >= 0 Then
                TheEmail = TV.Item(TIndex).Item("Ten_Email").ToString
                TheTel = TV.Item(TIndex).Item("Ten_Tel").ToString
                TheName = TV.Item(TIndex).Item("Ten_Company").ToString
            Else

                Dim PV As New DataView(TheDataSet.Tables("P"))
                PV.Sort = "Peop_Id"
                Dim PIndex As Integer
                PIndex = PV.Find(T(ListBox1.SelectedIndex + 1))
                If PIndex >= 0 Then
                    TheEmail = PV.Item(PIndex).Item("Peop_Email").ToString
                    TheTel = ""
                    TheName = PV.Item(PIndex).Item("Peop_Name").ToString

                End If
                PV.Dispose()
            End If
            TV.Dispose()


            ' Without an address on file, the method stops here with a message.
            If TheEmail = "" Then
                MsgBox(My.Resources.MsgBoxGeneral.String18, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")

            Else


                Dim Balance As Double = 0

                For i = 0 To DataGridView1.RowCount - 1

                    If CBool(DataGridView1.Rows(i).Cells("CheckPrint").Value) Then
                        PreView_Email.DataGridView1.Rows.Add()
                        PreView_Email.DataGridView1.Rows(PreView_Email.DataGridView1.RowCount - 1).Cells("TheDate").Value = Format(DataGridView1.Rows(i).Cells("TheDate").Value, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
                        PreView_Email.DataGridView1.Rows(PreView_Email.DataGridView1.RowCount - 1).Cells("Amount").Value = CheckNegativeWithCurrence(DataGridView1.Rows(i).Cells("Amount").Value)
                        PreView_Email.DataGridView1.Rows(PreView_Email.DataGridView1.RowCount - 1).Cells("TheReference").Value = DataGridView1.Rows(i).Cells("TheReference").Value
                        PreView_Email.DataGridView1.Rows(PreView_Email.DataGridView1.RowCount - 1).Cells("PropertyArea").Value = DataGridView1.Rows(i).Cells("PropertyArea").Value
                        PreView_Email.DataGridView1.Rows(PreView_Email.DataGridView1.RowCount - 1).Cells("Memo").Value = DataGridView1.Rows(i).Cells("Memo").Value
                        ' The Rec_Id value is copied too, so receipt ids and rent-period keys stay
                        ' with their rows.
                        PreView_Email.DataGridView1.Rows(PreView_Email.DataGridView1.RowCount - 1).Cells("Rec_Id").Value = DataGridView1.Rows(i).Cells("Rec_Id").Value

                    End If
                Next

                PreView_Email.TextBox1.Text = TextBox1.Text
                PreView_Email.TheEmail = TheEmail
                PreView_Email.TheTel = TheTel
                PreView_Email.PeopName = TheName
                PreView_Email.TotalOutstanding = LblSubTotal.Text
                PreView_Email.Defaulter = Me.LblTarget.Text

                PreView_Email.ShowDialog()
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If

    End Sub

    Private Sub ReceivAble_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LblTitle.Text = MDI_Main.ViewMenu_ReceivAble.Text
        ' Typed columns let the grid hold Date and Decimal values, which CellFormatting turns into
        ' display text.
        DataGridView1.Columns("TheDate").ValueType = GetType(DateTime)
        DataGridView1.Columns("Amount").ValueType = GetType(Decimal)

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Recounts when a tick box is clicked. The tick is committed first: under Mono this comes
        ' before any commit in CurrentCellDirtyStateChanged, and CountingAmount reads Value.
        If e.ColumnIndex = 5 Then
            DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            CountingAmount()
        End If
    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged

        ' Commits a tick as soon as the cell turns dirty, so the check box Value changes on the
        ' click itself rather than when the cell loses focus.
        If Me.DataGridView1.IsCurrentCellDirty Then
            Me.DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub ButAddHouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddHouse.Click
        ' Ticks every row and recomputes the subtotal.
        If DataGridView1.Rows.Count > 0 Then
            For i = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(i).Cells("CheckPrint").Value = True
            Next
            CountingAmount()
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Unticks every row, so the recomputed subtotal becomes zero.
        If DataGridView1.Rows.Count > 0 Then
            For i = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(i).Cells("CheckPrint").Value = False
            Next
            CountingAmount()
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Saves the memo to RA.mta in the startup folder, where FillinListbox reads it back.
            File.WriteAllText(Application.StartupPath & "/RA.mta", TextBox1.Text)
            MsgBox(My.Resources.MsgBoxGeneral.String33, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "RA_Memo" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try

    End Sub

    Private Sub ReceivAble_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' On screens above 96 DPI the form font is cut to 6.5 points. The size check makes this
        ' happen only once, since later paints see the smaller font.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7.0 Then
                Me.Font = New Font(Me.Font.Name, 6.5)
            End If

        End If

    End Sub

    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting

        ' Changes display only: column 0 (the date) uses the configured format with the slash
        ' escape, and column 3 (the amount) goes through CheckNegative. The stored Date and
        ' Decimal values are left as they are for CountingAmount and the export code to read.
        If e.ColumnIndex = 0 Then
            e.Value = Format(e.Value, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))

        ElseIf e.ColumnIndex = 3 Then

            e.Value = CheckNegative(e.Value)

        End If

    End Sub
End Class
