Imports System.Data.OleDb
Public Class Setting_Template
    Private Sub Setting_Template_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The two template fields are restored only when repeating was already on; otherwise they
        ' are reset to one of the first unit. Setting them fires the change handlers, and the call
        ' at the end computes the label once more from the final values.
        Me.Text = Received.ButTemplate.Text
        Dim I As Integer
        RepeatUnit.Items.Clear()
        For I = 0 To UnitSimpleStr.Length - 1
            RepeatUnit.Items.Add(UnitSimpleStr(I))
        Next
        RepeatUnit.SelectedIndex = 0
        CheckRepeat.Checked = Received.TemplateSaveYN
        If CheckRepeat.Checked = True Then
            RepeatTime.Value = Received.TemplateRepeatTime
            RepeatUnit.SelectedIndex = Received.TemplateRepeatUnit
        Else
            RepeatTime.Value = 1
            RepeatUnit.SelectedIndex = 0
        End If
        RepeatTime.Enabled = CheckRepeat.Checked
        RepeatUnit.Enabled = CheckRepeat.Checked
        LblNextDate.Enabled = CheckRepeat.Checked
        CountintNextInvoiceDate()
NC:
    End Sub
    Private Sub CountintNextInvoiceDate()
        ' Rule 0 takes the end of one period from the received date and adds a day. Rule 1 uses
        ' findingEndDate1's result as is. Any other rule value leaves the label unchanged. Tag
        ' keeps the raw date; Text is formatted with the settings' date format.
        Select Case TheDataSet.Tables("S").Rows(0)("DateCountingRule")
            Case 0
                LblNextDate.Tag = ModuleFunction.findingEndDate0(Received.DateTimePicker1.Value, RepeatUnit.SelectedIndex, CInt(RepeatTime.Value)).AddDays(1)
                LblNextDate.Text = Format(LblNextDate.Tag, CStr(TheDataSet.Tables("S").Rows(0)("Dateformat")))
            Case 1
                LblNextDate.Tag = ModuleFunction.findingEndDate1(Received.DateTimePicker1.Value, RepeatUnit.SelectedIndex, CInt(RepeatTime.Value))
                LblNextDate.Text = Format(LblNextDate.Tag, CStr(TheDataSet.Tables("S").Rows(0)("Dateformat")))
        End Select
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
NC:
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        ' The old flag is kept so it can be put back if the user declines the deletion below.
        Dim OldSaveYN As Boolean = Received.TemplateSaveYN
        Received.TemplateSaveYN = CheckRepeat.Checked
        ' While the box is checked, the time and unit go back to the received form. Nothing is
        ' written to the database here.
        If CheckRepeat.Checked = True Then
            Received.TemplateRepeatTime = CInt(RepeatTime.Value)
            Received.TemplateRepeatUnit = RepeatUnit.SelectedIndex
            Me.Dispose()
        Else
            ' Unchecking an existing template asks for confirmation and deletes it. Declining
            ' rechecks the box and keeps the form open. A template with no id just closes.
            If Received.TemplateId <> "" Then
                If MsgBox(My.Resources.MsgBoxGeneral.StrTemplateYN2, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                    DeleteAutoRepeat(Received.TemplateId)
                    Me.Dispose()
                Else
                    Received.TemplateSaveYN = OldSaveYN
                    CheckRepeat.Checked = True
                End If
            Else
                Me.Dispose()
            End If
        End If
NC:
    End Sub
    ''' <summary>
    ''' Deletes one repeat-invoice template, its header and detail rows; also the auto-invoice
    ''' list's Delete.
    ''' </summary>
    Friend Shared Sub DeleteAutoRepeat(ByVal TemplateId As String)
        ' The header rows are deleted first, then the detail rows, both on the shared connection.
        ' OleDb binds parameters by position, so each command needs its single parameter.
        Dim DeleteAutoH As New OleDbCommand("delete from UBTable02 Where UBfield_01 = @TemplateId", strConnA)
        DeleteAutoH.Parameters.Add(New OleDbParameter("@TemplateId", TemplateId))
        Dim DeleteAutoD As New OleDbCommand("delete from UBTable03 Where UBfield_01 = @TemplateId", strConnA)
        DeleteAutoD.Parameters.Add(New OleDbParameter("@TemplateId", TemplateId))
        Try
            strConnA.Open()
            DeleteAutoH.ExecuteNonQuery()
            DeleteAutoD.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "ST_DAR" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' The template header and detail lists are reloaded even after a failed delete.
            strConnA.Close()
            DeleteAutoH.Dispose()
            DeleteAutoD.Dispose()
            getInvoiceTemplate()
            getInvoiceTemplateDetail()
        End Try
    End Sub
    Private Sub RepeatUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepeatUnit.SelectedIndexChanged
        CountintNextInvoiceDate()
NC:
    End Sub

    Private Sub DTPStartDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        CountintNextInvoiceDate()
NC:
    End Sub

    Private Sub RepeatTime_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepeatTime.ValueChanged
        CountintNextInvoiceDate()
NC:
    End Sub

    Private Sub CheckRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRepeat.CheckedChanged
        ' The enabled state follows the check box, as on load.
        RepeatTime.Enabled = CheckRepeat.Checked
        RepeatUnit.Enabled = CheckRepeat.Checked
        LblNextDate.Enabled = CheckRepeat.Checked
    End Sub
End Class
