' Sets up a report-filter dialog when it loads: ActiveId picks which report is being filtered,
' sets the window title and shows or hides the name list, item list, date range and value box to
' suit it. CombName is filled from the shared data views (houses and rooms, tenants, people,
' managers, yearly periods or accounts). NameArr is kept in step with it, so the entry at a list
' index is the ID or group keyword for the row shown at that index. Both selection-change handlers
' are attached only after the lists are filled, and CombNameDo is then called once for the
' starting selection.
Imports System.Data.SqlClient

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once as the form loads and relies on ActiveId, NameArr and the data views being set up
    ''' beforehand, since none of them are created here.
    ''' </summary>
    Private Sub HistoryJournal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The reduced editions hide the value box up front, but each case below sets its
        ' visibility again, so this only holds for an ActiveId no case handles.
        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
            ValueTitle.Visible = False : TxtValue.Visible = False
        End If

        ' Both date pickers take their display format from the first row of the "S" table, so that
        ' table must hold at least one row before this form opens.
        DTStart.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat") : DTEnd.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat")

        DTStart.Value = Today
        DTEnd.Value = Today

        ' Each case rebuilds CombName from scratch and rebuilds NameArr by index to match it, so
        ' an index read from CombName can be looked up directly in NameArr.
        Select Case ActiveId
            ' Lists houses, each followed by its rooms, then tenants, then people in two groups,
            ' each group opened by a dashed header row.
            Case 10
                Text = MDI_Main.ReportMenu_10.Text
                CombNameTitle.Visible = True : CombName.Visible = True : CombNameTitle.Text = My.Resources.FormTitle.String44
                CombItemsTitle.Visible = False : CombItems.Visible = False
                PiorTitle.Visible = True : DTStart.Visible = True : PiorDash.Visible = True : DTEnd.Visible = True : PiorTitle.Text = Add_Received.LblPirorTitle.Text
                ValueTitle.Visible = False : TxtValue.Visible = False

                ' This filter reset is overwritten before the view is read, since the tenant
                ' filter is set again further down.
                TheDataView_T.RowFilter = ""
                CombName.Items.Clear()
                CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & MDI_Main.AddMenu_AddHouse.Text & " ----------")
                ' Only open houses are listed, ordered by House_Order and then by name.
                TheDataView_H.RowFilter = "House_CloseYn=False"
                TheDataView_H.Sort = "House_Order, House_Name"
                ' Index 0 is the house header row, so its NameArr slot holds the group keyword
                ' instead of an ID.
                ReDim NameArr(0)
                NameArr(0) = "HouseAll"
                If TheDataView_H.Count > 0 Then
                    For i = 0 To TheDataView_H.Count - 1
                        ' NameArr is grown to the current item count before the Add, so the new
                        ' item's index already exists when it is written right after.
                        ReDim Preserve NameArr(CombName.Items.Count)
                        CombName.Items.Add(TheDataView_H(i).Item("House_Name").ToString)
                        NameArr(CombName.Items.Count - 1) = TheDataView_H(i).Item("House_Id").ToString

                        ' The room view is filtered again for each house, so only that house's
                        ' open rooms follow it, ordered by Room_Order and indented under it.
                        TheDataView_R.RowFilter = "House_Id='" & TheDataView_H(i).Item("House_Id").ToString() & "' and Room_CloseYn=False"
                        TheDataView_R.Sort = "Room_Order"
                        If TheDataView_R.Count > 0 Then
                            For i2 = 0 To TheDataView_R.Count - 1
                                ReDim Preserve NameArr(CombName.Items.Count)
                                ' Example: one house with two rooms gives header 0, house 1, rooms
                                ' 2 and 3, and NameArr then holds "HouseAll", the House_Id and the
                                ' two Room_Ids at those same indexes.
                                CombName.Items.Add("          " & TheDataView_H(i).Item("House_Name").ToString & " - " & TheDataView_R(i2).Item("Room_Name").ToString)
                                NameArr(CombName.Items.Count - 1) = TheDataView_R(i2).Item("Room_Id").ToString
                            Next
                        End If
                    Next
                End If
                ' The tenant header is added to the list whether or not there are tenants, but
                ' NameArr gets its keyword only inside the If below.
                CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & MDI_Main.AddMenu_AddTenant.Text & " ----------")
                TheDataView_T.RowFilter = "Ten_CloseYn=False"
                TheDataView_T.Sort = "Ten_Order,Ten_Company"
                If TheDataView_T.Count > 0 Then
                    ' Continuing the example, the header lands at index 4, the count is 5, NameArr
                    ' grows to upper bound 5 and slot 4 gets "TenantsAll".
                    ReDim Preserve NameArr(CombName.Items.Count)
                    NameArr(CombName.Items.Count - 1) = "TenantsAll"
                    For i = 0 To TheDataView_T.Count - 1
                        CombName.Items.Add(TheDataView_T(i).Item("Ten_Company").ToString)
                        ' Here the Add comes first and the array then grows to the new count,
                        ' which leaves one spare slot at the end that the next group's growth
                        ' reuses.
                        ReDim Preserve NameArr(CombName.Items.Count)
                        NameArr(CombName.Items.Count - 1) = TheDataView_T(i).Item("Ten_Id").ToString
                    Next
                End If

                ' People are ordered by Peop_Sort and then by name, and the same filtered view is
                ' walked twice: first for other people, then for landlords.
                theDataview_P.RowFilter = "Peop_CloseYn=False" : theDataview_P.Sort = "Peop_Sort,Peop_Name"
                If theDataview_P.Count > 0 Then
                    CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & MDI_Main.EditMenu_Target.Text & " ----------")
                    ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = "OthersAll"
                    For i = 0 To theDataview_P.Count - 1
                        ' A Peop_Id starting with "L" marks a landlord, so this pass skips those
                        ' IDs. Substring(0, 1) throws if a Peop_Id is empty.
                        If Not theDataview_P.Item(i).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                            CombName.Items.Add(theDataview_P.Item(i).Item("Peop_Name").ToString)
                            ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = theDataview_P.Item(i).Item("Peop_Id").ToString
                        End If
                    Next
                End If
                ' Both people headers depend only on there being some open person, so a group
                ' header can appear with no members under it.
                If theDataview_P.Count > 0 Then
                    CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & My.Resources.FormTitle.String8 & " ----------")
                    ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = "LandlordsAll"
                    For i = 0 To theDataview_P.Count - 1
                        If theDataview_P.Item(i).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                            CombName.Items.Add(theDataview_P.Item(i).Item("Peop_Name").ToString)
                            ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = theDataview_P.Item(i).Item("Peop_Id").ToString
                        End If
                    Next
                End If
                ' Selecting index 0 puts a group header first, so the first keyword in NameArr is
                ' the starting choice.
                If CombName.Items.Count > 0 Then CombName.SelectedIndex = 0

                DTStart.Value = Today : DTEnd.Value = Today

            ' Same layout as case 10 but without houses: tenants sorted by company name come
            ' first, then the two people groups.
            Case 20
                Text = MDI_Main.ReportMenu_20.Text
                CombNameTitle.Visible = True : CombName.Visible = True : CombNameTitle.Text = My.Resources.FormTitle.String44
                CombItemsTitle.Visible = False : CombItems.Visible = False
                PiorTitle.Visible = True : DTStart.Visible = True : PiorDash.Visible = True : DTEnd.Visible = True : PiorTitle.Text = Add_Received.LblPirorTitle.Text
                ValueTitle.Visible = False : TxtValue.Visible = False
                TheDataView_T.RowFilter = ""
                CombName.Items.Clear()
                CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & MDI_Main.AddMenu_AddTenant.Text & " ----------")
                TheDataView_T.RowFilter = "Ten_CloseYn=False" : TheDataView_T.Sort = "Ten_Company"
                ' Sized for the header plus one slot per tenant. Example: two tenants give upper
                ' bound 2, with "TenantsAll" at 0 and the IDs at 1 and 2.
                ReDim NameArr(TheDataView_T.Count)
                NameArr(0) = "TenantsAll"
                If TheDataView_T.Count > 0 Then
                    For i = 0 To TheDataView_T.Count - 1
                        CombName.Items.Add(TheDataView_T(i).Item("Ten_Company").ToString)
                        ' Offset by one because the header row holds index 0 in both CombName and
                        ' NameArr.
                        NameArr(i + 1) = TheDataView_T(i).Item("Ten_Id").ToString
                    Next
                End If
                theDataview_P.RowFilter = "Peop_CloseYn=False" : theDataview_P.Sort = "Peop_Name"
                If theDataview_P.Count > 0 Then
                    CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & MDI_Main.EditMenu_Target.Text & " ----------")
                    ' From here on the array is grown against the live item count, as in case 10,
                    ' so the indexes stay aligned after the tenant block.
                    ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = "OthersAll"
                    For i = 0 To theDataview_P.Count - 1
                        If Not theDataview_P.Item(i).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                            CombName.Items.Add(theDataview_P.Item(i).Item("Peop_Name").ToString)
                            ReDim Preserve NameArr(CombName.Items.Count)
                            NameArr(CombName.Items.Count - 1) = theDataview_P.Item(i).Item("Peop_Id").ToString
                        End If
                    Next
                End If
                If theDataview_P.Count > 0 Then
                    CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & My.Resources.FormTitle.String8 & " ----------")
                    ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = "LandlordsAll"
                    For i = 0 To theDataview_P.Count - 1
                        If theDataview_P.Item(i).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                            CombName.Items.Add(theDataview_P.Item(i).Item("Peop_Name").ToString)
                            ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = theDataview_P.Item(i).Item("Peop_Id").ToString
                        End If
                    Next
                End If
                If CombName.Items.Count > 0 Then CombName.SelectedIndex = 0
                DTStart.Value = Today : DTEnd.Value = Today

            ' Lists managers in MG_Sort order with no header, so NameArr is zero-based, directly
            ' against the list, and holds only MG_Id values.
            Case 30
                Text = MDI_Main.ReportMenu_30.Text
                CombNameTitle.Visible = True : CombNameTitle.Text = BeforeAddProperty.LblManager.Text : CombName.Visible = True
                CombItemsTitle.Visible = True : CombItemsTitle.Text = BeforeAddProperty.lblPropertynameTitle.Text : CombItems.Visible = True
                ' The date pickers stay visible without their title, and this case keeps the Today
                ' values set before the Select Case.
                PiorTitle.Visible = False : DTStart.Visible = True : PiorDash.Visible = True : DTEnd.Visible = True
                ValueTitle.Visible = False : TxtValue.Visible = False
                CombName.Items.Clear()

                TheDataView_MG.RowFilter = "" : TheDataView_MG.Sort = "MG_Sort"
                ' With no managers this becomes an empty array and nothing is selected.
                ReDim NameArr(TheDataView_MG.Count - 1)
                If TheDataView_MG.Count > 0 Then
                    For i2 = 0 To TheDataView_MG.Count - 1
                        NameArr(i2) = TheDataView_MG.Item(i2).Item("MG_Id").ToString
                        CombName.Items.Add(TheDataView_MG.Item(i2).Item("MG_Name").ToString)
                    Next
                    CombName.SelectedIndex = 0
                End If
            ' Builds the same house, tenant and people list as case 10, with the index variables
            ' swapped between the inner and outer loops.
            Case 40
                Text = MDI_Main.ReportMenu_40.Text
                CombNameTitle.Visible = True : CombName.Visible = True : CombNameTitle.Text = My.Resources.FormTitle.String44
                CombItemsTitle.Visible = False : CombItems.Visible = False
                PiorTitle.Visible = True : DTStart.Visible = True : PiorDash.Visible = True : DTEnd.Visible = True : PiorTitle.Text = Add_Received.LblPirorTitle.Text
                ValueTitle.Visible = False : TxtValue.Visible = False

                TheDataView_T.RowFilter = ""
                CombName.Items.Clear()
                CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & MDI_Main.AddMenu_AddHouse.Text & " ----------")
                TheDataView_H.RowFilter = "House_CloseYn=False"
                TheDataView_H.Sort = "House_Order, House_Name"
                ReDim NameArr(0)
                NameArr(0) = "HouseAll"
                If TheDataView_H.Count > 0 Then
                    For i2 = 0 To TheDataView_H.Count - 1
                        ReDim Preserve NameArr(CombName.Items.Count)
                        CombName.Items.Add(TheDataView_H(i2).Item("House_Name").ToString)
                        NameArr(CombName.Items.Count - 1) = TheDataView_H(i2).Item("House_Id").ToString

                        TheDataView_R.RowFilter = "House_Id='" & TheDataView_H(i2).Item("House_Id").ToString() & "' and Room_CloseYn=False"
                        TheDataView_R.Sort = "Room_Order"
                        If TheDataView_R.Count > 0 Then
                            For i = 0 To TheDataView_R.Count - 1
                                ReDim Preserve NameArr(CombName.Items.Count)
                                CombName.Items.Add("          " & TheDataView_H(i2).Item("House_Name").ToString & " - " & TheDataView_R(i).Item("Room_Name").ToString)
                                NameArr(CombName.Items.Count - 1) = TheDataView_R(i).Item("Room_Id").ToString
                            Next
                        End If
                    Next
                End If
                CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & MDI_Main.AddMenu_AddTenant.Text & " ----------")
                TheDataView_T.RowFilter = "Ten_CloseYn=False"
                TheDataView_T.Sort = "Ten_Order,Ten_Company"
                If TheDataView_T.Count > 0 Then
                    ReDim Preserve NameArr(CombName.Items.Count)
                    NameArr(CombName.Items.Count - 1) = "TenantsAll"
                    For i2 = 0 To TheDataView_T.Count - 1
                        CombName.Items.Add(TheDataView_T(i2).Item("Ten_Company").ToString)
                        ReDim Preserve NameArr(CombName.Items.Count)
                        NameArr(CombName.Items.Count - 1) = TheDataView_T(i2).Item("Ten_Id").ToString
                    Next
                End If

                theDataview_P.RowFilter = "Peop_CloseYn=False" : theDataview_P.Sort = "Peop_Sort,Peop_Name"
                If theDataview_P.Count > 0 Then
                    CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & MDI_Main.EditMenu_Target.Text & " ----------")
                    ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = "OthersAll"
                    For i = 0 To theDataview_P.Count - 1
                        If Not theDataview_P.Item(i).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                            CombName.Items.Add(theDataview_P.Item(i).Item("Peop_Name").ToString)
                            ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = theDataview_P.Item(i).Item("Peop_Id").ToString
                        End If
                    Next
                End If
                If theDataview_P.Count > 0 Then
                    CombName.Items.Add("---------- " & My.Resources.FormTitle.String16 & " " & My.Resources.FormTitle.String8 & " ----------")
                    ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = "LandlordsAll"
                    For i = 0 To theDataview_P.Count - 1
                        If theDataview_P.Item(i).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                            CombName.Items.Add(theDataview_P.Item(i).Item("Peop_Name").ToString)
                            ReDim Preserve NameArr(CombName.Items.Count) : NameArr(CombName.Items.Count - 1) = theDataview_P.Item(i).Item("Peop_Id").ToString
                        End If
                    Next
                End If
                If CombName.Items.Count > 0 Then CombName.SelectedIndex = 0

                DTStart.Value = Today : DTEnd.Value = Today

            ' Same manager list as case 30, but with the date-range title shown and the dates
            ' reset to today.
            Case 50
                Text = MDI_Main.ReportMenu_50.Text
                CombNameTitle.Visible = True : CombNameTitle.Text = BeforeAddProperty.LblManager.Text : CombName.Visible = True
                CombItemsTitle.Visible = True : CombItemsTitle.Text = BeforeAddProperty.lblPropertynameTitle.Text : CombItems.Visible = True
                PiorTitle.Visible = True : DTStart.Visible = True : PiorDash.Visible = True : DTEnd.Visible = True
                ValueTitle.Visible = False : TxtValue.Visible = False
                CombName.Items.Clear()
                TheDataView_MG.RowFilter = "" : TheDataView_MG.Sort = "MG_Sort"
                ReDim NameArr(TheDataView_MG.Count - 1)
                If TheDataView_MG.Count > 0 Then
                    For i = 0 To TheDataView_MG.Count - 1
                        NameArr(i) = TheDataView_MG.Item(i).Item("MG_Id").ToString
                        CombName.Items.Add(TheDataView_MG.Item(i).Item("MG_Name").ToString)
                    Next
                    CombName.SelectedIndex = 0
                End If
                DTStart.Value = Today : DTEnd.Value = Today
            ' Picks a yearly period instead of a date range, so the date controls are hidden and
            ' the period chosen in CombName gives the range.
            Case 60
                Text = MDI_Main.ReportMenu_60.Text
                CombNameTitle.Visible = True : CombNameTitle.Text = MDI_Main.FileMenu_Yearly.Text & Add_Received.LblPirorTitle.Text : CombName.Visible = True
                CombItemsTitle.Visible = False : CombItemsTitle.Text = "" : CombItems.Visible = False
                PiorTitle.Visible = False : DTStart.Visible = False : PiorDash.Visible = False : DTEnd.Visible = False
                ValueTitle.Visible = False : TxtValue.Visible = False
                CombName.Items.Clear()

                ' Periods are listed in start-date order, and each one's NameArr slot holds its
                ' PirorId at the same index.
                TheDataView_NP.RowFilter = "" : TheDataView_NP.Sort = "PirorStartDate"
                ReDim NameArr(TheDataView_NP.Count)
                If TheDataView_NP.Count > 0 Then
                    For i = 0 To TheDataView_NP.Count - 1
                        ' Each entry shows start and end as "start~end", after both pass through
                        ' TranslateDateFromDB.
                        CombName.Items.Add(TranslateDateFromDB(TheDataView_NP(i).Item("PirorStartDate").ToString) & "~" & TranslateDateFromDB(TheDataView_NP(i).Item("PirorEndDate").ToString))
                        NameArr(i) = TheDataView_NP(i).Item("PirorId").ToString
                    Next
                    CombName.SelectedIndex = 0
                Else
                    ' With no yearly period there is nothing to pick. No report window follows the
                    ' message: the form disposes itself once ShowDialog runs it, as its Close button does.
                    MsgBox(My.Resources.MsgBoxGeneral.String81, MsgBoxStyle.Information, "ALVERO RentalGuy Message") : BeginInvoke(New MethodInvoker(AddressOf Dispose))
                End If
            ' The only case that shows the value box, even in the reduced editions.
            Case 70
                Text = MDI_Main.ReportMenu_70.Text
                CombNameTitle.Visible = True : CombNameTitle.Text = BeforeAddProperty.LblManager.Text : CombName.Visible = True
                CombItemsTitle.Visible = True : CombItemsTitle.Text = BeforeAddProperty.lblPropertynameTitle.Text : CombItems.Visible = True
                PiorTitle.Visible = True : DTStart.Visible = True : PiorDash.Visible = True : DTEnd.Visible = True
                ValueTitle.Visible = True : TxtValue.Visible = True
                CombName.Items.Clear()
                TheDataView_MG.RowFilter = "" : TheDataView_MG.Sort = "MG_Sort"
                ReDim NameArr(TheDataView_MG.Count - 1)
                If TheDataView_MG.Count > 0 Then
                    For i = 0 To TheDataView_MG.Count - 1
                        NameArr(i) = TheDataView_MG.Item(i).Item("MG_Id").ToString
                        CombName.Items.Add(TheDataView_MG.Item(i).Item("MG_Name").ToString)
                    Next
                    CombName.SelectedIndex = 0
                End If
                DTStart.Value = Today : DTEnd.Value = Today
            ' Lists open accounts in Acc_Sort order after a leading general entry.
            Case 80
                Text = MDI_Main.ReportMenu_80.Text
                CombNameTitle.Visible = True : CombNameTitle.Text = Add_Account.Label4.Text : CombName.Visible = True
                CombItemsTitle.Visible = False : CombItemsTitle.Text = "" : CombItems.Visible = False
                PiorTitle.Visible = True : DTStart.Visible = True : PiorDash.Visible = True : DTEnd.Visible = True
                ValueTitle.Visible = False : TxtValue.Visible = False
                ' Index 0 is the leading general entry, and its NameArr slot is never assigned, so
                ' it keeps the array's default value.
                CombName.Items.Clear() : CombName.Items.Add(My.Resources.FormTitle.String16)
                TheDataView_A.RowFilter = "Acc_CloseYN=False" : TheDataView_A.Sort = "Acc_Sort"
                ' Upper bound equals the account count, so account i sits at index i + 1 in both
                ' the list and the array.
                ReDim NameArr(TheDataView_A.Count)
                If TheDataView_A.Count > 0 Then
                    For i = 0 To TheDataView_A.Count - 1
                        CombName.Items.Add(TheDataView_A(i).Item("Acc_Name").ToString)
                        NameArr(i + 1) = TheDataView_A(i).Item("Acc_Id").ToString
                    Next
                End If
                ' Safe even with no accounts, because the leading entry added above always gives
                ' the list an item 0.
                CombName.SelectedIndex = 0
                DTStart.Value = Today : DTEnd.Value = Today
        End Select

        ' The heading label repeats whatever window title the chosen case set.
        Label17.Text = Text

        ' Attaching here, after the Select Case, keeps the SelectedIndex assignments above from
        ' reaching these handlers through this wiring.
        AddHandler CombName.SelectedIndexChanged, AddressOf CombName_SelectedIndexChanged
        AddHandler CombItems.SelectedIndexChanged, AddressOf CombItems_SelectedIndexChanged

        ' Called directly, once, with CombName already on its first entry where one exists, since
        ' no change event ran for the initial selection.
        CombNameDo()
    End Sub

End Class
