Imports System.Reflection

Public Class DatabaseTests
    ''' <summary>
    ''' Settings > Manager account: an account added, then edited through Add_Account, then deleted
    ''' through Account, is in the database after each step as the form left it. The insert binds
    ''' its memo (@AccDetail) by position into the @AccDelete placeholder of Acc_Detail.
    ''' </summary>
    <Fact>
    Public Sub AccountAddedEditedAndDeletedChangesTheDatabase()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Stored As New List(Of String)
        Dim Accounts As New Dialogs With {.Reply = Sub(F)
                                                       If Not TypeOf F Is Account Then Return
                                                       Dim List As Account = F
                                                       EditAccount(Sub() List.ButAdd.PerformClick(), "Bank", "Main account")
                                                       Stored.Add(StoredAccount("Bank"))
                                                       SelectAccount(List, "Bank")
                                                       EditAccount(Sub() List.ButEdit.PerformClick(), "Bank Two", "Edited")
                                                       Stored.Add(StoredAccount("Bank Two"))
                                                       SelectAccount(List, "Bank Two")
                                                       List.ButMin.PerformClick()
                                                       Stored.Add(StoredAccount("Bank Two"))
                                                       List.CancelBut.PerformClick()
                                                   End Sub}
        Accounts.Answer(Sub() Main.SettingsMenu_ManagerAccount.PerformClick())
        Assert.Equal({"001 Bank Main account 250", "001 Bank Two Edited 250", ""}, Stored)
    End Sub

    ''' <summary>
    ''' A receipt saved through Add > Receipt, opened from the statement list and saved under a new
    ''' number, is stored under that number with its lines: the update binds the old number by
    ''' position into WHERE [Rec_Id] = @ReceId.
    ''' </summary>
    <Fact>
    Public Sub ReceiptNumberChangedOnEditRenamesTheReceipt()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        MoneyTests.AddHouse("Elm House")
        Dim NewReceipt As New Dialogs With {.Reply = Sub(F)
                                                         If TypeOf F Is Received Then
                                                             Dim Receipt As Received = F
                                                             Receipt.ButAddNew.PerformClick()
                                                             Receipt.ButSave.PerformClick()
                                                             Receipt.ButCancel.PerformClick()
                                                         ElseIf TypeOf F Is Add_Received Then
                                                             Dim Line As Add_Received = F
                                                             Line.CombPurpose.SelectedIndex = Array.IndexOf(Line.PPStr, "PP_Others")
                                                             Line.TxtAmount.Text = "100"
                                                             Line.SaveBut.PerformClick()
                                                         Else
                                                             CType(F, MessagePrint).CancelBut.PerformClick()
                                                         End If
                                                     End Sub}
        NewReceipt.Answer(Sub() Main.AddMenu_Receive.PerformClick())
        Main.ViewMenu_Receive.PerformClick()
        Dim Grid As DataGridView = CType(Main.SplitContainer1.Panel2.Controls(0), DataGridControl).DGV_Up
        Grid.Rows(0).Selected = True
        Dim Edit As New Dialogs With {.Reply = Sub(F)
                                                   If TypeOf F Is Received Then
                                                       CType(F, Received).TxtId.Text = "R-Renamed"
                                                       CType(F, Received).ButSave.PerformClick()
                                                   Else
                                                       CType(F, MessagePrint).CancelBut.PerformClick()
                                                   End If
                                               End Sub}
        ' A double click on the row, which no public member of the grid raises.
        Edit.Answer(Sub() GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, {New DataGridViewCellEventArgs(0, 0)}))
        GetReceive()
        GetReceiveDetail()
        Assert.Equal({"R-Renamed"}, TheDataSet.Tables("Rec").Select().Select(Function(R) R("Rec_Id")))
        Assert.Equal({"R-Renamed"}, TheDataSet.Tables("RecD").Select().Select(Function(R) R("Rec_Id")))
    End Sub

    ''' <summary>Fills the Add_Account that Open shows and saves it.</summary>
    Private Shared Sub EditAccount(ByVal Open As Action, ByVal Name As String, ByVal Memo As String)
        Dim Form As New Dialogs With {.Reply = Sub(F)
                                                   Dim Editing As Add_Account = TryCast(F, Add_Account)
                                                   If Editing Is Nothing Then Return
                                                   Editing.TxtNumber.Text = "001" : Editing.TxtName.Text = Name
                                                   Editing.Txtmemo.Text = Memo : Editing.TxtBalance.Text = "250"
                                                   Editing.SaveBut.PerformClick()
                                               End Sub}
        Form.Answer(Open)
    End Sub

    Private Shared Sub SelectAccount(ByVal List As Account, ByVal Name As String)
        For Each Row As DataGridViewRow In List.DataGridView1.Rows
            Row.Selected = Row.Cells("Account_Name").Value = Name
        Next
    End Sub

    ''' <summary>The account named Name as a fresh read of table A finds it, or "".</summary>
    Private Shared Function StoredAccount(ByVal Name As String) As String
        GetAccount()
        Return String.Join(" ", TheDataSet.Tables("A").Select("Acc_Name='" & Name & "'").Select(Function(R) R("Acc_Number") & " " & R("Acc_Name") & " " & R("Acc_Detail") & " " & CDec(R("Acc_Balance"))))
    End Function
End Class
