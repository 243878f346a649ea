<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_ReceivedTemplate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Add_ReceivedTemplate))
        Me.LblItem = New System.Windows.Forms.Label
        Me.TxtGross = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LblGross = New System.Windows.Forms.Label
        Me.LblHouseName = New System.Windows.Forms.Label
        Me.LblFromName = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.RadioIncome = New System.Windows.Forms.RadioButton
        Me.RadioExpend = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.CombPurpose = New System.Windows.Forms.ComboBox
        Me.ButAddPP = New System.Windows.Forms.Button
        Me.Txtmemo = New System.Windows.Forms.TextBox
        Me.LblDescription = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.CancelBut = New System.Windows.Forms.Button
        Me.SaveBut = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpBut = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblItem
        '
        resources.ApplyResources(Me.LblItem, "LblItem")
        Me.LblItem.Name = "LblItem"
        '
        'TxtGross
        '
        resources.ApplyResources(Me.TxtGross, "TxtGross")
        Me.TxtGross.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtGross.Name = "TxtGross"
        Me.TxtGross.Tag = "0"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.LblGross, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblHouseName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblFromName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblItem, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtGross, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDescription, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Txtmemo, 1, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'LblGross
        '
        resources.ApplyResources(Me.LblGross, "LblGross")
        Me.LblGross.Name = "LblGross"
        '
        'LblHouseName
        '
        resources.ApplyResources(Me.LblHouseName, "LblHouseName")
        Me.LblHouseName.ForeColor = System.Drawing.Color.Blue
        Me.LblHouseName.Name = "LblHouseName"
        '
        'LblFromName
        '
        resources.ApplyResources(Me.LblFromName, "LblFromName")
        Me.LblFromName.ForeColor = System.Drawing.Color.Blue
        Me.LblFromName.Name = "LblFromName"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.RadioIncome, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioExpend, 1, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'RadioIncome
        '
        resources.ApplyResources(Me.RadioIncome, "RadioIncome")
        Me.RadioIncome.Checked = True
        Me.RadioIncome.Name = "RadioIncome"
        Me.RadioIncome.TabStop = True
        Me.RadioIncome.Tag = "0"
        Me.RadioIncome.UseVisualStyleBackColor = True
        '
        'RadioExpend
        '
        resources.ApplyResources(Me.RadioExpend, "RadioExpend")
        Me.RadioExpend.Name = "RadioExpend"
        Me.RadioExpend.TabStop = True
        Me.RadioExpend.Tag = "0"
        Me.RadioExpend.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.Controls.Add(Me.CombPurpose, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ButAddPP, 1, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        'CombPurpose
        '
        resources.ApplyResources(Me.CombPurpose, "CombPurpose")
        Me.CombPurpose.BackColor = System.Drawing.SystemColors.Window
        Me.CombPurpose.DisplayMember = "PP_name"
        Me.CombPurpose.DropDownHeight = 150
        Me.CombPurpose.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombPurpose.FormattingEnabled = True
        Me.CombPurpose.Name = "CombPurpose"
        Me.CombPurpose.ValueMember = "PP_name"
        '
        'ButAddPP
        '
        resources.ApplyResources(Me.ButAddPP, "ButAddPP")
        Me.ButAddPP.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddPP.Name = "ButAddPP"
        Me.ToolTip1.SetToolTip(Me.ButAddPP, resources.GetString("ButAddPP.ToolTip"))
        Me.ButAddPP.UseVisualStyleBackColor = True
        '
        'Txtmemo
        '
        resources.ApplyResources(Me.Txtmemo, "Txtmemo")
        Me.Txtmemo.Name = "Txtmemo"
        Me.Txtmemo.Tag = "0"
        '
        'LblDescription
        '
        resources.ApplyResources(Me.LblDescription, "LblDescription")
        Me.LblDescription.Name = "LblDescription"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Name = "Panel1"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.Tag = "true"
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
        'HelpBut
        '
        resources.ApplyResources(Me.HelpBut, "HelpBut")
        Me.HelpBut.BackColor = System.Drawing.SystemColors.Control
        Me.HelpBut.Name = "HelpBut"
        Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
        Me.HelpBut.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Tag = "0"
        '
        'Add_ReceivedTemplate
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.TextBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Add_ReceivedTemplate"
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblItem As System.Windows.Forms.Label
    Friend WithEvents TxtGross As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblHouseName As System.Windows.Forms.Label
    Friend WithEvents LblFromName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioIncome As System.Windows.Forms.RadioButton
    Friend WithEvents RadioExpend As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CombPurpose As System.Windows.Forms.ComboBox
    Friend WithEvents ButAddPP As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Txtmemo As System.Windows.Forms.TextBox
    Friend WithEvents LblDescription As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents LblGross As System.Windows.Forms.Label
End Class
