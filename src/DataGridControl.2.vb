' Builds the title and search bar of a shared report grid for whichever view ActiveFormName names,
' and then runs the search. The Load handler gives both date pickers the date format stored in the
' first row of table "S". LoadForm picks a title and shows or hides the filter controls. For views
' with filters, it refills ComboCon1 and ComboCon2 and keeps the Con1Id and Con2Id arrays in step
' with them, so that item index n in a combo maps to the id at index n in its array. A previous
' selection is read out of those arrays before they are rebuilt, and then looked up again in the
' new lists. SearchReport is called at the end of LoadForm and again from the search button.
Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

    Private Sub DataGridControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The format comes from row 0 of table "S", so that table must already hold at least one
        ' row when the control loads.
        DateTimeFrom.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat")
        DateTimeTo.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat")

        ' Both pickers start at today's date; LoadForm later replaces these values with the month
        ' range or the user's dates in every view that shows the date filters.
        DateTimeFrom.Value = Today
        DateTimeTo.Value = Today

    End Sub

    ''' <summary>
    ''' With LoadAllYN True, the current combo selections and dates are ignored, and the filters
    ''' reset to "all" and the current calendar month. With False, the chosen ids and dates are
    ''' carried over into the rebuilt lists.
    ''' </summary>
    Public Sub LoadForm(ByVal LoadAllYN As Boolean)

        Dim DefDateFrom, DefDateTo As Date
        Dim SelectCon1 As String = ""
        Dim SelectCon2 As String = ""
        Dim SelectCon1Num As Integer
        Dim SelectCon2Num As Integer

        ' The default range covers the whole current month, from the 1st to the last day; for
        ' example, in a leap-year February DaysInMonth gives 29, so the range ends on the 29th.
        DefDateFrom = New Date(Now.Year, Now.Month, 1)
        DefDateTo = New Date(Now.Year, Now.Month, Date.DaysInMonth(Now.Year, Now.Month))

        If LoadAllYN = False Then
            ' The ids must be read here, before any branch below runs ReDim on Con1Id and Con2Id
            ' and clears the old mapping. A SelectedIndex of -1 means nothing is chosen, so the id
            ' stays "".
            If ComboCon1.SelectedIndex > -1 Then
                SelectCon1 = Con1Id(ComboCon1.SelectedIndex)
            End If
            If ComboCon2.SelectedIndex > -1 Then
                SelectCon2 = Con2Id(ComboCon2.SelectedIndex)
            End If
            DefDateFrom = DateTimeFrom.Value
            DefDateTo = DateTimeTo.Value
        End If

        ' Index 0 is always the "all" entry, so an earlier id that no longer appears in the new
        ' lists (a closed record, for example) falls back to showing everything.
        SelectCon1Num = 0
        SelectCon2Num = 0

        ' A name that matches no case leaves every control as it was, but SearchReport still runs
        ' below.
        Select Case ActiveFormName

            Case "AvailableProperty"

                LblTitle.Text = MDI_Main.TreeView1.Nodes.Item(0).Text
                PanelSearchBar.Visible = False

                UnclearBut.Visible = False

            Case "HousesClose"

                LblTitle.Text = MDI_Main.TreeView1.Nodes.Item(1).Text
                PanelSearchBar.Visible = False

                UnclearBut.Visible = False

            Case "AvailableTenant"

                LblTitle.Text = MDI_Main.TreeView3.Nodes.Item(0).Text
                PanelSearchBar.Visible = False

                UnclearBut.Visible = False

            Case "TenantClose"

                LblTitle.Text = MDI_Main.TreeView3.Nodes.Item(1).Text
                PanelSearchBar.Visible = False

                UnclearBut.Visible = False

            Case "HouseTenants"

                ' DataView.Find searches on the Sort column, so the view must be sorted by
                ' House_Id before SearchId is looked up. Find returns -1 when no row matches, and
                ' then the title has no house name.
                Dim DataView1 As New DataView(TheDataSet.Tables("H"))
                DataView1.RowFilter = ""
                DataView1.Sort = "House_Id"

                Dim i As Integer = DataView1.Find(SearchId)
                If i > -1 Then
                    LblTitle.Text = DataView1.Item(i).Item("House_Name").ToString & " - " & My.Resources.FormTitle.String70
                Else
                    LblTitle.Text = My.Resources.FormTitle.String70
                End If

                PanelSearchBar.Visible = False

                DataView1.Dispose()

                UnclearBut.Visible = False

            Case "HouseTenantClose"

                Dim DataView1 As New DataView(TheDataSet.Tables("H"))
                DataView1.Sort = "House_Id"

                Dim i As Integer = DataView1.Find(SearchId)
                If i > -1 Then
                    LblTitle.Text = DataView1.Item(i).Item("House_Name").ToString & " - " & My.Resources.FormTitle.String19
                Else
                    LblTitle.Text = My.Resources.FormTitle.String19
                End If

                PanelSearchBar.Visible = False

                DataView1.Dispose()

                UnclearBut.Visible = False

            Case "ReceiveExpence"

                LblTitle.Text = MDI_Main.ViewMenu_Receive.Text

                PanelSearchBar.Visible = True

                LblCon1.Visible = True
                ComboCon1.ValueMember = True
                LblCon2.Visible = True
                ComboCon2.Visible = True

                LblPrior.Visible = True
                DateTimeFrom.Visible = True
                LblPiror2.Visible = True
                DateTimeTo.Visible = True

                Dim DataView1 As DataView

                'เลือกผู้เช่าด้วย
                ReDim Con1Id(0)
                ComboCon1.Items.Clear()
                ComboCon1.Items.Add(My.Resources.FormTitle.String16)
                Con1Id(0) = "-A-"

                'ผู้เช่า
                DataView1 = New DataView(TheDataSet.Tables("T"))
                DataView1.RowFilter = "Ten_CloseYn=False"
                DataView1.Sort = "Ten_Company"
                If DataView1.Count > 0 Then
                    ' The new upper bound is the old length plus Count, which leaves room for one
                    ' header and Count rows. For example, a length of 1 with 3 tenants gives
                    ' indices 0 to 4: 0 for all, 1 for the header, and 2 to 4 for the tenants.
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count)
                    ComboCon1.Items.Add("-----" & BeforeAddTenant.LblTenantNameTitle.Text & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""
                    For j = 0 To DataView1.Count - 1
                        ComboCon1.Items.Add(DataView1.Item(j).Item("Ten_Company").ToString)
                        ' Each id is written at Items.Count - 1 right after its Add, which keeps
                        ' the array index equal to the combo index that was just created.
                        Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("Ten_Id").ToString
                        If DataView1.Item(j).Item("Ten_Id").ToString = SelectCon1 Then
                            SelectCon1Num = ComboCon1.Items.Count - 1
                        End If
                    Next
                End If
                DataView1.Dispose()

                'บุคคลทั่วไป
                DataView1 = New DataView(TheDataSet.Tables("P"))
                DataView1.RowFilter = "Peop_CloseYn=False"
                DataView1.Sort = "Peop_Name"
                If DataView1.Count > 0 Then
                    ' The extra +1 makes room for the two headers of the two passes below. Each
                    ' person lands in exactly one pass, so the length grows by Count + 2.
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count + 1)
                    ComboCon1.Items.Add("-----" & MDI_Main.EditMenu_Target.Text & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""

                    For j = 0 To DataView1.Count - 1
                        ' The first pass takes people whose id does not start with "L", and the
                        ' second pass below takes only those that do. Both passes use the same
                        ' view sorted by name.
                        If DataView1.Item(j).Item("Peop_Id").ToString.Substring(0, 1) <> "L" Then
                            ComboCon1.Items.Add(DataView1.Item(j).Item("Peop_Name").ToString)
                            Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("Peop_Id").ToString
                            If DataView1.Item(j).Item("Peop_Id").ToString = SelectCon1 Then
                                SelectCon1Num = ComboCon1.Items.Count - 1
                            End If
                        End If
                    Next

                    ComboCon1.Items.Add("-----" & My.Resources.FormTitle.String8 & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""

                    For j = 0 To DataView1.Count - 1
                        If DataView1.Item(j).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                            ComboCon1.Items.Add(DataView1.Item(j).Item("Peop_Name").ToString)
                            Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("Peop_Id").ToString
                            If DataView1.Item(j).Item("Peop_Id").ToString = SelectCon1 Then
                                SelectCon1Num = ComboCon1.Items.Count - 1
                            End If
                        End If
                    Next

                End If
                DataView1.Dispose()

                'อาคาร
                DataView1 = New DataView(TheDataSet.Tables("H"))
                DataView1.RowFilter = "House_CloseYn=False"
                ' Houses are sorted by name first and then by House_Order, which is the reverse of
                ' the order used in the PropertyInspecion branch.
                DataView1.Sort = "House_Name,House_Order"
                If DataView1.Count > 0 Then
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count)
                    ComboCon1.Items.Add("-----" & BeforeAddProperty.lblPropertynameTitle.Text & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""
                    For j = 0 To DataView1.Count - 1
                        ComboCon1.Items.Add(DataView1.Item(j).Item("House_Name").ToString)
                        Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("House_Id").ToString
                        If DataView1.Item(j).Item("House_Id").ToString = SelectCon1 Then
                            SelectCon1Num = ComboCon1.Items.Count - 1
                        End If
                    Next
                End If
                DataView1.Dispose()

                ' Setting SelectedIndex selects either the re-found earlier choice or the "all"
                ' entry at index 0.
                ComboCon1.SelectedIndex = SelectCon1Num

                ' The second filter has no group headers, so its ids follow "-A-" at index 0 one
                ' to one, in PP_Sort order.
                ReDim Con2Id(0)
                ComboCon2.Items.Clear()
                ComboCon2.Items.Add(My.Resources.FormTitle.String16)
                Con2Id(0) = "-A-"
                DataView1 = New DataView(TheDataSet.Tables("PP"))
                DataView1.Sort = "PP_Sort"

                If DataView1.Count > 0 Then
                    ReDim Preserve Con2Id(Con1Id.Length + DataView1.Count - 1)
                    For j = 0 To DataView1.Count - 1
                        ComboCon2.Items.Add(DataView1.Item(j).Item("PP_Name").ToString)
                        Con2Id(ComboCon2.Items.Count - 1) = DataView1.Item(j).Item("PP_Id").ToString
                        If DataView1.Item(j).Item("PP_Id").ToString = SelectCon2 Then
                            SelectCon2Num = ComboCon2.Items.Count - 1
                        End If
                    Next
                End If
                DataView1.Dispose()

                ComboCon2.SelectedIndex = SelectCon2Num

                ' The pickers get either the whole current month or the dates read before the
                ' lists were rebuilt, depending on LoadAllYN.
                DateTimeFrom.Value = DefDateFrom
                DateTimeTo.Value = DefDateTo

                ' UnclearBut is shown only in this view; every other branch hides it.
                UnclearBut.Visible = True

            ' This branch builds the same three-group list as ReceiveExpence but hides the second
            ' filter, so Con2Id and ComboCon2 are left as they were.
            Case "PaymentList"

                LblTitle.Text = MDI_Main.ViewMenu_PaymentList.Text

                PanelSearchBar.Visible = True

                LblCon1.Visible = True
                ComboCon1.ValueMember = True
                LblCon2.Visible = False
                ComboCon2.Visible = False

                LblPrior.Visible = True
                DateTimeFrom.Visible = True
                LblPiror2.Visible = True
                DateTimeTo.Visible = True

                Dim DataView1 As DataView

                'เลือกผู้เช่าด้วย
                ReDim Con1Id(0)
                ComboCon1.Items.Clear()
                ComboCon1.Items.Add(My.Resources.FormTitle.String16)
                Con1Id(0) = "-A-"

                'ผู้เช่า
                DataView1 = New DataView(TheDataSet.Tables("T"))
                DataView1.RowFilter = "Ten_CloseYn=False"
                DataView1.Sort = "Ten_Company"
                If DataView1.Count > 0 Then
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count)
                    ComboCon1.Items.Add("-----" & BeforeAddTenant.LblTenantNameTitle.Text & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""
                    For j = 0 To DataView1.Count - 1
                        ComboCon1.Items.Add(DataView1.Item(j).Item("Ten_Company").ToString)
                        Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("Ten_Id").ToString
                        If DataView1.Item(j).Item("Ten_Id").ToString = SelectCon1 Then
                            SelectCon1Num = ComboCon1.Items.Count - 1
                        End If
                    Next
                End If
                DataView1.Dispose()

                'บุคคลทั่วไป
                DataView1 = New DataView(TheDataSet.Tables("P"))
                DataView1.RowFilter = "Peop_CloseYn=False"
                DataView1.Sort = "Peop_Name"
                If DataView1.Count > 0 Then
                    ' The length grows by Count + 2, which covers the two people headers plus each
                    ' person once.
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count + 1)
                    ComboCon1.Items.Add("-----" & MDI_Main.EditMenu_Target.Text & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""
                    For j = 0 To DataView1.Count - 1
                        If DataView1.Item(j).Item("Peop_Id").ToString.Substring(0, 1) <> "L" Then
                            ComboCon1.Items.Add(DataView1.Item(j).Item("Peop_Name").ToString)
                            Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("Peop_Id").ToString
                            If DataView1.Item(j).Item("Peop_Id").ToString = SelectCon1 Then
                                SelectCon1Num = ComboCon1.Items.Count - 1
                            End If
                        End If
                    Next
                    ComboCon1.Items.Add("-----" & My.Resources.FormTitle.String8 & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""
                    For j = 0 To DataView1.Count - 1
                        If DataView1.Item(j).Item("Peop_Id").ToString.Substring(0, 1) = "L" Then
                            ComboCon1.Items.Add(DataView1.Item(j).Item("Peop_Name").ToString)
                            Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("Peop_Id").ToString
                            If DataView1.Item(j).Item("Peop_Id").ToString = SelectCon1 Then
                                SelectCon1Num = ComboCon1.Items.Count - 1
                            End If
                        End If
                    Next

                End If
                DataView1.Dispose()

                'อาคาร
                DataView1 = New DataView(TheDataSet.Tables("H"))
                DataView1.RowFilter = "House_CloseYn=False"
                DataView1.Sort = "House_Name,House_Order"
                If DataView1.Count > 0 Then
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count)
                    ComboCon1.Items.Add("-----" & BeforeAddProperty.lblPropertynameTitle.Text & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""
                    For j = 0 To DataView1.Count - 1
                        ComboCon1.Items.Add(DataView1.Item(j).Item("House_Name").ToString)
                        Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("House_Id").ToString
                        If DataView1.Item(j).Item("House_Id").ToString = SelectCon1 Then
                            SelectCon1Num = ComboCon1.Items.Count - 1
                        End If
                    Next
                End If
                DataView1.Dispose()

                ComboCon1.SelectedIndex = SelectCon1Num

                DateTimeFrom.Value = DefDateFrom
                DateTimeTo.Value = DefDateTo

                UnclearBut.Visible = False

            Case "AccountTransfer"

                LblTitle.Text = MDI_Main.ViewMenu_AccounTransfer.Text

                PanelSearchBar.Visible = True

                LblCon1.Visible = True
                ComboCon1.ValueMember = True
                LblCon2.Visible = False
                ComboCon2.Visible = False

                LblPrior.Visible = True
                DateTimeFrom.Visible = True
                LblPiror2.Visible = True
                DateTimeTo.Visible = True

                Dim DataView1 As DataView

                ' The account list has no header rows, so the upper bound of old length + Count -
                ' 1 gives exactly one slot per account after "-A-". For example, 2 accounts give
                ' indices 0 to 2.
                ReDim Con1Id(0)
                ComboCon1.Items.Clear()
                ComboCon1.Items.Add(My.Resources.FormTitle.String16)
                Con1Id(0) = "-A-"
                DataView1 = New DataView(TheDataSet.Tables("A"))
                DataView1.RowFilter = "Acc_CloseYn=False"
                ' Accounts follow Acc_Sort, and Acc_Name breaks ties.
                DataView1.Sort = "Acc_Sort,Acc_Name"
                If DataView1.Count > 0 Then
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count - 1)
                    For j = 0 To DataView1.Count - 1
                        ComboCon1.Items.Add(DataView1.Item(j).Item("Acc_Name").ToString)
                        Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("Acc_Id").ToString
                        If DataView1.Item(j).Item("Acc_Id").ToString = SelectCon1 Then
                            SelectCon1Num = ComboCon1.Items.Count - 1
                        End If
                    Next
                End If
                DataView1.Dispose()

                ComboCon1.SelectedIndex = SelectCon1Num

                DateTimeFrom.Value = DefDateFrom
                DateTimeTo.Value = DefDateTo

                UnclearBut.Visible = False

            Case "PropertyInspecion"

                LblTitle.Text = MDI_Main.ViewMenu_Checkup.Text

                PanelSearchBar.Visible = True

                LblCon1.Visible = True
                ComboCon1.ValueMember = True
                LblCon2.Visible = False
                ComboCon2.Visible = False

                LblPrior.Visible = True
                DateTimeFrom.Visible = True
                LblPiror2.Visible = True
                DateTimeTo.Visible = True

                Dim DataView1 As DataView

                ReDim Con1Id(0)
                ComboCon1.Items.Clear()
                ComboCon1.Items.Add(My.Resources.FormTitle.String16)
                Con1Id(0) = "-A-"
                ' One view is reused twice: first it is filtered to open houses, then to closed
                ' houses. Each group gets its own header, taken from the matching tree node text
                ' in MDI_Main.
                DataView1 = New DataView(TheDataSet.Tables("H"))
                DataView1.RowFilter = "House_CloseYn=false"
                DataView1.Sort = "House_Order,House_Name"
                If DataView1.Count > 0 Then
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count)
                    ComboCon1.Items.Add("-----" & MDI_Main.TreeView1.Nodes.Item(0).Text & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""
                    For j = 0 To DataView1.Count - 1
                        ComboCon1.Items.Add(DataView1.Item(j).Item("House_Name").ToString)
                        Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("House_Id").ToString
                        If DataView1.Item(j).Item("House_Id").ToString = SelectCon1 Then
                            SelectCon1Num = ComboCon1.Items.Count - 1
                        End If
                    Next
                End If

                ' Changing RowFilter on the same view re-evaluates it against table "H", so Count
                ' and the rows below now reflect the closed houses only.
                DataView1.RowFilter = "House_CloseYn=True"
                DataView1.Sort = "House_Order,House_Name"
                If DataView1.Count > 0 Then
                    ReDim Preserve Con1Id(Con1Id.Length + DataView1.Count)
                    ComboCon1.Items.Add("-----" & MDI_Main.TreeView1.Nodes.Item(1).Text & "-----")
                    Con1Id(ComboCon1.Items.Count - 1) = ""
                    For j = 0 To DataView1.Count - 1
                        ComboCon1.Items.Add(DataView1.Item(j).Item("House_Name").ToString)
                        Con1Id(ComboCon1.Items.Count - 1) = DataView1.Item(j).Item("House_Id").ToString
                        If DataView1.Item(j).Item("House_Id").ToString = SelectCon1 Then
                            SelectCon1Num = ComboCon1.Items.Count - 1
                        End If
                    Next
                End If

                DataView1.Dispose()

                ' An earlier house choice is restored whether it sits in the open group or the
                ' closed group.
                ComboCon1.SelectedIndex = SelectCon1Num

                DateTimeFrom.Value = DefDateFrom
                DateTimeTo.Value = DefDateTo

                UnclearBut.Visible = False

        End Select

        ' This runs only after the title, the visible controls, Con1Id, Con2Id and the dates have
        ' all been set for the active view.
        Call SearchReport()

        ' SelectAll highlights the text in the combo's edit box, so typing replaces it.
        ComboCon1.SelectAll()

    End Sub

    ''' <summary>
    ''' A manual search uses the current combo and date values as they stand, without rebuilding the
    ''' lists.
    ''' </summary>
    Private Sub ButSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSearch.Click
        SearchReport()
    End Sub

End Class
