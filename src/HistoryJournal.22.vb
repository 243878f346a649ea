Imports System.Data.SqlClient
Imports word = Microsoft.Office.Interop.Word
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    Private Sub HistoryJournal_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' 96 DPI is standard 100% Windows scaling, so only higher-resolution screens get the
        ' smaller font.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7.0# Then
                Dim a_Control As Object
                ' Only the form's direct child controls are visited, and Font is set late-bound
                ' because a_Control is Object.
                For Each a_Control In Me.Controls
                    If a_Control.Font.Size <> 6.5 Then a_Control.Font = New System.Drawing.Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub
#Region "  Sub: Form Load. "


#End Region
#Region "   Subs:  Fill Combs and list from SQl "


#End Region
#Region "   Subs: Cask selected=> it Color in CombTara"

    ''' <summary>
    ''' Joined in Load once the lists are filled. CombNameDo refills the item list, whose new
    ''' selection rebuilds the report; a report with no item chosen is rebuilt here.
    ''' </summary>
    Private Sub CombName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CombNameDo()
        If CombItems.SelectedIndex < 0 Then CombItemDo()
    End Sub

    ''' <summary>
    ''' Joined in Load once the lists are filled: report 70 shows the chosen house's value, and
    ''' every report is rebuilt for the chosen item.
    ''' </summary>
    Private Sub CombItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowValueText()
        CombItemDo()
    End Sub

#End Region

End Class
