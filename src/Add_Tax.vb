' Adds or edits a tax record and keeps a dated history of its percentage. FindingDataRow fills the
' form from the in-memory Tax and TaxDate tables, using UpdateId, where an empty value means a new
' record. It also stores the starting percent in OrgPersent and the starting date in
' DateTimePicker1.Tag, so it must run before saving for the change checks to work. Saving either
' inserts a Tax row plus its first TaxDate row, or updates the Tax row; in that case, only when
' the date or percent changed, it appends a TaxDate row and recalculates tax on every receipt.
' TxtPersent.Tag holds the numeric percent, and the percent is divided by 100 when stored.
Imports System.Data
Imports TalroNex.ModuleFunction
Imports TalroNex.ModuleDB
Public Class Add_Tax
   ''' <summary>
   ''' Empty means add mode; otherwise the Tax_Id being edited. AddNewDataRow overwrites it with the
   ''' newly generated id.
   ''' </summary>
   Public UpdateId As String = ""
   ''' <summary>
   ''' Percent as loaded, in the same units as TxtPersent.Tag (10 means 10%). Save compares against
   ''' it to decide whether a new history row is needed.
   ''' </summary>
   Public OrgPersent As Double = 0
   Private Sub Add_Tax_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
      TxtName.Focus()
   End Sub
   Public Sub FindingDataRow()
      'Find id
      If UpdateId = "" Then
         Me.Text = MDI_Main.AddNewMenu.Text & " " & MDI_Main.EditMenu_Tax.Text
         TxtName.Enabled = True
         TxtPersent.Enabled = True
         CheckClosed.Enabled = True
         DateTimePicker1.Enabled = False
         TxtName.Text = ""
         TxtMemo.Text = ""
         ' Tag carries the numeric value the save code reads; Text is only the formatted display.
         TxtPersent.Tag = 0
         TxtPersent.Text = FormatNumber(TxtPersent.Tag, DecimalsInt)
         CheckClosed.Checked = False
         ' A new tax gets the picker's minimum date, so its first history row is dated as early as
         ' possible.
         DateTimePicker1.Value = DateTimePicker1.MinDate

      Else
         Me.Text = MDI_Main.EditMenu.Text & " " & MDI_Main.EditMenu_Tax.Text

         Dim myDataView As New DataView(TheDataSet.Tables("Tax"))
         myDataView.RowFilter = "Tax_Id='" & UpdateId & "'"
         If myDataView.Count > 0 Then
            TxtName.Text = myDataView(0).Item("Tax_Name").ToString
            TxtMemo.Text = myDataView(0).Item("Tax_Memo").ToString
            ' Tax_DeleteYn decides whether name, percent and closed flag may be edited.
            CheckClosed.Checked = myDataView(0).Item("Tax_CloseYn")
            TxtPersent.Enabled = myDataView(0).Item("Tax_DeleteYn")
            CheckClosed.Enabled = myDataView(0).Item("Tax_DeleteYn")
            TxtName.Enabled = myDataView(0).Item("Tax_DeleteYn")
            Dim myDataViewDate As New DataView(TheDataSet.Tables("TaxDate"))
            myDataViewDate.RowFilter = "Tax_Id='" & UpdateId & "'"
            ' History is sorted by NoId, and the last row is treated as the current rate.
            ' Tax_Persen is stored as a fraction, so 0.1 is shown as 10.
            myDataViewDate.Sort = "NoId"
            If myDataViewDate.Count > 0 Then
               DateTimePicker1.Value = TranslateDate(myDataViewDate(myDataViewDate.Count - 1).Item("Tax_Date"))
               TxtPersent.Text = FormatNumber(CDec(myDataViewDate(myDataViewDate.Count - 1).Item("Tax_Persen")) * 100, DecimalsInt)
               TxtPersent.Tag = CDec(myDataViewDate(myDataViewDate.Count - 1).Item("Tax_Persen")) * 100
            Else
               ' A tax with no history rows starts at today with 0%.
               DateTimePicker1.Value = Today
               TxtPersent.Text = FormatNumber(0, DecimalsInt)
               TxtPersent.Tag = 0D
            End If
            myDataViewDate.Dispose()
         Else
            ' No Tax row matches UpdateId, so the form reports it and closes.
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Me.Close()
         End If
         myDataView.Dispose()

         DateTimePicker1.Enabled = False

      End If
      ' Snapshot of the loaded date and percent; UpdateDataRow compares against them to detect a
      ' change.
      DateTimePicker1.Tag = DateTimePicker1.Value
      OrgPersent = TxtPersent.Tag
   End Sub
   Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
      Me.Close()
   End Sub

   Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
      ' When editing and the percent differs from the loaded value, the MessageTax dialog is shown
      ' modally before saving, with focus first moved to the memo.
      If UpdateId <> "" Then ' update
         'Update History Persen
         If TxtPersent.Tag <> OrgPersent Then

            TxtMemo.Focus()
            MessageTax.ShowDialog()
         End If
      End If


      SaveMe()

   End Sub
   'Add to datarow
   Private Sub SaveMe()
      Dim myErr As String = ""

      ' The name is trimmed in place, so a name of spaces only counts as empty and is rejected.
      TxtName.Text = TxtName.Text.Trim
      If TxtName.Text = "" Then myErr = My.Resources.MsgBoxGeneral.String5

      ' On success the form closes after the write; on a validation error it stays open.
      If myErr = "" Then
         If UpdateId = "" Then
            AddNewDataRow()
         Else
            UpdateDataRow()
         End If
         Me.Close()
      Else
         MsgBox(My.Resources.MsgBoxGeneral.String5, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
      End If
   End Sub
   ''' <summary>
   ''' Builds an id from "TA", the unpadded year, month and day, and a counter. The counter is
   ''' raised until no loaded Tax row has that id. Because month and day are not padded, month 1 day
   ''' 12 and month 11 day 2 give the same digits; the counter check still keeps ids distinct within
   ''' the loaded table.
   ''' </summary>
   Private Sub AddNewDataRow()
      Dim Dc As Long = 0
      Dim myDataView As New DataView(MoudleDim.TheDataSet.Tables("Tax"))

      Do
         Dc = Dc + 1
         UpdateId = "TA" & Now.Year & Now.Month & Now.Day & Dc.ToString
         If UpdateId.Length > 30 Then
            MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Me.Close()
         End If
         myDataView.RowFilter = "Tax_Id='" & UpdateId & "'"
      Loop Until myDataView.Count = 0

      myDataView.Dispose()

      ' OleDb parameters bind by position, so they are added in the same order as the
      ' placeholders.
      Dim sqlinsert As New OleDb.OleDbCommand("INSERT INTO Tax(Tax_Id,Tax_Name,Tax_Memo,Tax_CloseYn) VALUES(@Tax_Id,@Tax_Name,@Tax_Memo,@Tax_CloseYn)", MoudleDim.strConn)
      sqlinsert.Parameters.Add(New OleDb.OleDbParameter("@Tax_Id", UpdateId))
      sqlinsert.Parameters.Add(New OleDb.OleDbParameter("@Tax_Name", TxtName.Text))
      sqlinsert.Parameters.Add(New OleDb.OleDbParameter("@Tax_Memo", TxtMemo.Text))
      sqlinsert.Parameters.Add(New OleDb.OleDbParameter("@Tax_CloseYn", CheckClosed.Checked))


      Dim sqlinsert2 As New OleDb.OleDbCommand("INSERT INTO TaxDate(Tax_Id,Tax_Date,Tax_Persen) VALUES(@Tax_Id,@Tax_Date,@Tax_Persen)", MoudleDim.strConn)
      sqlinsert2.Parameters.Add(New OleDb.OleDbParameter("@Tax_Id", UpdateId))
      ' Dates are written as text yyyy/MM/dd with literal slashes, whatever the culture's date
      ' separator.
      sqlinsert2.Parameters.Add(New OleDb.OleDbParameter("@Tax_Date", Format(DateTimePicker1.Value, "yyyy" & "\/" & "MM" & "\/" & "dd")))
      ' The percent is stored as a fraction: 10 becomes 0.1.
      sqlinsert2.Parameters.Add(New OleDb.OleDbParameter("@Tax_Persen", TxtPersent.Tag / 100))

      ' Both inserts share one opened connection. Finally always closes it and reloads Tax and
      ' TaxDate, so the in-memory tables match the database even after an error.
      Try
         MoudleDim.strConn.Open()
         sqlinsert.ExecuteNonQuery()
         sqlinsert2.ExecuteNonQuery()
      Catch expA As Exception
         MsgBox(My.Resources.MsgBoxGeneral.String31 & "ATA_ANDR" & vbNewLine & expA.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
         Me.Close()
      Finally
         sqlinsert.Dispose()
         sqlinsert2.Dispose()
         MoudleDim.strConn.Close()
         getTax()
         getTaxDate()
      End Try
   End Sub
   Private Sub UpdateDataRow()
      Dim sqlUpdate As New OleDb.OleDbCommand("Update Tax Set Tax_Name=@Tax_Name,Tax_Memo=@Tax_Memo,Tax_CloseYn=@Tax_CloseYn where Tax_Id=@Tax_Id", MoudleDim.strConn)
      sqlUpdate.Parameters.Add(New OleDb.OleDbParameter("@Tax_Name", TxtName.Text))
      sqlUpdate.Parameters.Add(New OleDb.OleDbParameter("@Tax_Memo", TxtMemo.Text))
      sqlUpdate.Parameters.Add(New OleDb.OleDbParameter("@Tax_CloseYn", CheckClosed.Checked))
      sqlUpdate.Parameters.Add(New OleDb.OleDbParameter("@Tax_Id", UpdateId))


      Dim sqlInsert2 As New OleDb.OleDbCommand("INSERT INTO TaxDate(Tax_Id,Tax_Date,Tax_Persen) VALUES(@Tax_Id,@Tax_Date,@Tax_Persen)", MoudleDim.strConn)
      sqlInsert2.Parameters.Add(New OleDb.OleDbParameter("@Tax_Id", UpdateId))
      sqlInsert2.Parameters.Add(New OleDb.OleDbParameter("@Tax_Date", Format(DateTimePicker1.Value, "yyyy" & "\/" & "MM" & "\/" & "dd")))
      sqlInsert2.Parameters.Add(New OleDb.OleDbParameter("@Tax_Persen", TxtPersent.Tag / 100))

      ' Receipt commands run on the second connection, strConnA. Their parameters are typed once
      ' here, and the loop below refills their values for each row.
      Dim CmdU As New OleDb.OleDbCommand("Update Rec Set Rec_Tax=@Rec_Tax where Rec_Id=@Rec_Id", MoudleDim.strConnA)
      CmdU.Parameters.Add(New OleDb.OleDbParameter("@Rec_Tax", OleDb.OleDbType.Double))
      CmdU.Parameters.Add(New OleDb.OleDbParameter("@Rec_Id", OleDb.OleDbType.Char))

      Dim CmdUDD As New OleDb.OleDbCommand("Update RecD Set RD_Tax=@RD_Tax where Rec_Id=@Rec_Id and RD_Id=@RD_Id", MoudleDim.strConnA)
      CmdUDD.Parameters.Add(New OleDb.OleDbParameter("@RD_Tax", OleDb.OleDbType.Double))
      CmdUDD.Parameters.Add(New OleDb.OleDbParameter("@Rec_Id", OleDb.OleDbType.Char))
      CmdUDD.Parameters.Add(New OleDb.OleDbParameter("@RD_Id", OleDb.OleDbType.Char))

      Try
         MoudleDim.strConn.Open()
         MoudleDim.strConnA.Open()

         sqlUpdate.ExecuteNonQuery()
         ' History is extended and receipts recalculated only if the date or percent changed;
         ' name, memo or closed-flag edits touch only the Tax row.
         If DateTimePicker1.Tag <> DateTimePicker1.Value OrElse OrgPersent <> TxtPersent.Tag Then
            sqlInsert2.ExecuteNonQuery()
            ' Reloads TaxDate so the row just inserted appears in the view built next.
            ModuleDB.getTaxDate()

            Dim mydvTaxDate As New DataView(TheDataSet.Tables("TaxDate"))
            mydvTaxDate.RowFilter = "Tax_Id='" & UpdateId & "'"
            mydvTaxDate.Sort = "NoId"

            ' Every receipt is visited, not only those using this tax, because each receipt's
            ' total tax is rebuilt from all its lines.
            Dim dvRec As New DataView(TheDataSet.Tables("Rec"))
            dvRec.Sort = "Rec_Date"
            If dvRec.Count > 0 Then

               Dim dvRecD As New DataView(TheDataSet.Tables("RecD"))
               dvRecD.Sort = "Rec_Id"


               Dim TaxTotal As Decimal = 0, TotalPersen As Decimal = 0, iin, jjn, kkn As Integer

               For iin = 0 To dvRec.Count - 1
                  dvRecD.RowFilter = "Rec_Id='" & dvRec(iin).Item("Rec_Id").ToString & "'"
                  ' TaxTotal restarts for each receipt; a receipt with no detail lines is written
                  ' with 0.
                  TaxTotal = 0
                  If dvRecD.Count > 0 Then
                     'Find from tax

                     For jjn = 0 To dvRecD.Count - 1
                        If dvRecD(jjn).Item("Tax_Id").ToString = UpdateId Then
                           ' Walks this tax's history from the highest NoId down and uses the
                           ' first entry whose Tax_Date is not later than the receipt's Rec_Date,
                           ' compared as strings. If no entry qualifies, the line is neither
                           ' rewritten nor counted.
                           For kkn = mydvTaxDate.Count - 1 To 0 Step -1
                              If mydvTaxDate(kkn).Item("Tax_Date").ToString > dvRec(iin).Item("Rec_Date").ToString Then Continue For
                              ' RD_Total is treated as including tax: tax = total / (1 + rate) ×
                              ' rate. For example, 110 at rate 0.1 gives 110 / 1.1 × 0.1 = 10.
                              TotalPersen = (CDec(dvRecD(jjn).Item("RD_Total")) / (1 + CDec(mydvTaxDate(kkn).Item("Tax_Persen")))) * CDec(mydvTaxDate(kkn).Item("Tax_Persen"))
                              ' The stored line tax is rounded with Rounding45, while TaxTotal
                              ' adds the unrounded value and is rounded once per receipt.
                              CmdUDD.Parameters("@RD_Tax").Value = Rounding45(TotalPersen)
                              CmdUDD.Parameters("@Rec_Id").Value = dvRec(iin).Item("Rec_Id").ToString
                              CmdUDD.Parameters("@RD_Id").Value = dvRecD(jjn).Item("RD_Id").ToString
                              CmdUDD.ExecuteNonQuery()
                              ' RD_Tax is kept without its sign; an expense line's tax is
                              ' taken off the receipt's tax.
                              TaxTotal = TaxTotal + IIf(CBool(dvRecD(jjn).Item("RD_RecOrExp")), TotalPersen, -TotalPersen)
                              Exit For
                           Next
                        Else
                           ' Lines under other taxes keep their stored RD_Tax and are added with a
                           ' sign set by RD_RecOrExp.
                           TaxTotal = TaxTotal + IIf(CBool(dvRecD(jjn).Item("RD_RecOrExp")), CDec(dvRecD(jjn).Item("RD_Tax")), -CDec(dvRecD(jjn).Item("RD_Tax")))
                        End If
                     Next
                  End If
                  CmdU.Parameters("@Rec_Tax").Value = Rounding45(TaxTotal)
                  CmdU.Parameters("@Rec_Id").Value = dvRec(iin).Item("Rec_Id").ToString
                  CmdU.ExecuteNonQuery()

               Next
               dvRecD.Dispose()

            End If
            dvRec.Dispose()
            mydvTaxDate.Dispose()


         End If

      Catch expA As Exception
         ' An error is reported with code ATA_UPDR; SaveMe still closes the form afterwards.
         MsgBox(My.Resources.MsgBoxGeneral.String31 & "ATA_UPDR" & vbNewLine & expA.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
      Finally
         sqlUpdate.Dispose()
         sqlInsert2.Dispose()
         MoudleDim.strConn.Close()
         MoudleDim.strConnA.Close()
         ' Reloads Tax, Rec and RecD so screens reading the shared dataset see the recalculated
         ' taxes.
         getTax()
         ModuleDB.GetReceive()
         ModuleDB.GetReceiveDetail()
      End Try
   End Sub

   Private Sub TxtPersent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPersent.TextChanged
      ' Keeps Tag in step with each keystroke: a non-negative number is taken as typed, blank
      ' becomes 0, and anything else warns and becomes 0.
      If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
         sender.Tag = CDec(sender.Text)
      ElseIf sender.Text = "" Then
         sender.Tag = 0
      Else
         MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
         sender.Tag = 0
      End If
   End Sub
   Private Sub TxtPersent_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPersent.LostFocus
      ' On leaving the box, the text is reformatted from Tag, so invalid text is replaced by the
      ' formatted 0.
      TxtPersent.Text = FormatNumber(TxtPersent.Tag, DecimalsInt)
   End Sub

   Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
      DisplayMCTAweb()
   End Sub
   Private Sub Add_Tax_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
      Dim obj As Object

      ' Above 96 DPI, each top-level control gets a 6.5 point font. The check tests only the
      ' form's own font, so each paint checks the controls and sets only a font they lack.
      If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7.0! Then
         For Each obj In Me.Controls
            If obj.Font.Size <> 6.5 Then obj.Font = New System.Drawing.Font(Me.Font.Name, 6.5!)

         Next
      End If

   End Sub
End Class
