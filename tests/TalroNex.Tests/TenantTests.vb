Imports System.Drawing

''' <summary>The tenant and lease jobs, each through the main window's tenant tree and panels.</summary>
Public Class TenantTests
    ''' <summary>Add > Tenant: BeforeAddTenant saves the tenant, and No declines a lease; returns its id.</summary>
    Friend Shared Function AddTenant(ByVal Name As String) As String
        MoneyTests.Modal(Sub() App.Main().AddMenu_AddTenant.PerformClick(),
                             Sub(Form)
                                 CType(Form, BeforeAddTenant).TxtName.Text = Name
                                 CType(Form, BeforeAddTenant).SaveBut.PerformClick()
                             End Sub, DialogResult.No)
        Return TheDataSet.Tables("T").Select("Ten_Company='" & Name & "'").Single()("Ten_Id")
    End Function

    ''' <summary>Selects the tenant's node in the tenant tree; returns Ten_Detail, which shows the tenant.</summary>
    Friend Shared Function ShowTenant(ByVal Id As String) As Ten_Detail
        Dim Main As MDI_Main = App.Main()
        Main.TabControl1.SelectedTab = Main.TabTenant
        Main.TreeView3.SelectedNode = Main.TreeView3.Nodes.Cast(Of TreeNode)().SelectMany(Function(Root) Root.Nodes.Cast(Of TreeNode)()).Single(Function(Node) Node.Tag = Id)
        Return Main.SplitContainer1.Panel2.Controls(0)
    End Function

    ''' <summary>Ten_Detail's Add opens Rental_Detail, which leases Property (as its list shows it) at Rent.</summary>
    Friend Shared Function AddLease(ByVal Tenant As String, ByVal [Property] As String, ByVal Rent As String) As List(Of String)
        Dim Detail As Ten_Detail = ShowTenant(Tenant)
        Return MoneyTests.Modal(Sub() Detail.ButAddHouse.PerformClick(),
                                    Sub(Form)
                                        Dim Lease As Rental_Detail = Form
                                        Lease.CombHouse.SelectedIndex = Lease.CombHouse.FindStringExact([Property])
                                        Lease.TxtRental.Text = Rent
                                        Lease.SaveBut.PerformClick()
                                    End Sub)
    End Function

    ''' <summary>
    ''' Ten_Detail's Edit opens the tenant's lease of row Row in Rental_Detail; Reply answers it and
    ''' the windows it opens. Returns the message boxes' texts.
    ''' </summary>
    Friend Shared Function EditLease(ByVal Tenant As String, ByVal Row As Integer, ByVal Reply As Action(Of Form)) As List(Of String)
        Dim Detail As Ten_Detail = ShowTenant(Tenant)
        Detail.DataGridView1.ClearSelection()
        Detail.DataGridView1.Rows(Row).Selected = True
        Return MoneyTests.Modal(Sub() Detail.ButEdit.PerformClick(), Reply)
    End Function

    ''' <summary>Closes the tenant's lease of row Row: stopped today.</summary>
    Friend Shared Sub CloseLease(ByVal Tenant As String, ByVal Row As Integer)
        EditLease(Tenant, Row, Sub(Form)
                                   Dim Lease As Rental_Detail = Form
                                   Lease.MTxtEndDate.Text = Format(Today, "yyyy\/MM\/dd")
                                   Lease.CheckStopYn.Checked = True
                                   Lease.SaveBut.PerformClick()
                               End Sub)
    End Sub

    ''' <summary>The id of Made.Tenant's tenant, Ann Lee.</summary>
    Private Shared Function Ann() As String
        Return TheDataSet.Tables("T").Select("Ten_Company='Ann Lee'").Single()("Ten_Id")
    End Function

    ''' <summary>
    ''' Add > Tenant opens BeforeAddTenant; Save writes the tenant with the proposed number, asks
    ''' whether to go on to a lease, and puts the tenant at the top of the tenant tree.
    ''' </summary>
    <Fact>
    Public Sub AddsATenant()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        AddTenant("Bob Day")
        Dim Id As String = AddTenant("Ann Lee")
        Assert.StartsWith("T" & Today.Year, CStr(TheDataSet.Tables("T").Select("Ten_Id='" & Id & "'").Single()("Ten_UserId")))
        Assert.Equal({"Ann Lee", "Bob Day"}, PropertyTests.Tree(Main.TreeView3))
        Assert.Equal(Id, Main.TreeView3.Nodes(0).Nodes(0).Tag)
    End Sub

    ''' <summary>
    ''' Ten_Detail, shown by the tenant's node, saves a new name and telephone, and the tree shows
    ''' the new name; ticking Closed and saving closes the tenant and moves it under the closed
    ''' tenants.
    ''' </summary>
    <Fact>
    Public Sub EditsTenantDetailsAndClosesTheTenant()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Id As String = AddTenant("Ann Lee")
        Dim Detail As Ten_Detail = ShowTenant(Id)
        Detail.TxtCompany.Text = "Ann Lee-Day" : Detail.TxtTel.Text = "555 0101"
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String33}, MoneyTests.Modal(Sub() Detail.SaveBut.PerformClick()))
        Dim Row As DataRow = TheDataSet.Tables("T").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"Ann Lee-Day", "555 0101"}, {Row("Ten_Company"), Row("Ten_Tel")})
        Assert.Equal({"Ann Lee-Day"}, PropertyTests.Tree(Main.TreeView3))
        Detail = ShowTenant(Id)
        Detail.CheckClosed.Checked = True
        MoneyTests.Modal(Sub() Detail.SaveBut.PerformClick())
        Assert.True(TheDataSet.Tables("T").Rows(0)("Ten_CloseYn"))
        Assert.Empty(PropertyTests.Tree(Main.TreeView3))
        Assert.Equal(Id, Main.TreeView3.Nodes(1).Nodes(0).Tag)
    End Sub

    ''' <summary>
    ''' The tree's "-" on a tenant node asks before deleting; OK deletes the tenant and takes its
    ''' node out of the tree, leaving the other tenant.
    ''' </summary>
    <Fact>
    Public Sub DeletesATenantFromTheTree()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Kept As String = AddTenant("Bob Day")
        Dim Id As String = AddTenant("Ann Lee")
        ShowTenant(Id)
        Assert.Contains("Ann Lee", MoneyTests.Modal(Sub() Main.ButMin.PerformClick()).Single())
        Assert.Equal(Kept, TheDataSet.Tables("T").Rows.Cast(Of DataRow)().Single()("Ten_Id"))
        Assert.Equal({"Bob Day"}, PropertyTests.Tree(Main.TreeView3))
    End Sub

    ''' <summary>
    ''' Ten_Detail's Add opens Rental_Detail, whose Save writes the lease of the chosen property
    ''' from today and shows it in both trees; Edit opens it again with its rent, and saves a new
    ''' rent and contract number.
    ''' </summary>
    <Fact>
    Public Sub CreatesAndEditsALease()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim House As String = MoneyTests.AddHouse("Elm House")
        Dim Tenant As String = AddTenant("Ann Lee")
        Assert.Empty(AddLease(Tenant, "Elm House", "250"))
        Dim Lease As DataRow = TheDataSet.Tables("HR").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({Tenant, House, "250", Format(Today, "yyyy\/MM\/dd")}, {Lease("Ten_Id"), Lease("House_Id"), CDec(Lease("HR_Rental")).ToString("0"), Lease("HR_Date")})
        Assert.Equal("Ann Lee [ Elm House ] ", Main.TreeView3.Nodes(0).Nodes(0).Text)
        Assert.Equal(Tenant, Main.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Tag)
        Dim Shown As String = ""
        EditLease(Tenant, 0, Sub(Form)
                                 Dim Edit As Rental_Detail = Form
                                 Shown = Edit.TxtRental.Text
                                 Edit.TxtRental.Text = "300" : Edit.TxtCountractNo.Text = "C-7"
                                 Edit.MTxtCountractDate.Focus()
                                 Edit.SaveBut.PerformClick()
                             End Sub)
        Assert.Equal("250.00", Shown)
        Lease = TheDataSet.Tables("HR").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"300", "C-7"}, {CDec(Lease("HR_Rental")).ToString("0"), Lease("HR_ContractNo")})
    End Sub

    ''' <summary>
    ''' In Ten_Detail's leases grid Down moves a lease and stores the order; Delete, confirmed,
    ''' deletes the chosen lease and keeps the other.
    ''' </summary>
    <Fact>
    Public Sub ReordersAndDeletesATenantsLeases()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Elm House")
        MoneyTests.AddHouse("Oak House")
        Dim Tenant As String = AddTenant("Ann Lee")
        AddLease(Tenant, "Elm House", "250")
        AddLease(Tenant, "Oak House", "300")
        Dim Detail As Ten_Detail = ShowTenant(Tenant)
        Dim Ids = Function() Detail.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(R) CStr(R.Cells("HR_Id").Value)).ToArray()
        Dim Before As String() = Ids()
        Detail.DataGridView1.Rows(0).Selected = True
        Detail.ButDown.PerformClick()
        Assert.Equal(Before.Reverse().ToArray(), Ids())
        Assert.Equal(Before.Reverse().ToArray(), TheDataSet.Tables("HR").Select("", "HR_Order").Select(Function(R) CStr(R("HR_Id"))).ToArray())
        Detail = ShowTenant(Tenant)
        Assert.Equal(Before.Reverse().ToArray(), Ids())
        Detail.DataGridView1.ClearSelection()
        Detail.DataGridView1.Rows(0).Selected = True
        Assert.Contains(TalroNex.My.Resources.MsgBoxGeneral.String57, MoneyTests.Modal(Sub() Detail.ButMin.PerformClick()).Single())
        Assert.Equal(Before(0), TheDataSet.Tables("HR").Rows.Cast(Of DataRow)().Single()("HR_Id"))
        Assert.Equal({Before(0)}, ShowTenant(Tenant).DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(R) CStr(R.Cells("HR_Id").Value)).ToArray())
    End Sub

    ''' <summary>
    ''' Rental_Detail's Meter on a new lease asks to save the lease first; Yes saves it and opens
    ''' MeterSetting, whose Save stores the lease's readings and unit prices.
    ''' </summary>
    <Fact>
    Public Sub SetsALeasesMeterReadings()
        If Child.InParent(Me) Then Return
        MoneyTests.AddHouse("Elm House")
        Dim Detail As Ten_Detail = ShowTenant(AddTenant("Ann Lee"))
        Dim Boxes = MoneyTests.Modal(Sub() Detail.ButAddHouse.PerformClick(),
                                     Sub(Form)
                                         If TypeOf Form Is Rental_Detail Then
                                             Dim Lease As Rental_Detail = Form
                                             Lease.CombHouse.SelectedIndex = Lease.CombHouse.FindStringExact("Elm House")
                                             Lease.ButMetter.PerformClick()
                                             Lease.CancelBut.PerformClick()
                                         Else
                                             Dim Meter As MeterSetting = Form
                                             Meter.TxtWaterMetter.Text = "12.5" : Meter.TxtWaterMetterUnit.Text = "2"
                                             Meter.TxtElectMetter.Text = "300"
                                             Meter.SaveBut.PerformClick()
                                         End If
                                     End Sub, DialogResult.Yes)
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.StrSaveLA, TalroNex.My.Resources.MsgBoxGeneral.String33}, Boxes)
        Dim Row As DataRow = TheDataSet.Tables("HR").Rows(0)
        Assert.Equal({12.5, 2.0, 300.0}, {CDbl(Row("HR_WaterMetter")), CDbl(Row("HR_WaterMetterUnit")), CDbl(Row("HR_ElectMetter"))})
    End Sub

    ''' <summary>
    ''' Rental_Detail's Invoice template opens InvoiceTemplate with the rent as its first line;
    ''' Add opens Add_ReceivedTemplate for a water line, and Save stores both lines for the lease.
    ''' </summary>
    <Fact>
    Public Sub DefinesALeasesStandardInvoice()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        Dim Boxes = EditLease(Ann(), 0, Sub(Form)
                                            Select Case True
                                                Case TypeOf Form Is Rental_Detail
                                                    CType(Form, Rental_Detail).ButtInvoiceTemplate.PerformClick()
                                                    CType(Form, Rental_Detail).CancelBut.PerformClick()
                                                Case TypeOf Form Is InvoiceTemplate
                                                    CType(Form, InvoiceTemplate).ButAddNew.PerformClick()
                                                    CType(Form, InvoiceTemplate).ButSave.PerformClick()
                                                Case Else
                                                    Dim Line As Add_ReceivedTemplate = Form
                                                    Line.CombPurpose.SelectedIndex = Line.CombPurpose.FindStringExact("Water Charge")
                                                    Line.TxtGross.Text = "30"
                                                    Line.SaveBut.PerformClick()
                                            End Select
                                        End Sub)
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String33}, Boxes)
        Dim HR As String = TheDataSet.Tables("HR").Rows(0)("HR_Id")
        Dim Lines = TheDataSet.Tables("TempS").Select("UBfield_01='" & HR & "'", "UBfield_02").Select(Function(R) R("UBfield_03") & " " & R("UBfield_04")).ToArray()
        Assert.Equal({"PP_Rental 250.00", "PP_Water 30.00"}, Lines)
    End Sub

    ''' <summary>
    ''' Rental_Detail's Contract opens Rental_ContractFiles; Add picture copies a file chosen in
    ''' the open-file window into the lease's folder and lists it, a double-click shows it in
    ''' ShownPicture, and Delete takes the newer of two out of the order list. Deleting the lease
    ''' takes its folder.
    ''' </summary>
    <Fact>
    Public Sub AttachesAndShowsContractScans()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        Dim Listed As Boolean, Shown As Size
        EditLease(Ann(), 0, Sub(Form)
                                Select Case True
                                    Case TypeOf Form Is Rental_Detail
                                        CType(Form, Rental_Detail).ButContract.PerformClick()
                                        CType(Form, Rental_Detail).CancelBut.PerformClick()
                                    Case TypeOf Form Is Rental_ContractFiles
                                        Dim Files As Rental_ContractFiles = Form
                                        Files.ButAddPicture.PerformClick()
                                        ' The form keeps its open-file window, which a Modal of its own answers again.
                                        MoneyTests.Modal(Sub() Files.ButAddPicture.PerformClick(), Sub(Open) PropertyTests.Picture(Open))
                                        Listed = TypeOf Files.DataGridView2.Rows(0).Cells(0).Value Is Image
                                        PropertyTests.DoubleClick(Files.DataGridView2, 0)
                                        MoneyTests.Modal(Sub() Files.ButMinPicture.PerformClick(), Result:=DialogResult.Yes)
                                        Files.CancelBut.PerformClick()
                                    Case TypeOf Form Is ShownPicture
                                        Shown = CType(Form, ShownPicture).PictureBox1.Image.Size
                                        Form.Close()
                                    Case Else
                                        PropertyTests.Picture(Form)
                                End Select
                            End Sub)
        Dim Folder As String = Path.Combine(Child.Beside("Pictures"), CStr(TheDataSet.Tables("HR").Rows(0)("HR_Id")))
        Dim Order As String() = File.ReadAllLines(Path.Combine(Folder, "Order.txt"))
        Assert.True(File.Exists(Path.Combine(Folder, Order.Single())))
        Assert.True(Listed)
        Assert.Equal(New Size(60, 40), Shown)
        Dim Detail As Ten_Detail = ShowTenant(Ann())
        Detail.DataGridView1.Rows(0).Selected = True
        MoneyTests.Modal(Sub() Detail.ButMin.PerformClick())
        Assert.False(Directory.Exists(Folder))
    End Sub

    ''' <summary>
    ''' View > Booking shows RentalSituation, whose row of the leased house marks the days from
    ''' today with the lease; the cell's Edit opens that lease in Rental_Detail. With both Elm and
    ''' Oak House let to Ann and Bob, Edit on Elm House's cell and then on Oak House's opens, for
    ''' Ann chosen in MessageViewRentalDetail, her lease of that house.
    ''' </summary>
    <Fact>
    Public Sub ShowsALeaseInTheBookingChart()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        Dim HR As String = TheDataSet.Tables("HR").Rows(0)("HR_Id")
        Dim Row As Func(Of String, DataGridViewRow) = Function(House)
                                                          App.Main().ViewMenu_Booking.PerformClick()
                                                          Dim Chart As RentalSituation = App.Main().SplitContainer1.Panel2.Controls(0)
                                                          Return Chart.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single(Function(R) Equals(R.HeaderCell.Value, House))
                                                      End Function
        Dim Edit As Func(Of String, String) = Function(House)
                                                  Dim Cell As DataGridViewCell = Row(House).Cells(Today.Day - 1)
                                                  Dim Opened As String = ""
                                                  Cell.DataGridView.ClearSelection()
                                                  Cell.Selected = True
                                                  MoneyTests.Modal(Sub() CType(Cell.DataGridView.Parent, RentalSituation).MenuItem_Edit.PerformClick(),
                                                                   Sub(Form)
                                                                       If TypeOf Form Is MessageViewRentalDetail Then
                                                                           Dim Choice As ComboBox = CType(Form, MessageViewRentalDetail).ComboBox1
                                                                           Choice.SelectedIndex = Choice.FindStringExact("Ann Lee")
                                                                           CType(Form, MessageViewRentalDetail).SaveBut.PerformClick()
                                                                           Return
                                                                       End If
                                                                       Opened = CType(Form, Rental_Detail).UpdateId & " " & CType(Form, Rental_Detail).LblTenant.Text
                                                                       CType(Form, Rental_Detail).CancelBut.PerformClick()
                                                                   End Sub)
                                                  Return Opened
                                              End Function
        Assert.Equal(HR & ";", Row("Elm House").Cells(Today.Day - 1).Tag)
        Assert.Equal(Today.Day - 1, Row("Elm House").Cells.Cast(Of DataGridViewCell)().Count(Function(Cell) Cell.Tag Is Nothing))
        Assert.Equal(HR & " Ann Lee", Edit("Elm House"))
        Dim Oak As String = MoneyTests.AddHouse("Oak House"), Bob As String = AddTenant("Bob Roe")
        AddLease(Bob, "Elm House", "100") : AddLease(Ann, "Oak House", "100") : AddLease(Bob, "Oak House", "100")
        Assert.Equal(HR & " Ann Lee", Edit("Elm House"))
        Assert.Equal(TheDataSet.Tables("HR").Select("Ten_Id='" & Ann() & "' AND House_Id='" & Oak & "'").Single()("HR_Id") & " Ann Lee", Edit("Oak House"))
    End Sub

    ''' <summary>
    ''' Rental_Detail refuses a second open lease of one property to one tenant, and a save with no
    ''' property, with an end before the start, or stopped with no end date; nothing is written.
    ''' </summary>
    <Fact>
    Public Sub ALeaseSaveIsRefusedOnAClashOrMissingOrWrongDates()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        MoneyTests.AddHouse("Oak House")
        Dim Detail As Ten_Detail = ShowTenant(Ann())
        Dim Boxes = MoneyTests.Modal(Sub() Detail.ButAddHouse.PerformClick(),
                                     Sub(Form)
                                         Dim Lease As Rental_Detail = Form
                                         Lease.CombHouse.SelectedIndex = Lease.CombHouse.FindStringExact("Elm House")
                                         Lease.SaveBut.PerformClick()
                                         Lease.CombHouse.SelectedIndex = Lease.CombHouse.FindStringExact("Oak House")
                                         Lease.MTxtEndDate.Text = Format(Today.AddDays(-1), "yyyy\/MM\/dd")
                                         Lease.SaveBut.PerformClick()
                                         Lease.MTxtEndDate.Text = ""
                                         Lease.CheckStopYn.Checked = True
                                         Lease.SaveBut.PerformClick()
                                         Lease.CancelBut.PerformClick()
                                     End Sub)
        Assert.Equal(4, Boxes.Count)
        Assert.Equal(TalroNex.My.Resources.MsgBoxGeneral.String30, Boxes(0))
        Assert.Contains(TalroNex.My.Resources.MsgBoxGeneral.String12, Boxes(1))
        Assert.Contains(TalroNex.My.Resources.MsgBoxGeneral.String15, Boxes(2))
        Assert.Contains(TalroNex.My.Resources.MsgBoxGeneral.String60, Boxes(3))
        Assert.Equal(1, TheDataSet.Tables("HR").Rows.Count)
    End Sub

    ''' <summary>
    ''' Rental_Detail refuses a discount period given only its start, also when the lease has an
    ''' end date; nothing is written.
    ''' </summary>
    <Fact>
    Public Sub ALeaseSaveIsRefusedOnAHalfDiscountPeriodBesideAnEndDate()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        Dim Boxes = EditLease(Ann(), 0, Sub(Form)
                                            Dim Lease As Rental_Detail = Form
                                            Lease.MTxtEndDate.Text = Format(Today.AddDays(30), "yyyy\/MM\/dd")
                                            Lease.DiscountDateFrom.Text = Format(Today.AddDays(5), "yyyy\/MM\/dd")
                                            Lease.SaveBut.PerformClick()
                                            If Not Lease.IsDisposed Then Lease.CancelBut.PerformClick()
                                        End Sub)
        Assert.Contains(TalroNex.My.Resources.MsgBoxGeneral.String78, String.Concat(Boxes))
        Assert.Equal("", TheDataSet.Tables("HR").Rows(0)("HR_DiscountEndDate").ToString())
    End Sub

    ''' <summary>
    ''' The tenant list's Delete on all tenants (CheckforDeleteTenant) refuses a tenant under an
    ''' open lease and one with a receipt, naming them, and on OK deletes the other with its
    ''' closed lease.
    ''' </summary>
    <Fact>
    Public Sub DeletingTenantsRefusesLeasedOrInvoicedOnesAndTakesTheClosedLeasesOfTheRest()
        If Child.InParent(Me) Then Return
        Made.Tenant(Sub(Bill) Bill.ButSave.PerformClick())
        CloseLease(Ann(), 0)
        Dim Bob As String = AddTenant("Bob Day")
        AddLease(Bob, "Elm House", "100")
        Dim Cy As String = AddTenant("Cy Roe")
        AddLease(Cy, "Elm House", "90")
        CloseLease(Cy, 0)
        App.Main().ViewMenu_TenantList.PerformClick()
        Dim List As DataGridControl = MoneyTests.List()
        List.DGV_Up.SelectAll()
        Dim Box As String = MoneyTests.Modal(Sub() List.ContextDeleteMenuItem.PerformClick()).Single()
        Dim Deletable As Integer = Box.IndexOf(TalroNex.My.Resources.MsgBoxGeneral.String57)
        Assert.InRange(Box.IndexOf("Ann Lee"), 0, Deletable)
        Assert.InRange(Box.IndexOf("Bob Day"), 0, Deletable)
        Assert.True(Box.IndexOf("Cy Roe") > Deletable)
        Assert.Equal({"Ann Lee", "Bob Day"}, TheDataSet.Tables("T").Select("", "Ten_Company").Select(Function(R) R("Ten_Company")).ToArray())
        Assert.Empty(TheDataSet.Tables("HR").Select("Ten_Id='" & Cy & "'"))
        Assert.Equal(2, TheDataSet.Tables("HR").Rows.Count)
    End Sub

    ''' <summary>
    ''' A new receipt's number follows the last one AN.mta keeps (SeprateStr): the digits count
    ''' up in their width, grow past it, and skip a number in use; a number longer than 20
    ''' characters is refused with a message, and a last number without digits gives none.
    ''' </summary>
    <Fact>
    Public Sub NewReceiptNumbersFollowTheLastOne()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Elm House")
        MoneyTests.NewReceipt("Management Fee", "120")
        Dim Boxes As New List(Of String)
        Dim NextId = Function(Last As String) As String
                         Dim Lines As String() = File.ReadAllLines(Child.Beside("AN.mta"))
                         Lines(0) = Last
                         File.WriteAllLines(Child.Beside("AN.mta"), Lines)
                         Dim Id As String = ""
                         Boxes.AddRange(MoneyTests.Modal(Sub() App.Main().AddMenu_Receive.PerformClick(),
                                                             Sub(Form)
                                                                 Id = CType(Form, Received).TxtId.Text
                                                                 CType(Form, Received).ButCancel.PerformClick()
                                                             End Sub))
                         Return Id
                     End Function
        Assert.Equal({"Rec000100", "Rec1000", "Rec000002", ""}, {NextId("Rec000099"), NextId("Rec999"), NextId("Rec000000"), NextId("Receipt")})
        Assert.Empty(Boxes)
        Assert.Equal("", NextId("Rec" & New String("0"c, 16) & "99"))
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String65}, Boxes)
    End Sub
End Class
