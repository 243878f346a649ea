Public Class MainWindowTests
    ''' <summary>
    ''' View > Booking and View > Calendar bring their panels to the front of Panel2; the Settings
    ''' and Help items open their forms.
    ''' </summary>
    <Fact>
    Public Sub MenuItemsOpenTheirPanelsAndForms()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Main.ViewMenu_Booking.PerformClick()
        Assert.IsType(Of RentalSituation)(Main.SplitContainer1.Panel2.Controls(0))
        Main.ViewMenu_Calendar.PerformClick()
        Assert.IsType(Of Calender)(Main.SplitContainer1.Panel2.Controls(0))
        Assert.Equal("Calendar", ActiveFormName)
        Dim Opened As New List(Of String)
        Dim Boxes As New Dialogs With {.Reply = Sub(F)
                                                    Opened.Add(F.GetType().Name)
                                                    F.Close()
                                                End Sub}
        For Each Item As ToolStripMenuItem In {Main.SettingsMenu_Manager, Main.SettingsMenu_ManagerAccount, Main.HelpMenu_About, Main.HelpMenu_Activation, Main.HelpMenu_RentalMateTransfer}
            Boxes.Answer(Sub() Item.PerformClick())
        Next
        Assert.Equal({"ManagerList", "Account", "About", "ActivateApplication", "RentalMateTransfer"}, Opened)
    End Sub

    ''' <summary>
    ''' A house added through Add > House gets its node in the tree, and selecting that node shows
    ''' House_Detail with the house.
    ''' </summary>
    <Fact>
    Public Sub SelectingAHouseNodeShowsItsDetail()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        MoneyTests.AddHouse("Elm House")
        Dim Node As TreeNode = Main.TreeView1.Nodes("Houses").Nodes(0)
        Main.TreeView1.SelectedNode = Node
        Dim Detail As House_Detail = Assert.IsType(Of House_Detail)(Main.SplitContainer1.Panel2.Controls(0))
        Assert.Equal(Node.Tag, Detail.UpdateId)
        Assert.Equal("Elm House", Detail.TxtHouseName.Text)
        Assert.Equal("House_Detail", ActiveFormName)
    End Sub

    ''' <summary>
    ''' With the tenants chosen as the home page in Settings > General before the trial's OK, the
    ''' main window opens on the tenant tab with the tenant tree's root selected.
    ''' </summary>
    <Fact>
    Public Sub OpensOnTheTenantsWhenTheyAreTheHomePage()
        If Child.InParent(Me) Then Return
        App.Forms.SplashScreen1.Show()
        MoneyTests.Modal(Sub() App.Forms.Setting_General.ShowDialog(),
                         Sub(Open)
                             App.Forms.Setting_General.CombHomepage.SelectedIndex = 3
                             App.Forms.Setting_General.SaveBut.PerformClick()
                         End Sub)
        Dim Main As MDI_Main = App.Main()
        Assert.Same(Main.TabTenant, Main.TabControl1.SelectedTab)
        Assert.Same(Main.TreeView3.Nodes(0), Main.TreeView3.SelectedNode)
    End Sub

    ''' <summary>Timer1's tick writes today's date and the time into the status bar.</summary>
    <Fact>
    Public Sub ClockTickWritesTheTime()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Main.ToolStripLblDate.Text = "" : Main.ToolStripLblTime.Text = ""
        Dim Until As Date = Now.AddSeconds(1.2)
        Do While Now < Until
            Application.DoEvents()
        Loop
        Assert.Equal(Format(Now, "yyyy\/MM\/dd"), Main.ToolStripLblDate.Text)
        Assert.True(IsDate(Main.ToolStripLblTime.Text), Main.ToolStripLblTime.Text)
    End Sub

    ''' <summary>
    ''' Settings > Language > Traditional Chinese stores "zh-TW" in S and renames the default rows
    ''' (here the cash account) in that language, with only the restart message.
    ''' </summary>
    <Fact>
    Public Sub LanguageItemStoresTheLanguageInS()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Assert.Single(New Dialogs().Answer(Sub() Main.ChineseTW_Languages.PerformClick()).Texts)
        Getsystem()
        GetAccount()
        Assert.Equal("zh-TW", TheDataSet.Tables("S").Rows(0)("Language"))
        Assert.Equal("庫存現金", TheDataSet.Tables("A").Select("Acc_Id='0000000000'")(0)("Acc_Name"))
    End Sub

    ''' <summary>
    ''' Help > Help and the toolbar's Help open the help page; with no browser on this machine, the
    ''' program gives its address.
    ''' </summary>
    <Fact>
    Public Sub HelpItemsGiveTheHelpPage()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Boxes As Dialogs = New Dialogs().Answer(Sub()
                                                         Main.HelpMenu_Help.PerformClick()
                                                         Main.HelpBigButton.PerformClick()
                                                     End Sub)
        Assert.Equal(2, Boxes.Texts.Count)
        Assert.All(Boxes.Texts, Sub(Text) Assert.EndsWith("RentalGuy_FAQ.aspx?Lan=", Text))
    End Sub
End Class
