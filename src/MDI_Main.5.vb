' Drives the two tree views of the main window and the views they open. A node is found by its
' Name and Tag and then selected. Each selection first asks CheckSaveYn whether it may go ahead.
' GoToNode then brings the matching view to the front and loads it, and CheckForPopUp sets the
' move, remove and context-menu items for that node. ActiveFormName is the shared state that ties
' these steps together, because GoToNode sets it and CheckforReload later reloads whichever view
' it names; timers also keep the status-bar clock current and keep a trial string in the registry
' up to date.
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports Microsoft.Win32
Imports System.IO.File

Partial Public Class MDI_Main
    Inherits System.Windows.Forms.Form

#Region "Global Variable"

#End Region

    ''' <summary>
    ''' The node Name chooses which tree and branch is searched, and TheNodeTag chooses the node
    ''' within it. Children of a house are reached by fixed position under the house node: 0 is
    ''' tenants, 1 is closed tenants, 2 is equipment and 3 is photos. When nothing matches, TheNode
    ''' keeps its start value, the first root of TreeView1, so that root is selected instead.
    ''' Selection goes through SelectedNode, so the BeforeSelect and AfterSelect handlers run just
    ''' as they do for a click.
    ''' </summary>
    Public Sub FindingTreeNodeByString(ByVal TheNodeTag As String, ByVal TheNodeName As String)
        '----------------------查找TreeNode並點選-----------------------------
        'Purpose : Find TreeNode with Tag and select. 
        'Finding with : TheNodeTag 
        'Finding with : TheNodeName
        'Updated : 2015/09/21
        '---------------------------------------------------------------------

        Dim TheNode As TreeNode = TreeView1.Nodes.Item(0)
        ' These loop variables are typed Object, so their Tag comparisons and Nodes lookups are
        ' resolved late-bound at run time.
        Dim ThHNode As Object
        Dim ThCNode As Object
        Dim ThTNode As Object
        Dim ThCaNode As TreeNode
        Dim ThPNode As Object
        Dim ThLNode As Object
        Dim ThHLNode As Object
        Dim ThHCNode As Object
        Dim ThHTNode As Object
        Dim ThTCNode As Object


        'Finding Nodes by TreeNode
        Select Case TheNodeName

            Case "Houses"
                TheNode = TreeView1.Nodes.Item(0)

            Case "HouseName"


                ' The loop does not stop at a match, so if two houses carry the same Tag, the
                ' later one is selected.
                For Each ThHNode In TreeView1.Nodes.Item(0).Nodes
                    If ThHNode.Tag = TheNodeTag Then
                        TheNode = ThHNode

                    End If
                Next

            Case "HouseTenants"

                For Each ThCNode In TreeView1.Nodes.Item(0).Nodes

                    If ThCNode.Tag = TheNodeTag Then
                        ' Index 0 under the matching house node is that house's tenants branch.
                        TheNode = ThCNode.Nodes(0)
                    End If
                Next

            Case "HouseTenantName"

                For Each ThTNode In TreeView1.Nodes.Item(0).Nodes
                    ' Each house node's first child holds its tenants, so every house is searched
                    ' and a tenant shown under several houses resolves to the last one.
                    For Each ThCaNode In ThTNode.Nodes(0).Nodes 'list tenants
                        ' Matches a tenant tag equal to TheNodeTag or starting with it and ";",
                        ' and the last such node wins.
                        If ThCaNode.Tag.ToString = TheNodeTag OrElse ThCaNode.Tag.ToString.StartsWith(TheNodeTag & ";") Then
                            TheNode = ThCaNode
                        End If
                    Next
                Next

            Case "HouseTenantClose"

                For Each ThPNode In TreeView1.Nodes.Item(0).Nodes
                    If ThPNode.Tag = TheNodeTag Then
                        ' Index 1 under the house node is its closed tenants branch.
                        TheNode = ThPNode.Nodes(1)
                    End If

                Next

            Case "HouseEquipment"

                For Each ThLNode In TreeView1.Nodes.Item(0).Nodes
                    If ThLNode.Tag = TheNodeTag Then

                        ' Index 2 under the house node is its equipment branch.
                        TheNode = ThLNode.Nodes(2)
                    End If

                Next

            Case "HousePhotos"

                For Each ThHLNode In TreeView1.Nodes.Item(0).Nodes
                    If ThHLNode.Tag = TheNodeTag Then

                        ' Index 3 under the house node is its photos branch.
                        TheNode = ThHLNode.Nodes(3)
                    End If

                Next

            Case "HousesClose"

                ' Closed houses hang under the second root of TreeView1.
                TheNode = TreeView1.Nodes.Item(1)

            Case "HouseCloseName"

                For Each ThHCNode In TreeView1.Nodes.Item(1).Nodes
                    If ThHCNode.Tag = TheNodeTag Then
                        TheNode = ThHCNode
                    End If

                Next

            Case "Tenant"

                ' Tenant nodes live in TreeView3 rather than TreeView1; its first root holds
                ' current tenants and its second holds closed ones.
                TheNode = TreeView3.Nodes.Item(0)

            Case "TenantName"

                For Each ThHTNode In TreeView3.Nodes.Item(0).Nodes
                    ' Tenant tags start with the id followed by ";", so the tag must equal the id
                    ' or start with it and ";", and the last hit wins.
                    If ThHTNode.Tag.ToString = TheNodeTag OrElse ThHTNode.Tag.ToString.StartsWith(TheNodeTag & ";") Then
                        TheNode = ThHTNode
                    End If
                Next

            Case "TenantClose"

                TheNode = TreeView3.Nodes.Item(1)

            Case "TenantCloseName"

                ' Closed tenant tags are compared whole here, unlike the prefix match used for
                ' current tenants.
                For Each ThTCNode In TreeView3.Nodes.Item(1).Nodes
                    If ThTCNode.Tag = TheNodeTag Then
                        TheNode = ThTCNode
                    End If

                Next

        End Select

        ' Whichever tree TheNode belongs to is the tree whose selection changes.
        SelectedNode(TheNode)


    End Sub

    ''' <summary>
    ''' Setting SelectedNode on the node's own TreeView raises that tree's BeforeSelect, which may
    ''' cancel the change, and then AfterSelect.
    ''' </summary>
    Public Sub SelectedNode(ByVal TheNode As TreeNode)
        '----------------------Select TreeNode -----------------------------
        'Purpose : Select TreeNode
        'Updated : 2015/09/21
        '---------------------------------------------------------------------

        'Selecting the Tree node 
        TheNode.TreeView.SelectedNode = TheNode
    End Sub

    ''' <summary>
    ''' Enables the toolbar buttons ButMin, ButUp and ButDown, and the context menu items, according
    ''' to the node Name, so that a node at either end of its list cannot be moved past that end.
    ''' Each branch sets only some of the items, so any item a branch leaves alone keeps whatever
    ''' state the previous selection gave it. A Nothing node changes nothing.
    ''' </summary>
    Public Sub CheckForPopUp(ByVal TheNode As TreeNode)
        'Purpose : Disable or enable popup according to the tree node
        'Updated : 2015/09/23
        '------------------------------------------------------------------------------

        Dim Ten_Id As String()
        Dim TenRowView As DataView
        Dim TenRowViewFind As Integer

        If TheNode IsNot Nothing Then

            Select Case TheNode.Name

                Case "Houses"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextUpMenuItem.Enabled = False
                    ContextDownMenuItem.Enabled = False
                    ButAdd.ImageIndex = 7
                    ButMin.ImageIndex = 3


                Case "HouseName"

                    ' Menu captions are a resource string followed by the node text, so selecting
                    ' a house titled "A" gives "<String20> A".
                    ContextUpMenuItem.Text = My.Resources.FormTitle.String20 & " " & TheNode.Text
                    ContextDownMenuItem.Text = My.Resources.FormTitle.String21 & " " & TheNode.Text
                    ContextDeleteMenuItem.Text = My.Resources.FormTitle.String22 & " " & TheNode.Text
                    ButMin.Enabled = True

                    ' Select Case tests its cases in order at run time. With one house, index 0
                    ' matches Case 0 before the last-node case, which is also 0 at that point.
                    ' With three houses, index 2 matches Count - 1 = 2 and index 1 falls to Case
                    ' Else.
                    Select Case TheNode.Index
                        Case 0
                            'Frist node
                            If TreeView1.Nodes(0).Nodes.Count = 1 Then
                                'That only comtains one node
                                ButUp.Enabled = False
                                ButDown.Enabled = False
                                ContextUpMenuItem.Enabled = False
                                ContextDownMenuItem.Enabled = False
                            Else
                                'That has more than one nodes
                                ButUp.Enabled = False
                                ButDown.Enabled = True
                                ContextUpMenuItem.Enabled = False
                                ContextDownMenuItem.Enabled = True
                            End If


                        Case TreeView1.Nodes(0).Nodes.Count - 1
                            'Last node
                            ButUp.Enabled = True
                            ButDown.Enabled = False
                            ContextUpMenuItem.Enabled = True
                            ContextDownMenuItem.Enabled = False
                        Case Else
                            'Other nodes
                            ButUp.Enabled = True
                            ButDown.Enabled = True
                            ContextUpMenuItem.Enabled = True
                            ContextDownMenuItem.Enabled = True
                    End Select

                Case "HouseTenants"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False

                ' A tenant listed under a house cannot be moved or removed with the buttons, but
                ' deleting it from the context menu stays enabled.
                Case "HouseTenantName"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextDeleteMenuItem.Enabled = True

                Case "HouseTenantClose"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False

                Case "HouseEquipment"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False

                Case "HousePhotos"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False

                Case "HousesClose"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False
                    ButAdd.ImageIndex = 7
                    ButMin.ImageIndex = 3

                ' A closed house can be removed but not moved.
                Case "HouseCloseName"

                    ButMin.Enabled = True
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False

                Case "Tenant"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False

                    ButAdd.ImageIndex = 9
                    ButMin.ImageIndex = 5

                Case "TenantName"

                    ContextTenUpMenuItem.Text = My.Resources.FormTitle.String20 & " " & TheNode.Text
                    ContextTenDownMenuItem.Text = My.Resources.FormTitle.String21 & " " & TheNode.Text


                    '---find tenant company name---
                    TenRowView = New DataView(TheDataSet.Tables("T"))
                    ' DataView.Find searches on the sort key, so Sort must be set to Ten_Id before
                    ' Find is called. Find returns the row index, or -1 when no row matches.
                    TenRowView.Sort = "Ten_Id"

                    ' A tenant tag begins with the tenant id, followed by further parts after ";".
                    ' For example, a tag "12;x" gives Ten_Id(0) = "12".
                    Ten_Id = TheNode.Tag.ToString.Split(";"c)
                    TenRowViewFind = TenRowView.Find(Ten_Id(0))

                    ' When the tenant row is found, the delete caption shows its company name;
                    ' otherwise it falls back to the node text.
                    If TenRowViewFind > -1 Then
                        ContextTenDeleteMenuItem.Text = My.Resources.FormTitle.String22 & " " & TenRowView(TenRowViewFind)("Ten_Company").ToString
                    Else
                        ContextTenDeleteMenuItem.Text = My.Resources.FormTitle.String22 & " " & TheNode.Text
                    End If

                    ' The DataView is only needed to build the caption, so it is disposed straight
                    ' away.
                    TenRowView.Dispose()
                    '----end of find tenant company name---

                    ButMin.Enabled = True

                    ' This uses the same first, last and middle rule as for houses, but counts the
                    ' nodes under TreeView3's first root.
                    Select Case TheNode.Index
                        Case 0
                            'Frist node
                            If TreeView3.Nodes(0).Nodes.Count = 1 Then
                                'That only comtains one node
                                ButUp.Enabled = False
                                ButDown.Enabled = False
                                ContextTenUpMenuItem.Enabled = False
                                ContextTenDownMenuItem.Enabled = False
                            Else
                                'That has more than one nodes
                                ButUp.Enabled = False
                                ButDown.Enabled = True
                                ContextTenUpMenuItem.Enabled = False
                                ContextTenDownMenuItem.Enabled = True
                            End If

                        Case TreeView3.Nodes(0).Nodes.Count - 1
                            'Last node
                            ButUp.Enabled = True
                            ButDown.Enabled = False
                            ContextTenUpMenuItem.Enabled = True
                            ContextTenDownMenuItem.Enabled = False
                        Case Else
                            'Other nodes
                            ButUp.Enabled = True
                            ButDown.Enabled = True
                            ContextTenUpMenuItem.Enabled = True
                            ContextTenDownMenuItem.Enabled = True
                    End Select

                    ContextDeleteMenuItem.Enabled = True

                Case "TenantClose"

                    ButMin.Enabled = False
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False
                    ButAdd.ImageIndex = 9
                    ButMin.ImageIndex = 5

                Case "TenantCloseName"

                    ButMin.Enabled = True
                    ButUp.Enabled = False
                    ButDown.Enabled = False
                    ContextTenUpMenuItem.Enabled = False
                    ContextTenDownMenuItem.Enabled = False

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Each branch sets ActiveFormName first, because CheckforReload decides which view to load
    ''' from it; detail views receive their id from the node Tag before the reload. The list
    ''' branches all share DataGridControl1 and differ only in ActiveFormName and SearchId, and they
    ''' call LoadForm(True) here, whereas CheckforReload calls LoadForm(False).
    ''' </summary>
    Private Sub GoToNode(ByVal TheNode As TreeNode)
        'Purpose : Bring the view of the tree node to front
        'Updated : 2015/09/21
        '------------------------------------------------------------------------------

        Dim HouseTenIds As String()
        Dim TenIds As String()
        Dim TenCloseIds As String()

        If TheNode IsNot Nothing Then

            Select Case TheNode.Name

                Case "Houses"

                    'Checking active form name
                    ActiveFormName = "AvailableProperty"
                    DataGridControl1.BringToFront()
                    DataGridControl1.LoadForm(True)

                Case "HouseName"

                    'Checking active form name
                    ActiveFormName = "House_Detail"
                    House_Detail1.BringToFront()
                    ' UpdateId is set before CheckforReload so that FindingDataRow loads this
                    ' house.
                    House_Detail1.UpdateId = TheNode.Tag
                    CheckforReload()

                Case "HouseTenants"

                    'Checking active form name
                    ActiveFormName = "HouseTenants"
                    DataGridControl1.BringToFront()
                    ' The house Tag limits the list to the tenants of that house.
                    DataGridControl1.SearchId = TheNode.Tag
                    DataGridControl1.LoadForm(True)

                Case "HouseTenantName"

                    'Checking active form name
                    ActiveFormName = "Ten_Detail"
                    Ten_Detail1.BringToFront()
                    ' Only the id before the first ";" is passed on to the detail view.
                    HouseTenIds = TheNode.Tag.ToString.Split(";"c)
                    ' This is False here and True for the TenantName branch; the TenantCloseName
                    ' branch leaves the value as it was.
                    Ten_Detail1.FromTenantTreeview = False
                    Ten_Detail1.UpdateId = HouseTenIds(0)
                    Ten_Detail1.HouseId = ""
                    CheckforReload()

                Case "HouseTenantClose"

                    'Checking active form name
                    ActiveFormName = "HouseTenantClose"
                    DataGridControl1.BringToFront()
                    DataGridControl1.SearchId = TheNode.Tag
                    DataGridControl1.LoadForm(True)

                Case "HouseEquipment"

                    'Checking active form name
                    ActiveFormName = "House_Equipment"
                    House_Equipment1.BringToFront()
                    ' HouseId comes from the house node Tag.
                    House_Equipment1.ActRoomYn = False
                    House_Equipment1.HouseId = TheNode.Tag
                    CheckforReload()

                Case "HousePhotos"

                    'Checking active form name
                    ActiveFormName = "House_Photos"
                    House_Photos1.BringToFront()
                    House_Photos1.UpdateId = TheNode.Tag
                    ' House_Photos1 loads here and then again through CheckforReload.
                    House_Photos1.FindingDataRow()
                    CheckforReload()

                Case "HousesClose"

                    'Checking active form name
                    ActiveFormName = "HousesClose"
                    DataGridControl1.BringToFront()
                    DataGridControl1.LoadForm(True)

                Case "HouseCloseName"

                    'Checking active form name
                    ActiveFormName = "House_Detail"
                    House_Detail1.BringToFront()
                    House_Detail1.UpdateId = TheNode.Tag
                    CheckforReload()

                Case "Tenant"

                    'Checking active form name
                    ActiveFormName = "AvailableTenant"
                    DataGridControl1.BringToFront()
                    DataGridControl1.LoadForm(True)

                Case "TenantName"

                    'Checking active form name
                    ActiveFormName = "Ten_Detail"
                    Ten_Detail1.BringToFront()
                    TenIds = TheNode.Tag.ToString.Split(";"c)
                    Ten_Detail1.FromTenantTreeview = True
                    Ten_Detail1.UpdateId = TenIds(0)
                    Ten_Detail1.HouseId = ""
                    CheckforReload()

                Case "TenantClose"

                    'Checking active form name
                    ActiveFormName = "TenantClose"
                    DataGridControl1.BringToFront()
                    DataGridControl1.LoadForm(True)

                Case "TenantCloseName"

                    'Checking active form name
                    ActiveFormName = "Ten_Detail"
                    Ten_Detail1.BringToFront()
                    TenCloseIds = TheNode.Tag.ToString.Split(";"c)
                    ' Closed tenant tags are split the same way, and only the leading id is used.
                    Ten_Detail1.UpdateId = TenCloseIds(0)
                    Ten_Detail1.HouseId = ""
                    CheckforReload()
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Unsaved edits of the shown detail are offered for saving before the selection moves.
    ''' </summary>
    Private Sub TreeView1_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeSelect, TreeView3.BeforeSelect
        ' When CheckSaveYn returns False the change is cancelled, so the old node stays selected
        ' and AfterSelect does not run.
        e.Cancel = Not CheckSaveYn()
    End Sub

    ''' <summary>
    ''' The view is shown first by GoToNode, and the buttons and menus are then set for the same
    ''' node by CheckForPopUp.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect, TreeView3.AfterSelect
        ' The Add and Remove buttons work on the tree of the selected node, in the modes that
        ' CheckForPopUp gives them at its roots: 7 and 3 for properties, 9 and 5 for tenants.
        If e.Node IsNot Nothing Then
            ' In a single-line If, the colon-joined statements before Else all belong to Then, so
            ' each tree sets both image indexes.
            If sender Is TreeView1 Then ButAdd.ImageIndex = 7 : ButMin.ImageIndex = 3 Else ButAdd.ImageIndex = 9 : ButMin.ImageIndex = 5
        End If
        GoToNode(e.Node)
        CheckForPopUp(e.Node)
    End Sub

    ''' <summary>
    ''' A right click selects the node under the mouse first, so that its context menu, whose items
    ''' act on the selected node, belongs to that node.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown, TreeView3.MouseDown
        ' The sender is typed Object, so GetNodeAt and SelectedNode are resolved late-bound on
        ' whichever tree raised the event.
        If e.Button = MouseButtons.Right AndAlso sender.GetNodeAt(e.X, e.Y) IsNot Nothing Then
            sender.SelectedNode = sender.GetNodeAt(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' As the View menu's list items do: both selections are cleared so that selecting the root of
    ''' the shown tab's tree is a real change and brings its list to the front.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Both trees are cleared, so the root set below always counts as a new selection. That
        ' selection still passes through BeforeSelect and can be cancelled.
        TreeView1.SelectedNode = Nothing
        TreeView3.SelectedNode = Nothing
        If TabControl1.SelectedTab Is TabHouse Then
            TreeView1.SelectedNode = TreeView1.Nodes(0)
        Else
            TreeView3.SelectedNode = TreeView3.Nodes(0)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the view that ActiveFormName names, after a save or a delete changed its data. The
    ''' lists of DataGridControl1 keep the filters the user chose.
    ''' </summary>
    Public Sub CheckforReload()
        ' Any name not listed here, such as one of the house or tenant list names not matched
        ' below, falls through and nothing is reloaded.
        Select Case ActiveFormName
            Case "House_Detail"
                House_Detail1.FindingDataRow()
            Case "Ten_Detail"
                Ten_Detail1.FindingDataRow()
            Case "House_Equipment"
                House_Equipment1.FillInListbox("")
            Case "House_Photos"
                House_Photos1.FindingDataRow()
            Case "Calendar"
                Calender1.CalendarDrawing()
            Case "Calendar_Day"
                Calender_Day1.FindingDetail()
            Case "RentalSituation"
                RentalSituation1.FillinDataGrid()
            Case "Receivable"
                Receivable1.FillinListbox()
            Case "AutoInvoice"
                DataGridControlAutoInvoiec1.LoadForm()
            Case "AvailableProperty", "HousesClose", "AvailableTenant", "TenantClose", "HouseTenants", _
              "HouseTenantClose", "ReceiveExpence", "PaymentList", "AccountTransfer", "PropertyInspecion"
                ' All of these list views share DataGridControl1, which is reloaded with False.
                DataGridControl1.LoadForm(False)
        End Select
    End Sub

    ''' <summary>
    ''' Mono enables the windows that a dialog's ShowDialog disabled again only when the dialog is
    ''' closed, while most dialogs end with Me.Dispose(). So each open window is watched, and when a
    ''' dialog is disposed the windows it disabled, which Mono keeps in the dialog, are enabled as
    ''' closing it would.
    ''' </summary>
    Private Sub WatchDialogs(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each TheForm As Form In Application.OpenForms
            ' The handler is removed before it is added, so calling this repeatedly leaves at most
            ' one DialogDisposed per form; removing a handler that was never attached does
            ' nothing.
            RemoveHandler TheForm.Disposed, AddressOf DialogDisposed
            AddHandler TheForm.Disposed, AddressOf DialogDisposed
        Next
    End Sub

    Private Sub DialogDisposed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The private field is looked up by name on Form. Where a runtime has no such field,
        ' GetField returns Nothing and no window is changed.
        Dim DisabledBy As Reflection.FieldInfo = GetType(Form).GetField("disabled_by_showdialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If DisabledBy IsNot Nothing Then
            ' Each window recorded in the disposed dialog's field is enabled again.
            For Each TheForm As Form In DisabledBy.GetValue(sender)
                TheForm.Enabled = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keeps the date and clock of the status bar current, as Load first fills them.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' A "/" in a .NET date format stands for the culture's date separator, so the stored
        ' "yyyy/MM/dd" is escaped to keep literal slashes. Any other stored format is used as it
        ' stands.
        ToolStripLblDate.Text = Format(Now, IIf(TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString))
        ' The time uses the system long-time pattern.
        ToolStripLblTime.Text = FormatDateTime(Now, DateFormat.LongTime)
    End Sub

    ''' <summary>
    ''' Each tick rewrites the trial string in the registry and counts one more unit in TrialDay.
    ''' Once TrialDay passes 30, the activation dialog is shown, a backup is made and the program
    ''' ends.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        'Append to Registration

        'Purpose : Timer 'Tells the form what to do Second by second
        'Updated : 2014/02/12 14:03
        '------------------------------------------------------------------------------

        Dim OneDayOct As Integer
        Dim TwoMonRan As Integer
        Dim DaOneDayRan As Integer
        ' The current string is split at "x", "(" and ")". Only its first three parts are kept,
        ' and the rest is rebuilt below; this needs at least three parts to be present.
        Dim ThTrialArray() As String = TrialCheckingString.Split(New Char() {"x"c, "("c, ")"c})
        Dim DaNow As DateTime = Now

        ' The year minus 2010 is written in octal and read back as a decimal integer. For example,
        ' 2025 gives 15, whose octal form is "17", so the result is 17.
        OneDayOct = CInt(Oct(DaNow.Year - 2010))

        ' Random values from 1 to 10000 are drawn until one leaves the current month as its
        ' remainder mod 13. In March, 16 would be accepted, since 16 mod 13 = 3.
        Do
            Randomize()
            TwoMonRan = CInt(Int((10000 * Rnd()) + 1))
        Loop While CInt(TwoMonRan Mod 13) <> Now.Month

        ' In the same way, a value is drawn until its remainder mod 32 equals the day of the
        ' month.
        Do
            Randomize()
            DaOneDayRan = CInt(Int((10000 * Rnd()) + 1))
        Loop While CInt(DaOneDayRan Mod 32) <> Now.Day


        ' The rebuilt string is made of the three kept parts, then the day value, "x", the year
        ' value, and the month value in parentheses.
        TrialCheckingString = ThTrialArray(0) & "x" & ThTrialArray(1) & "(" & ThTrialArray(2) & ")" & CInt(DaOneDayRan) & "x" & CInt(OneDayOct) & "(" & CInt(TwoMonRan) & ")"

        Dim ThShell As Object = CreateObject("WScript.Shell")
        ' RegWrite on the WScript.Shell COM object writes the string as a value under the current
        ' user's registry hive.
        ThShell.RegWrite("HKEY_CURRENT_USER\Software\Slash\WindowTU", TrialCheckingString)

        ' TrialDay is counted per tick, so how fast it grows depends on the interval of Timer2.
        TrialDay += 1

        If TrialDay > 30 Then
            ActivateApplication.LblMessage.Text = My.Resources.MsgBoxGeneral.String102  'Trial Period Ended...
            ActivateApplication.TxtReference.Text = ""
            ActivateApplication.TxtActivationCode.Text = ""
            ActivateApplication.ShowDialog()
            ' After the dialog closes, the backup runs before End stops the whole program.
            AutoBackup()
            End
        End If


    End Sub

    ''' <summary>
    ''' Fonts shrink only when the screen DPI is above 96.
    ''' </summary>
    Private Sub MDI_Main_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        '----------------------change font size -----------------------------
        'Purpose : change font size when high resolution
        'Updated : 2015/09/24
        '---------------------------------------------------------------------


        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            ' The new size of 6.5 is below 7, so later paints fail the test and the fonts are
            ' replaced only once.
            Me.Font = New Font(Me.Font.Name, 6.5F)
            Me.ToolStrip.Font = Me.Font
            Me.MenuStrip.Font = Me.Font
        End If

    End Sub

End Class
