' Edits one agreement row of the HR table, which ties a tenant to a house or a room and holds its
' rent, payment period, contract and stop dates, discount period, reminders and closed flag. Load
' fills the unit, property, payment-way and account combos, then either clears the fields for a
' new row (UpdateId empty) or copies the row named by UpdateId into the controls. Several controls
' keep state in their Tag: each date box holds its date in yyyy/MM/dd form, or "False" when it
' does not parse; TxtRental holds the rounded rent; CheckStopYn holds the closed state as loaded;
' SaveBut turns False on most edits and is set True after loading. SaveMe checks the input,
' inserts or updates the row, can reopen a closed house, room or tenant, and then writes the
' reminder entries through SaveCalendare.
Imports System.Data.OleDb

Public Class Rental_Detail
    ''' <summary>
    ''' The masked date box that last opened the popup calendar; MonthCalendar1_DateSelected writes
    ''' the picked date into it.
    ''' </summary>
    Dim actionObject As MaskedTextBox
    ''' <summary>
    ''' HR_Id of the agreement being edited, or empty while adding one. SaveMe stores the generated
    ''' id here after an insert, so SaveCalendare and any dialog opened after that save use the new
    ''' id.
    ''' </summary>
    Public UpdateId As String = ""
    ''' <summary>
    ''' Saved to UBfield_01 as "In" when True and "Ex" when False; on load, any stored value other
    ''' than "Ex" reads as True.
    ''' </summary>
    Public Temps_TaxInorEx As Boolean = True
    ''' <summary>
    ''' Round-tripped through UBfield_02; this form loads and saves it but has no control for it.
    ''' </summary>
    Public Temps_Memo As String = ""
    ''' <summary>
    ''' Parallel to the combo items: HW(i) and HA(i) hold How_Id and How_DefaultAccount of CombHow
    ''' item i, and A(i) holds Acc_Id of CombAccount item i. Each array is sized one slot past its
    ''' item count.
    ''' </summary>
    Private HW(), HA(), A() As String
    ''' <summary>
    ''' Always indexed with CombHouse.SelectedIndex, so it must be rebuilt together with the
    ''' CombHouse items, as FillInHouse does.
    ''' </summary>
    Private ProptyId() As String

    Private Sub Rental_Detail_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Keeps the calendar's current Left as the base that MTxtCountractDate_GotFocus offsets
        ' from; DiscountDateFrom_GotFocus sets Left directly instead.
        MonthCalendar1.Tag = MonthCalendar1.Left
    End Sub

    Private Sub Rental_Detail_Click(sender As Object, e As System.EventArgs) Handles Me.Click, TableLayoutPanel10.Click, TableLayoutPanel2.Click, TableLayoutPanel5.Click
        ' Clicking the form or one of these panels hides the popup calendar and moves focus to
        ' SaveBut, so a focused date box loses focus.
        MonthCalendar1.Visible = False
        SaveBut.Focus()
    End Sub

    Private Sub Rental_Detail_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The title joins the main window's edit-menu caption with a resource string.
        Me.Text = MDI_Main.EditMenu.Text & " " & My.Resources.FormTitle.String6

        ' These Tags start as empty strings rather than Nothing. SaveMe overwrites them from the
        ' box text before any of its checks.
        MTxtEndDate.Tag = ""
        MTxtCountractDate.Tag = ""

        '---Hide thing for Basic Versionn-----------------
        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
            ' In the Basic and Trial_Basic editions these controls are only hidden. CombAccount is
            ' still filled and its selection is still saved, so it still needs at least one open
            ' account.
            ButMetter.Visible = False
            ButAddH.Visible = False
            CombAccount.Visible = False
            Label5.Visible = False
            CheckRemine.Visible = False
            CheckNextcountractRemin.Visible = False
            ButtInvoiceTemplate.Visible = False
        End If
        '---ฟิล์ด Unit-----

        CombUnit.Items.Clear()
        ' The index of each CombUnit item is the code stored in HR_RentalUnit and passed to
        ' UnitSimpleStr and the end-date functions, so the order of UnitStr fixes the meaning of
        ' the stored values.
        For i As Integer = 0 To UnitStr.Length - 1
            CombUnit.Items.Add(UnitStr(i))
        Next

        ' All four date boxes share one mask, and DateTimePicker1 uses the Dateformat setting. Row
        ' 0 of table S is read as the settings row everywhere in this form.
        MTxtCountractDate.Mask = MaskDateformatStr
        MTxtEndDate.Mask = MaskDateformatStr
        DiscountDateFrom.Mask = MaskDateformatStr
        DiscountDateto.Mask = MaskDateformatStr

        DateTimePicker1.CustomFormat = TheDataSet.Tables("S").Rows(0)("Dateformat")

        ' An empty UpdateId selects the new-agreement path; any other value must be an existing
        ' HR_Id, or FindingDataRow closes the form.
        If UpdateId = "" Then
            CleanDataRow()
        Else
            FindingDataRow()
        End If
    End Sub
    ''' <summary>
    ''' Resets the controls for a new agreement. The tenant label is not touched here.
    ''' </summary>
    Private Sub CleanDataRow()
        FillInHouse("")
        CombHouse.Enabled = True
        ' A new agreement starts at one payment per period with the first unit.
        NumericPayment.Value = 1
        CombUnit.SelectedIndex = 0
        LblUnit.Text = UnitSimpleStr(CombUnit.SelectedIndex)
        TxtCountractNo.Text = ""
        ' The held bond and deposit start at zero. Their Tags are Decimal zero, which
        ' CheckStopYn_CheckedChanged requires before it lets an agreement be closed.
        LblKeepBond.Text = FormatNumber(0, DecimalsInt)
        LblKeepDeposit.Text = FormatNumber(0, DecimalsInt)
        LblKeepBond.Tag = 0D
        LblKeepDeposit.Tag = 0D
        ' A Nothing Tag means no payment has been recorded, so CountingPayPior and SaveCalendare
        ' count from DateTimePicker1 instead.
        LblLastPayment.Tag = Nothing
        LblLastPayment.Text = ""
        ' With an empty id both fills select their first item without a warning.
        FillInPyament("")
        FillInaAccount("")

        Temps_TaxInorEx = True
        Temps_Memo = ""
        ' This runs last because filling the combos raises the change handlers that set
        ' SaveBut.Tag to False.
        SaveBut.Tag = True
        ' Contract files are keyed by UpdateId, so the button stays off until the agreement has a
        ' saved row.
        ButContract.Enabled = False
    End Sub
    ''' <summary>
    ''' Loads the row whose HR_Id equals UpdateId into the controls. If no row matches, a message is
    ''' shown and the form is disposed. Several assignments below raise change handlers, which is
    ''' why CountingPayPior and the SaveBut.Tag reset come at the end.
    ''' </summary>
    Private Sub FindingDataRow()
        Dim TempDV As New DataView(TheDataSet.Tables("HR"))
        ' DataView.Find searches on the Sort column, so Sort must be set before Find.
        TempDV.Sort = "HR_Id"

        Dim Findindex As Integer = TempDV.Find(UpdateId)
        If Findindex > -1 Then
            ' LblTenant.Tag keeps the Ten_Id that is used for saving and for the open-agreement
            ' checks. The company name is shown only when the tenant row exists; otherwise the
            ' label text is left as it was.
            LblTenant.Tag = TempDV(Findindex)("Ten_Id").ToString
            Dim DV As New DataView(TheDataSet.Tables("T"))
            DV.Sort = "Ten_Id"
            Dim Findindex2 As Integer = DV.Find(TempDV(Findindex)("Ten_Id").ToString)
            If Findindex2 > -1 Then
                LblTenant.Text = DV(Findindex2)("Ten_Company").ToString
            End If
            ' Passing the stored id makes FillInHouse list that house or room even when it is
            ' closed, and select it.
            FillInHouse(TempDV(Findindex)("House_Id").ToString)
            ' An id starting with "H" is a house, anything else a room. CombHouse.Tag always ends
            ' up holding a house id, the room's parent for rooms. A house or room missing from the
            ' tables is not listed, so the placeholder is selected and the Tag is left unset.
            If ProptyId(CombHouse.SelectedIndex).Substring(0, 1) = "H" Then
                CombHouse.Tag = ProptyId(CombHouse.SelectedIndex)
            Else
                Dim DV5 As New DataView(TheDataSet.Tables("R"))
                DV5.RowFilter = "Room_Id='" & ProptyId(CombHouse.SelectedIndex) & "'"

                If DV5.Count > 0 Then
                    CombHouse.Tag = DV5(0)("House_Id").ToString
                End If
                DV5.Dispose()
            End If

            ' The property of an existing agreement cannot change. The UPDATE statement does not
            ' write House_Id, and CombHouse_SelectedIndexChanged acts only while adding.
            CombHouse.Enabled = False

            ' Setting Text raises TxtRental_TextChanged, which recomputes the Tag from the text
            ' and marks the form as changed. SaveBut.Tag is reset further down.
            TxtRental.Tag = FormatNumber(Rounding45(TempDV(Findindex)("HR_Rental")), DecimalsInt)
            TxtRental.Text = TxtRental.Tag
            ' The stored unit is a CombUnit index. Changing it raises
            ' CombUnit_SelectedIndexChanged, which recounts before the payment dates are loaded,
            ' so the recount below gives the final value.
            CombUnit.SelectedIndex = TempDV(Findindex)("HR_RentalUnit")
            ' The stored count arrives as a string and is converted implicitly to the control's
            ' Decimal value.
            NumericPayment.Value = TempDV(Findindex)("HR_Payment").ToString
            LblUnit.Text = UnitSimpleStr(CombUnit.SelectedIndex)

            TxtCountractNo.Text = TempDV(Findindex)("HR_contractNo").ToString

            ' An empty database date leaves the box empty. Otherwise TranslateDateFromDB turns the
            ' stored text into the display form that the mask expects.
            If TempDV(Findindex)("HR_contractEndDate").ToString <> "" Then
                MTxtCountractDate.Text = TranslateDateFromDB(TempDV(Findindex)("HR_contractEndDate").ToString)
            Else
                MTxtCountractDate.Text = ""
            End If

            ' DateTimePicker1_ValueChanged recounts only while adding, so this assignment does not
            ' recount an existing agreement.
            DateTimePicker1.Value = TranslateDate(TempDV(Findindex)("HR_Date").ToString)

            If TempDV(Findindex)("HR_StopDate").ToString <> "" Then
                MTxtEndDate.Text = TranslateDateFromDB(TempDV(Findindex)("HR_StopDate").ToString)
            Else
                MTxtEndDate.Text = ""
            End If


            TxtMemo.Text = TempDV(Findindex)("HR_Memo").ToString

            ' The stored reminder flags convert implicitly to Boolean.
            CheckRemine.Checked = TempDV(Findindex)("HR_NextPayRemin")
            CheckNextcountractRemin.Checked = TempDV(Findindex)("HR_NextCountractRemin")

            ' The Tag keeps the closed state as loaded, and is set before the box is ticked.
            ' CheckStopYn_CheckedChanged validates only when Checked differs from it, so loading
            ' the stored state or reverting the box inside that handler does not validate again.
            CheckStopYn.Tag = CBool(TempDV(Findindex)("HR_CloseYn"))
            CheckStopYn.Checked = CheckStopYn.Tag
            ' The labels show the amounts through CheckNegative, while the Tags keep the raw
            ' stored values that CheckStopYn_CheckedChanged compares with zero.
            LblKeepBond.Text = CheckNegative(TempDV(Findindex)("HR_KeepBone"))
            LblKeepDeposit.Text = CheckNegative(TempDV(Findindex)("HR_KeepDeposit"))
            LblKeepBond.Tag = TempDV(Findindex)("HR_KeepBone")
            LblKeepDeposit.Tag = TempDV(Findindex)("HR_KeepDeposit")

            ' LblLastPayment.Tag keeps the stored last-payment date for CountingPayPior and
            ' SaveCalendare. When no payment has been made, the label shows the start date but the
            ' Tag stays Nothing.
            If TempDV(Findindex)("HR_LastPaymentdate").ToString <> "" Then
                LblLastPayment.Tag = TempDV(Findindex)("HR_LastPaymentdate").ToString
                LblLastPayment.Text = TranslateDateFromDB(TempDV(Findindex)("HR_LastPaymentdate").ToString)
            Else
                LblLastPayment.Tag = Nothing
                LblLastPayment.Text = TranslateDateFromDB(TempDV(Findindex)("HR_Date").ToString)
            End If


            ' Setting either discount box raises DiscountDateFrom_TextChanged, which recomputes
            ' both discount Tags and LblDays from the text.
            If TempDV(Findindex)("HR_DiscountStartDate").ToString <> "" Then
                DiscountDateFrom.Text = TranslateDateFromDB(TempDV(Findindex)("HR_DiscountStartDate").ToString)
            Else
                DiscountDateFrom.Text = ""
            End If

            If TempDV(Findindex)("HR_DiscountEndDate").ToString <> "" Then
                DiscountDateto.Text = TranslateDateFromDB(TempDV(Findindex)("HR_DiscountEndDate").ToString)
            Else
                DiscountDateto.Text = ""
            End If


            ' An id that is no longer listed gives a warning and falls back to the first item. For
            ' accounts this happens when the stored account is closed, because only open accounts
            ' are listed.
            FillInPyament(TempDV(Findindex)("HW_Id").ToString)
            FillInaAccount(TempDV(Findindex)("Acc_Id").ToString)

            ' Recounts with the unit, the payment count and the last-payment date all loaded.
            CountingPayPior()

            SaveBut.Tag = True

            DV.Dispose()

            ' Any value other than "Ex" in UBfield_01 loads as tax-inclusive.
            Temps_TaxInorEx = IIf(TempDV(Findindex)("UBfield_01").ToString = "Ex", False, True)
            Temps_Memo = TempDV(Findindex)("UBfield_02").ToString
            ButContract.Enabled = True
        Else
            ' The form is disposed when UpdateId names no row.
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Me.Dispose()
        End If
        TempDV.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds the property list. Item 0 is a placeholder, then each open house by House_Order
    ''' followed by its open rooms, indented; the property named by HouseId and its house are listed
    ''' even when closed. ProptyId runs parallel to the items. For example, a
    ''' house with two rooms gives items [placeholder, house, house - room1, house - room2] and ids
    ''' [Non, houseId, room1Id, room2Id]. HouseId may be a house or a room id; no match selects the
    ''' placeholder.
    ''' </summary>
    Private Sub FillInHouse(ByVal HouseId As String)
        Dim HouseDV As DataView
        Dim F As Integer = -1
        Dim x As Integer = -1
        Dim S As Integer = -1
        CombHouse.Items.Clear()
        CombHouse.Items.Add(My.Resources.MsgBoxGeneral.String12)

        ' Restarts the parallel id list with only the placeholder's "Non" slot.
        ReDim ProptyId(0)
        ProptyId(0) = "Non"

        ' When HouseId is a room, ParentId becomes its house, so the house filter below also lists
        ' that room's parent even if the house is closed.
        Dim ParentId As String = HouseId
        Dim RoomDV_P As New DataView(TheDataSet.Tables("R"))
        RoomDV_P.RowFilter = "Room_Id='" & HouseId & "'"
        If RoomDV_P.Count > 0 Then
            ParentId = RoomDV_P(0)("House_Id").ToString
        End If
        RoomDV_P.Dispose()

        HouseDV = New DataView(TheDataSet.Tables("H"))

        ' Closed houses are skipped unless the house is ParentId. With HouseId empty, only open
        ' houses are listed.
        HouseDV.RowFilter = "House_CloseYn=False or House_Id='" & ParentId & "'"
        HouseDV.Sort = "House_Order"

        If HouseDV.Count > 0 Then
            Dim RoomDV_FVIH As New DataView(TheDataSet.Tables("R"))
            For I As Integer = 0 To HouseDV.Count - 1


                CombHouse.Items.Add(HouseDV(I)("House_Name").ToString)
                ' The array is resized to Items.Count, one slot more than needed, and the id goes
                ' into the last item's index. For example, after the placeholder and the first
                ' house Count is 2, ProptyId has slots 0 to 2, and the house id goes into slot 1.
                ReDim Preserve ProptyId(CombHouse.Items.Count)
                ProptyId(CombHouse.Items.Count - 1) = HouseDV(I)("House_Id").ToString
                ' S remembers the item whose id equals HouseId; no match leaves it at -1, and the
                ' placeholder is selected.
                If HouseId = HouseDV(I)("House_Id").ToString Then
                    S = CombHouse.Items.Count - 1
                End If

                ' Each house lists its open rooms, plus the room named by HouseId even if that
                ' room is closed.
                RoomDV_FVIH.RowFilter = "House_Id='" & HouseDV(I)("House_Id").ToString & "' and (Room_CloseYn=False or Room_Id='" & HouseId & "')"
                RoomDV_FVIH.Sort = "Room_Order"

                If RoomDV_FVIH.Count > 0 Then
                    For II As Integer = 0 To RoomDV_FVIH.Count - 1
                        ' Rooms are shown indented under their house as "house - room", with the
                        ' same index in ProptyId holding the Room_Id.
                        CombHouse.Items.Add("          " & HouseDV(I)("House_Name").ToString & " - " & RoomDV_FVIH(II)("Room_Name").ToString)
                        ReDim Preserve ProptyId(CombHouse.Items.Count)
                        ProptyId(CombHouse.Items.Count - 1) = RoomDV_FVIH(II)("Room_Id").ToString
                        If HouseId = RoomDV_FVIH(II)("Room_Id").ToString Then
                            S = CombHouse.Items.Count - 1
                        End If
                    Next
                End If
            Next
            RoomDV_FVIH.Dispose()
        End If

        HouseDV.Dispose()

        If CombHouse.Items.Count > 0 Then
            If S > -1 Then
                CombHouse.SelectedIndex = S
            Else
                CombHouse.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lists every row of table HW in How_Sort order, with no closed filter, and selects the item
    ''' whose How_Id equals TheSelectionId. An empty id selects the first item silently; an id that
    ''' is not found warns and selects the first item.
    ''' </summary>
    Private Sub FillInPyament(ByVal TheSelectionId As String)
        Dim TempDV As DataView
        Dim F As Long = -1

        TempDV = New DataView(TheDataSet.Tables("HW"))
        TempDV.Sort = "How_Sort"

        ' Sized one slot past the row count, matching the other parallel arrays.
        ReDim HW(TempDV.Count), HA(TempDV.Count)

        CombHow.Items.Clear()
        If TempDV.Count > 0 Then
            For I As Integer = 0 To TempDV.Count - 1
                CombHow.Items.Add(TempDV(I)("How_Name").ToString)
                HW(I) = TempDV(I)("How_Id").ToString
                HA(I) = TempDV(I)("How_DefaultAccount").ToString
                If TempDV(I)("How_Id").ToString = TheSelectionId Then
                    F = I
                End If
            Next
        End If

        If TheSelectionId = "" Then
            F = 0
        ElseIf TheSelectionId <> "" AndAlso F = -1 Then
            MsgBox(My.Resources.MsgBoxGeneral.String98, MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            F = 0
        End If

        CombHow.SelectedIndex = F
        TempDV.Dispose()
    End Sub
    ''' <summary>
    ''' Lists only open accounts in Acc_Sort order and fills A in step. Selection follows the same
    ''' rules as FillInPyament: empty selects the first item silently, and an unknown or closed
    ''' account warns and selects the first item.
    ''' </summary>
    Private Sub FillInaAccount(ByVal TheSelectionId As String)
        Dim I As Integer
        Dim TempDV As New DataView(TheDataSet.Tables("A"))
        TempDV.RowFilter = "Acc_CloseYn=False"
        TempDV.Sort = "Acc_Sort"
        ReDim A(TempDV.Count)
        Dim Findid As Integer = -1
        CombAccount.Items.Clear()
        If TempDV.Count > 0 Then
            For I = 0 To TempDV.Count - 1
                CombAccount.Items.Add(TempDV(I)("Acc_Name").ToString)
                A(I) = TempDV(I)("Acc_Id").ToString
                If TempDV(I)("Acc_Id").ToString = TheSelectionId Then
                    Findid = I
                End If
            Next
        End If

        If TheSelectionId = "" Then
            Findid = 0
        ElseIf TheSelectionId <> "" AndAlso Findid = -1 Then
            MsgBox(My.Resources.MsgBoxGeneral.String97, MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            Findid = 0
        End If

        CombAccount.SelectedIndex = Findid
        TempDV.Dispose()
    End Sub

    ''' <summary>
    ''' Shows in LblPayPior the date returned by findingEndDate0 or findingEndDate1, chosen by the
    ''' DateCountingRule setting. The inputs are a base date, the CombUnit index and the payment
    ''' count. Any rule value other than 0 or 1 leaves the label unchanged.
    ''' </summary>
    Private Sub CountingPayPior()
        Dim DateValue As Date

        ' The base is the last recorded payment, or the agreement start date when none is
        ' recorded.
        If LblLastPayment.Tag Is Nothing Then
            DateValue = DateTimePicker1.Value
        Else
            DateValue = TranslateDate(LblLastPayment.Tag)
        End If


        Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
            Case 0
                LblPayPior.Text = Format(findingEndDate0(DateValue, CombUnit.SelectedIndex, Convert.ToInt32(NumericPayment.Value)), TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)
            Case 1
                LblPayPior.Text = Format(findingEndDate1(DateValue, CombUnit.SelectedIndex, Convert.ToInt32(NumericPayment.Value)), TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)
        End Select

    End Sub
    ''' <summary>
    ''' The form closes only when SaveMe succeeds. On a validation or database error it stays open
    ''' with the input intact.
    ''' </summary>
    Private Sub SaveBut_Click(sender As Object, e As EventArgs) Handles SaveBut.Click
        If SaveMe() Then
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns True after the row is inserted or updated. It returns False on validation messages
    ''' or database errors, and also when no new id can be generated, because a Function that ends
    ''' without Return gives False.
    ''' </summary>
    Private Function SaveMe() As Boolean
        Dim ErrMsg As String = ""

        ' TranslateDateForDB results are read here as three cases: "False" for text that does not
        ' parse, "" for an empty box, and otherwise a yyyy/MM/dd string. The discount Tags are
        ' kept current by DiscountDateFrom_TextChanged instead.
        MTxtCountractDate.Tag = TranslateDateForDB(MTxtCountractDate.Text.ToString)
        MTxtEndDate.Tag = TranslateDateForDB(MTxtEndDate.Text.ToString)

        ' These checks form one ElseIf chain. End-before-start is checked only when every date
        ' parsed, and the half-filled discount period only when no earlier check failed.
        ' Invalid dates are cleared so the user must re-enter them.
        If MTxtCountractDate.Tag = "False" Or MTxtEndDate.Tag = "False" Or DiscountDateFrom.Tag = "False" Or DiscountDateto.Tag = "False" Then
            ErrMsg &= My.Resources.MsgBoxGeneral.String23 & vbCrLf & vbCrLf
            If MTxtCountractDate.Tag = "False" Then
                MTxtCountractDate.Text = ""
            End If
            If MTxtEndDate.Tag = "False" Then
                MTxtEndDate.Text = ""
            End If

            ' Both discount boxes are cleared even when only one is invalid. Clearing raises
            ' DiscountDateFrom_TextChanged, which resets both Tags to empty.
            If DiscountDateFrom.Tag = "False" Or DiscountDateto.Tag = "False" Then
                DiscountDateFrom.Text = ""
                DiscountDateto.Text = ""
            End If
        ElseIf MTxtEndDate.Tag <> "" AndAlso TranslateDate(MTxtEndDate.Tag) < DateTimePicker1.Value Then
            ErrMsg &= vbCrLf & My.Resources.MsgBoxGeneral.String15
        ElseIf (DiscountDateFrom.Tag <> "" Or DiscountDateto.Tag <> "") AndAlso (DiscountDateFrom.Tag = "" Or DiscountDateto.Tag = "") Then
            ErrMsg &= vbCrLf & My.Resources.MsgBoxGeneral.String78
        End If
        ' A closed agreement may not keep either reminder. Otherwise a contract reminder needs a
        ' contract date, because SaveCalendare uses that date for the entry's start and end days.
        If CheckStopYn.Checked AndAlso (CheckNextcountractRemin.Checked OrElse CheckRemine.Checked) Then
            ErrMsg &= vbCrLf & My.Resources.MsgBoxGeneral.String53
        ElseIf CheckNextcountractRemin.Checked AndAlso MTxtCountractDate.Tag = "" Then
            ErrMsg &= vbCrLf & My.Resources.MsgBoxGeneral.String54
        End If

        ' Closing an agreement requires a stop date.
        If CheckStopYn.Checked Then
            If MTxtEndDate.Tag = "" Then
                ErrMsg &= vbCrLf & My.Resources.MsgBoxGeneral.String60
            End If
        End If

        ' Index 0 is the placeholder, so a real house or room must be chosen.
        If CombHouse.SelectedIndex = 0 Then
            ErrMsg &= vbCrLf & My.Resources.MsgBoxGeneral.String12 & " " & LblTitleHouse.Text
        End If

        If ErrMsg = "" Then
            Dim TempDate As String = ""
            ' The Tags are yyyy/MM/dd strings, so comparing them as text orders them by date.
            ' Reversed ends are swapped before saving. Only the Tags are swapped; the boxes keep
            ' the text as typed.
            If DiscountDateto.Tag < DiscountDateFrom.Tag Then
                TempDate = DiscountDateFrom.Tag
                DiscountDateFrom.Tag = DiscountDateto.Tag
                DiscountDateto.Tag = TempDate
            End If

            ' Generates a fresh HR_Id and inserts; otherwise updates the existing row.
            If UpdateId = "" Then
                Dim TempDV As New DataView(TheDataSet.Tables("HR"))
                TempDV.RowFilter = ""
                TempDV.Sort = "HR_Id"
                Dim I As Long = 0

                Do
                    I += 1

                    ' The counter grows until the id is not found in the loaded HR table. Month
                    ' and day are added without padding, so month 1 with day 12 and month 11 with
                    ' day 2 both add the digits 112; the Find check still prevents duplicates.
                    UpdateId = "HR" & Now.Year & Now.Month & Now.Day & I.ToString

                    ' After the message, the empty id ends the loop when no row has an empty
                    ' HR_Id, and the insert below is skipped.
                    If UpdateId.Length > 30 Then
                        MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        UpdateId = ""
                    End If
                Loop Until TempDV.Find(UpdateId) = -1

                If UpdateId <> "" Then
                    ' OleDb binds these parameters by position, not by name, so the Add calls must
                    ' follow the order of the VALUES list.
                    Dim SqlCommand As New OleDbCommand("INSERT INTO [HR](HR_Id,Ten_Id,House_Id,HR_ContractNo,HR_Date,HR_ContractEndDate,HR_StopDate,HR_Rental,HR_RentalUnit,HR_Payment,HR_NextPayRemin,HR_NextCountractRemin,HR_CloseYn,HR_Memo,HW_Id,Acc_Id,HR_DiscountStartDate,HR_DiscountEndDate,UBfield_01,UBfield_02) VALUES(@HR_Id,@Ten_Id,@House_Id,@HR_ContractNo,@HR_Date,@HR_ContractEndDate,@HR_StopDate,@HR_Rental,@HR_RentalUnit,@HR_Payment,@HR_NextPayRemin,@HR_NextCountractRemin,@HR_CloseYn,@HR_Memo,@HW_Id,@Acc_Id,@HR_DiscountStartDate,@HR_DiscountEndDate,@TempS_TaxInOrEx,@Temps_Memo)", strConnA)
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_Id", UpdateId))
                    SqlCommand.Parameters.Add(New OleDbParameter("@Ten_Id", LblTenant.Tag))
                    SqlCommand.Parameters.Add(New OleDbParameter("@House_Id", ProptyId(CombHouse.SelectedIndex)))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_ContractNo", TxtCountractNo.Text))
                    ' The backslash makes the slash literal, so the stored text uses "/" whatever
                    ' the culture's date separator is. The other stored dates use the same
                    ' yyyy/MM/dd form.
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_Date", Format(DateTimePicker1.Value, "yyyy\/MM\/dd")))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_ContractEndDate", MTxtCountractDate.Tag))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_StopDate", MTxtEndDate.Tag))

                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_Rental", TxtRental.Tag))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_RentalUnit", CombUnit.SelectedIndex))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_Payment", NumericPayment.Value))

                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_NextPayRemin", CheckRemine.Checked))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_NextCountractRemin", CheckNextcountractRemin.Checked))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_CloseYn", CheckStopYn.Checked))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_Memo", TxtMemo.Text))

                    SqlCommand.Parameters.Add(New OleDbParameter("@HW_Id", HW(CombHow.SelectedIndex)))
                    SqlCommand.Parameters.Add(New OleDbParameter("@Acc_Id", A(CombAccount.SelectedIndex)))

                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_DiscountStartDate", DiscountDateFrom.Tag))
                    SqlCommand.Parameters.Add(New OleDbParameter("@HR_DiscountEndDate", DiscountDateto.Tag))
                    ' The tax flag is stored as "In" or "Ex", which FindingDataRow reads back.
                    SqlCommand.Parameters.Add(New OleDbParameter("@TempS_TaxInOrEx", IIf(Temps_TaxInorEx, "In", "Ex")))
                    SqlCommand.Parameters.Add(New OleDbParameter("@TempS_Memo", Temps_Memo))

                    Try
                        ' Both connections are opened here and closed in Finally, so the refresh
                        ' calls after the insert run while they are open.
                        strConn.Open()
                        strConnA.Open()

                        SqlCommand.ExecuteNonQuery()

                        ' SaveCalendare runs after UpdateId holds the new id, so its entries
                        ' reference the inserted row.
                        GetRental()
                        SaveCalendare()
                        ReloadTreeView()
                        MDI_Main.CheckforReload()

                        Return True

                    Catch Ex As Exception
                        ' The code after the resource text marks which save step failed.
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "RD_SBC3" & vbCrLf & Ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        Return False
                    Finally
                        strConn.Close()
                        strConnA.Close()

                        SqlCommand.Dispose()
                    End Try
                End If
            Else
                ' Ten_Id and House_Id are not in the SET list, so the tenant and property of an
                ' existing row never change. Parameters are positional, so @HR_Id is added last to
                ' match the WHERE clause.
                Dim SqlCommand As New OleDbCommand("UPDATE [HR] SET HR_ContractNo=@HR_ContractNo,HR_Date=@HR_Date,HR_ContractEndDate=@HR_ContractEndDate,HR_StopDate=@HR_StopDate,HR_Rental=@HR_Rental,HR_RentalUnit=@HR_RentalUnit,HR_Payment=@HR_Payment,HR_NextPayRemin=@HR_NextPayRemin,HR_NextCountractRemin=@HR_NextCountractRemin,HR_CloseYn=@HR_CloseYn,HR_Memo=@HR_Memo,HW_Id=@HW_Id,Acc_Id=@Acc_Id,HR_DiscountStartDate=@HR_DiscountStartDate,HR_DiscountEndDate=@HR_DiscountEndDate,UBfield_01=@TempS_TaxInOrEx,UBfield_02=@Temps_Memo WHERE [HR_Id] = @HR_Id", strConnA)

                ' The house id is filled in later, depending on whether the selection is a room or
                ' a house.
                Dim SqlCommand2 As New OleDbCommand("Update H Set House_CloseYn=False where House_Id=@HouseId", strConn)
                SqlCommand2.Parameters.Add(New OleDbParameter("@HouseId", OleDbType.Char))


                Dim SqlCommand2A As New OleDbCommand("Update R Set Room_CloseYn=False where Room_Id=@RoomId", strConn)
                ' Bound to the current selection, which is a room id only when a room is selected.
                SqlCommand2A.Parameters.Add(New OleDbParameter("@RoomId", ProptyId(CombHouse.SelectedIndex)))

                Dim SqlCommand3 As New OleDbCommand("UPdate T set Ten_CloseYn=False where Ten_Id=@Ten_Id", strConn)
                SqlCommand3.Parameters.Add(New OleDbParameter("@Ten_Id", LblTenant.Tag & ""))

                SqlCommand.Parameters.Add(New OleDbParameter("@HR_ContractNo", TxtCountractNo.Text))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_Date", Format(DateTimePicker1.Value, "yyyy\/MM\/dd")))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_ContractEndDate", MTxtCountractDate.Tag))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_StopDate", MTxtEndDate.Tag))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_Rental", TxtRental.Tag))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_RentalUnit", CombUnit.SelectedIndex))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_Payment", NumericPayment.Value))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_NextPayRemin", CheckRemine.Checked))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_NextCountractRemin", CheckNextcountractRemin.Checked))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_CloseYn", CheckStopYn.Checked))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_Memo", TxtMemo.Text))
                SqlCommand.Parameters.Add(New OleDbParameter("@HW_Id", HW(CombHow.SelectedIndex)))
                SqlCommand.Parameters.Add(New OleDbParameter("@Acc_Id", A(CombAccount.SelectedIndex)))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_DiscountStartDate", DiscountDateFrom.Tag))
                SqlCommand.Parameters.Add(New OleDbParameter("@HR_DiscountEndDate", DiscountDateto.Tag))

                SqlCommand.Parameters.Add(New OleDbParameter("@TempS_TaxInOrEx", IIf(Temps_TaxInorEx, "In", "Ex")))
                SqlCommand.Parameters.Add(New OleDbParameter("@Temps_Memo", Temps_Memo))

                SqlCommand.Parameters.Add(New OleDbParameter("@HR_Id", UpdateId))

                Try
                    strConn.Open()
                    strConnA.Open()

                    ' When the agreement is left open, a closed room or house and a closed tenant
                    ' are reopened before the row is updated. This also runs when the agreement
                    ' was already open; in that case, open items are not touched.
                    If CheckStopYn.Checked = False Then
                        Dim DV As New DataView(TheDataSet.Tables("R"))
                        DV.Sort = "Room_Id"
                        ' If the selection is a closed room, both its parent house and the room
                        ' are reopened. Otherwise the same id is looked up among the houses, which
                        ' finds it only when a house is selected.
                        Dim fi As Integer = DV.Find(ProptyId(CombHouse.SelectedIndex))
                        If fi > -1 AndAlso DV(fi)("Room_CloseYn") Then
                            SqlCommand2.Parameters("@HouseId").Value = DV(fi)("House_Id").ToString
                            SqlCommand2.ExecuteNonQuery()
                            SqlCommand2A.ExecuteNonQuery()
                        Else
                            Dim DV_2 As New DataView(TheDataSet.Tables("H"))
                            DV_2.RowFilter = ""
                            DV_2.Sort = "House_Id"
                            Dim FV_2 As Integer = DV_2.Find(ProptyId(CombHouse.SelectedIndex))
                            If FV_2 > -1 AndAlso DV_2(FV_2)("House_CloseYn") Then
                                SqlCommand2.Parameters("@HouseId").Value = DV_2(FV_2)("House_Id").ToString
                                SqlCommand2.ExecuteNonQuery()
                            End If
                            DV_2.Dispose()
                        End If

                        ' The tenant is reopened only if its row exists and is marked closed.
                        Dim DV3 As New DataView(TheDataSet.Tables("T"))
                        DV3.Sort = "Ten_Id"
                        Dim Fi3 As Integer = DV3.Find(LblTenant.Tag)
                        If Fi3 > -1 AndAlso DV3(Fi3)("Ten_CloseYn") Then
                            SqlCommand3.ExecuteNonQuery()
                        End If
                        DV3.Dispose()
                        DV.Dispose()
                    End If

                    ' The agreement row is written after the reopen commands, on the same open
                    ' connections.
                    SqlCommand.ExecuteNonQuery()
                    ' A successful update marks the form as unchanged again.
                    SaveBut.Tag = True
                    GetHouse()

                    GetRoom()
                    GetRental()
                    SaveCalendare()
                    ReloadTreeView()
                    MDI_Main.CheckforReload()

                    Return True

                Catch Ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "RD_SBC4" & vbCrLf & Ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Return False
                Finally
                    strConn.Close()
                    strConnA.Close()
                    SqlCommand.Dispose()
                    SqlCommand2.Dispose()
                    SqlCommand2A.Dispose()
                    SqlCommand3.Dispose()
                End Try

            End If
        Else
            ' All collected problems are shown in one message, and nothing is written.
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            Return False
        End If


    End Function
    ''' <summary>
    ''' The arguments are the sort orders for the two tree views in the main window.
    ''' </summary>
    Private Sub ReloadTreeView()
        MDI_Main.FillInTreeViewHouse("House_Order, House_Name")
        MDI_Main.FillInTreeViewTenant("Ten_Order,Ten_Company")
    End Sub

    ''' <summary>
    ''' Keeps at most one calendar entry of each type per agreement in table Even, linked through
    ''' CE_Refence = UpdateId: type 1 when CheckRemine is ticked and type 2 when
    ''' CheckNextcountractRemin is ticked. A ticked box inserts an entry or updates the first
    ''' existing one, and an unticked box deletes all of that type. Existing entries are found
    ''' through the CE table. Errors are shown and not rethrown, so SaveMe still returns True after
    ''' a failure here.
    ''' </summary>
    Private Sub SaveCalendare()
        '=====Save into Caleandre=======

        Dim SQLCommand As New OleDbCommand("Insert into Even(CE_UpdateYN,CE_Id,CE_Type,CE_Title,CE_Detail,CE_Important,CE_Number,CE_Unit,CE_StartDay,CE_EndDay,CE_Refence,CE_Colour) values(@CE_UpdateYN,@CE_Id,@CE_Type,@CE_Title,@CE_Detail,@CE_Important,@CE_Number,@CE_Unit,@CE_StartDay,@CE_EndDay,@CE_Refence,@CE_Colour)", strConnC)
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_UpdateYN", OleDbType.Boolean))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Id", OleDbType.Char))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Type", OleDbType.BigInt))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Title", OleDbType.Char))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Detail", OleDbType.Char))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Important", OleDbType.BigInt))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Number", OleDbType.BigInt))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Unit", OleDbType.BigInt))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_StartDay", OleDbType.Char))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_EndDay", OleDbType.Char))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Refence", OleDbType.Char))
        SQLCommand.Parameters.Add(New OleDbParameter("@CE_Colour", OleDbType.Char))

        Dim SQLCommandUpdate As New OleDbCommand("update Even set CE_StartDay=@CE_StartDay,CE_EndDay=@CE_EndDay,CE_Number=@CE_Number,CE_Unit=@CE_Unit,CE_Colour=@CE_Colour where CE_Id=@CE_Id", strConnC)
        SQLCommandUpdate.Parameters.Add(New OleDbParameter("@CE_StartDay", OleDbType.Char))
        SQLCommandUpdate.Parameters.Add(New OleDbParameter("@CE_EndDay", OleDbType.Char))
        SQLCommandUpdate.Parameters.Add(New OleDbParameter("@CE_Number", OleDbType.BigInt))
        SQLCommandUpdate.Parameters.Add(New OleDbParameter("@CE_Unit", OleDbType.BigInt))
        SQLCommandUpdate.Parameters.Add(New OleDbParameter("@CE_Colour", OleDbType.Char))
        SQLCommandUpdate.Parameters.Add(New OleDbParameter("@CE_Id", OleDbType.Char))

        Dim SQLCommandDelete As New OleDbCommand("delete from Even Where CE_Type=@CE_Type and CE_Refence=@CE_Refence", strConnC)
        SQLCommandDelete.Parameters.Add(New OleDbParameter("@CE_Type", OleDbType.BigInt))
        SQLCommandDelete.Parameters.Add(New OleDbParameter("@CE_Refence", OleDbType.Char))

        Dim DV2 As New DataView(TheDataSet.Tables("T"))
        DV2.Sort = "Ten_Id"

        Dim Findindex As Integer = -1

        Dim DV As New DataView(TheDataSet.Tables("CE"))

        Try
            strConnC.Open()

            If CheckRemine.Checked Then

                ' Looks for an existing type-1 entry of this agreement.
                DV.RowFilter = "CE_Refence='" & UpdateId & "' and CE_Type=1"
                If DV.Count = 0 Then
                    Dim I As Long = 0
                    Dim Str As String = ""
                    Do
                        I += 1
                        Str = "CE" & Now.Year & Now.Month & Now.Day & I.ToString
                        If Str.Length > 30 Then
                            MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                            I = 0
                        End If
                        DV.RowFilter = "CE_Id='" & Str & "'"
                    Loop Until DV.Count = 0

                    If I <> 0 Then
                        SQLCommand.Parameters("@CE_UpdateYN").Value = False
                        SQLCommand.Parameters("@CE_Id").Value = Str
                        SQLCommand.Parameters("@CE_Type").Value = 1

                        ' The title is the tenant name followed by a marker; type 1 uses <%0%> and
                        ' type 2 uses <%4%>.
                        SQLCommand.Parameters("@CE_Title").Value = LblTenant.Text & " <%0%>"
                        SQLCommand.Parameters("@CE_Detail").Value = ""
                        SQLCommand.Parameters("@CE_Important").Value = 1
                        SQLCommand.Parameters("@CE_Number").Value = NumericPayment.Value
                        SQLCommand.Parameters("@CE_Unit").Value = CombUnit.SelectedIndex

                        ' The start day follows the same rule as CountingPayPior: the last payment
                        ' date if one is recorded, otherwise the agreement start date.
                        If LblLastPayment.Tag Is Nothing Then
                            SQLCommand.Parameters("@CE_StartDay").Value = Format(DateTimePicker1.Value, "yyyy\/MM\/dd")
                        Else
                            SQLCommand.Parameters("@CE_StartDay").Value = Format(TranslateDate(LblLastPayment.Tag), "yyyy\/MM\/dd")
                        End If

                        ' The end day is the stop date, or empty when there is none.
                        SQLCommand.Parameters("@CE_EndDay").Value = MTxtEndDate.Tag
                        SQLCommand.Parameters("@CE_Refence").Value = UpdateId

                        Findindex = DV2.Find(LblTenant.Tag)

                        If Findindex > -1 Then
                            ' The colour is the tenant's Ten_Colour, or black's ARGB integer when
                            ' the tenant row is missing.
                            SQLCommand.Parameters("@CE_Colour").Value = DV2(Findindex)("Ten_Colour").ToString
                        Else
                            SQLCommand.Parameters("@CE_Colour").Value = System.Drawing.Color.Black.ToArgb
                        End If

                        SQLCommand.ExecuteNonQuery()
                    End If

                Else

                    If LblLastPayment.Tag Is Nothing Then
                        SQLCommandUpdate.Parameters("@CE_StartDay").Value = Format(DateTimePicker1.Value, "yyyy\/MM\/dd")
                    Else
                        SQLCommandUpdate.Parameters("@CE_StartDay").Value = Format(TranslateDate(LblLastPayment.Tag), "yyyy\/MM\/dd")
                    End If

                    SQLCommandUpdate.Parameters("@CE_EndDay").Value = MTxtEndDate.Tag
                    SQLCommandUpdate.Parameters("@CE_Number").Value = NumericPayment.Value
                    SQLCommandUpdate.Parameters("@CE_Unit").Value = CombUnit.SelectedIndex

                    Findindex = DV2.Find(LblTenant.Tag)

                    If Findindex > -1 Then
                        SQLCommandUpdate.Parameters("@CE_Colour").Value = DV2(Findindex)("Ten_Colour").ToString
                    Else
                        SQLCommandUpdate.Parameters("@CE_Colour").Value = System.Drawing.Color.Black.ToArgb
                    End If

                    ' Only the first matching entry is updated.
                    SQLCommandUpdate.Parameters("@CE_Id").Value = DV(0)("CE_Id").ToString

                    SQLCommandUpdate.ExecuteNonQuery()
                End If
            Else
                ' Unticking the reminder removes every type-1 entry of this agreement.
                SQLCommandDelete.Parameters("@CE_Type").Value = 1
                SQLCommandDelete.Parameters("@CE_Refence").Value = UpdateId
                SQLCommandDelete.ExecuteNonQuery()
            End If
            ' GetCalendarEven runs after each reminder type is written, before the CE table is
            ' searched for the other type.
            GetCalendarEven()

            If CheckNextcountractRemin.Checked Then

                ' The contract reminder uses the contract date for both its start and end days,
                ' and stores 0 for the period count and unit.
                DV.RowFilter = "CE_Refence='" & UpdateId & "' and CE_Type=2"
                If DV.Count = 0 Then
                    Dim I As Long = 0
                    Dim Str As String = ""
                    Do
                        I += 1
                        Str = "CE" & Now.Year & Now.Month & Now.Day & I.ToString
                        If Str.Length > 30 Then
                            MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                            I = 0
                        End If
                        DV.RowFilter = "CE_Id='" & Str & "'"
                    Loop Until DV.Count = 0

                    If I <> 0 Then
                        SQLCommand.Parameters("@CE_UpdateYN").Value = False
                        SQLCommand.Parameters("@CE_Id").Value = Str
                        SQLCommand.Parameters("@CE_Type").Value = 2

                        SQLCommand.Parameters("@CE_Title").Value = LblTenant.Text & " <%4%>"
                        SQLCommand.Parameters("@CE_Detail").Value = ""
                        SQLCommand.Parameters("@CE_Important").Value = 1
                        SQLCommand.Parameters("@CE_Number").Value = 0
                        SQLCommand.Parameters("@CE_Unit").Value = 0
                        SQLCommand.Parameters("@CE_StartDay").Value = MTxtCountractDate.Tag
                        SQLCommand.Parameters("@CE_EndDay").Value = MTxtCountractDate.Tag
                        SQLCommand.Parameters("@CE_Refence").Value = UpdateId

                        Findindex = DV2.Find(LblTenant.Tag)

                        If Findindex > -1 Then
                            SQLCommand.Parameters("@CE_Colour").Value = DV2(Findindex)("Ten_Colour").ToString
                        Else
                            SQLCommand.Parameters("@CE_Colour").Value = System.Drawing.Color.Black.ToArgb
                        End If

                        SQLCommand.ExecuteNonQuery()
                    End If

                Else
                    SQLCommandUpdate.Parameters("@CE_StartDay").Value = MTxtCountractDate.Tag
                    SQLCommandUpdate.Parameters("@CE_EndDay").Value = MTxtCountractDate.Tag
                    SQLCommandUpdate.Parameters("@CE_Number").Value = 0
                    SQLCommandUpdate.Parameters("@CE_Unit").Value = 0

                    Findindex = DV2.Find(LblTenant.Tag)

                    If Findindex > -1 Then
                        SQLCommandUpdate.Parameters("@CE_Colour").Value = DV2(Findindex)("Ten_Colour").ToString
                    Else
                        SQLCommandUpdate.Parameters("@CE_Colour").Value = System.Drawing.Color.Black.ToArgb
                    End If

                    SQLCommandUpdate.Parameters("@CE_Id").Value = DV(0)("CE_Id").ToString

                    SQLCommandUpdate.ExecuteNonQuery()
                End If
            Else
                SQLCommandDelete.Parameters("@CE_Type").Value = 2
                SQLCommandDelete.Parameters("@CE_Refence").Value = UpdateId
                SQLCommandDelete.ExecuteNonQuery()
            End If
            GetCalendarEven()

        Catch Ex As Exception
            ' The error is shown here and not passed on, so SaveMe continues as if this step had
            ' succeeded.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "RD_SC" & vbCrLf & Ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            strConnC.Close()
            DV.Dispose()
            SQLCommand.Dispose()
            SQLCommandUpdate.Dispose()
            SQLCommandDelete.Dispose()
            DV2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Closes the form without saving anything.
    ''' </summary>
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shared by the contract and stop date boxes. It places the popup calendar under the focused
    ''' box and preselects the box's date, or today when the text is empty or does not parse.
    ''' </summary>
    Private Sub MTxtCountractDate_GotFocus(sender As System.Object, e As System.EventArgs) Handles MTxtCountractDate.GotFocus, MTxtEndDate.GotFocus
        actionObject = sender
        MonthCalendar1.Top = sender.top + sender.height + Panel2.Top
        ' The offset is from the Left recorded in Rental_Detail_Activated, not from the current
        ' Left.
        MonthCalendar1.Left = MonthCalendar1.Tag - 20
        Dim TempText As String = TranslateDateForDB(sender.text)


        Select Case TempText
            Case "False", ""
                MonthCalendar1.SetSelectionRange(Date.Today, Date.Today)
            Case Else
                MonthCalendar1.SetSelectionRange(TranslateDate(TempText), TranslateDate(TempText))
        End Select

        MonthCalendar1.Visible = True

    End Sub
    ''' <summary>
    ''' The discount boxes sit inside nested panels, so their position is offset by those panels,
    ''' and the calendar opens above the box rather than below it.
    ''' </summary>
    Private Sub DiscountDateFrom_GotFocus(sender As System.Object, e As System.EventArgs) Handles DiscountDateFrom.GotFocus, DiscountDateto.GotFocus
        Dim X As Double = Panel2.Top + TableLayoutPanel5.Top
        Dim Y As Double = Panel2.Left + TableLayoutPanel5.Left + TableLayoutPanel4.Left

        actionObject = sender
        MonthCalendar1.Top = X + sender.top - MonthCalendar1.Height
        MonthCalendar1.Left = sender.left + Y

        Dim TempText As String = TranslateDateForDB(sender.text)

        Select Case TempText
            Case "False", ""
                MonthCalendar1.SetSelectionRange(Date.Today, Date.Today)
            Case Else
                MonthCalendar1.SetSelectionRange(TranslateDate(TempText), TranslateDate(TempText))
        End Select

        MonthCalendar1.Visible = True

    End Sub
    Private Sub MTxtCountractDate_LostFocus(sender As System.Object, e As System.EventArgs) Handles MTxtCountractDate.LostFocus, MTxtEndDate.LostFocus, DiscountDateFrom.LostFocus, DiscountDateto.LostFocus
        ' Hiding is skipped when focus moved into the calendar itself, so clicking a day still
        ' reaches MonthCalendar1_DateSelected.
        If Not MonthCalendar1.Focused Then
            MonthCalendar1.Visible = False
        End If
    End Sub

    Private Sub MonthCalendar1_DateSelected(sender As System.Object, e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected

        ' Setting Text raises the box's TextChanged handlers. For the discount boxes, that
        ' recomputes both Tags from the text; for the other boxes, it marks the form as changed.
        actionObject.Text = Format(MonthCalendar1.SelectionRange.Start, TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)
        ' The Tag gets the database form directly. For the contract and stop boxes, SaveMe
        ' recomputes it from the text anyway.
        actionObject.Tag = Format(MonthCalendar1.SelectionRange.Start, "yyyy\/MM\/dd")
        MonthCalendar1.Visible = False
        ' Moving focus away raises the date box's LostFocus, and the calendar stays hidden.
        TxtMemo.Focus()
    End Sub

    Private Sub MonthCalendar1_DateChanged(sender As System.Object, e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ' Dragging across days would select a range; the selection is reset to its first day, so
        ' only single dates are picked.
        If e.End <> e.Start Then MonthCalendar1.SetDate(e.Start)

    End Sub

    Private Sub ButMetter_Click(sender As Object, e As EventArgs) Handles ButMetter.Click
        ' The meter dialog is read-only whenever Panel2 is disabled.
        MeterSetting.TableLayoutPanel1.Enabled = Panel2.Enabled
        MeterSetting.SaveBut.Enabled = Panel2.Enabled
        ' A new agreement is saved first, as for the invoice template.
        If UpdateId <> "" OrElse (MsgBox(My.Resources.MsgBoxGeneral.StrSaveLA, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Yes AndAlso SaveMe()) Then MeterSetting.ShowDialog()
    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles MTxtEndDate.TextChanged, MTxtCountractDate.TextChanged, NumericPayment.ValueChanged, CheckRemine.CheckedChanged, CheckNextcountractRemin.CheckedChanged, CombHow.SelectedIndexChanged, CombAccount.SelectedIndexChanged, TxtCountractNo.TextChanged
        ' Any of these edits marks the form as unsaved. Only a change of payment count also
        ' changes the pay-prior date.
        SaveBut.Tag = False

        If sender Is NumericPayment Then
            CountingPayPior()
        End If
    End Sub

    Private Sub DiscountDateFrom_TextChanged(sender As System.Object, e As System.EventArgs) Handles DiscountDateFrom.TextChanged, DiscountDateto.TextChanged
        ' Both Tags are recomputed on any change, so they always match the text. SaveMe relies on
        ' this for its "False" and empty checks.
        DiscountDateFrom.Tag = TranslateDateForDB(DiscountDateFrom.Text.ToString)
        DiscountDateto.Tag = TranslateDateForDB(DiscountDateto.Text.ToString)

        ' With DateCountingRule 0 both end days count, and with rule 1 the span excludes one end.
        ' From day 1 to day 10 gives 10 under rule 0 and 9 under rule 1. Math.Abs gives reversed
        ' dates the same count. If either end is empty or invalid, 0 is shown.
        If DiscountDateFrom.Tag <> "" And DiscountDateto.Tag <> "" And DiscountDateFrom.Tag <> "False" And DiscountDateto.Tag <> "False" Then
            Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")

                Case 0
                    LblDays.Text = Math.Abs(DateDiff(DateInterval.Day, TranslateDate(DiscountDateFrom.Tag), TranslateDate(DiscountDateto.Tag))) + 1
                Case 1
                    LblDays.Text = Math.Abs(DateDiff(DateInterval.Day, TranslateDate(DiscountDateFrom.Tag), TranslateDate(DiscountDateto.Tag)))
            End Select
        Else
            LblDays.Text = 0
        End If
    End Sub

    Private Sub TxtRental_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtRental.TextChanged
        ' A numeric, non-negative entry is rounded into the Tag and triggers a recount. An empty
        ' box stores zero. Anything else shows a message and stores zero.
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = Rounding45(sender.Text)
            CountingPayPior()
        ElseIf sender.Text = "" Then
            sender.Tag = 0D
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Tag = 0D
        End If
        SaveBut.Tag = False
    End Sub

    Private Sub TxtRental_LostFocus(sender As System.Object, e As System.EventArgs) Handles TxtRental.LostFocus
        ' Leaving the box rewrites the text from the Tag, so invalid input appears as a formatted
        ' zero.
        sender.Text = FormatNumber(sender.tag, DecimalsInt)
    End Sub

    Private Sub CheckStopYn_CheckedChanged(sender As Object, e As EventArgs) Handles CheckStopYn.CheckedChanged
        ' Only acts when the box differs from the state stored in the Tag; see FindingDataRow for
        ' why this stops re-entry. Closing and reopening are checked differently.
        If CheckStopYn.Tag <> CheckStopYn.Checked Then
            If CheckStopYn.Checked Then
                ' Closing is allowed only when no bond or deposit is held. If any receipt from
                ' this agreement has no detail row for this agreement's house (CombHouse.Tag,
                ' which is the parent house for a room), the box is unticked again.
                If LblKeepBond.Tag = 0 And LblKeepDeposit.Tag = 0 Then
                    Dim DV1 As New DataView(TheDataSet.Tables("Rec"))
                    Dim DV2 As New DataView(TheDataSet.Tables("RecD"))
                    DV1.RowFilter = "Rec_From='" & UpdateId & "'"

                    If DV1.Count > 0 Then
                        For I As Integer = 0 To DV1.Count - 1
                            DV2.RowFilter = "Rec_Id='" & DV1(I)("Rec_Id").ToString & "' and House_Id='" & CombHouse.Tag & "'"
                            If DV2.Count = 0 Then
                                MsgBox(My.Resources.MsgBoxGeneral.String7 & vbCrLf & My.Resources.MsgBoxGeneral.String79, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                                CheckStopYn.Checked = False
                            End If
                        Next
                    End If
                    DV1.Dispose()
                    DV2.Dispose()
                Else
                    MsgBox(My.Resources.MsgBoxGeneral.String56 & vbCrLf & My.Resources.MsgBoxGeneral.String6, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                    CheckStopYn.Checked = False
                End If
            Else
                Dim DV_CSYNCC As New DataView(TheDataSet.Tables("HR"))
                ' Reopening is refused when the tenant already has another open agreement on this
                ' property. The row being edited is stored as closed, so it does not match this
                ' filter.
                DV_CSYNCC.RowFilter = "Ten_Id = '" & LblTenant.Tag & "' and House_Id='" & ProptyId(CombHouse.SelectedIndex) & "' and HR_CloseYn=False"
                If DV_CSYNCC.Count > 0 Then
                    MsgBox(My.Resources.MsgBoxGeneral.String13, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                    CheckStopYn.Checked = True
                Else

                    Dim DV2 As New DataView(TheDataSet.Tables("R"))
                    Dim ThereIsSomethingCloseConflict As Boolean = False
                    Dim ThereIsSomethingNotAvailable As Boolean = False

                    ' The house is looked up by CombHouse.Tag, which is the parent house for
                    ' rooms, and the selected id is looked up among the rooms.
                    Dim DV3 As New DataView(TheDataSet.Tables("H"))
                    DV3.Sort = "House_Id"
                    Dim FV3 As Integer = DV3.Find(CombHouse.Tag)

                    DV2.Sort = "Room_Id"
                    Dim Fi2 As Integer = DV2.Find(ProptyId(CombHouse.SelectedIndex))


                    Dim DV1 As New DataView(TheDataSet.Tables("T"))
                    DV1.Sort = "Ten_Id"
                    Dim Findindex As Integer = DV1.Find(LblTenant.Tag)

                    ' Missing items block reopening: the house and the room both missing, the
                    ' tenant missing, no payment way or account selected, or the selected account
                    ' row missing.
                    If FV3 = -1 AndAlso Fi2 = -1 Then
                        ThereIsSomethingNotAvailable = True
                    Else
                        If FV3 > -1 Then
                            ThereIsSomethingCloseConflict = DV3(FV3)("House_CloseYn")
                        End If
                        If Fi2 > -1 Then
                            ThereIsSomethingCloseConflict = DV2(Fi2)("Room_CloseYn")
                        End If
                    End If

                    ' The tenant's closed flag is ORed into the conflict flag; a missing tenant is
                    ' treated as not available instead.
                    If Findindex = -1 Then
                        ThereIsSomethingNotAvailable = True
                    Else
                        ThereIsSomethingCloseConflict = ThereIsSomethingCloseConflict Or DV1(Findindex)("Ten_CloseYn")
                    End If


                    If CombHow.SelectedIndex < 0 Then
                        ThereIsSomethingNotAvailable = True
                    End If

                    If CombAccount.SelectedIndex < 0 Then
                        ThereIsSomethingNotAvailable = True
                    Else
                        Dim DV_A As New DataView(TheDataSet.Tables("A"))
                        DV_A.RowFilter = "Acc_Id='" & A(CombAccount.SelectedIndex) & "'"

                        If DV_A.Count = 0 Then
                            ThereIsSomethingNotAvailable = True
                        Else
                            ThereIsSomethingCloseConflict = ThereIsSomethingCloseConflict Or DV_A(0)("Acc_CloseYn")
                        End If
                        DV_A.Dispose()
                    End If

                    ' Not-available items tick the box again. A closed item only gives a notice,
                    ' then SaveMe saves at once with the box unticked, and its update path reopens
                    ' a closed house, room or tenant.
                    If ThereIsSomethingNotAvailable Then
                        MsgBox(My.Resources.MsgBoxGeneral.String14, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                        CheckStopYn.Checked = True
                    ElseIf ThereIsSomethingCloseConflict Then
                        MsgBox(My.Resources.MsgBoxGeneral.String26, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                        ' The result of SaveMe is not checked, and the form stays open either way.
                        SaveMe()
                    End If
                    DV2.Dispose()
                    DV1.Dispose()
                    DV3.Dispose()

                End If
                DV_CSYNCC.Dispose()
            End If

        End If

        ' SaveBut.Tag is marked unsaved only when the final state differs from the loaded one, so
        ' a change the handler reverted does not count.
        If CheckStopYn.Tag <> CheckStopYn.Checked Then
            SaveBut.Tag = False
        End If
    End Sub

    Private Sub CombUnit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CombUnit.SelectedIndexChanged
        SaveBut.Tag = False
        ' The short unit label and the pay-prior date follow the new unit.
        LblUnit.Text = UnitSimpleStr(CombUnit.SelectedIndex)
        CountingPayPior()
    End Sub

    Private Sub ButAddPP_Click(sender As Object, e As EventArgs) Handles ButAddPP.Click
        ' The current How_Id is read before the dialog, so the list can be rebuilt afterwards with
        ' the same item selected. If that item was removed, FillInPyament warns and selects the
        ' first item.
        Dim SelectedId As String = HW(CombHow.SelectedIndex)
        PaymentType.ShowDialog()
        FillInPyament(SelectedId)
    End Sub

    Private Sub ButAddH_Click(sender As System.Object, e As System.EventArgs) Handles ButAddH.Click
        ' Same pattern for accounts. An account closed in the dialog drops out of the open-only
        ' list, which triggers FillInaAccount's warning.
        Dim SelectedId As String = A(CombAccount.SelectedIndex)
        Account.ShowDialog()
        FillInaAccount(SelectedId)
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Only a new agreement recounts when the start date changes.
        If UpdateId = "" Then
            CountingPayPior()
        End If
    End Sub

    Private Sub CombHouse_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CombHouse.SelectedIndexChanged
        ' Runs only while adding. Choosing a property where this tenant already has an open
        ' agreement shows a message and resets the choice to the placeholder. Otherwise the rent
        ' is reset to zero and then loaded from the house's or room's default rent and unit.
        If UpdateId = "" Then
            Dim DV_CHSIC As New DataView(TheDataSet.Tables("HR"))
            DV_CHSIC.RowFilter = "House_Id='" & ProptyId(CombHouse.SelectedIndex) & "' and Ten_Id='" & LblTenant.Tag & "' " & " and HR_CloseYN=False"
            If DV_CHSIC.Count = 0 Then
                TxtRental.Tag = 0D
                TxtRental.Text = FormatNumber(0, DecimalsInt)
                ' The id's first letter tells a house from a room. The placeholder id "Non" takes
                ' the room branch, finds no room, and leaves the rent at zero and CombHouse.Tag
                ' unchanged.
                If ProptyId(CombHouse.SelectedIndex).Substring(0, 1) = "H" Then
                    Dim HouseDV As New DataView(TheDataSet.Tables("H"))
                    HouseDV.RowFilter = "House_Id='" & ProptyId(CombHouse.SelectedIndex) & "'"
                    If HouseDV.Count > 0 Then
                        CombHouse.Tag = HouseDV(0)("House_Id").ToString
                        TxtRental.Tag = CDec(HouseDV(0)("House_DefaultRental"))
                        TxtRental.Text = FormatNumber(Rounding45(TxtRental.Tag), DecimalsInt)
                        CombUnit.SelectedIndex = HouseDV(0)("House_DefaultRentalUnit")
                    End If
                    HouseDV.Dispose()

                Else
                    Dim RoomDV As New DataView(TheDataSet.Tables("R"))
                    RoomDV.RowFilter = "Room_Id='" & ProptyId(CombHouse.SelectedIndex) & "'"
                    If RoomDV.Count > 0 Then
                        CombHouse.Tag = RoomDV(0)("House_Id").ToString
                        TxtRental.Tag = CDec(RoomDV(0)("Room_DefaultRental"))
                        TxtRental.Text = FormatNumber(Rounding45(TxtRental.Tag), DecimalsInt)
                        CombUnit.SelectedIndex = RoomDV(0)("Room_DefaultRentalUnit")
                    End If
                    RoomDV.Dispose()
                End If
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String30, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                ' Returning to the placeholder re-enters this handler with "Non", which only
                ' zeroes the rent.
                CombHouse.SelectedIndex = 0
            End If
            DV_CHSIC.Dispose()
        End If
    End Sub

    Private Sub HelpBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Rental_Detail_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' On screens above 96 DPI with a form font of at least 7 points, each direct child control
        ' is switched to 6.5 points in the form's font family. Controls already at 6.5 are
        ' skipped, so repeated paints do not replace their fonts again.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            For Each CTRL In Me.Controls
                If CTRL.Font.Size <> 6.5 Then CTRL.Font = New Font(Me.Font.Name, 6.5F)
            Next
        End If
    End Sub

    Private Sub ButtInvoiceTemplate_Click(sender As Object, e As EventArgs) Handles ButtInvoiceTemplate.Click
        ' The template needs a saved agreement. A new one must be confirmed and saved successfully
        ' first, and the form stays open after that save.
        If UpdateId = "" Then
            If MsgBox(My.Resources.MsgBoxGeneral.StrSaveLA, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                If SaveMe() Then
                    InvoiceTemplate.ShowDialog()
                End If
            End If
        Else
            InvoiceTemplate.ShowDialog()
        End If
    End Sub

    Private Sub ButContract_Click(sender As Object, e As EventArgs) Handles ButContract.Click
        ' The dialog is given the saved HR_Id; nothing opens for an agreement that has not been
        ' saved.
        If UpdateId <> "" Then
            Rental_ContractFiles.UpdateId = UpdateId
            Rental_ContractFiles.ShowDialog()
        End If
    End Sub
End Class
