<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Setting_General
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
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
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setting_General))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.HelpBut = New System.Windows.Forms.Button()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.PictureBox2 = New System.Windows.Forms.PictureBox()
    Me.SaveBut = New System.Windows.Forms.Button()
    Me.CancelBut = New System.Windows.Forms.Button()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.TextBox5 = New System.Windows.Forms.TextBox()
    Me.TextBox1 = New System.Windows.Forms.TextBox()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
    Me.ComboWhen = New System.Windows.Forms.ComboBox()
    Me.CombUnit = New System.Windows.Forms.ComboBox()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.CombNegative = New System.Windows.Forms.ComboBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
    Me.NumUDDime = New System.Windows.Forms.NumericUpDown()
    Me.TxtCurrenceTitle = New System.Windows.Forms.TextBox()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.Label46 = New System.Windows.Forms.Label()
    Me.CombHomepage = New System.Windows.Forms.ComboBox()
    Me.CombCounting = New System.Windows.Forms.ComboBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
    Me.LblDateSample = New System.Windows.Forms.Label()
    Me.CombFormatDate = New System.Windows.Forms.ComboBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
    Me.Label2 = New System.Windows.Forms.Label()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    Me.Panel2.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.TableLayoutPanel3.SuspendLayout()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.TableLayoutPanel5.SuspendLayout()
    CType(Me.NumUDDime, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TableLayoutPanel2.SuspendLayout()
    Me.SuspendLayout()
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
    Me.HelpBut.Name = "HelpBut"
    Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
    Me.HelpBut.UseVisualStyleBackColor = True
    '
    'PictureBox1
    '
    resources.ApplyResources(Me.PictureBox1, "PictureBox1")
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.TabStop = False
    Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
    '
    'PictureBox2
    '
    resources.ApplyResources(Me.PictureBox2, "PictureBox2")
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.TabStop = False
    Me.ToolTip1.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
    '
    'SaveBut
    '
    resources.ApplyResources(Me.SaveBut, "SaveBut")
    Me.SaveBut.Name = "SaveBut"
    Me.SaveBut.UseVisualStyleBackColor = True
    '
    'CancelBut
    '
    resources.ApplyResources(Me.CancelBut, "CancelBut")
    Me.CancelBut.Name = "CancelBut"
    Me.CancelBut.UseVisualStyleBackColor = True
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
    'Panel2
    '
    resources.ApplyResources(Me.Panel2, "Panel2")
    Me.Panel2.BackColor = System.Drawing.Color.White
    Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel2.Controls.Add(Me.GroupBox2)
    Me.Panel2.Controls.Add(Me.GroupBox1)
    Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
    Me.Panel2.Name = "Panel2"
    '
    'GroupBox2
    '
    Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
    Me.GroupBox2.Controls.Add(Me.TextBox5)
    Me.GroupBox2.Controls.Add(Me.PictureBox1)
    Me.GroupBox2.Controls.Add(Me.PictureBox2)
    Me.GroupBox2.Controls.Add(Me.TextBox1)
    resources.ApplyResources(Me.GroupBox2, "GroupBox2")
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.TabStop = False
    '
    'TextBox5
    '
    resources.ApplyResources(Me.TextBox5, "TextBox5")
    Me.TextBox5.Name = "TextBox5"
    '
    'TextBox1
    '
    resources.ApplyResources(Me.TextBox1, "TextBox1")
    Me.TextBox1.Name = "TextBox1"
    '
    'GroupBox1
    '
    Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
    Me.GroupBox1.Controls.Add(Me.TableLayoutPanel3)
    resources.ApplyResources(Me.GroupBox1, "GroupBox1")
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.TabStop = False
    '
    'TableLayoutPanel3
    '
    resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
    Me.TableLayoutPanel3.Controls.Add(Me.ComboWhen, 2, 0)
    Me.TableLayoutPanel3.Controls.Add(Me.CombUnit, 1, 0)
    Me.TableLayoutPanel3.Controls.Add(Me.Label5, 3, 0)
    Me.TableLayoutPanel3.Controls.Add(Me.NumericUpDown1, 0, 0)
    Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
    '
    'ComboWhen
    '
    resources.ApplyResources(Me.ComboWhen, "ComboWhen")
    Me.ComboWhen.BackColor = System.Drawing.SystemColors.Window
    Me.ComboWhen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ComboWhen.FormattingEnabled = True
    Me.ComboWhen.Items.AddRange(New Object() {resources.GetString("ComboWhen.Items"), resources.GetString("ComboWhen.Items1")})
    Me.ComboWhen.Name = "ComboWhen"
    '
    'CombUnit
    '
    resources.ApplyResources(Me.CombUnit, "CombUnit")
    Me.CombUnit.BackColor = System.Drawing.SystemColors.Window
    Me.CombUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CombUnit.FormattingEnabled = True
    Me.CombUnit.Name = "CombUnit"
    '
    'Label5
    '
    resources.ApplyResources(Me.Label5, "Label5")
    Me.Label5.Name = "Label5"
    '
    'NumericUpDown1
    '
    resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
    Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
    Me.NumericUpDown1.Name = "NumericUpDown1"
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
    resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
    Me.TableLayoutPanel1.Controls.Add(Me.CombNegative, 1, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 1, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Label46, 0, 4)
    Me.TableLayoutPanel1.Controls.Add(Me.CombHomepage, 1, 4)
    Me.TableLayoutPanel1.Controls.Add(Me.CombCounting, 1, 3)
    Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
    Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 2)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    '
    'CombNegative
    '
    resources.ApplyResources(Me.CombNegative, "CombNegative")
    Me.CombNegative.BackColor = System.Drawing.SystemColors.Window
    Me.CombNegative.DropDownHeight = 150
    Me.CombNegative.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CombNegative.FormattingEnabled = True
    Me.CombNegative.Items.AddRange(New Object() {resources.GetString("CombNegative.Items"), resources.GetString("CombNegative.Items1")})
    Me.CombNegative.Name = "CombNegative"
    '
    'Label3
    '
    resources.ApplyResources(Me.Label3, "Label3")
    Me.Label3.Name = "Label3"
    '
    'TableLayoutPanel5
    '
    resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
    Me.TableLayoutPanel5.Controls.Add(Me.NumUDDime, 0, 0)
    Me.TableLayoutPanel5.Controls.Add(Me.TxtCurrenceTitle, 2, 0)
    Me.TableLayoutPanel5.Controls.Add(Me.Label13, 1, 0)
    Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
    '
    'NumUDDime
    '
    resources.ApplyResources(Me.NumUDDime, "NumUDDime")
    Me.NumUDDime.BackColor = System.Drawing.SystemColors.Window
    Me.NumUDDime.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
    Me.NumUDDime.Name = "NumUDDime"
    '
    'TxtCurrenceTitle
    '
    resources.ApplyResources(Me.TxtCurrenceTitle, "TxtCurrenceTitle")
    Me.TxtCurrenceTitle.Name = "TxtCurrenceTitle"
    '
    'Label13
    '
    resources.ApplyResources(Me.Label13, "Label13")
    Me.Label13.Name = "Label13"
    '
    'Label11
    '
    resources.ApplyResources(Me.Label11, "Label11")
    Me.Label11.Name = "Label11"
    '
    'Label46
    '
    resources.ApplyResources(Me.Label46, "Label46")
    Me.Label46.Name = "Label46"
    '
    'CombHomepage
    '
    resources.ApplyResources(Me.CombHomepage, "CombHomepage")
    Me.CombHomepage.BackColor = System.Drawing.SystemColors.Window
    Me.CombHomepage.DropDownHeight = 150
    Me.CombHomepage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CombHomepage.FormattingEnabled = True
    Me.CombHomepage.Name = "CombHomepage"
    '
    'CombCounting
    '
    resources.ApplyResources(Me.CombCounting, "CombCounting")
    Me.CombCounting.BackColor = System.Drawing.SystemColors.Window
    Me.CombCounting.DropDownHeight = 150
    Me.CombCounting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CombCounting.FormattingEnabled = True
    Me.CombCounting.Items.AddRange(New Object() {resources.GetString("CombCounting.Items"), resources.GetString("CombCounting.Items1")})
    Me.CombCounting.Name = "CombCounting"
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
    'TableLayoutPanel2
    '
    resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
    Me.TableLayoutPanel2.Controls.Add(Me.LblDateSample, 2, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.CombFormatDate, 0, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.Label6, 1, 0)
    Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
    '
    'LblDateSample
    '
    resources.ApplyResources(Me.LblDateSample, "LblDateSample")
    Me.LblDateSample.Name = "LblDateSample"
    '
    'CombFormatDate
    '
    resources.ApplyResources(Me.CombFormatDate, "CombFormatDate")
    Me.CombFormatDate.BackColor = System.Drawing.SystemColors.Window
    Me.CombFormatDate.DropDownHeight = 150
    Me.CombFormatDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CombFormatDate.FormattingEnabled = True
    Me.CombFormatDate.Items.AddRange(New Object() {resources.GetString("CombFormatDate.Items"), resources.GetString("CombFormatDate.Items1"), resources.GetString("CombFormatDate.Items2"), resources.GetString("CombFormatDate.Items3"), resources.GetString("CombFormatDate.Items4"), resources.GetString("CombFormatDate.Items5"), resources.GetString("CombFormatDate.Items6"), resources.GetString("CombFormatDate.Items7"), resources.GetString("CombFormatDate.Items8")})
    Me.CombFormatDate.Name = "CombFormatDate"
    '
    'Label6
    '
    resources.ApplyResources(Me.Label6, "Label6")
    Me.Label6.Name = "Label6"
    '
    'TableLayoutPanel4
    '
    resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
    Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
    '
    'Label2
    '
    resources.ApplyResources(Me.Label2, "Label2")
    Me.Label2.Name = "Label2"
    '
    'Setting_General
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    resources.ApplyResources(Me, "$this")
    Me.ControlBox = False
    Me.Controls.Add(Me.HelpBut)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.SaveBut)
    Me.Controls.Add(Me.CancelBut)
    Me.Controls.Add(Me.Panel2)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "Setting_General"
    Me.ShowInTaskbar = False
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.Panel2.ResumeLayout(False)
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.TableLayoutPanel3.ResumeLayout(False)
    Me.TableLayoutPanel3.PerformLayout()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    Me.TableLayoutPanel5.ResumeLayout(False)
    Me.TableLayoutPanel5.PerformLayout()
    CType(Me.NumUDDime, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TableLayoutPanel2.ResumeLayout(False)
    Me.TableLayoutPanel2.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ToolTip1 As ToolTip
  Friend WithEvents HelpBut As Button
  Friend WithEvents Panel1 As Panel
  Friend WithEvents Label9 As Label
  Friend WithEvents SaveBut As Button
  Friend WithEvents CancelBut As Button
  Friend WithEvents Panel2 As Panel
  Friend WithEvents GroupBox2 As GroupBox
  Friend WithEvents TextBox5 As TextBox
  Friend WithEvents PictureBox1 As PictureBox
  Friend WithEvents PictureBox2 As PictureBox
  Friend WithEvents TextBox1 As TextBox
  Friend WithEvents GroupBox1 As GroupBox
  Friend WithEvents NumericUpDown1 As NumericUpDown
  Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
  Friend WithEvents Label13 As Label
  Friend WithEvents NumUDDime As NumericUpDown
  Friend WithEvents TxtCurrenceTitle As TextBox
  Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
  Friend WithEvents CombFormatDate As ComboBox
  Friend WithEvents Label6 As Label
  Friend WithEvents LblDateSample As Label
  Friend WithEvents Label11 As Label
  Friend WithEvents Label1 As Label
  Friend WithEvents CombCounting As ComboBox
  Friend WithEvents Label46 As Label
  Friend WithEvents CombHomepage As ComboBox
  Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
  Friend WithEvents Label5 As Label
  Friend WithEvents CombUnit As ComboBox
  Friend WithEvents ComboWhen As ComboBox
  Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
  Friend WithEvents Label2 As Label
  Friend WithEvents Label7 As Label
  Friend WithEvents CombNegative As ComboBox
  Friend WithEvents Label3 As Label
  Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
End Class
