''' <summary>
''' Works out a meter-based amount from the newest reading, the last reading and a per-unit rate,
''' then hands the results back to Add_Received. FindingDataRow must run first: it copies values
''' from Add_Received into the boxes and computes an initial amount. Each box keeps its Decimal
''' value in Tag and its display in Text, and every edit re-parses the box and recomputes through
''' Counting. Saving writes the readings, amount and memo back to Add_Received and disposes the
''' form.
''' </summary>
Public Class Add_ReceivedMetter
    Public PurposeId As String

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        ' The amount is negative when the newest reading is below the last one; the user must
        ' confirm before Add_Received is switched to an expense.
        If LblAmount.Tag < 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String67, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                Add_Received.RadioExpend.Checked = True
                SendDataBack()
            End If
        Else
            SendDataBack()
        End If


    End Sub
    Private Sub SendDataBack()

        Add_Received.TxtMetter.Tag = TxtNewest.Tag
        Add_Received.TxtMetter.Text = TxtNewest.Text
        ' Only the magnitude is passed back, so the sign is carried by the expense radio button.
        Add_Received.TxtAmount.Tag = Math.Abs(LblAmount.Tag)
        Add_Received.TxtAmount.Text = FormatNumber(Math.Abs(LblAmount.Tag), DecimalsInt)
        Add_Received.MetterLast = CDec(TxtLast.Tag)
        Add_Received.MetterUnit = CDec(TxtMetterUnit.Tag)
        Add_Received.Txtmemo.Text = Label2.Text & ":" & TxtNewest.Text & " , " & Label1.Text & ":" & TxtLast.Text
        Me.Dispose()
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub
    Public Sub FindingDataRow()

        TxtNewest.Tag = Add_Received.TxtMetter.Tag
        TxtLast.Tag = Add_Received.MetterLast
        TxtMetterUnit.Tag = Add_Received.MetterUnit
        TxtNewest.Text = CStr(TxtNewest.Tag)
        TxtLast.Text = CStr(TxtLast.Tag)
        TxtMetterUnit.Text = CStr(TxtMetterUnit.Tag)
        Counting()

    End Sub
    Private Sub Counting()
        ' Example: newest 150, last 120, unit 2.5 gives 30 × 2.5 = 75 before Rounding45.
        Dim Sub1 As Decimal = (CDec(TxtNewest.Tag) - CDec(TxtLast.Tag))
        LblAmount.Tag = Rounding45(Sub1 * CDec(TxtMetterUnit.Tag))
        LblAmount.Text = CheckNegative(CDec(LblAmount.Tag))
    End Sub

    Private Sub TxtNewest_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNewest.TextChanged, TxtLast.TextChanged, TxtMetterUnit.TextChanged
        ' Negative or non-numeric text shows a warning and counts as zero, while an empty box
        ' counts as zero without a warning.
        If IsNumeric(sender.Text) = True AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = CDec(sender.Text)

        ElseIf sender.Text = "" Then
            sender.Tag = 0D

        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Tag = 0D

        End If
        Counting()
    End Sub

    Private Sub Add_ReceivedMetter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtNewest.Select(0, TxtNewest.Text.Length)
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_ReceivedMetter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' At more than 96 DPI, with a form font of at least 7, every control is switched to a
        ' 6.5-point font.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            For Each obj In Me.Controls
                If obj.Font.Size <> 6.5 Then obj.Font = New System.Drawing.Font(Me.Font.Name, 6.5!)
            Next obj
        End If
    End Sub
End Class
