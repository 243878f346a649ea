Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_ReceivedPayment
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Add_ReceivedPayment))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButAddH = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ButAddPP = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.LblDate = New System.Windows.Forms.Label()
        Me.TxtNote = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtAmount = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CombAccount = New System.Windows.Forms.ComboBox()
        Me.Lbl98 = New System.Windows.Forms.Label()
        Me.CombHow = New System.Windows.Forms.ComboBox()
        Me.LblWay = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadioExpend = New System.Windows.Forms.RadioButton()
        Me.RadioIncome = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.ButAddH, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.DateTimePicker1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ButAddPP, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDate, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtNote, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtAmount, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CombAccount, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl98, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CombHow, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblWay, 0, 2)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'ButAddH
        '
        Me.ButAddH.AccessibleDescription = Nothing
        Me.ButAddH.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddH, "ButAddH")
        Me.ButAddH.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddH.BackgroundImage = Nothing
        Me.ButAddH.Font = Nothing
        Me.ButAddH.Name = "ButAddH"
        Me.ToolTip1.SetToolTip(Me.ButAddH, resources.GetString("ButAddH.ToolTip"))
        Me.ButAddH.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.AccessibleDescription = Nothing
        Me.DateTimePicker1.AccessibleName = Nothing
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.BackgroundImage = Nothing
        Me.DateTimePicker1.CalendarFont = Nothing
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimePicker1.CustomFormat = Nothing
        Me.DateTimePicker1.Font = Nothing
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.ToolTip1.SetToolTip(Me.DateTimePicker1, resources.GetString("DateTimePicker1.ToolTip"))
        '
        'ButAddPP
        '
        Me.ButAddPP.AccessibleDescription = Nothing
        Me.ButAddPP.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddPP, "ButAddPP")
        Me.ButAddPP.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddPP.BackgroundImage = Nothing
        Me.ButAddPP.Font = Nothing
        Me.ButAddPP.Name = "ButAddPP"
        Me.ToolTip1.SetToolTip(Me.ButAddPP, resources.GetString("ButAddPP.ToolTip"))
        Me.ButAddPP.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AccessibleDescription = Nothing
        Me.TableLayoutPanel3.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackgroundImage = Nothing
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButton2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.RadioButton1, 1, 0)
        Me.TableLayoutPanel3.Font = Nothing
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel3, resources.GetString("TableLayoutPanel3.ToolTip"))
        '
        'RadioButton2
        '
        Me.RadioButton2.AccessibleDescription = Nothing
        Me.RadioButton2.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.BackgroundImage = Nothing
        Me.RadioButton2.Font = Nothing
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.RadioButton2, resources.GetString("RadioButton2.ToolTip"))
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AccessibleDescription = Nothing
        Me.RadioButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.BackgroundImage = Nothing
        Me.RadioButton1.Font = Nothing
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.RadioButton1, resources.GetString("RadioButton1.ToolTip"))
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'LblDate
        '
        Me.LblDate.AccessibleDescription = Nothing
        Me.LblDate.AccessibleName = Nothing
        resources.ApplyResources(Me.LblDate, "LblDate")
        Me.LblDate.Font = Nothing
        Me.LblDate.Name = "LblDate"
        Me.ToolTip1.SetToolTip(Me.LblDate, resources.GetString("LblDate.ToolTip"))
        '
        'TxtNote
        '
        Me.TxtNote.AccessibleDescription = Nothing
        Me.TxtNote.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtNote, "TxtNote")
        Me.TxtNote.BackgroundImage = Nothing
        Me.TxtNote.Font = Nothing
        Me.TxtNote.Name = "TxtNote"
        Me.ToolTip1.SetToolTip(Me.TxtNote, resources.GetString("TxtNote.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'TxtAmount
        '
        Me.TxtAmount.AccessibleDescription = Nothing
        Me.TxtAmount.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtAmount, "TxtAmount")
        Me.TxtAmount.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtAmount.BackgroundImage = Nothing
        Me.TxtAmount.Font = Nothing
        Me.TxtAmount.Name = "TxtAmount"
        Me.ToolTip1.SetToolTip(Me.TxtAmount, resources.GetString("TxtAmount.ToolTip"))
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
        'CombAccount
        '
        Me.CombAccount.AccessibleDescription = Nothing
        Me.CombAccount.AccessibleName = Nothing
        resources.ApplyResources(Me.CombAccount, "CombAccount")
        Me.CombAccount.BackColor = System.Drawing.SystemColors.Window
        Me.CombAccount.BackgroundImage = Nothing
        Me.CombAccount.DropDownHeight = 150
        Me.CombAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombAccount.Font = Nothing
        Me.CombAccount.FormattingEnabled = True
        Me.CombAccount.Name = "CombAccount"
        Me.ToolTip1.SetToolTip(Me.CombAccount, resources.GetString("CombAccount.ToolTip"))
        '
        'Lbl98
        '
        Me.Lbl98.AccessibleDescription = Nothing
        Me.Lbl98.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl98, "Lbl98")
        Me.Lbl98.Font = Nothing
        Me.Lbl98.Name = "Lbl98"
        Me.ToolTip1.SetToolTip(Me.Lbl98, resources.GetString("Lbl98.ToolTip"))
        '
        'CombHow
        '
        Me.CombHow.AccessibleDescription = Nothing
        Me.CombHow.AccessibleName = Nothing
        resources.ApplyResources(Me.CombHow, "CombHow")
        Me.CombHow.BackColor = System.Drawing.SystemColors.Window
        Me.CombHow.BackgroundImage = Nothing
        Me.CombHow.DropDownHeight = 150
        Me.CombHow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombHow.Font = Nothing
        Me.CombHow.FormattingEnabled = True
        Me.CombHow.Name = "CombHow"
        Me.ToolTip1.SetToolTip(Me.CombHow, resources.GetString("CombHow.ToolTip"))
        '
        'LblWay
        '
        Me.LblWay.AccessibleDescription = Nothing
        Me.LblWay.AccessibleName = Nothing
        resources.ApplyResources(Me.LblWay, "LblWay")
        Me.LblWay.Font = Nothing
        Me.LblWay.Name = "LblWay"
        Me.ToolTip1.SetToolTip(Me.LblWay, resources.GetString("LblWay.ToolTip"))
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
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Font = Nothing
        Me.CancelBut.Name = "CancelBut"
        Me.ToolTip1.SetToolTip(Me.CancelBut, resources.GetString("CancelBut.ToolTip"))
        Me.CancelBut.UseVisualStyleBackColor = True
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
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AccessibleDescription = Nothing
        Me.TableLayoutPanel2.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackgroundImage = Nothing
        Me.TableLayoutPanel2.Controls.Add(Me.RadioExpend, 1, 0)
        Me.TableLayoutPanel2.Font = Nothing
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip"))
        '
        'RadioExpend
        '
        Me.RadioExpend.AccessibleDescription = Nothing
        Me.RadioExpend.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioExpend, "RadioExpend")
        Me.RadioExpend.BackgroundImage = Nothing
        Me.RadioExpend.Font = Nothing
        Me.RadioExpend.Name = "RadioExpend"
        Me.RadioExpend.TabStop = True
        Me.RadioExpend.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.RadioExpend, resources.GetString("RadioExpend.ToolTip"))
        Me.RadioExpend.UseVisualStyleBackColor = True
        '
        'RadioIncome
        '
        Me.RadioIncome.AccessibleDescription = Nothing
        Me.RadioIncome.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioIncome, "RadioIncome")
        Me.RadioIncome.BackgroundImage = Nothing
        Me.RadioIncome.Font = Nothing
        Me.RadioIncome.Name = "RadioIncome"
        Me.RadioIncome.TabStop = True
        Me.RadioIncome.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.RadioIncome, resources.GetString("RadioIncome.ToolTip"))
        Me.RadioIncome.UseVisualStyleBackColor = True
        '
        'Add_ReceivedPayment
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.HelpBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Add_ReceivedPayment"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Lbl98 As System.Windows.Forms.Label
    Friend WithEvents LblWay As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CombAccount As System.Windows.Forms.ComboBox
    Friend WithEvents CombHow As System.Windows.Forms.ComboBox
    Friend WithEvents TxtAmount As System.Windows.Forms.TextBox
    Friend WithEvents ButAddPP As System.Windows.Forms.Button
    Friend WithEvents ButAddH As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtNote As System.Windows.Forms.TextBox
    Friend WithEvents LblDate As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioExpend As System.Windows.Forms.RadioButton
    Friend WithEvents RadioIncome As System.Windows.Forms.RadioButton
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
End Class
