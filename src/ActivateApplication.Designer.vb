<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivateApplication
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActivateApplication))
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtActivationCode = New System.Windows.Forms.TextBox
        Me.ButActive = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtReference = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PicProcessing = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LblMessage = New System.Windows.Forms.Label
        CType(Me.PicProcessing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = Nothing
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Name = "Label1"
        '
        'TxtActivationCode
        '
        Me.TxtActivationCode.AccessibleDescription = Nothing
        Me.TxtActivationCode.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtActivationCode, "TxtActivationCode")
        Me.TxtActivationCode.BackgroundImage = Nothing
        Me.TxtActivationCode.Font = Nothing
        Me.TxtActivationCode.Name = "TxtActivationCode"
        '
        'ButActive
        '
        Me.ButActive.AccessibleDescription = Nothing
        Me.ButActive.AccessibleName = Nothing
        resources.ApplyResources(Me.ButActive, "ButActive")
        Me.ButActive.BackgroundImage = Nothing
        Me.ButActive.Font = Nothing
        Me.ButActive.Name = "ButActive"
        Me.ButActive.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = Nothing
        Me.Button2.AccessibleName = Nothing
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackgroundImage = Nothing
        Me.Button2.Font = Nothing
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'TxtReference
        '
        Me.TxtReference.AccessibleDescription = Nothing
        Me.TxtReference.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtReference, "TxtReference")
        Me.TxtReference.BackgroundImage = Nothing
        Me.TxtReference.Font = Nothing
        Me.TxtReference.Name = "TxtReference"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.DarkRed
        Me.Label4.Name = "Label4"
        Me.Label4.Tag = ""
        '
        'PicProcessing
        '
        Me.PicProcessing.AccessibleDescription = Nothing
        Me.PicProcessing.AccessibleName = Nothing
        resources.ApplyResources(Me.PicProcessing, "PicProcessing")
        Me.PicProcessing.BackColor = System.Drawing.Color.Transparent
        Me.PicProcessing.BackgroundImage = Nothing
        Me.PicProcessing.Font = Nothing
        Me.PicProcessing.ImageLocation = Nothing
        Me.PicProcessing.Name = "PicProcessing"
        Me.PicProcessing.TabStop = False
        '
        'Timer1
        '
        '
        'LblMessage
        '
        Me.LblMessage.AccessibleDescription = Nothing
        Me.LblMessage.AccessibleName = Nothing
        resources.ApplyResources(Me.LblMessage, "LblMessage")
        Me.LblMessage.BackColor = System.Drawing.Color.Transparent
        Me.LblMessage.Font = Nothing
        Me.LblMessage.ForeColor = System.Drawing.Color.Blue
        Me.LblMessage.Name = "LblMessage"
        '
        'ActivateApplication
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.LblMessage)
        Me.Controls.Add(Me.PicProcessing)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtReference)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ButActive)
        Me.Controls.Add(Me.TxtActivationCode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActivateApplication"
        Me.ShowInTaskbar = False
        CType(Me.PicProcessing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtActivationCode As System.Windows.Forms.TextBox
    Friend WithEvents ButActive As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtReference As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PicProcessing As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LblMessage As System.Windows.Forms.Label
End Class
