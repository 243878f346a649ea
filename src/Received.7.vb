' Saves, replaces or removes a recurring invoice template for the current receipt form, and
' inserts or updates the receipt's own row in the Rec table. Saving reads the form controls and
' grid, writes one header row to UBTable02 and one detail row per grid line to UBTable03 in a
' single transaction, then reloads the template through getInvoiceTemplate and
' getInvoiceTemplateDetail. TemplateSaveYN chooses between saving and deleting, and TemplateId
' links the header and detail rows: it is generated on first save and reused afterwards. The Rec
' insert and update take their values from the same controls and amount fields, but the update
' finds its row by UpdateId rather than TxtId.
Imports System.Data.OleDb
Imports System.IO
Partial Public Class Received
    Inherits System.Windows.Forms.Form

#Region "24-9, 發票Template"
#End Region


    ''' <summary>
    ''' Writes the template when TemplateSaveYN is True, otherwise deletes any template already tied
    ''' to TemplateId. Both paths reload the template data afterwards, except when the rental check
    ''' below stops the save or when there is nothing to delete.
    ''' </summary>
    Private Sub UpdateInvoiceTemplateDate()
        ' 24-9, 發票Template
        If TemplateSaveYN = True Then
            ' Any grid row whose PP_Id is "PP_Rental" blocks the save. The method shows a message
            ' and exits before a transaction is opened, so nothing is written and nothing is
            ' reloaded.
            If Me.DataGridView1.RowCount > 0 Then
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    If Me.DataGridView1.Rows(i).Cells("PP_Id").Value = "PP_Rental" Then
                        MsgBox(My.Resources.MsgBoxGeneral.StrTemplateRental, MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                        Exit Sub
                    End If
                Next
            End If
            ' These are declared outside the Try so that Catch can roll back and Finally can
            ' dispose whatever was actually created.
            Dim TemplateTran As OleDbTransaction = Nothing
            Dim DBCommand_AddIT02 As OleDbCommand = Nothing
            Dim DBCommand_AddIT03 As OleDbCommand = Nothing
            Try
                TemplateTran = strConnA.BeginTransaction()
                Dim findingNextDate As Date
                ' Only DateCountingRule values 0 and 1 are handled. Any other value leaves
                ' findingNextDate at its default Date and, further down, NextInvoiceDate as an
                ' empty string.
                Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
                    Case 0
                        findingNextDate = findingEndDate0(Me.DateTimePicker1.Value, Me.TemplateRepeatUnit, Me.TemplateRepeatTime)
                    Case 1
                        findingNextDate = findingEndDate1(Me.DateTimePicker1.Value, Me.TemplateRepeatUnit, Me.TemplateRepeatTime)
                End Select

                ' A new template id is the receipt id, an underscore and a 14-digit timestamp from
                ' the current time.
                If TemplateId = "" Then
                    TemplateId = TxtId.Text & "_" & Format(Now(), "yyyyMMddHHmmss")
                Else
                    ' An existing template is replaced rather than edited: its header and detail
                    ' rows are deleted inside the same transaction before being inserted again. If
                    ' a later insert fails, the rollback brings the old rows back.
                    Dim DBCommand_DeleteTemplate02 As New OleDbCommand("Delete from [UBTable02] WHERE [UBfield_01] = @TemplateId", strConnA)
                    DBCommand_DeleteTemplate02.Transaction = TemplateTran
                    DBCommand_DeleteTemplate02.Parameters.Add(New OleDbParameter("@TemplateId", TemplateId))
                    DBCommand_DeleteTemplate02.ExecuteNonQuery()
                    Dim DBCommand_DeleteTemplate03 As New OleDbCommand("Delete from [UBTable03] WHERE [UBfield_01] = @TemplateId", strConnA)
                    DBCommand_DeleteTemplate03.Transaction = TemplateTran
                    DBCommand_DeleteTemplate03.Parameters.Add(New OleDbParameter("@TemplateId", TemplateId))
                    DBCommand_DeleteTemplate03.ExecuteNonQuery()
                    DBCommand_DeleteTemplate02.Dispose()
                    DBCommand_DeleteTemplate03.Dispose()
                End If

                Dim NextInvoiceDate As String = ""
                Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
                    Case 0
                        ' Under rule 0 the next invoice date is the day after the computed date,
                        ' and under rule 1 it is the computed date itself. The escaped slashes in
                        ' the format keep a literal "/" whatever the culture's date separator.
                        NextInvoiceDate = Format(findingNextDate.AddDays(1), "yyyy\/MM\/dd")
                    Case 1
                        NextInvoiceDate = Format(findingNextDate, "yyyy\/MM\/dd")
                End Select

                ' The header row stores who the receipt is from, the totals, the house, the note,
                ' the repeat settings and the next invoice date string. OleDb binds parameters by
                ' the order they are added, so that order must match the VALUES list.
                DBCommand_AddIT02 = New OleDbCommand("INSERT INTO [UBTable02](UBfield_01,UBfield_02,UBfield_03,UBfield_04,UBfield_05,UBfield_06,UBfield_07,UBfield_08,UBfield_09) VALUES (@TemplateId,@Rec_From,@Rec_Received,@Rec_Expend,@House_Id,@Rec_Memo, @RepeatTime, @RepeatUnit, @NextInvoiceDate)", strConnA)
                DBCommand_AddIT02.Transaction = TemplateTran
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@TemplateId", TemplateId))
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@Rec_From", P(CombFrom.SelectedIndex)))
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@Rec_Received", ReceivedAmount))
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@Rec_Expend", ExpendAmount))
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@House_Id", H(CombHouse.SelectedIndex)))
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@Rec_Memo", TxtNote.Text))
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@RepeatTime", Me.TemplateRepeatTime))
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@RepeatUnit", Me.TemplateRepeatUnit))
                DBCommand_AddIT02.Parameters.Add(New OleDbParameter("@NextInvoiceDate", NextInvoiceDate))
                DBCommand_AddIT02.ExecuteNonQuery()

                DBCommand_AddIT03 = New OleDbCommand("INSERT INTO [UBTable03](UBfield_01,UBfield_02,UBfield_03,UBfield_04,UBfield_05,UBfield_06,UBfield_07,UBfield_08,UBfield_09) VALUES (@TemplateId,@RD_Id,@PP_Id,@RD_Amount,@Tax_Id,@RD_Discount1,@RD_Discount2, @RD_Total,@RD_RecOrExp)", strConnA)
                DBCommand_AddIT03.Transaction = TemplateTran
                ' The detail parameters are created once with fixed types, and only their values
                ' change on each pass of the row loop, in the same positional order as the VALUES
                ' list.
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@TemplateId", OleDbType.Char))
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@RD_Id", OleDbType.Char))
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@PP_Id", OleDbType.Char))
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@RD_Amount", OleDbType.Double))
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@Tax_Id", OleDbType.Char))
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@RD_Discount1", OleDbType.Char))
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@RD_Discount2", OleDbType.Char))
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@RD_Total", OleDbType.Double))
                DBCommand_AddIT03.Parameters.Add(New OleDbParameter("@RD_RecOrExp", OleDbType.Boolean))
                If Me.DataGridView1.Rows.Count > 0 Then
                    For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
                        DBCommand_AddIT03.Parameters("@TemplateId").Value = TemplateId
                        ' RD_Id is the grid row index, so a template's detail rows are numbered 0
                        ' to n-1 in grid order.
                        DBCommand_AddIT03.Parameters("@RD_Id").Value = i
                        DBCommand_AddIT03.Parameters("@PP_Id").Value = Me.DataGridView1.Rows(i).Cells("PP_Id").Value
                        ' Amounts and totals are stored as absolute values taken from the cells'
                        ' Tag. Whether a line is received or expended is carried separately in
                        ' RD_RecOrExp, which comes from the PP_Id cell's Tag.
                        DBCommand_AddIT03.Parameters("@RD_Amount").Value = Math.Abs(Me.DataGridView1.Rows(i).Cells("Amount").Tag)
                        ' When the tax cell is read-only, an empty tax id is stored instead of the
                        ' cell's value.
                        If Me.DataGridView1.Rows(i).Cells("Tax_Name").ReadOnly = True Then
                            DBCommand_AddIT03.Parameters("@Tax_Id").Value = ""
                        Else
                            DBCommand_AddIT03.Parameters("@Tax_Id").Value = Me.DataGridView1.Rows(i).Cells("Tax_Name").Value
                        End If
                        DBCommand_AddIT03.Parameters("@RD_Discount1").Value = Me.DataGridView1.Rows(i).Cells("Discount1").Value
                        DBCommand_AddIT03.Parameters("@RD_Discount2").Value = Me.DataGridView1.Rows(i).Cells("Discount2").Value
                        DBCommand_AddIT03.Parameters("@RD_Total").Value = Math.Abs(Me.DataGridView1.Rows(i).Cells("Total").Tag)
                        DBCommand_AddIT03.Parameters("@RD_RecOrExp").Value = Me.DataGridView1.Rows(i).Cells("PP_Id").Tag
                        DBCommand_AddIT03.ExecuteNonQuery()
                    Next
                End If
                ' The commit happens only after the header and every detail row have been
                ' inserted, so a template is saved whole or not at all.
                TemplateTran.Commit()
            Catch ex As Exception
                ' Any failure, including during the deletes, undoes the whole transaction. The
                ' code REC_UITD1 in the message identifies where the failure happened.
                If TemplateTran IsNot Nothing Then TemplateTran.Rollback()
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "REC_UITD1" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                If DBCommand_AddIT02 IsNot Nothing Then DBCommand_AddIT02.Dispose()
                If DBCommand_AddIT03 IsNot Nothing Then DBCommand_AddIT03.Dispose()
                If TemplateTran IsNot Nothing Then TemplateTran.Dispose()
            End Try
            ' The reload runs after the Try whether the transaction committed or rolled back, so
            ' the loaded template reflects what is actually in the database.
            Call getInvoiceTemplate()
            Call getInvoiceTemplateDetail()

        Else
            ' With saving switched off, an existing template is removed. These two deletes run
            ' without a transaction, so each one takes effect on its own.
            If TemplateId <> "" Then
                Try
                    Dim DBCommand_DeleteTemplate02 As New OleDbCommand("Delete from [UBTable02] WHERE [UBfield_01] = @TemplateId", strConnA)
                    DBCommand_DeleteTemplate02.Parameters.Add(New OleDbParameter("@TemplateId", TemplateId))
                    DBCommand_DeleteTemplate02.ExecuteNonQuery()
                    Dim DBCommand_DeleteTemplate03 As New OleDbCommand("Delete from [UBTable03] WHERE [UBfield_01] = @TemplateId", strConnA)
                    DBCommand_DeleteTemplate03.Parameters.Add(New OleDbParameter("@TemplateId", TemplateId))
                    DBCommand_DeleteTemplate03.ExecuteNonQuery()
                    DBCommand_DeleteTemplate02.Dispose()
                    DBCommand_DeleteTemplate03.Dispose()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "REC_UITD2" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                End Try
                Call getInvoiceTemplate()
                Call getInvoiceTemplateDetail()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Inserts one Rec row built from the form controls and returns True on success. On failure it
    ''' shows a message and returns False, and the command is disposed either way.
    ''' </summary>
    Private Function AddNewDataRow_RecExp() As Boolean
        Dim DBCommand_AddNewRecExp As New OleDbCommand("INSERT INTO [Rec](Rec_Id,Rec_Date,Rec_From,House_Id,Rec_Received,Rec_Expend,Rec_Truly,Rec_Balance,Rec_Memo,Rec_Tax,HR_Id,UBfield_01) VALUES (@Rec_Id,@Rec_Date,@Rec_From,@House_Id,@Rec_Received,@Rec_Expend,@Rec_Truly,@Rec_Balance,@Rec_Memo,@Rec_Tax,@HR_Id,@TaxIncluded)", strConnA)
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_Id", TxtId.Text))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_Date", Format(DateTimePicker1.Value, "yyyy\/MM\/dd")))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_From", P(CombFrom.SelectedIndex)))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@House_Id", H(CombHouse.SelectedIndex)))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_Received", ReceivedAmount))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_Expend", ExpendAmount))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_Truly", TxtTruly.Tag))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_Balance", LblBalance.Tag))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_Memo", TxtNote.Text))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@Rec_Tax", LblTax.Tag))
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@HR_Id", HR_Id))
        ' UBfield_01 receives "1" when RBexdluding is checked and an empty string otherwise.
        DBCommand_AddNewRecExp.Parameters.Add(New OleDbParameter("@TaxIncluded", IIf(RBexdluding.Checked, "1", "")))
        Try
            DBCommand_AddNewRecExp.ExecuteNonQuery()
            ' SaveLastId is called only after the insert succeeds, so a failed insert does not
            ' record TxtId.Text.
            SaveLastId(0, TxtId.Text)
            Return True
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "RP_AND_RE" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            Return False
        Finally
            DBCommand_AddNewRecExp.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the Rec row whose id equals UpdateId. Rec_Id itself can change to TxtId.Text, and
    ''' HR_Id is not in the SET list, so it keeps its stored value.
    ''' </summary>
    Private Function UpdateDataRow_RecExp() As Boolean
        Dim DBCommand_UpdateRecExp As New OleDbCommand("UPDATE [Rec] SET [Rec_Id]=@Rec_Id, [Rec_Date] = @Rec_Date,[Rec_From] = @Rec_From,[House_Id]=@House_Id,[Rec_Received] = @Rec_Received, [Rec_Expend] = @Rec_Expend, [Rec_Truly] = @Rec_Truly,[Rec_Balance] = @Rec_Balance,[Rec_Memo] = @Rec_Memo, [Rec_Tax] = @Rec_Tax, [UBfield_01] = @TaxIncluded WHERE [Rec_Id] = @ReceId", strConnA)
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Id", TxtId.Text))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Date", Format(DateTimePicker1.Value, "yyyy\/MM\/dd")))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_From", P(CombFrom.SelectedIndex)))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@House_Id", H(CombHouse.SelectedIndex)))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Received", ReceivedAmount))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Expend", ExpendAmount))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Truly", TxtTruly.Tag))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Balance", LblBalance.Tag))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Memo", TxtNote.Text))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Tax", LblTax.Tag))
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@TaxIncluded", IIf(RBexdluding.Checked, "1", "")))
        ' This second "@Rec_Id" fills the WHERE placeholder @ReceId, because OleDb binds
        ' parameters by position, not by name: it is the twelfth parameter added, matching the
        ' twelfth placeholder.
        DBCommand_UpdateRecExp.Parameters.Add(New OleDbParameter("@Rec_Id", UpdateId))
        Try
            ' The affected row count is not checked, so True means the statement ran without
            ' error, not that a row matched UpdateId.
            DBCommand_UpdateRecExp.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "REC_UDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            DBCommand_UpdateRecExp.Dispose()
        End Try
    End Function
End Class
