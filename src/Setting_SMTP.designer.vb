<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Setting_SMTP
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setting_SMTP))
        Me.HelpBut = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TxtSMTPServer = New System.Windows.Forms.TextBox()
        Me.TxtUsername = New System.Windows.Forms.TextBox()
        Me.TxtPasswrod = New System.Windows.Forms.TextBox()
        Me.TxtReminder = New System.Windows.Forms.TextBox()
        Me.TxtReminderSubject = New System.Windows.Forms.TextBox()
        Me.TxtEmailAddress = New System.Windows.Forms.TextBox()
        Me.CheckSSL = New System.Windows.Forms.CheckBox()
        Me.NumericPort = New System.Windows.Forms.NumericUpDown()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumericTime = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericTime, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'TxtSMTPServer
        '
        Me.TxtSMTPServer.AccessibleDescription = Nothing
        Me.TxtSMTPServer.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtSMTPServer, "TxtSMTPServer")
        Me.TxtSMTPServer.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtSMTPServer.BackgroundImage = Nothing
        Me.TxtSMTPServer.Font = Nothing
        Me.TxtSMTPServer.Name = "TxtSMTPServer"
        Me.ToolTip1.SetToolTip(Me.TxtSMTPServer, resources.GetString("TxtSMTPServer.ToolTip"))
        '
        'TxtUsername
        '
        Me.TxtUsername.AccessibleDescription = Nothing
        Me.TxtUsername.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtUsername, "TxtUsername")
        Me.TxtUsername.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtUsername.BackgroundImage = Nothing
        Me.TxtUsername.Font = Nothing
        Me.TxtUsername.Name = "TxtUsername"
        Me.ToolTip1.SetToolTip(Me.TxtUsername, resources.GetString("TxtUsername.ToolTip"))
        '
        'TxtPasswrod
        '
        Me.TxtPasswrod.AccessibleDescription = Nothing
        Me.TxtPasswrod.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtPasswrod, "TxtPasswrod")
        Me.TxtPasswrod.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtPasswrod.BackgroundImage = Nothing
        Me.TxtPasswrod.Font = Nothing
        Me.TxtPasswrod.Name = "TxtPasswrod"
        Me.ToolTip1.SetToolTip(Me.TxtPasswrod, resources.GetString("TxtPasswrod.ToolTip"))
        '
        'TxtReminder
        '
        Me.TxtReminder.AccessibleDescription = Nothing
        Me.TxtReminder.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtReminder, "TxtReminder")
        Me.TxtReminder.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtReminder.BackgroundImage = Nothing
        Me.TxtReminder.Font = Nothing
        Me.TxtReminder.Name = "TxtReminder"
        Me.ToolTip1.SetToolTip(Me.TxtReminder, resources.GetString("TxtReminder.ToolTip"))
        '
        'TxtReminderSubject
        '
        Me.TxtReminderSubject.AccessibleDescription = Nothing
        Me.TxtReminderSubject.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtReminderSubject, "TxtReminderSubject")
        Me.TxtReminderSubject.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtReminderSubject.BackgroundImage = Nothing
        Me.TxtReminderSubject.Font = Nothing
        Me.TxtReminderSubject.Name = "TxtReminderSubject"
        Me.ToolTip1.SetToolTip(Me.TxtReminderSubject, resources.GetString("TxtReminderSubject.ToolTip"))
        '
        'TxtEmailAddress
        '
        Me.TxtEmailAddress.AccessibleDescription = Nothing
        Me.TxtEmailAddress.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtEmailAddress, "TxtEmailAddress")
        Me.TxtEmailAddress.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtEmailAddress.BackgroundImage = Nothing
        Me.TxtEmailAddress.Font = Nothing
        Me.TxtEmailAddress.Name = "TxtEmailAddress"
        Me.ToolTip1.SetToolTip(Me.TxtEmailAddress, resources.GetString("TxtEmailAddress.ToolTip"))
        '
        'CheckSSL
        '
        Me.CheckSSL.AccessibleDescription = Nothing
        Me.CheckSSL.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckSSL, "CheckSSL")
        Me.CheckSSL.BackColor = System.Drawing.Color.Transparent
        Me.CheckSSL.BackgroundImage = Nothing
        Me.CheckSSL.Font = Nothing
        Me.CheckSSL.Name = "CheckSSL"
        Me.ToolTip1.SetToolTip(Me.CheckSSL, resources.GetString("CheckSSL.ToolTip"))
        Me.CheckSSL.UseVisualStyleBackColor = False
        '
        'NumericPort
        '
        Me.NumericPort.AccessibleDescription = Nothing
        Me.NumericPort.AccessibleName = Nothing
        resources.ApplyResources(Me.NumericPort, "NumericPort")
        Me.NumericPort.BackColor = System.Drawing.SystemColors.Window
        Me.NumericPort.Font = Nothing
        Me.NumericPort.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.NumericPort.Name = "NumericPort"
        Me.ToolTip1.SetToolTip(Me.NumericPort, resources.GetString("NumericPort.ToolTip"))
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
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.NumericTime, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label44, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckSSL, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericPort, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label29, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtSMTPServer, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label47, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtPasswrod, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUsername, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtEmailAddress, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtReminderSubject, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtReminder, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label41, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label42, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label43, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label40, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label45, 0, 6)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'NumericTime
        '
        Me.NumericTime.AccessibleDescription = Nothing
        Me.NumericTime.AccessibleName = Nothing
        resources.ApplyResources(Me.NumericTime, "NumericTime")
        Me.NumericTime.BackColor = System.Drawing.SystemColors.Window
        Me.NumericTime.Font = Nothing
        Me.NumericTime.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericTime.Name = "NumericTime"
        Me.ToolTip1.SetToolTip(Me.NumericTime, resources.GetString("NumericTime.ToolTip"))
        Me.NumericTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label44
        '
        Me.Label44.AccessibleDescription = Nothing
        Me.Label44.AccessibleName = Nothing
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Font = Nothing
        Me.Label44.Name = "Label44"
        Me.ToolTip1.SetToolTip(Me.Label44, resources.GetString("Label44.ToolTip"))
        '
        'Label29
        '
        Me.Label29.AccessibleDescription = Nothing
        Me.Label29.AccessibleName = Nothing
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Font = Nothing
        Me.Label29.Name = "Label29"
        Me.ToolTip1.SetToolTip(Me.Label29, resources.GetString("Label29.ToolTip"))
        '
        'Label47
        '
        Me.Label47.AccessibleDescription = Nothing
        Me.Label47.AccessibleName = Nothing
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Font = Nothing
        Me.Label47.Name = "Label47"
        Me.ToolTip1.SetToolTip(Me.Label47, resources.GetString("Label47.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label41
        '
        Me.Label41.AccessibleDescription = Nothing
        Me.Label41.AccessibleName = Nothing
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Font = Nothing
        Me.Label41.Name = "Label41"
        Me.ToolTip1.SetToolTip(Me.Label41, resources.GetString("Label41.ToolTip"))
        '
        'Label42
        '
        Me.Label42.AccessibleDescription = Nothing
        Me.Label42.AccessibleName = Nothing
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Font = Nothing
        Me.Label42.Name = "Label42"
        Me.ToolTip1.SetToolTip(Me.Label42, resources.GetString("Label42.ToolTip"))
        '
        'Label43
        '
        Me.Label43.AccessibleDescription = Nothing
        Me.Label43.AccessibleName = Nothing
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Font = Nothing
        Me.Label43.Name = "Label43"
        Me.ToolTip1.SetToolTip(Me.Label43, resources.GetString("Label43.ToolTip"))
        '
        'Label40
        '
        Me.Label40.AccessibleDescription = Nothing
        Me.Label40.AccessibleName = Nothing
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Font = Nothing
        Me.Label40.Name = "Label40"
        Me.ToolTip1.SetToolTip(Me.Label40, resources.GetString("Label40.ToolTip"))
        '
        'Label45
        '
        Me.Label45.AccessibleDescription = Nothing
        Me.Label45.AccessibleName = Nothing
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Font = Nothing
        Me.Label45.Name = "Label45"
        Me.ToolTip1.SetToolTip(Me.Label45, resources.GetString("Label45.ToolTip"))
        '
        'Setting_SMTP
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
        Me.Name = "Setting_SMTP"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        CType(Me.NumericPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NumericTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TxtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents NumericPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents NumericTime As NumericUpDown
    Friend WithEvents Label42 As Label
    Friend WithEvents TxtUsername As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents TxtPasswrod As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents TxtReminder As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents TxtReminderSubject As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents TxtEmailAddress As TextBox
End Class
