' Adds a new row to, or edits an existing row of, Received_Payment.DataGridView1 for one received
' or paid amount. On load the combo boxes are filled from the "HW" and "A" tables, and in edit
' mode they are preset from the row's cells. Parallel arrays map each combo index back to its id.
' Choosing a payment method selects that method's default account. Save writes the date, ids,
' names, signed amount and memo into the grid row and closes the form.
Imports System.Windows.Forms

Public Class Add_ReceivedPayment
    ''' <summary>
    ''' -1 means a new row is appended on save; any other value is the grid row index that is read
    ''' on load and overwritten on save.
    ''' </summary>
    Public SelectRow As Long = -1
    Private It() As String
    Private H() As String
    ''' <summary>
    ''' HW and HA line up with CombHow items: HW holds the method's How_Id and HA holds its
    ''' How_DefaultAccount at the same index.
    ''' </summary>
    Private HW() As String
    Private HA() As String
    ''' <summary>
    ''' Holds the Acc_Id for each CombAccount item at the same index. It is indexed by combo
    ''' position, not by view row, because closed accounts are skipped.
    ''' </summary>
    Private A() As String

    Private Sub Add_ReceivedPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        ' Clicking the form background moves focus off the amount box, so its LostFocus handler
        ' reformats the typed value.
        SaveBut.Focus() : Exit Sub
    End Sub

    Private Sub Add_ReceivedPayment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
            ' The account combo is only hidden here; it is still filled, and save still requires a
            ' selection.
            Lbl98.Visible = False : CombAccount.Visible = False : ButAddH.Visible = False
        End If
        DateTimePicker1.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat")
        If SelectRow = -1 Then
            ' The accounts are filled before the methods, so selecting the first method fires
            ' CombHow_SelectedIndexChanged and picks that method's default account.
            FillInaAccount("")
            FillInPyament("")
            DateTimePicker1.Value = Today
        Else
            ' The methods are filled while CombAccount is still empty, so the change handler does
            ' nothing; the stored account set just below is then not overridden by the method's
            ' default.
            FillInPyament(Received_Payment.DataGridView1.Rows(SelectRow).Cells("Hw_Id").Value)
            ' The sign of the stored Tag picks the direction: for example, -12.5 checks
            ' RadioButton1, and the box then shows 12.50 when DecimalsInt is 2.
            If CDec(Received_Payment.DataGridView1.Rows(SelectRow).Cells("ReceExp").Tag) >= 0 Then
                RadioButton2.Checked = True
            Else
                RadioButton1.Checked = True
            End If
            TxtAmount.Tag = Math.Abs(Rounding45(CDec(Received_Payment.DataGridView1.Rows(SelectRow).Cells("ReceExp").Tag)))
            ' Setting Text fires TxtAmount_TextChanged, which re-derives Tag from this text.
            TxtAmount.Text = FormatNumber(TxtAmount.Tag, DecimalsInt)

            FillInaAccount(Received_Payment.DataGridView1.Rows(SelectRow).Cells("Acc_Id").Value)
            TxtNote.Text = Received_Payment.DataGridView1.Rows(SelectRow).Cells("Memo").Value
            DateTimePicker1.Value = TranslateDate(TranslateDateForDB(Received_Payment.DataGridView1.Rows(SelectRow).Cells("TheDate").Value))
        End If
    End Sub

    Private Sub SaveBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        Dim Er As String = ""

        If CombAccount.SelectedIndex < 0 Then Er = My.Resources.MsgBoxGeneral.String77 & vbCrLf & vbCrLf
        If CombHow.SelectedIndex < 0 Then Er &= My.Resources.MsgBoxGeneral.String115 & vbCrLf & vbCrLf

        If Er = "" Then
            ' The new row is the last one, so SelectRow points at it for the writes below and for
            ' any later save.
            If SelectRow = -1 Then Received_Payment.DataGridView1.Rows.Add() : SelectRow = Received_Payment.DataGridView1.Rows.Count - 1
            Received_Payment.DataGridView1.Rows(SelectRow).Cells("TheDate").Value = DateTimePicker1.Text
            Received_Payment.DataGridView1.Rows(SelectRow).Cells("Hw_Id").Value = HW(CombHow.SelectedIndex)
            Received_Payment.DataGridView1.Rows(SelectRow).Cells("How").Value = CombHow.Text
            Received_Payment.DataGridView1.Rows(SelectRow).Cells("Acc_Id").Value = A(CombAccount.SelectedIndex)
            Received_Payment.DataGridView1.Rows(SelectRow).Cells("Account").Value = CombAccount.Text
            If RadioButton2.Checked = True Then
                Received_Payment.DataGridView1.Rows(SelectRow).Cells("ReceExp").Tag = FormatNumber(Rounding45(CDec(TxtAmount.Text)), DecimalsInt)
                Received_Payment.DataGridView1.Rows(SelectRow).Cells("ReceExp").Value = FormatNumber(Rounding45(CDec(TxtAmount.Text)), DecimalsInt)
            Else
                ' Tag keeps the plain signed number that the load code reads back with CDec, while
                ' Value goes through CheckNegative for display.
                Received_Payment.DataGridView1.Rows(SelectRow).Cells("ReceExp").Tag = FormatNumber(0 - Rounding45(CDec(TxtAmount.Text)), DecimalsInt)
                Received_Payment.DataGridView1.Rows(SelectRow).Cells("ReceExp").Value = CheckNegative(0 - Rounding45(CDec(TxtAmount.Text)))
            End If
            Received_Payment.DataGridView1.Rows(SelectRow).Cells("Memo").Value = TxtNote.Text
            Dispose() : Exit Sub
        Else
            MsgBox(Er, MsgBoxStyle.Information, "ALVERO RentalGuy Message") : Exit Sub
        End If
    End Sub
    Private Sub ButAddPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButAddPP.Click
        Dim Id As String = ""
        ' The current ids are captured before the dialog because both lists are rebuilt
        ' afterwards. An id that no longer exists falls back to index 0.
        If CombHow.SelectedIndex >= 0 Then Id = HW(CombHow.SelectedIndex)
        Dim AccId As String = ""
        If CombAccount.SelectedIndex >= 0 Then AccId = A(CombAccount.SelectedIndex)
        PaymentType.ShowDialog()
        FillInPyament(Id) : FillInaAccount(AccId)
    End Sub

    Private Sub ButAddH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButAddH.Click
        Dim Id As String = ""
        If CombAccount.SelectedIndex >= 0 Then Id = A(CombAccount.SelectedIndex)

        Account.ShowDialog()
        FillInaAccount(Id)
    End Sub

    Private Sub FillInPyament(ByVal PaymentId As String)
        Dim i As Integer, ii As Long
        Dim HWView As New DataView(TheDataSet.Tables("HW"))

        HWView.Sort = "How_Name"
        ' The arrays are sized Count+1, leaving one unused slot at the end. With an empty table
        ' nothing is selected, so save reports String115.
        ReDim HW(0 To HWView.Count)
        ReDim HA(0 To HWView.Count)
        ii = 0
        CombHow.Items.Clear()
        If HWView.Count > 0 Then
            For i = 0 To HWView.Count - 1
                HW(i) = HWView.Item(i).Item("How_Id").ToString
                HA(i) = HWView.Item(i).Item("How_DefaultAccount").ToString
                If HWView.Item(i).Item("How_Id").ToString = PaymentId Then ii = i
                CombHow.Items.Add(HWView.Item(i).Item("How_Name").ToString)
            Next i
            CombHow.SelectedIndex = ii
        End If
        HWView.Dispose()
    End Sub

    Private Sub FillInaAccount(ByVal AccountId As String)
        Dim i, ii As Integer
        Dim AView As New DataView(TheDataSet.Tables("A"))

        AView.Sort = "Acc_Sort" : ReDim A(0 To AView.Count) : ii = 0

        CombAccount.Items.Clear()
        If AView.Count > 0 Then
            For i = 0 To AView.Count - 1
                ' The account passed in is listed even when closed, so editing a row keeps its
                ' closed account. Other closed accounts are left out.
                If AView.Item(i).Item("Acc_Id").ToString = AccountId Then
                    CombAccount.Items.Add(AView.Item(i).Item("Acc_Name").ToString)
                    A(CombAccount.Items.Count - 1) = AView.Item(i).Item("Acc_Id").ToString : ii = CombAccount.Items.Count - 1
                ElseIf Not AView.Item(i).Item("Acc_CloseYn") Then
                    CombAccount.Items.Add(AView.Item(i).Item("Acc_Name").ToString)
                    A(CombAccount.Items.Count - 1) = AView.Item(i).Item("Acc_Id").ToString
                End If
            Next i
        End If
        ' With no matching id, ii stays 0 and the first listed account is selected.
        If CombAccount.Items.Count > 0 Then CombAccount.SelectedIndex = ii
        AView.Dispose()
    End Sub

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Dispose() : Exit Sub
    End Sub

    Private Sub CombHow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CombHow.SelectedIndexChanged
        Dim i, ii As Integer
        If CombAccount.Items.Count > 0 Then
            ii = 0
            For i = 0 To CombAccount.Items.Count - 1
                ' Picks the first account whose id equals the method's default. If none match, the
                ' first account is used. For example, if HA holds "7" and A holds {"3","7"}, index
                ' 1 is selected.
                If A(i) = HA(CombHow.SelectedIndex) Then
                    ii = i : Exit For
                End If
            Next i
            CombAccount.SelectedIndex = ii
        End If
    End Sub

    Private Sub TxtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAmount.TextChanged
        ' Negative or non-numeric text shows String39 and sets Tag to 0. An empty box also gives 0
        ' but without a message.
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = Rounding45(CDec(sender.Text))
        ElseIf sender.Text = "" Then
            sender.Tag = 0D
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message") : sender.Tag = 0D
        End If
    End Sub
    Private Sub TxtAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAmount.LostFocus
        ' Writes the validated Tag back into the box, so invalid input such as "-5" reads 0.00
        ' once focus leaves, with 2 decimals.
        sender.Text = FormatNumber(sender.Tag, DecimalsInt)
    End Sub

    Private Sub HelpBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub
    Private Sub Add_ReceivedPayment_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' This runs on every paint and changes only the form's direct child controls that lack the
        ' font.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            For Each ctl In Me.Controls
                If ctl.Font.Size <> 6.5 Then ctl.Font = New System.Drawing.Font(Me.Font.Name, 6.5)
            Next
        End If
    End Sub
End Class
