<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.LblProductName = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LblVersion = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblReferenceNo = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LblActivateCode = New System.Windows.Forms.Label
        Me.ButOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblProductName
        '
        resources.ApplyResources(Me.LblProductName, "LblProductName")
        Me.LblProductName.BackColor = System.Drawing.Color.Transparent
        Me.LblProductName.ForeColor = System.Drawing.Color.DarkRed
        Me.LblProductName.Name = "LblProductName"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'LblVersion
        '
        resources.ApplyResources(Me.LblVersion, "LblVersion")
        Me.LblVersion.BackColor = System.Drawing.Color.Transparent
        Me.LblVersion.Name = "LblVersion"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'LblReferenceNo
        '
        resources.ApplyResources(Me.LblReferenceNo, "LblReferenceNo")
        Me.LblReferenceNo.BackColor = System.Drawing.Color.Transparent
        Me.LblReferenceNo.Name = "LblReferenceNo"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'LblActivateCode
        '
        resources.ApplyResources(Me.LblActivateCode, "LblActivateCode")
        Me.LblActivateCode.BackColor = System.Drawing.Color.Transparent
        Me.LblActivateCode.Name = "LblActivateCode"
        '
        'ButOK
        '
        resources.ApplyResources(Me.ButOK, "ButOK")
        Me.ButOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOK.Name = "ButOK"
        Me.ButOK.UseVisualStyleBackColor = True
        '
        'About
        '
        Me.AcceptButton = Me.ButOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.ButOK
        Me.Controls.Add(Me.LblProductName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblReferenceNo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LblActivateCode)
        Me.Controls.Add(Me.ButOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblProductName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblVersion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblReferenceNo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblActivateCode As System.Windows.Forms.Label
    Friend WithEvents ButOK As System.Windows.Forms.Button
End Class
