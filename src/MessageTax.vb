''' <summary>
''' Lets the user pick a date no later than today for the Add_Tax form. Saving copies the picked
''' date into Add_Tax's date picker. Cancelling restores both Text and Tag of Add_Tax's percent
''' field from its OrgPersent. Either way the dialog disposes itself.
''' </summary>
Public Class MessageTax
    ''' <summary>
    ''' Counts rejected future dates, so the warning appears only on every second one.
    ''' </summary>
    Dim MsgYN As Integer = 0

#Region "Loading"

    Private Sub MessageTax_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DateTimePicker1.CustomFormat = CStr(TheDataSet.Tables("S").Rows(0).Item("Dateformat"))
        DateTimePicker1.Value = Today
    End Sub

#End Region

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        Add_Tax.DateTimePicker1.Value = DateTimePicker1.Value
        Dispose()
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Add_Tax.TxtPersent.Tag = Add_Tax.OrgPersent
        Add_Tax.TxtPersent.Text = Add_Tax.OrgPersent
        Me.Dispose()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        If DateTimePicker1.Value > Today Then
            MsgYN += 1
            If MsgYN = 2 Then
                MsgBox(My.Resources.MsgBoxGeneral.String73, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                MsgYN = 0
            End If
            ' Resetting to Today raises ValueChanged again, but the guard is then false, so each
            ' future pick bumps the counter once.
            DateTimePicker1.Value = Today
        End If
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub MessageTax_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        ' Above 96 DPI, every child control's font is shrunk to 6.5 points once the form font is
        ' at least 7; controls already at 6.5 are skipped on later paints.
        If (e.Graphics.DpiX > 96) Then
            If Me.Font.Size >= 7 Then
                Dim obj As Object
                For Each obj In Me.Controls
                    If obj.Font.Size <> 6.5 Then
                        If obj.Font.Size <> 6.5 Then obj.Font = New Font(Me.Font.Name, 6.5)
                    End If
                Next obj
            End If
        End If

    End Sub

End Class
