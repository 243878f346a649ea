<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeforeAddTenant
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeforeAddTenant))
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.LblTenantNameTitle = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HelpBut = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TxtId = New System.Windows.Forms.TextBox()
        Me.LblTenantNoTitle = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtName
        '
        Me.TxtName.AccessibleDescription = Nothing
        Me.TxtName.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtName, "TxtName")
        Me.TxtName.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtName.BackgroundImage = Nothing
        Me.TxtName.Font = Nothing
        Me.TxtName.Name = "TxtName"
        Me.ToolTip1.SetToolTip(Me.TxtName, resources.GetString("TxtName.ToolTip"))
        '
        'LblTenantNameTitle
        '
        Me.LblTenantNameTitle.AccessibleDescription = Nothing
        Me.LblTenantNameTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblTenantNameTitle, "LblTenantNameTitle")
        Me.LblTenantNameTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblTenantNameTitle.Font = Nothing
        Me.LblTenantNameTitle.Name = "LblTenantNameTitle"
        Me.ToolTip1.SetToolTip(Me.LblTenantNameTitle, resources.GetString("LblTenantNameTitle.ToolTip"))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = Nothing
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'HelpBut
        '
        Me.HelpBut.AccessibleDescription = Nothing
        Me.HelpBut.AccessibleName = Nothing
        resources.ApplyResources(Me.HelpBut, "HelpBut")
        Me.HelpBut.BackgroundImage = Nothing
        Me.HelpBut.Font = Nothing
        Me.HelpBut.Name = "HelpBut"
        Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
        Me.HelpBut.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        Me.SaveBut.AccessibleDescription = Nothing
        Me.SaveBut.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackgroundImage = Nothing
        Me.SaveBut.Font = Nothing
        Me.SaveBut.Name = "SaveBut"
        Me.ToolTip1.SetToolTip(Me.SaveBut, resources.GetString("SaveBut.ToolTip"))
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.AccessibleDescription = Nothing
        Me.CancelBut.AccessibleName = Nothing
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackgroundImage = Nothing
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Font = Nothing
        Me.CancelBut.Name = "CancelBut"
        Me.ToolTip1.SetToolTip(Me.CancelBut, resources.GetString("CancelBut.ToolTip"))
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'TxtId
        '
        Me.TxtId.AccessibleDescription = Nothing
        Me.TxtId.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtId, "TxtId")
        Me.TxtId.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtId.BackgroundImage = Nothing
        Me.TxtId.Font = Nothing
        Me.TxtId.Name = "TxtId"
        Me.ToolTip1.SetToolTip(Me.TxtId, resources.GetString("TxtId.ToolTip"))
        '
        'LblTenantNoTitle
        '
        Me.LblTenantNoTitle.AccessibleDescription = Nothing
        Me.LblTenantNoTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblTenantNoTitle, "LblTenantNoTitle")
        Me.LblTenantNoTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblTenantNoTitle.Font = Nothing
        Me.LblTenantNoTitle.Name = "LblTenantNoTitle"
        Me.ToolTip1.SetToolTip(Me.LblTenantNoTitle, resources.GetString("LblTenantNoTitle.ToolTip"))
        '
        'BeforeAddTenant
        '
        Me.AcceptButton = Me.SaveBut
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.CancelBut
        Me.ControlBox = False
        Me.Controls.Add(Me.TxtId)
        Me.Controls.Add(Me.LblTenantNoTitle)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.LblTenantNameTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BeforeAddTenant"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents LblTenantNameTitle As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtId As System.Windows.Forms.TextBox
    Friend WithEvents LblTenantNoTitle As System.Windows.Forms.Label
End Class
