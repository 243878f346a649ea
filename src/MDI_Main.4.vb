' Handles the main window's menu items, context menu items and large buttons. Most handlers either
' reset fields on a default-instance dialog and show it modally, or set the shared ActiveFormName,
' clear both tree selections and bring one docked view to the front before loading it. Many
' handlers list several controls in their Handles clause, so a menu item, a context item and a
' button can all run the same code. Repairing compacts six Jet database files into temporary
' copies, copies them back over the originals, and then ends the program whether it succeeds or
' fails. Switching language rewrites a settings column and the names of rows with fixed ids in
' several tables over one shared connection, and the Help handlers call a web service for
' suggestions and for the latest version number.
Imports System.Data.OleDb

Partial Public Class MDI_Main
    Inherits System.Windows.Forms.Form

#Region " View "

    'DataGriD Menu
    'Remined Menu
#End Region

    ''' <summary>
    ''' BeforeAddProperty is a default form instance, so FindingDataRow runs on the same object that
    ''' ShowDialog then shows; ShowDialog blocks until the dialog closes.
    ''' </summary>
    Private Sub AddHouseFormBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddHouseFormBigButton.Click, ContextAddHouseMenuItem.Click, AddMenu_AddHouse.Click
        BeforeAddProperty.FindingDataRow()
        BeforeAddProperty.ShowDialog()
    End Sub

    ''' <summary>
    ''' As the add-room button of House_Detail does, for the house of the selected node.
    ''' </summary>
    Private Sub ContextAddRoomMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextAddRoomMenuItem.Click
        ' The tree must have a selected node whose Tag holds the house id, and that Tag is
        ' assigned to HouseId as it is.
        Add_Room.HouseId = TreeView1.SelectedNode.Tag
        ' UpdateId is cleared before the dialog because the default instance keeps field values
        ' between showings, so the check after ShowDialog reflects only this run.
        Add_Room.UpdateId = ""
        Add_Room.FindingDataRow()
        Add_Room.ShowDialog()
        ' A non-empty UpdateId after the dialog means a room was saved, so the shown view reloads.
        If Not Add_Room.UpdateId = "" Then CheckforReload()
    End Sub

    Private Sub AddTenantFormBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddTenantFormBigButton.Click, AddMenu_AddTenant.Click, ContextTenAddTenantMenuItem.Click
        ' Default form instances keep their field values between showings, so IdinMe and
        ' FromMessageView are reset to their add-new values before each show.
        BeforeAddTenant.IdinMe = ""
        BeforeAddTenant.FromMessageView = False
        BeforeAddTenant.FindingDataRow()
        BeforeAddTenant.ShowDialog()
    End Sub

    Private Sub ReceiveFormBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReceiveFormBigButton.Click, AddMenu_Receive.Click

        ' The default Received instance keeps whatever an earlier showing left, so both ids are
        ' cleared and both navigation buttons are re-enabled before it opens.
        Received.UpdateId = ""
        Received.InfoInhiry = ""
        Received.ButLast.Enabled = True
        Received.ButNext.Enabled = True
        Received.ShowDialog()

    End Sub

    Private Sub StatementBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatementBigButton.Click, ViewMenu_Receive.Click
        ' The statement, payment, transfer and inspection views all use DataGridControl1, and
        ' their handlers differ only in the ActiveFormName string they assign before LoadForm is
        ' called. Clearing both tree selections means a later selection of a tree node counts as a
        ' change again.
        ActiveFormName = "ReceiveExpence"
        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing

        DataGridControl1.Focus()
        DataGridControl1.BringToFront()
        DataGridControl1.LoadForm(True)


    End Sub

    Private Sub PaymentBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PaymentBigButton.Click, ViewMenu_PaymentList.Click

        ' This follows the same order as the statement view: the name is set first, then the tree
        ' selections are cleared, and then the grid is shown and loaded.
        ActiveFormName = "PaymentList"
        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing

        DataGridControl1.Focus()
        DataGridControl1.BringToFront()
        DataGridControl1.LoadForm(True)
    End Sub

    Private Sub RemineBigListButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemineBigListButton.Click, ViewMenu_ReceivAble.Click
        ' The receivable list has its own control, and FillinListbox refills it on every click
        ' instead of going through LoadForm.
        ActiveFormName = "Receivable"
        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing
        Receivable1.Focus()
        Receivable1.BringToFront()
        Receivable1.FillinListbox()

    End Sub

    Private Sub AutoBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoBigButton.Click, ViewMenu_AutoInvoice.Click
        ' The auto-invoice list has a separate grid control, and its LoadForm is called without an
        ' argument.
        ActiveFormName = "AutoInvoice"
        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing

        DataGridControlAutoInvoiec1.Focus()
        DataGridControlAutoInvoiec1.BringToFront()
        DataGridControlAutoInvoiec1.LoadForm()
    End Sub

    Private Sub BackupBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileMenu_Backup.Click, BackupBigButton.Click
        Backup.ShowDialog()

    End Sub

    Private Sub RestoreBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileMenu_Restore.Click, RestoreBigButton.Click
        Restore.ShowDialog()

    End Sub

    Private Sub FileMenu_RepairDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenu_RepairDatabase.Click
        ' The repair runs only on a Yes answer. Whether it succeeds or fails, the End statement
        ' stops the program, so none of the connections disposed below are used again in this run.
        If MsgBox(My.Resources.MsgBoxGeneral.String8, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then

            Try
                ' DoEvents lets the progress window paint before the compaction calls block the UI
                ' thread.
                PrograssBarMessage.Show()
                System.Windows.Forms.Application.DoEvents()

                ' Jet cannot compact a file that still has connections open to it, so all six
                ' shared connections are disposed before any file is compacted.
                strConn.Dispose()
                strConnA.Dispose()
                strConnC.Dispose()
                strConnI.Dispose()
                strConnP.Dispose()
                strConnUB.Dispose()

                ' Each CompactDatabase call writes a compacted copy to the same name with "3"
                ' before the extension. Jet will not compact onto a file that already exists, so
                ' these temporary names must be absent beforehand. Engine Type=5 writes the copies
                ' in the Jet 4.0 format.
                Dim JetEngineClass1 As New JRO.JetEngine
                JetEngineClass1.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyD.mta", _
                                                    "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyD3.mta;Jet OLEDB:Engine Type=5")
                JetEngineClass1.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyA.mta", _
                                                                        "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyA3.mta;Jet OLEDB:Engine Type=5")
                JetEngineClass1.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyC.mta", _
                                                                        "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyC3.mta;Jet OLEDB:Engine Type=5")
                JetEngineClass1.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyI.mta", _
                                                                        "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyI3.mta;Jet OLEDB:Engine Type=5")
                JetEngineClass1.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyP.mta", _
                                                                        "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyP3.mta;Jet OLEDB:Engine Type=5")
                JetEngineClass1.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyUB.mta", _
                                                                        "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyUB3.mta;Jet OLEDB:Engine Type=5")

                ' Copying with overwrite set to True replaces each original with its compacted
                ' version. The temporary files are deleted after all six copies succeed.
                System.IO.File.Copy(Application.StartupPath & "\RentalGuyD3.mta", Application.StartupPath & "\RentalGuyD.mta", True)
                System.IO.File.Copy(Application.StartupPath & "\RentalGuyA3.mta", Application.StartupPath & "\RentalGuyA.mta", True)
                System.IO.File.Copy(Application.StartupPath & "\RentalGuyC3.mta", Application.StartupPath & "\RentalGuyC.mta", True)
                System.IO.File.Copy(Application.StartupPath & "\RentalGuyI3.mta", Application.StartupPath & "\RentalGuyI.mta", True)
                System.IO.File.Copy(Application.StartupPath & "\RentalGuyP3.mta", Application.StartupPath & "\RentalGuyP.mta", True)
                System.IO.File.Copy(Application.StartupPath & "\RentalGuyUB3.mta", Application.StartupPath & "\RentalGuyUB.mta", True)
                System.IO.File.Delete(Application.StartupPath & "\RentalGuyD3.mta")
                System.IO.File.Delete(Application.StartupPath & "\RentalGuyA3.mta")
                System.IO.File.Delete(Application.StartupPath & "\RentalGuyC3.mta")
                System.IO.File.Delete(Application.StartupPath & "\RentalGuyI3.mta")
                System.IO.File.Delete(Application.StartupPath & "\RentalGuyP3.mta")
                System.IO.File.Delete(Application.StartupPath & "\RentalGuyUB3.mta")

                ' The progress window is disposed before the completion message. End then stops
                ' the process without running form closing events.
                PrograssBarMessage.Dispose()
                MsgBox(My.Resources.MsgBoxGeneral.String42 & My.Resources.MsgBoxGeneral.String83, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                End

            Catch ex As Exception
                ' The temporary files are removed so that a later repair can compact onto the same
                ' names again. If a copy threw partway, the originals copied before it are already
                ' replaced and the rest are unchanged.
                DeleteRepairTempFiles()
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "DR_BC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                End
            End Try
        End If
    End Sub

    Private Sub DeleteRepairTempFiles()
        ' The suffix list must match the six file names the repair uses. Each delete has its own
        ' Try, so a file that cannot be removed does not stop the others, and File.Delete raises
        ' no error for a file that does not exist.
        For Each suffix As String In New String() {"D", "A", "C", "I", "P", "UB"}
            Try
                System.IO.File.Delete(Application.StartupPath & "\RentalGuy" & suffix & "3.mta")
            Catch
            End Try
        Next
    End Sub

    Private Sub FileMenu_Yearly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenu_Yearly.Click
        Settlement.ShowDialog()
    End Sub


    Private Sub LogoutBigButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogoutBigButton.Click, FileMenu_Logout.Click
        ' The main form is only hidden, and the modal login dialog runs while it stays hidden;
        ' nothing in this handler shows it again.
        Me.Hide()
        LoginIn.ShowDialog()

    End Sub

    ''' <summary>
    ''' End stops the process at once, so form closing events and pending Finally blocks do not run.
    ''' </summary>
    Private Sub FileMenu_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenu_Close.Click
        End
    End Sub

    Private Sub EditMenu_Tax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMenu_Tax.Click
        ' Unlike the add handlers, the edit dialogs for tax, receive items, payment types and
        ' targets open without any fields being reset first.
        Tax.ShowDialog()
    End Sub

    Private Sub EditMenu_Receive_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMenu_ReceiveItem.Click
        Purpose.ShowDialog()
    End Sub

    Private Sub EditMenu_Payment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMenu_Payment.Click
        PaymentType.ShowDialog()
    End Sub

    Private Sub EditMenu_Target_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMenu_Target.Click
        Target.ShowDialog()
    End Sub

    Private Sub AddMenu_Transfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMenu_Transfer.Click
        ' UpdateId is cleared because the default instance keeps the id from any earlier showing;
        ' House_Inspection below is reset the same way.
        AccountTransfer.UpdateId = ""
        AccountTransfer.ShowDialog()


    End Sub

    Private Sub FormMenu_CheckUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMenu_Checkup.Click
        House_Inspection.UpdateId = ""
        House_Inspection.ShowDialog()
    End Sub

    Private Sub ViewMenu_HoueList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewMenu_HoueList.Click

        ' Both selections are cleared first, so assigning the first root node below is a change
        ' even if that node was already selected. Nodes(0) requires the tree to have at least one
        ' root node.
        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing
        TabControl1.Focus()
        TabControl1.SelectedTab = TabHouse
        TreeView1.SelectedNode = TreeView1.Nodes(0)
    End Sub

    Private Sub ViewMenu_TenantList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewMenu_TenantList.Click
        ' This repeats the house-list pattern for the tenant tree on its own tab: clear both
        ' selections, switch tabs, then select the first root node.
        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing
        TabControl1.Focus()
        TabControl1.SelectedTab = TabTenant
        TreeView3.SelectedNode = TreeView3.Nodes(0)
    End Sub

    Private Sub ViewMenu_AccounTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewMenu_AccounTransfer.Click


        ActiveFormName = "AccountTransfer"

        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing
        DataGridControl1.Focus()
        DataGridControl1.BringToFront()
        DataGridControl1.LoadForm(True)

    End Sub

    Private Sub ViewMenu_Checkup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewMenu_Checkup.Click
        ' ActiveFormName takes the string exactly as written here.
        ActiveFormName = "PropertyInspecion"
        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing
        DataGridControl1.Focus()
        DataGridControl1.BringToFront()
        DataGridControl1.LoadForm(True)

    End Sub

    Private Sub AnalyzeMenu_Receive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalyzeMenu_Receive.Click
        ' Only this analysis handler draws the panel itself. The Graphics from CreateGraphics is
        ' disposed at End Using, and what is drawn through it is not kept when the panel next
        ' repaints.
        ActiveFormName = "Analyze"
        Analyze1.BringToFront()
        ' Setting SelectedIndex to the value it already has raises no change event, so a second
        ' click here changes nothing through the combo box.
        Analyze1.ComboAnalyzeType.SelectedIndex = 0
        Using g As System.Drawing.Graphics = Analyze1.Panel1.CreateGraphics()
            Analyze1.GraphicsDraw(g, Analyze1.Panel1.Width, Analyze1.Panel1.Height, 0, 0)
        End Using
    End Sub

    Private Sub AnalyzeMenu_Pay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalyzeMenu_Pay.Click
        ActiveFormName = "Analyze"
        Analyze1.BringToFront()
        ' This handler and the next two set indices 1 to 3 on the combo box without drawing the
        ' panel themselves.
        Analyze1.ComboAnalyzeType.SelectedIndex = 1

    End Sub

    Private Sub AnalyzeMenu_Income_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalyzeMenu_Income.Click
        ActiveFormName = "Analyze"
        Analyze1.BringToFront()
        Analyze1.ComboAnalyzeType.SelectedIndex = 2

    End Sub

    Private Sub AnalyzeMenu_ReceivePay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalyzeMenu_ReceivePay.Click
        ActiveFormName = "Analyze"
        Analyze1.BringToFront()
        Analyze1.ComboAnalyzeType.SelectedIndex = 3
    End Sub

    Private Sub ReportMenu_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportMenu_10.Click, ReportMenu_20.Click, _
                                    ReportMenu_30.Click, ReportMenu_40.Click, ReportMenu_50.Click, ReportMenu_60.Click, ReportMenu_70.Click, ReportMenu_80.Click
        Dim tempString, tempString2() As String
        ' The clicked item's name carries the report number. For ReportMenu_30, Split on "_" gives
        ' "ReportMenu" and "30", and CInt then CStr turn "30" into ActiveId "30"; a name like
        ' ReportMenu_05 would give "5". sender.name is late bound, so every handled item needs a
        ' number after its first underscore.
        tempString = sender.name.ToString
        tempString2 = tempString.Split("_"c)
        HistoryJournal.ActiveId = CStr(CInt(tempString2(1)))
        HistoryJournal.ShowDialog()

    End Sub

    Private Sub SettingsMenu_Normal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsMenu_Normal.Click
        Setting_General.ShowDialog()
    End Sub

    Private Sub SettingsMenu_SMTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsMenu_SMTP.Click
        Setting_SMTP.ShowDialog()
    End Sub

    Private Sub SettingsMenu_Login_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsMenu_Login.Click
        Setting_Login.ShowDialog()

    End Sub

    Private Sub SettingsMenu_Manager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsMenu_Manager.Click
        ManagerList.ShowDialog()
    End Sub

    Private Sub SettingsMenu_ManagerAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsMenu_ManagerAccount.Click
        Account.ShowDialog()
    End Sub

    Private Sub English_Languages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles English_Languages.Click, ChineseTW_Languages.Click, ChineseCN_Languages.Click

        ' This UPDATE has no WHERE clause, so every row in S gets the clicked item's Tag as its
        ' Language value: empty for English, "zh-TW" or "zh-CN" for Chinese.
        Dim SQLstring As New OleDbCommand(vbTab & "UPDATE [S]" & vbTab & "SET [Language] = @Language", strConn)
        ' OleDb ignores the names of @ placeholders and binds parameters by position, so in each
        ' command here the Add calls must follow the order of the placeholders in the SQL text.
        SQLstring.Parameters.Add(New OleDbParameter("@Language", CObj(sender.Tag)))
        ' The item's place in the language menu picks the default names below: 1 English, 2
        ' Traditional Chinese, 3 Simplified Chinese.
        Dim L As Integer = SettingsMenu_Languages.DropDownItems.IndexOf(sender) + 1

        ' Each command is built once and then run several times, with only its parameter values
        ' changed between runs. An id that matches no row updates nothing and raises no error.
        Dim SQLstringME As New OleDbCommand("UPDATE [PP] SET [PP_Name] = @PP_Name, [PP_Note] = @PP_Note where [PP_Id] = @PP_Id", strConn)
        SQLstringME.Parameters.Add(New OleDbParameter("@PP_Name", OleDbType.Char))
        SQLstringME.Parameters.Add(New OleDbParameter("@PP_Note", OleDbType.Char))
        SQLstringME.Parameters.Add(New OleDbParameter("@PP_Id", OleDbType.Char))

        Dim SQLstringT As New OleDbCommand("UPDATE [Tax] SET [Tax_Name] = @Tax_Name, [Tax_Memo] = @Tax_Memo  where [Tax_Id] = @Tax_Id", strConn)
        SQLstringT.Parameters.Add(New OleDbParameter("@Tax_Name", OleDbType.Char))
        SQLstringT.Parameters.Add(New OleDbParameter("@Tax_Memo", OleDbType.Char))
        SQLstringT.Parameters.Add(New OleDbParameter("@Tax_Id", OleDbType.Char))

        Dim SQLstringP As New OleDbCommand("UPDATE [P] SET [Peop_Name] = @Peop_Name where [Peop_Id] = @Peop_Id", strConn)
        SQLstringP.Parameters.Add(New OleDbParameter("@Peop_Name", OleDbType.Char))
        SQLstringP.Parameters.Add(New OleDbParameter("@Peop_Id", OleDbType.Char))

        Dim SQLstringH As New OleDbCommand("UPDATE [HW] SET [How_Name] = @How_Name where [How_Id] = @How_Id", strConn)
        SQLstringH.Parameters.Add(New OleDbParameter("@How_Name", OleDbType.Char))
        SQLstringH.Parameters.Add(New OleDbParameter("@How_Id", OleDbType.Char))
        Dim SQLstringA As New OleDbCommand("UPDATE [A] SET [Acc_Name] = @Acc_Name where [Acc_Id] = @Acc_Id", strConn)
        SQLstringA.Parameters.Add(New OleDbParameter("@Acc_Name", OleDbType.Char))
        SQLstringA.Parameters.Add(New OleDbParameter("@Acc_Id", OleDbType.Char))

        Try
            ' One connection is opened for every update. If a statement throws, the ones after it
            ' are skipped, while those already run stay applied because no transaction wraps them.
            strConn.Open()
            SQLstring.ExecuteNonQuery()

            ' Choose returns its L-th argument, so with L = 3 each row gets the third of the three
            ' names given. L must be 1 to 3, because outside that range Choose returns Nothing.
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Repair and Maintenance", "維修保養", "维修保养")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Repair or Maintain House", "房屋維修或保養", "房屋维修或保养")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Maintenance"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Rental", "租金", "租金")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Receive or Return Rental", "收取或退還租金", "收取或退还租金")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Rental"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Credit", "預付款", "预付款")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Receive and Pay The Credit", "收取及支付預付款", "收取及支付预付款")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Account"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Bond", "押金", "押金")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Receive or Return Bond", "收取或退還押金", "收取或退还押金")
            ' The ids are matched exactly as written, such as "PP_Bone" and "PP_Deposi", so they
            ' must keep these spellings to reach their rows.
            SQLstringME.Parameters("@PP_Id").Value = "PP_Bone"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Deposit", "訂金", "订金")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Receive or Return Deposit", "收取或退還訂金", "收取或退还订金")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Deposi"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Electricity Charge", "電費", "电费")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "The Electric Charge", "電費", "电费")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Electr"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Gas Charge", "瓦斯費", "燃气费")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "The Gas Charge", "瓦斯費", "燃气费")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Gas"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Management Fee", "管理費", "管理费")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Receive or Pay The Fee From / To House Manager", "向房屋管理人收取或支付的費用", "向房屋管理人收取或支付的费用")
            SQLstringME.Parameters("@PP_Id").Value = "PP_ManageFee"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Others", "其他", "其他")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Other Payment", "其他款項", "其他款项")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Others"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Water Charge", "水費", "水费")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "The Water Charge", "水費", "水费")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Water"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Other Meters", "其他儀表", "其他仪表")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "The Charge From Other Meter Reading", "其他儀表讀數的費用", "其他仪表读数的费用")
            SQLstringME.Parameters("@PP_Id").Value = "PP_OtherMetter"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Electric Appliance", "電器", "电器")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Buy or Sell Electric Applicance", "購買或出售電器", "购买或出售电器")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Electric"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Furniture", "家具", "家具")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "Buy or Sell Furniture", "購買或出售家具", "购买或出售家具")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Furniture"
            SQLstringME.ExecuteNonQuery()
            SQLstringME.Parameters("@PP_Name").Value = Choose(L, "Allowance", "津貼", "津贴")
            SQLstringME.Parameters("@PP_Note").Value = Choose(L, "An amount that is allowed or granted or Money given without taxes", "免稅的津貼或補助", "免税的津贴或补助")
            SQLstringME.Parameters("@PP_Id").Value = "PP_Allowance"
            SQLstringME.ExecuteNonQuery()

            SQLstringT.Parameters("@Tax_Name").Value = Choose(L, "None", "無", "无")
            SQLstringT.Parameters("@Tax_Memo").Value = Choose(L, "No tax", "不含稅", "不含税")
            ' The tax row with id "0" is renamed to None in the chosen language.
            SQLstringT.Parameters("@Tax_Id").Value = "0"
            SQLstringT.ExecuteNonQuery()

            SQLstringP.Parameters("@Peop_Name").Value = Choose(L, "Others", "其他", "其他")
            SQLstringP.Parameters("@Peop_Id").Value = "Others"
            SQLstringP.ExecuteNonQuery()

            SQLstringH.Parameters("@How_Name").Value = Choose(L, "Cash", "現金", "现金")
            ' The payment-method row and the account row below both use the id "0000000000", each
            ' in its own table.
            SQLstringH.Parameters("@How_Id").Value = "0000000000"
            SQLstringH.ExecuteNonQuery()

            SQLstringA.Parameters("@Acc_Name").Value = Choose(L, "Cash on hand", "庫存現金", "库存现金")
            SQLstringA.Parameters("@Acc_Id").Value = "0000000000"
            SQLstringA.ExecuteNonQuery()

        Catch ex As Exception
            ' The code "MM_ELC" in the message tells this failure apart from the other database
            ' errors shown with the same prefix.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MM_ELC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' Finally runs after success and after the error message alike, so in both cases the
            ' commands are disposed, the connection is closed and the closing message is shown.
            SQLstring.Dispose()
            SQLstringME.Dispose()
            SQLstringT.Dispose()
            SQLstringP.Dispose()
            SQLstringH.Dispose()
            SQLstringA.Dispose()
            strConn.Close()
            MsgBox(My.Resources.MsgBoxGeneral.String49, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End Try
    End Sub

    Private Sub HelpMenu_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenu_Help.Click, HelpBigButton.Click
        DisplayMCTAweb()
    End Sub

    ''' <summary>
    ''' Both items ask the web service. A suggestion sends the text the user types, and the answer
    ''' is shown; an empty text, or Cancel, sends nothing. The update check gets the number of the
    ''' latest version and compares it with the version of this program.
    ''' </summary>
    Private Sub HelpMenu_CheckUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenu_CheckUpdate.Click, HelpMenu_Suggestion.Click
        Dim TheSuggest As String = ""
        ' TheSuggest stays empty for the update check. For a suggestion, InputBox returns an empty
        ' string on Cancel, so the Trim test ends the handler before any service object is
        ' created.
        If sender Is HelpMenu_Suggestion Then
            TheSuggest = InputBox("Please type your suggestion:", HelpMenu_Suggestion.Text)
            If TheSuggest.Trim = "" Then Exit Sub
        End If
        Dim TheService As New au.com.alvero.www.Service1
        Try
            If sender Is HelpMenu_Suggestion Then
                MsgBox(CStr(TheService.GetSuggest(TheSuggest)), MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            Else
                Dim LatestVersion As New Version(CStr(TheService.GetVersion()))
                If LatestVersion > My.Application.Info.Version Then
                    MsgBox("A newer version (" & LatestVersion.ToString & ") is available. This version is " & My.Application.Info.Version.ToString & ".", MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                Else
                    MsgBox("This version (" & My.Application.Info.Version.ToString & ") is the latest.", MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                End If
            End If
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String101 & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' The service object is disposed whether the call succeeded or threw.
            TheService.Dispose()
        End Try
    End Sub

    Private Sub HelpMenu_RentalMateTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenu_RentalMateTransfer.Click
        RentalMateTransfer.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens activation as Timer2_Tick does, without the trial-end message.
    ''' </summary>
    Private Sub HelpMenu_Activation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenu_Activation.Click
        ' The default activation form keeps earlier text, so its message, reference and code boxes
        ' are emptied before each showing.
        ActivateApplication.LblMessage.Text = ""
        ActivateApplication.TxtReference.Text = ""
        ActivateApplication.TxtActivationCode.Text = ""
        ActivateApplication.ShowDialog()
    End Sub

    Private Sub HelpMenu_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenu_About.Click
        About.ShowDialog()
    End Sub


End Class
