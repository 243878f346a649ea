' Loads general options from the first row of table "S" in a shared dataset into the form's
' controls, lets the user edit them, and writes them back with one parameterized OLE DB UPDATE.
' Load first fills the home-page list according to CurrentAppVersion, then maps stored values to
' control states. SaveMe reverses that mapping, including the sign of the reminder day. After any
' save attempt the connection is closed and Getsystem and SettingSystem run.
Imports System.Data.OleDb

Public Class Setting_General

  Private Sub Setting_General_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    ' Filled the Home Page
    If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
      GroupBox1.Enabled = False
      GroupBox2.Enabled = False
      CombHomepage.Items.Clear()
      CombHomepage.Items.Add(MDI_Main.ViewMenu_Receive.Text)
      CombHomepage.Items.Add(MDI_Main.ViewMenu_HoueList.Text)
      CombHomepage.Items.Add(MDI_Main.ViewMenu_TenantList.Text)
      Me.Height = 330
    Else
      CombHomepage.Items.Clear()
      CombHomepage.Items.Add(MDI_Main.ViewMenu_Calendar.Text)
      CombHomepage.Items.Add(MDI_Main.ViewMenu_Booking.Text)
      CombHomepage.Items.Add(MDI_Main.ViewMenu_HoueList.Text)
      CombHomepage.Items.Add(MDI_Main.ViewMenu_TenantList.Text)
      CombHomepage.Items.Add(MDI_Main.ViewMenu_Receive.Text)
      CombHomepage.Items.Add(MDI_Main.ViewMenu_ReceivAble.Text)
      CombHomepage.Items.Add(MDI_Main.ViewMenu_AutoInvoice.Text)
    End If

    ' With no rows, nothing is loaded and the controls keep their designer values.
    If TheDataSet.Tables("S").Rows.Count > 0 Then

      ' NumUDDime
      NumUDDime.Value = TheDataSet.Tables("S").Rows(0).Item("AmountDime")

      Me.TxtCurrenceTitle.Text = TheDataSet.Tables("S").Rows(0).Item("CurrenceTitle").ToString

      CombFormatDate.Text = TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString

      ' Reselt Counting Modethe  Combo Box
      CombCounting.SelectedIndex = TheDataSet.Tables("S").Rows(0).Item("DateCountingRule")

      ' Reselt Home Page
      Try
        ' An index outside the current list, for example 5 when the Basic list has three entries,
        ' throws and falls back to the first entry.
        CombHomepage.SelectedIndex = TheDataSet.Tables("S").Rows(0).Item("DefaultPage")
      Catch ex As Exception
        CombHomepage.SelectedIndex = 0
      End Try

      ' Reseult Negative combo
      If TheDataSet.Tables("S").Rows(0).Item("UBfield_01").ToString = "0" Then
        CombNegative.SelectedIndex = 0
      Else
        CombNegative.SelectedIndex = 1
      End If

      ' Reself day
      'day
      If CInt(TheDataSet.Tables("S").Rows(0).Item("Reminday")) < 0 Then
        ComboWhen.SelectedIndex = 0
      Else
        ComboWhen.SelectedIndex = 1
      End If
      Me.NumericUpDown1.Value = Math.Abs(CInt(TheDataSet.Tables("S").Rows(0).Item("Reminday")))

      ' Reself Unit
      Me.CombUnit.Items.Clear()
      ' The unit list is rebuilt before ReminUnit is applied, so the stored index refers to the
      ' order of UnitSimpleStr2.
      For i = 0 To UnitSimpleStr2.Length - 1
        Me.CombUnit.Items.Add(UnitSimpleStr2(i))
      Next

      Me.CombUnit.SelectedIndex = TheDataSet.Tables("S").Rows(0).Item("ReminUnit")


      TextBox1.Text = TheDataSet.Tables("S").Rows(0).Item("ReminRental").ToString
      TextBox5.Text = TheDataSet.Tables("S").Rows(0).Item("ReminContract").ToString


    End If

    ' Display example the date format
    LblDateSample.Text = Format(Today(), CombFormatDate.Text)

    SaveBut.Tag = True

    Me.Text = MDI_Main.SettingsMenu_Normal.Text
  End Sub

  Private Sub SaveBut_Click(sender As Object, e As EventArgs) Handles SaveBut.Click
    Call SaveMe()
  End Sub

  Private Sub SaveMe()


    ' There is no WHERE clause, so every row of S receives these values. OLE DB binds parameters
    ' by position, so the Add calls below must follow the order of the SET list.
    Dim sqlcmu As New OleDbCommand("UPDATE [S]" & vbTab & "SET [Dateformat] = @Dateformat,[Amountdime] = @Amountdime,[CurrenceTitle] = @CurrenceTitle,[DateCountingRule] = @DateCountingRule,[DefaultPage] = @DefaultPage, [ReminUnit] = @ReminUnit, [Reminday] = @Reminday, [ReminRental] = @ReminRental, [ReminContract] = @ReminContract, [UBfield_01] = @UBfield_01", strConn)
    sqlcmu.Parameters.Add(New OleDbParameter("@Dateformat", CombFormatDate.Text))
    sqlcmu.Parameters.Add(New OleDbParameter("@Amountdime", CDec(NumUDDime.Value)))
    sqlcmu.Parameters.Add(New OleDbParameter("@CurrenceTitle", TxtCurrenceTitle.Text))
    sqlcmu.Parameters.Add(New OleDbParameter("@DateCountingRule", CInt(CombCounting.SelectedIndex)))
    sqlcmu.Parameters.Add(New OleDbParameter("@DefaultPage", CInt(CombHomepage.SelectedIndex)))
    sqlcmu.Parameters.Add(New OleDbParameter("@ReminUnit", CInt(CombUnit.SelectedIndex)))
    ' This mirrors the load step: with index 0, a value of 3 is saved as -3.
    If ComboWhen.SelectedIndex = 0 Then
      sqlcmu.Parameters.Add(New OleDbParameter("@Reminday", CDec(0 - NumericUpDown1.Value)))
    Else
      sqlcmu.Parameters.Add(New OleDbParameter("@Reminday", NumericUpDown1.Value))
    End If
    sqlcmu.Parameters.Add(New OleDbParameter("@ReminRental", CStr(TextBox1.Text)))
    sqlcmu.Parameters.Add(New OleDbParameter("@ReminContract", CStr(TextBox5.Text)))
    ' The index is saved as text, "0" or "1", which matches the string test used on load.
    sqlcmu.Parameters.Add(New OleDbParameter("@UBfield_01", CombNegative.SelectedIndex.ToString))
    Try
      strConn.Open()
      sqlcmu.ExecuteNonQuery()
      Me.SaveBut.Tag = True
      Me.Close()
    Catch ex As Exception
      MsgBox(My.Resources.MsgBoxGeneral.String31 & "SG_BC" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
    Finally
      sqlcmu.Dispose()
      strConn.Close()
      Getsystem()
      SettingSystem()
      MsgBox(My.Resources.MsgBoxGeneral.String49, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
    End Try

  End Sub

  Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

    ' The form closes without writing anything.
    Me.Dispose()

  End Sub

  Private Sub CombFormatDate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CombFormatDate.SelectedIndexChanged

    ' The preview shows today's date in the newly chosen format.
    SaveBut.Tag = False
    LblDateSample.Text = Format(Today(), CombFormatDate.Text)
  End Sub

  Private Sub NumUDDime_ValueChanged(sender As Object, e As EventArgs) Handles NumUDDime.ValueChanged
    SaveBut.Tag = False
  End Sub

  Private Sub HelpBut_Click(sender As Object, e As EventArgs) Handles HelpBut.Click
    DisplayMCTAweb()
  End Sub

  Private Sub Setting_General_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
    Dim o As Object
    ' Above 96 DPI, each direct child control gets a 6.5-point font in the form's font family.
    ' Nested controls are not reached, and this check runs on every paint.
    If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
      For Each o In Me.Controls
        If o.Font.Size <> 6.5 Then o.Font = New Font(Me.Font.Name, 6.5F)
      Next
    End If
  End Sub
End Class
