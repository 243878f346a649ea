<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RentalSituation
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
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
    '請勿使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RentalSituation))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LblNext = New System.Windows.Forms.PictureBox()
        Me.LblPre = New System.Windows.Forms.PictureBox()
        Me.CombMonth = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblRental = New System.Windows.Forms.Label()
        Me.LblClosedTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblAvalibleText = New System.Windows.Forms.Label()
        Me.LblClosed = New System.Windows.Forms.Label()
        Me.LblRentalDouble = New System.Windows.Forms.Label()
        Me.LblAvalible = New System.Windows.Forms.Label()
        Me.NumYear = New System.Windows.Forms.NumericUpDown()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Context = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CombDisplay = New System.Windows.Forms.ComboBox()
        CType(Me.LblNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Context.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblNext
        '
        resources.ApplyResources(Me.LblNext, "LblNext")
        Me.LblNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblNext.Name = "LblNext"
        Me.LblNext.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LblNext, resources.GetString("LblNext.ToolTip"))
        '
        'LblPre
        '
        resources.ApplyResources(Me.LblPre, "LblPre")
        Me.LblPre.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblPre.Name = "LblPre"
        Me.LblPre.TabStop = False
        Me.ToolTip1.SetToolTip(Me.LblPre, resources.GetString("LblPre.ToolTip"))
        '
        'CombMonth
        '
        resources.ApplyResources(Me.CombMonth, "CombMonth")
        Me.CombMonth.BackColor = System.Drawing.SystemColors.Window
        Me.CombMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombMonth.FormattingEnabled = True
        Me.CombMonth.Items.AddRange(New Object() {resources.GetString("CombMonth.Items"), resources.GetString("CombMonth.Items1"), resources.GetString("CombMonth.Items2"), resources.GetString("CombMonth.Items3"), resources.GetString("CombMonth.Items4"), resources.GetString("CombMonth.Items5"), resources.GetString("CombMonth.Items6"), resources.GetString("CombMonth.Items7"), resources.GetString("CombMonth.Items8"), resources.GetString("CombMonth.Items9"), resources.GetString("CombMonth.Items10"), resources.GetString("CombMonth.Items11")})
        Me.CombMonth.Name = "CombMonth"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRental, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblClosedTitle, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAvalibleText, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblClosed, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRentalDouble, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAvalible, 4, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'LblRental
        '
        resources.ApplyResources(Me.LblRental, "LblRental")
        Me.LblRental.BackColor = System.Drawing.Color.YellowGreen
        Me.LblRental.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRental.Name = "LblRental"
        Me.ToolTip1.SetToolTip(Me.LblRental, resources.GetString("LblRental.ToolTip"))
        '
        'LblClosedTitle
        '
        resources.ApplyResources(Me.LblClosedTitle, "LblClosedTitle")
        Me.LblClosedTitle.ForeColor = System.Drawing.Color.Black
        Me.LblClosedTitle.Name = "LblClosedTitle"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'LblAvalibleText
        '
        resources.ApplyResources(Me.LblAvalibleText, "LblAvalibleText")
        Me.LblAvalibleText.ForeColor = System.Drawing.Color.Black
        Me.LblAvalibleText.Name = "LblAvalibleText"
        '
        'LblClosed
        '
        resources.ApplyResources(Me.LblClosed, "LblClosed")
        Me.LblClosed.BackColor = System.Drawing.Color.Gainsboro
        Me.LblClosed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblClosed.Name = "LblClosed"
        Me.ToolTip1.SetToolTip(Me.LblClosed, resources.GetString("LblClosed.ToolTip"))
        '
        'LblRentalDouble
        '
        resources.ApplyResources(Me.LblRentalDouble, "LblRentalDouble")
        Me.LblRentalDouble.BackColor = System.Drawing.Color.DarkGreen
        Me.LblRentalDouble.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRentalDouble.Name = "LblRentalDouble"
        Me.ToolTip1.SetToolTip(Me.LblRentalDouble, resources.GetString("LblRentalDouble.ToolTip"))
        '
        'LblAvalible
        '
        resources.ApplyResources(Me.LblAvalible, "LblAvalible")
        Me.LblAvalible.BackColor = System.Drawing.Color.White
        Me.LblAvalible.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblAvalible.Name = "LblAvalible"
        Me.ToolTip1.SetToolTip(Me.LblAvalible, resources.GetString("LblAvalible.ToolTip"))
        '
        'NumYear
        '
        resources.ApplyResources(Me.NumYear, "NumYear")
        Me.NumYear.BackColor = System.Drawing.SystemColors.Window
        Me.NumYear.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumYear.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumYear.Name = "NumYear"
        Me.NumYear.Value = New Decimal(New Integer() {2012, 0, 0, 0})
        '
        'lblTitle
        '
        Me.lblTitle.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        '
        'Context
        '
        Me.Context.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_Edit})
        Me.Context.Name = "Context"
        resources.ApplyResources(Me.Context, "Context")
        '
        'MenuItem_Edit
        '
        resources.ApplyResources(Me.MenuItem_Edit, "MenuItem_Edit")
        Me.MenuItem_Edit.Name = "MenuItem_Edit"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'CombDisplay
        '
        resources.ApplyResources(Me.CombDisplay, "CombDisplay")
        Me.CombDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombDisplay.FormattingEnabled = True
        Me.CombDisplay.Name = "CombDisplay"
        '
        'RentalSituation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.CombDisplay)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.NumYear)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.LblNext)
        Me.Controls.Add(Me.LblPre)
        Me.Controls.Add(Me.CombMonth)
        Me.Controls.Add(Me.DataGridView1)
        resources.ApplyResources(Me, "$this")
        Me.Name = "RentalSituation"
        CType(Me.LblNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NumYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Context.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblNext As System.Windows.Forms.PictureBox
    Friend WithEvents LblPre As System.Windows.Forms.PictureBox
    Friend WithEvents CombMonth As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblClosed As System.Windows.Forms.Label
    Friend WithEvents LblClosedTitle As System.Windows.Forms.Label
    Friend WithEvents LblAvalibleText As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblAvalible As System.Windows.Forms.Label
    Friend WithEvents LblRental As System.Windows.Forms.Label
    Friend WithEvents NumYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblRentalDouble As System.Windows.Forms.Label
    Friend WithEvents Context As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CombDisplay As System.Windows.Forms.ComboBox

End Class
