<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeforeAddProperty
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeforeAddProperty))
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HelpBut = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UnitNumber = New System.Windows.Forms.NumericUpDown()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.lblPropertynameTitle = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButAddH = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TxtId = New System.Windows.Forms.TextBox()
        Me.lblPropertyNotitle = New System.Windows.Forms.Label()
        Me.TxtLandlord = New System.Windows.Forms.TextBox()
        Me.lblLandlordName = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboManager = New System.Windows.Forms.ComboBox()
        Me.LblManager = New System.Windows.Forms.Label()
        CType(Me.UnitNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'HelpBut
        '
        resources.ApplyResources(Me.HelpBut, "HelpBut")
        Me.HelpBut.Name = "HelpBut"
        Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
        Me.HelpBut.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'UnitNumber
        '
        resources.ApplyResources(Me.UnitNumber, "UnitNumber")
        Me.UnitNumber.BackColor = System.Drawing.SystemColors.Window
        Me.UnitNumber.Name = "UnitNumber"
        '
        'TxtName
        '
        resources.ApplyResources(Me.TxtName, "TxtName")
        Me.TxtName.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtName.Name = "TxtName"
        '
        'lblPropertynameTitle
        '
        resources.ApplyResources(Me.lblPropertynameTitle, "lblPropertynameTitle")
        Me.lblPropertynameTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblPropertynameTitle.Name = "lblPropertynameTitle"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButAddH
        '
        resources.ApplyResources(Me.ButAddH, "ButAddH")
        Me.ButAddH.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddH.Name = "ButAddH"
        Me.ToolTip1.SetToolTip(Me.ButAddH, resources.GetString("ButAddH.ToolTip"))
        Me.ButAddH.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Name = "Panel1"
        '
        'TxtId
        '
        resources.ApplyResources(Me.TxtId, "TxtId")
        Me.TxtId.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtId.Name = "TxtId"
        '
        'lblPropertyNotitle
        '
        resources.ApplyResources(Me.lblPropertyNotitle, "lblPropertyNotitle")
        Me.lblPropertyNotitle.BackColor = System.Drawing.Color.Transparent
        Me.lblPropertyNotitle.Name = "lblPropertyNotitle"
        '
        'TxtLandlord
        '
        resources.ApplyResources(Me.TxtLandlord, "TxtLandlord")
        Me.TxtLandlord.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtLandlord.Name = "TxtLandlord"
        '
        'lblLandlordName
        '
        resources.ApplyResources(Me.lblLandlordName, "lblLandlordName")
        Me.lblLandlordName.BackColor = System.Drawing.Color.Transparent
        Me.lblLandlordName.Name = "lblLandlordName"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.Controls.Add(Me.ButAddH, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboManager, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LblManager, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPropertyNotitle, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtLandlord, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtId, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblLandlordName, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblPropertynameTitle, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtName, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.UnitNumber, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'ComboManager
        '
        resources.ApplyResources(Me.ComboManager, "ComboManager")
        Me.ComboManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboManager.FormattingEnabled = True
        Me.ComboManager.Name = "ComboManager"
        '
        'LblManager
        '
        resources.ApplyResources(Me.LblManager, "LblManager")
        Me.LblManager.Name = "LblManager"
        '
        'BeforeAddProperty
        '
        Me.AcceptButton = Me.SaveBut
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.CancelBut
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.SaveBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BeforeAddProperty"
        Me.ShowInTaskbar = False
        CType(Me.UnitNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UnitNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents lblPropertynameTitle As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtId As System.Windows.Forms.TextBox
    Friend WithEvents lblPropertyNotitle As System.Windows.Forms.Label
    Friend WithEvents TxtLandlord As System.Windows.Forms.TextBox
    Friend WithEvents lblLandlordName As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblManager As System.Windows.Forms.Label
    Friend WithEvents ComboManager As System.Windows.Forms.ComboBox
    Friend WithEvents ButAddH As System.Windows.Forms.Button
End Class
