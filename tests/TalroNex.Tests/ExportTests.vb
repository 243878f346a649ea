''' <summary>
''' The small records the tests need, made through the program's own windows as a user makes them.
''' </summary>
Friend Module Made
    ''' <summary>
    ''' Runs Body and answers the windows it opens: message boxes with Yes, any other window with
    ''' Reply.
    ''' </summary>
    Public Function Answer(ByVal Body As Action, ByVal Reply As Action(Of Form)) As Dialogs
        Return New Dialogs With {.Result = DialogResult.Yes, .Reply = Reply}.Answer(Body)
    End Function

    ''' <summary>
    ''' The house "Elm House" and its tenant "Ann Lee" (ann@example.com) on a lease of 250.00 a day
    ''' from today. With Invoice, Received then takes a line of 180.00 for water to her, and Invoice
    ''' saves, exports or e-mails it; Other answers the windows that opens, MessagePrint included
    ''' (else its Cancel).
    ''' </summary>
    Public Sub Tenant(Optional ByVal Invoice As Action(Of Received) = Nothing, Optional ByVal Other As Action(Of Form) = Nothing)
        Dim Main As MDI_Main = App.Main()
        Dim Fill As Action(Of Form) = Sub(Open)
                                          Select Case True
                                              Case TypeOf Open Is BeforeAddProperty
                                                  Dim House As BeforeAddProperty = Open
                                                  House.TxtName.Text = "Elm House" : House.TxtLandlord.Text = "Lee"
                                                  House.SaveBut.PerformClick()
                                              Case TypeOf Open Is BeforeAddTenant
                                                  Dim NewTenant As BeforeAddTenant = Open
                                                  NewTenant.TxtName.Text = "Ann Lee" : NewTenant.TxtId.Text = "A1"
                                                  NewTenant.SaveBut.PerformClick()
                                              Case TypeOf Open Is Rental_Detail
                                                  Dim Lease As Rental_Detail = Open
                                                  Lease.CombHouse.SelectedIndex = Lease.CombHouse.FindString("Elm House")
                                                  Lease.TxtRental.Text = "250"
                                                  Lease.SaveBut.PerformClick()
                                              Case TypeOf Open Is Received
                                                  Dim Bill As Received = Open
                                                  Bill.CombHouse.SelectedIndex = Bill.CombHouse.FindString("Elm House")
                                                  Bill.ButAddNew.PerformClick()
                                                  Invoice(Bill)
                                                  Bill.ButCancel.PerformClick()
                                              Case TypeOf Open Is Add_Received
                                                  Dim Line As Add_Received = Open
                                                  Line.CombPurpose.SelectedIndex = Line.CombPurpose.FindString("Water Charge")
                                                  Line.TxtAmount.Text = "180"
                                                  Line.SaveBut.PerformClick()
                                              Case Other IsNot Nothing
                                                  Other(Open)
                                              Case TypeOf Open Is MessagePrint
                                                  CType(Open, MessagePrint).CancelBut.PerformClick()
                                          End Select
                                      End Sub
        Answer(Sub() Main.AddMenu_AddHouse.PerformClick(), Fill)
        Answer(Sub() Main.AddMenu_AddTenant.PerformClick(), Fill)
        Main.TabControl1.SelectedTab = Main.TabTenant
        Main.TreeView3.SelectedNode = Main.TreeView3.Nodes(0).Nodes(0)
        Dim Detail As Ten_Detail = View(Of Ten_Detail)()
        Detail.Txtemail.Text = "ann@example.com"
        Answer(Sub() Detail.SaveBut.PerformClick(), Fill)
        If Invoice IsNot Nothing Then Answer(Sub() Main.AddMenu_Receive.PerformClick(), Fill)
    End Sub

    ''' <summary>
    ''' Answers Mono's Open or Save As window as a user does: the file name typed, then OK. A folder
    ''' still selected in its list would be opened instead, so nothing there is selected. The list
    ''' draws thumbnails of pictures on a thread that holds a lock while it waits for the window's
    ''' loop, and OK takes that lock: so they are stopped first, with the loop running.
    ''' </summary>
    Public Sub FileDialog(ByVal Dialog As Form, ByVal FileName As String)
        Dim Inside As Func(Of Control, IEnumerable(Of Control)) = Nothing
        Inside = Function(Parent) Parent.Controls.Cast(Of Control)().SelectMany(Function(One) {One}.Concat(Inside(One)))
        For Each Files As ListView In Inside(Dialog).OfType(Of ListView)()
            Files.SelectedItems.Clear()
            Dim StopThumbnails As Reflection.MethodInfo = Files.GetType().GetMethod("StopThumbnailCreation", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim Stopping As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() StopThumbnails.Invoke(Files, Nothing))
            Do Until Stopping.IsCompleted
                Application.DoEvents()
            Loop
        Next
        Dialog.Controls.OfType(Of ComboBox)().First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
        Dialog.AcceptButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Clicks the middle of Area of the control (all of it when none is given) with the pointer,
    ''' as a user does: xdotool presses and releases the left button there on the display, and the
    ''' window's loop takes the events as they come, for a second after. That loop is DoEvents,
    ''' which raises no Idle, nor does a dialog's loop inside it; a timer raises Idle there, so that
    ''' Dialogs answers a window the click opens. The window clicked must stay open: a dialog that
    ''' disposes itself while DoEvents takes the events in leaves its ShowDialog waiting (Mono).
    ''' </summary>
    Public Sub Click(ByVal Target As Control, Optional ByVal Area As Drawing.Rectangle = Nothing)
        If Area.IsEmpty Then Area = Target.ClientRectangle
        Dim At As Drawing.Point = Target.PointToScreen(New Drawing.Point(Area.X + Area.Width \ 2, Area.Y + Area.Height \ 2))
        Using Pointer As Process = Process.Start(New ProcessStartInfo("xdotool", "mousemove " & At.X & " " & At.Y & " click 1") With {.UseShellExecute = False})
            Pointer.WaitForExit()
        End Using
        Using Idle As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler Idle.Tick, Sub() Application.RaiseIdle(EventArgs.Empty)
            Idle.Start()
            Dim Settled As Date = Now.AddSeconds(1)
            Do While Now < Settled
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        End Using
    End Sub

    ''' <summary>The main window's docked view of type T.</summary>
    Public Function View(Of T As Control)() As T
        Return App.Main().SplitContainer1.Panel2.Controls.OfType(Of T)().First()
    End Function
