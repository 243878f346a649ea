''' <summary>
''' Form shown while an email sends; above 96 DPI its paint handler sets each top-level control
''' lacking a 15 pt font to one.
''' </summary>
Public Class PrograssBarMessage

    Private Sub PrograssBarMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub PrograssBarMessage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If (e.Graphics.DpiX > 96) AndAlso (Me.Font.Size >= 7.0!) Then

            Dim c As Object

            For Each c In Me.Controls

                If c.Font.Size <> 15 Then c.Font = New System.Drawing.Font(Me.Font.Name, 15.0!)

            Next

        End If
        
    End Sub
End Class
