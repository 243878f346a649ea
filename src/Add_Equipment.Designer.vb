<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_Equipment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Add_Equipment))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LblHouseName = New System.Windows.Forms.Label
        Me.ComboGroup = New System.Windows.Forms.ComboBox
        Me.LblMemoTitle = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LblEquAreaTital = New System.Windows.Forms.Label
        Me.LblEquNameTitle = New System.Windows.Forms.Label
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.TxtBuyPrice = New System.Windows.Forms.TextBox
        Me.LblEquAmountTitle = New System.Windows.Forms.Label
        Me.Txtmemo = New System.Windows.Forms.TextBox
        Me.LblEquDateTitle = New System.Windows.Forms.Label
        Me.MTxtBuyDate = New System.Windows.Forms.MaskedTextBox
        Me.SaveBut = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.HelpBut = New System.Windows.Forms.Button
        Me.CancelBut = New System.Windows.Forms.Button
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.LblHouseName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboGroup, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblMemoTitle, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEquAreaTital, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEquNameTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtName, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtBuyPrice, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEquAmountTitle, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Txtmemo, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEquDateTitle, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.MTxtBuyDate, 1, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'LblHouseName
        '
        resources.ApplyResources(Me.LblHouseName, "LblHouseName")
        Me.LblHouseName.Name = "LblHouseName"
        '
        'ComboGroup
        '
        resources.ApplyResources(Me.ComboGroup, "ComboGroup")
        Me.ComboGroup.BackColor = System.Drawing.SystemColors.Window
        Me.ComboGroup.DropDownHeight = 150
        Me.ComboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGroup.FormattingEnabled = True
        Me.ComboGroup.Name = "ComboGroup"
        '
        'LblMemoTitle
        '
        resources.ApplyResources(Me.LblMemoTitle, "LblMemoTitle")
        Me.LblMemoTitle.Name = "LblMemoTitle"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'LblEquAreaTital
        '
        resources.ApplyResources(Me.LblEquAreaTital, "LblEquAreaTital")
        Me.LblEquAreaTital.Name = "LblEquAreaTital"
        '
        'LblEquNameTitle
        '
        resources.ApplyResources(Me.LblEquNameTitle, "LblEquNameTitle")
        Me.LblEquNameTitle.Name = "LblEquNameTitle"
        '
        'TxtName
        '
        resources.ApplyResources(Me.TxtName, "TxtName")
        Me.TxtName.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtName.Name = "TxtName"
        '
        'TxtBuyPrice
        '
        resources.ApplyResources(Me.TxtBuyPrice, "TxtBuyPrice")
        Me.TxtBuyPrice.Name = "TxtBuyPrice"
        '
        'LblEquAmountTitle
        '
        resources.ApplyResources(Me.LblEquAmountTitle, "LblEquAmountTitle")
        Me.LblEquAmountTitle.Name = "LblEquAmountTitle"
        '
        'Txtmemo
        '
        resources.ApplyResources(Me.Txtmemo, "Txtmemo")
        Me.Txtmemo.Name = "Txtmemo"
        '
        'LblEquDateTitle
        '
        resources.ApplyResources(Me.LblEquDateTitle, "LblEquDateTitle")
        Me.LblEquDateTitle.Name = "LblEquDateTitle"
        '
        'MTxtBuyDate
        '
        resources.ApplyResources(Me.MTxtBuyDate, "MTxtBuyDate")
        Me.MTxtBuyDate.Name = "MTxtBuyDate"
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.UseVisualStyleBackColor = True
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
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.BackColor = System.Drawing.Color.Cornsilk
        resources.ApplyResources(Me.MonthCalendar1, "MonthCalendar1")
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowToday = False
        Me.MonthCalendar1.ShowTodayCircle = False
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
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Add_Equipment
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.CancelBut
        Me.ControlBox = False
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.SaveBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Add_Equipment"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblEquAreaTital As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblEquNameTitle As System.Windows.Forms.Label
    Friend WithEvents LblEquDateTitle As System.Windows.Forms.Label
    Friend WithEvents LblEquAmountTitle As System.Windows.Forms.Label
    Friend WithEvents LblMemoTitle As System.Windows.Forms.Label
    Friend WithEvents Txtmemo As System.Windows.Forms.TextBox
    Friend WithEvents TxtBuyPrice As System.Windows.Forms.TextBox
    Friend WithEvents ComboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents MTxtBuyDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LblHouseName As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

End Class
