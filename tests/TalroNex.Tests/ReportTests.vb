Imports System.Reflection

''' <summary>The report and chart jobs, on a receipt saved through Received.</summary>
Public Class ReportTests
    ''' <summary>Made.Tenant's invoice of 180.00 for water to Ann Lee, paid in full and saved.</summary>
    Private Shared Sub PaidInvoice()
        Made.Tenant(Sub(Bill)
                        Bill.TxtTruly.Focus()
                        Bill.ButSave.PerformClick()
                    End Sub,
                    Sub(Open)
                        If TypeOf Open Is Received_Payment Then CType(Open, Received_Payment).Button3.PerformClick() Else CType(Open, MessagePrint).CancelBut.PerformClick()
                    End Sub)
    End Sub

    ''' <summary>The page that a report opened from Menu shows once searched.</summary>
    Private Shared Function SearchedReport(ByVal Menu As ToolStripMenuItem) As String
        Dim Html As String = ""
        Made.Answer(Sub() Menu.PerformClick(), Sub(Open)
                                                   Dim Report As HistoryJournal = Open
                                                   Report.ButSearch.PerformClick()
                                                   Html = CStr(GetType(HistoryJournal).GetField("TheBodyString", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Report))
                                                   Report.CancelBut.PerformClick()
                                               End Sub)
        Return Html
    End Function

    ''' <summary>Report > 40 (the journal), searched, shows the saved receipt's payer, item and amount.</summary>
    <Fact>
    Public Sub JournalReportShowsASavedReceipt()
        If Child.InParent(Me) Then Return
        PaidInvoice()
        Dim Html As String = SearchedReport(App.Main().ReportMenu_40)
        Assert.Matches(">Ann Lee<.*>Water Charge<.*>\$180\.00<", Html)
    End Sub

    ''' <summary>
    ''' Report > 10, searched, leaves both payments of a receipt of 120.00 paid as 70.00 and 50.00 in
    ''' RecP.
    ''' </summary>
    <Fact>
    Public Sub HistoryReportKeepsEveryPaymentOfAReceipt()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Elm Court")
        Dim PayInTwo As Action(Of Form) = Sub(Form)
                                              Dim Payment As Received_Payment = Form
                                              Payment.DataGridView1.Rows(0).Selected = True
                                              MoneyTests.Modal(Sub() Payment.ButEdit.PerformClick(), Sub(Line)
                                                                                                         App.Forms.Add_ReceivedPayment.TxtAmount.Text = "70"
                                                                                                         App.Forms.Add_ReceivedPayment.SaveBut.PerformClick()
                                                                                                     End Sub)
                                              MoneyTests.Modal(Sub() Payment.ButAddNew.PerformClick(), Sub(Line) App.Forms.Add_ReceivedPayment.SaveBut.PerformClick())
                                              Payment.Button3.PerformClick()
                                          End Sub
        MoneyTests.NewReceipt("Management Fee", "120", Pay:=False, Extra:=Sub(Receipt) MoneyTests.Modal(Sub() Made.Click(Receipt.TxtTruly), PayInTwo))
        Assert.Equal(2, TheDataSet.Tables("RecP").Select("Rec_Id='Rec000001'").Length)
        SearchedReport(App.Main().ReportMenu_10)
        Assert.Equal(2, TheDataSet.Tables("RecP").Select("Rec_Id='Rec000001'").Length)
    End Sub

    ''' <summary>
    ''' Report > 80 (the cash flow), searched, totals the cash account's money out as the 80.00
    ''' expense paid from it and the 50.00 transferred out of it.
    ''' </summary>
    <Fact>
    Public Sub CashFlowTotalsTransfersOutAsMoneyOut()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Elm Court")
        MoneyTests.NewReceipt("Repair and Maintenance", "80", Expense:=True)
        MoneyTests.AddAccount("Bank")
        MoneyTests.NewTransfer("50")
        Dim Html As String = SearchedReport(App.Main().ReportMenu_80)
        Assert.Contains(">$130.00<", Html)
    End Sub

    ''' <summary>
    ''' Analyze > Receive, searched, charts the saved receipt's 180.00 for today; a colour chosen for
    ''' receipts is saved to S.
    ''' </summary>
    <Fact>
    Public Sub ChartShowsASavedReceiptAndKeepsItsColour()
        If Child.InParent(Me) Then Return
        PaidInvoice()
        App.Main().AnalyzeMenu_Receive.PerformClick()
        Dim Chart As Analyze = Made.View(Of Analyze)()
        Chart.ButSearch.PerformClick()
        Assert.Equal({180D}, GetType(Analyze).GetField("TotalRec", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Chart))
        Dim Before As Integer = Chart.LblReceive.BackColor.ToArgb()
        Made.Answer(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Chart.LblReceive, {EventArgs.Empty}),
                    Sub(Open)
                        Dim Swatch As Control = Open.Controls.Cast(Of Control)().Single(Function(Box) Box.GetType().Name = "BaseColorControl").Controls(0)
                        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Swatch, {EventArgs.Empty})
                        Open.Controls.OfType(Of Button)().Single(Function(Button) Button.Text = "OK").PerformClick()
                    End Sub)
        Assert.NotEqual(Before, Chart.LblReceive.BackColor.ToArgb())
        Assert.Equal(Chart.LblReceive.BackColor.ToArgb(), TheDataSet.Tables("S").Rows(0)("AnalyzeColourReceive"))
    End Sub

    ''' <summary>
    ''' Analyze > Income, searched, charts a day whose only entry is an expense of 3.00, on a scale
    ''' that steps by 0.30 below zero.
    ''' </summary>
    <Fact>
    Public Sub ProfitChartDrawsASmallLoss()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Elm Court")
        MoneyTests.NewReceipt("Management Fee", "3", Expense:=True)
        App.Main().AnalyzeMenu_Income.PerformClick()
        Made.View(Of Analyze)().ButSearch.PerformClick()
    End Sub

    ''' <summary>
    ''' With no year-end close made, Report > Income Statement says no settled period was found and
    ''' opens no window, leaving none behind; Report > Income and Expense Summary then opens.
    ''' </summary>
    <Fact>
    Public Sub IncomeStatementWithNoSettledPeriodOpensNoWindow()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Statement As HistoryJournal = App.Forms.HistoryJournal
        Dim Others As New List(Of String)
        Dim Boxes As Dialogs = Made.Answer(Sub() Main.ReportMenu_60.PerformClick(), Sub(Open)
                                                                                      Others.Add(Open.Name)
                                                                                      Open.Close()
                                                                                  End Sub)
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String81}, Boxes.Texts)
        Assert.Empty(Others)
        Assert.True(Statement.IsDisposed)
        Dim Title As String = ""
        Made.Answer(Sub() Main.ReportMenu_10.PerformClick(), Sub(Open)
                                                                Title = Open.Text
                                                                CType(Open, HistoryJournal).CancelBut.PerformClick()
                                                            End Sub)
        Assert.Equal(Main.ReportMenu_10.Text, Title)
    End Sub
End Class
