''' <summary>The money jobs, each through the menus, forms and buttons a user would use.</summary>
Public Class MoneyTests
    ''' <summary>Runs Body, answering its windows (Dialogs); returns the message boxes' texts.</summary>
    Friend Shared Function Modal(ByVal Body As Action, Optional ByVal Reply As Action(Of Form) = Nothing, Optional ByVal Result As DialogResult = DialogResult.OK) As List(Of String)
        Return New Dialogs With {.Result = Result, .Reply = Reply}.Answer(Body).Texts
    End Function

    ''' <summary>Add > House: BeforeAddProperty saves the house and its landlord; returns the house id.</summary>
    Friend Shared Function AddHouse(ByVal Name As String) As String
        Modal(Sub() App.Main().AddMenu_AddHouse.PerformClick(),
              Sub(Form)
                  App.Forms.BeforeAddProperty.TxtName.Text = Name
                  App.Forms.BeforeAddProperty.TxtLandlord.Text = "Owner of " & Name
                  App.Forms.BeforeAddProperty.SaveBut.PerformClick()
              End Sub)
        Return TheDataSet.Tables("H").Select("House_Name='" & Name & "'").Single()("House_Id")
    End Function

    ''' <summary>
    ''' Add > Receive, for the first house and the other party "Others": Add opens Add_Received for
    ''' one line of Item (an expense when Expense), going through its date box; when Pay, a click
    ''' into the paid amount opens Received_Payment, whose OK pays the lot; then Extra, if any; a
    ''' click on Save (pressed on a receipt made a template, whose window closes itself then), and
    ''' MessagePrint's Cancel. Returns the boxes.
    ''' </summary>
    Friend Shared Function NewReceipt(ByVal Item As String, ByVal Amount As String, Optional ByVal Expense As Boolean = False, Optional ByVal Pay As Boolean = True, Optional ByVal Extra As Action(Of Received) = Nothing) As List(Of String)
        Dim Boxes As New List(Of String)
        Modal(Sub() App.Forms.MDI_Main.AddMenu_Receive.PerformClick(),
              Sub(Form)
                  Dim Receipt As Received = Form
                  Receipt.CombFrom.SelectedIndex = Receipt.CombFrom.FindStringExact("Others")
                  Boxes.AddRange(Modal(Sub() Receipt.ButAddNew.PerformClick(),
                                       Sub(Line)
                                           App.Forms.Add_Received.MTxtDateFrom.Focus()
                                           App.Forms.Add_Received.CombPurpose.Text = Item
                                           App.Forms.Add_Received.RadioExpend.Checked = Expense
                                           App.Forms.Add_Received.TxtAmount.Text = Amount
                                           App.Forms.Add_Received.SaveBut.PerformClick()
                                       End Sub))
                  If Pay Then Modal(Sub() Made.Click(Receipt.TxtTruly), Sub(Payment) App.Forms.Received_Payment.Button3.PerformClick())
                  If Extra IsNot Nothing Then Extra(Receipt)
                  Boxes.AddRange(Modal(Sub() If Receipt.TemplateSaveYN Then Receipt.ButSave.PerformClick() Else Made.Click(Receipt.ButSave),
                                       Sub(Print) CType(Print, MessagePrint).CancelBut.PerformClick()))
                  Receipt.ButCancel.PerformClick()
              End Sub)
        Return Boxes
    End Function

    ''' <summary>Settings > Manager account: Account's Add opens Add_Account, which saves the account; returns its id.</summary>
    Friend Shared Function AddAccount(ByVal Name As String) As String
        Modal(Sub() App.Forms.MDI_Main.SettingsMenu_ManagerAccount.PerformClick(),
              Sub(List)
                  Modal(Sub() App.Forms.Account.ButAdd.PerformClick(),
                        Sub(Form)
                            App.Forms.Add_Account.TxtNumber.Text = "001-" & Name
                            App.Forms.Add_Account.TxtName.Text = Name
                            App.Forms.Add_Account.SaveBut.PerformClick()
                        End Sub)
                  App.Forms.Account.CancelBut.PerformClick()
              End Sub)
        Return TheDataSet.Tables("A").Select("Acc_Name='" & Name & "'").Single()("Acc_Id")
    End Function

    ''' <summary>
    ''' Add > Transfer, or Open if given: AccountTransfer saves Amount from "Cash on hand" to Bank,
    ''' after Check; returns the boxes.
    ''' </summary>
    Friend Shared Function NewTransfer(ByVal Amount As String, Optional ByVal Check As Action(Of AccountTransfer) = Nothing, Optional ByVal Open As Action = Nothing) As List(Of String)
        Return Modal(If(Open, New Action(AddressOf App.Forms.MDI_Main.AddMenu_Transfer.PerformClick)),
                     Sub(Form)
                         Dim Transfer As AccountTransfer = Form
                         Transfer.CombAccountFrom.Text = "Cash on hand"
                         Transfer.CombAccountTo.Text = "Bank"
                         Transfer.TxtAmount.Text = Amount
                         If Check IsNot Nothing Then Check(Transfer)
                         Modal(Sub() Transfer.SaveBut.PerformClick())
                         Transfer.CancelBut.PerformClick()
                     End Sub)
    End Function

    ''' <summary>The control of the form named Name (its WithEvents field is the form type's own).</summary>
    Friend Shared Function Control(ByVal Form As Form, ByVal Name As String) As Object
        Return Form.Controls.Find(Name, True).Single()
    End Function

    ''' <summary>
    ''' Opens a list window from the menu Item, runs Body in it and closes it with its button named
    ''' Done; returns the message boxes shown outside Body's own Modal calls.
    ''' </summary>
    Friend Shared Function InList(ByVal Item As ToolStripItem, ByVal Body As Action(Of Form), ByVal Done As String) As List(Of String)
        Return Modal(Sub() Item.PerformClick(),
                     Sub(List)
                         Body(List)
                         Control(List, Done).PerformClick()
                     End Sub)
    End Function

    ''' <summary>
    ''' In the list window of the menu Item, the Add button AddButton opens the dialog, whose name
    ''' box NameBox gets Name and Fill the rest before Save; then Check runs in the list, closed
    ''' with its button Done. Returns the message boxes.
    ''' </summary>
    Friend Shared Function AddToList(ByVal Item As ToolStripItem, ByVal Done As String, ByVal Name As String, Optional ByVal Fill As Action(Of Form) = Nothing, Optional ByVal Check As Action(Of Form) = Nothing, Optional ByVal AddButton As String = "ButAddNew", Optional ByVal NameBox As String = "TxtName") As List(Of String)
        Return InList(Item, Sub(List)
                                Modal(Sub() Control(List, AddButton).PerformClick(),
                                      Sub(Form)
                                          Control(Form, NameBox).Text = Name
                                          If Fill IsNot Nothing Then Fill(Form)
                                          Control(Form, "SaveBut").PerformClick()
                                      End Sub)
                                If Check IsNot Nothing Then Check(List)
                            End Sub, Done)
    End Function

    ''' <summary>Edit > Receive item: the item's Edit opens Add_Purpos, which saves it with the tax TaxName.</summary>
    Friend Shared Sub SetItemTax(ByVal Item As String, ByVal TaxName As String)
        InList(App.Forms.MDI_Main.EditMenu_ReceiveItem,
               Sub(List)
                   Dim Items As Purpose = List
                   Items.DataGridView1.ClearSelection()
                   Items.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single(Function(R) R.Cells("PP_Name").Value = Item).Selected = True
                   Modal(Sub() Items.ButEdit.PerformClick(),
                         Sub(Form)
                             App.Forms.Add_Purpos.CombTax.Text = TaxName
                             App.Forms.Add_Purpos.SaveBut.PerformClick()
                         End Sub)
               End Sub, "CancelBut")
    End Sub

    ''' <summary>The list panel of the main window (the statement, payment and transfer lists).</summary>
    Friend Shared Function List() As DataGridControl
        Return App.Forms.MDI_Main.SplitContainer1.Panel2.Controls.OfType(Of DataGridControl)().Single()
    End Function

    ''' <summary>Double-clicks row Row of the list, as a user would, and hands the form it opens to Reply.</summary>
    Friend Shared Function OpenFromList(ByVal Row As Integer, ByVal Reply As Action(Of Form)) As List(Of String)
        Dim Grid As DataGridView = List().DGV_Up
        Grid.ClearSelection()
        Grid.Rows(Row).Selected = True
        Return Modal(Sub() GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {New DataGridViewCellEventArgs(0, Row)}), Reply)
    End Function

    ''' <summary>
    ''' Add > Receive opens Received for the first house, let to a tenant; a line and its payment
    ''' are entered and saved as a receipt from the other party "Others": Rec, RecD, RecP and
    ''' AN.mta get it, without the tenant's lease, and the balance is zero.
    ''' </summary>
    <Fact>
    Public Sub RecordsAReceiptWithItsLineAndPayment()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        Dim House As String = TheDataSet.Tables("H").Rows(0)("House_Id")
        Assert.Empty(NewReceipt("Management Fee", "120"))
        Dim Rec As DataRow = TheDataSet.Tables("Rec").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"Rec000001", "Others", House, Format(Today, "yyyy\/MM\/dd"), ""}, {Rec("Rec_Id"), Rec("Rec_From"), Rec("House_Id"), Rec("Rec_Date"), Rec("HR_Id").ToString()})
        Assert.Equal({120D, 0D, 120D, 0D}, {CDec(Rec("Rec_Received")), CDec(Rec("Rec_Expend")), CDec(Rec("Rec_Truly")), CDec(Rec("Rec_Balance"))})
        Dim Line As DataRow = TheDataSet.Tables("RecD").Select("Rec_Id='Rec000001'").Single()
        Assert.Equal({"PP_ManageFee", "120"}, {Line("PP_Id"), CDec(Line("RD_Amount")).ToString("0")})
        Dim Paid As DataRow = TheDataSet.Tables("RecP").Select("Rec_Id='Rec000001'").Single()
        Assert.Equal({"0000000000", "0000000000", "120"}, {Paid("HW_Id"), Paid("Acc_Id"), CDec(Paid("RP_ReceExp")).ToString("0")})
        Assert.Equal("Rec000001", File.ReadAllLines(Child.Beside("AN.mta"))(0))
    End Sub

    ''' <summary>
    ''' Settings > Manager opens ManagerList; its Add opens Manager, whose Save writes the manager
    ''' with its company name at the head of the list.
    ''' </summary>
    <Fact>
    Public Sub AddsAManagerFromTheManagerList()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Boxes = AddToList(App.Forms.MDI_Main.SettingsMenu_Manager, "CancelBut", "Ann Lee", Sub(Form) App.Forms.Manager.TxtCompanyName.Text = "Lee Homes",
                              Sub(List) Assert.Equal("Ann Lee", App.Forms.ManagerList.DataGridView1.Rows(0).Cells("MG_Name").Value), "ButAdd", "TxtMangeName")
        Assert.Empty(Boxes)
        Dim Row As DataRow = TheDataSet.Tables("MG").Select("MG_Name='Ann Lee'").Single()
        Assert.Equal("Lee Homes", TheDataSet.Tables("MGComp").Select("UBfield_01='" & Row("MG_Id") & "'").Single()("UBfield_02"))
        Assert.Equal({0, 1}, {Row("MG_Sort"), TheDataSet.Tables("MG").Select("MG_Id='0000000000'").Single()("MG_Sort")})
    End Sub

    ''' <summary>
    ''' In ManagerList, Up on the first manager right after adding another, and in the list opened
    ''' again Up and then Down, leave the managers in the order shown, with sorts 0 and 1.
    ''' </summary>
    <Fact>
    Public Sub MovingManagersKeepsTheirOrder()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Move As Action(Of String()) = Sub(Buttons)
                                              Dim Grid As DataGridView = App.Forms.ManagerList.DataGridView1
                                              Grid.ClearSelection() : Grid.Rows(1).Selected = True
                                              For Each Name As String In Buttons
                                                  CType(Control(App.Forms.ManagerList, Name), Button).PerformClick()
                                              Next
                                          End Sub
        Dim Sorts As Func(Of Object()) = Function() {TheDataSet.Tables("MG").Select("MG_Id='0000000000'").Single()("MG_Sort"), TheDataSet.Tables("MG").Select("MG_Name='Ann Lee'").Single()("MG_Sort")}
        Assert.Empty(AddToList(App.Forms.MDI_Main.SettingsMenu_Manager, "CancelBut", "Ann Lee", Check:=Sub(List) Move({"ButUp"}), AddButton:="ButAdd", NameBox:="TxtMangeName"))
        Assert.Equal({0, 1}, Sorts())
        Assert.Empty(InList(App.Forms.MDI_Main.SettingsMenu_Manager, Sub(List) Move({"ButUp", "ButDown"}), "CancelBut"))
        Assert.Equal({0, 1}, Sorts())
    End Sub

    ''' <summary>
    ''' View > Receive lists the receipts; a double-click opens one in Received, Next moves to the
    ''' next one, whose edited note is saved; opened again, Delete removes it with its lines and
    ''' payments after CheckforDeleteReceived's OK.
    ''' </summary>
    <Fact>
    Public Sub OpensBrowsesEditsAndDeletesAReceipt()
        If Child.InParent(Me) Then Return
        App.Main()
        AddHouse("Elm Court")
        NewReceipt("Management Fee", "120")
        NewReceipt("Furniture", "45")
        App.Forms.MDI_Main.ViewMenu_Receive.PerformClick()
        Assert.Equal(2, List().DGV_Up.RowCount)
        Dim Row As Integer = List().DGV_Up.Rows.Cast(Of DataGridViewRow)().Single(Function(R) R.Cells(8).Value = "Rec000001").Index
        Dim Boxes = OpenFromList(Row, Sub(Form)
                                          Dim Receipt As Received = Form
                                          Assert.Equal({"Rec000001", "Management Fee"}, {Receipt.TxtId.Text, Receipt.DataGridView1.Rows(0).Cells("Pupose").Value})
                                          Receipt.ButNext.PerformClick()
                                          Assert.Equal({"Rec000002", "Furniture"}, {Receipt.TxtId.Text, Receipt.DataGridView1.Rows(0).Cells("Pupose").Value})
                                          Receipt.TxtNote.Text = "Paid late"
                                          Modal(Sub() Receipt.ButSave.PerformClick(), Sub(Print) App.Forms.MessagePrint.CancelBut.PerformClick())
                                      End Sub)
        Assert.Empty(Boxes)
        Assert.Equal("Paid late", TheDataSet.Tables("Rec").Select("Rec_Id='Rec000002'").Single()("Rec_Memo"))
        Row = List().DGV_Up.Rows.Cast(Of DataGridViewRow)().Single(Function(R) R.Cells(8).Value = "Rec000002").Index
        OpenFromList(Row, Sub(Form) Boxes = Modal(Sub() CType(Form, Received).ButDeleteMe.PerformClick()))
        Assert.Contains("Rec000002", Boxes.Single())
        Assert.Equal({1, 1, 1}, {TheDataSet.Tables("Rec").Rows.Count, TheDataSet.Tables("RecD").Rows.Count, TheDataSet.Tables("RecP").Rows.Count})
        Assert.Equal(1, List().DGV_Up.RowCount)
    End Sub

    ''' <summary>
    ''' In Received, a water line booked as an expense through Add_ReceivedMetter, read from 10
    ''' to 15, keeps 10 as its last reading when Edit opens it again and Save closes it unchanged.
    ''' </summary>
    <Fact>
    Public Sub EditingAnExpenseMeterLineKeepsItsLastReading()
        If Child.InParent(Me) Then Return
        App.Main()
        AddHouse("Elm Court")
        Dim Last As Decimal
        Modal(Sub() App.Forms.MDI_Main.AddMenu_Receive.PerformClick(),
              Sub(Form)
                  Dim Receipt As Received = Form
                  Receipt.CombFrom.SelectedIndex = Receipt.CombFrom.FindStringExact("Others")
                  Modal(Sub() Receipt.ButAddNew.PerformClick(),
                        Sub(Line)
                            App.Forms.Add_Received.CombPurpose.Text = "Water Charge"
                            App.Forms.Add_Received.RadioExpend.Checked = True
                            Modal(Sub() Made.Click(App.Forms.Add_Received.TxtMetter),
                                  Sub(Meter)
                                      App.Forms.Add_ReceivedMetter.TxtLast.Text = "10"
                                      App.Forms.Add_ReceivedMetter.TxtNewest.Text = "15"
                                      App.Forms.Add_ReceivedMetter.TxtMetterUnit.Text = "2"
                                      App.Forms.Add_ReceivedMetter.SaveBut.PerformClick()
                                  End Sub)
                            App.Forms.Add_Received.SaveBut.PerformClick()
                        End Sub)
                  Receipt.DataGridView1.Rows(0).Selected = True
                  Modal(Sub() Receipt.ButEdit.PerformClick(), Sub(Line) App.Forms.Add_Received.SaveBut.PerformClick())
                  Last = CDec(Receipt.DataGridView1.Rows(0).Cells("MetterLast").Value)
                  Receipt.ButCancel.PerformClick()
              End Sub)
        Assert.Equal(10D, Last)
    End Sub

    ''' <summary>
    ''' A receipt opened again whose save fails part way through its lines, on a meter reading
    ''' that is not a number, reports the error and keeps the line it had.
    ''' </summary>
    <Fact>
    Public Sub AFailedSaveKeepsTheReceiptsLines()
        If Child.InParent(Me) Then Return
        App.Main()
        AddHouse("Elm Court")
        NewReceipt("Management Fee", "120")
        App.Forms.MDI_Main.ViewMenu_Receive.PerformClick()
        Dim Boxes As List(Of String) = Nothing
        OpenFromList(0, Sub(Form)
                            Dim Receipt As Received = Form
                            Receipt.DataGridView1.Rows(0).Cells("Metter").Value = ""
                            Boxes = Modal(Sub() Receipt.ButSave.PerformClick())
                            Receipt.ButCancel.PerformClick()
                        End Sub)
        Assert.Contains("RP_RED", Boxes.Single())
        Assert.Equal({"PP_ManageFee"}, Sql("RentalGuyA.mta", "select PP_Id from RecD where Rec_Id='Rec000001'"))
    End Sub

    ''' <summary>
    ''' The reminder list's memo Save, when RA.mta cannot be written, reports the error and not
    ''' that the memo was saved.
    ''' </summary>
    <Fact>
    Public Sub AReminderMemoThatCannotBeWrittenIsNotReportedSaved()
        If Child.InParent(Me) Then Return
        App.Main().ViewMenu_ReceivAble.PerformClick()
        Dim Reminder As ReceivAble = Made.View(Of ReceivAble)()
        File.Delete(Child.Beside("RA.mta"))
        Directory.CreateDirectory(Child.Beside("RA.mta"))
        Try
            Reminder.TextBox1.Text = "Call Ann on Monday"
            Assert.StartsWith(TalroNex.My.Resources.MsgBoxGeneral.String31, Modal(Sub() Reminder.Button1.PerformClick()).Single())
        Finally
            Directory.Delete(Child.Beside("RA.mta"))
        End Try
    End Sub

    ''' <summary>
    ''' View > Receive lists every receipt of the month with its totals; the item filter's Search
    ''' keeps those with that item, Unclear those not fully paid; View > Payment list lists the
    ''' payments.
    ''' </summary>
    <Fact>
    Public Sub ListsStatementFiltersUnpaidAndPayments()
        If Child.InParent(Me) Then Return
        App.Main()
        AddHouse("Elm Court")
        NewReceipt("Management Fee", "120")
        Assert.NotEmpty(NewReceipt("Repair and Maintenance", "80", Expense:=True, Pay:=False))
        App.Forms.MDI_Main.ViewMenu_Receive.PerformClick()
        Dim Ids = Function() List().DGV_Up.Rows.Cast(Of DataGridViewRow)().Select(Function(R) R.Cells(8).Value).OrderBy(Function(Id) Id).ToArray()
        Assert.Equal({"Rec000001", "Rec000002"}, Ids())
        Assert.Equal({"40.00", "120.00", "-80.00"}, {List().DGV_Total.Rows(0).Cells(2).Value, List().DGV_Total.Rows(0).Cells(3).Value, List().DGV_Total.Rows(0).Cells(4).Value})
        List().ComboCon2.Text = "Repair and Maintenance"
        List().ButSearch.PerformClick()
        Assert.Equal({"Rec000002"}, Ids())
        List().ComboCon2.SelectedIndex = 0
        List().UnclearBut.PerformClick()
        Assert.Equal({"Rec000002"}, Ids())
        App.Forms.MDI_Main.ViewMenu_PaymentList.PerformClick()
        Assert.Equal(1, List().DGV_Up.RowCount)
        Assert.Equal(120D, List().DGV_Up.Rows(0).Cells(3).Value)
    End Sub

    ''' <summary>
    ''' Unclear with one item chosen shows an unpaid receipt's paid and balance cells as not
    ''' applicable, as its totals row does.
    ''' </summary>
    <Fact>
    Public Sub UnpaidListOfOneItemShowsPaidAndBalanceAsNotApplicable()
        If Child.InParent(Me) Then Return
        App.Main()
        AddHouse("Elm Court")
        NewReceipt("Repair and Maintenance", "80", Expense:=True, Pay:=False)
        App.Forms.MDI_Main.ViewMenu_Receive.PerformClick()
        List().ComboCon2.Text = "Repair and Maintenance"
        List().UnclearBut.PerformClick()
        Dim Row As DataGridViewRow = List().DGV_Up.Rows(0)
        Dim NotApplicable As String = TalroNex.My.Resources.FormTitle.StrNotApplicable
        Assert.Equal({"-80.00", NotApplicable, NotApplicable}, {Row.Cells(5).FormattedValue, Row.Cells(6).FormattedValue, Row.Cells(7).FormattedValue})
    End Sub

    ''' <summary>
    ''' The Account window's Transfer saves a transfer between two accounts with its next number
    ''' (AN.mta's second line), and the window then shows the new balance; View > Account transfer
    ''' lists it, and its Delete, confirmed, removes it.
    ''' </summary>
    <Fact>
    Public Sub TransfersBetweenAccountsListsAndDeletes()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Bank As String = AddAccount("Bank")
        Dim Boxes As List(Of String) = Nothing, Balance As Object = Nothing
        Modal(Sub() App.Forms.MDI_Main.SettingsMenu_ManagerAccount.PerformClick(),
              Sub(Accounts)
                  Boxes = NewTransfer("50", Sub(Transfer)
                                                Assert.Equal({"-50.00", "50.00"}, {Transfer.BalanceFrom.Text, Transfer.BalanceTo.Text})
                                                Transfer.TxtMemo.Text = "Float"
                                            End Sub, AddressOf App.Forms.Account.Button1.PerformClick)
                  Balance = App.Forms.Account.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single(Function(R) R.Cells("Account_Name").Value = "Bank").Cells("Balance").Value
                  App.Forms.Account.CancelBut.PerformClick()
              End Sub)
        Assert.Empty(Boxes)
        Assert.Equal(50D, Balance)
        Dim Tran As DataRow = TheDataSet.Tables("Tran").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"AT000001", "0000000000", Bank, "Float"}, {Tran("Tran_Id"), Tran("Tran_FromAccount"), Tran("Tran_ToAccount"), Tran("Tran_Memo")})
        Assert.Equal(50D, CDec(Tran("Tran_Amount")))
        Assert.Equal("AT000001", File.ReadAllLines(Child.Beside("AN.mta"))(1))
        App.Forms.MDI_Main.ViewMenu_AccounTransfer.PerformClick()
        Assert.Equal("AT000001", List().DGV_Up.Rows.Cast(Of DataGridViewRow)().Single().Cells(0).Value)
        List().DGV_Up.Rows(0).Selected = True
        Assert.Single(Modal(Sub() List().ContextDeleteMenuItem.PerformClick(), Result:=DialogResult.Yes))
        Assert.Equal(0, TheDataSet.Tables("Tran").Rows.Count)
        Assert.Equal(0, List().DGV_Up.RowCount)
    End Sub

    ''' <summary>
    ''' A transfer opened from View > Account transfer and saved under another number keeps that
    ''' number.
    ''' </summary>
    <Fact>
    Public Sub RenumbersATransfer()
        If Child.InParent(Me) Then Return
        App.Main()
        AddAccount("Bank")
        NewTransfer("50")
        App.Forms.MDI_Main.ViewMenu_AccounTransfer.PerformClick()
        Dim Boxes = OpenFromList(0, Sub(Form)
                                        CType(Form, AccountTransfer).TxtId.Text = "AT000009"
                                        CType(Form, AccountTransfer).SaveBut.PerformClick()
                                    End Sub)
        Assert.Empty(Boxes)
        Assert.Equal("AT000009", TheDataSet.Tables("Tran").Rows.Cast(Of DataRow)().Single()("Tran_Id"))
    End Sub

    ''' <summary>Edit > Payment opens PaymentType; its Add opens Add_PaymentType, which saves a deletable method, then listed.</summary>
    <Fact>
    Public Sub AddsAPaymentMethod()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Boxes = AddToList(App.Forms.MDI_Main.EditMenu_Payment, "Button1", "Cheque",
                              Check:=Sub(List) Assert.Equal({"Cash", "Cheque"}, App.Forms.PaymentType.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(R) R.Cells("How_Name").Value).OrderBy(Function(Name) Name)))
        Assert.Empty(Boxes)
        Assert.True(TheDataSet.Tables("HW").Select("How_Name='Cheque'").Single()("How_DeleteYn"))
    End Sub

    ''' <summary>Edit > Receive item opens Purpose; its Add opens Add_Purpos, which saves a deletable item with its note and tax.</summary>
    <Fact>
    Public Sub AddsAnIncomeOrExpenseItem()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Boxes = AddToList(App.Forms.MDI_Main.EditMenu_ReceiveItem, "CancelBut", " Parking ", Sub(Form) App.Forms.Add_Purpos.Txtmemo.Text = "Car park",
                              Sub(List) Assert.Equal("Parking", App.Forms.Purpose.DataGridView1.Rows(App.Forms.Purpose.DataGridView1.RowCount - 1).Cells("PP_Name").Value))
        Assert.Empty(Boxes)
        Dim Row As DataRow = TheDataSet.Tables("PP").Select("PP_Name='Parking'").Single()
        Assert.Equal({"Car park", "0", "True"}, {Row("PP_Note"), Row("Tax_Id"), Row("PP_DeleteYn").ToString()})
    End Sub

    ''' <summary>
    ''' Edit > Tax opens Tax; Add_Tax saves a 10% rate in force from the earliest date. Edited to
    ''' 20%, MessageTax asks from when (today): the rate is added to its history and the lines
    ''' taxed at it are taxed again at the rate of their receipt's date, each receipt's tax from its
    ''' own lines, an expense's taken off (also under another tax, VAT); Add_Tax opens again usable.
    ''' </summary>
    <Fact>
    Public Sub AddsATaxRateAndChangesItFromADate()
        If Child.InParent(Me) Then Return
        App.Main()
        AddHouse("Elm Court")
        AddToList(App.Forms.MDI_Main.EditMenu_Tax, "CancelBut", "GST", Sub(Form) App.Forms.Add_Tax.TxtPersent.Text = "10")
        Dim GST As String = TheDataSet.Tables("Tax").Select("Tax_Name='GST'").Single()("Tax_Id")
        Assert.Equal({"1753/01/01", "0.1"}, {TheDataSet.Tables("TaxDate").Select("Tax_Id='" & GST & "'").Single()("Tax_Date"), TheDataSet.Tables("TaxDate").Select("Tax_Id='" & GST & "'").Single()("Tax_Persen").ToString()})
        SetItemTax("Management Fee", "GST")
        AddToList(App.Forms.MDI_Main.EditMenu_Tax, "CancelBut", "VAT", Sub(Form) App.Forms.Add_Tax.TxtPersent.Text = "10")
        SetItemTax("Repair and Maintenance", "VAT")
        NewReceipt("Management Fee", "110", Extra:=Sub(Receipt) Receipt.DateTimePicker1.Value = Today.AddDays(-1))
        NewReceipt("Management Fee", "220")
        NewReceipt("Management Fee", "330", Expense:=True, Pay:=False)
        NewReceipt("Repair and Maintenance", "110", Expense:=True, Pay:=False)
        Assert.Equal({10D, 20D, -30D, -10D}, TheDataSet.Tables("Rec").Select("", "Rec_Id").Select(Function(R) CDec(R("Rec_Tax"))))
        Dim Edit = Sub(Rate As String)
                       InList(App.Forms.MDI_Main.EditMenu_Tax,
                              Sub(List)
                                  Dim Taxes As Tax = List
                                  Taxes.DataGridView1.ClearSelection()
                                  Taxes.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single(Function(R) R.Cells("Tax_Name").Value = "GST").Selected = True
                                  Modal(Sub() Taxes.ButEdit.PerformClick(),
                                        Sub(Form)
                                            Assert.True(App.Forms.Add_Tax.SaveBut.Enabled)
                                            App.Forms.Add_Tax.TxtPersent.Text = Rate
                                            Modal(Sub() App.Forms.Add_Tax.SaveBut.PerformClick(), Sub(Message) App.Forms.MessageTax.SaveBut.PerformClick())
                                        End Sub)
                              End Sub, "CancelBut")
                   End Sub
        Edit("20")
        Assert.Equal({"0.1", "0.2"}, TheDataSet.Tables("TaxDate").Select("Tax_Id='" & GST & "'", "NoId").Select(Function(R) R("Tax_Persen").ToString()))
        Assert.Equal(Format(Today, "yyyy\/MM\/dd"), TheDataSet.Tables("TaxDate").Select("Tax_Id='" & GST & "'", "NoId").Last()("Tax_Date"))
        Assert.Equal({10D, 36.67D, 55D, 10D}, TheDataSet.Tables("RecD").Select("", "Rec_Id").Select(Function(R) CDec(R("RD_Tax"))))
        Assert.Equal({10D, 36.67D, -55D, -10D}, TheDataSet.Tables("Rec").Select("", "Rec_Id").Select(Function(R) CDec(R("Rec_Tax"))))
        Edit("20")
    End Sub

    ''' <summary>Edit > Target opens Target; its Add opens Add_Target, which saves the party with its payment method and account, listed last.</summary>
    <Fact>
    Public Sub AddsAnOtherParty()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Boxes = AddToList(App.Forms.MDI_Main.EditMenu_Target, "CancelBut", "City Water", Sub(Form) App.Forms.Add_Target.Txtemail.Text = "bills@water.example",
                              Sub(List) Assert.Equal("City Water", App.Forms.Target.DataGridView1.Rows(App.Forms.Target.DataGridView1.RowCount - 1).Cells("Peop_Name").Value))
        Assert.Empty(Boxes)
        Dim Row As DataRow = TheDataSet.Tables("P").Select("Peop_Name='City Water'").Single()
        Assert.Equal({"bills@water.example", "0000000000", "0000000000", "True"}, {Row("Peop_Email"), Row("HW_Id"), Row("Acc_Id"), Row("Peop_DeleteYN").ToString()})
    End Sub

    ''' <summary>
    ''' In Received, Repeat invoice opens Setting_Template, which shows the next invoice date for
    ''' every month; the saved receipt becomes a template (UBTable02/03) of its payer, house,
    ''' lines and that date.
    ''' </summary>
    <Fact>
    Public Sub MakesAReceiptARepeatingInvoice()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim House As String = AddHouse("Elm Court")
        Dim Boxes = NewReceipt("Management Fee", "120", Extra:=Sub(Receipt)
                                                                   Modal(Sub() Receipt.ButTemplate.PerformClick(),
                                                                         Sub(Form)
                                                                             Dim Repeat As Setting_Template = Form
                                                                             Repeat.CheckRepeat.Checked = True
                                                                             Repeat.RepeatUnit.SelectedIndex = 2
                                                                             Assert.Equal(Format(Today.AddMonths(1), "yyyy\/MM\/dd"), Repeat.LblNextDate.Text)
                                                                             Repeat.SaveBut.PerformClick()
                                                                         End Sub)
                                                               End Sub)
        Assert.Empty(Boxes)
        Dim Template As DataRow = TheDataSet.Tables("ITemplate").Rows.Cast(Of DataRow)().Single()
        Assert.StartsWith("Rec000001_", Template("UBfield_01"))
        Assert.Equal({"Others", House, "1", "2", Format(Today.AddMonths(1), "yyyy\/MM\/dd")}, {Template("UBfield_02"), Template("UBfield_05"), Template("UBfield_07").ToString(), Template("UBfield_08").ToString(), Template("UBfield_09")})
        Dim Line As DataRow = TheDataSet.Tables("ITemplateD").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({Template("UBfield_01"), "PP_ManageFee", "120"}, {Line("UBfield_01"), Line("UBfield_03"), CDec(Line("UBfield_08")).ToString("0")})
        Assert.Single(TheDataSet.Tables("Rec").Rows)
    End Sub

    ''' <summary>
    ''' A repeating invoice opened from View > Auto invoice: in Setting_Template, unticking Repeat
    ''' and declining to delete the template keeps the repeat on, so the receipt saved then keeps
    ''' its template.
    ''' </summary>
    <Fact>
    Public Sub KeepsTheRepeatingInvoiceWhenItsDeleteIsDeclined()
        If Child.InParent(Me) Then Return
        App.Main()
        AddHouse("Elm Court")
        NewReceipt("Management Fee", "120", Extra:=Sub(Receipt) Modal(Sub() Receipt.ButTemplate.PerformClick(),
                                                                          Sub(Form)
                                                                              CType(Form, Setting_Template).CheckRepeat.Checked = True
                                                                              CType(Form, Setting_Template).SaveBut.PerformClick()
                                                                          End Sub))
        App.Forms.MDI_Main.ViewMenu_AutoInvoice.PerformClick()
        Dim List As DataGridControlAutoInvoice = Made.View(Of DataGridControlAutoInvoice)()
        Dim Boxes As New List(Of String)
        Modal(Sub() PropertyTests.DoubleClick(List.DGV_NonRental, 0),
              Sub(Form)
                  If TypeOf Form Is Received Then
                      Modal(Sub() CType(Form, Received).ButTemplate.PerformClick(),
                            Sub(Repeat)
                                CType(Repeat, Setting_Template).CheckRepeat.Checked = False
                                Boxes.AddRange(Modal(Sub() CType(Repeat, Setting_Template).SaveBut.PerformClick(), Result:=DialogResult.No))
                                CType(Repeat, Setting_Template).CancelBut.PerformClick()
                            End Sub)
                      CType(Form, Received).ButSave.PerformClick()
                  Else
                      CType(Form, MessagePrint).CancelBut.PerformClick()
                  End If
              End Sub, DialogResult.Yes)
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.StrTemplateYN2}, Boxes)
        Assert.Equal(2, TheDataSet.Tables("Rec").Rows.Count)
        Assert.Single(TheDataSet.Tables("ITemplate").Rows)
    End Sub

    ''' <summary>
    ''' View > Auto invoice lists the rent due on a lease; a double-click opens Received filled with
    ''' it, whose Save invoices the tenant for the rent, and the lease is paid up to the next period.
    ''' </summary>
    <Fact>
    Public Sub InvoicesARentDueFromTheAutoInvoiceList()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        App.Main().ViewMenu_AutoInvoice.PerformClick()
        Dim List As DataGridControlAutoInvoice = Made.View(Of DataGridControlAutoInvoice)()
        Dim Due As String = TheDataSet.Tables("HR").Rows(0)("HR_LastPaymentdate").ToString()
        Modal(Sub() PropertyTests.DoubleClick(List.DGV_Rental, 0),
              Sub(Form)
                  If TypeOf Form Is Received Then CType(Form, Received).ButSave.PerformClick() Else CType(Form, MessagePrint).CancelBut.PerformClick()
              End Sub)
        Dim Invoice As DataRow = TheDataSet.Tables("Rec").Rows.Cast(Of DataRow)().Single()
        Assert.Equal(TheDataSet.Tables("T").Rows(0)("Ten_Id"), Invoice("Rec_From"))
        Assert.Equal(250D, CDec(TheDataSet.Tables("RecD").Rows.Cast(Of DataRow)().Single()("RD_Amount")))
        Assert.NotEqual(Due, TheDataSet.Tables("HR").Rows(0)("HR_LastPaymentdate").ToString())
    End Sub

    ''' <summary>
    ''' The year-end job, which ends the program: a paid receipt, a paid credit from "Others", an
    ''' unpaid expense and a transfer of today, then File > Yearly's Settlement for today.
    ''' </summary>
    Public Shared Sub CloseTheYear()
        App.Main()
        AddHouse("Elm Court")
        AddAccount("Bank")
        NewReceipt("Management Fee", "120")
        NewReceipt("Credit", "30")
        NewReceipt("Repair and Maintenance", "80", Expense:=True, Pay:=False)
        NewTransfer("50")
        Settle()
    End Sub

    ''' <summary>File > Yearly's Settlement for today, answered Yes.</summary>
    Private Shared Sub Settle()
        Modal(Sub() App.Forms.MDI_Main.FileMenu_Yearly.PerformClick(),
              Sub(Form) Modal(Sub() App.Forms.Settlement.ButSave.PerformClick(), Result:=DialogResult.Yes))
    End Sub

    ''' <summary>File > Yearly's Settlement once more, on the databases kept in the folder Closed.</summary>
    Public Shared Sub CloseTheYearAgain()
        For Each Kept As String In Directory.GetFiles(Child.Beside("Closed"))
            File.Copy(Kept, Child.Beside(Path.GetFileName(Kept)), True)
        Next
        App.Main()
        Settle()
    End Sub

    ''' <summary>Runs the sqlite3 program on a database file beside the program; returns its output lines.</summary>
    Friend Shared Function Sql(ByVal Database As String, ByVal Query As String) As String()
        Dim Info As New ProcessStartInfo("sqlite3", """" & Child.Beside(Database) & """ """ & Query & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using Run As Process = Process.Start(Info)
            Dim Output As String = Run.StandardOutput.ReadToEnd()
            Run.WaitForExit()
            Return Output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>
    ''' File > Yearly closes the period: the settled receipts (balance 0, paid in the period) and
    ''' the period's transfers are deleted, the unpaid one stays; account balances become begin +
    ''' received - paid + transfers in - out, the others' begin balances their balances; S.BeginDate
    ''' is the period's end; NewPiror and the period's archive tables record it; the program ends.
    ''' Edit > Target and its edit window then show the others' balance as it is, and keep it when
    ''' saved; a second close leaves it as it is.
    ''' </summary>
    <Fact>
    Public Sub ClosesTheYear()
        If Child.InParent(Me) Then Return
        Child.Run("MoneyTests.CloseTheYear")
        App.Main()
        Dim Period As String = Format(Today, "yyyyMMdd")
        Assert.Equal({Period, Format(Today, "yyyy\/MM\/dd")}, {TheDataSet.Tables("NP").Rows.Cast(Of DataRow)().Single()("PirorId"), TheDataSet.Tables("S").Rows(0)("BeginDate")})
        Assert.Equal("Rec000003", TheDataSet.Tables("Rec").Rows.Cast(Of DataRow)().Single()("Rec_Id"))
        Assert.Equal({"Rec000003"}, TheDataSet.Tables("RecD").Rows.Cast(Of DataRow)().Select(Function(R) R("Rec_Id")))
        Assert.Empty(TheDataSet.Tables("RecP").Rows)
        Assert.Empty(TheDataSet.Tables("Tran").Rows)
        Assert.Equal({100D, 50D}, {"Cash on hand", "Bank"}.Select(Function(Name) CDec(TheDataSet.Tables("A").Select("Acc_Name='" & Name & "'").Single()("Acc_Balance"))))
        Dim Others As DataRow = TheDataSet.Tables("P").Select("Peop_Id='Others'").Single()
        Assert.Equal({30D, 30D}, {CDec(Others("Peop_BeginBalance")), CDec(Others("Peop_Balance"))})
        Assert.Equal({"Bank|0.0|0.0|0.0|50.0|0.0", "Cash on hand|0.0|150.0|0.0|0.0|50.0"}, Sql("RentalGuyP.mta", "select Acc_Name, BeginAmount, ReceivedAmount, ExpendAmount, TurnInAmount, TurnOutAmount from [" & Period & "A] order by Acc_Name"))
        Assert.Equal({"Others|0.0|30.0|0.0"}, Sql("RentalGuyP.mta", "select Peop_Name, BeginAmount, ReceivedAmount, ExpendAmount from [" & Period & "P] where Peop_Name = 'Others'"))
        Assert.Equal({"Elm Court"}, Sql("RentalGuyP.mta", "select House_Name from [" & Period & "House]"))
        Dim House As String = TheDataSet.Tables("H").Rows(0)("House_Id")
        Assert.Equal({"PP_Account|30.0|0.0", "PP_ManageFee|120.0|0.0"}, Sql("RentalGuyP.mta", "select PP_Id, " & House & "ReceivedAmount, " & House & "ExpendAmount from [" & Period & "PP] where " & House & "ReceivedAmount <> 0 order by PP_Id"))
        Assert.Equal({"Cash|150.0|0.0"}, Sql("RentalGuyP.mta", "select How_Name, ReceivedAmount, ExpendAmount from [" & Period & "How]"))
        InList(App.Forms.MDI_Main.EditMenu_Target,
               Sub(List)
                   Dim Parties As Target = List
                   Dim Row As DataGridViewRow = Parties.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single(Function(R) R.Cells("Peop_Id").Value = "Others")
                   Assert.Equal(30D, CDec(Row.Cells("Balance").Value))
                   Parties.DataGridView1.ClearSelection()
                   Row.Selected = True
                   Modal(Sub() Parties.ButEdit.PerformClick(),
                         Sub(Form)
                             Assert.Equal(30D, CDec(App.Forms.Add_Target.LblBalance.Tag))
                             App.Forms.Add_Target.SaveBut.PerformClick()
                         End Sub)
               End Sub, "CancelBut")
        Directory.CreateDirectory(Child.Beside("Closed"))
        For Each Database As String In Directory.GetFiles(Child.Beside(""), "*.mta")
            File.Copy(Database, Path.Combine(Child.Beside("Closed"), Path.GetFileName(Database)), True)
        Next
        Child.Run("MoneyTests.CloseTheYearAgain")
        Assert.Equal({"30|30"}, Sql("RentalGuyD.mta", "select Peop_BeginBalance, Peop_Balance from P where Peop_Id = 'Others'"))
    End Sub
End Class
