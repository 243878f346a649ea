Partial Class MDI_Main
    Inherits System.Windows.Forms.Form

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Current Properties")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Closed Properties")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Current Tenants")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Past Tenants")
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.FileMenu_Backup = New System.Windows.Forms.ToolStripMenuItem
        Me.FileMenu_Restore = New System.Windows.Forms.ToolStripMenuItem
        Me.FileMenu_RepairDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.FileMenu_Yearly = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.FileMenu_Logout = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.FileMenu_Close = New System.Windows.Forms.ToolStripMenuItem
        Me.AddNewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.AddMenu_AddHouse = New System.Windows.Forms.ToolStripMenuItem
        Me.AddMenu_AddTenant = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.AddMenu_Receive = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.AddMenu_Transfer = New System.Windows.Forms.ToolStripMenuItem
        Me.AddMenu_Checkup = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu_ReceiveItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu_Payment = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu_Target = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu_Tax = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu_SearchEvent = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu_HoueList = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu_TenantList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewMenu_Receive = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu_PaymentList = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu_ReceivAble = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu_AutoInvoice = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu_AccounTransfer = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu_Checkup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewMenu_Calendar = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu_Booking = New System.Windows.Forms.ToolStripMenuItem
        Me.AnalyzeMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.AnalyzeMenu_Receive = New System.Windows.Forms.ToolStripMenuItem
        Me.AnalyzeMenu_Pay = New System.Windows.Forms.ToolStripMenuItem
        Me.AnalyzeMenu_Income = New System.Windows.Forms.ToolStripMenuItem
        Me.AnalyzeMenu_ReceivePay = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu_10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu_20 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu_30 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu_40 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu_50 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu_60 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu_70 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportMenu_80 = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsMenu_Normal = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsMenu_Login = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsMenu_SMTP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.SettingsMenu_Manager = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsMenu_ManagerAccount = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.SettingsMenu_Languages = New System.Windows.Forms.ToolStripMenuItem
        Me.English_Languages = New System.Windows.Forms.ToolStripMenuItem
        Me.ChineseTW_Languages = New System.Windows.Forms.ToolStripMenuItem
        Me.ChineseCN_Languages = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu_Suggestion = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpMenu_CheckUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu_RentalMateTransfer = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu_Activation = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpMenu_About = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.AddHouseFormBigButton = New System.Windows.Forms.ToolStripButton
        Me.AddTenantFormBigButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.ReceiveFormBigButton = New System.Windows.Forms.ToolStripButton
        Me.PaymentBigButton = New System.Windows.Forms.ToolStripButton
        Me.StatementBigButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.RemineBigListButton = New System.Windows.Forms.ToolStripButton
        Me.AutoBigButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.CalendarFormBigButton = New System.Windows.Forms.ToolStripButton
        Me.BookingFormBigButton = New System.Windows.Forms.ToolStripButton
        Me.FindEventFormBigButton = New System.Windows.Forms.ToolStripButton
        Me.BackupBigButton = New System.Windows.Forms.ToolStripButton
        Me.RestoreBigButton = New System.Windows.Forms.ToolStripButton
        Me.LogoutBigButton = New System.Windows.Forms.ToolStripButton
        Me.HelpBigButton = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripLblDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripLblTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabHouse = New System.Windows.Forms.TabPage
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TabTenant = New System.Windows.Forms.TabPage
        Me.TreeView3 = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButAdd = New System.Windows.Forms.Button
        Me.ButMin = New System.Windows.Forms.Button
        Me.ButUp = New System.Windows.Forms.Button
        Me.ButDown = New System.Windows.Forms.Button
        Me.ContextBig = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextAddHouseMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextAddRoomMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ContextSortMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextUpMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextDownMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextSortMenuItem_Alph = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.ContextDeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextBigTenant = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextTenAddTenantMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.ContextTenSortMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextTenUpMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextTenDownMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextTenUpMenuItem_Alph = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.ContextTenDeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabHouse.SuspendLayout()
        Me.TabTenant.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ContextBig.SuspendLayout()
        Me.ContextBigTenant.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.AddNewMenu, Me.EditMenu, Me.ViewMenu, Me.AnalyzeMenu, Me.ReportMenu, Me.SettingsMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1200, 24)
        Me.MenuStrip.TabIndex = 0
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu_Backup, Me.FileMenu_Restore, Me.FileMenu_RepairDatabase, Me.FileMenu_Yearly, Me.ToolStripSeparator8, Me.FileMenu_Logout, Me.ToolStripSeparator4, Me.FileMenu_Close})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Text = "File"
        '
        'FileMenu_Backup
        '
        Me.FileMenu_Backup.Name = "FileMenu_Backup"
        Me.FileMenu_Backup.Text = "Backup"
        '
        'FileMenu_Restore
        '
        Me.FileMenu_Restore.Name = "FileMenu_Restore"
        Me.FileMenu_Restore.Text = "Restore"
        '
        'FileMenu_RepairDatabase
        '
        Me.FileMenu_RepairDatabase.Name = "FileMenu_RepairDatabase"
        Me.FileMenu_RepairDatabase.Text = "Repair Database"
        '
        'FileMenu_Yearly
        '
        Me.FileMenu_Yearly.Name = "FileMenu_Yearly"
        Me.FileMenu_Yearly.Text = "Year-End Settlement"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'FileMenu_Logout
        '
        Me.FileMenu_Logout.Name = "FileMenu_Logout"
        Me.FileMenu_Logout.Text = "Log Out"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'FileMenu_Close
        '
        Me.FileMenu_Close.Name = "FileMenu_Close"
        Me.FileMenu_Close.Text = "Exit"
        '
        'AddNewMenu
        '
        Me.AddNewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddMenu_AddHouse, Me.AddMenu_AddTenant, Me.ToolStripSeparator5, Me.AddMenu_Receive, Me.ToolStripSeparator19, Me.AddMenu_Transfer, Me.AddMenu_Checkup})
        Me.AddNewMenu.Name = "AddNewMenu"
        Me.AddNewMenu.Text = "Add"
        '
        'AddMenu_AddHouse
        '
        Me.AddMenu_AddHouse.Name = "AddMenu_AddHouse"
        Me.AddMenu_AddHouse.Text = "Property"
        '
        'AddMenu_AddTenant
        '
        Me.AddMenu_AddTenant.Name = "AddMenu_AddTenant"
        Me.AddMenu_AddTenant.Text = "Tenant"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'AddMenu_Receive
        '
        Me.AddMenu_Receive.Name = "AddMenu_Receive"
        Me.AddMenu_Receive.Text = "Invoice / Receipt"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'AddMenu_Transfer
        '
        Me.AddMenu_Transfer.Name = "AddMenu_Transfer"
        Me.AddMenu_Transfer.Text = "Account Transfer"
        '
        'AddMenu_Checkup
        '
        Me.AddMenu_Checkup.Name = "AddMenu_Checkup"
        Me.AddMenu_Checkup.Text = "Property Inspection"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditMenu_ReceiveItem, Me.EditMenu_Payment, Me.EditMenu_Target, Me.EditMenu_Tax, Me.EditMenu_SearchEvent})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Text = "Edit"
        '
        'EditMenu_ReceiveItem
        '
        Me.EditMenu_ReceiveItem.Name = "EditMenu_ReceiveItem"
        Me.EditMenu_ReceiveItem.Text = "Income / Expense Item"
        '
        'EditMenu_Payment
        '
        Me.EditMenu_Payment.Name = "EditMenu_Payment"
        Me.EditMenu_Payment.Text = "Payment Method"
        '
        'EditMenu_Target
        '
        Me.EditMenu_Target.Name = "EditMenu_Target"
        Me.EditMenu_Target.Text = "Other Party"
        '
        'EditMenu_Tax
        '
        Me.EditMenu_Tax.Name = "EditMenu_Tax"
        Me.EditMenu_Tax.Text = "Tax"
        '
        'EditMenu_SearchEvent
        '
        Me.EditMenu_SearchEvent.Name = "EditMenu_SearchEvent"
        Me.EditMenu_SearchEvent.Text = "Search Events"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewMenu_HoueList, Me.ViewMenu_TenantList, Me.ToolStripSeparator21, Me.ViewMenu_Receive, Me.ViewMenu_PaymentList, Me.ViewMenu_ReceivAble, Me.ViewMenu_AutoInvoice, Me.ViewMenu_AccounTransfer, Me.ViewMenu_Checkup, Me.ToolStripSeparator3, Me.ViewMenu_Calendar, Me.ViewMenu_Booking})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Text = "View"
        '
        'ViewMenu_HoueList
        '
        Me.ViewMenu_HoueList.Name = "ViewMenu_HoueList"
        Me.ViewMenu_HoueList.Text = "Property List"
        '
        'ViewMenu_TenantList
        '
        Me.ViewMenu_TenantList.Name = "ViewMenu_TenantList"
        Me.ViewMenu_TenantList.Text = "Tenant List"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        '
        'ViewMenu_Receive
        '
        Me.ViewMenu_Receive.Name = "ViewMenu_Receive"
        Me.ViewMenu_Receive.Text = "Statement"
        '
        'ViewMenu_PaymentList
        '
        Me.ViewMenu_PaymentList.Name = "ViewMenu_PaymentList"
        Me.ViewMenu_PaymentList.Text = "Payment List"
        '
        'ViewMenu_ReceivAble
        '
        Me.ViewMenu_ReceivAble.Name = "ViewMenu_ReceivAble"
        Me.ViewMenu_ReceivAble.Text = "Receivables"
        '
        'ViewMenu_AutoInvoice
        '
        Me.ViewMenu_AutoInvoice.Name = "ViewMenu_AutoInvoice"
        Me.ViewMenu_AutoInvoice.Text = "Automatic Invoices"
        '
        'ViewMenu_AccounTransfer
        '
        Me.ViewMenu_AccounTransfer.Name = "ViewMenu_AccounTransfer"
        Me.ViewMenu_AccounTransfer.Text = "Account Transfers"
        '
        'ViewMenu_Checkup
        '
        Me.ViewMenu_Checkup.Name = "ViewMenu_Checkup"
        Me.ViewMenu_Checkup.Text = "Property Inspections"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ViewMenu_Calendar
        '
        Me.ViewMenu_Calendar.Name = "ViewMenu_Calendar"
        Me.ViewMenu_Calendar.Text = "Calendar"
        '
        'ViewMenu_Booking
        '
        Me.ViewMenu_Booking.Name = "ViewMenu_Booking"
        Me.ViewMenu_Booking.Text = "Booking Chart"
        '
        'AnalyzeMenu
        '
        Me.AnalyzeMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnalyzeMenu_Receive, Me.AnalyzeMenu_Pay, Me.AnalyzeMenu_Income, Me.AnalyzeMenu_ReceivePay})
        Me.AnalyzeMenu.Name = "AnalyzeMenu"
        Me.AnalyzeMenu.Text = "Analyze"
        '
        'AnalyzeMenu_Receive
        '
        Me.AnalyzeMenu_Receive.Name = "AnalyzeMenu_Receive"
        Me.AnalyzeMenu_Receive.Text = "Income"
        '
        'AnalyzeMenu_Pay
        '
        Me.AnalyzeMenu_Pay.Name = "AnalyzeMenu_Pay"
        Me.AnalyzeMenu_Pay.Text = "Expenses"
        '
        'AnalyzeMenu_Income
        '
        Me.AnalyzeMenu_Income.Name = "AnalyzeMenu_Income"
        Me.AnalyzeMenu_Income.Text = "Profit"
        '
        'AnalyzeMenu_ReceivePay
        '
        Me.AnalyzeMenu_ReceivePay.Name = "AnalyzeMenu_ReceivePay"
        Me.AnalyzeMenu_ReceivePay.Text = "Income and Expenses"
        '
        'ReportMenu
        '
        Me.ReportMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportMenu_10, Me.ReportMenu_20, Me.ReportMenu_30, Me.ReportMenu_40, Me.ReportMenu_50, Me.ReportMenu_60, Me.ReportMenu_70, Me.ReportMenu_80})
        Me.ReportMenu.Name = "ReportMenu"
        Me.ReportMenu.Text = "Report"
        '
        'ReportMenu_10
        '
        Me.ReportMenu_10.Name = "ReportMenu_10"
        Me.ReportMenu_10.Text = "Income and Expense Summary"
        '
        'ReportMenu_20
        '
        Me.ReportMenu_20.Name = "ReportMenu_20"
        Me.ReportMenu_20.Text = "Account Statement"
        '
        'ReportMenu_30
        '
        Me.ReportMenu_30.Name = "ReportMenu_30"
        Me.ReportMenu_30.Text = "Rental Agreements"
        '
        'ReportMenu_40
        '
        Me.ReportMenu_40.Name = "ReportMenu_40"
        Me.ReportMenu_40.Text = "Income and Expense Journal"
        '
        'ReportMenu_50
        '
        Me.ReportMenu_50.Name = "ReportMenu_50"
        Me.ReportMenu_50.Text = "Owner Tax Summary"
        '
        'ReportMenu_60
        '
        Me.ReportMenu_60.Name = "ReportMenu_60"
        Me.ReportMenu_60.Text = "Income Statement"
        '
        'ReportMenu_70
        '
        Me.ReportMenu_70.Name = "ReportMenu_70"
        Me.ReportMenu_70.Text = "Return on Property Value"
        '
        'ReportMenu_80
        '
        Me.ReportMenu_80.Name = "ReportMenu_80"
        Me.ReportMenu_80.Text = "Cash Flow"
        '
        'SettingsMenu
        '
        Me.SettingsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsMenu_Normal, Me.SettingsMenu_Login, Me.SettingsMenu_SMTP, Me.ToolStripSeparator18, Me.SettingsMenu_Manager, Me.SettingsMenu_ManagerAccount, Me.ToolStripSeparator14, Me.SettingsMenu_Languages})
        Me.SettingsMenu.Name = "SettingsMenu"
        Me.SettingsMenu.Text = "Settings"
        '
        'SettingsMenu_Normal
        '
        Me.SettingsMenu_Normal.Name = "SettingsMenu_Normal"
        Me.SettingsMenu_Normal.Text = "General Settings"
        '
        'SettingsMenu_Login
        '
        Me.SettingsMenu_Login.Name = "SettingsMenu_Login"
        Me.SettingsMenu_Login.Text = "Login Settings"
        '
        'SettingsMenu_SMTP
        '
        Me.SettingsMenu_SMTP.Name = "SettingsMenu_SMTP"
        Me.SettingsMenu_SMTP.Text = "E-mail Settings"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'SettingsMenu_Manager
        '
        Me.SettingsMenu_Manager.Name = "SettingsMenu_Manager"
        Me.SettingsMenu_Manager.Text = "Property Manager"
        '
        'SettingsMenu_ManagerAccount
        '
        Me.SettingsMenu_ManagerAccount.Name = "SettingsMenu_ManagerAccount"
        Me.SettingsMenu_ManagerAccount.Text = "Account"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'SettingsMenu_Languages
        '
        Me.SettingsMenu_Languages.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.English_Languages, Me.ChineseTW_Languages, Me.ChineseCN_Languages})
        Me.SettingsMenu_Languages.Name = "SettingsMenu_Languages"
        Me.SettingsMenu_Languages.Text = "Language"
        '
        'English_Languages
        '
        Me.English_Languages.Tag = ""
        Me.English_Languages.Name = "English_Languages"
        Me.English_Languages.Text = "English"
        '
        'ChineseTW_Languages
        '
        Me.ChineseTW_Languages.Tag = "zh-TW"
        Me.ChineseTW_Languages.Name = "ChineseTW_Languages"
        Me.ChineseTW_Languages.Text = "繁體中文"
        '
        'ChineseCN_Languages
        '
        Me.ChineseCN_Languages.Tag = "zh-CN"
        Me.ChineseCN_Languages.Name = "ChineseCN_Languages"
        Me.ChineseCN_Languages.Text = "简体中文"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenu_Help, Me.HelpMenu_Suggestion, Me.ToolStripSeparator16, Me.HelpMenu_CheckUpdate, Me.HelpMenu_RentalMateTransfer, Me.HelpMenu_Activation, Me.ToolStripSeparator1, Me.HelpMenu_About})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Text = "Help"
        '
        'HelpMenu_Help
        '
        Me.HelpMenu_Help.Name = "HelpMenu_Help"
        Me.HelpMenu_Help.Text = "Help"
        '
        'HelpMenu_Suggestion
        '
        Me.HelpMenu_Suggestion.Name = "HelpMenu_Suggestion"
        Me.HelpMenu_Suggestion.Text = "Send a Suggestion"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'HelpMenu_CheckUpdate
        '
        Me.HelpMenu_CheckUpdate.Name = "HelpMenu_CheckUpdate"
        Me.HelpMenu_CheckUpdate.Text = "Check for Updates"
        '
        'HelpMenu_RentalMateTransfer
        '
        Me.HelpMenu_RentalMateTransfer.Name = "HelpMenu_RentalMateTransfer"
        Me.HelpMenu_RentalMateTransfer.Text = "Import from RentalMate"
        '
        'HelpMenu_Activation
        '
        Me.HelpMenu_Activation.Name = "HelpMenu_Activation"
        Me.HelpMenu_Activation.Text = "Activation"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'HelpMenu_About
        '
        Me.HelpMenu_About.Name = "HelpMenu_About"
        Me.HelpMenu_About.Text = "About"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddHouseFormBigButton, Me.AddTenantFormBigButton, Me.ToolStripSeparator20, Me.ReceiveFormBigButton, Me.PaymentBigButton, Me.StatementBigButton, Me.ToolStripSeparator9, Me.RemineBigListButton, Me.AutoBigButton, Me.ToolStripSeparator6, Me.CalendarFormBigButton, Me.BookingFormBigButton, Me.FindEventFormBigButton, Me.BackupBigButton, Me.RestoreBigButton, Me.LogoutBigButton, Me.HelpBigButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1200, 25)
        Me.ToolStrip.TabIndex = 1
        '
        'AddHouseFormBigButton
        '
        Me.AddHouseFormBigButton.Name = "AddHouseFormBigButton"
        Me.AddHouseFormBigButton.Text = "Property"
        '
        'AddTenantFormBigButton
        '
        Me.AddTenantFormBigButton.Name = "AddTenantFormBigButton"
        Me.AddTenantFormBigButton.Text = "Tenant"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        '
        'ReceiveFormBigButton
        '
        Me.ReceiveFormBigButton.Name = "ReceiveFormBigButton"
        Me.ReceiveFormBigButton.Text = "Receipt"
        '
        'PaymentBigButton
        '
        Me.PaymentBigButton.Name = "PaymentBigButton"
        Me.PaymentBigButton.Text = "Payments"
        '
        'StatementBigButton
        '
        Me.StatementBigButton.Name = "StatementBigButton"
        Me.StatementBigButton.Text = "Statement"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'RemineBigListButton
        '
        Me.RemineBigListButton.Name = "RemineBigListButton"
        Me.RemineBigListButton.Text = "Receivables"
        '
        'AutoBigButton
        '
        Me.AutoBigButton.Name = "AutoBigButton"
        Me.AutoBigButton.Text = "Auto Invoice"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'CalendarFormBigButton
        '
        Me.CalendarFormBigButton.Name = "CalendarFormBigButton"
        Me.CalendarFormBigButton.Text = "Calendar"
        '
        'BookingFormBigButton
        '
        Me.BookingFormBigButton.Name = "BookingFormBigButton"
        Me.BookingFormBigButton.Text = "Booking"
        '
        'FindEventFormBigButton
        '
        Me.FindEventFormBigButton.Name = "FindEventFormBigButton"
        Me.FindEventFormBigButton.Text = "Search Events"
        '
        'BackupBigButton
        '
        Me.BackupBigButton.Name = "BackupBigButton"
        Me.BackupBigButton.Text = "Backup"
        '
        'RestoreBigButton
        '
        Me.RestoreBigButton.Name = "RestoreBigButton"
        Me.RestoreBigButton.Text = "Restore"
        '
        'LogoutBigButton
        '
        Me.LogoutBigButton.Name = "LogoutBigButton"
        Me.LogoutBigButton.Text = "Log Out"
        '
        'HelpBigButton
        '
        Me.HelpBigButton.Name = "HelpBigButton"
        Me.HelpBigButton.Text = "Help"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripLblDate, Me.ToolStripStatusLabel2, Me.ToolStripLblTime})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 738)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1200, 22)
        Me.StatusStrip.TabIndex = 3
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        '
        'ToolStripLblDate
        '
        Me.ToolStripLblDate.Name = "ToolStripLblDate"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'ToolStripLblTime
        '
        Me.ToolStripLblTime.Name = "ToolStripLblTime"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1200, 689)
        Me.SplitContainer1.SplitterDistance = 230
        Me.SplitContainer1.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabHouse)
        Me.TabControl1.Controls.Add(Me.TabTenant)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(230, 657)
        Me.TabControl1.TabIndex = 0
        '
        'TabHouse
        '
        Me.TabHouse.Controls.Add(Me.TreeView1)
        Me.TabHouse.Location = New System.Drawing.Point(4, 22)
        Me.TabHouse.Name = "TabHouse"
        Me.TabHouse.Size = New System.Drawing.Size(222, 631)
        Me.TabHouse.TabIndex = 0
        Me.TabHouse.Text = "Properties"
        Me.TabHouse.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "Houses"
        TreeNode1.Text = "Current Properties"
        TreeNode2.Name = "HousesClose"
        TreeNode2.Text = "Closed Properties"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(222, 631)
        Me.TreeView1.TabIndex = 0
        '
        'TabTenant
        '
        Me.TabTenant.Controls.Add(Me.TreeView3)
        Me.TabTenant.Location = New System.Drawing.Point(4, 22)
        Me.TabTenant.Name = "TabTenant"
        Me.TabTenant.Size = New System.Drawing.Size(222, 631)
        Me.TabTenant.TabIndex = 1
        Me.TabTenant.Text = "Tenants"
        Me.TabTenant.UseVisualStyleBackColor = True
        '
        'TreeView3
        '
        Me.TreeView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView3.HideSelection = False
        Me.TreeView3.ImageIndex = 0
        Me.TreeView3.ImageList = Me.ImageList1
        Me.TreeView3.Location = New System.Drawing.Point(0, 0)
        Me.TreeView3.Name = "TreeView3"
        TreeNode3.Name = "Tenant"
        TreeNode3.Text = "Current Tenants"
        TreeNode4.Name = "TenantClose"
        TreeNode4.Text = "Past Tenants"
        Me.TreeView3.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode4})
        Me.TreeView3.SelectedImageIndex = 0
        Me.TreeView3.Size = New System.Drawing.Size(222, 631)
        Me.TreeView3.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButAdd)
        Me.Panel1.Controls.Add(Me.ButMin)
        Me.Panel1.Controls.Add(Me.ButUp)
        Me.Panel1.Controls.Add(Me.ButDown)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 657)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(230, 32)
        Me.Panel1.TabIndex = 1
        '
        'ButAdd
        '
        Me.ButAdd.ImageIndex = 7
        Me.ButAdd.ImageList = Me.ImageList1
        Me.ButAdd.Location = New System.Drawing.Point(4, 3)
        Me.ButAdd.Name = "ButAdd"
        Me.ButAdd.Size = New System.Drawing.Size(46, 26)
        Me.ButAdd.TabIndex = 0
        Me.ButAdd.Text = "+"
        Me.ToolTip.SetToolTip(Me.ButAdd, "Add")
        Me.ButAdd.UseVisualStyleBackColor = True
        '
        'ButMin
        '
        Me.ButMin.ImageIndex = 3
        Me.ButMin.ImageList = Me.ImageList1
        Me.ButMin.Location = New System.Drawing.Point(54, 3)
        Me.ButMin.Name = "ButMin"
        Me.ButMin.Size = New System.Drawing.Size(46, 26)
        Me.ButMin.TabIndex = 1
        Me.ButMin.Text = "-"
        Me.ToolTip.SetToolTip(Me.ButMin, "Delete")
        Me.ButMin.UseVisualStyleBackColor = True
        '
        'ButUp
        '
        Me.ButUp.ImageIndex = 4
        Me.ButUp.ImageList = Me.ImageList1
        Me.ButUp.Location = New System.Drawing.Point(104, 3)
        Me.ButUp.Name = "ButUp"
        Me.ButUp.Size = New System.Drawing.Size(46, 26)
        Me.ButUp.TabIndex = 2
        Me.ButUp.Text = "Up"
        Me.ToolTip.SetToolTip(Me.ButUp, "Move Up")
        Me.ButUp.UseVisualStyleBackColor = True
        '
        'ButDown
        '
        Me.ButDown.ImageIndex = 8
        Me.ButDown.ImageList = Me.ImageList1
        Me.ButDown.Location = New System.Drawing.Point(154, 3)
        Me.ButDown.Name = "ButDown"
        Me.ButDown.Size = New System.Drawing.Size(46, 26)
        Me.ButDown.TabIndex = 3
        Me.ButDown.Text = "Down"
        Me.ToolTip.SetToolTip(Me.ButDown, "Move Down")
        Me.ButDown.UseVisualStyleBackColor = True
        '
        'ContextBig
        '
        Me.ContextBig.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextAddHouseMenuItem, Me.ContextAddRoomMenuItem, Me.ToolStripSeparator7, Me.ContextSortMenuItem, Me.ToolStripSeparator12, Me.ContextDeleteMenuItem})
        Me.ContextBig.Name = "ContextBig"
        Me.ContextBig.Size = New System.Drawing.Size(180, 104)
        '
        'ContextAddHouseMenuItem
        '
        Me.ContextAddHouseMenuItem.Name = "ContextAddHouseMenuItem"
        Me.ContextAddHouseMenuItem.Text = "Add Property"
        '
        'ContextAddRoomMenuItem
        '
        Me.ContextAddRoomMenuItem.Name = "ContextAddRoomMenuItem"
        Me.ContextAddRoomMenuItem.Text = "Add Room"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'ContextSortMenuItem
        '
        Me.ContextSortMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextUpMenuItem, Me.ContextDownMenuItem, Me.ContextSortMenuItem_Alph})
        Me.ContextSortMenuItem.Name = "ContextSortMenuItem"
        Me.ContextSortMenuItem.Text = "Sort"
        '
        'ContextUpMenuItem
        '
        Me.ContextUpMenuItem.Name = "ContextUpMenuItem"
        Me.ContextUpMenuItem.Text = "Move Up"
        '
        'ContextDownMenuItem
        '
        Me.ContextDownMenuItem.Name = "ContextDownMenuItem"
        Me.ContextDownMenuItem.Text = "Move Down"
        '
        'ContextSortMenuItem_Alph
        '
        Me.ContextSortMenuItem_Alph.Name = "ContextSortMenuItem_Alph"
        Me.ContextSortMenuItem_Alph.Text = "Sort by Name"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'ContextDeleteMenuItem
        '
        Me.ContextDeleteMenuItem.Name = "ContextDeleteMenuItem"
        Me.ContextDeleteMenuItem.Text = "Delete"
        '
        'ContextBigTenant
        '
        Me.ContextBigTenant.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextTenAddTenantMenuItem, Me.ToolStripSeparator15, Me.ContextTenSortMenuItem, Me.ToolStripSeparator17, Me.ContextTenDeleteMenuItem})
        Me.ContextBigTenant.Name = "ContextBigTenant"
        Me.ContextBigTenant.Size = New System.Drawing.Size(180, 104)
        '
        'ContextTenAddTenantMenuItem
        '
        Me.ContextTenAddTenantMenuItem.Name = "ContextTenAddTenantMenuItem"
        Me.ContextTenAddTenantMenuItem.Text = "Add Tenant"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'ContextTenSortMenuItem
        '
        Me.ContextTenSortMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextTenUpMenuItem, Me.ContextTenDownMenuItem, Me.ContextTenUpMenuItem_Alph})
        Me.ContextTenSortMenuItem.Name = "ContextTenSortMenuItem"
        Me.ContextTenSortMenuItem.Text = "Sort"
        '
        'ContextTenUpMenuItem
        '
        Me.ContextTenUpMenuItem.Name = "ContextTenUpMenuItem"
        Me.ContextTenUpMenuItem.Text = "Move Up"
        '
        'ContextTenDownMenuItem
        '
        Me.ContextTenDownMenuItem.Name = "ContextTenDownMenuItem"
        Me.ContextTenDownMenuItem.Text = "Move Down"
        '
        'ContextTenUpMenuItem_Alph
        '
        Me.ContextTenUpMenuItem_Alph.Name = "ContextTenUpMenuItem_Alph"
        Me.ContextTenUpMenuItem_Alph.Text = "Sort by Name"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'ContextTenDeleteMenuItem
        '
        Me.ContextTenDeleteMenuItem.Name = "ContextTenDeleteMenuItem"
        Me.ContextTenDeleteMenuItem.Text = "Delete"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.AddStrip(New System.Drawing.Bitmap(160, 16))
        Me.ImageList1.Images.SetKeyName(0, "Root")
        Me.ImageList1.Images.SetKeyName(1, "House")
        Me.ImageList1.Images.SetKeyName(2, "Tenant")
        Me.ImageList1.Images.SetKeyName(3, "RemoveHouse")
        Me.ImageList1.Images.SetKeyName(4, "Up")
        Me.ImageList1.Images.SetKeyName(5, "RemoveTenant")
        Me.ImageList1.Images.SetKeyName(6, "ClosedTenant")
        Me.ImageList1.Images.SetKeyName(7, "AddHouse")
        Me.ImageList1.Images.SetKeyName(8, "Down")
        Me.ImageList1.Images.SetKeyName(9, "AddTenant")
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 86400000
        '
        'MDI_Main
        '
        Me.ClientSize = New System.Drawing.Size(1200, 760)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDI_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TalroNex"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabHouse.ResumeLayout(False)
        Me.TabTenant.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ContextBig.ResumeLayout(False)
        Me.ContextBigTenant.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents RemineBigListButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReceiveFormBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents StatementBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FileMenu_Close As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileMenu_Backup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu_Restore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu_Yearly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents AddNewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalyzeMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalyzeMenu_Receive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalyzeMenu_Pay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalyzeMenu_Income As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackupBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RestoreBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLblTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents AddHouseFormBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AddTenantFormBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButDown As System.Windows.Forms.Button
    Friend WithEvents ButUp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpMenu_Suggestion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButMin As System.Windows.Forms.Button
    Friend WithEvents ButAdd As System.Windows.Forms.Button
    Friend WithEvents BookingFormBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextBig As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextAddHouseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextDeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddMenu_AddHouse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddMenu_AddTenant As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabHouse As TabPage
    Friend WithEvents TabTenant As TabPage
End Class
