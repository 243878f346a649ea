Imports System.Data.OleDb 'for microsoft jet
Public Class Add_Target0
    ''' <summary>
    ''' Identifier handed back to the caller; empty means nothing was chosen.
    ''' </summary>
    Public IdinMe As String = ""

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Clearing before Dispose makes a cancelled form report no selection.
        IdinMe = ""
        Me.Dispose()
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        ' SelectedIndex is -1 when nothing is selected, which would otherwise index Received.P out
        ' of range.
        If Received.CombFrom.SelectedIndex >= 0 Then
            IdinMe = Received.P(Received.CombFrom.SelectedIndex)
        Else
            IdinMe = ""
        End If
        If RadioTanant.Checked = True Then
            ' Resetting first means only an identifier from this showing of BeforeAddTenant can
            ' replace the combo-box value.
            BeforeAddTenant.IdinMe = ""
            BeforeAddTenant.FromMessageView = False
            BeforeAddTenant.FindingDataRow()
            BeforeAddTenant.ShowDialog()
            If BeforeAddTenant.IdinMe <> "" Then
                If BeforeAddTenant.IdinMe <> "" Then IdinMe = BeforeAddTenant.IdinMe
            End If
        Else
            ' Target's outcome leaves IdinMe unchanged, so the combo-box value stands.
            Target.ShowDialog()
        End If
        Me.Close()
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_Target0_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If (e.Graphics.DpiX > 96) Then
            If Me.Font.Size >= 7 Then
                For Each ctl As Object In Me.Controls
                    ' Paint runs repeatedly; the 6.5 check skips controls already resized, so each
                    ' font is replaced once.
                    If ctl.Font.Size <> 6.5 Then ctl.Font = New Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub

    Private Sub Add_Target0_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
