<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Rental_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rental_Detail))
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CheckRemine = New System.Windows.Forms.CheckBox()
        Me.CheckNextcountractRemin = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.CombHouse = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButAddH = New System.Windows.Forms.Button()
        Me.ButAddPP = New System.Windows.Forms.Button()
        Me.CombAccount = New System.Windows.Forms.ComboBox()
        Me.CombHow = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTenantName = New System.Windows.Forms.Label()
        Me.LblTenant = New System.Windows.Forms.Label()
        Me.LblTitleHouse = New System.Windows.Forms.Label()
        Me.LblTitleRental = New System.Windows.Forms.Label()
        Me.Lblpayment1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TxtRental = New System.Windows.Forms.TextBox()
        Me.CombUnit = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblUnit = New System.Windows.Forms.Label()
        Me.NumericPayment = New System.Windows.Forms.NumericUpDown()
        Me.LblPayment2 = New System.Windows.Forms.Label()
        Me.TxtMemo = New System.Windows.Forms.TextBox()
        Me.LblMemoTitle = New System.Windows.Forms.Label()
        Me.CheckStopYn = New System.Windows.Forms.CheckBox()
        Me.LblTiteCountract = New System.Windows.Forms.Label()
        Me.TxtCountractNo = New System.Windows.Forms.TextBox()
        Me.LblTiteCountractEnd = New System.Windows.Forms.Label()
        Me.MTxtCountractDate = New System.Windows.Forms.MaskedTextBox()
        Me.LblTiteStartDate = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.LblTiteEndDate = New System.Windows.Forms.Label()
        Me.MTxtEndDate = New System.Windows.Forms.MaskedTextBox()
        Me.LblKeepDeposit = New System.Windows.Forms.Label()
        Me.LblDepositTitle = New System.Windows.Forms.Label()
        Me.LblBoneTitle = New System.Windows.Forms.Label()
        Me.LblKeepBond = New System.Windows.Forms.Label()
        Me.LblTitelastPay = New System.Windows.Forms.Label()
        Me.LblLastPayment = New System.Windows.Forms.Label()
        Me.LblTiteNextPior = New System.Windows.Forms.Label()
        Me.LblPayPior = New System.Windows.Forms.Label()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ButMetter = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.HelpBut = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblDays = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DiscountDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.DiscountDateto = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtInvoiceTemplate = New System.Windows.Forms.Button()
        Me.ButContract = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.NumericPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Name = "Label26"
        '
        'CheckRemine
        '
        resources.ApplyResources(Me.CheckRemine, "CheckRemine")
        Me.CheckRemine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckRemine.Name = "CheckRemine"
        Me.CheckRemine.UseVisualStyleBackColor = True
        '
        'CheckNextcountractRemin
        '
        resources.ApplyResources(Me.CheckNextcountractRemin, "CheckNextcountractRemin")
        Me.CheckNextcountractRemin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckNextcountractRemin.Name = "CheckNextcountractRemin"
        Me.CheckNextcountractRemin.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel10, "TableLayoutPanel10")
        Me.TableLayoutPanel10.Controls.Add(Me.CombHouse, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.TableLayoutPanel3, 4, 6)
        Me.TableLayoutPanel10.Controls.Add(Me.ButAddH, 2, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.ButAddPP, 2, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.CombAccount, 1, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.CombHow, 1, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.lblTenantName, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LblTenant, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LblTitleHouse, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.LblTitleRental, 0, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.Lblpayment1, 0, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.TableLayoutPanel1, 1, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.TableLayoutPanel2, 1, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.TxtMemo, 1, 6)
        Me.TableLayoutPanel10.Controls.Add(Me.LblMemoTitle, 0, 6)
        Me.TableLayoutPanel10.Controls.Add(Me.CheckStopYn, 4, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LblTiteCountract, 3, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.TxtCountractNo, 4, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.LblTiteCountractEnd, 3, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.MTxtCountractDate, 4, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.LblTiteStartDate, 3, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.DateTimePicker1, 4, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.LblTiteEndDate, 3, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.MTxtEndDate, 4, 4)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        '
        'CombHouse
        '
        resources.ApplyResources(Me.CombHouse, "CombHouse")
        Me.CombHouse.BackColor = System.Drawing.Color.LemonChiffon
        Me.CombHouse.DisplayMember = "House_Id"
        Me.CombHouse.DropDownHeight = 200
        Me.CombHouse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombHouse.FormattingEnabled = True
        Me.CombHouse.Name = "CombHouse"
        Me.CombHouse.ValueMember = "House_Id"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.CheckRemine, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CheckNextcountractRemin, 0, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'ButAddH
        '
        resources.ApplyResources(Me.ButAddH, "ButAddH")
        Me.ButAddH.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddH.Name = "ButAddH"
        Me.ToolTip1.SetToolTip(Me.ButAddH, resources.GetString("ButAddH.ToolTip"))
        Me.ButAddH.UseVisualStyleBackColor = True
        '
        'ButAddPP
        '
        resources.ApplyResources(Me.ButAddPP, "ButAddPP")
        Me.ButAddPP.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddPP.Name = "ButAddPP"
        Me.ToolTip1.SetToolTip(Me.ButAddPP, resources.GetString("ButAddPP.ToolTip"))
        Me.ButAddPP.UseVisualStyleBackColor = True
        '
        'CombAccount
        '
        resources.ApplyResources(Me.CombAccount, "CombAccount")
        Me.CombAccount.BackColor = System.Drawing.SystemColors.Window
        Me.CombAccount.DropDownHeight = 150
        Me.CombAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombAccount.FormattingEnabled = True
        Me.CombAccount.Name = "CombAccount"
        '
        'CombHow
        '
        resources.ApplyResources(Me.CombHow, "CombHow")
        Me.CombHow.BackColor = System.Drawing.SystemColors.Window
        Me.CombHow.DropDownHeight = 150
        Me.CombHow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombHow.FormattingEnabled = True
        Me.CombHow.Name = "CombHow"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblTenantName
        '
        resources.ApplyResources(Me.lblTenantName, "lblTenantName")
        Me.lblTenantName.Name = "lblTenantName"
        '
        'LblTenant
        '
        resources.ApplyResources(Me.LblTenant, "LblTenant")
        Me.LblTenant.Name = "LblTenant"
        '
        'LblTitleHouse
        '
        resources.ApplyResources(Me.LblTitleHouse, "LblTitleHouse")
        Me.LblTitleHouse.Name = "LblTitleHouse"
        '
        'LblTitleRental
        '
        resources.ApplyResources(Me.LblTitleRental, "LblTitleRental")
        Me.LblTitleRental.Name = "LblTitleRental"
        '
        'Lblpayment1
        '
        resources.ApplyResources(Me.Lblpayment1, "Lblpayment1")
        Me.Lblpayment1.Name = "Lblpayment1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TxtRental, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CombUnit, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TxtRental
        '
        resources.ApplyResources(Me.TxtRental, "TxtRental")
        Me.TxtRental.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtRental.Name = "TxtRental"
        '
        'CombUnit
        '
        resources.ApplyResources(Me.CombUnit, "CombUnit")
        Me.CombUnit.BackColor = System.Drawing.SystemColors.Window
        Me.CombUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombUnit.FormattingEnabled = True
        Me.CombUnit.Name = "CombUnit"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.LblUnit, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericPayment, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblPayment2, 2, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'LblUnit
        '
        resources.ApplyResources(Me.LblUnit, "LblUnit")
        Me.LblUnit.Name = "LblUnit"
        '
        'NumericPayment
        '
        resources.ApplyResources(Me.NumericPayment, "NumericPayment")
        Me.NumericPayment.BackColor = System.Drawing.SystemColors.Window
        Me.NumericPayment.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericPayment.Name = "NumericPayment"
        Me.NumericPayment.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LblPayment2
        '
        resources.ApplyResources(Me.LblPayment2, "LblPayment2")
        Me.LblPayment2.Name = "LblPayment2"
        '
        'TxtMemo
        '
        resources.ApplyResources(Me.TxtMemo, "TxtMemo")
        Me.TxtMemo.Name = "TxtMemo"
        '
        'LblMemoTitle
        '
        resources.ApplyResources(Me.LblMemoTitle, "LblMemoTitle")
        Me.LblMemoTitle.Name = "LblMemoTitle"
        '
        'CheckStopYn
        '
        resources.ApplyResources(Me.CheckStopYn, "CheckStopYn")
        Me.CheckStopYn.ForeColor = System.Drawing.Color.Red
        Me.CheckStopYn.Name = "CheckStopYn"
        Me.CheckStopYn.UseVisualStyleBackColor = True
        '
        'LblTiteCountract
        '
        resources.ApplyResources(Me.LblTiteCountract, "LblTiteCountract")
        Me.LblTiteCountract.Name = "LblTiteCountract"
        '
        'TxtCountractNo
        '
        resources.ApplyResources(Me.TxtCountractNo, "TxtCountractNo")
        Me.TxtCountractNo.Name = "TxtCountractNo"
        '
        'LblTiteCountractEnd
        '
        resources.ApplyResources(Me.LblTiteCountractEnd, "LblTiteCountractEnd")
        Me.LblTiteCountractEnd.Name = "LblTiteCountractEnd"
        '
        'MTxtCountractDate
        '
        resources.ApplyResources(Me.MTxtCountractDate, "MTxtCountractDate")
        Me.MTxtCountractDate.Name = "MTxtCountractDate"
        '
        'LblTiteStartDate
        '
        resources.ApplyResources(Me.LblTiteStartDate, "LblTiteStartDate")
        Me.LblTiteStartDate.Name = "LblTiteStartDate"
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'LblTiteEndDate
        '
        resources.ApplyResources(Me.LblTiteEndDate, "LblTiteEndDate")
        Me.LblTiteEndDate.Name = "LblTiteEndDate"
        '
        'MTxtEndDate
        '
        resources.ApplyResources(Me.MTxtEndDate, "MTxtEndDate")
        Me.MTxtEndDate.Name = "MTxtEndDate"
        '
        'LblKeepDeposit
        '
        resources.ApplyResources(Me.LblKeepDeposit, "LblKeepDeposit")
        Me.LblKeepDeposit.ForeColor = System.Drawing.Color.Blue
        Me.LblKeepDeposit.Name = "LblKeepDeposit"
        '
        'LblDepositTitle
        '
        resources.ApplyResources(Me.LblDepositTitle, "LblDepositTitle")
        Me.LblDepositTitle.Name = "LblDepositTitle"
        '
        'LblBoneTitle
        '
        resources.ApplyResources(Me.LblBoneTitle, "LblBoneTitle")
        Me.LblBoneTitle.Name = "LblBoneTitle"
        '
        'LblKeepBond
        '
        resources.ApplyResources(Me.LblKeepBond, "LblKeepBond")
        Me.LblKeepBond.ForeColor = System.Drawing.Color.Blue
        Me.LblKeepBond.Name = "LblKeepBond"
        '
        'LblTitelastPay
        '
        resources.ApplyResources(Me.LblTitelastPay, "LblTitelastPay")
        Me.LblTitelastPay.Name = "LblTitelastPay"
        '
        'LblLastPayment
        '
        resources.ApplyResources(Me.LblLastPayment, "LblLastPayment")
        Me.LblLastPayment.ForeColor = System.Drawing.Color.Blue
        Me.LblLastPayment.Name = "LblLastPayment"
        '
        'LblTiteNextPior
        '
        resources.ApplyResources(Me.LblTiteNextPior, "LblTiteNextPior")
        Me.LblTiteNextPior.Name = "LblTiteNextPior"
        '
        'LblPayPior
        '
        resources.ApplyResources(Me.LblPayPior, "LblPayPior")
        Me.LblPayPior.ForeColor = System.Drawing.Color.Blue
        Me.LblPayPior.Name = "LblPayPior"
        '
        'MonthCalendar1
        '
        resources.ApplyResources(Me.MonthCalendar1, "MonthCalendar1")
        Me.MonthCalendar1.BackColor = System.Drawing.Color.Cornsilk
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowToday = False
        Me.MonthCalendar1.ShowTodayCircle = False
        '
        'CancelBut
        '
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ButMetter
        '
        resources.ApplyResources(Me.ButMetter, "ButMetter")
        Me.ButMetter.Name = "ButMetter"
        Me.ToolTip1.SetToolTip(Me.ButMetter, resources.GetString("ButMetter.ToolTip"))
        Me.ButMetter.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'HelpBut
        '
        resources.ApplyResources(Me.HelpBut, "HelpBut")
        Me.HelpBut.Name = "HelpBut"
        Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
        Me.HelpBut.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LblDepositTitle, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LblBoneTitle, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblKeepDeposit, 3, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LblKeepBond, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblTiteNextPior, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LblPayPior, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LblTitelastPay, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblLastPayment, 1, 1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblDays, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.DiscountDateFrom, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.DiscountDateto, 2, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'LblDays
        '
        resources.ApplyResources(Me.LblDays, "LblDays")
        Me.LblDays.ForeColor = System.Drawing.Color.Blue
        Me.LblDays.Name = "LblDays"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'DiscountDateFrom
        '
        resources.ApplyResources(Me.DiscountDateFrom, "DiscountDateFrom")
        Me.DiscountDateFrom.Name = "DiscountDateFrom"
        '
        'DiscountDateto
        '
        resources.ApplyResources(Me.DiscountDateto, "DiscountDateto")
        Me.DiscountDateto.Name = "DiscountDateto"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButtInvoiceTemplate
        '
        resources.ApplyResources(Me.ButtInvoiceTemplate, "ButtInvoiceTemplate")
        Me.ButtInvoiceTemplate.Name = "ButtInvoiceTemplate"
        Me.ToolTip1.SetToolTip(Me.ButtInvoiceTemplate, resources.GetString("ButtInvoiceTemplate.ToolTip"))
        Me.ButtInvoiceTemplate.UseVisualStyleBackColor = True
        '
        'ButContract
        '
        resources.ApplyResources(Me.ButContract, "ButContract")
        Me.ButContract.BackColor = System.Drawing.SystemColors.Control
        Me.ButContract.Name = "ButContract"
        Me.ToolTip1.SetToolTip(Me.ButContract, resources.GetString("ButContract.ToolTip"))
        Me.ButContract.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel10)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel5)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel6
        '
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.Controls.Add(Me.TextBox1, 0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.BackColor = System.Drawing.Color.LemonChiffon
        Me.TextBox1.Name = "TextBox1"
        '
        'ComboBox1
        '
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Name = "ComboBox1"
        '
        'OpenFileDialog1
        '
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        Me.OpenFileDialog1.InitialDirectory = "Pictures\House Inspection"
        '
        'Rental_Detail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.CancelBut
        Me.ControlBox = False
        Me.Controls.Add(Me.ButContract)
        Me.Controls.Add(Me.ButtInvoiceTemplate)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.ButMetter)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Rental_Detail"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.NumericPayment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CheckRemine As System.Windows.Forms.CheckBox
    Friend WithEvents CheckNextcountractRemin As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblTenant As System.Windows.Forms.Label
    Friend WithEvents LblTiteEndDate As System.Windows.Forms.Label
    Friend WithEvents MTxtEndDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LblTiteStartDate As System.Windows.Forms.Label
    Friend WithEvents LblTiteCountractEnd As System.Windows.Forms.Label
    Friend WithEvents MTxtCountractDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LblTiteCountract As System.Windows.Forms.Label
    Friend WithEvents TxtCountractNo As System.Windows.Forms.TextBox
    Friend WithEvents LblTitleRental As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtRental As System.Windows.Forms.TextBox
    Friend WithEvents CombUnit As System.Windows.Forms.ComboBox
    Friend WithEvents lblTenantName As System.Windows.Forms.Label
    Friend WithEvents LblLastPayment As System.Windows.Forms.Label
    Friend WithEvents LblPayPior As System.Windows.Forms.Label
    Friend WithEvents LblTitelastPay As System.Windows.Forms.Label
    Friend WithEvents LblTiteNextPior As System.Windows.Forms.Label
    Friend WithEvents LblTitleHouse As System.Windows.Forms.Label
    Friend WithEvents Lblpayment1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NumericPayment As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblPayment2 As System.Windows.Forms.Label
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents ButMetter As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents CheckStopYn As System.Windows.Forms.CheckBox
    Friend WithEvents LblMemoTitle As System.Windows.Forms.Label
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LblKeepBond As System.Windows.Forms.Label
    Friend WithEvents LblBoneTitle As System.Windows.Forms.Label
    Friend WithEvents LblUnit As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CombHow As System.Windows.Forms.ComboBox
    Friend WithEvents CombAccount As System.Windows.Forms.ComboBox
    Friend WithEvents ButAddPP As System.Windows.Forms.Button
    Friend WithEvents ButAddH As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblKeepDeposit As System.Windows.Forms.Label
    Friend WithEvents LblDepositTitle As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DiscountDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DiscountDateto As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LblDays As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CombHouse As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ButtInvoiceTemplate As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButContract As System.Windows.Forms.Button
End Class
