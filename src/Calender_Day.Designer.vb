<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Calender_Day
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Calender_Day))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Button1 = New System.Windows.Forms.Button
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.SelectDay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NextDay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ButUpNext = New System.Windows.Forms.Button
        Me.ButDownNext = New System.Windows.Forms.Button
        Me.ButUp = New System.Windows.Forms.Button
        Me.ButDown = New System.Windows.Forms.Button
        Me.LblTheNextDay = New System.Windows.Forms.Label
        Me.LblTheDay = New System.Windows.Forms.Label
        Me.ButDeleteNext = New System.Windows.Forms.Button
        Me.ButAddNewNext = New System.Windows.Forms.Button
        Me.ButEditNext = New System.Windows.Forms.Button
        Me.ButAddNew = New System.Windows.Forms.Button
        Me.ButDelete = New System.Windows.Forms.Button
        Me.ButEdit = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.LblToday = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ButNext = New System.Windows.Forms.Button
        Me.ButLast = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectDay, Me.NextDay})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'SelectDay
        '
        Me.SelectDay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.SelectDay, "SelectDay")
        Me.SelectDay.Name = "SelectDay"
        Me.SelectDay.ReadOnly = True
        '
        'NextDay
        '
        Me.NextDay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.NextDay, "NextDay")
        Me.NextDay.Name = "NextDay"
        Me.NextDay.ReadOnly = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel2.Controls.Add(Me.ButUpNext, 10, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButDownNext, 11, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButUp, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButDown, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblTheNextDay, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblTheDay, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButDeleteNext, 9, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButAddNewNext, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButEditNext, 8, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButAddNew, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButDelete, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButEdit, 2, 0)
        Me.TableLayoutPanel2.ForeColor = System.Drawing.Color.Gold
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ButUpNext
        '
        resources.ApplyResources(Me.ButUpNext, "ButUpNext")
        Me.ButUpNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButUpNext.Name = "ButUpNext"
        Me.ToolTip1.SetToolTip(Me.ButUpNext, resources.GetString("ButUpNext.ToolTip"))
        Me.ButUpNext.UseVisualStyleBackColor = True
        '
        'ButDownNext
        '
        resources.ApplyResources(Me.ButDownNext, "ButDownNext")
        Me.ButDownNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButDownNext.Name = "ButDownNext"
        Me.ToolTip1.SetToolTip(Me.ButDownNext, resources.GetString("ButDownNext.ToolTip"))
        Me.ButDownNext.UseVisualStyleBackColor = True
        '
        'ButUp
        '
        resources.ApplyResources(Me.ButUp, "ButUp")
        Me.ButUp.BackColor = System.Drawing.SystemColors.Control
        Me.ButUp.Name = "ButUp"
        Me.ToolTip1.SetToolTip(Me.ButUp, resources.GetString("ButUp.ToolTip"))
        Me.ButUp.UseVisualStyleBackColor = True
        '
        'ButDown
        '
        resources.ApplyResources(Me.ButDown, "ButDown")
        Me.ButDown.BackColor = System.Drawing.SystemColors.Control
        Me.ButDown.Name = "ButDown"
        Me.ToolTip1.SetToolTip(Me.ButDown, resources.GetString("ButDown.ToolTip"))
        Me.ButDown.UseVisualStyleBackColor = True
        '
        'LblTheNextDay
        '
        resources.ApplyResources(Me.LblTheNextDay, "LblTheNextDay")
        Me.LblTheNextDay.ForeColor = System.Drawing.Color.Black
        Me.LblTheNextDay.Name = "LblTheNextDay"
        Me.LblTheNextDay.Tag = "2010/03/06"
        '
        'LblTheDay
        '
        resources.ApplyResources(Me.LblTheDay, "LblTheDay")
        Me.LblTheDay.ForeColor = System.Drawing.Color.Blue
        Me.LblTheDay.Name = "LblTheDay"
        Me.LblTheDay.Tag = "2010/03/05"
        '
        'ButDeleteNext
        '
        resources.ApplyResources(Me.ButDeleteNext, "ButDeleteNext")
        Me.ButDeleteNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButDeleteNext.Name = "ButDeleteNext"
        Me.ToolTip1.SetToolTip(Me.ButDeleteNext, resources.GetString("ButDeleteNext.ToolTip"))
        Me.ButDeleteNext.UseVisualStyleBackColor = True
        '
        'ButAddNewNext
        '
        resources.ApplyResources(Me.ButAddNewNext, "ButAddNewNext")
        Me.ButAddNewNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddNewNext.Name = "ButAddNewNext"
        Me.ToolTip1.SetToolTip(Me.ButAddNewNext, resources.GetString("ButAddNewNext.ToolTip"))
        Me.ButAddNewNext.UseVisualStyleBackColor = True
        '
        'ButEditNext
        '
        resources.ApplyResources(Me.ButEditNext, "ButEditNext")
        Me.ButEditNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButEditNext.Name = "ButEditNext"
        Me.ToolTip1.SetToolTip(Me.ButEditNext, resources.GetString("ButEditNext.ToolTip"))
        Me.ButEditNext.UseVisualStyleBackColor = True
        '
        'ButAddNew
        '
        resources.ApplyResources(Me.ButAddNew, "ButAddNew")
        Me.ButAddNew.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddNew.Name = "ButAddNew"
        Me.ToolTip1.SetToolTip(Me.ButAddNew, resources.GetString("ButAddNew.ToolTip"))
        Me.ButAddNew.UseVisualStyleBackColor = True
        '
        'ButDelete
        '
        resources.ApplyResources(Me.ButDelete, "ButDelete")
        Me.ButDelete.BackColor = System.Drawing.SystemColors.Control
        Me.ButDelete.Name = "ButDelete"
        Me.ToolTip1.SetToolTip(Me.ButDelete, resources.GetString("ButDelete.ToolTip"))
        Me.ButDelete.UseVisualStyleBackColor = True
        '
        'ButEdit
        '
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.BackColor = System.Drawing.SystemColors.Control
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblToday, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox4, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox5, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 5, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.Name = "Label1"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'LblToday
        '
        resources.ApplyResources(Me.LblToday, "LblToday")
        Me.LblToday.ForeColor = System.Drawing.Color.Black
        Me.LblToday.Name = "LblToday"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'ButNext
        '
        resources.ApplyResources(Me.ButNext, "ButNext")
        Me.ButNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButNext.Name = "ButNext"
        Me.ToolTip1.SetToolTip(Me.ButNext, resources.GetString("ButNext.ToolTip"))
        Me.ButNext.UseVisualStyleBackColor = True
        '
        'ButLast
        '
        resources.ApplyResources(Me.ButLast, "ButLast")
        Me.ButLast.BackColor = System.Drawing.SystemColors.Control
        Me.ButLast.Name = "ButLast"
        Me.ToolTip1.SetToolTip(Me.ButLast, resources.GetString("ButLast.ToolTip"))
        Me.ButLast.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 0
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 0
        '
        'Calender_Day
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.ButNext)
        Me.Controls.Add(Me.ButLast)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DataGridView1)
        resources.ApplyResources(Me, "$this")
        Me.Name = "Calender_Day"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButAddNew As System.Windows.Forms.Button
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents ButDelete As System.Windows.Forms.Button
    Friend WithEvents ButDeleteNext As System.Windows.Forms.Button
    Friend WithEvents ButAddNewNext As System.Windows.Forms.Button
    Friend WithEvents ButEditNext As System.Windows.Forms.Button
    Friend WithEvents ButDownNext As System.Windows.Forms.Button
    Friend WithEvents ButUpNext As System.Windows.Forms.Button
    Friend WithEvents ButUp As System.Windows.Forms.Button
    Friend WithEvents ButDown As System.Windows.Forms.Button
    Friend WithEvents LblTheDay As System.Windows.Forms.Label
    Friend WithEvents LblTheNextDay As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblToday As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SelectDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NextDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButNext As System.Windows.Forms.Button
    Friend WithEvents ButLast As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
