Public Class FormsTests
    ''' <summary>
    ''' Every form of the program opens without an error or a message box. The start shows
    ''' SplashScreen1, then MDI_Main with every user control as a panel of its Panel2; every other
    ''' form is shown modally, as the code shows it, closed and disposed (the print preview made
    ''' new with a document, as its callers make it). Add_Received and InvoiceTemplate load from
    ''' the open Received or Rental_Detail that calls them, so they are only made, with handles.
    ''' </summary>
    <Fact>
    Public Sub EveryFormOpensWithoutAnError()
        If Child.InParent(Me) Then Return
        Dim Errors As New List(Of String)
        Dim Current As String = "MDI_Main"
        AddHandler Application.ThreadException, Sub(Sender, E) Errors.Add(Current & ": " & E.Exception.ToString())
        Dim Panels As Control.ControlCollection = App.Main().SplitContainer1.Panel2.Controls
        Dim Types() As Type = GetType(MDI_Main).Assembly.GetTypes()
        For Each Panel As Type In Types.Where(Function(T) T.IsSubclassOf(GetType(UserControl)))
            If Not Panels.Cast(Of Control)().Any(Function(C) C.GetType() Is Panel AndAlso C.IsHandleCreated) Then Errors.Add(Panel.Name & ": not shown")
        Next
        For Each Shown As Type In Types.Where(Function(T) T.IsSubclassOf(GetType(Form)) AndAlso T IsNot GetType(MDI_Main) AndAlso T IsNot GetType(SplashScreen1))
            Current = Shown.Name
            Dim Opened As Boolean = False
            Dim Boxes As New Dialogs With {.Reply = Sub(F)
                                                        Opened = Opened OrElse F.GetType() Is Shown
                                                        ' A form whose Load failed does not close; it goes.
                                                        If Errors.Count = 0 Then F.Close() Else F.Dispose()
                                                    End Sub}
            Try
                Boxes.Answer(Sub()
                                 Using TheForm As Form = If(Shown Is GetType(TalroNex.PrintPreviewDialog), New TalroNex.PrintPreviewDialog With {.Document = New Drawing.Printing.PrintDocument}, CallByName(App.Forms, Shown.Name, CallType.Get))
                                     If Shown Is GetType(Add_Received) OrElse Shown Is GetType(InvoiceTemplate) Then
                                         Opened = TheForm.Handle <> IntPtr.Zero
                                     Else
                                         TheForm.ShowDialog()
                                     End If
                                 End Using
                             End Sub)
                If Not Opened OrElse Boxes.Texts.Count > 0 Then Errors.Add(Shown.Name & ": opened " & Opened & ", boxes: " & String.Join(" | ", Boxes.Texts))
            Catch ex As Exception
                Errors.Add(Shown.Name & ": " & ex.ToString())
            End Try
        Next
        Assert.True(Errors.Count = 0, String.Join(vbLf, Errors))
    End Sub
End Class
