''' <summary>
''' Edits the four meter readings and four unit values of the HR row whose HR_Id equals
''' Rental_Detail.UpdateId. Load copies each column into a text box, keeping the decimal in the
''' box's Tag and showing it as Text. The TextChanged handlers keep each Tag in step with valid
''' input, and the save reads only the Tags. SaveMeterSetting writes all eight Tags back through one
''' parameterized UPDATE, then calls GetRental and disposes the form. On high-DPI displays, Paint
''' shrinks control fonts.
''' </summary>
Public Class MeterSetting

    Dim meSaveYn As Boolean = True

    Private Sub MeterSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Rental_Detail.ButMetter.Text

        Dim MeterView As New DataView(TheDataSet.Tables("HR"))
        ' Narrows the in-memory HR table to the row being edited; when no row matches, every box
        ' keeps its designer value.
        MeterView.RowFilter = "HR_Id='" & Rental_Detail.UpdateId & "'"
        If MeterView.Count > 0 Then


            ' Tag holds the decimal that validation and saving use; setting Text afterwards fires
            ' TextChanged, which parses the same value back into Tag.
            TxtWaterMetter.Tag = CDec(MeterView(0).Item("HR_WaterMetter"))
            TxtWaterMetter.Text = TxtWaterMetter.Tag

            TxtElectMetter.Tag = CDec(MeterView(0).Item("HR_ElectMetter"))
            TxtElectMetter.Text = TxtElectMetter.Tag

            TxtGasMetter.Tag = CDec(MeterView(0).Item("HR_GasMetter"))
            TxtGasMetter.Text = TxtGasMetter.Tag

            TxtOtherMetter.Tag = CDec(MeterView(0).Item("HR_OtherMetter"))
            TxtOtherMetter.Text = TxtOtherMetter.Tag


            ' Unit columns go through ToString before CDec, so the conversion parses their text
            ' form.
            TxtWaterMetterUnit.Tag = CDec(MeterView(0).Item("HR_WaterMetterUnit").ToString)
            TxtWaterMetterUnit.Text = TxtWaterMetterUnit.Tag

            TxtElectMetterUnit.Tag = CDec(MeterView(0).Item("HR_ElectMetterUnit").ToString)
            TxtElectMetterUnit.Text = TxtElectMetterUnit.Tag

            TxtGasMetterUnit.Tag = CDec(MeterView(0).Item("HR_GasMetterUnit").ToString)
            TxtGasMetterUnit.Text = TxtGasMetterUnit.Tag

            TxtOtherMetterUnit.Tag = CDec(MeterView(0).Item("HR_OtherMetterUnit").ToString)
            TxtOtherMetterUnit.Text = TxtOtherMetterUnit.Tag

        End If
        MeterView.Dispose()
        meSaveYn = True

    End Sub


#Region "Meter Value Check And Format"
    Private Sub TxtWaterMetter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtWaterMetter.TextChanged, TxtElectMetter.TextChanged, TxtGasMetter.TextChanged, TxtOtherMetter.TextChanged
        ' Accepts any non-negative number: typing 12.5 sets Tag to 12.5, and clearing the box sets
        ' Tag to 0. Input such as -3 or abc shows a warning and restores Text from the last valid
        ' Tag, which fires this handler again with a valid value.
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = CDec(sender.Text)
        ElseIf sender.Text = "" Then
            sender.Tag = 0
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            sender.Text = sender.Tag
        End If
    End Sub
#End Region

#Region "TxtMeterSetting Unit"
    Private Sub TxtWaterMetterUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtWaterMetterUnit.TextChanged, TxtElectMetterUnit.TextChanged, TxtGasMetterUnit.TextChanged, TxtOtherMetterUnit.TextChanged
        ' Unlike the reading boxes, invalid unit input resets Tag to 0 but leaves the typed Text
        ' in place until the LostFocus handler below overwrites it, so abc becomes 0 once the box
        ' is left.
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = CDec(sender.Text)
        ElseIf sender.Text = "" Then
            sender.Tag = CDec(0)
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            sender.Tag = CDec(0)
        End If
    End Sub

    Private Sub TxtWaterMetterUnit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOtherMetterUnit.LostFocus, TxtGasMetterUnit.LostFocus, TxtElectMetterUnit.LostFocus, TxtWaterMetterUnit.LostFocus
        ' Rewriting Text fires TextChanged again, which parses the now-valid value back into the
        ' same Tag.
        sender.Text = sender.tag
    End Sub

#End Region

#Region "Save and meterSetting"
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveMeterSetting()
    End Sub

    Private Sub SaveMeterSetting()
        ' OleDb binds parameters by position, not by name, so the Add calls below must follow the
        ' order in which the @ names appear in this SQL.
        Dim SQLmeterCmd As New OleDb.OleDbCommand("UPDATE HR SET [HR_WaterMetter] = @HR_WaterMetter," & _
                                        "[HR_WaterMetterUnit] = @HR_WaterMetterUnit," & _
                                        "[HR_ElectMetter] = @HR_ElectMetter," & _
                                        "[HR_ElectMetterUnit] = @HR_ElectMetterUnit," & _
                                        "[HR_GasMetter] = @HR_GasMetter," & _
                                        "[HR_GasMetterUnit] = @HR_GasMetterUnit," & _
                                        "[HR_OtherMetter] = @HR_OtherMetter," & _
                                        "[HR_OtherMetterUnit] = @HR_OtherMetterUnit " & _
                                        "WHERE [HR_Id] = @HR_Id", strConnA)
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_WaterMetter", TxtWaterMetter.Tag))
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_WaterMetterUnit", TxtWaterMetterUnit.Tag))
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_ElectMetter", TxtElectMetter.Tag))
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_ElectMetterUnit", TxtElectMetterUnit.Tag))
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_GasMetter", TxtGasMetter.Tag))
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_GasMetterUnit", TxtGasMetterUnit.Tag))
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_OtherMetter", TxtOtherMetter.Tag))
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_OtherMetterUnit", TxtOtherMetterUnit.Tag))

        ' HR_Id is added last because the WHERE clause follows the SET list.
        SQLmeterCmd.Parameters.Add(New OleDb.OleDbParameter("@HR_Id", Rental_Detail.UpdateId))

        Try
            ' The connection is opened only for this update and is closed in Finally whether the
            ' update succeeds or throws.
            strConnA.Open()
            SQLmeterCmd.ExecuteNonQuery()
            ' Runs only after the UPDATE has succeeded; if anything in this Try throws, the error
            ' box appears and the form stays open with its entries.
            GetRental()
            meSaveYn = True

            MsgBox(My.Resources.MsgBoxGeneral.String33, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            Me.Dispose()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MS_SBC" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            strConnA.Close()
            SQLmeterCmd.Dispose()
        End Try
    End Sub
#End Region

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    Private Sub HelpBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub MeterSetting_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Above 96 DPI, each control directly on the form that is not already at 6.5 points gets a
        ' new 6.5-point font in the form's font family. Skipping controls already at that size
        ' stops every repaint from creating fonts again. Nothing changes when the form's own font
        ' is under 7 points.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size < 7 Then Exit Sub
            Dim ctr As Object
            For Each ctr In Me.Controls
                If ctr.Font.Size <> 6.5 Then ctr.Font = New Font(Me.Font.Name, 6.5)
            Next
        End If

    End Sub
End Class
