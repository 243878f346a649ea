<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_Received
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Add_Received))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.HelpBut = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButAddPP = New System.Windows.Forms.Button()
        Me.TxtDiscount1 = New System.Windows.Forms.TextBox()
        Me.TxtDiscount2 = New System.Windows.Forms.TextBox()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.TxtMetter = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblHouseName = New System.Windows.Forms.Label()
        Me.LblFromName = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioIncome = New System.Windows.Forms.RadioButton()
        Me.RadioExpend = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.CombPurpose = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MTxtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.MTxtDateto = New System.Windows.Forms.MaskedTextBox()
        Me.LblPirorTitle = New System.Windows.Forms.Label()
        Me.LblMetterTitle = New System.Windows.Forms.Label()
        Me.TxtAmount = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.Txtmemo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'HelpBut
        '
        resources.ApplyResources(Me.HelpBut, "HelpBut")
        Me.HelpBut.BackColor = System.Drawing.SystemColors.Control
        Me.HelpBut.Name = "HelpBut"
        Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
        Me.HelpBut.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButAddPP
        '
        resources.ApplyResources(Me.ButAddPP, "ButAddPP")
        Me.ButAddPP.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddPP.Name = "ButAddPP"
        Me.ToolTip1.SetToolTip(Me.ButAddPP, resources.GetString("ButAddPP.ToolTip"))
        Me.ButAddPP.UseVisualStyleBackColor = True
        '
        'TxtDiscount1
        '
        resources.ApplyResources(Me.TxtDiscount1, "TxtDiscount1")
        Me.TxtDiscount1.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDiscount1.Name = "TxtDiscount1"
        Me.TxtDiscount1.Tag = "0%"
        Me.ToolTip1.SetToolTip(Me.TxtDiscount1, resources.GetString("TxtDiscount1.ToolTip"))
        '
        'TxtDiscount2
        '
        resources.ApplyResources(Me.TxtDiscount2, "TxtDiscount2")
        Me.TxtDiscount2.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDiscount2.Name = "TxtDiscount2"
        Me.TxtDiscount2.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.TxtDiscount2, resources.GetString("TxtDiscount2.ToolTip"))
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
        'TxtMetter
        '
        resources.ApplyResources(Me.TxtMetter, "TxtMetter")
        Me.TxtMetter.Name = "TxtMetter"
        Me.TxtMetter.Tag = "0"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.LblHouseName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblFromName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPirorTitle, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblMetterTitle, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMetter, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtAmount, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtDiscount1, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtDiscount2, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.LblTotal, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Txtmemo, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.MTxtDateFrom, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.MTxtDateto, 2, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'MTxtDateFrom
        '
        resources.ApplyResources(Me.MTxtDateFrom, "MTxtDateFrom")
        Me.MTxtDateFrom.Name = "MTxtDateFrom"
        '
        'MTxtDateto
        '
        resources.ApplyResources(Me.MTxtDateto, "MTxtDateto")
        Me.MTxtDateto.Name = "MTxtDateto"
        '
        'LblPirorTitle
        '
        resources.ApplyResources(Me.LblPirorTitle, "LblPirorTitle")
        Me.LblPirorTitle.Name = "LblPirorTitle"
        '
        'LblMetterTitle
        '
        resources.ApplyResources(Me.LblMetterTitle, "LblMetterTitle")
        Me.LblMetterTitle.Name = "LblMetterTitle"
        '
        'TxtAmount
        '
        resources.ApplyResources(Me.TxtAmount, "TxtAmount")
        Me.TxtAmount.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtAmount.Name = "TxtAmount"
        Me.TxtAmount.Tag = "0"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'LblTotal
        '
        resources.ApplyResources(Me.LblTotal, "LblTotal")
        Me.LblTotal.ForeColor = System.Drawing.Color.Blue
        Me.LblTotal.Name = "LblTotal"
        '
        'Txtmemo
        '
        resources.ApplyResources(Me.Txtmemo, "Txtmemo")
        Me.Txtmemo.Name = "Txtmemo"
        Me.Txtmemo.Tag = "0"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'MonthCalendar1
        '
        resources.ApplyResources(Me.MonthCalendar1, "MonthCalendar1")
        Me.MonthCalendar1.BackColor = System.Drawing.Color.Cornsilk
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowToday = False
        Me.MonthCalendar1.ShowTodayCircle = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.Label11, 1, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Tag = "0"
        '
        'Add_Received
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.SaveBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Add_Received"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CombPurpose As System.Windows.Forms.ComboBox
    Friend WithEvents RadioIncome As System.Windows.Forms.RadioButton
    Friend WithEvents LblPirorTitle As System.Windows.Forms.Label
    Friend WithEvents LblMetterTitle As System.Windows.Forms.Label
    Friend WithEvents RadioExpend As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MTxtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MTxtDateto As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents TxtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtMetter As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txtmemo As System.Windows.Forms.TextBox
    Friend WithEvents ButAddPP As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblFromName As System.Windows.Forms.Label
    Friend WithEvents LblHouseName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LblTotal As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtDiscount1 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDiscount2 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
