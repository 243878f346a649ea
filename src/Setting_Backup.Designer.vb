<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Setting_Backup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setting_Backup))
        Me.HelpBut = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblKeepBackupQuantity = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RadioBakcupRegular = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioBackOnLogout = New System.Windows.Forms.RadioButton()
        Me.PanelkeepBackupQuantity = New System.Windows.Forms.TableLayoutPanel()
        Me.NumUDBackKeep = New System.Windows.Forms.NumericUpDown()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumUDBackupDay = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelkeepBackupQuantity.SuspendLayout()
        CType(Me.NumUDBackKeep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.NumUDBackupDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'CancelBut
        '
        Me.CancelBut.AccessibleDescription = Nothing
        Me.CancelBut.AccessibleName = Nothing
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackgroundImage = Nothing
        Me.CancelBut.Font = Nothing
        Me.CancelBut.Name = "CancelBut"
        Me.ToolTip1.SetToolTip(Me.CancelBut, resources.GetString("CancelBut.ToolTip"))
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.LblKeepBackupQuantity)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.RadioBakcupRegular)
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Controls.Add(Me.RadioBackOnLogout)
        Me.Panel2.Controls.Add(Me.PanelkeepBackupQuantity)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel7)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'LblKeepBackupQuantity
        '
        Me.LblKeepBackupQuantity.AccessibleDescription = Nothing
        Me.LblKeepBackupQuantity.AccessibleName = Nothing
        resources.ApplyResources(Me.LblKeepBackupQuantity, "LblKeepBackupQuantity")
        Me.LblKeepBackupQuantity.Font = Nothing
        Me.LblKeepBackupQuantity.Name = "LblKeepBackupQuantity"
        Me.ToolTip1.SetToolTip(Me.LblKeepBackupQuantity, resources.GetString("LblKeepBackupQuantity.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'RadioBakcupRegular
        '
        Me.RadioBakcupRegular.AccessibleDescription = Nothing
        Me.RadioBakcupRegular.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBakcupRegular, "RadioBakcupRegular")
        Me.RadioBakcupRegular.BackgroundImage = Nothing
        Me.RadioBakcupRegular.Font = Nothing
        Me.RadioBakcupRegular.Name = "RadioBakcupRegular"
        Me.ToolTip1.SetToolTip(Me.RadioBakcupRegular, resources.GetString("RadioBakcupRegular.ToolTip"))
        Me.RadioBakcupRegular.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AccessibleDescription = Nothing
        Me.RadioButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.BackgroundImage = Nothing
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = Nothing
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButton1, resources.GetString("RadioButton1.ToolTip"))
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioBackOnLogout
        '
        Me.RadioBackOnLogout.AccessibleDescription = Nothing
        Me.RadioBackOnLogout.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBackOnLogout, "RadioBackOnLogout")
        Me.RadioBackOnLogout.BackgroundImage = Nothing
        Me.RadioBackOnLogout.Font = Nothing
        Me.RadioBackOnLogout.Name = "RadioBackOnLogout"
        Me.ToolTip1.SetToolTip(Me.RadioBackOnLogout, resources.GetString("RadioBackOnLogout.ToolTip"))
        Me.RadioBackOnLogout.UseVisualStyleBackColor = True
        '
        'PanelkeepBackupQuantity
        '
        Me.PanelkeepBackupQuantity.AccessibleDescription = Nothing
        Me.PanelkeepBackupQuantity.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelkeepBackupQuantity, "PanelkeepBackupQuantity")
        Me.PanelkeepBackupQuantity.BackgroundImage = Nothing
        Me.PanelkeepBackupQuantity.Controls.Add(Me.NumUDBackKeep, 1, 0)
        Me.PanelkeepBackupQuantity.Controls.Add(Me.Label36, 2, 0)
        Me.PanelkeepBackupQuantity.Controls.Add(Me.Label39, 0, 0)
        Me.PanelkeepBackupQuantity.Font = Nothing
        Me.PanelkeepBackupQuantity.Name = "PanelkeepBackupQuantity"
        Me.ToolTip1.SetToolTip(Me.PanelkeepBackupQuantity, resources.GetString("PanelkeepBackupQuantity.ToolTip"))
        '
        'NumUDBackKeep
        '
        Me.NumUDBackKeep.AccessibleDescription = Nothing
        Me.NumUDBackKeep.AccessibleName = Nothing
        resources.ApplyResources(Me.NumUDBackKeep, "NumUDBackKeep")
        Me.NumUDBackKeep.Font = Nothing
        Me.NumUDBackKeep.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumUDBackKeep.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUDBackKeep.Name = "NumUDBackKeep"
        Me.ToolTip1.SetToolTip(Me.NumUDBackKeep, resources.GetString("NumUDBackKeep.ToolTip"))
        Me.NumUDBackKeep.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label36
        '
        Me.Label36.AccessibleDescription = Nothing
        Me.Label36.AccessibleName = Nothing
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Font = Nothing
        Me.Label36.Name = "Label36"
        Me.ToolTip1.SetToolTip(Me.Label36, resources.GetString("Label36.ToolTip"))
        '
        'Label39
        '
        Me.Label39.AccessibleDescription = Nothing
        Me.Label39.AccessibleName = Nothing
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Font = Nothing
        Me.Label39.Name = "Label39"
        Me.ToolTip1.SetToolTip(Me.Label39, resources.GetString("Label39.ToolTip"))
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AccessibleDescription = Nothing
        Me.TableLayoutPanel7.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel7, "TableLayoutPanel7")
        Me.TableLayoutPanel7.BackgroundImage = Nothing
        Me.TableLayoutPanel7.Controls.Add(Me.NumUDBackupDay, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label35, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label34, 2, 0)
        Me.TableLayoutPanel7.Font = Nothing
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel7, resources.GetString("TableLayoutPanel7.ToolTip"))
        '
        'NumUDBackupDay
        '
        Me.NumUDBackupDay.AccessibleDescription = Nothing
        Me.NumUDBackupDay.AccessibleName = Nothing
        resources.ApplyResources(Me.NumUDBackupDay, "NumUDBackupDay")
        Me.NumUDBackupDay.Font = Nothing
        Me.NumUDBackupDay.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumUDBackupDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUDBackupDay.Name = "NumUDBackupDay"
        Me.ToolTip1.SetToolTip(Me.NumUDBackupDay, resources.GetString("NumUDBackupDay.ToolTip"))
        Me.NumUDBackupDay.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label35
        '
        Me.Label35.AccessibleDescription = Nothing
        Me.Label35.AccessibleName = Nothing
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Font = Nothing
        Me.Label35.Name = "Label35"
        Me.ToolTip1.SetToolTip(Me.Label35, resources.GetString("Label35.ToolTip"))
        '
        'Label34
        '
        Me.Label34.AccessibleDescription = Nothing
        Me.Label34.AccessibleName = Nothing
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Font = Nothing
        Me.Label34.Name = "Label34"
        Me.ToolTip1.SetToolTip(Me.Label34, resources.GetString("Label34.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'FolderBrowserDialog1
        '
        resources.ApplyResources(Me.FolderBrowserDialog1, "FolderBrowserDialog1")
        '
        'Setting_Backup
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Setting_Backup"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelkeepBackupQuantity.ResumeLayout(False)
        Me.PanelkeepBackupQuantity.PerformLayout()
        CType(Me.NumUDBackKeep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        CType(Me.NumUDBackupDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NumUDBackupDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents LblKeepBackupQuantity As System.Windows.Forms.Label
    Friend WithEvents PanelkeepBackupQuantity As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NumUDBackKeep As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioBakcupRegular As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBackOnLogout As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
