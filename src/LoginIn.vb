Public Class LoginIn

    Private Sub ButActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLogin.Click
        If TxtUsername.Text.ToLower = TheDataSet.Tables("S").Rows(0).Item("LoginUserName").ToString.ToLower _
            AndAlso TxtPassword.Text = TheDataSet.Tables("S").Rows(0).Item("LoginPassword").ToString Then
            Me.Dispose()
            MDI_Main.Show()
        Else
            LblMessage.Visible = True
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButExit.Click
        End
    End Sub
    Private Sub TxtUsername_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPassword.GotFocus, TxtUsername.GotFocus
        LblMessage.Visible = False
    End Sub
    Private Sub LoginIn_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ''To Adjust the font size when user change his windows DPI from 100% to 125&
        If e.Graphics.DpiX > 96 Then 'Not 96, Hunderds of different sizes,,, But mostly we use one of two DPI settings !
            If Me.Font.Size >= 7 Then
                For Each obj As Object In Me.Controls
                    If obj.Font.Size <> 6.5 Then obj.Font = New Font(Me.Font.Name, 6.5) '8 * 96 / e.Graphics.DpiX  =6.4 ,  9 * 96 / e.Graphics.DpiX =7.2
                Next
            End If
        End If
    End Sub

    Private Sub LoginIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtUsername.Focus()
    End Sub

End Class
