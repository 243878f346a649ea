<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessagePrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessagePrint))
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButPrint = New System.Windows.Forms.Button
        Me.ButDoublePrint = New System.Windows.Forms.Button
        Me.ButEMail = New System.Windows.Forms.Button
        Me.CancelBut = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ButPrint
        '
        resources.ApplyResources(Me.ButPrint, "ButPrint")
        Me.ButPrint.Name = "ButPrint"
        Me.ButPrint.Tag = "Print"
        Me.ButPrint.UseVisualStyleBackColor = True
        '
        'ButDoublePrint
        '
        resources.ApplyResources(Me.ButDoublePrint, "ButDoublePrint")
        Me.ButDoublePrint.Name = "ButDoublePrint"
        Me.ButDoublePrint.Tag = "DoublePrint"
        Me.ButDoublePrint.UseVisualStyleBackColor = True
        '
        'ButEMail
        '
        resources.ApplyResources(Me.ButEMail, "ButEMail")
        Me.ButEMail.Name = "ButEMail"
        Me.ButEMail.Tag = "Email"
        Me.ButEMail.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Tag = ""
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'MessagePrint
        '
        Me.AcceptButton = Me.ButPrint
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.CancelBut
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButPrint)
        Me.Controls.Add(Me.ButDoublePrint)
        Me.Controls.Add(Me.ButEMail)
        Me.Controls.Add(Me.CancelBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessagePrint"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButPrint As System.Windows.Forms.Button
    Friend WithEvents ButDoublePrint As System.Windows.Forms.Button
    Friend WithEvents ButEMail As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
End Class
