Imports System.IO

''' <summary>
''' Full-size viewer of House_Photos, House_Equipment, House_Inspection and Rental_ContractFiles.
''' The caller hands over its list of picture paths (PicArr) and the position of the chosen one
''' (ArrIndex), shows that picture itself and opens this dialog; ButLast and ButNext then step
''' through the list, loading each file the way the callers do.
''' </summary>
Public Class ShownPicture
    Public PicArr() As String
    Public ArrIndex As Integer = 0

    Private Sub ShownPicture_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' The default instance is reused for every picture, so the buttons are set again on each
        ' ShowDialog.
        If Me.Visible Then CheckButtonImage()
    End Sub

    Private Sub ShownPicture_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The picture is let go with the window.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
    End Sub

#Region "Paging Buttons"
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click
        If ArrIndex < PicArr.Length - 1 Then
            ArrIndex += 1
            ShowPicture()
        End If
    End Sub

    Private Sub ButLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLast.Click
        If ArrIndex > 0 Then
            ArrIndex -= 1
            ShowPicture()
        End If
    End Sub

    Private Sub ShowPicture()
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        ' A path whose file has gone (or an empty slot of PicArr) shows LblNoImage instead.
        If File.Exists(PicArr(ArrIndex)) Then
            LblNoImage.Visible = False
            ' Read from a byte copy, as Rental_ContractFiles does: GDI+ opens a path itself and,
            ' off Windows, cannot follow the backslashes of the callers' paths.
            PictureBox1.Image = Image.FromStream(New MemoryStream(MyGetBinaryFile(PicArr(ArrIndex))))
            Me.Text = Path.GetFileName(PicArr(ArrIndex))
        Else
            PictureBox1.Image = Nothing
            LblNoImage.Visible = True
            Me.Text = ""
        End If
        CheckButtonImage()
    End Sub

    Private Sub CheckButtonImage()
        ButLast.Enabled = ArrIndex > 0
        ButNext.Enabled = PicArr IsNot Nothing AndAlso ArrIndex < PicArr.Length - 1
    End Sub
#End Region

End Class
