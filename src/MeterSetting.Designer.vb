<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterSetting
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterSetting))
        Me.lblWaterTitle = New System.Windows.Forms.Label
        Me.TxtWaterMetter = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.HelpBut = New System.Windows.Forms.Button
        Me.CancelBut = New System.Windows.Forms.Button
        Me.lblElectTitle = New System.Windows.Forms.Label
        Me.lblGasTitle = New System.Windows.Forms.Label
        Me.lblNowMetter = New System.Windows.Forms.Label
        Me.SaveBut = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtOtherMetterUnit = New System.Windows.Forms.TextBox
        Me.TxtGasMetterUnit = New System.Windows.Forms.TextBox
        Me.TxtElectMetterUnit = New System.Windows.Forms.TextBox
        Me.TxtWaterMetterUnit = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.TxtOtherMetter = New System.Windows.Forms.TextBox
        Me.TxtGasMetter = New System.Windows.Forms.TextBox
        Me.lblFeeUnit = New System.Windows.Forms.Label
        Me.TxtElectMetter = New System.Windows.Forms.TextBox
        Me.lblOtherTitle = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblWaterTitle
        '
        Me.lblWaterTitle.AccessibleDescription = Nothing
        Me.lblWaterTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblWaterTitle, "lblWaterTitle")
        Me.lblWaterTitle.Font = Nothing
        Me.lblWaterTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWaterTitle.Name = "lblWaterTitle"
        Me.ToolTip1.SetToolTip(Me.lblWaterTitle, resources.GetString("lblWaterTitle.ToolTip"))
        '
        'TxtWaterMetter
        '
        Me.TxtWaterMetter.AccessibleDescription = Nothing
        Me.TxtWaterMetter.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtWaterMetter, "TxtWaterMetter")
        Me.TxtWaterMetter.BackColor = System.Drawing.SystemColors.Window
        Me.TxtWaterMetter.BackgroundImage = Nothing
        Me.TxtWaterMetter.Font = Nothing
        Me.TxtWaterMetter.Name = "TxtWaterMetter"
        Me.ToolTip1.SetToolTip(Me.TxtWaterMetter, resources.GetString("TxtWaterMetter.ToolTip"))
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
        Me.HelpBut.BackColor = System.Drawing.SystemColors.Control
        Me.HelpBut.BackgroundImage = Nothing
        Me.HelpBut.Font = Nothing
        Me.HelpBut.Name = "HelpBut"
        Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
        Me.HelpBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.AccessibleDescription = Nothing
        Me.CancelBut.AccessibleName = Nothing
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBut.BackgroundImage = Nothing
        Me.CancelBut.Font = Nothing
        Me.CancelBut.Name = "CancelBut"
        Me.ToolTip1.SetToolTip(Me.CancelBut, resources.GetString("CancelBut.ToolTip"))
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'lblElectTitle
        '
        Me.lblElectTitle.AccessibleDescription = Nothing
        Me.lblElectTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblElectTitle, "lblElectTitle")
        Me.lblElectTitle.Font = Nothing
        Me.lblElectTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblElectTitle.Name = "lblElectTitle"
        Me.ToolTip1.SetToolTip(Me.lblElectTitle, resources.GetString("lblElectTitle.ToolTip"))
        '
        'lblGasTitle
        '
        Me.lblGasTitle.AccessibleDescription = Nothing
        Me.lblGasTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblGasTitle, "lblGasTitle")
        Me.lblGasTitle.Font = Nothing
        Me.lblGasTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGasTitle.Name = "lblGasTitle"
        Me.ToolTip1.SetToolTip(Me.lblGasTitle, resources.GetString("lblGasTitle.ToolTip"))
        '
        'lblNowMetter
        '
        Me.lblNowMetter.AccessibleDescription = Nothing
        Me.lblNowMetter.AccessibleName = Nothing
        resources.ApplyResources(Me.lblNowMetter, "lblNowMetter")
        Me.lblNowMetter.Font = Nothing
        Me.lblNowMetter.ForeColor = System.Drawing.Color.Blue
        Me.lblNowMetter.Name = "lblNowMetter"
        Me.ToolTip1.SetToolTip(Me.lblNowMetter, resources.GetString("lblNowMetter.ToolTip"))
        '
        'SaveBut
        '
        Me.SaveBut.AccessibleDescription = Nothing
        Me.SaveBut.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBut.BackgroundImage = Nothing
        Me.SaveBut.Font = Nothing
        Me.SaveBut.Name = "SaveBut"
        Me.ToolTip1.SetToolTip(Me.SaveBut, resources.GetString("SaveBut.ToolTip"))
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.TxtOtherMetterUnit, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtGasMetterUnit, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtElectMetterUnit, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtWaterMetterUnit, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtOtherMetter, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtGasMetter, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFeeUnit, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtElectMetter, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtWaterMetter, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOtherTitle, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblElectTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblGasTitle, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWaterTitle, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNowMetter, 1, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'TxtOtherMetterUnit
        '
        Me.TxtOtherMetterUnit.AccessibleDescription = Nothing
        Me.TxtOtherMetterUnit.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtOtherMetterUnit, "TxtOtherMetterUnit")
        Me.TxtOtherMetterUnit.BackgroundImage = Nothing
        Me.TxtOtherMetterUnit.Font = Nothing
        Me.TxtOtherMetterUnit.Name = "TxtOtherMetterUnit"
        Me.ToolTip1.SetToolTip(Me.TxtOtherMetterUnit, resources.GetString("TxtOtherMetterUnit.ToolTip"))
        '
        'TxtGasMetterUnit
        '
        Me.TxtGasMetterUnit.AccessibleDescription = Nothing
        Me.TxtGasMetterUnit.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtGasMetterUnit, "TxtGasMetterUnit")
        Me.TxtGasMetterUnit.BackgroundImage = Nothing
        Me.TxtGasMetterUnit.Font = Nothing
        Me.TxtGasMetterUnit.Name = "TxtGasMetterUnit"
        Me.ToolTip1.SetToolTip(Me.TxtGasMetterUnit, resources.GetString("TxtGasMetterUnit.ToolTip"))
        '
        'TxtElectMetterUnit
        '
        Me.TxtElectMetterUnit.AccessibleDescription = Nothing
        Me.TxtElectMetterUnit.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtElectMetterUnit, "TxtElectMetterUnit")
        Me.TxtElectMetterUnit.BackgroundImage = Nothing
        Me.TxtElectMetterUnit.Font = Nothing
        Me.TxtElectMetterUnit.Name = "TxtElectMetterUnit"
        Me.ToolTip1.SetToolTip(Me.TxtElectMetterUnit, resources.GetString("TxtElectMetterUnit.ToolTip"))
        '
        'TxtWaterMetterUnit
        '
        Me.TxtWaterMetterUnit.AccessibleDescription = Nothing
        Me.TxtWaterMetterUnit.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtWaterMetterUnit, "TxtWaterMetterUnit")
        Me.TxtWaterMetterUnit.BackgroundImage = Nothing
        Me.TxtWaterMetterUnit.Font = Nothing
        Me.TxtWaterMetterUnit.Name = "TxtWaterMetterUnit"
        Me.ToolTip1.SetToolTip(Me.TxtWaterMetterUnit, resources.GetString("TxtWaterMetterUnit.ToolTip"))
        '
        'lblTitle
        '
        Me.lblTitle.AccessibleDescription = Nothing
        Me.lblTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Font = Nothing
        Me.lblTitle.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle.Name = "lblTitle"
        Me.ToolTip1.SetToolTip(Me.lblTitle, resources.GetString("lblTitle.ToolTip"))
        '
        'TxtOtherMetter
        '
        Me.TxtOtherMetter.AccessibleDescription = Nothing
        Me.TxtOtherMetter.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtOtherMetter, "TxtOtherMetter")
        Me.TxtOtherMetter.BackColor = System.Drawing.SystemColors.Window
        Me.TxtOtherMetter.BackgroundImage = Nothing
        Me.TxtOtherMetter.Font = Nothing
        Me.TxtOtherMetter.Name = "TxtOtherMetter"
        Me.ToolTip1.SetToolTip(Me.TxtOtherMetter, resources.GetString("TxtOtherMetter.ToolTip"))
        '
        'TxtGasMetter
        '
        Me.TxtGasMetter.AccessibleDescription = Nothing
        Me.TxtGasMetter.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtGasMetter, "TxtGasMetter")
        Me.TxtGasMetter.BackColor = System.Drawing.SystemColors.Window
        Me.TxtGasMetter.BackgroundImage = Nothing
        Me.TxtGasMetter.Font = Nothing
        Me.TxtGasMetter.Name = "TxtGasMetter"
        Me.ToolTip1.SetToolTip(Me.TxtGasMetter, resources.GetString("TxtGasMetter.ToolTip"))
        '
        'lblFeeUnit
        '
        Me.lblFeeUnit.AccessibleDescription = Nothing
        Me.lblFeeUnit.AccessibleName = Nothing
        resources.ApplyResources(Me.lblFeeUnit, "lblFeeUnit")
        Me.lblFeeUnit.Font = Nothing
        Me.lblFeeUnit.ForeColor = System.Drawing.Color.Blue
        Me.lblFeeUnit.Name = "lblFeeUnit"
        Me.ToolTip1.SetToolTip(Me.lblFeeUnit, resources.GetString("lblFeeUnit.ToolTip"))
        '
        'TxtElectMetter
        '
        Me.TxtElectMetter.AccessibleDescription = Nothing
        Me.TxtElectMetter.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtElectMetter, "TxtElectMetter")
        Me.TxtElectMetter.BackColor = System.Drawing.SystemColors.Window
        Me.TxtElectMetter.BackgroundImage = Nothing
        Me.TxtElectMetter.Font = Nothing
        Me.TxtElectMetter.Name = "TxtElectMetter"
        Me.ToolTip1.SetToolTip(Me.TxtElectMetter, resources.GetString("TxtElectMetter.ToolTip"))
        '
        'lblOtherTitle
        '
        Me.lblOtherTitle.AccessibleDescription = Nothing
        Me.lblOtherTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblOtherTitle, "lblOtherTitle")
        Me.lblOtherTitle.Font = Nothing
        Me.lblOtherTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOtherTitle.Name = "lblOtherTitle"
        Me.ToolTip1.SetToolTip(Me.lblOtherTitle, resources.GetString("lblOtherTitle.ToolTip"))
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
        'MeterSetting
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.CancelBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MeterSetting"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblWaterTitle As System.Windows.Forms.Label
    Friend WithEvents TxtWaterMetter As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents lblElectTitle As System.Windows.Forms.Label
    Friend WithEvents lblGasTitle As System.Windows.Forms.Label
    Friend WithEvents lblNowMetter As System.Windows.Forms.Label
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblOtherTitle As System.Windows.Forms.Label
    Friend WithEvents lblFeeUnit As System.Windows.Forms.Label
    Friend WithEvents TxtElectMetter As System.Windows.Forms.TextBox
    Friend WithEvents TxtGasMetter As System.Windows.Forms.TextBox
    Friend WithEvents TxtOtherMetter As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtOtherMetterUnit As System.Windows.Forms.TextBox
    Friend WithEvents TxtGasMetterUnit As System.Windows.Forms.TextBox
    Friend WithEvents TxtElectMetterUnit As System.Windows.Forms.TextBox
    Friend WithEvents TxtWaterMetterUnit As System.Windows.Forms.TextBox
End Class
