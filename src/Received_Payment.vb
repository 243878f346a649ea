' Builds the list of payment rows for the transaction open on the Received form, then hands it
' back. AutoFill seeds the grid with one row from the payer's stored method and account ids and
' the Received subtotal. Add and edit go through the Add_ReceivedPayment dialog, and delete
' removes the selected row; each is followed by CountAllAmount. LblTruly.Tag holds the running
' decimal total, and each ReceExp cell keeps the raw amount in Tag and the display form in Value.
' Button3 saves the auto-fill checkbox, copies the rows and total back to Received, and closes the
' form.
Imports System.Data.OleDb

Public Class Received_Payment

    Sub AutoFill()
        Dim H_W_Id As String = ""
        Dim H_W_Name As String = ""

        Dim Acc_Id As String = ""
        Dim Account As String = ""

        Dim MyView As DataView
        ' The first character of the selected payer id picks the lookup. "T" searches HR by tenant
        ' and house, "P" searches table P by id, and any other prefix leaves both ids empty. The
        ' id needs at least one character, or Substring throws.
        If Received.P(Received.CombFrom.SelectedIndex).Substring(0, 1) = "T" Then
            MyView = New DataView(TheDataSet.Tables("HR"))
            MyView.RowFilter = "Ten_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "' and House_Id='" & Received.H(Received.CombHouse.SelectedIndex) & "'"
            ' When several rows match the filter, only the first one supplies the ids.
            If MyView.Count > 0 Then
                H_W_Id = MyView(0).Item("Hw_Id").ToString
                Acc_Id = MyView(0).Item("Acc_Id").ToString
            End If
            MyView.Dispose()
        ElseIf Received.P(Received.CombFrom.SelectedIndex).Substring(0, 1) = "P" Then
            MyView = New DataView(TheDataSet.Tables("P"))
            MyView.RowFilter = "Peop_Id='" & Received.P(Received.CombFrom.SelectedIndex) & "'"
            If MyView.Count > 0 Then
                H_W_Id = MyView(0).Item("Hw_Id").ToString
                Acc_Id = MyView(0).Item("Acc_Id").ToString
            End If
            MyView.Dispose()
        End If

        '''''''''''''''''''''''''''''''''''''''''
        'Default Account
        ''''''''''''''''''''''''''''''''''''''''
        FindingDefaultAccount(H_W_Id, H_W_Name, Acc_Id, Account)

        ' Row 0 is written after Add, so this expects an empty grid. On a filled grid, the first
        ' row would be overwritten and the new row left blank.
        DataGridView1.Rows.Add()
        DataGridView1.Rows(0).Cells("TheDate").Value = Received.DateTimePicker1.Text
        DataGridView1.Rows(0).Cells("Hw_Id").Value = H_W_Id
        DataGridView1.Rows(0).Cells("How").Value = H_W_Name
        DataGridView1.Rows(0).Cells("Acc_Id").Value = Acc_Id
        DataGridView1.Rows(0).Cells("Account").Value = Account
        DataGridView1.Rows(0).Cells("ReceExp").Tag = Received.LblSubTotal.Tag
        ' The grid shows and totals the Value, but Button3 copies the Tag to the payment form, so
        ' both are set from the subtotal.
        DataGridView1.Rows(0).Cells("ReceExp").Value = CheckNegative(CDec(Received.LblSubTotal.Tag))
        DataGridView1.Rows(0).Cells("Memo").Value = ""

        ' The running total starts equal to the subtotal because this is the only row.
        LblTruly.Tag = Received.LblSubTotal.Tag
        LblTruly.Text = CheckNegative(CDec(LblTruly.Tag))
    End Sub

    Private Sub ButAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddNew.Click
        ' Varmath is the part of the subtotal not yet covered by rows. For example, subtotal 100
        ' and rows 70 give 30 with RadioButton2 checked; rows totalling 120 give -20, shown as 20
        ' with RadioButton1.
        Dim Varmath As Decimal = CDec(Received.LblSubTotal.Tag - LblTruly.Tag)

        ' -1 marks a new row, whereas EditRow passes the selected row's index.
        Add_ReceivedPayment.SelectRow = -1

        Add_ReceivedPayment.TxtAmount.Text = FormatNumber(Rounding45(Math.Abs(Varmath)), DecimalsInt)

        If Varmath >= 0 Then
            Add_ReceivedPayment.RadioButton2.Checked = True
        Else
            Add_ReceivedPayment.RadioButton1.Checked = True
        End If

        Add_ReceivedPayment.ShowDialog()

        ' ShowDialog blocks, so the total is recomputed only after the dialog closes.
        CountAllAmount()

    End Sub

    Private Sub ButEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        EditRow()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        EditRow()
    End Sub

    Private Sub EditRow()
        If DataGridView1.SelectedRows.Count > 0 Then
            Add_ReceivedPayment.SelectRow = DataGridView1.SelectedRows(0).Index

            Add_ReceivedPayment.ShowDialog()

            CountAllAmount()

        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub ButDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButDelete.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                DataGridView1.Rows.RemoveAt(DataGridView1.SelectedRows(0).Index)
                CountAllAmount()
            End If
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Sums the displayed Value of every ReceExp cell. An empty grid gives 0.
    ''' </summary>
    Private Sub CountAllAmount()
        LblTruly.Tag = CDec(0)
        If DataGridView1.RowCount > 0 Then
            For I As Integer = 0 To DataGridView1.RowCount - 1
                LblTruly.Tag += CDec(DataGridView1.Rows(I).Cells("ReceExp").Value)
            Next
        End If
        LblTruly.Text = CheckNegative(CDec(LblTruly.Tag))
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes the form without copying anything back to Received.
        Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '設定預設開啟時自動加入
        Dim cmd As OleDbCommand = New OleDbCommand("UPDATE [S] " & _
                                                "SET [AutoFillinReceived] = @AutoFillinReceived", strConn)

        cmd.Parameters.Add(New OleDbParameter("@AutoFillinReceived", CheckBox1.Checked))
        Try
            strConn.Open()
            cmd.ExecuteNonQuery()
            Getsystem()
        Catch ex As Exception

        Finally
            cmd.Dispose()
            strConn.Close()
        End Try

        'Copy table
        Received.DataGridView2.Rows.Clear()
        If DataGridView1.RowCount > 0 Then
            For I As Integer = 0 To DataGridView1.RowCount - 1
                Received.DataGridView2.Rows.Add()
                Received.DataGridView2.Rows(I).Cells("TheDate").Value = DataGridView1.Rows(I).Cells("TheDate").Value
                Received.DataGridView2.Rows(I).Cells("Hw_Id").Value = DataGridView1.Rows(I).Cells("Hw_Id").Value
                Received.DataGridView2.Rows(I).Cells("How").Value = DataGridView1.Rows(I).Cells("How").Value
                Received.DataGridView2.Rows(I).Cells("Acc_Id").Value = DataGridView1.Rows(I).Cells("Acc_Id").Value
                Received.DataGridView2.Rows(I).Cells("Account").Value = DataGridView1.Rows(I).Cells("Account").Value
                Received.DataGridView2.Rows(I).Cells("ReceExp").Value = DataGridView1.Rows(I).Cells("ReceExp").Tag
                Received.DataGridView2.Rows(I).Cells("Memo").Value = DataGridView1.Rows(I).Cells("Memo").Value
            Next
        End If

        Received.TxtTruly.Tag = LblTruly.Tag
        Received.TxtTruly.Text = CheckNegative(CDec(LblTruly.Tag))

        ' The labels are toggled only when the first S row's UBfield_01 is not "0". Otherwise they
        ' keep their current visibility; a negative total shows both.
        If TheDataSet.Tables("S").Rows(0).Item("UBfield_01").ToString <> "0" Then
            If LblTruly.Tag >= 0 Then
                Received.LblTruly1.Visible = False
                Received.LblTruly2.Visible = False
            Else
                Received.LblTruly1.Visible = True
                Received.LblTruly2.Visible = True
            End If
        End If

        ' Disposing here closes the form once Received holds the rows and total.
        Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Received_Payment_Paint(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        '120% DPI setting
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            ' Above 96 DPI with a font of 7 pt or more, each control directly on the form is
            ' switched to 6.5 pt. Nested controls are not touched. Paint fires often, and the size
            ' check skips controls that are already 6.5.
            Dim o As Object
            For Each o In Me.Controls
                If o.Font.Size <> 6.5 Then o.Font = New Font(Me.Font.Name, 6.5)
            Next
        End If
    End Sub

    Private Sub Received_Payment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
