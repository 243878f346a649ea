<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_Room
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Add_Room))
        Me.LblHouseName = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Txtmemo = New System.Windows.Forms.TextBox
        Me.HelpBut = New System.Windows.Forms.Button
        Me.SaveBut = New System.Windows.Forms.Button
        Me.lblmemoTitle = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CheckClosed = New System.Windows.Forms.CheckBox
        Me.LblRoomRentalTitle = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtRental = New System.Windows.Forms.TextBox
        Me.CombUnit = New System.Windows.Forms.ComboBox
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.LblRoomNameTitle = New System.Windows.Forms.Label
        Me.CancelBut = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblHouseName
        '
        Me.LblHouseName.AccessibleDescription = Nothing
        Me.LblHouseName.AccessibleName = Nothing
        resources.ApplyResources(Me.LblHouseName, "LblHouseName")
        Me.LblHouseName.Font = Nothing
        Me.LblHouseName.Name = "LblHouseName"
        Me.ToolTip1.SetToolTip(Me.LblHouseName, resources.GetString("LblHouseName.ToolTip"))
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
        'Txtmemo
        '
        Me.Txtmemo.AccessibleDescription = Nothing
        Me.Txtmemo.AccessibleName = Nothing
        resources.ApplyResources(Me.Txtmemo, "Txtmemo")
        Me.Txtmemo.BackgroundImage = Nothing
        Me.Txtmemo.Font = Nothing
        Me.Txtmemo.Name = "Txtmemo"
        Me.ToolTip1.SetToolTip(Me.Txtmemo, resources.GetString("Txtmemo.ToolTip"))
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
        'lblmemoTitle
        '
        Me.lblmemoTitle.AccessibleDescription = Nothing
        Me.lblmemoTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblmemoTitle, "lblmemoTitle")
        Me.lblmemoTitle.Font = Nothing
        Me.lblmemoTitle.Name = "lblmemoTitle"
        Me.ToolTip1.SetToolTip(Me.lblmemoTitle, resources.GetString("lblmemoTitle.ToolTip"))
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.LblHouseName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckClosed, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Txtmemo, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblmemoTitle, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRoomRentalTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRoomNameTitle, 0, 1)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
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
        'LblRoomRentalTitle
        '
        Me.LblRoomRentalTitle.AccessibleDescription = Nothing
        Me.LblRoomRentalTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblRoomRentalTitle, "LblRoomRentalTitle")
        Me.LblRoomRentalTitle.Font = Nothing
        Me.LblRoomRentalTitle.Name = "LblRoomRentalTitle"
        Me.ToolTip1.SetToolTip(Me.LblRoomRentalTitle, resources.GetString("LblRoomRentalTitle.ToolTip"))
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AccessibleDescription = Nothing
        Me.TableLayoutPanel2.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackgroundImage = Nothing
        Me.TableLayoutPanel2.Controls.Add(Me.TxtRental, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CombUnit, 1, 0)
        Me.TableLayoutPanel2.Font = Nothing
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip"))
        '
        'TxtRental
        '
        Me.TxtRental.AccessibleDescription = Nothing
        Me.TxtRental.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtRental, "TxtRental")
        Me.TxtRental.BackgroundImage = Nothing
        Me.TxtRental.Font = Nothing
        Me.TxtRental.Name = "TxtRental"
        Me.ToolTip1.SetToolTip(Me.TxtRental, resources.GetString("TxtRental.ToolTip"))
        '
        'CombUnit
        '
        Me.CombUnit.AccessibleDescription = Nothing
        Me.CombUnit.AccessibleName = Nothing
        resources.ApplyResources(Me.CombUnit, "CombUnit")
        Me.CombUnit.BackColor = System.Drawing.SystemColors.Window
        Me.CombUnit.BackgroundImage = Nothing
        Me.CombUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombUnit.Font = Nothing
        Me.CombUnit.FormattingEnabled = True
        Me.CombUnit.Name = "CombUnit"
        Me.ToolTip1.SetToolTip(Me.CombUnit, resources.GetString("CombUnit.ToolTip"))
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
        'LblRoomNameTitle
        '
        Me.LblRoomNameTitle.AccessibleDescription = Nothing
        Me.LblRoomNameTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblRoomNameTitle, "LblRoomNameTitle")
        Me.LblRoomNameTitle.Font = Nothing
        Me.LblRoomNameTitle.Name = "LblRoomNameTitle"
        Me.ToolTip1.SetToolTip(Me.LblRoomNameTitle, resources.GetString("LblRoomNameTitle.ToolTip"))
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
        'Add_Room
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.CancelBut
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.CancelBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Add_Room"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblHouseName As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txtmemo As System.Windows.Forms.TextBox
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents lblmemoTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblRoomNameTitle As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckClosed As System.Windows.Forms.CheckBox
    Friend WithEvents LblRoomRentalTitle As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtRental As System.Windows.Forms.TextBox
    Friend WithEvents CombUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
