' Builds and maintains the two navigation trees of the main form from the in-memory tables in
' TheDataSet: houses ("H"), tenants ("T"), rooms ("R") and the tenant links ("HR"). In each tree,
' open records go under root node 0 and closed ones under root node 1. The shared toolbar buttons
' pick house or tenant behaviour from ButAdd's or ButMin's ImageIndex. Reordering writes new order
' numbers through strConn, then moves the node in place rather than rebuilding the tree. The
' calendar, search and booking handlers bring a panel to the front and set ActiveFormName.
#Region " Import Namespace "

Imports TalroNex.ModuleFunction
Imports TalroNex.MoudleDim
Imports Microsoft.Office.Interop

#End Region

Partial Public Class MDI_Main
	Inherits System.Windows.Forms.Form

#Region " House Detail TreeView "

	''' <summary>
	''' Rebuilds TreeView1 in the given sort order. Each open house gets four children at fixed
	''' indices: 0 tenants, 1 closed-tenant history, 2 equipment and 3 photos. Other code reaches
	''' these groups by index, so the order in which they are added must stay the same.
	''' </summary>
	Public Sub FillInTreeViewHouse(ByVal SortString As String)

		' Only the children are cleared, so the two root nodes (0 open, 1 closed) survive every
		' rebuild.
		TreeView1.Nodes(0).Nodes.Clear()
		TreeView1.Nodes(1).Nodes.Clear()
		' The RowFilter is reset and SortString names the sort column, for example "House_Name"
		' from the alphabetical sort menu.
		Dim tbHouse As New DataView(TheDataSet.Tables("H"))
		With tbHouse
			.RowFilter = ""
			.Sort = SortString
			'-- House
			If .Count > 0 Then
				Dim tbTenants As New DataView(TheDataSet.Tables("T"))
				Dim tempNum As Integer = -1
				Dim tbTenantForHouse As New DataView(TheDataSet.Tables("HR"))
				Dim tbRoom As New DataView(TheDataSet.Tables("R"))
				Dim tempString As String = ""

				Dim tempNode As New TreeNode
				For i As Integer = 0 To .Count - 1
					'--close rental or not
					If CBool(.Item(i)("House_CloseYn")) Then
						TreeView1.Nodes(1).Nodes.Add(.Item(i)("House_Name").ToString)
						tempNode = TreeView1.Nodes(1).Nodes(TreeView1.Nodes(1).Nodes.Count - 1)
						tempNode.Name = "HouseCloseName"
						tempNode.Tag = .Item(i)("House_Id").ToString
						tempNode.ForeColor = System.Drawing.Color.Silver

					Else
						'--House Name
						TreeView1.Nodes(0).Nodes.Add(.Item(i)("House_Name").ToString)
						' The node just added is the last child, so Count - 1 selects it.
						tempNode = TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1)
						tempNode.Name = "HouseName"
						tempNode.ImageIndex = 1
						tempNode.SelectedImageIndex = 1
						tempNode.Tag = .Item(i)("House_Id").ToString
						' House_Colour holds a packed ARGB integer, which FromArgb turns back into
						' a colour.
						tempNode.ForeColor = Drawing.Color.FromArgb(CInt(.Item(i)("House_Colour")))
						tempNode.ContextMenuStrip = ContextBig
						'--Tenant
						TreeView1.Nodes(0). _
						  Nodes(TreeView1.Nodes(0).Nodes.Count - 1).Nodes.Add(My.Resources.FormTitle.String70)
						' Child 0 of the house node is the tenants group. Its Tag repeats the
						' House_Id so handlers can find the house from any group node.
						tempNode = TreeView1.Nodes(0). _
						  Nodes(TreeView1.Nodes(0).Nodes.Count - 1).Nodes(0)
						tempNode.Name = "HouseTenants"
						tempNode.Tag = .Item(i)("House_Id").ToString
						tempNode.ForeColor = Drawing.Color.FromArgb(CInt(.Item(i)("House_Colour")))
						' Sorting on Ten_Id is required for Find below. Because closed tenants are
						' filtered out, a link to a closed tenant makes Find return -1, and that
						' link is skipped.
						tbTenants.RowFilter = "Ten_CloseYN=False"
						tbTenants.Sort = "Ten_Id"
						' These are the links whose House_Id equals the house's own id, that is,
						' tenants of the whole house that are still open.
						tbTenantForHouse.RowFilter = _
						  "House_Id='" & .Item(i)("House_Id").ToString & "' and HR_CloseYN=False"
						tbTenantForHouse.Sort = "Ten_Id"

						If tbTenantForHouse.Count > 0 Then
							For j As Integer = 0 To tbTenantForHouse.Count - 1
								' Find searches the Ten_Id sort key and returns the row index, or
								' -1 when there is no match.
								tempNum = tbTenants.Find(tbTenantForHouse.Item(j)("Ten_Id").ToString)
								If tempNum > -1 Then
									' Each one is inserted at position 0, so whole-house tenants
									' end up in reverse Ten_Id order ahead of all room tenants.
									' The text is "Company [ House ]".
									Dim TenNode As New TreeNode
									'--Show Tenant
									TenNode.Name = "HouseTenantName"
									TenNode.Text = tbTenants.Item(tempNum)("Ten_Company").ToString & _
									  " [ " & .Item(i)("House_Name").ToString & " ]"
									TenNode.ImageIndex = 2
									TenNode.SelectedImageIndex = 2
									TenNode.Tag = tbTenants.Item(tempNum)("Ten_Id").ToString
									TenNode.ForeColor = _
									  Drawing.Color.FromArgb(CInt(tbTenants.Item(tempNum)("Ten_Colour")))
									'--Add Tenant Name to TreeView
									TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1). _
									  Nodes(0).Nodes.Insert(0, TenNode)

								End If

							Next
						End If
						'--Room
						tbRoom.RowFilter = "House_Id='" & .Item(i)("House_Id").ToString & "'"
						' Rooms are listed in Room_Order. The HR view is then reused for each room
						' by matching its House_Id column against the Room_Id.
						tbRoom.Sort = "Room_Order"

						If tbRoom.Count > 0 Then
							For k As Integer = 0 To tbRoom.Count - 1
								'----Show Tenant
								tbTenantForHouse.RowFilter = _
								  "House_Id='" & tbRoom.Item(k)("Room_Id").ToString & "' and HR_CloseYN=False"
								tbTenantForHouse.Sort = "Ten_Id"
								If tbTenantForHouse.Count > 0 Then
									For j As Integer = 0 To tbTenantForHouse.Count - 1
										tempNum = tbTenants.Find(tbTenantForHouse.Item(j)("Ten_Id").ToString)
										If tempNum > -1 Then
											' Room tenants are appended after the whole-house
											' tenants. Their text also names the room, as "Company
											' [ House - Room ]".
											TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1). _
											  Nodes(0).Nodes.Add((tbTenants.Item(tempNum)("Ten_Company").ToString & " [ " & _
											   .Item(i)("House_Name").ToString & " - " & _
											   tbRoom.Item(k)("Room_Name").ToString & " ]"))
											' This fetches the node just appended, which is the
											' last child of tenants group 0 under the latest
											' house.
											tempNode = TreeView1.Nodes(0). _
											  Nodes(TreeView1.Nodes(0).Nodes.Count - 1).Nodes(0). _
											  Nodes(TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1). _
											  Nodes(0).Nodes.Count - 1)
											tempNode.Name = "HouseTenantName"
											tempNode.ImageIndex = 2
											tempNode.SelectedImageIndex = 2
											tempNode.Tag = tbTenants.Item(tempNum)("Ten_Id").ToString
											tempNode.ForeColor = _
											  Drawing.Color.FromArgb(CInt(tbTenants.Item(tempNum)("Ten_Colour")))

										End If
									Next
								End If
							Next
						End If
						'--Tenant Close History
						TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1).Nodes. _
						  Add(My.Resources.FormTitle.String19)
						' Child 1 is the closed-tenant history group. It carries the house id in
						' its Tag, like the other groups.
						tempNode = TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0). _
						 Nodes.Count - 1).Nodes(1)
						tempNode.Name = "HouseTenantClose"
						tempNode.Tag = tbHouse.Item(i)("House_Id").ToString
						tempNode.ForeColor = Drawing.Color.FromArgb(CInt(.Item(i)("House_Colour")))
						'--Equipment
						TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1).Nodes. _
						  Add(My.Resources.FormTitle.String2)
						' Child 2 is the equipment group.
						tempNode = TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0). _
						  Nodes.Count - 1).Nodes(2)
						tempNode.Name = "HouseEquipment"
						tempNode.Tag = tbHouse.Item(i)("House_Id").ToString
						tempNode.ForeColor = Drawing.Color.FromArgb(CInt(.Item(i)("House_Colour")))
						'--Photo
						TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0).Nodes.Count - 1).Nodes. _
						  Add(My.Resources.FormTitle.String3)
						' Child 3 is the photo group.
						tempNode = TreeView1.Nodes(0).Nodes(TreeView1.Nodes(0). _
						  Nodes.Count - 1).Nodes(3)
						tempNode.Name = "HousePhotos"
						tempNode.Tag = tbHouse.Item(i)("House_Id").ToString
						tempNode.ForeColor = Drawing.Color.FromArgb(CInt(.Item(i)("House_Colour")))
					End If
				Next

				' These views are created only when the house view has rows, so they are disposed
				' inside that branch.
				tbTenants.Dispose()
				tbRoom.Dispose()
				tbTenantForHouse.Dispose()
			End If
		End With
		tbHouse.Dispose()

		'--Expend TreeView
		TreeView1.Nodes(0).ExpandAll()
		' After a rebuild the selection always lands on the open-houses root, not on the
		' previously selected item.
		TreeView1.SelectedNode = TreeView1.Nodes(0)
	End Sub

#End Region

#Region " Tenant Detail TreeView "

	''' <summary>
	''' Rebuilds TreeView3 with one node per tenant, sorted by SortString. Closed tenants go under
	''' root 1. Open tenants go under root 0, with their open rentals listed in brackets.
	''' </summary>
	Public Sub FillInTreeViewTenant(ByVal SortString As String)

		TreeView3.Nodes(0).Nodes.Clear()
		TreeView3.Nodes(1).Nodes.Clear()
		Dim tbTenant As New DataView(TheDataSet.Tables("T"))
		With tbTenant
			.Sort = SortString
			If .Count > 0 Then
				Dim tempNode As New TreeNode
				Dim tempString As String = ""
				Dim tbRoom As New DataView(TheDataSet.Tables("R"))
				tbRoom.Sort = "Room_Id"

				Dim tempNum, RoomNum As Integer
				tempNum = -1
				RoomNum = -1
				Dim tbTenantforRoom As New DataView(TheDataSet.Tables("HR"))
				tbTenantforRoom.Sort = "HR_Id"
				For i As Integer = 0 To .Count - 1
					'--close Tenant or not
					If CBool(.Item(i)("Ten_CloseYN")) Then
						'--Show Tenant
						TreeView3.Nodes(1).Nodes.Add(.Item(i)("Ten_Company").ToString)
						tempNode = TreeView3.Nodes(1).Nodes(TreeView3.Nodes(1).Nodes.Count - 1)
						tempNode.Name = "TenantCloseName"
						tempNode.ImageIndex = 6
						tempNode.SelectedImageIndex = 6
						tempNode.Tag = .Item(i)("Ten_Id").ToString
						tempNode.ForeColor = Drawing.Color.Silver
					Else
						' These are the tenant's open links, sorted by HR_Order, so the locations
						' are listed in that order.
						tbTenantforRoom.RowFilter = _
						 "Ten_Id='" & .Item(i)("Ten_Id").ToString & "' and HR_CloseYN=False"
						tbTenantforRoom.Sort = "HR_Order"
						If tbTenantforRoom.Count > 0 Then
							' The names are joined with "/ ". For example, two links resolving to
							' A and B give "X [ A/ B ] " for company X.
							tempString = ""
							For k As Integer = 0 To tbTenantforRoom.Count - 1
								If tempString = "" Then
									tempString = FindingRentalHouseRoomName(tbTenantforRoom.Item(k)("House_Id").ToString)
								Else
									tempString = tempString & "/ " & _
									  FindingRentalHouseRoomName(tbTenantforRoom.Item(k)("House_Id").ToString)
								End If
							Next
							' Each name comes from FindingRentalHouseRoomName, which is given the
							' link's House_Id. That value can hold either a house id or a room id.
							TreeView3.Nodes(0).Nodes.Add( _
							   .Item(i)("Ten_Company").ToString & " [ " & tempString & " ] ")
							tempNode = TreeView3.Nodes(0).Nodes.Item(TreeView3.Nodes(0).Nodes.Count - 1)
							tempNode.Name = "TenantName"
							tempNode.ImageIndex = 2
							tempNode.SelectedImageIndex = 2
							tempNode.Tag = .Item(i)("Ten_Id").ToString
							' Ten_Colour is turned into a string and then into an integer before
							' FromArgb.
							tempNode.ForeColor = Drawing.Color.FromArgb(CInt(.Item(i)("Ten_Colour").ToString))
							tempNode.ContextMenuStrip = ContextBigTenant
						Else
							' A tenant with no open links shows only the company name. It keeps
							' the same node name, image and context menu as a tenant with links.
							TreeView3.Nodes(0).Nodes.Add(.Item(i)("Ten_Company").ToString)
							tempNode = TreeView3.Nodes(0).Nodes.Item(TreeView3.Nodes(0).Nodes.Count - 1)
							tempNode.Name = "TenantName"
							tempNode.ImageIndex = 2
							tempNode.SelectedImageIndex = 2
							tempNode.Tag = .Item(i)("Ten_Id").ToString
							tempNode.ForeColor = Drawing.Color.FromArgb(CInt(.Item(i)("Ten_Colour").ToString))
							tempNode.ContextMenuStrip = ContextBigTenant
						End If
					End If
				Next
				tbRoom.Dispose()
			End If
		End With
		tbTenant.Dispose()

		'--Expend TreeView
		TreeView3.Nodes(0).ExpandAll()
		TreeView3.SelectedNode = TreeView3.Nodes(0)
	End Sub

#End Region

#Region "Sort Menu"

	''' <summary>
	''' Re-sorts the house tree by name and then refreshes the rental grid.
	''' </summary>
	Private Sub ContextSortMenuItem_Alph_Click( _
	  ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextSortMenuItem_Alph.Click

		' The selected node's Name and Tag are captured first, because the rebuild clears every
		' child node. They are then passed to FindingTreeNodeByString.
		Dim CurrentID As String = TreeView1.SelectedNode.Name
		Dim ThisTag As String = TreeView1.SelectedNode.Tag
		FillInTreeViewHouse("House_Name")
		FindingTreeNodeByString(ThisTag, CurrentID)
		RentalSituation1.FillinDataGrid()
	End Sub

	''' <summary>
	''' Re-sorts the tenant tree by company name in the same way. The rental grid is not refreshed
	''' here.
	''' </summary>
	Private Sub ContextTenUpMenuItem_Alph_Click( _
	  ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextTenUpMenuItem_Alph.Click

		Dim CurrentID As String = TreeView3.SelectedNode.Name
		Dim ThisTag As String = TreeView3.SelectedNode.Tag
		FillInTreeViewTenant("Ten_Company")
		FindingTreeNodeByString(ThisTag, CurrentID)
	End Sub

#End Region

	''' <summary>
	''' Prompts once for unsaved detail. A SaveBut.Tag of False marks unsaved changes. The house
	''' panel is checked before the tenant panel, and at most one prompt appears per call. Every
	''' path returns True.
	''' </summary>
	Private Function CheckSaveYn() As Boolean

		'-- Check Save House Detail or not
		If Not House_Detail1.SaveBut.Tag Then
			Select Case MsgBox(My.Resources.MsgBoxGeneral.String46, _
			  MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "ALVERO RentalGuy Message")
				Case MsgBoxResult.Yes
					' Answering Yes saves through the panel's own save routine, passing False.
					House_Detail1.SaveHouseDetail(False)
				Case Else
					' Answering No sets the flag to True, so the same unsaved changes are not
					' asked about again.
					House_Detail1.SaveBut.Tag = True
			End Select
			Return True
		End If
		'-- Check Save Tenant Detail or not
		If Not Ten_Detail1.SaveBut.Tag Then
			Select Case MsgBox(My.Resources.MsgBoxGeneral.String46, _
			  MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "ALVERO RentalGuy Message")
				Case MsgBoxResult.Yes
					Ten_Detail1.SaveTenantDetail(False)
				Case Else
					Ten_Detail1.SaveBut.Tag = True
			End Select
			Return True
		End If
		Return True

	End Function

	''' <summary>
	''' ButAdd's ImageIndex acts as the mode flag: 9 means the tenant view and 7 means the house
	''' view. After the modal dialog closes, the current selection is passed to CheckForPopUp.
	''' </summary>
	Private Sub ButAdd_Click( _
	  ByVal sender As Object, ByVal e As System.EventArgs) Handles ButAdd.Click

		Select Case ButAdd.ImageIndex
			Case 9
				' IdinMe and FromMessageView are reset before FindingDataRow, so the dialog opens
				' for a new tenant rather than with earlier values.
				BeforeAddTenant.IdinMe = "" : BeforeAddTenant.FromMessageView = False : BeforeAddTenant.FindingDataRow()
				BeforeAddTenant.ShowDialog()
				CheckForPopUp(TreeView3.SelectedNode)
			Case 7
				BeforeAddProperty.FindingDataRow() : BeforeAddProperty.ShowDialog()
				CheckForPopUp(TreeView1.SelectedNode)
		End Select
	End Sub

	''' <summary>
	''' The delete button and both delete context menu items share this handler. The mode comes from
	''' ButMin's ImageIndex: 5 is tenant and 3 is house.
	''' </summary>
	Private Sub ButMin_Click( _
	  ByVal sender As Object, ByVal e As System.EventArgs) Handles ButMin.Click, _
	  ContextDeleteMenuItem.Click, ContextTenDeleteMenuItem.Click

		Select Case ButMin.ImageIndex
			Case 5
				DeleteTenant()
			Case 3
				DeleteHouse()
		End Select
	End Sub

	''' <summary>
	''' The selected house id is passed as a one-element array.
	''' </summary>
	Private Sub DeleteHouse()

		Dim ThisString() As String : ReDim ThisString(0)
		ThisString(0) = TreeView1.SelectedNode.Tag : CheckforDeleteHouse(ThisString)
	End Sub

	Private Sub DeleteTenant()

		Dim DeleteString As String = Me.TreeView3.SelectedNode.Tag.ToString
		' The Tag is split on ';' and only the first piece is used as the tenant id. A Tag without
		' ';' is used whole.
		Dim ThisChar() As Char = {";"c} : Dim ThisText() As String = DeleteString.Split(ThisChar)
		Dim ThisString() As String : ReDim ThisString(0)
		ThisString(0) = ThisText(0) : CheckforDeleteTenant(ThisString)
	End Sub

	''' <summary>
	''' The mode is read from ButAdd's ImageIndex, not ButUp's, so up and add always act on the same
	''' tree.
	''' </summary>
	Private Sub ButUp_Click( _
	  ByVal sender As Object, ByVal e As System.EventArgs) Handles ButUp.Click, _
	  ContextUpMenuItem.Click, ContextTenUpMenuItem.Click

		Select Case ButAdd.ImageIndex
			Case 9
				UpTenant() : CheckForPopUp(TreeView3.SelectedNode)
			Case 7
				UpHosue() : CheckForPopUp(TreeView1.SelectedNode)
		End Select
	End Sub

	''' <summary>
	''' Swaps the selected house with the one above it and renumbers House_Order for every open
	''' house. The array is filled from the bottom up. For example, with tags [A,B,C] and C
	''' selected, i=2 matches and stores B, then i=1 stores C, giving [A,C,B].
	''' </summary>
	Private Sub UpHosue()

		Dim Tempbln As Boolean = False
		Dim ThisArray(TreeView1.Nodes(0).Nodes.Count - 1) As String

		For i As Integer = TreeView1.Nodes(0).Nodes.Count - 1 To 0 Step -1
			If Tempbln Then
				ThisArray(i) = TreeView1.SelectedNode.Tag : Tempbln = False
			Else
				' The i > 0 guard leaves the first house where it is, because there is nothing
				' above it.
				If i > 0 AndAlso TreeView1.Nodes(0).Nodes(i).Tag = TreeView1.SelectedNode.Tag Then
					Tempbln = True : ThisArray(i) = TreeView1.Nodes(0).Nodes(i - 1).Tag
				Else
					ThisArray(i) = TreeView1.Nodes(0).Nodes(i).Tag
				End If
			End If
		Next

		' OleDb binds parameters by position, so the two parameters must be added in the order
		' they appear in the SQL.
		Dim cmdUp As New OleDb.OleDbCommand( _
		  "update H Set House_Order=@Order where House_Id=@TheId", strConn)
		cmdUp.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))
		cmdUp.Parameters.Add(New OleDb.OleDbParameter("@TheId", OleDb.OleDbType.Char))

		Try
			strConn.Open()
			' Each id is written with its array index, so the open houses are renumbered 0 to n-1.
			' Closed houses are not in root 0 and keep their old House_Order.
			For i As Integer = 0 To ThisArray.Length - 1
				cmdUp.Parameters.Item("@Order").Value = i
				cmdUp.Parameters.Item("@TheId").Value = ThisArray(i)
				cmdUp.ExecuteNonQuery()
			Next
			GetHouse()
			Dim EndNode As TreeNode = TreeView1.SelectedNode
			Dim PrevNode As TreeNode = EndNode.PrevNode
			If Not PrevNode Is Nothing Then
				' The node is moved in place: a clone of the selected node and its subtree is
				' inserted at the previous sibling's index, and the original is removed. This
				' keeps the tree's expanded state without a full rebuild.
				Dim pNode As TreeNode = DirectCast(EndNode.Clone(), TreeNode)
				If Not EndNode.Parent Is Nothing Then
					EndNode.Parent.Nodes.Insert(PrevNode.Index, pNode)
					EndNode.Remove()
					TreeView1.SelectedNode = pNode
					pNode.ExpandAll() : CheckForPopUp(pNode)
				End If
			End If
		Catch ex As Exception
			MsgBox(My.Resources.MsgBoxGeneral.String31 & "MM_UH" & vbCrLf & ex.Message, _
			  MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
		Finally
			' Runs on success or failure, so the shared connection is closed before the next
			' command opens it.
			strConn.Close() : cmdUp.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Does the same as UpHosue for the tenant tree, writing Ten_Order in table T and reloading
	''' through GetTenant.
	''' </summary>
	Private Sub UpTenant()

		Dim Tempbln As Boolean = False
		Dim ThisArray(TreeView3.Nodes(0).Nodes.Count - 1) As String

		For i As Integer = TreeView3.Nodes(0).Nodes.Count - 1 To 0 Step -1
			If Tempbln Then
				ThisArray(i) = TreeView3.SelectedNode.Tag : Tempbln = False
			Else
				If i > 0 AndAlso TreeView3.Nodes(0).Nodes(i).Tag = TreeView3.SelectedNode.Tag Then
					Tempbln = True : ThisArray(i) = TreeView3.Nodes(0).Nodes(i - 1).Tag
				Else
					ThisArray(i) = TreeView3.Nodes(0).Nodes(i).Tag
				End If
			End If
		Next

		Dim cmdUp As New OleDb.OleDbCommand( _
		  "update T Set Ten_Order=@Order where Ten_Id=@TheId", strConn)
		cmdUp.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))
		cmdUp.Parameters.Add(New OleDb.OleDbParameter("@TheId", OleDb.OleDbType.Char))

		Try
			strConn.Open()
			For i As Integer = 0 To ThisArray.Length - 1
				cmdUp.Parameters.Item("@Order").Value = i
				cmdUp.Parameters.Item("@TheId").Value = ThisArray(i)
				cmdUp.ExecuteNonQuery()
			Next
			GetTenant()
			Dim EndNode As TreeNode = TreeView3.SelectedNode
			Dim PrevNode As TreeNode = EndNode.PrevNode
			If Not PrevNode Is Nothing Then
				Dim pNode As TreeNode = DirectCast(EndNode.Clone(), TreeNode)
				If Not EndNode.Parent Is Nothing Then
					EndNode.Parent.Nodes.Insert(PrevNode.Index, pNode)
					EndNode.Remove()
					TreeView3.SelectedNode = pNode
					pNode.ExpandAll() : CheckForPopUp(pNode)
				End If
			End If
		Catch ex As Exception
			MsgBox(My.Resources.MsgBoxGeneral.String31 & "MM_UT" & vbCrLf & ex.Message, _
			  MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
		Finally
			strConn.Close() : cmdUp.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Like ButUp_Click, this picks the tree from ButAdd's ImageIndex.
	''' </summary>
	Private Sub ButDown_Click( _
	 ByVal sender As Object, ByVal e As System.EventArgs) Handles ButDown.Click, _
	 ContextTenDownMenuItem.Click, ContextDownMenuItem.Click

		Select Case ButAdd.ImageIndex
			Case 9
				DownTenant() : CheckForPopUp(TreeView3.SelectedNode)
			Case 7
				DownHouse() : CheckForPopUp(TreeView1.SelectedNode)
		End Select
	End Sub

	''' <summary>
	''' Swaps the selected house with the one below it. The array is filled from the top down. For
	''' example, with tags [A,B,C] and A selected, i=0 stores B, then i=1 stores A, giving [B,A,C].
	''' </summary>
	Private Sub DownHouse()

		Dim Tempbln As Boolean = False
		Dim ThisArray(TreeView1.Nodes(0).Nodes.Count - 1) As String
		For i As Integer = 0 To TreeView1.Nodes(0).Nodes.Count - 1
			If Tempbln Then
				ThisArray(i) = TreeView1.SelectedNode.Tag : Tempbln = False
			Else
				' The last node has no neighbour below it, so it is never treated as the match.
				If i < TreeView1.Nodes(0).Nodes.Count - 1 AndAlso TreeView1.Nodes(0).Nodes(i).Tag = TreeView1.SelectedNode.Tag Then
					Tempbln = True : ThisArray(i) = TreeView1.Nodes(0).Nodes(i + 1).Tag
				Else
					ThisArray(i) = TreeView1.Nodes(0).Nodes(i).Tag
				End If
			End If
		Next

		Dim cmdUp As New OleDb.OleDbCommand( _
		  "update H Set House_Order=@Order where House_Id=@TheId", strConn)
		cmdUp.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))
		cmdUp.Parameters.Add(New OleDb.OleDbParameter("@TheId", OleDb.OleDbType.Char))

		Try
			strConn.Open()
			For i As Integer = 0 To ThisArray.Length - 1
				cmdUp.Parameters.Item("@Order").Value = i
				cmdUp.Parameters.Item("@TheId").Value = ThisArray(i)
				cmdUp.ExecuteNonQuery()
			Next
			GetHouse()
			' The node below is moved up rather than the selected node being moved down. The clone
			' goes in at the selected node's index, the original neighbour is removed, and the
			' selection stays on the original node.
			Dim EndNode As TreeNode = TreeView1.SelectedNode.NextNode
			Dim PrevNode As TreeNode = TreeView1.SelectedNode
			If Not EndNode Is Nothing Then
				Dim pNode As TreeNode = DirectCast(EndNode.Clone(), TreeNode)
				If Not EndNode.Parent Is Nothing Then
					EndNode.Parent.Nodes.Insert(PrevNode.Index, pNode)
					EndNode.Remove()
					TreeView1.SelectedNode = PrevNode
					' CheckForPopUp runs here on the moved neighbour's clone. ButDown_Click calls
					' it again afterwards on the selection.
					pNode.ExpandAll() : CheckForPopUp(pNode)
				End If
			End If
		Catch ex As Exception
			MsgBox(My.Resources.MsgBoxGeneral.String31 & "MM_UH" & vbCrLf & ex.Message, _
			  MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
		Finally
			strConn.Close() : cmdUp.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Does the same as DownHouse for the tenant tree, updating Ten_Order and reloading through
	''' GetTenant.
	''' </summary>
	Private Sub DownTenant()

		Dim Tempbln As Boolean = False
		Dim ThisArray(TreeView3.Nodes(0).Nodes.Count - 1) As String
		For i As Integer = 0 To TreeView3.Nodes(0).Nodes.Count - 1
			If Tempbln Then
				ThisArray(i) = TreeView3.SelectedNode.Tag : Tempbln = False
			Else
				If i < TreeView3.Nodes(0).Nodes.Count - 1 AndAlso TreeView3.Nodes(0).Nodes(i).Tag = TreeView3.SelectedNode.Tag Then
					Tempbln = True : ThisArray(i) = TreeView3.Nodes(0).Nodes(i + 1).Tag
				Else
					ThisArray(i) = TreeView3.Nodes(0).Nodes(i).Tag
				End If
			End If
		Next

		Dim cmdUp As New OleDb.OleDbCommand( _
		  "update T Set Ten_Order=@Order where Ten_Id=@TheId", strConn)
		cmdUp.Parameters.Add(New OleDb.OleDbParameter("@Order", OleDb.OleDbType.BigInt))
		cmdUp.Parameters.Add(New OleDb.OleDbParameter("@TheId", OleDb.OleDbType.Char))

		Try
			strConn.Open()
			For i As Integer = 0 To ThisArray.Length - 1
				cmdUp.Parameters.Item("@Order").Value = i
				cmdUp.Parameters.Item("@TheId").Value = ThisArray(i)
				cmdUp.ExecuteNonQuery()
			Next
			GetTenant()
			Dim EndNode As TreeNode = TreeView3.SelectedNode.NextNode
			Dim PrevNode As TreeNode = TreeView3.SelectedNode
			If Not EndNode Is Nothing Then
				Dim pNode As TreeNode = DirectCast(EndNode.Clone(), TreeNode)
				If Not EndNode.Parent Is Nothing Then
					EndNode.Parent.Nodes.Insert(PrevNode.Index, pNode)
					EndNode.Remove()
					TreeView3.SelectedNode = PrevNode
					pNode.ExpandAll() : CheckForPopUp(pNode)
				End If
			End If
		Catch ex As Exception
			' The short code added to the message identifies which routine raised the error.
			MsgBox(My.Resources.MsgBoxGeneral.String31 & "MM_DT" & vbCrLf & ex.Message, _
			  MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
		Finally
			strConn.Close() : cmdUp.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Both trees are deselected before the month calendar is shown.
	''' </summary>
	Private Sub CalendarFormBigButton_Click( _
	  ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalendarFormBigButton.Click, ViewMenu_Calendar.Click

		TreeView1.SelectedNode = Nothing : TreeView3.SelectedNode = Nothing
		Me.ChangCalanderStyle(0)
	End Sub

	''' <summary>
	''' Style 0 shows the month calendar and style 1 shows the day view. Any other value changes
	''' nothing.
	''' </summary>
	Public Sub ChangCalanderStyle(ByVal StyleNumber As Integer)

		Select Case StyleNumber
			Case 0
				ActiveFormName = "Calendar" : Calender1.Focus()
				Calender1.BringToFront() : Calender1.ToolTip1.Active = True
				Calender1.CalendarDrawing()
			Case 1
				ActiveFormName = "Calendar_Day" : Calender_Day1.Focus()
				' The month calendar's tooltip is turned off while the day view is in front and
				' turned back on by style 0.
				Calender_Day1.BringToFront() : Calender1.ToolTip1.Active = False
				Calender_Day1.FindingDetail()
		End Select
	End Sub

	Private Sub FindEventFormBigButton_Click( _
	 ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindEventFormBigButton.Click, EditMenu_SearchEvent.Click

		' ShowDialog blocks, so both calendar views are redrawn only after the search dialog
		' closes.
		CalendarSearch.ShowDialog() : Calender1.CalendarDrawing()
		Calender_Day1.FindingDetail()
	End Sub

	Private Sub BookingFormBigButton_Click( _
	  ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BookingFormBigButton.Click, ViewMenu_Booking.Click

		' Both tree selections are cleared, the booking grid is brought to the front, and it is
		' refilled each time it is shown.
		ActiveFormName = "RentalSituation" : TreeView1.SelectedNode = Nothing
		TreeView3.SelectedNode = Nothing
		RentalSituation1.Focus() : RentalSituation1.BringToFront()
		RentalSituation1.FillinDataGrid()
	End Sub

End Class
