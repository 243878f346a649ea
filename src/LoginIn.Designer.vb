<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginIn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginIn))
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtPassword = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtUsername = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButExit = New System.Windows.Forms.Button
        Me.ButLogin = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.LblMessage = New System.Windows.Forms.Label
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AccessibleDescription = Nothing
        Me.TableLayoutPanel6.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel6.BackgroundImage = Nothing
        Me.TableLayoutPanel6.Controls.Add(Me.TxtPassword, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.TxtUsername, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel6.Font = Nothing
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        'TxtPassword
        '
        Me.TxtPassword.AccessibleDescription = Nothing
        Me.TxtPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtPassword, "TxtPassword")
        Me.TxtPassword.BackgroundImage = Nothing
        Me.TxtPassword.Font = Nothing
        Me.TxtPassword.Name = "TxtPassword"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'TxtUsername
        '
        Me.TxtUsername.AccessibleDescription = Nothing
        Me.TxtUsername.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtUsername, "TxtUsername")
        Me.TxtUsername.BackgroundImage = Nothing
        Me.TxtUsername.Font = Nothing
        Me.TxtUsername.Name = "TxtUsername"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'ButExit
        '
        Me.ButExit.AccessibleDescription = Nothing
        Me.ButExit.AccessibleName = Nothing
        resources.ApplyResources(Me.ButExit, "ButExit")
        Me.ButExit.BackgroundImage = Nothing
        Me.ButExit.Font = Nothing
        Me.ButExit.Name = "ButExit"
        Me.ButExit.UseVisualStyleBackColor = True
        '
        'ButLogin
        '
        Me.ButLogin.AccessibleDescription = Nothing
        Me.ButLogin.AccessibleName = Nothing
        resources.ApplyResources(Me.ButLogin, "ButLogin")
        Me.ButLogin.BackgroundImage = Nothing
        Me.ButLogin.Font = Nothing
        Me.ButLogin.Name = "ButLogin"
        Me.ButLogin.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.DarkRed
        Me.Label4.Name = "Label4"
        '
        'LblMessage
        '
        Me.LblMessage.AccessibleDescription = Nothing
        Me.LblMessage.AccessibleName = Nothing
        resources.ApplyResources(Me.LblMessage, "LblMessage")
        Me.LblMessage.BackColor = System.Drawing.Color.Transparent
        Me.LblMessage.ForeColor = System.Drawing.Color.Red
        Me.LblMessage.Name = "LblMessage"
        '
        'LoginIn
        '
        Me.AcceptButton = Me.ButLogin
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.LblMessage)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButExit)
        Me.Controls.Add(Me.ButLogin)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Nothing
        Me.Name = "LoginIn"
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButExit As System.Windows.Forms.Button
    Friend WithEvents ButLogin As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblMessage As System.Windows.Forms.Label
End Class
