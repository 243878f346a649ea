<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountTransfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountTransfer))
        Me.LblDateTitle = New System.Windows.Forms.Label()
        Me.TxtAmount = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblAmountTitle = New System.Windows.Forms.Label()
        Me.LblFromAccount = New System.Windows.Forms.Label()
        Me.LblToAccount = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.CombAccountFrom = New System.Windows.Forms.ComboBox()
        Me.CombAccountTo = New System.Windows.Forms.ComboBox()
        Me.lblNumberTitle = New System.Windows.Forms.Label()
        Me.TxtId = New System.Windows.Forms.TextBox()
        Me.lblmemoTitle = New System.Windows.Forms.Label()
        Me.TxtMemo = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ButDeleteMe = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.BalanceFrom = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.BalanceTo = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblDateTitle
        '
        resources.ApplyResources(Me.LblDateTitle, "LblDateTitle")
        Me.LblDateTitle.Name = "LblDateTitle"
        '
        'TxtAmount
        '
        resources.ApplyResources(Me.TxtAmount, "TxtAmount")
        Me.TxtAmount.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtAmount.Name = "TxtAmount"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'lblAmountTitle
        '
        resources.ApplyResources(Me.lblAmountTitle, "lblAmountTitle")
        Me.lblAmountTitle.Name = "lblAmountTitle"
        '
        'LblFromAccount
        '
        resources.ApplyResources(Me.LblFromAccount, "LblFromAccount")
        Me.LblFromAccount.Name = "LblFromAccount"
        '
        'LblToAccount
        '
        resources.ApplyResources(Me.LblToAccount, "LblToAccount")
        Me.LblToAccount.Name = "LblToAccount"
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'CombAccountFrom
        '
        resources.ApplyResources(Me.CombAccountFrom, "CombAccountFrom")
        Me.CombAccountFrom.BackColor = System.Drawing.SystemColors.Window
        Me.CombAccountFrom.DropDownHeight = 150
        Me.CombAccountFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombAccountFrom.FormattingEnabled = True
        Me.CombAccountFrom.Name = "CombAccountFrom"
        '
        'CombAccountTo
        '
        resources.ApplyResources(Me.CombAccountTo, "CombAccountTo")
        Me.CombAccountTo.BackColor = System.Drawing.SystemColors.Window
        Me.CombAccountTo.DropDownHeight = 150
        Me.CombAccountTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombAccountTo.FormattingEnabled = True
        Me.CombAccountTo.Name = "CombAccountTo"
        '
        'lblNumberTitle
        '
        resources.ApplyResources(Me.lblNumberTitle, "lblNumberTitle")
        Me.lblNumberTitle.Name = "lblNumberTitle"
        '
        'TxtId
        '
        resources.ApplyResources(Me.TxtId, "TxtId")
        Me.TxtId.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtId.Name = "TxtId"
        '
        'lblmemoTitle
        '
        resources.ApplyResources(Me.lblmemoTitle, "lblmemoTitle")
        Me.lblmemoTitle.Name = "lblmemoTitle"
        '
        'TxtMemo
        '
        resources.ApplyResources(Me.TxtMemo, "TxtMemo")
        Me.TxtMemo.BackColor = System.Drawing.SystemColors.Window
        Me.TxtMemo.Name = "TxtMemo"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButDeleteMe
        '
        resources.ApplyResources(Me.ButDeleteMe, "ButDeleteMe")
        Me.ButDeleteMe.BackColor = System.Drawing.SystemColors.Control
        Me.ButDeleteMe.Name = "ButDeleteMe"
        Me.ToolTip1.SetToolTip(Me.ButDeleteMe, resources.GetString("ButDeleteMe.ToolTip"))
        Me.ButDeleteMe.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMemo, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblmemoTitle, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumberTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtAmount, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblFromAccount, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAmountTitle, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblToAccount, 0, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.LblDateTitle, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.DateTimePicker1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtId, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.BalanceFrom, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CombAccountFrom, 0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'BalanceFrom
        '
        resources.ApplyResources(Me.BalanceFrom, "BalanceFrom")
        Me.BalanceFrom.ForeColor = System.Drawing.Color.Blue
        Me.BalanceFrom.Name = "BalanceFrom"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.BalanceTo, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CombAccountTo, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11, 1, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'BalanceTo
        '
        resources.ApplyResources(Me.BalanceTo, "BalanceTo")
        Me.BalanceTo.ForeColor = System.Drawing.Color.Blue
        Me.BalanceTo.Name = "BalanceTo"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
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
        'AccountTransfer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.ButDeleteMe)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AccountTransfer"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblDateTitle As System.Windows.Forms.Label
    Friend WithEvents TxtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblAmountTitle As System.Windows.Forms.Label
    Friend WithEvents LblFromAccount As System.Windows.Forms.Label
    Friend WithEvents LblToAccount As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CombAccountFrom As System.Windows.Forms.ComboBox
    Friend WithEvents CombAccountTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumberTitle As System.Windows.Forms.Label
    Friend WithEvents TxtId As System.Windows.Forms.TextBox
    Friend WithEvents lblmemoTitle As System.Windows.Forms.Label
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BalanceFrom As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BalanceTo As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ButDeleteMe As System.Windows.Forms.Button
End Class
