<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_Tax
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Add_Tax))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.CheckClosed = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtPersent = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblPersenTitle = New System.Windows.Forms.Label
        Me.LblName = New System.Windows.Forms.Label
        Me.TxtMemo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.SaveBut = New System.Windows.Forms.Button
        Me.CancelBut = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpBut = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = Nothing
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AccessibleDescription = Nothing
        Me.TableLayoutPanel2.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.BackgroundImage = Nothing
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblPersenTitle, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblName, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtMemo, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel2.Font = Nothing
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip"))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.TxtName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckClosed, 1, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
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
        'CheckClosed
        '
        Me.CheckClosed.AccessibleDescription = Nothing
        Me.CheckClosed.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckClosed, "CheckClosed")
        Me.CheckClosed.BackgroundImage = Nothing
        Me.CheckClosed.Font = Nothing
        Me.CheckClosed.ForeColor = System.Drawing.Color.Red
        Me.CheckClosed.Name = "CheckClosed"
        Me.ToolTip1.SetToolTip(Me.CheckClosed, resources.GetString("CheckClosed.ToolTip"))
        Me.CheckClosed.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AccessibleDescription = Nothing
        Me.TableLayoutPanel3.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackgroundImage = Nothing
        Me.TableLayoutPanel3.Controls.Add(Me.TxtPersent, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel3.Font = Nothing
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel3, resources.GetString("TableLayoutPanel3.ToolTip"))
        '
        'TxtPersent
        '
        Me.TxtPersent.AccessibleDescription = Nothing
        Me.TxtPersent.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtPersent, "TxtPersent")
        Me.TxtPersent.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtPersent.BackgroundImage = Nothing
        Me.TxtPersent.Font = Nothing
        Me.TxtPersent.Name = "TxtPersent"
        Me.ToolTip1.SetToolTip(Me.TxtPersent, resources.GetString("TxtPersent.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'LblPersenTitle
        '
        Me.LblPersenTitle.AccessibleDescription = Nothing
        Me.LblPersenTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblPersenTitle, "LblPersenTitle")
        Me.LblPersenTitle.Font = Nothing
        Me.LblPersenTitle.Name = "LblPersenTitle"
        Me.ToolTip1.SetToolTip(Me.LblPersenTitle, resources.GetString("LblPersenTitle.ToolTip"))
        '
        'LblName
        '
        Me.LblName.AccessibleDescription = Nothing
        Me.LblName.AccessibleName = Nothing
        resources.ApplyResources(Me.LblName, "LblName")
        Me.LblName.Font = Nothing
        Me.LblName.Name = "LblName"
        Me.ToolTip1.SetToolTip(Me.LblName, resources.GetString("LblName.ToolTip"))
        '
        'TxtMemo
        '
        Me.TxtMemo.AccessibleDescription = Nothing
        Me.TxtMemo.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtMemo, "TxtMemo")
        Me.TxtMemo.BackgroundImage = Nothing
        Me.TxtMemo.Font = Nothing
        Me.TxtMemo.Name = "TxtMemo"
        Me.ToolTip1.SetToolTip(Me.TxtMemo, resources.GetString("TxtMemo.ToolTip"))
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.AccessibleDescription = Nothing
        Me.DateTimePicker1.AccessibleName = Nothing
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.BackgroundImage = Nothing
        Me.DateTimePicker1.CalendarFont = Nothing
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimePicker1.Font = Nothing
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.ToolTip1.SetToolTip(Me.DateTimePicker1, resources.GetString("DateTimePicker1.ToolTip"))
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
        'Add_Tax
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Add_Tax"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblPersenTitle As System.Windows.Forms.Label
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckClosed As System.Windows.Forms.CheckBox
    Friend WithEvents TxtPersent As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HelpBut As System.Windows.Forms.Button
End Class
