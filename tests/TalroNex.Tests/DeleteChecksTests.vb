''' <summary>
''' The checks before a delete in the money lists: of the selected rows, those built in and those
''' in use are named and kept, and only the rest are deleted, after the user's OK.
''' </summary>
Public Class DeleteChecksTests
    ''' <summary>Adds to the loaded table a row of the given column and value pairs: the record the check looks for.</summary>
    Private Shared Sub Use(ByVal Table As String, ByVal ParamArray Pairs() As Object)
        Dim Row As DataRow = TheDataSet.Tables(Table).NewRow()
        For Pair As Integer = 0 To Pairs.Length - 1 Step 2
            Row(Pairs(Pair)) = Pairs(Pair + 1)
        Next
        TheDataSet.Tables(Table).Rows.Add(Row)
    End Sub

    ''' <summary>
    ''' Opens the list from the menu Item, selects the rows named in the grid's Column, clicks its
    ''' delete button, answers OK, closes the list with its button Done; returns the box's text.
    ''' </summary>
    Private Shared Function Delete(ByVal Item As ToolStripItem, ByVal Column As String, ByVal Done As String, ByVal ParamArray Names() As String) As String
        Dim Boxes As New List(Of String)
        MoneyTests.InList(Item, Sub(List)
                                    Dim Grid As DataGridView = MoneyTests.Control(List, "DataGridView1")
                                    Grid.ClearSelection()
                                    For Each Row As DataGridViewRow In Grid.Rows.Cast(Of DataGridViewRow)().Where(Function(R) Names.Contains(R.Cells(Column).Value))
                                        Row.Selected = True
                                    Next
                                    Boxes = MoneyTests.Modal(Sub() MoneyTests.Control(List, "ButMin").PerformClick())
                                End Sub, Done)
        Return Boxes.Single()
    End Function

    ''' <summary>The box names BuiltIn as built in, InUse as in use, and asks about Free, in that order.</summary>
    Private Shared Sub AssertRefusals(ByVal Box As String, ByVal BuiltIn As String, ByVal InUse As String, ByVal Free As String)
        Dim Order = {"built in", BuiltIn, "in use", InUse, "delete the following", Free}.Select(Function(Text) Box.IndexOf(Text)).ToArray()
        Assert.True(Order.Min() >= 0 AndAlso Order.SequenceEqual(Order.OrderBy(Function(At) At)), Box)
    End Sub

    <Fact>
    Public Sub PaymentMethodBuiltInOrPaidWithIsKept()
        If Child.InParent(Me) Then Return
        App.Main()
        For Each Name As String In {"Cheque", "Card"}
            MoneyTests.AddToList(App.Forms.MDI_Main.EditMenu_Payment, "Button1", Name)
        Next
        Use("RecP", "Rec_Id", "Rec000001", "HW_Id", TheDataSet.Tables("HW").Select("How_Name='Cheque'").Single()("How_Id"))
        AssertRefusals(Delete(App.Forms.MDI_Main.EditMenu_Payment, "How_Name", "Button1", "Cash", "Cheque", "Card"), "Cash", "Cheque", "Card")
        Assert.Equal({"Cash", "Cheque"}, TheDataSet.Tables("HW").Select("", "How_Name").Select(Function(R) R("How_Name")))
    End Sub

    <Fact>
    Public Sub ItemBuiltInOrOnAReceiptIsKept()
        If Child.InParent(Me) Then Return
        App.Main()
        For Each Name As String In {"Parking", "Storage"}
            MoneyTests.AddToList(App.Forms.MDI_Main.EditMenu_ReceiveItem, "CancelBut", Name)
        Next
        Use("RecD", "Rec_Id", "Rec000001", "PP_Id", TheDataSet.Tables("PP").Select("PP_Name='Parking'").Single()("PP_Id"))
        AssertRefusals(Delete(App.Forms.MDI_Main.EditMenu_ReceiveItem, "PP_Name", "CancelBut", "Rental", "Parking", "Storage"), "Rental", "Parking", "Storage")
        Assert.Equal(15, TheDataSet.Tables("PP").Rows.Count)
        Assert.Empty(TheDataSet.Tables("PP").Select("PP_Name='Storage'"))
    End Sub

    <Fact>
    Public Sub TaxBuiltInOrOfAnItemIsKept()
        If Child.InParent(Me) Then Return
        App.Main()
        For Each Name As String In {"GST", "VAT"}
            MoneyTests.AddToList(App.Forms.MDI_Main.EditMenu_Tax, "CancelBut", Name)
        Next
        TheDataSet.Tables("PP").Select("PP_Id='PP_Others'").Single()("Tax_Id") = TheDataSet.Tables("Tax").Select("Tax_Name='GST'").Single()("Tax_Id")
        AssertRefusals(Delete(App.Forms.MDI_Main.EditMenu_Tax, "Tax_Name", "CancelBut", "None", "GST", "VAT"), "None", "GST", "VAT")
        Assert.Equal({"GST", "None"}, TheDataSet.Tables("Tax").Select("", "Tax_Name").Select(Function(R) R("Tax_Name")))
    End Sub

    <Fact>
    Public Sub PartyBuiltInOrOnAReceiptIsKept()
        If Child.InParent(Me) Then Return
        App.Main()
        For Each Name As String In {"City Water", "Gas Co"}
            MoneyTests.AddToList(App.Forms.MDI_Main.EditMenu_Target, "CancelBut", Name)
        Next
        Use("Rec", "Rec_Id", "Rec000001", "Rec_From", TheDataSet.Tables("P").Select("Peop_Name='City Water'").Single()("Peop_Id"))
        AssertRefusals(Delete(App.Forms.MDI_Main.EditMenu_Target, "Peop_Name", "CancelBut", "Others", "City Water", "Gas Co"), "Others", "City Water", "Gas Co")
        Assert.Equal({"City Water", "Others"}, TheDataSet.Tables("P").Select("", "Peop_Name").Select(Function(R) R("Peop_Name")))
    End Sub

    <Fact>
    Public Sub ManagerBuiltInOrOfAPropertyIsKept()
        If Child.InParent(Me) Then Return
        App.Main()
        For Each Name As String In {"Ann Lee", "Bo Chan"}
            MoneyTests.AddToList(App.Forms.MDI_Main.SettingsMenu_Manager, "CancelBut", Name, AddButton:="ButAdd", NameBox:="TxtMangeName")
        Next
        Use("H", "House_Id", "H1", "House_Name", "Elm Court", "House_CloseYn", False, "MG_Id", TheDataSet.Tables("MG").Select("MG_Name='Ann Lee'").Single()("MG_Id"))
        AssertRefusals(Delete(App.Forms.MDI_Main.SettingsMenu_Manager, "MG_Name", "CancelBut", "Self-managed", "Ann Lee", "Bo Chan"), "Self-managed", "Ann Lee", "Bo Chan")
        Assert.Equal({"Ann Lee", "Self-managed"}, TheDataSet.Tables("MG").Select("", "MG_Name").Select(Function(R) R("MG_Name")))
    End Sub
End Class
