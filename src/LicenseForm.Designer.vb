<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseForm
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
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.cancel_Button = New System.Windows.Forms.Button()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.labelValidityPeriod = New System.Windows.Forms.Label()
        Me.textBoxValidityPeriod = New System.Windows.Forms.TextBox()
        Me.textBoxKey = New System.Windows.Forms.TextBox()
        Me.labelStatus = New System.Windows.Forms.Label()
        Me.labelIsTrial = New System.Windows.Forms.Label()
        Me.textBoxStatus = New System.Windows.Forms.TextBox()
        Me.textBoxIsTrial = New System.Windows.Forms.TextBox()
        Me.labelDaysRemaining = New System.Windows.Forms.Label()
        Me.textBoxDays = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.textBoxUser = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.labelKey = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label9)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 226)
        Me.ClosePanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(529, 79)
        Me.ClosePanel.TabIndex = 50
        '
        'CloseTLP
        '
        Me.CloseTLP.AutoSize = True
        Me.CloseTLP.ColumnCount = 5
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 99.99999!))
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.Controls.Add(Me.cancel_Button, 4, 0)
        Me.CloseTLP.Controls.Add(Me.StartButton, 3, 0)
        Me.CloseTLP.Controls.Add(Me.LinkLabel1, 2, 0)
        Me.CloseTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseTLP.Location = New System.Drawing.Point(0, 22)
        Me.CloseTLP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CloseTLP.Name = "CloseTLP"
        Me.CloseTLP.Padding = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.CloseTLP.RowCount = 1
        Me.CloseTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.Size = New System.Drawing.Size(529, 57)
        Me.CloseTLP.TabIndex = 0
        '
        'cancel_Button
        '
        Me.cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancel_Button.Dock = System.Windows.Forms.DockStyle.Top
        Me.cancel_Button.Location = New System.Drawing.Point(439, 13)
        Me.cancel_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cancel_Button.Name = "cancel_Button"
        Me.cancel_Button.Size = New System.Drawing.Size(87, 40)
        Me.cancel_Button.TabIndex = 1
        Me.cancel_Button.Text = "Cancel"
        Me.cancel_Button.UseVisualStyleBackColor = True
        '
        'StartButton
        '
        Me.StartButton.BackColor = System.Drawing.SystemColors.Window
        Me.StartButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.StartButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartButton.Location = New System.Drawing.Point(243, 13)
        Me.StartButton.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(190, 40)
        Me.StartButton.TabIndex = 0
        Me.StartButton.Text = "Enter / Change Key"
        Me.StartButton.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 22)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(115, 21)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Buy license key"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Location = New System.Drawing.Point(0, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(529, 2)
        Me.Label9.TabIndex = 1
        '
        'labelValidityPeriod
        '
        Me.labelValidityPeriod.AutoSize = True
        Me.labelValidityPeriod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelValidityPeriod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelValidityPeriod.Location = New System.Drawing.Point(4, 132)
        Me.labelValidityPeriod.Margin = New System.Windows.Forms.Padding(4)
        Me.labelValidityPeriod.Name = "labelValidityPeriod"
        Me.labelValidityPeriod.Size = New System.Drawing.Size(122, 24)
        Me.labelValidityPeriod.TabIndex = 2
        Me.labelValidityPeriod.Text = "Expires on:"
        Me.labelValidityPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'textBoxValidityPeriod
        '
        Me.textBoxValidityPeriod.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.textBoxValidityPeriod.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxValidityPeriod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textBoxValidityPeriod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textBoxValidityPeriod.Location = New System.Drawing.Point(134, 133)
        Me.textBoxValidityPeriod.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textBoxValidityPeriod.Name = "textBoxValidityPeriod"
        Me.textBoxValidityPeriod.ReadOnly = True
        Me.textBoxValidityPeriod.Size = New System.Drawing.Size(379, 22)
        Me.textBoxValidityPeriod.TabIndex = 16
        '
        'textBoxKey
        '
        Me.textBoxKey.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.textBoxKey.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textBoxKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textBoxKey.Location = New System.Drawing.Point(134, 5)
        Me.textBoxKey.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textBoxKey.Name = "textBoxKey"
        Me.textBoxKey.ReadOnly = True
        Me.textBoxKey.Size = New System.Drawing.Size(379, 22)
        Me.textBoxKey.TabIndex = 18
        '
        'labelStatus
        '
        Me.labelStatus.AutoSize = True
        Me.labelStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelStatus.Location = New System.Drawing.Point(4, 68)
        Me.labelStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.labelStatus.Name = "labelStatus"
        Me.labelStatus.Size = New System.Drawing.Size(122, 24)
        Me.labelStatus.TabIndex = 24
        Me.labelStatus.Text = "Status:"
        Me.labelStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelIsTrial
        '
        Me.labelIsTrial.AutoSize = True
        Me.labelIsTrial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelIsTrial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelIsTrial.Location = New System.Drawing.Point(4, 100)
        Me.labelIsTrial.Margin = New System.Windows.Forms.Padding(4)
        Me.labelIsTrial.Name = "labelIsTrial"
        Me.labelIsTrial.Size = New System.Drawing.Size(122, 24)
        Me.labelIsTrial.TabIndex = 25
        Me.labelIsTrial.Text = "Type:"
        Me.labelIsTrial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'textBoxStatus
        '
        Me.textBoxStatus.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.textBoxStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textBoxStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textBoxStatus.Location = New System.Drawing.Point(134, 69)
        Me.textBoxStatus.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textBoxStatus.Name = "textBoxStatus"
        Me.textBoxStatus.ReadOnly = True
        Me.textBoxStatus.Size = New System.Drawing.Size(379, 22)
        Me.textBoxStatus.TabIndex = 26
        '
        'textBoxIsTrial
        '
        Me.textBoxIsTrial.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.textBoxIsTrial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxIsTrial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textBoxIsTrial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textBoxIsTrial.Location = New System.Drawing.Point(134, 101)
        Me.textBoxIsTrial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textBoxIsTrial.Name = "textBoxIsTrial"
        Me.textBoxIsTrial.ReadOnly = True
        Me.textBoxIsTrial.Size = New System.Drawing.Size(379, 22)
        Me.textBoxIsTrial.TabIndex = 27
        '
        'labelDaysRemaining
        '
        Me.labelDaysRemaining.AutoSize = True
        Me.labelDaysRemaining.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelDaysRemaining.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelDaysRemaining.Location = New System.Drawing.Point(4, 164)
        Me.labelDaysRemaining.Margin = New System.Windows.Forms.Padding(4)
        Me.labelDaysRemaining.Name = "labelDaysRemaining"
        Me.labelDaysRemaining.Size = New System.Drawing.Size(122, 24)
        Me.labelDaysRemaining.TabIndex = 28
        Me.labelDaysRemaining.Text = "Days remaining:"
        Me.labelDaysRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'textBoxDays
        '
        Me.textBoxDays.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.textBoxDays.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxDays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textBoxDays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textBoxDays.Location = New System.Drawing.Point(134, 165)
        Me.textBoxDays.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textBoxDays.Name = "textBoxDays"
        Me.textBoxDays.ReadOnly = True
        Me.textBoxDays.Size = New System.Drawing.Size(379, 22)
        Me.textBoxDays.TabIndex = 29
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label4.Location = New System.Drawing.Point(4, 36)
        Me.label4.Margin = New System.Windows.Forms.Padding(4)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(122, 24)
        Me.label4.TabIndex = 34
        Me.label4.Text = "User:"
        Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'textBoxUser
        '
        Me.textBoxUser.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.textBoxUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBoxUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textBoxUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textBoxUser.Location = New System.Drawing.Point(134, 37)
        Me.textBoxUser.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textBoxUser.Name = "textBoxUser"
        Me.textBoxUser.ReadOnly = True
        Me.textBoxUser.Size = New System.Drawing.Size(379, 22)
        Me.textBoxUser.TabIndex = 35
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.labelKey, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.label4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.textBoxDays, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.textBoxUser, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.textBoxValidityPeriod, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.textBoxIsTrial, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.labelStatus, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.textBoxStatus, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.labelIsTrial, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.labelValidityPeriod, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.textBoxKey, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.labelDaysRemaining, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(517, 192)
        Me.TableLayoutPanel1.TabIndex = 44
        '
        'labelKey
        '
        Me.labelKey.AutoSize = True
        Me.labelKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelKey.Location = New System.Drawing.Point(4, 4)
        Me.labelKey.Margin = New System.Windows.Forms.Padding(4)
        Me.labelKey.Name = "labelKey"
        Me.labelKey.Size = New System.Drawing.Size(122, 24)
        Me.labelKey.TabIndex = 0
        Me.labelKey.Text = "Key:"
        Me.labelKey.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(529, 204)
        Me.Panel1.TabIndex = 51
        '
        'LicenseForm
        '
        Me.AcceptButton = Me.StartButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cancel_Button
        Me.ClientSize = New System.Drawing.Size(549, 315)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ClosePanel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseForm"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License"
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.CloseTLP.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents cancel_Button As Button
    Friend WithEvents StartButton As Button
    Friend WithEvents Label9 As Label
    Private WithEvents labelValidityPeriod As Label
    Private WithEvents textBoxValidityPeriod As TextBox
    Private WithEvents textBoxKey As TextBox
    Private WithEvents labelStatus As Label
    Private WithEvents labelIsTrial As Label
    Private WithEvents textBoxStatus As TextBox
    Private WithEvents textBoxIsTrial As TextBox
    Private WithEvents labelDaysRemaining As Label
    Private WithEvents textBoxDays As TextBox
    Private WithEvents label4 As Label
    Private WithEvents textBoxUser As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents labelKey As Label
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
