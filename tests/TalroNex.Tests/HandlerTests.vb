Imports System.Reflection

''' <summary>
''' The form events that nothing joined: the history report's value box and name and item lists,
''' and the auto-invoice list's Delete menu.
''' </summary>
Public Class HandlerTests
    ''' <summary>Runs Item's job, answering its windows with Reply, and passes on a failure.</summary>
    Private Shared Function Run(ByVal Item As ToolStripMenuItem, ByVal Reply As Action(Of Form), Optional ByVal Result As DialogResult = DialogResult.OK) As Dialogs
        Return New Dialogs With {.Result = Result, .Reply = Reply}.Answer(Sub() Item.PerformClick())
    End Function

    ''' <summary>
    ''' Opens the report of Item, lets Look use it, then closes it. The report is read from the HTML
    ''' the window builds: Mono's WebBrowser has no engine here and shows nothing.
    ''' </summary>
    Private Shared Sub Report(ByVal Item As ToolStripMenuItem, ByVal Look As Action(Of HistoryJournal, Func(Of String)))
        Run(Item, Sub(Window)
                      Dim Journal As HistoryJournal = Window
                      Look(Journal, Function() CStr(GetType(HistoryJournal).GetField("TheBodyString", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Journal)))
                      Journal.CancelBut.PerformClick()
                  End Sub)
    End Sub

    ''' <summary>Typing a property value in report 70 rebuilds the yield report with that value.</summary>
    <Fact>
    Public Sub Report70FollowsTheEnteredValue()
        If Child.InParent(Me) Then Return
        MoneyTests.AddHouse("Hill House")
        Dim Before As String = "", After As String = ""
        Report(App.Main().ReportMenu_70, Sub(Journal, Html)
                                             Before = Html()
                                             Journal.TxtValue.Text = "2000"
                                             After = Html()
                                         End Sub)
        Assert.Contains("Hill House", Before)
        Assert.DoesNotContain("2,000.00", Before)
        Assert.Contains("2,000.00", After)
    End Sub

    ''' <summary>Choosing another house in report 70's item list rebuilds it for that house.</summary>
    <Fact>
    Public Sub ChoosingAnotherItemRebuildsTheReport()
        If Child.InParent(Me) Then Return
        MoneyTests.AddHouse("Hill House")
        MoneyTests.AddHouse("Lake House")
        Dim Html As String = ""
        Report(App.Main().ReportMenu_70, Sub(Journal, Body)
                                             Journal.CombItems.SelectedIndex = Journal.CombItems.FindStringExact("Hill House")
                                             Html = Body()
                                         End Sub)
        Assert.Contains("Hill House", Html)
        Assert.DoesNotContain("Lake House", Html)
    End Sub

    ''' <summary>
    ''' Choosing a name rebuilds the report, both where the name refills an item list (report 10)
    ''' and where there is none (report 20).
    ''' </summary>
    <Fact>
    Public Sub ChoosingAnotherNameRebuildsTheReport()
        If Child.InParent(Me) Then Return
        Run(App.Main().AddMenu_AddTenant, Sub(Window)
                                              Dim Tenant As BeforeAddTenant = Window
                                              Tenant.TxtName.Text = "Ann Tenant"
                                              Tenant.SaveBut.PerformClick()
                                          End Sub, DialogResult.No)
        For Each Item As ToolStripMenuItem In {App.Forms.MDI_Main.ReportMenu_10, App.Forms.MDI_Main.ReportMenu_20}
            Dim OfTenant As String = "", OfOther As String = ""
            Report(Item, Sub(Journal, Html)
                             Journal.CombName.SelectedIndex = Journal.CombName.FindStringExact("Ann Tenant")
                             OfTenant = Html()
                             Journal.CombName.SelectedIndex = Journal.CombName.FindStringExact("Others")
                             OfOther = Html()
                         End Sub)
            Assert.Contains("Ann Tenant", OfTenant)
            Assert.Contains("Others", OfOther)
            Assert.DoesNotContain("Ann Tenant", OfOther)
        Next
    End Sub

    ''' <summary>
    ''' Two receipts saved as repeating invoices are listed in the auto-invoice list; its context
    ''' Delete, confirmed, deletes the chosen one from the database and the list, and keeps the other.
    ''' </summary>
    <Fact>
    Public Sub AutoInvoiceDeleteRemovesTheChosenTemplate()
        If Child.InParent(Me) Then Return
        MoneyTests.AddHouse("Hill House")
        For Each Amount As String In {"50", "70"}
            Run(App.Main().AddMenu_Receive, Sub(Window)
                                                Select Case Window.Name
                                                    Case "Received"
                                                        Dim Invoice As Received = Window
                                                        Invoice.ButAddNew.PerformClick()
                                                        Invoice.ButTemplate.PerformClick()
                                                        Invoice.ButSave.PerformClick()
                                                    Case "Add_Received"
                                                        Dim Line As Add_Received = Window
                                                        Line.CombPurpose.SelectedIndex = Line.CombPurpose.FindStringExact("Water Charge")
                                                        Line.TxtAmount.Text = Amount
                                                        Line.SaveBut.PerformClick()
                                                    Case "Setting_Template"
                                                        Dim Repeat As Setting_Template = Window
                                                        Repeat.CheckRepeat.Checked = True
                                                        Repeat.SaveBut.PerformClick()
                                                    Case "MessagePrint"
                                                        CType(Window, MessagePrint).CancelBut.PerformClick()
                                                End Select
                                            End Sub)
        Next
        App.Forms.MDI_Main.ViewMenu_AutoInvoice.PerformClick()
        Dim List As DataGridControlAutoInvoice = App.Forms.MDI_Main.SplitContainer1.Panel2.Controls.OfType(Of DataGridControlAutoInvoice)().Single()
        Assert.Equal(2, List.DGV_NonRental.Rows.Count)
        List.DGV_NonRental.Rows.Cast(Of DataGridViewRow)().Single(Function(Row) Row.Cells(4).Value.ToString.StartsWith("70")).Selected = True
        Dim Boxes As Dialogs = New Dialogs With {.Result = DialogResult.Yes}.Answer(Sub() List.ContextDeleteMenuItem.PerformClick())
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String48}, Boxes.Texts)
        Assert.StartsWith("50", List.DGV_NonRental.Rows.Cast(Of DataGridViewRow)().Single().Cells(4).Value.ToString)
        getInvoiceTemplate()
        getInvoiceTemplateDetail()
        Assert.Equal(1, TheDataSet.Tables("ITemplate").Rows.Count)
        Assert.Equal(1, TheDataSet.Tables("ITemplateD").Rows.Count)
    End Sub
End Class
