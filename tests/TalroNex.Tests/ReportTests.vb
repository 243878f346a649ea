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

    ''' <summary>Report > 40 (the journal), searched, shows the saved receipt's payer, item and amount.</summary>
    <Fact>
    Public Sub JournalReportShowsASavedReceipt()
        If Child.InParent(Me) Then Return
        PaidInvoice()
        Dim Html As String = ""
        Made.Answer(Sub() App.Main().ReportMenu_40.PerformClick(), Sub(Open)
                                                                      Dim Report As HistoryJournal = Open
                                                                      Report.ButSearch.PerformClick()
                                                                      Html = CStr(GetType(HistoryJournal).GetField("TheBodyString", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Report))
                                                                      Report.CancelBut.PerformClick()
                                                                  End Sub)
        Assert.Matches(">Ann Lee<.*>Water Charge<.*>\$180\.00<", Html)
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
