''' <summary>
''' Adds a new income or expense row to Received.DataGridView1, or edits an existing one, and writes
''' only to that grid and never to TheDataSet. Load either clears the fields (RD_Id = -1) or copies
''' the chosen grid row into the controls. It then fills the purpose list, and the selection that
''' results runs SpecialItem, which prefills meter readings and, for rental income, the period
''' (FindingPior) and the amount (CountingAmount). The amount and discount text handlers keep each
''' control's Tag as the parsed value and call CountTotal, so LblTotal follows every edit, while the
''' date boxes keep a database-format string in Tag and display text in Text. SaveBut_Click collects
''' every validation message, asks about an overlapping discount period for rent, and hands off to
''' RealSave, which writes the row with signs set by the income/expense choice and disposes the
''' form.
''' </summary>
Public Class Add_Received
    ''' <summary>
    ''' Purpose ids, parallel to CombPurpose.Items: PPStr(i) is the id of combo item i.
    ''' FillInPurpose rebuilds it, and every handler looks up the selected purpose through this
    ''' array rather than through the combo text.
    ''' </summary>
    Public PPStr(0) As String
    ''' <summary>
    ''' Tax ids parallel to PPStr. A purpose with an empty Tax_Id takes the Tax_Id of the first row
    ''' of the Tax table. RealSave reads it only when a new row is created.
    ''' </summary>
    Private PPStrTax() As String
    ''' <summary>
    ''' The date box that last received focus. MonthCalendar1_DateSelected writes the picked date
    ''' into it, so the calendar is only made visible after MTxtDateFrom_GotFocus has set this.
    ''' </summary>
    Private actionObject As MaskedTextBox
    ''' <summary>
    ''' -1 means a new row is appended on save. Any other value is the index of the
    ''' Received.DataGridView1 row to load in Load and overwrite in RealSave.
    ''' </summary>
    Public RD_Id As Long = -1
    ''' <summary>
    ''' Unit value saved with the row in the MetterUnit cell. It comes from a previous grid row of
    ''' the same purpose or from the HR table, or from the edited row on Load.
    ''' </summary>
    Public MetterUnit As Decimal = 0
    ''' <summary>
    ''' Starting meter reading saved in the MetterLast cell. SpecialItem sets it to the same reading
    ''' it shows in TxtMetter.
    ''' </summary>
    Public MetterLast As Decimal = 0
    ''' <summary>
    ''' Never assigned in this class. When it is non-empty, FindingPior starts the proposed rental
    ''' period from this date instead of HR_Date.
    ''' </summary>
    Public LastPaymentDate As String = ""
    Private AutoJump As Boolean = True
    ''' <summary>
    ''' Limits the "purpose not allowed" message in SpecialItem to one showing. It is set True after
    ''' an unrestricted purpose is selected and cleared once the message is shown. It starts False,
    ''' so the automatic selection made while the form loads never shows the message.
    ''' </summary>
    Private CanMessage As Boolean = False

    ''' <summary>
    ''' Closes the form without touching the grid, so nothing entered here is kept.
    ''' </summary>
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Clicking empty parts of the form hides the calendar and moves focus to Save, which also
    ''' raises LostFocus on a date box that was active.
    ''' </summary>
    Private Sub Add_Received_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, TableLayoutPanel1.Click, Panel2.Click, TableLayoutPanel2.Click
        Me.MonthCalendar1.Visible = False
        Me.SaveBut.Focus()
    End Sub

    Private Sub Add_Received_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MTxtDateFrom.Mask = MaskDateformatStr
        Me.MTxtDateto.Mask = MaskDateformatStr
        ' The calendar's Tag keeps a left position 80 pixels left of its design position.
        ' MTxtDateFrom_GotFocus uses it when the To box gets focus, and computes the From position
        ' from the layout instead.
        Me.MonthCalendar1.Tag = Me.MonthCalendar1.Left - 80
        If RD_Id = -1 Then

            Me.Text = MDI_Main.AddNewMenu.Text & " " & MDI_Main.EditMenu_ReceiveItem.Text
            RadioIncome.Checked = True
            RadioExpend.Checked = False
            ' Fields are cleared before the purpose list is filled, because filling selects an
            ' item and SpecialItem then writes its prefill into these cleared fields.
            Call CleanField()
            Call FillInPurpose("")
        Else 'modify
            Me.Text = MDI_Main.EditMenu.Text & " " & MDI_Main.EditMenu_ReceiveItem.Text
            ' Filling the purpose list selects an item, which runs SpecialItem and may prefill
            ' dates, meter and amount. The stored row values must be set after this call so they
            ' replace that prefill.
            ' The income/expense flag lives in the Tag of the PP_Id cell, written by RealSave.
            RadioIncome.Checked = CBool(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("PP_Id").Tag)
            RadioExpend.Checked = Not RadioIncome.Checked
            ' Selects the stored purpose by id. If that id is no longer in the PP table,
            ' FillInPurpose falls back to the first item.
            Call FillInPurpose(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("PP_Id").Value)
            TxtMetter.Text = Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Metter").Value
            ' Tag holds the reading as a decimal and is what RealSave writes to the Metter cell.
            TxtMetter.Tag = CDec(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Metter").Value)
            MetterUnit = CDec(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("MetterUnit").Value)
            MetterLast = CDec(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("MetterLast").Value)
            ' Tag takes the raw database string and Text the display form. Assigning Text raises
            ' MTxtDateFrom_TextChanged, which rebuilds both Tags and, for rent, recomputes
            ' TxtAmount. This is why the stored amount is written after the dates.
            Me.MTxtDateFrom.Tag = Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Perior_From").Value
            Me.MTxtDateFrom.Text = TranslateDateFromDB(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Perior_From").Value)
            Me.MTxtDateto.Tag = Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Perior_To").Value
            Me.MTxtDateto.Text = TranslateDateFromDB(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Perior_To").Value)
            TxtMetter.Text = Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Metter").Value
            ' The Amount cell's Tag carries the sign (negative for expense). The absolute value is
            ' shown because the sign is taken from the radio buttons on save.
            TxtAmount.Tag = Math.Abs(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Amount").Tag)
            TxtAmount.Text = FormatNumber(Math.Abs(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Amount").Tag), DecimalsInt)
            ' The Discount1 cell stores exactly what the user typed, so a percentage such as "10%"
            ' is not numeric and is kept as text. A numeric zero becomes "0%" to match the default
            ' from CleanField, and any other number is formatted.
            If Not IsNumeric(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Discount1").Value) Then
                TxtDiscount1.Tag = Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Discount1").Value
            Else
                If Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Discount1").Value = 0 Then
                    TxtDiscount1.Tag = "0%"
                Else
                    TxtDiscount1.Tag = FormatNumber(Math.Abs(CDec(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Discount1").Value)), DecimalsInt)
                End If
            End If
            ' Assigning Text raises TxtDiscount_TextChanged, which revalidates the value and
            ' reruns CountTotal.
            TxtDiscount1.Text = TxtDiscount1.Tag
            ' Unlike Discount1, a numeric zero here stays as a formatted amount rather than "0%",
            ' matching CleanField's default for this box.
            If Not IsNumeric(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Discount2").Value) Then
                TxtDiscount2.Tag = Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Discount2").Value
            Else
                TxtDiscount2.Tag = FormatNumber(Math.Abs(CDec(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Discount2").Value)), DecimalsInt)
            End If
            TxtDiscount2.Text = TxtDiscount2.Tag
            ' Only the label text is restored here. LblTotal.Tag is the value that CountTotal
            ' computes when the amount and discount boxes change.
            LblTotal.Text = FormatNumber(Math.Abs(Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Total").Tag), DecimalsInt)
            Txtmemo.Text = Received.DataGridView1.Rows(CInt(RD_Id)).Cells("Note").Value
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds CombPurpose and the parallel PPStr/PPStrTax arrays from the PP table sorted by
    ''' PP_Sort. It then selects the item whose id equals TheSelectionId, or index 0 if none
    ''' matches. That selection raises SelectedIndexChanged and so runs SpecialItem.
    ''' </summary>
    Private Sub FillInPurpose(ByVal TheSelectionId As String)
        Dim TheDataView As DataView
        Dim TheDV As DataView
        Dim I As Integer
        Dim SelectedItem As Long = 0

        TheDataView = New DataView(TheDataSet.Tables("PP"))
        TheDataView.Sort = "PP_Sort"
        ' ReDim to Count - 1; with an empty PP table both arrays become zero-length and the combo
        ' is left with no selection.
        ReDim PPStr(TheDataView.Count - 1)
        ReDim PPStrTax(TheDataView.Count - 1)
        CombPurpose.Items.Clear()
        If TheDataView.Count > 0 Then
            For I = 0 To TheDataView.Count - 1
                CombPurpose.Items.Add(TheDataView(I)("PP_Name").ToString)
                PPStr(I) = TheDataView(I)("PP_Id").ToString
                ' Falls back to the first Tax row; if the Tax table is also empty, the entry stays
                ' Nothing.
                If TheDataView(I)("Tax_Id").ToString = "" Then
                    TheDV = New DataView(TheDataSet.Tables("Tax"))
                    If TheDV.Count > 0 Then PPStrTax(I) = TheDV.Item(0)("Tax_Id").ToString
                    TheDV.Dispose()
                Else
                    PPStrTax(I) = TheDataView(I)("Tax_Id").ToString
                End If
                If TheSelectionId = TheDataView(I)("PP_Id").ToString Then SelectedItem = I
            Next I
            ' Runs only when at least one purpose exists, because assigning index 0 to an empty
            ' combo would throw.
            CombPurpose.SelectedIndex = SelectedItem
        End If
        TheDataView.Dispose()
    End Sub

    ''' <summary>
    ''' Resets every entry to its default and disables TxtMetter until a meter purpose is chosen.
    ''' Discount1 defaults to the percentage "0%" and Discount2 to a formatted zero amount. Each
    ''' Text assignment raises that box's TextChanged handler, so the Tags are rewritten from the
    ''' text.
    ''' </summary>
    Private Sub CleanField()
        TableLayoutPanel2.Enabled = True
        TxtMetter.Enabled = False
        TxtMetter.Text = "0"
        TxtMetter.Tag = 0
        MetterUnit = 0
        MetterLast = 0
        MTxtDateFrom.Tag = ""
        MTxtDateFrom.Text = ""
        MTxtDateto.Tag = ""
        MTxtDateto.Text = ""
        TxtAmount.Tag = 0D
        TxtAmount.Text = FormatNumber(0, DecimalsInt)
        TxtDiscount1.Tag = "0%"
        TxtDiscount1.Text = "0%"
        TxtDiscount2.Tag = FormatNumber(0, DecimalsInt)
        TxtDiscount2.Text = FormatNumber(0, DecimalsInt)
        LblTotal.Tag = 0D
        LblTotal.Text = FormatNumber(0, DecimalsInt)
        Txtmemo.Tag = 0D
        Txtmemo.Text = ""
    End Sub

    ''' <summary>
    ''' Handles purpose changes and either radio button toggling, so one toggle can run SpecialItem
    ''' twice, once for each radio. For a new row the dates are cleared so the previous purpose's
    ''' period does not carry over. An edited row keeps its stored dates.
    ''' </summary>
    Private Sub CombPurpose_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombPurpose.SelectedIndexChanged, RadioIncome.CheckedChanged, RadioExpend.CheckedChanged
        If RD_Id = -1 Then
            Me.MTxtDateFrom.Tag = ""
            Me.MTxtDateFrom.Text = ""
            Me.MTxtDateto.Tag = ""
            Me.MTxtDateto.Text = ""
        End If
        Call SpecialItem()
    End Sub

    ''' <summary>
    ''' Prefills fields from the selected purpose id. Rental, PP_Bone and PP_Deposi are only
    ''' accepted when the first character of Received.P at Received.CombFrom's index is "T".
    ''' Otherwise the selection moves to the next item, wrapping to 0. That change re-enters this
    ''' method through SelectedIndexChanged and repeats until an accepted purpose is reached. The
    ''' meter purposes load the last reading and enable TxtMetter.
    ''' </summary>
    Private Sub SpecialItem()
        Dim soce As String
        Dim StrDeposit As String
        Dim blnMetter As Boolean
        Dim I As Integer
        Dim w As DataView
        Dim blnMetterGas As Boolean
        Dim j As Integer
        Dim gas As DataView
        Dim blnMetterWater As Boolean
        Dim k As Integer
        Dim water As DataView
        Dim blnMetterOther As Boolean
        Dim l As Integer
        Dim other As DataView

        TxtMetter.Enabled = False
        TableLayoutPanel2.Enabled = True
        If CombPurpose.SelectedIndex >= 0 Then
            Select Case PPStr(CombPurpose.SelectedIndex)
                Case "PP_Rental" 'the first one must be rent
                    ' Accepted rental sets the meter to 0. Only income gets a proposed period and
                    ' amount from FindingPior; an expense is left for manual entry.
                    If CBool(Received.P(Received.CombFrom.SelectedIndex).Substring(0, 1) = "T") Then
                        TxtMetter.Text = 0
                        If RadioIncome.Checked Then
                            Call FindingPior()
                        End If
                    Else
                        ' Shown once until an unrestricted purpose resets CanMessage, so stepping
                        ' past several restricted items does not show the box repeatedly.
                        If CanMessage Then
                            MsgBox(My.Resources.MsgBoxGeneral.String111, MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                            CanMessage = False
                        End If
                        ' Moves to the next purpose and wraps. For example, with 5 items, index 4
                        ' moves to 0.
                        If CombPurpose.SelectedIndex < CombPurpose.Items.Count - 1 Then
                            CombPurpose.SelectedIndex = CombPurpose.SelectedIndex + 1
                        Else
                            CombPurpose.SelectedIndex = 0
                        End If
                    End If
                ' For an expense, the amount is prefilled from Received.LblKeptBone with
                ' parentheses and minus signs removed, so "(1,200.00)" becomes "1,200.00" before
                ' CDec parses it. Assigning Text also runs TxtAmount_TextChanged, which sets the
                ' Tag and the total.
                Case "PP_Bone"
                    If CBool(Received.P(Received.CombFrom.SelectedIndex).Substring(0, 1) = "T") Then
                        TxtMetter.Text = 0
                        If RadioExpend.Checked Then
                            soce = Received.LblKeptBone.Text.Replace("(", "")
                            soce = soce.Replace(")", "")
                            soce = soce.Replace("-", "")
                            TxtAmount.Text = soce
                            TxtAmount.Tag = CDec(soce)
                        End If
                    Else
                        If CanMessage Then
                            MsgBox(My.Resources.MsgBoxGeneral.String111, MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                            CanMessage = False
                        End If
                        If CombPurpose.SelectedIndex < CombPurpose.Items.Count - 1 Then
                            CombPurpose.SelectedIndex = CombPurpose.SelectedIndex + 1
                        Else
                            CombPurpose.SelectedIndex = 0
                        End If
                    End If
                    Txtmemo.Text = ""
                ' Same handling as PP_Bone, with the prefilled amount taken from
                ' Received.LblKeptDeposit.
                Case "PP_Deposi"
                    If CBool(Received.P(Received.CombFrom.SelectedIndex).Substring(0, 1) = "T") Then
                        TxtMetter.Text = 0
                        If RadioExpend.Checked Then
                            StrDeposit = Received.LblKeptDeposit.Text.Replace("(", "")
                            StrDeposit = StrDeposit.Replace(")", "")
                            StrDeposit = StrDeposit.Replace("-", "")
                            TxtAmount.Text = StrDeposit
                            TxtAmount.Tag = CDec(StrDeposit)
                        End If
                    Else
                        If CanMessage Then
                            MsgBox(My.Resources.MsgBoxGeneral.String111, MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                            CanMessage = False
                        End If
                        If CombPurpose.SelectedIndex < CombPurpose.Items.Count - 1 Then
                            CombPurpose.SelectedIndex = CombPurpose.SelectedIndex + 1
                        Else
                            CombPurpose.SelectedIndex = 0
                        End If
                    End If
                    Txtmemo.Text = ""
                ' Searches the grid for rows with the same purpose id. The loop does not stop at
                ' the first match, so the last matching row supplies the reading and unit. Only
                ' when none exists are the HR fields of the selected tenant and house used.
                Case "PP_Electr"
                    blnMetter = True
                    If Received.DataGridView1.RowCount > 0 Then
                        For I = 0 To Received.DataGridView1.RowCount - 1
                            If Received.DataGridView1.Rows(I).Cells("PP_Id").Value = "PP_Electr" Then 'I mean the person already have input this amnout
                                TxtMetter.Tag = CDec(Received.DataGridView1.Rows(I).Cells("Metter").Value)
                                ' Assigning Text runs TxtMetter_TextChanged, which replaces Tag
                                ' with the text string, so MetterLast is converted back from that
                                ' string.
                                TxtMetter.Text = TxtMetter.Tag
                                MetterLast = TxtMetter.Tag
                                MetterUnit = CDec(Received.DataGridView1.Rows(I).Cells("MetterUnit").Value)
                                blnMetter = False
                            End If
                        Next
                    End If
                    If blnMetter Then
                        w = New DataView(TheDataSet.Tables("HR"))
                        w.RowFilter = "Ten_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "' and House_Id='" & Received.H(Received.CombHouse.SelectedIndex) & "'"
                        If w.Count > 0 Then
                            TxtMetter.Tag = CDec(w(0)("HR_ElectMetter"))
                            TxtMetter.Text = TxtMetter.Tag
                            MetterUnit = CDec(w(0)("HR_ElectMetterUnit"))
                            MetterLast = TxtMetter.Tag
                        End If
                        w.Dispose()
                    End If
                    ' Enabling TxtMetter lets its GotFocus open Add_ReceivedMetter for this
                    ' purpose.
                    TxtMetter.Enabled = True
                    CanMessage = True
                ' Same lookup as electricity, using the HR_GasMetter and HR_GasMetterUnit fields.
                Case "PP_Gas"
                    blnMetterGas = True
                    If Received.DataGridView1.RowCount > 0 Then
                        For j = 0 To Received.DataGridView1.RowCount - 1
                            If Received.DataGridView1.Rows(j).Cells("PP_Id").Value = "PP_Gas" Then 'I mean the person already have input this amnout
                                TxtMetter.Tag = CDec(Received.DataGridView1.Rows(j).Cells("Metter").Value)
                                TxtMetter.Text = TxtMetter.Tag
                                MetterLast = TxtMetter.Tag
                                MetterUnit = CDec(Received.DataGridView1.Rows(j).Cells("MetterUnit").Value)
                                blnMetterGas = False
                            End If
                        Next
                    End If
                    If blnMetterGas Then
                        gas = New DataView(TheDataSet.Tables("HR"))
                        gas.RowFilter = "Ten_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "' and House_Id='" & Received.H(Received.CombHouse.SelectedIndex) & "'"
                        If gas.Count > 0 Then
                            TxtMetter.Tag = CDec(gas(0)("HR_GasMetter"))
                            TxtMetter.Text = TxtMetter.Tag
                            MetterUnit = CDec(gas(0)("HR_GasMetterUnit"))
                            MetterLast = TxtMetter.Tag
                        End If
                        gas.Dispose()
                    End If
                    TxtMetter.Enabled = True
                    CanMessage = True
                ' Same lookup as electricity, using the water meter fields.
                Case "PP_Water"
                    blnMetterWater = True
                    If Received.DataGridView1.RowCount > 0 Then
                        For k = 0 To Received.DataGridView1.RowCount - 1
                            If Received.DataGridView1.Rows(k).Cells("PP_Id").Value = "PP_Water" Then 'I mean the person already have input this amnout
                                TxtMetter.Tag = CDec(Received.DataGridView1.Rows(k).Cells("Metter").Value)
                                TxtMetter.Text = TxtMetter.Tag
                                MetterLast = TxtMetter.Tag
                                MetterUnit = CDec(Received.DataGridView1.Rows(k).Cells("MetterUnit").Value)
                                blnMetterWater = False
                            End If
                        Next
                    End If
                    If blnMetterWater Then
                        water = New DataView(TheDataSet.Tables("HR"))

                        water.RowFilter = "Ten_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "' and House_Id='" & Received.H(Received.CombHouse.SelectedIndex) & "'"
                        If water.Count > 0 Then
                            TxtMetter.Tag = CDec(water(0)("HR_WaterMetter"))
                            TxtMetter.Text = TxtMetter.Tag
                            MetterUnit = CDec(water(0)("HR_WaterMetterUnit"))
                            MetterLast = TxtMetter.Tag
                        End If
                        water.Dispose()
                    End If
                    TxtMetter.Enabled = True
                    CanMessage = True
                ' Same lookup as electricity, using the HR_OtherMetter fields.
                Case "PP_OtherMetter"
                    blnMetterOther = True
                    If Received.DataGridView1.RowCount > 0 Then
                        For l = 0 To Received.DataGridView1.RowCount - 1
                            If Received.DataGridView1.Rows(l).Cells("PP_Id").Value = "PP_OtherMetter" Then 'I mean the person already have input this amnout
                                TxtMetter.Tag = CDec(Received.DataGridView1.Rows(l).Cells("Metter").Value)
                                TxtMetter.Text = TxtMetter.Tag
                                MetterLast = TxtMetter.Tag
                                MetterUnit = CDec(Received.DataGridView1.Rows(l).Cells("MetterUnit").Value)
                                blnMetterOther = False
                            End If
                        Next
                    End If
                    If blnMetterOther Then
                        other = New DataView(TheDataSet.Tables("HR"))

                        other.RowFilter = "Ten_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "' and House_Id='" & Received.H(Received.CombHouse.SelectedIndex) & "'"
                        If other.Count > 0 Then
                            TxtMetter.Tag = CDec(other(0)("HR_OtherMetter"))
                            TxtMetter.Text = TxtMetter.Tag
                            MetterUnit = CDec(other(0)("HR_OtherMetterUnit"))
                            MetterLast = TxtMetter.Tag
                        End If
                        other.Dispose()
                    End If
                    TxtMetter.Enabled = True
                    CanMessage = True
                ' Unrestricted purposes re-arm the message and clear the memo, leaving amount and
                ' dates as they are.
                Case Else
                    CanMessage = True
                    Txtmemo.Text = ""
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Proposes the next rental period. The start is LastPaymentDate when set, otherwise HR_Date of
    ''' the first HR row for the selected tenant and house. The end comes from findingEndDate0 or
    ''' findingEndDate1, chosen by DateCountingRule in row 0 of table S, using HR_RentalUnit and
    ''' HR_Payment. When no HR row matches, both boxes stay empty.
    ''' </summary>
    Private Sub FindingPior()
        Me.MTxtDateFrom.Text = ""
        Me.MTxtDateto.Text = ""
        Dim TheDataView As DataView
        TheDataView = New DataView(TheDataSet.Tables("HR"))
        TheDataView.RowFilter = "Ten_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "' and House_Id='" & Received.H(Received.CombHouse.SelectedIndex) & "'"
        If TheDataView.Count > 0 Then
            Dim DateFrom As Date
            Dim DateTo As Date
            If Me.LastPaymentDate = "" AndAlso TheDataView.Count > 0 Then
                DateFrom = TranslateDate(TheDataView(0)("HR_Date").ToString)
            Else
                DateFrom = TranslateDate(Me.LastPaymentDate)
            End If
            ' Any DateCountingRule other than 0 or 1 leaves DateTo at the default Date value.
            Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
                Case 0
                    DateTo = findingEndDate0(DateFrom, CInt(TheDataView(0)("HR_RentalUnit")), CInt(TheDataView(0)("HR_Payment")))
                Case 1
                    DateTo = findingEndDate1(DateFrom, CInt(TheDataView(0)("HR_RentalUnit")), CInt(TheDataView(0)("HR_Payment")))
            End Select
            ' A "yyyy/MM/dd" setting is escaped so the slashes print literally instead of being
            ' replaced by the culture's date separator. Other formats are used as stored.
            Me.MTxtDateFrom.Text = Format(DateFrom, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString))
            Me.MTxtDateto.Text = Format(DateTo, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString))
            ' The Text assignments above already raise MTxtDateFrom_TextChanged. This call
            ' recomputes the amount once more after both dates are in place.
            Call CountingAmount()
            Txtmemo.Text = LblPirorTitle.Text & " " & Me.MTxtDateFrom.Text & " ~ " & Me.MTxtDateto.Text
        End If
        TheDataView.Dispose()
    End Sub

    ''' <summary>
    ''' Collects all problems into one message so the user sees them together. Rental income
    ''' requires both date Tags to be filled before they are re-derived from the text. An
    ''' unparseable date (Tag "False") clears that box. Reversed dates are swapped in the Tags only,
    ''' and those Tags are what RealSave stores. A negative total is refused.
    ''' </summary>
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        Dim MessageCheRenew As String = ""
        Dim DateSwap As String

        Dim TheDataView As DataView
        Dim HasDiscount As MsgBoxResult

        MTxtDateFrom.Text = MTxtDateFrom.Text.Trim
        MTxtDateto.Text = MTxtDateto.Text.Trim
        If CombPurpose.Text = "" Then MessageCheRenew &= My.Resources.MsgBoxGeneral.String70 & vbCrLf
        If RadioIncome.Checked AndAlso Me.CombPurpose.SelectedIndex >= 0 AndAlso PPStr(Me.CombPurpose.SelectedIndex) = "PP_Rental" AndAlso (MTxtDateFrom.Tag = "" Or MTxtDateto.Tag = "") Then
            MessageCheRenew &= My.Resources.MsgBoxGeneral.String72 & vbCrLf
        End If
        MTxtDateFrom.Tag = TranslateDateForDB(MTxtDateFrom.Text.ToString)
        MTxtDateto.Tag = TranslateDateForDB(MTxtDateto.Text.ToString)
        If MTxtDateFrom.Tag = "False" Or MTxtDateto.Tag = "False" Then
            MessageCheRenew &= My.Resources.MsgBoxGeneral.String23 & vbCrLf & vbCrLf
            If MTxtDateFrom.Tag = "False" Then MTxtDateFrom.Text = ""
            If MTxtDateto.Tag = "False" Then MTxtDateto.Text = ""
        Else
            DateSwap = ""
            ' The Tags are compared as strings, so this ordering depends on the string form that
            ' TranslateDateForDB produces.
            If MTxtDateto.Tag < MTxtDateFrom.Tag Then
                DateSwap = MTxtDateFrom.Tag
                MTxtDateFrom.Tag = MTxtDateto.Tag
                MTxtDateto.Tag = DateSwap
            End If
        End If
        If LblTotal.Tag < 0 Then MessageCheRenew &= My.Resources.MsgBoxGeneral.String25
        If MessageCheRenew = "" Then
            ' For rent with two valid dates, checks the HR row's discount window. The period and
            ' the window overlap unless the period ends before the window starts or starts after
            ' it ends. On overlap the user is asked first. Answering No leaves the form open and
            ' saves nothing.
            If PPStr(CombPurpose.SelectedIndex) = "PP_Rental" AndAlso MTxtDateFrom.Tag <> "False" AndAlso MTxtDateto.Tag <> "False" AndAlso MTxtDateFrom.Tag <> "" AndAlso MTxtDateto.Tag <> "" Then
                'Check the discount period
                TheDataView = New DataView(TheDataSet.Tables("HR"))
                TheDataView.RowFilter = "Ten_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "' and House_Id='" & Received.H(Received.CombHouse.SelectedIndex) & "' and HR_DiscountStartDate<>'' and HR_DiscountEndDate<>''"
                If TheDataView.Count > 0 Then
                    If Not (MTxtDateto.Tag < TheDataView(0)("HR_DiscountStartDate").ToString Or MTxtDateFrom.Tag > TheDataView(0)("HR_DiscountEndDate").ToString) Then
                        HasDiscount = MsgBox(My.Resources.MsgBoxGeneral.String90 & TranslateDateFromDB(TheDataView(0)("HR_DiscountStartDate").ToString) & " ~ " & TranslateDateFromDB(TheDataView(0)("HR_DiscountEndDate").ToString) & ")." & vbCrLf & vbCrLf & My.Resources.MsgBoxGeneral.String45, MsgBoxStyle.Question + vbYesNo, "ALVERO RentalGuy Message")
                        If HasDiscount = MsgBoxResult.Yes Then
                            Call RealSave()
                        End If
                    Else
                        Call RealSave()
                    End If
                Else
                    Call RealSave()
                End If
                TheDataView.Dispose()
            Else
                Call RealSave()
            End If
        Else
            MsgBox(MessageCheRenew, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Writes the form into the grid row, appending a new row when RD_Id is -1 and otherwise
    ''' overwriting row RD_Id. Cell Tags hold signed numbers and cell Values hold the display
    ''' strings. The income/expense flag goes into the PP_Id Tag, which Load reads back. Income
    ''' stores a positive amount and total with a negative discount and tax; expense stores the
    ''' opposite. For example, an amount of 1000 with discounts totalling 100 saves income as 1000,
    ''' -100, 900 and expense as -1000, 100, -900.
    ''' </summary>
    Private Sub RealSave()
        Dim SelectedRowNum As Long
        Dim TaxPersent As Decimal
        Dim TotalDiscount As Decimal

        If RD_Id = -1 Then
            With Received.DataGridView1
                .Rows.Add()
                SelectedRowNum = .RowCount - 1
            End With
        Else
            SelectedRowNum = RD_Id
        End If
        With Received.DataGridView1
            .Rows(SelectedRowNum).Cells("PP_Id").Value = PPStr(CombPurpose.SelectedIndex)
            .Rows(SelectedRowNum).Cells("PP_Id").Tag = RadioIncome.Checked
            .Rows(SelectedRowNum).Cells("Pupose").Value = CombPurpose.Text
            .Rows(SelectedRowNum).Cells("Note").Value = Txtmemo.Text
            .Rows(SelectedRowNum).Cells("Perior_From").Value = MTxtDateFrom.Tag
            .Rows(SelectedRowNum).Cells("Perior_To").Value = MTxtDateto.Tag
            .Rows(SelectedRowNum).Cells("Metter").Value = TxtMetter.Tag
            .Rows(SelectedRowNum).Cells("MetterUnit").Value = MetterUnit
            .Rows(SelectedRowNum).Cells("MetterLast").Value = MetterLast

            .Rows(SelectedRowNum).Cells("Discount1").Value = TxtDiscount1.Text
            .Rows(SelectedRowNum).Cells("Discount2").Value = TxtDiscount2.Text
            ' The second discount is computed on what remains after the first. If the first comes
            ' to 100 on an amount of 1000, the second is computed against 900. The typed text is
            ' used here, while CountTotal uses the Tags.
            TotalDiscount = CountingDiscount(TxtDiscount1.Text, TxtAmount.Tag)
            TotalDiscount += CountingDiscount(TxtDiscount2.Text, TxtAmount.Tag - TotalDiscount)

            If RadioIncome.Checked Then
                .Rows(SelectedRowNum).Cells("Amount").Tag = TxtAmount.Tag
                .Rows(SelectedRowNum).Cells("Amount").Value = FormatNumber(TxtAmount.Tag, DecimalsInt)
                .Rows(SelectedRowNum).Cells("Discount").Tag = 0 - TotalDiscount
                .Rows(SelectedRowNum).Cells("Discount").Value = CheckNegative(0 - TotalDiscount)
                .Rows(SelectedRowNum).Cells("Total").Tag = CDec(LblTotal.Text)
                .Rows(SelectedRowNum).Cells("Total").Value = FormatNumber(CDec(LblTotal.Text), DecimalsInt)

                ' Only a new row takes the purpose's tax id. An edited row keeps the Tax_Name
                ' already in its cell.
                If RD_Id = -1 Then .Rows(SelectedRowNum).Cells("Tax_Name").Value = PPStrTax(CombPurpose.SelectedIndex)
                ' Tax comes from countingTaxPersen with the row's tax name,
                ' Received.DateTimePicker1's date in slash format, the total in LblTotal.Tag and
                ' Received.RBindluding's state.
                TaxPersent = countingTaxPersen(.Rows(SelectedRowNum).Cells("Tax_Name").Value, Format(Received.DateTimePicker1.Value, "yyyy\/MM\/dd"), LblTotal.Tag, Received.RBindluding.Checked)
                .Rows(SelectedRowNum).Cells("Tax").Tag = TaxPersent
                .Rows(SelectedRowNum).Cells("Tax").Value = FormatNumber(.Rows(SelectedRowNum).Cells("Tax").Tag, DecimalsInt)
            Else
                .Rows(SelectedRowNum).Cells("Amount").Tag = 0 - TxtAmount.Tag
                .Rows(SelectedRowNum).Cells("Amount").Value = CheckNegative(0 - TxtAmount.Tag)
                .Rows(SelectedRowNum).Cells("Discount").Tag = TotalDiscount
                .Rows(SelectedRowNum).Cells("Discount").Value = FormatNumber(TotalDiscount, DecimalsInt)
                .Rows(SelectedRowNum).Cells("Total").Tag = 0 - CDec(LblTotal.Text)
                .Rows(SelectedRowNum).Cells("Total").Value = CheckNegative(0 - CDec(LblTotal.Text))

                If RD_Id = -1 Then .Rows(SelectedRowNum).Cells("Tax_Name").Value = PPStrTax(CombPurpose.SelectedIndex)
                ' The same tax calculation as for income, stored negated for an expense.
                .Rows(SelectedRowNum).Cells("Tax").Tag = (0 - countingTaxPersen(.Rows(SelectedRowNum).Cells("Tax_Name").Value, Format(Received.DateTimePicker1.Value, "yyyy\/MM\/dd"), LblTotal.Tag, Received.RBindluding.Checked))
                .Rows(SelectedRowNum).Cells("Tax").Value = CheckNegative(.Rows(SelectedRowNum).Cells("Tax").Tag)
            End If
        End With
        ' Closes the form once the row is written; the caller sees the result only in
        ' Received.DataGridView1.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Remembers which date box is active and places the calendar under it. The calendar opens on
    ''' the box's date, or on today when the text is empty or does not parse.
    ''' </summary>
    Private Sub MTxtDateFrom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtDateto.GotFocus, MTxtDateFrom.GotFocus
        Dim TheDate As String
        Dim PastTime As Date

        actionObject = CType(sender, MaskedTextBox)
        If sender Is MTxtDateFrom Then
            Me.MonthCalendar1.Left = Me.Panel2.Left + Me.TableLayoutPanel3.Left + Me.MTxtDateFrom.Left
        Else
            Me.MonthCalendar1.Left = Me.MonthCalendar1.Tag
        End If
        TheDate = TranslateDateForDB(sender.text)

        Select Case TheDate
            Case "False", ""
                PastTime = Date.Today
            Case Else
                PastTime = TranslateDate(TheDate)
        End Select
        Me.MonthCalendar1.SetSelectionRange(PastTime, PastTime)
        Me.MonthCalendar1.Visible = True
    End Sub

    ''' <summary>
    ''' Keeps the calendar open when focus has moved into it, so a date can still be clicked.
    ''' </summary>
    Private Sub MTxtDateFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtDateto.LostFocus, MTxtDateFrom.LostFocus
        If Not Me.MonthCalendar1.Focused Then Me.MonthCalendar1.Visible = False
    End Sub

    ''' <summary>
    ''' Writes the picked date into the active box in the configured format. That assignment raises
    ''' TextChanged, which updates the Tags and the memo. Focus then moves to the amount, and the
    ''' amount is recomputed.
    ''' </summary>
    Private Sub MonthCalendar1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        actionObject.Text = Format(Me.MonthCalendar1.SelectionRange.Start, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString))
        Me.MonthCalendar1.Visible = False
        Me.TxtAmount.Focus()
        Call CountingAmount()
    End Sub

    ''' <summary>
    ''' Recomputes the rent for rental purposes when both dates are valid. The earlier date is held
    ''' in DateTo and the later in DateFrom, so the order of entry does not matter. Whole rental
    ''' units between them are charged at HR_Rental each, and any leftover days are charged pro
    ''' rata.
    ''' </summary>
    Private Sub CountingAmount()
        Dim w As DataView
        If CombPurpose.SelectedIndex >= 0 AndAlso PPStr(CombPurpose.SelectedIndex) = "PP_Rental" Then
            MTxtDateFrom.Tag = TranslateDateForDB(MTxtDateFrom.Text.ToString)
            MTxtDateto.Tag = TranslateDateForDB(MTxtDateto.Text.ToString)
            If MTxtDateFrom.Tag <> "False" AndAlso MTxtDateto.Tag <> "False" AndAlso MTxtDateFrom.Tag <> "" AndAlso MTxtDateto.Tag <> "" Then
                Dim DateFrom As Date
                Dim DateTo As Date
                ' After this branch DateTo always holds the earlier date and DateFrom the later
                ' one, whichever box they came from.
                If TranslateDate(MTxtDateFrom.Tag) > TranslateDate(MTxtDateto.Tag) Then
                    DateTo = TranslateDate(MTxtDateto.Tag)
                    DateFrom = TranslateDate(MTxtDateFrom.Tag)
                Else
                    DateTo = TranslateDate(MTxtDateFrom.Tag)
                    DateFrom = TranslateDate(MTxtDateto.Tag)
                End If
                w = New DataView(TheDataSet.Tables("HR"))
                w.RowFilter = "Ten_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "' and House_Id='" & Received.H(Received.CombHouse.SelectedIndex) & "'"
                If w.Count > 0 Then
                    Dim itsCounting(3) As Double
                    itsCounting(0) = CDbl(w(0)("HR_Rental"))
                    itsCounting(1) = CDbl(w(0)("HR_RentalUnit"))
                    itsCounting(2) = CDbl(w(0)("HR_Payment"))
                    Dim Quantilty As Int64 = 0

                    'HR_Rental, HR_RentalUnit , HR_Payment
                    If TheDataSet.Tables("S").Rows(0)("DateCountingRule") = 0 Then 'if user use leap to leap day counting
                        'We need plus 1 day for com.In Ms vb/vb.net
                        DateFrom = DateFrom.AddDays(1)
                    End If
                    ' Unit codes: 1 week, 2 month, 3 year, 4 six-month season; any other code
                    ' counts days. DateInterval.Weekday yields whole weeks, and the season count
                    ' is months integer-divided by 6, so 13 months gives 2.
                    Select Case itsCounting(1)
                        Case 1
                            'week
                            Quantilty = DateDiff(DateInterval.Weekday, DateTo, DateFrom)
                        Case 2
                            'Month
                            Quantilty = DateDiff(DateInterval.Month, DateTo, DateFrom)
                        Case 3
                            'Year
                            Quantilty = DateDiff(DateInterval.Year, DateTo, DateFrom)
                        Case 4
                            'Season
                            Quantilty = DateDiff(DateInterval.Month, DateTo, DateFrom) \ 6
                        Case Else
                            'Day
                            Quantilty = DateDiff(DateInterval.Day, DateTo, DateFrom)
                    End Select
                    Dim TheT As Decimal = 0
                    ' When the whole units do not reach the later date, the leftover days are
                    ' charged at rent/7, /30, /365 or /180 per day and rounded by Rounding45. For
                    ' example, a monthly rent of 900 from the 1st of one month to the 15th of the
                    ' next, under rule 1, is 1 month plus 14 days × 30 = 1320. A unit code outside
                    ' 0 to 4 leaves the amount at 0.
                    Select Case itsCounting(1)
                        Case 0 ' By day
                            TheT = Quantilty * itsCounting(0)
                        Case 1 'by Week
                            Dim firstDate As Date
                            firstDate = DateTo.AddDays(Quantilty * 7)
                            If firstDate = DateFrom Then
                                TheT = Quantilty * itsCounting(0)
                            Else
                                Dim TheD As Decimal = 0
                                Dim UnitCount As Long = DateDiff(DateInterval.Day, firstDate, DateFrom)
                                TheD = Rounding45(UnitCount * (itsCounting(0) / 7))
                                TheT = Quantilty * itsCounting(0) + TheD
                            End If
                        Case 2 'by month
                            Dim firstDate As Date
                            firstDate = DateTo.AddMonths(Quantilty)
                            If firstDate = DateFrom Then
                                TheT = Quantilty * itsCounting(0)
                            Else
                                Dim TheD As Decimal = 0
                                Dim UnitCount As Long = DateDiff(DateInterval.Day, firstDate, DateFrom)
                                TheD = Rounding45(UnitCount * (itsCounting(0) / 30))
                                TheT = Quantilty * itsCounting(0) + TheD
                            End If
                        Case 3 'by year
                            Dim firstDate As Date
                            firstDate = DateTo.AddYears(Quantilty)
                            If firstDate = DateFrom Then
                                TheT = Quantilty * itsCounting(0)
                            Else
                                Dim TheD As Decimal = 0
                                Dim UnitCount As Long = DateDiff(DateInterval.Day, firstDate, DateFrom)
                                TheD = Rounding45(UnitCount * (itsCounting(0) / 365))
                                TheT = Quantilty * itsCounting(0) + TheD
                            End If
                        Case 4 ' by Seens
                            Dim firstDate As Date
                            firstDate = DateTo.AddMonths(Quantilty * 6)
                            If firstDate = DateFrom Then
                                TheT = Quantilty * itsCounting(0)
                            Else
                                Dim TheD As Decimal = 0
                                Dim UnitCount As Long = DateDiff(DateInterval.Day, firstDate, DateFrom)
                                TheD = Rounding45(UnitCount * (itsCounting(0) / 180))
                                TheT = Quantilty * itsCounting(0) + TheD
                            End If
                    End Select
                    ' Setting Text raises TxtAmount_TextChanged, which parses the text again and
                    ' updates the total.
                    TxtAmount.Tag = TheT
                    TxtAmount.Text = FormatNumber(TxtAmount.Tag, DecimalsInt)
                End If
                w.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focus is moved off TxtMetter before the modal dialog opens, so focus does not come back to
    ''' this box and reopen the dialog. The dialog receives the purpose id and loads its data before
    ''' it is shown.
    ''' </summary>
    Private Sub TxtMetter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMetter.GotFocus
        TxtAmount.Focus()
        Add_ReceivedMetter.PurposeId = PPStr(CombPurpose.SelectedIndex)
        Add_ReceivedMetter.FindingDataRow()
        Add_ReceivedMetter.ShowDialog()
    End Sub

    ''' <summary>
    ''' Any edit to either box rebuilds both Tags. The memo and amount update only once both dates
    ''' are complete and valid, so a half-typed mask produces "False" and is ignored.
    ''' </summary>
    Private Sub MTxtDateFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MTxtDateFrom.TextChanged, MTxtDateto.TextChanged
        MTxtDateFrom.Tag = TranslateDateForDB(MTxtDateFrom.Text.ToString)
        MTxtDateto.Tag = TranslateDateForDB(MTxtDateto.Text.ToString)
        If MTxtDateFrom.Tag <> "False" AndAlso MTxtDateto.Tag <> "False" AndAlso MTxtDateFrom.Tag <> "" AndAlso MTxtDateto.Tag <> "" Then
            Txtmemo.Text = LblPirorTitle.Text & " " & Me.MTxtDateFrom.Text & " ~ " & Me.MTxtDateto.Text
            Call CountingAmount()
        End If
    End Sub

    ''' <summary>
    ''' Remembers the current purpose, opens the Purpose dialog, then rebuilds the list and
    ''' reselects that purpose. If it was removed, index 0 is selected instead.
    ''' </summary>
    Private Sub ButAddPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddPP.Click
        Dim ThisPP_ID As String = ""

        If CombPurpose.SelectedIndex >= 0 Then ThisPP_ID = PPStr(CombPurpose.SelectedIndex)
        Purpose.ShowDialog()
        Call FillInPurpose(ThisPP_ID)
    End Sub

    ''' <summary>
    ''' A non-negative number becomes the Tag, and empty text gives 0. Anything else shows a message
    ''' and gives 0, and the typed text stays visible until LostFocus reformats it.
    ''' </summary>
    Private Sub TxtAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAmount.TextChanged
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = CDec(sender.Text)
        ElseIf sender.Text = "" Then
            sender.Tag = 0D
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Tag = 0D
        End If
        Call CountTotal()
    End Sub

    ''' <summary>
    ''' Replaces the text with the formatted Tag using DecimalsInt decimals, so a rejected entry is
    ''' shown as zero.
    ''' </summary>
    Private Sub TxtAmount_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAmount.LostFocus
        sender.Text = FormatNumber(sender.Tag, DecimalsInt)
    End Sub

    ''' <summary>
    ''' Discounts may be a non-negative amount or a percentage. Empty text or a number is stored as
    ''' a formatted amount, and a negative number is refused. Other text has "%" removed and must
    ''' leave a number from 0 to 100; the Tag then keeps the original text such as "15%".
    ''' Non-numeric text such as "abc" shows one message, and a lone "%" shows a different one. Both
    ''' reset the Tag to "0%".
    ''' </summary>
    Private Sub TxtDiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDiscount1.TextChanged, TxtDiscount2.TextChanged
        Dim SP As String
        If sender.Text = "" Then
            sender.tag = FormatNumber(0, DecimalsInt)
        ElseIf IsNumeric(sender.Text) Then
            If CDec(sender.Text) >= 0 Then
                sender.tag = FormatNumber(CDec(sender.Text), DecimalsInt)
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                sender.tag = FormatNumber(0, DecimalsInt)
            End If
        Else
            'Txt Is text but is can br % .
            SP = sender.Text.Replace("%", "").Trim
            If SP <> "" Then
                If IsNumeric(SP) AndAlso (CDec(SP) >= 0 And CDec(SP) <= 100) Then
                    sender.tag = sender.text
                Else
                    MsgBox(My.Resources.MsgBoxGeneral.String92, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                    sender.tag = "0%"
                End If
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String38, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                sender.tag = "0%"
            End If
        End If
        Call CountTotal()
    End Sub

    ''' <summary>
    ''' Shows the Tag so a rejected entry is replaced by its reset value when the box loses focus.
    ''' </summary>
    Private Sub TxtDiscount1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDiscount1.LostFocus, TxtDiscount2.LostFocus
        sender.Text = sender.Tag
    End Sub

    ''' <summary>
    ''' Total = amount − first discount − second discount, with the second computed on the
    ''' remainder. LblTotal.Tag keeps the decimal that SaveBut_Click checks for a negative value and
    ''' RealSave passes to the tax calculation.
    ''' </summary>
    Private Sub CountTotal()
        Dim TheTotal As Decimal
        Dim TotalDiscount As Decimal

        TotalDiscount = CountingDiscount(TxtDiscount1.Tag, TxtAmount.Tag)
        TotalDiscount += CountingDiscount(TxtDiscount2.Tag, TxtAmount.Tag - TotalDiscount)

        TheTotal = CDec(0)
        TheTotal = CDec(TxtAmount.Tag - TotalDiscount)
        LblTotal.Tag = TheTotal
        LblTotal.Text = CheckNegative(TheTotal)
    End Sub

    ''' <summary>
    ''' A valid reading is kept in Tag as the text string rather than a Decimal. Invalid text shows
    ''' a message and clears the box, which re-enters this handler with empty text and sets Tag to
    ''' 0.
    ''' </summary>
    Private Sub TxtMetter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMetter.TextChanged
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = sender.Text
        ElseIf sender.Text = "" Then
            sender.Tag = 0
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Text = ""
            sender.Tag = 0
        End If
    End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ' Keeps the selection to a single day: a range selection collapses to its start date.
        If e.End <> e.Start Then MonthCalendar1.SetDate(e.Start)
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_Received_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' On displays above 96 DPI with a form font of 7 points or more, each control in the
        ' form's Controls collection is given a 6.5-point font of the form's family. The size
        ' check stops a control from being reassigned on later paints.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            For Each ctrl In Controls
                If ctrl.Font.Size <> 6.5 Then ctrl.Font = New Drawing.Font(Font.Name, 6.5)
            Next
        End If
    End Sub

    Private Sub TableLayoutPanel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel1.Paint

    End Sub

    Private Sub MTxtDateFrom_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MTxtDateFrom.MaskInputRejected

    End Sub
End Class