End Module

Public Class ExportTests
    ''' <summary>The tenant list's Word export holds the rows the list shows.</summary>
    <Fact>
    Public Sub TenantListExportsItsRowsToWord()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        App.Main().ViewMenu_TenantList.PerformClick()
        Dim List As DataGridControl = Made.View(Of DataGridControl)()
        Made.Answer(Sub() List.SaveBut.PerformClick(), SaveAs("Tenants.doc"))
        AssertHolds("Tenants.doc", Shown(List.DGV_Up), "Ann Lee")
    End Sub

    ''' <summary>
    ''' The statement's CSV export writes a paid receipt of 1,250.00 with its date in the date
    ''' format set and its amount as one field, and so the amounts of the totals row.
    ''' </summary>
    <Fact>
    Public Sub StatementExportsDatesAndAmountsToCsv()
        If Child.InParent(Me) Then Return
        MoneyTests.AddHouse("Elm House")
        MoneyTests.NewReceipt("Management Fee", "1250")
        App.Main().ViewMenu_Receive.PerformClick()
        Made.Answer(Sub() Made.View(Of DataGridControl)().SaveBut.PerformClick(), SaveAs("Statement.csv"))
        Dim Lines As String() = File.ReadAllLines(Child.Beside("Statement.csv"))
        Assert.StartsWith("Elm House," & Format(Today, "yyyy\/MM\/dd") & ",", Lines(Lines.Length - 2))
        Assert.Contains(",$1250.00,", Lines(Lines.Length - 2))
        Assert.Equal("Total,,$1250.00,$1250.00,$0.00,", Lines.Last())
    End Sub

    ''' <summary>The auto-invoice list's Word export holds the rent it shows due.</summary>
    <Fact>
    Public Sub DueRentsExportToWord()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        App.Main().ViewMenu_AutoInvoice.PerformClick()
        Dim List As DataGridControlAutoInvoice = Made.View(Of DataGridControlAutoInvoice)()
        Made.Answer(Sub() List.SaveBut.PerformClick(), SaveAs("Due.doc"))
        AssertHolds("Due.doc", Shown(List.DGV_Rental), "250.00")
    End Sub

    ''' <summary>
    ''' The reminder's Word export holds the unpaid invoice and rent it shows; with the rent's tick
    ''' clicked off, it holds the invoice alone and the balance of it alone.
    ''' </summary>
    <Fact>
    Public Sub RemindersExportToWord()
        If Child.InParent(Me) Then Return
        Made.Tenant(Sub(Bill) Bill.ButSave.PerformClick())
        App.Main().ViewMenu_ReceivAble.PerformClick()
        Dim Reminder As ReceivAble = Made.View(Of ReceivAble)()
        Made.Answer(Sub() Reminder.ButExport.PerformClick(), SaveAs("Reminder.doc"))
        AssertHolds("Reminder.doc", Shown(Reminder.DataGridView1), "180.00", "Rent Due")
        Dim Rent As Integer = Reminder.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single(Function(Row) Row.Cells("TheReference").Value = "Rent Due").Index
        Made.Click(Reminder.DataGridView1, Reminder.DataGridView1.GetCellDisplayRectangle(Reminder.DataGridView1.Columns("CheckPrint").Index, Rent, False))
        Made.Answer(Sub() Reminder.ButExport.PerformClick(), SaveAs("Reminder.doc"))
        Dim Doc As String = File.ReadAllText(Child.Beside("Reminder.doc"))
        Assert.Contains(Reminder.LblBalanceTitle.Text & ": $180.00 ", Doc)
        Assert.DoesNotContain("Rent Due", Doc)
    End Sub

    ''' <summary>
    ''' Export on an invoice not yet saved saves it first, then its Word export holds its payer and
    ''' lines.
    ''' </summary>
    <Fact>
    Public Sub InvoiceExportsToWord()
        If Child.InParent(Me) Then Return
        Dim Lines As String() = Nothing
        Made.Tenant(Sub(Bill)
                        Lines = Shown(Bill.DataGridView1).Concat({Bill.CombFrom.Text}).ToArray()
                        Bill.ButExport.PerformClick()
                    End Sub, SaveAs("Invoice.doc"))
        Assert.Equal(1, TheDataSet.Tables("Rec").Rows.Count)
        AssertHolds("Invoice.doc", Lines, "Ann Lee", "Water Charge")
    End Sub

    ''' <summary>The lease report's Word export holds the lease it reports.</summary>
    <Fact>
    Public Sub LeaseReportExportsToWord()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        Made.Answer(Sub() App.Main().ReportMenu_30.PerformClick(), Sub(Open)
                                                                        If TypeOf Open IsNot HistoryJournal Then SaveAs("Leases.doc")(Open) : Return
                                                                        Dim Report As HistoryJournal = Open
                                                                        Report.ButSearch.PerformClick()
                                                                        Report.SaveBut.PerformClick()
                                                                        Report.CancelBut.PerformClick()
                                                                    End Sub)
        AssertHolds("Leases.doc", {"Ann Lee", "Elm House", "250.00"})
    End Sub

    ''' <summary>
    ''' The cash flow report's CSV export of "Cash on hand", with a paid expense of 80.00 and a
    ''' transfer of 50.00 out of it, totals the paid column as both taken out: -130.00.
    ''' </summary>
    <Fact>
    Public Sub CashFlowCsvTotalsPaymentsAndTransfersOut()
        If Child.InParent(Me) Then Return
        MoneyTests.AddHouse("Elm House")
        MoneyTests.AddAccount("Bank")
        MoneyTests.NewReceipt("Repair and Maintenance", "80", Expense:=True)
        MoneyTests.NewTransfer("50")
        Made.Answer(Sub() App.Main().ReportMenu_80.PerformClick(), Sub(Open)
                                                                      If TypeOf Open IsNot HistoryJournal Then SaveAs("Cash.csv")(Open) : Return
                                                                      Dim Report As HistoryJournal = Open
                                                                      Report.CombName.SelectedIndex = Report.CombName.FindStringExact("Cash on hand")
                                                                      Report.SaveBut.PerformClick()
                                                                      Report.CancelBut.PerformClick()
                                                                  End Sub)
        Assert.Equal(TalroNex.My.Resources.FormTitle.StrTotalAmount & ",$0.00," & CheckNegativeWithCurrence(-130D) & ",,", File.ReadAllLines(Child.Beside("Cash.csv")).Last())
    End Sub

    ''' <summary>Answers the Save As window with Name beside the program, deleted first.</summary>
    Private Shared Function SaveAs(ByVal Name As String) As Action(Of Form)
        File.Delete(Child.Beside(Name))
        Return Sub(Open) Made.FileDialog(Open, Child.Beside(Name))
    End Function

    ''' <summary>The text of each text cell the grid shows, row by row.</summary>
    Private Shared Function Shown(ByVal Grid As DataGridView) As String()
        Return (From Row As DataGridViewRow In Grid.Rows, Cell As DataGridViewCell In Row.Cells
                Where Cell.Visible AndAlso TypeOf Cell Is DataGridViewTextBoxCell Select CStr(Cell.FormattedValue)).ToArray()
    End Function

    ''' <summary>The exported file exists and holds every text given, and Sample among them.</summary>
    Private Shared Sub AssertHolds(ByVal FileName As String, ByVal Texts As String(), ParamArray Sample As String())
        Dim Doc As String = File.ReadAllText(Child.Beside(FileName))
        Assert.Subset(New HashSet(Of String)(Texts), New HashSet(Of String)(Sample))
        For Each Text As String In Texts
            Assert.Contains(Net.WebUtility.HtmlEncode(Text), Doc)
        Next
    End Sub
End Class
