' Confirms how rent payments listed in the grid are recorded for the tenancy whose id is in HR_Id.
' Yes writes one Rec header and one RecD rental detail per grid row, then refreshes the received
' data. Cancel writes no receipts and instead moves the tenancy's payment dates past the last
' listed period. Each closing button stores a different NeedCreateInvoice value on the Received
' form before disposing this one. The caller must fill HR_Id and the grid's Amount, PeriorFrom and
' PeriorEnd columns before any button is pressed.
Imports System.Data.OleDb
Imports System.IO
Public Class MessageReceived
    Private IdStr As String = ""
    ''' <summary>
    ''' Receipt id that advances once per grid row; its final value is what SaveLastId stores.
    ''' </summary>
    Private TheInvoiceId As String = ""
    ''' <summary>
    ''' Used both in the HR row filters and as a query parameter, so it must match an HR_Id in the
    ''' cached HR table for any database work to happen.
    ''' </summary>
    Public HR_Id As String = ""
    ''' <summary>
    ''' Header and detail inserts run row by row on one open connection; a row counts as failed when
    ''' either insert fails, and FailedRows feeds the closing count message.
    ''' </summary>
    Private Sub YesBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YesBut.Click
        Dim TaxIncluded As String = ""
        Dim CurrentTaxPersen As Decimal = 0
        Dim FailedRows As Integer = 0
        Dim MyView1 As DataView
        ' With no PP_Rental row, TaxIncluded stays empty and is passed as-is to countingTaxPersen
        ' and the detail's Tax_Id.
        MyView1 = New DataView(TheDataSet.Tables("PP"))
        MyView1.RowFilter = "PP_Id='PP_Rental'"
        If MyView1.Count > 0 Then
            TaxIncluded = MyView1(0).Item("Tax_Id").ToString
        End If
        MyView1.Dispose()

        Dim MyView As DataView
        MyView = New DataView(TheDataSet.Tables("HR"))
        MyView.RowFilter = "HR_Id='" & HR_Id & "'"
        ' With no matching HR row nothing is inserted, yet the connection close, refresh and count
        ' message still run with FailedRows at zero.
        If MyView.Count > 0 Then
            strConnA.Open()
            TheInvoiceId = Received.TxtId.Text
            Dim I As Integer = 0
            For I = 0 To DataGridView1.Rows.Count - 1
                TheInvoiceId = SeprateStr(TheInvoiceId, "Rec")

                Dim insert_command As OleDbCommand = New OleDbCommand("INSERT INTO [Rec](Rec_Id,Rec_Date,Rec_From,House_Id,Rec_Received,Rec_Expend,Rec_Truly,Rec_Balance,Rec_Memo,Rec_Tax,HR_Id,UBfield_01) VALUES (@Rec_Id,@Rec_Date,@Rec_From,@House_Id,@Rec_Received,@Rec_Expend,@Rec_Truly,@Rec_Balance,@Rec_Memo,@Rec_Tax,@HR_Id,@TaxIncluded)", strConnA)
                ' OleDb binds parameters by position, not by name, so the Add order must follow
                ' the column list in the SQL text.
                insert_command.Parameters.Add(New OleDbParameter("@Rec_Id", TheInvoiceId))
                ' The escaped slashes keep a literal slash whatever the culture, giving text that
                ' sorts as year, month, day.
                insert_command.Parameters.Add(New OleDbParameter("@Rec_Date", Format(Today, "yyyy\/MM\/dd")))
                ' Tenant and house come from the first matched HR row and are the same for every
                ' grid row.
                insert_command.Parameters.Add(New OleDbParameter("@Rec_From", MyView(0).Item("Ten_Id")))
                insert_command.Parameters.Add(New OleDbParameter("@House_Id", MyView(0).Item("House_Id")))
                insert_command.Parameters.Add(New OleDbParameter("@Rec_Received", CDec(DataGridView1.Rows(I).Cells("Amount").Value)))
                insert_command.Parameters.Add(New OleDbParameter("@Rec_Expend", CDec(0)))
                insert_command.Parameters.Add(New OleDbParameter("@Rec_Truly", CDec(0)))
                ' Expend and Truly are zero, so the opening balance equals the amount received.
                insert_command.Parameters.Add(New OleDbParameter("@Rec_Balance", CDec(DataGridView1.Rows(I).Cells("Amount").Value)))
                insert_command.Parameters.Add(New OleDbParameter("@Rec_Memo", ""))
                ' Tax is worked out per row from that row's amount and reused unchanged on the
                ' detail row.
                CurrentTaxPersen = countingTaxPersen(TaxIncluded, CStr(Today), CDec(DataGridView1.Rows(I).Cells("Amount").Value), True)
                insert_command.Parameters.Add(New OleDbParameter("@Rec_Tax", CurrentTaxPersen))
                insert_command.Parameters.Add(New OleDbParameter("@HR_Id", HR_Id))
                insert_command.Parameters.Add(New OleDbParameter("@TaxIncluded", ""))
                Dim HeaderInserted As Boolean = False
                Try
                    insert_command.ExecuteNonQuery()
                    HeaderInserted = True
                Catch ex As Exception
                    ' A failed insert is reported and its detail row is not written. The remaining
                    ' rows still run.
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "MR_YBClick_Rec_" & I.ToString & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                    FailedRows += 1
                    ' Skips the detail insert for this row; the Finally block still disposes the
                    ' header command first.
                    Continue For
                Finally
                    insert_command.Dispose()
                End Try

                Dim insert_commandD As OleDbCommand = New OleDbCommand("INSERT INTO [RecD](Rec_Id,RD_Id,PP_Id,RD_Amount,RD_Tax,Tax_Id,RD_Discount1,RD_Discount2, RD_Total, RD_Memo,RD_From,RD_To,RD_Metter,RD_MetterUnit,RD_MetterLast,RD_RecOrExp) VALUES (@Rec_Id,@RD_Id,@PP_Id,@RD_Amount,@RD_Tax,@Tax_Id,@RD_Discount1,@RD_Discount2, @RD_Total, @RD_Memo,@RD_From,@RD_To,@RD_Metter,@RD_MetterUnit,@RD_MetterLast,@RD_RecOrExp)", strConnA)
                insert_commandD.Parameters.Add(New OleDbParameter("@Rec_Id", TheInvoiceId))
                ' Each header gets exactly one detail, so the detail number is always zero.
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_Id", 0))
                insert_commandD.Parameters.Add(New OleDbParameter("@PP_Id", "PP_Rental"))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_Amount", CDec(DataGridView1.Rows(I).Cells("Amount").Value)))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_Tax", CurrentTaxPersen))
                insert_commandD.Parameters.Add(New OleDbParameter("@Tax_Id", TaxIncluded))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_Discount1", ""))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_Discount2", ""))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_Total", CDec(DataGridView1.Rows(I).Cells("Amount").Value)))
                ' Memo reads as the Add_Received label followed by the period, e.g. "label
                ' start~end" built from this row's PeriorFrom and PeriorEnd cells.
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_Memo", Add_Received.LblPirorTitle.Text & " " & DataGridView1.Rows(I).Cells("PeriorFrom").Value & "~" & DataGridView1.Rows(I).Cells("PeriorEnd").Value))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_From", TranslateDateForDB(CStr(DataGridView1.Rows(I).Cells("PeriorFrom").Value))))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_To", TranslateDateForDB(CStr(DataGridView1.Rows(I).Cells("PeriorEnd").Value))))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_Metter", CDec(0)))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_MetterUnit", CDec(0)))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_MetterLast", CDec(0)))
                insert_commandD.Parameters.Add(New OleDbParameter("@RD_RecOrExp", True))
                Try
                    insert_commandD.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "MR_YBClick_RecD_" & I.ToString & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    If HeaderInserted Then
                        FailedRows += 1
                        ' Removes the header just written so no Rec row stays without its RecD
                        ' row; if this delete also fails the header remains but the row is still
                        ' counted as failed.
                        Dim delete_command As OleDbCommand = New OleDbCommand("DELETE FROM [Rec] WHERE [Rec_Id] = @Rec_Id", strConnA)
                        delete_command.Parameters.Add(New OleDbParameter("@Rec_Id", TheInvoiceId))
                        Try
                            delete_command.ExecuteNonQuery()
                        Catch exD As Exception
                            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MR_YBClick_RecDel_" & I.ToString & vbCrLf & exD.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        Finally
                            delete_command.Dispose()
                        End Try
                    End If
                Finally
                    insert_commandD.Dispose()
                End Try
            Next I
            Try
                ' Stores the id of the last row attempted, including failed ones; with an empty
                ' grid it stores the text box value unchanged.
                SaveLastId(0, TheInvoiceId)
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "MR_YBClick_TII" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End Try
        End If
        strConnA.Close()
        GetReceive()
        GetReceiveDetail()
        ' Example: five rows, one header failure and one detail failure give a count of 3.
        MsgBox(CStr(DataGridView1.Rows.Count - FailedRows) & " " & My.Resources.MsgBoxGeneral.String107, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Received.NeedCreateInvoice = 1
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Runs only with grid rows and a matching HR row; the payment date moves forward but is never
    ''' moved back.
    ''' </summary>
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        If DataGridView1.Rows.Count > 0 Then
            Dim MyView As DataView
            MyView = New DataView(TheDataSet.Tables("HR"))
            MyView.RowFilter = "HR_Id='" & HR_Id & "'"
            If MyView.Count > 0 Then
                Dim NewDate As String
                ' Takes the end of the last grid row's period, converted to the database date
                ' form.
                NewDate = TranslateDateForDB(CStr(DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells("PeriorEnd").Value))
                ' Under counting rule 0 the next payment starts the day after the period end;
                ' otherwise the end date itself is used.
                If TheDataSet.Tables("S").Rows(0).Item("DateCountingRule") = 0 Then
                    NewDate = Format(TranslateDate(NewDate).AddDays(1), "yyyy\/MM\/dd")
                End If
                ' A plain string comparison, which orders correctly only because both sides are
                ' year/month/day text of fixed width.
                If NewDate > MyView(0).Item("HR_LastPaymentDate").ToString Then
                    ' Both dates get the same new value; the connection is opened just for this
                    ' command and closed in Finally.
                    Dim update_commandX As OleDbCommand = New OleDbCommand("UPDATE [HR] SET HR_LastPaymentDate=@HR_LastPaymentDate, UBfield_03=@HR_ReminStartDate WHERE [HR_Id] = @HR_Id", strConnA)
                    update_commandX.Parameters.Add(New OleDbParameter("@HR_LastPaymentDate", NewDate))
                    update_commandX.Parameters.Add(New OleDbParameter("@HR_ReminStartDate", NewDate))
                    update_commandX.Parameters.Add(New OleDbParameter("@HR_Id", HR_Id))
                    Try
                        strConnA.Open()
                        update_commandX.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "MR_CBClick_1" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Finally
                        strConnA.Close()
                        update_commandX.Dispose()
                    End Try
                Else ' hanya update ubfield3
                    Dim update_command As OleDbCommand = New OleDbCommand("UPDATE [HR] SET UBfield_03=@HR_ReminStartDate WHERE [HR_Id] = @HR_Id", strConnA)
                    update_command.Parameters.Add(New OleDbParameter("@HR_ReminStartDate", NewDate))
                    update_command.Parameters.Add(New OleDbParameter("@HR_Id", HR_Id))
                    Try
                        strConnA.Open()
                        update_command.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "MR_CBClick_2" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Finally
                        strConnA.Close()
                        update_command.Dispose()
                    End Try
                End If
            End If
        End If
        ' Leaves through the same dispose path as Yes, but with its own NeedCreateInvoice value.
        Received.NeedCreateInvoice = 2
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes without any database write, leaving NeedCreateInvoice at zero.
        Received.NeedCreateInvoice = 0
        Me.Dispose()
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub MessageReceived_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
