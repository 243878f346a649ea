' Handles saving a received-payment entry on the Received form. The amount box opens the
' Received_Payment dialog to build the payment lines. Save runs RealSave, which writes the record,
' its detail rows and its payment rows through three shared connections and then reloads the
' cached tables. Before a new record is written, CreateOverdueRentaltoInvoice walks the rental
' periods from the shared SkeepingCheckLastPaymentDate up to the earliest rental period in the
' grid, and lists each unbilled period with its amount in MessageReceived. SureSave then shows
' MessagePrint, prints or emails according to PrintSitut, and either clears the form for another
' entry or disposes it. UpdateId chooses between the insert path and the update path throughout.
Imports System.Drawing.Printing
Partial Public Class Received
    Inherits System.Windows.Forms.Form

    Private Sub TxtTruly_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTruly.GotFocus, TxtTruly.Click
        ' A mouse press waits for its Click: under Mono a dialog opened while the button is still
        ' down leaves this box holding the mouse, and every later click comes back to it.
        If Control.MouseButtons <> MouseButtons.None Then Exit Sub

        ' With no payer or no house in the lists there is nothing to pay against. Focus leaves
        ' this box before the warning, so that closing the message does not return focus here and
        ' fire the handler again.
        If CombFrom.Items.Count = 0 OrElse CombHouse.Items.Count = 0 Then
            ButSave.Focus()
            MsgBox(My.Resources.MsgBoxGeneral.String61, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Else

            ' The dialog's auto-fill box follows the AutoFillinReceived setting each time the
            ' dialog opens.
            Received_Payment.CheckBox1.Checked = TheDataSet.Tables("S").Rows(0)("AutoFillinReceived")

            ' Auto-fill runs only for a new record that has no payment lines yet, and only when
            ' the setting is on. Otherwise the lines already in DataGridView2 are copied into the
            ' dialog so they can be edited.
            If (UpdateId = "" And DataGridView2.RowCount = 0) AndAlso TheDataSet.Tables("S").Rows(0)("AutoFillinReceived") Then
                '先計算租金和holding...
                Received_Payment.AutoFill()
            Else
                '帶以前的數據~
                Received_Payment.DataGridView1.Rows.Clear()
                If DataGridView2.RowCount > 0 Then
                    For I = 0 To DataGridView2.RowCount - 1
                        Received_Payment.DataGridView1.Rows.Add()
                        Received_Payment.DataGridView1.Rows(I).Cells("TheDate").Value = DataGridView2.Rows(I).Cells("TheDate").Value
                        Received_Payment.DataGridView1.Rows(I).Cells("Hw_Id").Value = DataGridView2.Rows(I).Cells("Hw_Id").Value
                        Received_Payment.DataGridView1.Rows(I).Cells("How").Value = DataGridView2.Rows(I).Cells("How").Value
                        Received_Payment.DataGridView1.Rows(I).Cells("Acc_Id").Value = DataGridView2.Rows(I).Cells("Acc_Id").Value
                        Received_Payment.DataGridView1.Rows(I).Cells("Account").Value = DataGridView2.Rows(I).Cells("Account").Value
                        ' Tag keeps the raw stored amount while Value shows it through
                        ' CheckNegative, so the dialog holds the signed number apart from its
                        ' display text. LblTruly uses the same pairing below.
                        Received_Payment.DataGridView1.Rows(I).Cells("ReceExp").Tag = DataGridView2.Rows(I).Cells("ReceExp").Value
                        Received_Payment.DataGridView1.Rows(I).Cells("ReceExp").Value = CheckNegative(DataGridView2.Rows(I).Cells("ReceExp").Value)
                        Received_Payment.DataGridView1.Rows(I).Cells("Memo").Value = DataGridView2.Rows(I).Cells("Memo").Value
                    Next
                End If

                Received_Payment.LblTruly.Tag = TxtTruly.Tag
                Received_Payment.LblTruly.Text = CheckNegative(TxtTruly.Tag)
            End If
            ' Focus moves off TxtTruly before the modal dialog, so that when the dialog closes
            ' focus does not land back here and reopen it.
            ButSave.Focus()

            Received_Payment.ShowDialog()

            ' CountAmount runs only after the modal dialog has returned, so it sees the lines as
            ' the dialog left them.
            CountAmount()

        End If
        ' This runs on both branches and marks the entry as not saved. RealSave sets this Tag to
        ' True only after a successful write.
        ButSave.Tag = False
    End Sub


    Private Sub ButSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSave.Click
        If CombFrom.Items.Count = 0 OrElse CombHouse.Items.Count = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String61, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            Exit Sub
        End If
        ' DataGridView1 must hold at least one line; with none, only a message is shown.
        If DataGridView1.RowCount = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String63, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Else
            ' When the entry comes from a template and no payment line has been entered, the user
            ' must confirm before saving.
            If TemplateId <> "" AndAlso DataGridView2.RowCount = 0 Then
                If MsgBox(My.Resources.MsgBoxGeneral.StrTemplateYN, MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                    SureSave()
                End If
            Else
                SureSave()
            End If
        End If
    End Sub

    Private Sub SureSave()
        If RealSave() = True Then
            ' A nonzero balance in LblBalance.Tag is reported only after the save has already
            ' succeeded; it does not stop the save.
            If LblBalance.Tag <> 0 Then
                MsgBox(My.Resources.MsgBoxGeneral.String33 & vbNewLine & My.Resources.MsgBoxGeneral.String47 & vbNewLine & My.Resources.MsgBoxGeneral.String84, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            End If

            MessagePrint.ShowDialog()

            ' PrintSitut is read after MessagePrint closes. Any value other than the three listed
            ' skips both printing and email.
            Select Case PrintSitut
                Case "Print", "DoublePrint"
                    PrintMe()
                Case "Email"
                    EmailInvoice()
            End Select
            ' A new entry with neither InfoInhiry nor TemplateId set is cleared with CleanDataRow,
            ' so the form stays open for the next entry. Every other case asks MDI_Main to reload
            ' and disposes the form.
            If UpdateId = "" Then
                MDI_Main.CheckforReload()
                If InfoInhiry = "" Then
                    If TemplateId <> "" Then
                        Me.Dispose()
                    Else
                        CleanDataRow()
                    End If
                Else
                    Me.Dispose()
                End If
            Else
                MDI_Main.CheckforReload()
                Me.Dispose()
            End If
        End If
    End Sub

    Private Function RealSave() As Boolean
        Dim theTrue As Boolean = False
        If UpdateId = "" Then
            ' NeedCreateInvoice is set to 2 before CreateOverdueRentaltoInvoice runs. If it is 0
            ' afterwards, nothing is written, and the function falls through to the reload at its
            ' end and returns False, a Boolean function's default.
            NeedCreateInvoice = 2
            CreateOverdueRentaltoInvoice()
            If NeedCreateInvoice <> 0 Then
                strConn.Open()
                strConnA.Open()
                strConnC.Open()
                ' The three writes run in order, and each later one runs only if the one before
                ' returned True, so a failed header skips the detail and payment rows.
                theTrue = AddNewDataRow_RecExp()
                If theTrue = True Then
                    theTrue = RecExpDetail()
                End If
                If theTrue = True Then
                    theTrue = PaymentDetail(TxtId.Text)
                End If
                ' The cached tables are reloaded whether or not the writes succeeded, while the
                ' three connections are still open.
                getReceivePayment()
                GetPaymentType()
                GetPurpose()
                GetTenant()
                GetPeople()
                GetReceive()
                GetReceiveDetail()
                GetRental()
                GetCalendarEven()
                'Change the lastpaymentdate
                ChangeingLastPaymentDate(HR_Id)
                '如果kaminv是reminder的話 - update 他的起始日期和lastcreatetime
                UpdateInvoiceTemplateDate()

                strConn.Close()
                strConnA.Close()
                strConnC.Close()
                If theTrue = True Then
                    ButSave.Tag = True
                    ' Only a successful insert stores the RBexdluding choice in the UBfield_02
                    ' setting of table S, as "1" when checked and as an empty string otherwise.
                    ' strConn is reopened for this one command, and GetSystem then reloads the
                    ' settings.
                    Dim command As OleDb.OleDbCommand = New OleDb.OleDbCommand("UPDATE [S] SET [UBfield_02] = @UBfield_02", strConn)
                    If RBexdluding.Checked = True Then
                        command.Parameters.Add(New OleDb.OleDbParameter("@UBfield_02", "1"))
                    Else
                        command.Parameters.Add(New OleDb.OleDbParameter("@UBfield_02", ""))
                    End If
                    strConn.Open()
                    command.ExecuteNonQuery()
                    strConn.Close()
                    GetSystem()
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            ' The update path follows the same order as the insert path, but without the overdue
            ' check or the settings write.
            strConn.Open()
            strConnA.Open()
            strConnC.Open()
            theTrue = UpdateDataRow_RecExp()
            If theTrue = True Then
                theTrue = RecExpDetail()
            End If
            If theTrue = True Then
                theTrue = PaymentDetail(TxtId.Text)
            End If
            getReceivePayment()
            GetPaymentType()
            GetPurpose()
            GetTenant()
            GetPeople()
            GetReceive()
            GetReceiveDetail()
            GetRental()
            GetCalendarEven()
            'Change the lastpaymentdate
            ChangeingLastPaymentDate(HR_Id)
            '如果kaminv是reminder的話 - update 他的起始日期和lastcreatetime
            UpdateInvoiceTemplateDate()

            strConn.Close()
            strConnA.Close()
            strConnC.Close()
            If theTrue = True Then
                ButSave.Tag = True
                Return True
            Else
                Return False
            End If
        End If
        ' This line is reached only when the insert path found NeedCreateInvoice equal to 0.
        MDI_Main.CheckforReload()
    End Function

    ''' <summary>
    ''' Lists each rental period between the last payment date and the earliest rental period being
    ''' paid, with its amount, and shows the list in MessageReceived. It works on the shared
    ''' SkeepingCheckStartDate and SkeepingCheckLastPaymentDate, saving their values on entry and
    ''' putting them back after the walk.
    ''' </summary>
    Private Sub CreateOverdueRentaltoInvoice()
        'We have to consider the rent was not account~
        Dim theCheckStartDate As Date = SkeepingCheckStartDate
        Dim theCheckLastPaymentDate As Date = SkeepingCheckLastPaymentDate
        ' SkeepingCheckStartDate is moved back to the earliest Perior_From among the PP_Rental
        ' lines; a value of Nothing is replaced by the first one found.
        If DataGridView1.Rows.Count > 0 Then
            For I = 0 To DataGridView1.Rows.Count - 1
                Select Case DataGridView1.Rows(I).Cells("PP_Id").Value
                    Case "PP_Rental"

                        If SkeepingCheckStartDate = Nothing Or SkeepingCheckStartDate > TranslateDate(DataGridView1.Rows(I).Cells("Perior_From").Value) Then
                            SkeepingCheckStartDate = TranslateDate(DataGridView1.Rows(I).Cells("Perior_From").Value)
                        End If
                End Select
            Next
        End If
        Try
            'SkeepingCheckStartDate is the check start date!!!
            If SkeepingCheckStartDate <> Nothing AndAlso SkeepingCheckLastPaymentDate <> Nothing Then


                MessageReceived.HR_Id = HR_Id
                MessageReceived.DataGridView1.Rows.Clear()
                ' The rental row for HR_Id supplies the unit, the payment count and the rent, and
                ' only its first matching row is used.
                theDataview_HR.RowFilter = "HR_Id='" & HR_Id & "'"
                If theDataview_HR.Count > 0 Then
                    Dim OverdueRentalAmount As Decimal = 0, SkeepingToInvoice As Boolean
                    SkeepingToInvoice = True
                    Dim SkeepDate As Date = SkeepingCheckLastPaymentDate, TheEndDate As Date


                    ' Each pass covers one billing period starting at SkeepDate, and the loop
                    ' stops once SkeepDate reaches the check start date.
                    Do Until SkeepingCheckStartDate <= SkeepDate
                        MessageReceived.DataGridView1.Rows.Add()
                        ' Under the yyyy/MM/dd setting the slashes are escaped, so Format writes
                        ' literal slashes instead of the culture's date separator.
                        MessageReceived.DataGridView1.Rows(MessageReceived.DataGridView1.Rows.Count - 1).Cells("PeriorFrom").Value = Format(SkeepDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString))

                        Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
                            Case 0 'first day is the rentstartdate+1end day is rentstartdate
                                TheEndDate = findingEndDate0(SkeepDate, theDataview_HR.Item(0)("HR_RentalUnit"), theDataview_HR.Item(0)("HR_Payment"))

                            Case 1 'first day is the rentstartdate end day is the rentstartdate -1
                                TheEndDate = findingEndDate1(SkeepDate, theDataview_HR.Item(0)("HR_RentalUnit"), theDataview_HR.Item(0)("HR_Payment"))

                        End Select
                        ' A period that reaches the check start date is cut short so it ends just
                        ' before the paid period, under either counting rule, and its amount is
                        ' prorated. An earlier period is billed in full.
                        If TheEndDate >= SkeepingCheckStartDate Then
                            SkeepingToInvoice = False
                            Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
                                Case 0 'first day is the rentstartdate+1end day is rentstartdate
                                    SkeepingCheckLastPaymentDate = SkeepingCheckStartDate.AddDays(-1)
                                Case 1 'first day is the rentstartdate end day is the rentstartdate -1
                                    SkeepingCheckLastPaymentDate = SkeepingCheckStartDate
                            End Select

                        Else
                            SkeepingToInvoice = True
                            SkeepingCheckLastPaymentDate = TheEndDate
                        End If
                        MessageReceived.DataGridView1.Rows(MessageReceived.DataGridView1.Rows.Count - 1).Cells("PeriorEnd").Value = Format(SkeepingCheckLastPaymentDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString))

                        If SkeepingToInvoice = True Then
                            ' A full period costs HR_Rental times HR_Payment.
                            OverdueRentalAmount = theDataview_HR.Item(0)("HR_Rental") * theDataview_HR.Item(0)("HR_Payment")
                        Else
                            Dim TheDaysCount As Integer

                            ' Days are counted from SkeepDate to the cut end, and rule 0 counts
                            ' both ends. Example: a difference of 9 days under rule 0 gives a
                            ' count of 10, and for unit 1 with HR_Rental 70 the amount is
                            ' Rounding45(10 * 70 / 7) = 100.
                            TheDaysCount = DateDiff(DateInterval.Day, SkeepDate, SkeepingCheckLastPaymentDate)
                            If TheDataSet.Tables("S").Rows(0)("DateCountingRule") = 0 Then
                                TheDaysCount = TheDaysCount + 1
                            End If
                            ' Units 1 to 4 prorate using a daily rate of the rent divided by 7,
                            ' 30, 365 or 180 days. Unit 0 and any other unit charge the full
                            ' period.
                            Select Case theDataview_HR.Item(0)("HR_RentalUnit")
                                Case 0
                                    OverdueRentalAmount = theDataview_HR.Item(0)("HR_Rental") * theDataview_HR.Item(0)("HR_Payment")
                                Case 1
                                    OverdueRentalAmount = Rounding45(TheDaysCount * (theDataview_HR.Item(0)("HR_Rental") / 7))
                                Case 2
                                    OverdueRentalAmount = Rounding45(TheDaysCount * (theDataview_HR.Item(0)("HR_Rental") / 30))
                                Case 3
                                    OverdueRentalAmount = Rounding45(TheDaysCount * (theDataview_HR.Item(0)("HR_Rental") / 365))
                                Case 4
                                    OverdueRentalAmount = Rounding45(TheDaysCount * (theDataview_HR.Item(0)("HR_Rental") / 180))
                                Case Else
                                    '做 for提前方案 
                                    OverdueRentalAmount = theDataview_HR.Item(0)("HR_Rental") * theDataview_HR.Item(0)("HR_Payment")
                            End Select

                        End If
                        MessageReceived.DataGridView1.Rows(MessageReceived.DataGridView1.Rows.Count - 1).Cells("Amount").Value = FormatNumber(CDec(OverdueRentalAmount), DecimalsInt)

                        'Change the skeeping date
                        Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
                            ' The next period starts the day after the end under rule 0, or on the
                            ' end itself under rule 1. After a cut period this equals the check
                            ' start date, which ends the loop.
                            Case 0 'first day is the rentstartdate+1end day is rentstartdate
                                SkeepDate = SkeepingCheckLastPaymentDate.AddDays(1)
                            Case 1 'first day is the rentstartdate end day is the rentstartdate -1
                                SkeepDate = SkeepingCheckLastPaymentDate
                        End Select

                    Loop
                    ' Both shared dates were overwritten by the scan and the loop above, so they
                    ' are put back to the values read on entry.
                    SkeepingCheckStartDate = theCheckStartDate
                    SkeepingCheckLastPaymentDate = theCheckLastPaymentDate
                    If MessageReceived.DataGridView1.Rows.Count > 0 Then

                        MessageReceived.ShowDialog()

                    End If
                End If
            End If
            Exit Sub
        Catch ex As Exception
            ' Any error is shown with the code RD_RS, and the shared dates are then left as the
            ' walk had changed them.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "RD_RS" & vbNewLine & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            Exit Sub
        Finally

        End Try
    End Sub
End Class
