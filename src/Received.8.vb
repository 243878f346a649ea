' Saves the Received form's two grids to the database and gates printing on a saved state.
' RecExpDetail deletes the RecD rows kept under UpdateId and inserts one row per DataGridView1 row
' under TxtId.Text. When the selected party's entry starts with "T", it also writes kept amounts
' and the highest meter readings to HR and an account balance to T; otherwise it writes the
' balance to P. PaymentDetail does the same delete-and-reinsert for DataGridView2 into RecP.
' ButPrint_Click saves through RealSave when ButSave.Tag is False, then acts on the choice left in
' PrintSitut.
Imports System.Data.OleDb

Partial Public Class Received
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes by the form's UpdateId field but inserts under TxtId.Text, so a changed id replaces
    ''' the old key's rows with rows under the new key; returns False after showing the error.
    ''' </summary>
    Private Function RecExpDetail() As Boolean
        Dim CommandDel As New OleDbCommand("delete from RecD Where Rec_Id=@Rec_Id", strConnA)
        ' A Nothing UpdateId is sent as an empty string rather than DBNull.
        CommandDel.Parameters.Add(New OleDbParameter("@Rec_Id", OleDbType.Char)).Value = If(UpdateId, "")

        ' OleDb binds these parameters by position, not by name, so the Add calls below must stay
        ' in the same order as the placeholders in the VALUES list; the names only serve the
        ' lookups in the loop.
        Dim CommandInsert As New OleDbCommand("INSERT INTO [RecD](Rec_Id,RD_Id,PP_Id,RD_Amount,RD_Tax,Tax_Id,RD_Discount1,RD_Discount2, RD_Total, RD_Memo,RD_From,RD_To,RD_Metter,RD_MetterUnit,RD_MetterLast,RD_RecOrExp) VALUES (@Rec_Id,@RD_Id,@PP_Id,@RD_Amount,@RD_Tax,@Tax_Id,@RD_Discount1,@RD_Discount2, @RD_Total, @RD_Memo,@RD_From,@RD_To,@RD_Metter,@RD_MetterUnit,@RD_MetterLast,@RD_RecOrExp)", strConnA)
        CommandInsert.Parameters.Add(New OleDbParameter("@Rec_Id", OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_Id", OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDbParameter("@PP_Id", OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_Amount", OleDbType.Double))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_Tax", OleDbType.Double))
        CommandInsert.Parameters.Add(New OleDbParameter("@Tax_Id", OleDbType.Char))
        ' Both discount columns are bound as Char and take the grid cell values unconverted.
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_Discount1", OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_Discount2", OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_Total", OleDbType.Double))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_Memo", OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_From", OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_To", OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_Metter", OleDbType.Double))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_MetterUnit", OleDbType.Double))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_MetterLast", OleDbType.Double))
        CommandInsert.Parameters.Add(New OleDbParameter("@RD_RecOrExp", OleDbType.Boolean))

        Dim command2 As New OleDb.OleDbCommand("Update HR Set HR_KeepBone=@HR_KeepBone where HR_Id=@HR_Id", strConnA)
        command2.Parameters.Add(New OleDbParameter("@HR_KeepBone", OleDbType.Double))
        command2.Parameters.Add(New OleDbParameter("@HR_Id", OleDbType.Char))

        Dim command21 As New OleDb.OleDbCommand("Update HR Set HR_KeepDeposit=@HR_KeepDeposit where HR_Id=@HR_Id", strConnA)
        command21.Parameters.Add(New OleDbParameter("@HR_KeepDeposit", OleDbType.Double))
        command21.Parameters.Add(New OleDbParameter("@HR_Id", OleDbType.Char))

        ' The four meter commands reuse the names @TheMetter and @TheUnit, which is harmless
        ' because each command owns its own parameter collection.
        Dim CommandW As New OleDb.OleDbCommand("update HR set HR_waterMetter=@TheMetter, HR_WaterMetterUnit=@TheUnit where HR_Id=@HR_Id", strConnA)
        CommandW.Parameters.Add(New OleDbParameter("@TheMetter", OleDbType.Double))
        CommandW.Parameters.Add(New OleDbParameter("@TheUnit", OleDbType.Double))
        CommandW.Parameters.Add(New OleDbParameter("@HR_Id", OleDbType.Char))

        Dim CommandE As New OleDb.OleDbCommand("update HR set HR_ElectMetter=@TheMetter, HR_ElectMetterUnit=@TheUnit where HR_Id=@HR_Id", strConnA)
        CommandE.Parameters.Add(New OleDbParameter("@TheMetter", OleDbType.Double))
        CommandE.Parameters.Add(New OleDbParameter("@TheUnit", OleDbType.Double))
        CommandE.Parameters.Add(New OleDbParameter("@HR_Id", OleDbType.Char))

        Dim CommandG As New OleDb.OleDbCommand("update HR set HR_GasMetter=@TheMetter, HR_GasMetterUnit=@TheUnit where HR_Id=@HR_Id", strConnA)
        CommandG.Parameters.Add(New OleDbParameter("@TheMetter", OleDbType.Double))
        CommandG.Parameters.Add(New OleDbParameter("@TheUnit", OleDbType.Double))
        CommandG.Parameters.Add(New OleDbParameter("@HR_Id", OleDbType.Char))

        Dim CommandO As New OleDb.OleDbCommand("update HR set HR_OtherMetter=@TheMetter, HR_OtherMetterUnit=@TheUnit where HR_Id=@HR_Id", strConnA)
        CommandO.Parameters.Add(New OleDbParameter("@TheMetter", OleDbType.Double))
        CommandO.Parameters.Add(New OleDbParameter("@TheUnit", OleDbType.Double))
        CommandO.Parameters.Add(New OleDbParameter("@HR_Id", OleDbType.Char))

        ' Because this runs on strConn, tax ids already written for earlier rows stay changed even
        ' if the Catch rolls back the detail rows.
        Dim CommandTaxPP As New OleDb.OleDbCommand("Update PP Set Tax_Id=@Tax_Id where PP_Id=@PP_Id", strConn)
        CommandTaxPP.Parameters.Add(New OleDbParameter("@Tax_Id", OleDbType.Char))
        CommandTaxPP.Parameters.Add(New OleDbParameter("@PP_Id", OleDbType.Char))

        ' The commands on strConnA run in one transaction, so a failure part way through undoes
        ' the delete and the inserts that already ran, and the stored detail rows are kept. The
        ' PP tax and the balance updates go through strConn, outside it.
        Dim DetailTran As OleDbTransaction = Nothing
        Try
            ' BeginTransaction throws if strConnA is not open; DetailTran is then still Nothing,
            ' so the Catch skips the rollback.
            DetailTran = strConnA.BeginTransaction()
            ' While a local transaction is pending, OleDb refuses to run any command on that
            ' connection whose Transaction is unset, so every strConnA command is enlisted before
            ' the first execute.
            CommandDel.Transaction = DetailTran
            CommandInsert.Transaction = DetailTran
            command2.Transaction = DetailTran
            command21.Transaction = DetailTran
            CommandW.Transaction = DetailTran
            CommandE.Transaction = DetailTran
            CommandG.Transaction = DetailTran
            CommandO.Transaction = DetailTran
            ' The delete runs even when the grid is empty, so saving an empty grid clears the
            ' stored detail rows.
            CommandDel.ExecuteNonQuery()

            ' With no grid rows, no HR or balance update is made, but the delete is still
            ' committed.
            If DataGridView1.Rows.Count > 0 Then


                For i As Integer = 0 To DataGridView1.Rows.Count - 1

                    CommandInsert.Parameters("@Rec_Id").Value = TxtId.Text
                    ' RD_Id is the row's grid position, so the rows are renumbered 0 to n-1 on
                    ' every save.
                    CommandInsert.Parameters("@RD_Id").Value = i
                    CommandInsert.Parameters("@PP_Id").Value = DataGridView1.Rows(i).Cells("PP_Id").Value 'PP_Id of the category
                    ' Only magnitudes are stored: an Amount Tag of -120.5 is saved as 120.5. The
                    ' row's PP_Id cell Tag goes separately to RD_RecOrExp.
                    CommandInsert.Parameters("@RD_Amount").Value = Math.Abs(DataGridView1.Rows(i).Cells("Amount").Tag)
                    CommandInsert.Parameters("@RD_Tax").Value = Math.Abs(DataGridView1.Rows(i).Cells("Tax").Tag)
                    ' A read-only Tax_Name cell stores an empty Tax_Id instead of the cell's
                    ' value.
                    CommandInsert.Parameters("@Tax_Id").Value = If(DataGridView1.Rows(i).Cells("Tax_Name").ReadOnly = True, "", DataGridView1.Rows(i).Cells("Tax_Name").Value)
                    CommandInsert.Parameters("@RD_Discount1").Value = DataGridView1.Rows(i).Cells("Discount1").Value
                    CommandInsert.Parameters("@RD_Discount2").Value = DataGridView1.Rows(i).Cells("Discount2").Value
                    CommandInsert.Parameters("@RD_Total").Value = Math.Abs(DataGridView1.Rows(i).Cells("Total").Tag)
                    CommandInsert.Parameters("@RD_Memo").Value = DataGridView1.Rows(i).Cells("Note").Value
                    CommandInsert.Parameters("@RD_From").Value = DataGridView1.Rows(i).Cells("Perior_From").Value
                    CommandInsert.Parameters("@RD_To").Value = DataGridView1.Rows(i).Cells("Perior_To").Value

                    ' CDec throws on a blank or non-numeric meter cell, which sends the whole save
                    ' to the Catch, where the earlier inserts are undone with the delete.
                    CommandInsert.Parameters("@RD_Metter").Value = CDec(DataGridView1.Rows(i).Cells("Metter").Value)
                    CommandInsert.Parameters("@RD_MetterUnit").Value = CDec(DataGridView1.Rows(i).Cells("MetterUnit").Value)
                    CommandInsert.Parameters("@RD_MetterLast").Value = CDec(DataGridView1.Rows(i).Cells("MetterLast").Value)

                    CommandInsert.Parameters("@RD_RecOrExp").Value = DataGridView1.Rows(i).Cells("PP_Id").Tag
                    CommandInsert.ExecuteNonQuery()

                    If DataGridView1.Rows(i).Cells("Tax_Name").ReadOnly = False Then 'We can update the tax Id for the PP only when tax changeable
                        CommandTaxPP.Parameters("@Tax_Id").Value = DataGridView1.Rows(i).Cells("Tax_Name").Value
                        CommandTaxPP.Parameters("@PP_Id").Value = DataGridView1.Rows(i).Cells("PP_Id").Value
                        CommandTaxPP.ExecuteNonQuery()
                    End If


                Next

                ' Takes the first character of the P entry at CombFrom.SelectedIndex; an index of
                ' -1 or an empty entry throws and ends in the rollback.
                Dim cctt As String = P(CombFrom.SelectedIndex).Substring(0, 1)

                If cctt = "T" Then

                    Dim cocom2 As String = ""
                    ' The kept and account amounts below add the signed Amount Tag, not the Abs
                    ' value stored in RecD, and only when LblBalance.Tag is 0.
                    Dim oneamount As Decimal = 0

                    For i As Integer = 0 To DataGridView1.Rows.Count - 1

                        Dim os As Object = DataGridView1.Rows(i).Cells("PP_Id").Value

                        If os = "PP_Bone" Then
                            ' Adds into the label's own Tag, so the new total stays on the label
                            ' and is what command2 writes: a Tag of 500 plus a row of -200 becomes
                            ' 300.
                            If LblBalance.Tag = 0 Then LblKeptBone.Tag += DataGridView1.Rows(i).Cells("Amount").Tag
                        ElseIf os = "PP_Deposi" Then
                            If LblBalance.Tag = 0 Then LblKeptDeposit.Tag += DataGridView1.Rows(i).Cells("Amount").Tag
                        ElseIf os = "PP_Electr" Then
                            ' Keeps the highest reading, starting from the current TrulyElectr,
                            ' and takes the unit from that same row: with TrulyElectr 1200 and
                            ' rows of 1250 and 1300, the result is 1300 with the second row's
                            ' unit. A tie keeps the earlier value because the test is strict.
                            If TrulyElectr < CDec(DataGridView1.Rows(i).Cells("Metter").Value) Then
                                TrulyElectr = CDec(DataGridView1.Rows(i).Cells("Metter").Value)
                                NewElectorUnit = CDec(DataGridView1.Rows(i).Cells("MetterUnit").Value)
                            End If
                        ElseIf os = "PP_Gas" Then
                            If TrulyGas < CDec(DataGridView1.Rows(i).Cells("Metter").Value) Then
                                TrulyGas = CDec(DataGridView1.Rows(i).Cells("Metter").Value)
                                NewGasUnit = CDec(DataGridView1.Rows(i).Cells("MetterUnit").Value)
                            End If
                        ElseIf os = "PP_Water" Then
                            If TrulyWater < CDec(DataGridView1.Rows(i).Cells("Metter").Value) Then
                                TrulyWater = CDec(DataGridView1.Rows(i).Cells("Metter").Value)
                                NewWaterUnit = CDec(DataGridView1.Rows(i).Cells("MetterUnit").Value)
                            End If
                        ElseIf os = "PP_OtherMetter" Then
                            If TrulyOther < CDec(DataGridView1.Rows(i).Cells("Metter").Value) Then
                                TrulyOther = CDec(DataGridView1.Rows(i).Cells("Metter").Value)
                                NewOtherUnit = CDec(DataGridView1.Rows(i).Cells("MetterUnit").Value)
                            End If
                        ElseIf os = "PP_Account" Then
                            If LblBalance.Tag = 0 Then oneamount += DataGridView1.Rows(i).Cells("Amount").Tag
                        End If
                    Next

                    ' Only the first row matching the party and house gets the updates; if none
                    ' matches, HR is left as it is but the balance update below still runs.
                    theDataview_HR.RowFilter = "Ten_Id='" & P(CombFrom.SelectedIndex) & "' and House_Id='" & H(CombHouse.SelectedIndex) & "'"
                    If theDataview_HR.Count > 0 Then
                        command2.Parameters("@HR_KeepBone").Value = LblKeptBone.Tag
                        command2.Parameters("@HR_Id").Value = theDataview_HR(0).Item("HR_Id").ToString
                        command2.ExecuteNonQuery()

                        command21.Parameters("@HR_KeepDeposit").Value = LblKeptDeposit.Tag
                        command21.Parameters("@HR_Id").Value = theDataview_HR(0).Item("HR_Id").ToString
                        command21.ExecuteNonQuery()


                        ' All four meter updates run even when the grid has no row of that meter
                        ' type, writing back whatever the Truly and New fields already hold.
                        CommandE.Parameters("@TheMetter").Value = TrulyElectr
                        CommandE.Parameters("@TheUnit").Value = NewElectorUnit
                        CommandE.Parameters("@HR_Id").Value = theDataview_HR(0).Item("HR_Id").ToString
                        CommandE.ExecuteNonQuery()

                        CommandG.Parameters("@TheMetter").Value = TrulyGas
                        CommandG.Parameters("@TheUnit").Value = NewGasUnit
                        CommandG.Parameters("@HR_Id").Value = theDataview_HR(0).Item("HR_Id").ToString
                        CommandG.ExecuteNonQuery()

                        CommandW.Parameters("@TheMetter").Value = TrulyWater
                        CommandW.Parameters("@TheUnit").Value = NewWaterUnit
                        CommandW.Parameters("@HR_Id").Value = theDataview_HR(0).Item("HR_Id").ToString
                        CommandW.ExecuteNonQuery()

                        CommandO.Parameters("@TheMetter").Value = TrulyOther
                        CommandO.Parameters("@TheUnit").Value = NewOtherUnit
                        CommandO.Parameters("@HR_Id").Value = theDataview_HR(0).Item("HR_Id").ToString
                        CommandO.ExecuteNonQuery()

                    End If


                    ' The new balance is LblAccountBalance.Tag plus the summed account rows: 1000
                    ' and -250 give 750. The command runs on strConn, outside DetailTran.
                    Dim AccountBalanceCommand As New OleDb.OleDbCommand("Update T Set Ten_Balance=@AccBalance Where Ten_Id=@Ten_Id", strConn)
                    AccountBalanceCommand.Parameters.Add(New OleDbParameter("@AccBalance", CDec(LblAccountBalance.Tag) + oneamount))
                    AccountBalanceCommand.Parameters.Add(New OleDbParameter("@Ten_Id", OleDbType.Char)).Value = P(CombFrom.SelectedIndex)
                    AccountBalanceCommand.ExecuteNonQuery()
                    AccountBalanceCommand.Dispose()
                Else
                    ' For a party that does not start with "T", only PP_Account rows matter; kept
                    ' amounts and meters are not touched.
                    Dim ocomAmount As Decimal = 0
                    For i As Integer = 0 To DataGridView1.Rows.Count - 1

                        Dim os As Object = DataGridView1.Rows(i).Cells("PP_Id").Value

                        If os = "PP_Account" Then
                            If LblBalance.Tag = 0 Then ocomAmount += DataGridView1.Rows(i).Cells("Amount").Tag
                        End If
                    Next

                    Dim AccountBalanceCommand As New OleDb.OleDbCommand("Update P Set Peop_Balance=@AccBalance Where Peop_Id=@Peop_Id", strConn)
                    AccountBalanceCommand.Parameters.Add(New OleDbParameter("@AccBalance", CDec(LblAccountBalance.Tag) + ocomAmount))
                    AccountBalanceCommand.Parameters.Add(New OleDbParameter("@Peop_Id", OleDbType.Char)).Value = P(CombFrom.SelectedIndex)
                    AccountBalanceCommand.ExecuteNonQuery()
                    AccountBalanceCommand.Dispose()
                End If
            End If
            ' Clearing DetailTran after Commit matters only if Commit itself throws, in which case
            ' the Catch still sees it and tries the rollback.
            DetailTran.Commit()
            DetailTran = Nothing
            Return True


        Catch ex As Exception
            If DetailTran IsNot Nothing Then DetailTran.Rollback()
            ' The "RP_RED" tag in the message separates this failure from PaymentDetail's "RP_PD".
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "RP_RED" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            ' The Finally runs after both Return statements, so every command is disposed on
            ' success and on failure alike.
            CommandO.Dispose()
            CommandG.Dispose()
            CommandE.Dispose()
            CommandW.Dispose()
            command21.Dispose()
            command2.Dispose()
            CommandInsert.Dispose()
            CommandDel.Dispose()
            CommandTaxPP.Dispose()

        End Try

    End Function
    ''' <summary>
    ''' The UpdateId parameter shadows the form field of the same name; the delete uses it, while
    ''' the inserts use TxtId.Text, as in RecExpDetail.
    ''' </summary>
    Private Function PaymentDetail(ByVal UpdateId As String) As Boolean
        Dim CommandDel As New OleDbCommand("delete from RecP Where Rec_Id = @Rec_Id", strConnA)
        CommandDel.Parameters.Add(New OleDb.OleDbParameter("@Rec_Id", OleDb.OleDbType.Char)).Value = If(UpdateId, "")

        Dim CommandInsert As New OleDbCommand("INSERT INTO [RecP](Rec_Id,RP_Id,HW_Id,RP_ReceExp,Acc_Id,RP_Note,RP_Date) VALUES (@Rec_Id,@RP_Id,@HW_Id,@RP_ReceExp,@Acc_Id,@RP_Note,@RP_Date)", strConnA)
        CommandInsert.Parameters.Add(New OleDb.OleDbParameter("@Rec_Id", OleDb.OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDb.OleDbParameter("@RP_Id", OleDb.OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDb.OleDbParameter("@HW_Id", OleDb.OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDb.OleDbParameter("@RP_ReceExp", OleDb.OleDbType.Double))
        CommandInsert.Parameters.Add(New OleDb.OleDbParameter("@Acc_Id", OleDb.OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDb.OleDbParameter("@RP_Note", OleDb.OleDbType.Char))
        CommandInsert.Parameters.Add(New OleDb.OleDbParameter("@RP_Date", OleDb.OleDbType.Char))

        ' Each grid row's account becomes the default account of its HW row, and this update is
        ' written on strConn.
        Dim otherComman As New OleDbCommand("Update HW Set How_DefaultAccount=@Acc_Id Where How_Id=@How_Id", strConn)
        otherComman.Parameters.Add(New OleDb.OleDbParameter("@Acc_Id", OleDb.OleDbType.Char))
        otherComman.Parameters.Add(New OleDb.OleDbParameter("@How_Id", OleDb.OleDbType.Char))
        Try
            ' No transaction is used here, so rows inserted before a failing row stay in RecP,
            ' although the delete has already run.
            CommandDel.ExecuteNonQuery()

            If DataGridView2.Rows.Count > 0 Then

                For i As Integer = 0 To DataGridView2.Rows.Count - 1

                    CommandInsert.Parameters("@Rec_Id").Value = TxtId.Text
                    CommandInsert.Parameters("@RP_Id").Value = i
                    ' ToString on a cell whose Value is Nothing throws, and that failure lands in
                    ' the Catch with the earlier rows kept.
                    CommandInsert.Parameters("@HW_Id").Value = DataGridView2.Rows(i).Cells("HW_Id").Value.ToString
                    CommandInsert.Parameters("@RP_ReceExp").Value = CDec(DataGridView2.Rows(i).Cells("ReceExp").Value)
                    CommandInsert.Parameters("@Acc_Id").Value = DataGridView2.Rows(i).Cells("Acc_Id").Value.ToString
                    CommandInsert.Parameters("@RP_Note").Value = DataGridView2.Rows(i).Cells("Memo").Value.ToString
                    ' The date cell's text is passed through TranslateDateForDB and stored in a
                    ' Char column.
                    CommandInsert.Parameters("@RP_Date").Value = TranslateDateForDB(DataGridView2.Rows(i).Cells("TheDate").Value.ToString)

                    CommandInsert.ExecuteNonQuery()

                    ' When several rows share an HW_Id, the last such row's account is the one
                    ' left as the default.
                    otherComman.Parameters("@Acc_Id").Value = DataGridView2.Rows(i).Cells("Acc_Id").Value
                    otherComman.Parameters("@How_Id").Value = DataGridView2.Rows(i).Cells("HW_Id").Value
                    otherComman.ExecuteNonQuery()
                Next
            End If

            Return True


        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "RP_PD" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            CommandInsert.Dispose()
            CommandDel.Dispose()
            otherComman.Dispose()
        End Try


    End Function

    Private Sub TxtTruly_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTruly.TextChanged
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    ''' <summary>
    ''' Clears ButSave.Tag, so the next print asks to save again, then calls CountAmount.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ButSave.Tag = False
        CountAmount()
    End Sub
    Private Sub ButPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrint.Click

        ' Nothing is printed or emailed for an empty detail grid.
        If DataGridView1.Rows.Count = 0 Then MsgBox(My.Resources.MsgBoxGeneral.String63, MsgBoxStyle.Information, "ALVERO RentalGuy Message") : Exit Sub

        ' ButSave.Tag holds a Boolean saved flag; when it is False, the user must agree to save
        ' and RealSave must succeed before any output is made.
        If Not ButSave.Tag Then
            If MsgBox(My.Resources.MsgBoxGeneral.StrSaveInovice, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                If RealSave() Then
                    ' Setting UpdateId to the saved id makes the next save's detail delete target
                    ' the rows just written.
                    UpdateId = TxtId.Text

                    MessagePrint.ShowDialog()

                    ' PrintSitut is read after the dialog closes; both print values call the same
                    ' PrintMe, and any other value does nothing.
                    Select Case PrintSitut
                        Case "Print", "DoublePrint"
                            PrintMe()
                        Case "Email"
                            EmailInvoice()
                    End Select
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Else
            ' An already-saved invoice goes straight to the output dialog without the save prompt.
            MessagePrint.ShowDialog()

            Select Case PrintSitut
                Case "Print", "DoublePrint"
                    PrintMe()
                Case "Email"
                    EmailInvoice()
            End Select
            Exit Sub
        End If
    End Sub
End Class
