' Builds the main window's startup state and shuts the process down when the window is disposed.
' On load it sets the title from the edition string in CurrentAppVersion, fills the status-bar
' clock, and docks every content control into SplitContainer1.Panel2, stacked on top of one
' another. It then loads both tree views, shows the login dialog unless settings allow auto-login,
' and hides features the Basic editions lack. It finally opens a start page chosen by the
' DefaultPage setting. Every settings read uses the first row of the "S" table, so that row must
' exist before Load runs.
Partial Public Class MDI_Main
    Inherits System.Windows.Forms.Form

    Private Sub MDI_Main_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The backup must run before End, because End stops the process at once and nothing after
        ' it runs.
        AutoBackup()
        End
    End Sub
    Private Sub MDI_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' WatchDialogs then runs each time the message queue goes empty, for the rest of the
        ' form's life.
        AddHandler Application.Idle, AddressOf WatchDialogs

        Select Case CurrentAppVersion
            Case "Full"
                Me.Text = My.Application.Info.ProductName & " _ " & My.Resources.FormTitle.StrFull
            Case "Basic"
                Me.Text = My.Application.Info.ProductName & " _ " & My.Resources.FormTitle.StrBasic
            Case "Trial_Basic"
                Me.Text = My.Application.Info.ProductName & " _ " & My.Resources.FormTitle.StrBasic & "(" & My.Resources.FormTitle.StrTrial & ") "
            ' Any edition value not matched above, such as a misspelt one, gets the Full title
            ' with the trial marker.
            Case Else
                Me.Text = My.Application.Info.ProductName & " _ " & My.Resources.FormTitle.StrFull & "(" & My.Resources.FormTitle.StrTrial & ") "
        End Select

        ' The slashes are escaped only for "yyyy/MM/dd" so they print as literal slashes instead
        ' of the culture's date separator; any other stored pattern is passed to Format unchanged.
        ToolStripLblDate.Text = Format(Now, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
        ToolStripLblTime.Text = FormatDateTime(Now, DateFormat.LongTime)
        Timer1.Start()
        DataGridControl1.Dock = DockStyle.Fill
        DataGridControlAutoInvoiec1.Dock = DockStyle.Fill

        House_Detail1.Dock = DockStyle.Fill
        House_Detail1.TabIndex = 0
        House_Equipment1.Dock = DockStyle.Fill
        House_Photos1.Dock = DockStyle.Fill

        Ten_Detail1.Dock = DockStyle.Fill

        Calender1.Dock = DockStyle.Fill
        Calender_Day1.Dock = DockStyle.Fill
        Receivable1.Dock = DockStyle.Fill
        RentalSituation1.Dock = DockStyle.Fill
        Analyze1.Dock = DockStyle.Fill

        ' All panels are docked to fill and share one parent, so the one on top is the one the
        ' user sees.
        SplitContainer1.Panel2.Controls.Add(DataGridControl1)
        SplitContainer1.Panel2.Controls.Add(DataGridControlAutoInvoiec1)
        SplitContainer1.Panel2.Controls.Add(House_Detail1)
        SplitContainer1.Panel2.Controls.Add(House_Equipment1)
        SplitContainer1.Panel2.Controls.Add(House_Photos1)
        SplitContainer1.Panel2.Controls.Add(Ten_Detail1)
        SplitContainer1.Panel2.Controls.Add(Calender1)
        SplitContainer1.Panel2.Controls.Add(Calender_Day1)
        SplitContainer1.Panel2.Controls.Add(Receivable1)
        SplitContainer1.Panel2.Controls.Add(RentalSituation1)
        SplitContainer1.Panel2.Controls.Add(Analyze1)

        ' The arguments appear to be sort orders: houses by House_Order then House_Name, tenants
        ' by Ten_Order then Ten_Company.
        FillInTreeViewHouse("House_Order, House_Name")
        FillInTreeViewTenant("Ten_Order,Ten_Company")

        ' The main form is hidden while the modal login dialog is open, so the user sees only the
        ' login prompt until it closes.
        If Not TheDataSet.Tables("S").Rows(0).Item("AutoLogin") Then
            Me.Hide()
            LoginIn.ShowDialog()
        End If

        If CurrentAppVersion = "Full" Then
            HelpMenu_Activation.Visible = False
        End If

        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
            CalendarFormBigButton.Visible = False
            FindEventFormBigButton.Visible = False
            BookingFormBigButton.Visible = False
            RemineBigListButton.Visible = False
            ToolStripSeparator19.Visible = False
            ToolStripSeparator6.Visible = False
            ToolStripSeparator8.Visible = False
            ToolStripSeparator3.Visible = False
            AutoBigButton.Visible = False
            LogoutBigButton.Visible = False
            FileMenu_Yearly.Visible = False
            FileMenu_Logout.Visible = False
            EditMenu_SearchEvent.Visible = False
            AddMenu_Transfer.Visible = False
            AddMenu_Checkup.Visible = False
            ViewMenu_ReceivAble.Visible = False
            ViewMenu_AccounTransfer.Visible = False
            ViewMenu_Checkup.Visible = False
            ViewMenu_AutoInvoice.Visible = False
            ViewMenu_Calendar.Visible = False
            ViewMenu_Booking.Visible = False
            AnalyzeMenu.Visible = False
            ReportMenu_70.Visible = False
            ReportMenu_80.Visible = False
            ReportMenu_60.Visible = False
            SettingsMenu_SMTP.Visible = False
            SettingsMenu_Login.Visible = False
            SettingsMenu_ManagerAccount.Visible = False
            HelpMenu_Activation.Text = My.Resources.FormTitle.StrUpgrade
            ' In the Basic editions DefaultPage 1 opens houses, 2 opens tenants, and any other
            ' value opens statements. Nodes(0) assumes the tree has at least one node.
            Select Case TheDataSet.Tables("S").Rows(0).Item("DefaultPage")
                Case 1
                    TabControl1.SelectedTab = TabHouse
                    TreeView1.SelectedNode = TreeView1.Nodes(0)
                Case 2
                    TabControl1.SelectedTab = TabTenant
                    TreeView3.SelectedNode = TreeView3.Nodes(0)
                Case Else
                    ' Passing Nothing as the event args means the called handler must not read e.
                    StatementBigButton_Click(StatementBigButton, Nothing)
            End Select
        Else
            ' In the Full editions the numbering differs: 1 opens bookings, 2 opens houses and 3
            ' opens tenants. For example, a stored 2 opens houses here but tenants in Basic.
            Select Case TheDataSet.Tables("S").Rows(0).Item("DefaultPage")
                Case 1
                    BookingFormBigButton_Click(BookingFormBigButton, Nothing)
                Case 2
                    TabControl1.SelectedTab = TabHouse
                    TreeView1.SelectedNode = TreeView1.Nodes(0)
                Case 3
                    TabControl1.SelectedTab = TabTenant
                    TreeView3.SelectedNode = TreeView3.Nodes(0)
                Case 4
                    StatementBigButton_Click(StatementBigButton, Nothing)
                Case 5
                    RemineBigListButton_Click(RemineBigListButton, Nothing)
                Case 6
                    AutoBigButton_Click(AutoBigButton, Nothing)
                Case Else
                    ' A DefaultPage of 0 or anything above 6 falls through to the calendar.
                    CalendarFormBigButton_Click(CalendarFormBigButton, Nothing)
            End Select
        End If

    End Sub

End Class
