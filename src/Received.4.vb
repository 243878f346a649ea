' Loads one saved receipt, identified by UpdateId, from the in-memory TheDataSet tables into this
' form for editing, and fills the house and payer combo boxes. FindingDataRow reads the header row
' from theDataview_Rec, then the detail lines from RecD into DataGridView1 and the payments from
' RecP into DataGridView2; each control keeps the raw decimal in Tag and the display form in Text.
' FillInHouse builds CombHouse and the id array H in step, and selecting a house raises the
' handler that rebuilds CombFrom through FillInFrom, which keeps the array P in step the same way.
' That handler rebuilds CombFrom without a preferred payer, so FindingDataRow must call
' FillInHouse before FillInFrom with the stored payer id. Choosing a payer stores its id in
' CombFrom.Tag, calls FindingBoneDeposit only for ids starting with T, and always calls
' FindingTenantBalance.
Partial Public Class Received
    Inherits System.Windows.Forms.Form

    Private Sub FindingDataRow()
        '/////// Calling database //////////////////////////////////////////////////
        theDataview_Rec.RowFilter = ""
        theDataview_Rec.Sort = "Rec_Id"
        ' Find returns the row position, or -1 when no receipt has this id; -1 sends control to
        ' the message-and-dispose branch at the end.
        theRowIndex_Rec = theDataview_Rec.Find(UpdateId)
        '***** Showing data *****************************************************
        If theRowIndex_Rec >= 0 Then
            'Status
            If theDataview_Rec(theRowIndex_Rec).Item("UBfield_01").ToString = "1" Then
                ' UBfield_01 equal to "1" selects the excluding option; any other value, including
                ' an empty field, selects including.
                RBexdluding.Checked = True
            Else
                RBindluding.Checked = True
            End If
            'ID
            TxtId.Text = UpdateId
            TxtId.Tag = TxtId.Text
            'Date
            DateTimePicker1.Value = TranslateDate(theDataview_Rec(theRowIndex_Rec).Item("Rec_Date").ToString)
            'From
            HR_Id = theDataview_Rec(theRowIndex_Rec).Item("HR_Id").ToString
            'House
            Call FillInHouse(theDataview_Rec(theRowIndex_Rec).Item("House_Id").ToString)
            'From
            Call FillInFrom(theDataview_Rec(theRowIndex_Rec).Item("Rec_From").ToString)
            'Note
            TxtNote.Text = theDataview_Rec(theRowIndex_Rec).Item("Rec_Memo").ToString
            'Amount
            ReceivedAmount = CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Received"))
            ExpendAmount = CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Expend"))
            ' The subtotal adds tax back only when UBfield_01 is "1". Example: received 1000,
            ' expended 200, tax 70 gives 870 with "1" and 800 otherwise.
            If theDataview_Rec(theRowIndex_Rec).Item("UBfield_01").ToString = "1" Then
                LblSubTotal.Tag = (CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Received")) - _
                    CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Expend"))) + CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Tax"))
            Else
                LblSubTotal.Tag = CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Received")) - _
                    CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Expend"))
            End If
            ' Tag keeps the decimal for later arithmetic while Text gets the CheckNegative display
            ' form; the tax and balance labels below follow the same pattern.
            LblSubTotal.Text = CheckNegative(LblSubTotal.Tag)
            'Tax 
            LblTax.Tag = CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Tax"))
            LblTax.Text = CheckNegative(LblTax.Tag)
            'Truly
            TxtTruly.Tag = CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Truly"))
            ' The amount is shown as an absolute value with LblTruly1 and LblTruly2 visible only
            ' when it is negative and the first row of table S has UBfield_01 other than "0".
            ' Example: -250 with that setting shows 250 plus both labels; with "0" it shows -250
            ' formatted.
            If TxtTruly.Tag >= 0 OrElse TheDataSet.Tables("S").Rows(0).Item("UBfield_01").ToString = "0" Then
                TxtTruly.Text = FormatNumber(TxtTruly.Tag, DecimalsInt)
                LblTruly1.Visible = False
                LblTruly2.Visible = False
            Else
                TxtTruly.Text = FormatNumber(Math.Abs(TxtTruly.Tag), DecimalsInt)
                LblTruly1.Visible = True
                LblTruly2.Visible = True
            End If
            'Total 
            LblBalance.Tag = CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Balance"))
            LblBalance.Text = CheckNegative(LblBalance.Tag)
            '>>>>>>>>>>>>>>>>>>>>>>>>>> Purpose >>>>>>>>>>>>>>>>>>>>>>>>>>
            'Template delete
            TemplateSaveYN = False
            TemplateId = ""
            TemplateRepeatTime = 1
            TemplateRepeatUnit = 0
            ' The grid must start empty because the loop below addresses each new row by Loop2.
            DataGridView1.Rows.Clear()
            'Making dataview
            Dim theDataview_RecD As New DataView(TheDataSet.Tables("RecD"))
            With theDataview_RecD
                ' Only detail lines belonging to the loaded receipt are listed.
                .RowFilter = "Rec_Id='" & UpdateId & "'"
                If .Count > 0 Then
                    Dim theDataview_PP As New DataView(TheDataSet.Tables("PP"))
                    ' The PP view is sorted once, outside the loop, so Find can look up each
                    ' line's purpose name by PP_Id.
                    theDataview_PP.Sort = "PP_Id"
                    Dim theRowIndex_PP As Integer = -1
                    Dim theDataview_Tax As New DataView(TheDataSet.Tables("Tax"))
                    theDataview_Tax.Sort = "Tax_Id"
                    Dim theRowIndex_Tax As Integer = -1
                    Dim Loop2 As Integer
                    For Loop2 = 0 To .Count - 1
                        ' The new row's index equals Loop2 only because the grid was cleared
                        ' above.
                        DataGridView1.Rows.Add()
                        'Pp_ID
                        DataGridView1.Rows(Loop2).Cells.Item("PP_Id").Tag = theDataview_RecD(Loop2).Item("RD_RecOrExp")
                        ' The PP_Id cell's Tag keeps the line's receive/expend flag next to the
                        ' purpose id.
                        DataGridView1.Rows(Loop2).Cells.Item("PP_Id").Value = theDataview_RecD(Loop2).Item("PP_Id").ToString
                        'Pp_Name
                        theRowIndex_PP = theDataview_PP.Find(theDataview_RecD(Loop2).Item("PP_Id").ToString)
                        ' A purpose id not found in PP leaves the purpose name blank rather than
                        ' failing.
                        If theRowIndex_PP >= 0 Then
                            DataGridView1.Rows(Loop2).Cells.Item("Pupose").Value = theDataview_PP(theRowIndex_PP).Item("PP_Name").ToString
                        Else
                            DataGridView1.Rows(Loop2).Cells.Item("Pupose").Value = ""
                        End If

                        'DiscountP
                        DataGridView1.Rows(Loop2).Cells.Item("Discount1").Value = theDataview_RecD(Loop2).Item("RD_Discount1").ToString
                        DataGridView1.Rows(Loop2).Cells.Item("Discount2").Value = theDataview_RecD(Loop2).Item("RD_Discount2").ToString
                        ' The second discount is computed on what remains after the first: if the
                        ' first yields 100 on an amount of 1000, the second is computed on 900.
                        ' theDiscountP ends as the sum of both.
                        Dim theDiscountP As Decimal = CountingDiscount(theDataview_RecD(Loop2).Item("RD_Discount1").ToString, _
                                               CDec(theDataview_RecD(Loop2).Item("RD_Amount")))
                        theDiscountP = theDiscountP + CountingDiscount(theDataview_RecD(Loop2).Item("RD_Discount2").ToString, _
                                               CDec(theDataview_RecD(Loop2).Item("RD_Amount")) - theDiscountP)
                        'Tax_Name
                        DataGridView1.Rows(Loop2).Cells.Item("Tax_Name").Value = theDataview_RecD(Loop2).Item("Tax_Id").ToString
                        'Amount
                        If CBool(theDataview_RecD(Loop2).Item("RD_RecOrExp")) Then
                            ' Receive lines (RD_RecOrExp true) keep amount, total and tax positive
                            ' and the discount negative; expense lines flip every sign. Example:
                            ' an expense of 500 with a 50 discount stores Amount.Tag -500 and
                            ' Discount.Tag 50.
                            DataGridView1.Rows(Loop2).Cells.Item("Amount").Tag = CDec(theDataview_RecD(Loop2).Item("RD_Amount"))
                            DataGridView1.Rows(Loop2).Cells.Item("Amount").Value = FormatNumber(CDec(theDataview_RecD(Loop2).Item("RD_Amount")), DecimalsInt)
                            'Discount
                            DataGridView1.Rows(Loop2).Cells.Item("Discount").Tag = 0 - theDiscountP
                            DataGridView1.Rows(Loop2).Cells.Item("Discount").Value = CheckNegative(0 - theDiscountP)
                            'total
                            DataGridView1.Rows(Loop2).Cells.Item("Total").Tag = CDec(theDataview_RecD(Loop2).Item("RD_Total"))
                            DataGridView1.Rows(Loop2).Cells.Item("Total").Value = FormatNumber(CDec(theDataview_RecD(Loop2).Item("RD_Total")), DecimalsInt)
                            'Tax
                            DataGridView1.Rows(Loop2).Cells.Item("Tax").Tag = CDec(theDataview_RecD(Loop2).Item("RD_Tax"))
                            DataGridView1.Rows(Loop2).Cells.Item("Tax").Value = FormatNumber(CDec(theDataview_RecD(Loop2).Item("RD_Tax")), DecimalsInt)
                        Else
                            'Amount
                            DataGridView1.Rows(Loop2).Cells.Item("Amount").Tag = 0 - CDec(theDataview_RecD(Loop2).Item("RD_Amount"))
                            DataGridView1.Rows(Loop2).Cells.Item("Amount").Value = CheckNegative(0 - CDec(theDataview_RecD(Loop2).Item("RD_Amount")))
                            'Discount
                            DataGridView1.Rows(Loop2).Cells.Item("Discount").Tag = theDiscountP
                            DataGridView1.Rows(Loop2).Cells.Item("Discount").Value = FormatNumber(theDiscountP, DecimalsInt)
                            'total
                            DataGridView1.Rows(Loop2).Cells.Item("Total").Tag = 0 - CDec(theDataview_RecD(Loop2).Item("RD_Total"))
                            DataGridView1.Rows(Loop2).Cells.Item("Total").Value = CheckNegative(0 - CDec(theDataview_RecD(Loop2).Item("RD_Total")))
                            'Tax
                            DataGridView1.Rows(Loop2).Cells.Item("Tax").Tag = 0 - CDec(theDataview_RecD(Loop2).Item("RD_Tax"))
                            DataGridView1.Rows(Loop2).Cells.Item("Tax").Value = CheckNegative(0 - CDec(theDataview_RecD(Loop2).Item("RD_Tax")))
                        End If
                        'Memo
                        DataGridView1.Rows(Loop2).Cells.Item("Note").Value = theDataview_RecD(Loop2).Item("RD_Memo").ToString
                        'Date_From
                        DataGridView1.Rows(Loop2).Cells.Item("Perior_From").Value = theDataview_RecD(Loop2).Item("RD_From").ToString
                        'Date_to
                        DataGridView1.Rows(Loop2).Cells.Item("Perior_To").Value = theDataview_RecD(Loop2).Item("RD_To").ToString
                        'Metter
                        DataGridView1.Rows(Loop2).Cells.Item("Metter").Value = theDataview_RecD(Loop2).Item("RD_Metter").ToString
                        'Metter Unit
                        DataGridView1.Rows(Loop2).Cells.Item("MetterUnit").Value = theDataview_RecD(Loop2).Item("RD_MetterUnit").ToString
                        'Metter Last
                        DataGridView1.Rows(Loop2).Cells.Item("MetterLast").Value = theDataview_RecD(Loop2).Item("RD_MetterLast").ToString

                        '>>>>>>>>>>>>>> Changing Balance for previous screen
                        Select Case theDataview_RecD(Loop2).Item("PP_Id").ToString
                            ' PP_Bone, PP_Deposi and PP_Account lines move the running balance
                            ' labels only when the receipt's Rec_Balance is zero; a receive line
                            ' subtracts and an expense line adds.
                            Case "PP_Bone" 'Lift bone
                                If CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Balance")) = 0 Then
                                    If CBool(theDataview_RecD(Loop2).Item("RD_RecOrExp")) Then
                                        ' The Tax cell Tag was already signed above, so a receive
                                        ' line of 300 with tax 21 subtracts 321, while an expense
                                        ' of 300 with tax 21 adds 300 + (-21) = 279.
                                        LblKeptBone.Tag -= CDec(theDataview_RecD(Loop2).Item("RD_Amount")) + DataGridView1.Rows(Loop2).Cells.Item("Tax").Tag
                                    Else
                                        LblKeptBone.Tag += CDec(theDataview_RecD(Loop2).Item("RD_Amount")) + DataGridView1.Rows(Loop2).Cells.Item("Tax").Tag
                                    End If
                                End If
                            Case "PP_Deposi" 'Deposit (rent/bill)
                                If CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Balance")) = 0 Then
                                    If CBool(theDataview_RecD(Loop2).Item("RD_RecOrExp")) Then
                                        LblKeptDeposit.Tag -= CDec(theDataview_RecD(Loop2).Item("RD_Amount")) + DataGridView1.Rows(Loop2).Cells.Item("Tax").Tag
                                    Else
                                        LblKeptDeposit.Tag += CDec(theDataview_RecD(Loop2).Item("RD_Amount")) + DataGridView1.Rows(Loop2).Cells.Item("Tax").Tag
                                    End If
                                End If
                            Case "PP_Account" 'previous
                                If CDec(theDataview_Rec(theRowIndex_Rec).Item("Rec_Balance")) = 0 Then
                                    If CBool(theDataview_RecD(Loop2).Item("RD_RecOrExp")) Then
                                        ' Unlike the bone and deposit cases, the account balance
                                        ' moves by RD_Amount alone, without tax.
                                        LblAccountBalance.Tag -= CDec(theDataview_RecD(Loop2).Item("RD_Amount"))
                                    Else
                                        LblAccountBalance.Tag += CDec(theDataview_RecD(Loop2).Item("RD_Amount"))
                                    End If
                                End If
                            Case "PP_Electr"
                                ' For each meter kind, when the current Truly value is at or below
                                ' this line's RD_Metter it is replaced by RD_MetterLast. Example:
                                ' TrulyElectr 500, RD_Metter 520, RD_MetterLast 480 sets it to
                                ' 480; with TrulyElectr 530 it stays.
                                If TrulyElectr <= CDec(theDataview_RecD(Loop2).Item("RD_Metter")) Then
                                    TrulyElectr = CDec(theDataview_RecD(Loop2).Item("RD_MetterLast"))
                                End If
                            Case "PP_Gas"
                                If TrulyGas <= CDec(theDataview_RecD(Loop2).Item("RD_Metter")) Then
                                    TrulyGas = CDec(theDataview_RecD(Loop2).Item("RD_MetterLast"))
                                End If
                            Case "PP_Water"
                                If TrulyWater <= CDec(theDataview_RecD(Loop2).Item("RD_Metter")) Then
                                    TrulyWater = CDec(theDataview_RecD(Loop2).Item("RD_MetterLast"))
                                End If
                            Case "PP_OtherMetter"
                                If TrulyOther <= CDec(theDataview_RecD(Loop2).Item("RD_Metter")) Then
                                    TrulyOther = CDec(theDataview_RecD(Loop2).Item("RD_MetterLast"))
                                End If
                        End Select
                    Next
                    theDataview_PP.Dispose()
                    theDataview_Tax.Dispose()
                    ' Once the receipt has detail lines, the payer and house combos and their add
                    ' buttons are disabled; a receipt with no lines leaves them enabled.
                    CombFrom.Enabled = False
                    ButAddP.Enabled = False
                    CombHouse.Enabled = False
                    ButAddH.Enabled = False

                End If
            End With
            theDataview_RecD.Dispose()
            '>>>>>>>>>>>>>>>>>>>>>>>>>> Payment >>>>>>>>>>>>>>>>>>>>>>>>>
            DataGridView2.Rows.Clear()
            'Making dataview
            Dim theDataview_RecP As New DataView(TheDataSet.Tables("RecP"))
            With theDataview_RecP
                ' Payment rows of the same receipt fill DataGridView2.
                .RowFilter = "Rec_Id='" & UpdateId & "'"
                If .Count > 0 Then
                    Dim theHW_Id As String, theHW_Name As String, theAcc_Id As String, theAcc_Name As String
                    ' The name variables are not reset inside the loop, so each row shows whatever
                    ' FindingDefaultAccount leaves in them for that row's ids.
                    theHW_Id = ""
                    theHW_Name = ""
                    theAcc_Id = ""
                    theAcc_Name = ""
                    Dim Loop2 As Integer
                    For Loop2 = 0 To .Count - 1
                        theHW_Id = .Item(Loop2).Item("HW_Id").ToString
                        theAcc_Id = .Item(Loop2).Item("Acc_Id").ToString
                        Call FindingDefaultAccount(theHW_Id, theHW_Name, theAcc_Id, theAcc_Name)
                        ' Rows are added in step with Loop2, which relies on the Clear above.
                        DataGridView2.Rows.Add()
                        'Date
                        DataGridView2.Rows(Loop2).Cells.Item("TheDate").Value = TranslateDateFromDB(.Item(Loop2).Item("RP_Date"))
                        'HW_Id
                        DataGridView2.Rows(Loop2).Cells.Item("HW_Id").Value = theHW_Id
                        'How_Name
                        DataGridView2.Rows(Loop2).Cells.Item("How").Value = theHW_Name
                        'Acc_Id
                        DataGridView2.Rows(Loop2).Cells.Item("Acc_Id").Value = theAcc_Id
                        'Account_Name
                        DataGridView2.Rows(Loop2).Cells.Item("Account").Value = theAcc_Name
                        'Amount
                        DataGridView2.Rows(Loop2).Cells.Item("ReceExp").Value = FormatNumber(CDec(.Item(Loop2).Item("RP_ReceExp")), DecimalsInt)
                        'Memo
                        DataGridView2.Rows(Loop2).Cells.Item("Memo").Value = .Item(Loop2).Item("RP_Note").ToString
                    Next

                End If
            End With
            theDataview_RecP.Dispose()
            'Enabled Button
            ButDeleteMe.Enabled = True
            ButLast.Visible = True
            ButNext.Visible = True
        Else
            ' When no receipt has UpdateId, the message is shown and both Received_Payment and
            ' this form are disposed; the statement after End If still runs.
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            With Received_Payment
                .Dispose()
            End With
            Me.Dispose()

        End If
        ' This is set last because the CombFrom change handler, reached through the combo fills
        ' above, sets it to False.
        ButSave.Tag = True
    End Sub
    ''' <summary>
    ''' Fills CombHouse with each open house in House_Order, each followed by its open rooms in
    ''' Room_Order, and keeps H in step so that H(i) is the house or room id of item i. HouseId may
    ''' be either kind of id and selects the matching item; with no match, item 0 is selected.
    ''' </summary>
    Private Sub FillInHouse(ByVal HouseId As String)
        Dim LoopHouse As Integer
        Dim LoopSelected As Integer = 0
        ' Clearing first keeps item indexes aligned with H, which is written again from index 0.
        CombHouse.Items.Clear()
        Dim theDataview_House As New DataView(TheDataSet.Tables("H"))
        With theDataview_House
            .RowFilter = "House_CloseYn=False"
            .Sort = "House_Order"
            If theDataview_House.Count > 0 Then
                Dim theDataview_Room As New DataView(TheDataSet.Tables("R"))
                Dim LoopRoom As Integer
                For LoopHouse = 0 To theDataview_House.Count - 1
                    CombHouse.Items.Add(theDataview_House(LoopHouse).Item("House_Name").ToString)
                    ' ReDim Preserve H(Count) leaves one spare slot past the last item, and only
                    ' index Count - 1 is written. Example: after the third item H has indexes 0 to
                    ' 3 and H(2) gets the id.
                    ReDim Preserve H(CombHouse.Items.Count)
                    H(CombHouse.Items.Count - 1) = theDataview_House(LoopHouse).Item("House_Id").ToString
                    If HouseId = theDataview_House(LoopHouse).Item("House_Id").ToString Then
                        LoopSelected = CombHouse.Items.Count - 1
                    End If
                    'Rooms of the house
                    theDataview_Room.RowFilter = "House_Id='" & theDataview_House.Item(LoopHouse).Item("House_Id").ToString & "' and Room_CloseYn=False"
                    ' One room view is reused, with its filter rebuilt for each house.
                    theDataview_Room.Sort = "Room_Order"
                    If theDataview_Room.Count > 0 Then
                        For LoopRoom = 0 To theDataview_Room.Count - 1
                            ' Room items are indented with spaces and repeat the house name before
                            ' the room name.
                            CombHouse.Items.Add("          " & theDataview_House.Item(LoopHouse).Item("House_Name").ToString & " - " & theDataview_Room.Item(LoopRoom).Item("Room_Name").ToString)
                            ReDim Preserve H(CombHouse.Items.Count)
                            H(CombHouse.Items.Count - 1) = theDataview_Room.Item(LoopRoom).Item("Room_Id").ToString
                            If HouseId = theDataview_Room.Item(LoopRoom).Item("Room_Id").ToString Then
                                LoopSelected = CombHouse.Items.Count - 1
                            End If
                        Next
                    End If
                Next
                theDataview_Room.Dispose()
                ' Setting SelectedIndex raises CombHouse_SelectedIndexChanged, which rebuilds
                ' CombFrom; when there are no open houses the combo stays empty and nothing is
                ' selected.
                CombHouse.SelectedIndex = LoopSelected
            End If
        End With
        theDataview_House.Dispose()
    End Sub
    Private Sub CombHouse_SelectedIndexChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles CombHouse.SelectedIndexChanged
        ' Each house change rebuilds the payer list for the newly chosen house without a preferred
        ' payer id.
        Call FillInFrom("")
    End Sub
    ''' <summary>
    ''' Rebuilds CombFrom for the selected house in up to three sections, each opened by a header
    ''' item whose P entry is empty: tenants of the house's open HR rows, open people whose id does
    ''' not start with L, then the person whose id is L followed by the selected id from H. P stays
    ''' parallel to the items, and FromId selects the matching item.
    ''' </summary>
    Public Sub FillInFrom(ByVal FromId As String)
        Dim theLoopSelected As Integer = -1
        CombFrom.Items.Clear()
        If CombHouse.SelectedIndex >= 0 Then
            ' theDataview_HR is a shared view, and its filter stays set to this house's open rows
            ' after the method returns.
            theDataview_HR.RowFilter = "House_Id='" & H(CombHouse.SelectedIndex) & "' and HR_CloseYN=False"
            Dim theDataview_People As New DataView(TheDataSet.Tables("P"))
            Dim theRowtno As Integer = -1
            Dim theDataview_Ten As New DataView(TheDataSet.Tables("T"))
            theDataview_Ten.Sort = "Ten_Id"
            Dim theloop1 As Integer, theLoop2 As Integer
            'เช่าปกติ
            If theDataview_HR.Count > 0 Then
                CombFrom.Items.Add("--------------------------- " & MDI_Main.AddMenu_AddTenant.Text & " ----------------------------")
                ' P is restarted with one empty entry that matches the header item.
                ReDim P(0)
                P(0) = ""
                For theloop1 = 0 To theDataview_HR.Count - 1
                    ' HR rows whose tenant is not in T add no item, so P only tracks items
                    ' actually added.
                    theRowtno = theDataview_Ten.Find(theDataview_HR.Item(theloop1).Item("Ten_Id").ToString)
                    If theRowtno > -1 Then
                        CombFrom.Items.Add(theDataview_Ten(theRowtno).Item("Ten_Company").ToString)
                        ReDim Preserve P(CombFrom.Items.Count)
                        P(CombFrom.Items.Count - 1) = theDataview_Ten(theRowtno).Item("Ten_Id").ToString
                        If FromId = theDataview_Ten(theRowtno).Item("Ten_Id").ToString Then
                            theLoopSelected = CombFrom.Items.Count - 1
                        End If
                    End If
                Next
            End If
            'เจ้าของ
            theDataview_People.RowFilter = "Peop_CloseYn=False"
            theDataview_People.Sort = "Peop_Sort"
            If theDataview_People.Count > 0 Then
                CombFrom.Items.Add("------------------------ " & MDI_Main.EditMenu_Target.Text & " -------------------------")
                ReDim Preserve P(CombFrom.Items.Count)
                P(CombFrom.Items.Count - 1) = ""
                For theLoop2 = 0 To theDataview_People.Count - 1
                    ' Ids starting with L are left out here; the L entry for this house has its
                    ' own section below.
                    If theDataview_People.Item(theLoop2).Item("Peop_Id").ToString.Substring(0, 1) <> "L" Then
                        CombFrom.Items.Add(theDataview_People.Item(theLoop2).Item("Peop_Name").ToString)
                        ReDim Preserve P(CombFrom.Items.Count)
                        P(CombFrom.Items.Count - 1) = theDataview_People.Item(theLoop2).Item("Peop_Id").ToString
                        If FromId = theDataview_People.Item(theLoop2).Item("Peop_Id").ToString Then
                            theLoopSelected = CombFrom.Items.Count - 1
                        End If
                    End If

                Next
            End If
            ' Only the first person whose id is L followed by the selected house or room id is
            ' shown.
            theDataview_People.RowFilter = "Peop_Id='L" & H(CombHouse.SelectedIndex) & "'"
            If theDataview_People.Count > 0 Then
                CombFrom.Items.Add("------------------------ " & My.Resources.FormTitle.String8 & " -------------------------")
                ReDim Preserve P(CombFrom.Items.Count)
                P(CombFrom.Items.Count - 1) = ""
                CombFrom.Items.Add(theDataview_People(0).Item("Peop_Name").ToString)
                ReDim Preserve P(CombFrom.Items.Count)
                P(CombFrom.Items.Count - 1) = theDataview_People(0).Item("Peop_Id").ToString
                If FromId = theDataview_People(0).Item("Peop_Id").ToString Then
                    theLoopSelected = CombFrom.Items.Count - 1
                End If
            End If
            'Adding new people >>>>>>>>>>>>>>>
            If theLoopSelected = -1 Then
                ' When FromId is not among the listed entries, for example a tenant with no open
                ' HR row for this house, the whole tenant table and then the whole people table
                ' are searched and the match is appended so a stored payer still shows. With no
                ' match, item 0 is selected; it is a header, so the CombFrom handler moves to the
                ' item after it.
                theDataview_Ten.RowFilter = ""
                theDataview_Ten.Sort = "Ten_Id"
                theRowtno = theDataview_Ten.Find(FromId)
                If theRowtno > -1 Then
                    CombFrom.Items.Add(theDataview_Ten(theRowtno).Item("Ten_Company").ToString)
                    ReDim Preserve P(CombFrom.Items.Count)
                    P(CombFrom.Items.Count - 1) = theDataview_Ten(theRowtno).Item("Ten_Id").ToString
                    theLoopSelected = CombFrom.Items.Count - 1
                Else
                    theDataview_People.RowFilter = ""
                    theDataview_People.Sort = "Peop_Id"
                    theRowtno = theDataview_People.Find(FromId)
                    If theRowtno > -1 Then
                        CombFrom.Items.Add(theDataview_People(theRowtno).Item("Peop_Name").ToString)
                        ReDim Preserve P(CombFrom.Items.Count)
                        P(CombFrom.Items.Count - 1) = theDataview_People(theRowtno).Item("Peop_Id").ToString
                        theLoopSelected = CombFrom.Items.Count - 1
                    Else
                        If CombFrom.Items.Count > 0 Then theLoopSelected = 0
                    End If
                End If
            End If
            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
            CombFrom.SelectedIndex = theLoopSelected
            theDataview_Ten.Dispose()
            theDataview_People.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Header items carry an empty id in P, so choosing one moves the selection one item down,
    ''' which raises this handler again for that item. Otherwise the id goes into CombFrom.Tag; ids
    ''' starting with T call FindingBoneDeposit, any other id clears HR_Id, and FindingTenantBalance
    ''' runs in both cases.
    ''' </summary>
    Private Sub CombFrom_SelectedIndexChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
                                              Handles CombFrom.SelectedIndexChanged
        If P(CombFrom.SelectedIndex) = "" Then
            CombFrom.SelectedIndex = CombFrom.SelectedIndex + 1
        Else
            CombFrom.Tag = P(CombFrom.SelectedIndex)
            If P(CombFrom.SelectedIndex).Substring(0, 1) = "T" Then
                Call FindingBoneDeposit()
            Else
                ' Only a tenant's receipt belongs to a lease.
                HR_Id = ""
            End If
            Call FindingTenantBalance()
        End If
        ' Any payer change sets ButSave.Tag to False, and FindingDataRow sets it back to True once
        ' loading ends.
        ButSave.Tag = False
    End Sub
End Class
