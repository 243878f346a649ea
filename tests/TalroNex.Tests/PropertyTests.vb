Imports System.Drawing
Imports System.Reflection

''' <summary>The property jobs, each through the main window's menus, trees and panels.</summary>
Public Class PropertyTests
    ''' <summary>Selects the house's node in the property tree, open or closed; returns the panel it shows.</summary>
    Friend Shared Function ShowHouse(ByVal Id As String, Optional ByVal Child As Integer = -1) As Control
        Dim Main As MDI_Main = App.Main()
        Main.TabControl1.SelectedTab = Main.TabHouse
        Dim House As TreeNode = Main.TreeView1.Nodes.Cast(Of TreeNode)().SelectMany(Function(Root) Root.Nodes.Cast(Of TreeNode)()).Single(Function(Node) Node.Tag = Id)
        Main.TreeView1.SelectedNode = If(Child < 0, House, House.Nodes(Child))
        Return Main.SplitContainer1.Panel2.Controls(0)
    End Function

    ''' <summary>The texts of the nodes under the tree's first root (open houses or tenants), top down.</summary>
    Friend Shared Function Tree(ByVal View As TreeView) As String()
        Return View.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(Node) Node.Text).ToArray()
    End Function

    ''' <summary>Double-clicks the first cell of the grid's row Row, as a user does.</summary>
    Friend Shared Sub DoubleClick(ByVal Grid As DataGridView, ByVal Row As Integer)
        Grid.ClearSelection()
        If Grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then Grid.Rows(Row).Selected = True Else Grid.Rows(Row).Cells(0).Selected = True
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, {New DataGridViewCellEventArgs(0, Row)})
    End Sub

    ''' <summary>Answers an open-file window with a small picture, named File, made beside the program; returns its path.</summary>
    Friend Shared Function Picture(ByVal Dialog As Form, Optional ByVal File As String = "scan.png") As String
        Dim Name As String = Child.Beside(File)
        Using Image As New Bitmap(60, 40)
            Image.Save(Name, Imaging.ImageFormat.Png)
        End Using
        Made.FileDialog(Dialog, Name)
        Return Name
    End Function

    ''' <summary>
    ''' The toolbar's Property button opens BeforeAddProperty; saving a name, a landlord and two
    ''' units typed into the box writes the house, its landlord and two rooms, and puts the house
    ''' at the top of the property tree with its four child nodes.
    ''' </summary>
    <Fact>
    Public Sub AddsAPropertyWithItsLandlordAndRooms()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        MoneyTests.AddHouse("Oak Court")
        Dim Boxes = MoneyTests.Modal(Sub() Main.AddHouseFormBigButton.PerformClick(),
                                     Sub(Form)
                                         Dim House As BeforeAddProperty = Form
                                         House.TxtName.Text = "Elm Court" : House.TxtLandlord.Text = "Ann Owner"
                                         House.UnitNumber.Text = "2"
                                         House.SaveBut.PerformClick()
                                     End Sub)
        Assert.Empty(Boxes)
        Dim Row As DataRow = TheDataSet.Tables("H").Select("House_Name='Elm Court'").Single()
        Assert.Equal("Ann Owner", TheDataSet.Tables("P").Select("Peop_Id='L" & Row("House_Id") & "'").Single()("Peop_Name"))
        Dim Rooms = TheDataSet.Tables("R").Select("House_Id='" & Row("House_Id") & "'", "Room_Order").Select(Function(R) R("Room_Name")).ToArray()
        Assert.Equal({TalroNex.My.Resources.FormTitle.String4 & "_1", TalroNex.My.Resources.FormTitle.String4 & "_2"}, Rooms)
        Assert.Equal({"Elm Court", "Oak Court"}, Tree(Main.TreeView1))
        Assert.Equal({Row("House_Id"), "4"}, {Main.TreeView1.Nodes(0).Nodes(0).Tag, Main.TreeView1.Nodes(0).Nodes(0).Nodes.Count.ToString})
    End Sub

    ''' <summary>
    ''' House_Detail, shown by the house's node, saves a new name, address and landlord, and the
    ''' tree shows the new name; ticking Discontinue and saving closes the house, its rooms and its
    ''' landlord, and moves it under the closed properties.
    ''' </summary>
    <Fact>
    Public Sub EditsPropertyDetailsAndDiscontinuesIt()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Id As String = MoneyTests.AddHouse("Elm Court")
        Dim Detail As House_Detail = ShowHouse(Id)
        Detail.TxtHouseName.Text = "Elm House" : Detail.TxtAddress.Text = "1 Elm Street" : Detail.TxtLandlord.Text = "Ann Owner"
        Detail.MTxtBuyDate.Focus()
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String33}, MoneyTests.Modal(Sub() Detail.SaveBut.PerformClick()))
        Dim Row As DataRow = TheDataSet.Tables("H").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"Elm House", "1 Elm Street"}, {Row("House_Name"), Row("House_Address")})
        Assert.Equal("Ann Owner", TheDataSet.Tables("P").Select("Peop_Id='L" & Id & "'").Single()("Peop_Name"))
        Assert.Equal({"Elm House"}, Tree(Main.TreeView1))
        Detail = ShowHouse(Id)
        Detail.CheckDiscountinue.Checked = True
        MoneyTests.Modal(Sub() Detail.SaveBut.PerformClick())
        Assert.True(TheDataSet.Tables("H").Rows(0)("House_CloseYn"))
        Assert.True(TheDataSet.Tables("P").Select("Peop_Id='L" & Id & "'").Single()("Peop_CloseYn"))
        Assert.Empty(Tree(Main.TreeView1))
        Assert.Equal(Id, Main.TreeView1.Nodes(1).Nodes(0).Tag)
    End Sub

    ''' <summary>
    ''' House_Detail's Add opens Add_Room and the house node's context Add Room does too; the
    ''' rooms grid lists both; Down reorders them, Edit renames one and Delete, confirmed, removes
    ''' the other.
    ''' </summary>
    <Fact>
    Public Sub AddsEditsMovesAndDeletesRooms()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Id As String = MoneyTests.AddHouse("Elm Court")
        Dim Room = Function(Name As String, Rent As String) New Action(Of Form)(Sub(Form)
                                                                                    Dim Add As Add_Room = Form
                                                                                    Add.TxtName.Text = Name : Add.TxtRental.Text = Rent
                                                                                    Add.SaveBut.PerformClick()
                                                                                End Sub)
        Dim Detail As House_Detail = ShowHouse(Id)
        MoneyTests.Modal(Sub() Detail.ButAdd.PerformClick(), Room("Flat A", "300"))
        MoneyTests.Modal(Sub() Main.ContextAddRoomMenuItem.PerformClick(), Room("Flat B", "350"))
        Dim Grid As DataGridView = Detail.DataGridView1
        Dim Names = Function() Grid.Rows.Cast(Of DataGridViewRow)().Select(Function(R) CStr(R.Cells("Room_Name").Value)).ToArray()
        Dim Before As String() = Names()
        Assert.Equal({"Flat A", "Flat B"}, Before.OrderBy(Function(N) N).ToArray())
        Grid.Rows(0).Selected = True
        Detail.ButDownListBox.PerformClick()
        Assert.Equal(Before.Reverse().ToArray(), Names())
        Assert.Equal(Before.Reverse().ToArray(), TheDataSet.Tables("R").Select("", "Room_Order").Select(Function(R) R("Room_Name")).ToArray())
        Grid.ClearSelection()
        Grid.Rows(Array.IndexOf(Names(), "Flat A")).Selected = True
        MoneyTests.Modal(Sub() Detail.ButEdit.PerformClick(), Room("Flat 1", "320"))
        Grid.ClearSelection()
        Grid.Rows(Array.IndexOf(Names(), "Flat B")).Selected = True
        Dim Boxes = MoneyTests.Modal(Sub() Detail.ButMin.PerformClick())
        Assert.Contains("Flat B", Boxes.Single())
        Dim Left As DataRow = TheDataSet.Tables("R").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"Flat 1", "320", Id}, {Left("Room_Name"), CDec(Left("Room_DefaultRental")).ToString("0"), Left("House_Id")})
        Assert.Equal({"Flat 1"}, Names())
    End Sub

    ''' <summary>
    ''' The tree's "-" on a house node asks before deleting; OK deletes the house and its landlord
    ''' and takes its node out of the tree, leaving the other house.
    ''' </summary>
    <Fact>
    Public Sub DeletesAPropertyFromTheTree()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Kept As String = MoneyTests.AddHouse("Oak Court")
        Dim Id As String = MoneyTests.AddHouse("Elm Court")
        ShowHouse(Id)
        Dim Boxes = MoneyTests.Modal(Sub() Main.ButMin.PerformClick())
        Assert.Contains("Elm Court", Boxes.Single())
        Assert.Equal(Kept, TheDataSet.Tables("H").Rows.Cast(Of DataRow)().Single()("House_Id"))
        Assert.Empty(TheDataSet.Tables("P").Select("Peop_Id='L" & Id & "'"))
        Assert.Equal({"Oak Court"}, Tree(Main.TreeView1))
    End Sub

    ''' <summary>
    ''' Up and Down move a house in the property tree and store the order; the context Sort A-Z
    ''' sorts the tree by name. In the tenant tree Up stores the order and Sort A-Z sorts.
    ''' </summary>
    <Fact>
    Public Sub ReordersAndSortsPropertiesAndTenants()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Ids = {"Cedar", "Alder", "Birch"}.Select(Function(Name) MoneyTests.AddHouse(Name)).ToArray()
        Assert.Equal({"Birch", "Alder", "Cedar"}, Tree(Main.TreeView1))
        ShowHouse(Ids(0))
        Main.ButUp.PerformClick()
        Assert.Equal({"Birch", "Cedar", "Alder"}, Tree(Main.TreeView1))
        ShowHouse(Ids(2))
        Main.ButDown.PerformClick()
        Dim Order = Function(Table As String, Name As String, Column As String) TheDataSet.Tables(Table).Select("", Column).Select(Function(R) CStr(R(Name))).ToArray()
        Assert.Equal({"Cedar", "Birch", "Alder"}, Tree(Main.TreeView1))
        Assert.Equal({"Cedar", "Birch", "Alder"}, Order("H", "House_Name", "House_Order"))
        Main.ContextSortMenuItem_Alph.PerformClick()
        Assert.Equal({"Alder", "Birch", "Cedar"}, Tree(Main.TreeView1))
        Dim Tenant As String = {"Cy", "Al", "Bo"}.Select(Function(Name) TenantTests.AddTenant(Name)).ToArray()(0)
        TenantTests.ShowTenant(Tenant)
        Main.ButUp.PerformClick()
        Assert.Equal({"Bo", "Cy", "Al"}, Tree(Main.TreeView3))
        Assert.Equal({"Bo", "Cy", "Al"}, Order("T", "Ten_Company", "Ten_Order"))
        Main.ContextTenUpMenuItem_Alph.PerformClick()
        Assert.Equal({"Al", "Bo", "Cy"}, Tree(Main.TreeView3))
    End Sub

    ''' <summary>
    ''' View > House list lists the open houses; a double-click on one selects its node and shows
    ''' it in House_Detail. The tenant tab lists the tenants, and a double-click shows one in
    ''' Ten_Detail.
    ''' </summary>
    <Fact>
    Public Sub BrowsesPropertyAndTenantListsAndOpensARecord()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Id As String = MoneyTests.AddHouse("Oak Court")
        MoneyTests.AddHouse("Elm Court")
        Dim Tenant As String = TenantTests.AddTenant("Ann Lee")
        TenantTests.AddTenant("Bob Day")
        Main.ViewMenu_HoueList.PerformClick()
        Dim Grid As DataGridView = MoneyTests.List().DGV_Up
        Dim Row = Function(Name As String) Grid.Rows.Cast(Of DataGridViewRow)().Single(Function(R) R.Cells.Cast(Of DataGridViewCell)().Any(Function(C) Equals(C.Value, Name))).Index
        Assert.Equal(2, Grid.RowCount)
        DoubleClick(Grid, Row("Oak Court"))
        Assert.Equal(Id, Main.TreeView1.SelectedNode.Tag)
        Assert.Equal("Oak Court", CType(Main.SplitContainer1.Panel2.Controls(0), House_Detail).TxtHouseName.Text)
        Main.TabControl1.SelectedTab = Main.TabTenant
        Assert.Equal(2, Grid.RowCount)
        DoubleClick(Grid, Row("Ann Lee"))
        Assert.Equal(Tenant, Main.TreeView3.SelectedNode.Tag)
        Assert.Equal("Ann Lee", CType(Main.SplitContainer1.Panel2.Controls(0), Ten_Detail).TxtCompany.Text)
    End Sub

    ''' <summary>
    ''' The house's Equipment node shows House_Equipment; Add opens Add_Equipment, whose Save
    ''' lists the equipment of the house, and Edit saves a new name. A photo added there is shown
    ''' in ShownPicture on a double-click.
    ''' </summary>
    <Fact>
    Public Sub RecordsAndEditsEquipment()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Id As String = MoneyTests.AddHouse("Elm Court")
        Dim Equipment As House_Equipment = ShowHouse(Id, 2)
        Dim Fill = Function(Name As String) New Action(Of Form)(Sub(Form)
                                                                    Dim Add As Add_Equipment = Form
                                                                    Add.TxtName.Text = Name : Add.TxtBuyPrice.Text = "450"
                                                                    Add.MTxtBuyDate.Focus()
                                                                    Add.SaveBut.PerformClick()
                                                                End Sub)
        Assert.Empty(MoneyTests.Modal(Sub() Equipment.ButAddGrid.PerformClick(), Fill("Boiler")))
        Dim Row As DataRow = TheDataSet.Tables("HE").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({Id, "Boiler", "450"}, {Row("House_Id"), Row("Equ_name"), CDec(Row("Equ_Price")).ToString("0")})
        Assert.Equal("Boiler", Equipment.DataGridView1.Rows(0).Cells("Equ_name").Value)
        MoneyTests.Modal(Sub() Equipment.ButEditGrid.PerformClick(), Fill("Gas boiler"))
        Assert.Equal("Gas boiler", TheDataSet.Tables("HE").Rows(0)("Equ_name"))
        Assert.Equal("Gas boiler", Equipment.DataGridView1.Rows(0).Cells("Equ_name").Value)
        MoneyTests.Modal(Sub() Equipment.ButAddPicture.PerformClick(), Sub(Open) Picture(Open))
        Dim Shown As Size
        MoneyTests.Modal(Sub() DoubleClick(Equipment.DataGridView2, 0), Sub(Form)
                                                                          Shown = CType(Form, ShownPicture).PictureBox1.Image.Size
                                                                          Form.Close()
                                                                      End Sub)
        Assert.Equal(New Size(60, 40), Shown)
    End Sub

    ''' <summary>
    ''' The house's Photos node shows House_Photos; Add picture takes a file from the open-file
    ''' window, keeps a thumbnail and lists it, and a double-click shows the picture in ShownPicture.
    ''' </summary>
    <Fact>
    Public Sub AddsAndShowsAPropertyPhoto()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Id As String = MoneyTests.AddHouse("Elm Court")
        Dim Photos As House_Photos = ShowHouse(Id, 3)
        Dim Source As String = ""
        MoneyTests.Modal(Sub() Photos.ButAddPicture.PerformClick(), Sub(Open) Source = Picture(Open))
        Dim Row As DataRow = TheDataSet.Tables("HEP").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({Id, Source}, {Row("House_Id"), Row("HouPic_Path")})
        Assert.True(File.Exists(Path.Combine(Child.Beside("Pictures"), "House", Row("HouPic_Name"))))
        Assert.IsAssignableFrom(Of Image)(Photos.DataGridView2.Rows(0).Cells(0).Value)
        Dim Shown As Size
        MoneyTests.Modal(Sub() DoubleClick(Photos.DataGridView2, 0),
                         Sub(Form)
                             Shown = CType(Form, ShownPicture).PictureBox1.Image.Size
                             Form.Close()
                         End Sub)
        Assert.Equal(New Size(60, 40), Shown)
    End Sub

    ''' <summary>
    ''' A photo whose thumbnail has gone is taken out of HEP when House_Photos fills its grid, and
    ''' the photo after it is still listed, alone.
    ''' </summary>
    <Fact>
    Public Sub DropsAPhotoWhoseThumbnailHasGone()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Photos As House_Photos = ShowHouse(MoneyTests.AddHouse("Elm Court"), 3)
        For Each Photo As Integer In {1, 2}
            MoneyTests.Modal(Sub() Photos.ButAddPicture.PerformClick(), Sub(Open) Picture(Open))
        Next
        Dim Rows As DataRow() = TheDataSet.Tables("HEP").Select("", "HouPic_Id")
        Dim Kept As String = Rows(1)("HouPic_Id")
        File.Delete(Path.Combine(Child.Beside("Pictures"), "House", Rows(0)("HouPic_Name")))
        Photos.FindingDataRow()
        Assert.Equal(Kept, TheDataSet.Tables("HEP").Rows.Cast(Of DataRow)().Single()("HouPic_Id"))
        Assert.IsAssignableFrom(Of Image)(Photos.DataGridView2.Rows(0).Cells(0).Value)
        Assert.Null(Photos.DataGridView2.Rows(0).Cells(1).Value)
    End Sub

    ''' <summary>
    ''' The house list's Delete on all houses (CheckforDeleteHouse) refuses a house under an open
    ''' lease and one with a receipt, naming them, and on OK deletes the other with its room, its
    ''' closed lease and its landlord.
    ''' </summary>
    <Fact>
    Public Sub DeletingHousesRefusesLeasedOrInvoicedOnesAndTakesTheRoomsAndClosedLeasesOfTheRest()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        Dim Main As MDI_Main = App.Main()
        Dim Oak As String = MoneyTests.AddHouse("Oak House")
        MoneyTests.NewReceipt("Management Fee", "120")
        Assert.Equal(Oak, TheDataSet.Tables("Rec").Rows(0)("House_Id"))
        Dim Pine As String = MoneyTests.AddHouse("Pine House")
        ShowHouse(Pine)
        MoneyTests.Modal(Sub() Main.ContextAddRoomMenuItem.PerformClick(), Sub(Form)
                                                                     CType(Form, Add_Room).TxtName.Text = "Flat 1"
                                                                     CType(Form, Add_Room).SaveBut.PerformClick()
                                                                 End Sub)
        Dim Cy As String = TenantTests.AddTenant("Cy Roe")
        TenantTests.AddLease(Cy, "          Pine House - Flat 1", "90")
        TenantTests.CloseLease(Cy, 0)
        Main.ViewMenu_HoueList.PerformClick()
        Dim List As DataGridControl = MoneyTests.List()
        List.DGV_Up.SelectAll()
        Dim Box As String = MoneyTests.Modal(Sub() List.ContextDeleteMenuItem.PerformClick()).Single()
        Dim Deletable As Integer = Box.IndexOf(TalroNex.My.Resources.MsgBoxGeneral.String57)
        Assert.InRange(Box.IndexOf("Elm House"), 0, Deletable)
        Assert.InRange(Box.IndexOf("Oak House"), 0, Deletable)
        Assert.True(Box.IndexOf("Pine House") > Deletable)
        Assert.Equal({"Elm House", "Oak House"}, TheDataSet.Tables("H").Select("", "House_Name").Select(Function(R) R("House_Name")).ToArray())
        Assert.Empty(TheDataSet.Tables("R").Rows)
        Assert.Empty(TheDataSet.Tables("HR").Select("Ten_Id='" & Cy & "'"))
        Assert.Empty(TheDataSet.Tables("P").Select("Peop_Id='L" & Pine & "'"))
    End Sub
End Class
