<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NameRanges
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TotalTB = New System.Windows.Forms.TextBox()
        Me.internalLocalChk = New System.Windows.Forms.CheckBox()
        Me.InternalLocalTB = New System.Windows.Forms.TextBox()
        Me.ExternalTB = New System.Windows.Forms.TextBox()
        Me.externalChk = New System.Windows.Forms.CheckBox()
        Me.BrokenText = New System.Windows.Forms.TextBox()
        Me.errorChk = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TotalChk = New System.Windows.Forms.CheckBox()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.cancel_Button = New System.Windows.Forms.Button()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.ExplainButton = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(521, 199)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox1.Size = New System.Drawing.Size(521, 199)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Statistics / Settings"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TotalTB, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.internalLocalChk, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.InternalLocalTB, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ExternalTB, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.externalChk, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BrokenText, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.errorChk, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TotalChk, 2, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(15, 37)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(491, 147)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TotalTB
        '
        Me.TotalTB.BackColor = System.Drawing.SystemColors.Control
        Me.TotalTB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TotalTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.TotalTB.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalTB.Location = New System.Drawing.Point(174, 75)
        Me.TotalTB.Multiline = True
        Me.TotalTB.Name = "TotalTB"
        Me.TotalTB.ReadOnly = True
        Me.TotalTB.Size = New System.Drawing.Size(116, 33)
        Me.TotalTB.TabIndex = 3
        Me.TotalTB.TabStop = False
        '
        'internalLocalChk
        '
        Me.internalLocalChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.internalLocalChk.AutoSize = True
        Me.internalLocalChk.Location = New System.Drawing.Point(296, 41)
        Me.internalLocalChk.Name = "internalLocalChk"
        Me.internalLocalChk.Size = New System.Drawing.Size(137, 25)
        Me.internalLocalChk.TabIndex = 2
        Me.internalLocalChk.Text = "Delete internal"
        Me.internalLocalChk.UseVisualStyleBackColor = True
        '
        'InternalLocalTB
        '
        Me.InternalLocalTB.BackColor = System.Drawing.SystemColors.Control
        Me.InternalLocalTB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.InternalLocalTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.InternalLocalTB.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InternalLocalTB.Location = New System.Drawing.Point(174, 39)
        Me.InternalLocalTB.Multiline = True
        Me.InternalLocalTB.Name = "InternalLocalTB"
        Me.InternalLocalTB.ReadOnly = True
        Me.InternalLocalTB.Size = New System.Drawing.Size(116, 30)
        Me.InternalLocalTB.TabIndex = 5
        Me.InternalLocalTB.TabStop = False
        '
        'ExternalTB
        '
        Me.ExternalTB.BackColor = System.Drawing.SystemColors.Control
        Me.ExternalTB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ExternalTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExternalTB.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExternalTB.Location = New System.Drawing.Point(174, 3)
        Me.ExternalTB.Multiline = True
        Me.ExternalTB.Name = "ExternalTB"
        Me.ExternalTB.ReadOnly = True
        Me.ExternalTB.Size = New System.Drawing.Size(116, 30)
        Me.ExternalTB.TabIndex = 4
        Me.ExternalTB.TabStop = False
        '
        'externalChk
        '
        Me.externalChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.externalChk.AutoSize = True
        Me.externalChk.Location = New System.Drawing.Point(296, 5)
        Me.externalChk.Name = "externalChk"
        Me.externalChk.Size = New System.Drawing.Size(139, 25)
        Me.externalChk.TabIndex = 1
        Me.externalChk.Text = "Delete external"
        Me.externalChk.UseVisualStyleBackColor = True
        '
        'BrokenText
        '
        Me.BrokenText.BackColor = System.Drawing.SystemColors.Control
        Me.BrokenText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BrokenText.Dock = System.Windows.Forms.DockStyle.Top
        Me.BrokenText.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrokenText.Location = New System.Drawing.Point(174, 114)
        Me.BrokenText.Multiline = True
        Me.BrokenText.Name = "BrokenText"
        Me.BrokenText.ReadOnly = True
        Me.BrokenText.Size = New System.Drawing.Size(116, 30)
        Me.BrokenText.TabIndex = 7
        Me.BrokenText.TabStop = False
        '
        'errorChk
        '
        Me.errorChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.errorChk.AutoSize = True
        Me.errorChk.Checked = True
        Me.errorChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.errorChk.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.errorChk.Location = New System.Drawing.Point(296, 116)
        Me.errorChk.Name = "errorChk"
        Me.errorChk.Size = New System.Drawing.Size(133, 25)
        Me.errorChk.TabIndex = 3
        Me.errorChk.Text = "Delete broken"
        Me.errorChk.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 21)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "External:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 21)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Internal:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 21)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Thereof broken:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 21)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Σ Total:"
        '
        'TotalChk
        '
        Me.TotalChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TotalChk.AutoSize = True
        Me.TotalChk.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalChk.Location = New System.Drawing.Point(296, 79)
        Me.TotalChk.Name = "TotalChk"
        Me.TotalChk.Size = New System.Drawing.Size(109, 25)
        Me.TotalChk.TabIndex = 0
        Me.TotalChk.Text = "Delete all"
        Me.TotalChk.UseVisualStyleBackColor = True
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label9)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 335)
        Me.ClosePanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 19, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(521, 76)
        Me.ClosePanel.TabIndex = 2
        '
        'CloseTLP
        '
        Me.CloseTLP.AutoSize = True
        Me.CloseTLP.ColumnCount = 6
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.Controls.Add(Me.ShowShortcutsButton, 0, 0)
        Me.CloseTLP.Controls.Add(Me.cancel_Button, 5, 0)
        Me.CloseTLP.Controls.Add(Me.StartButton, 4, 0)
        Me.CloseTLP.Controls.Add(Me.ExplainButton, 0, 0)
        Me.CloseTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseTLP.Location = New System.Drawing.Point(0, 21)
        Me.CloseTLP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CloseTLP.Name = "CloseTLP"
        Me.CloseTLP.Padding = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.CloseTLP.RowCount = 1
        Me.CloseTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.Size = New System.Drawing.Size(521, 55)
        Me.CloseTLP.TabIndex = 0
        '
        'ShowShortcutsButton
        '
        Me.ShowShortcutsButton.BackColor = System.Drawing.Color.Transparent
        Me.ShowShortcutsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ShowShortcutsButton.FlatAppearance.BorderSize = 0
        Me.ShowShortcutsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShowShortcutsButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowShortcutsButton.Location = New System.Drawing.Point(49, 12)
        Me.ShowShortcutsButton.Name = "ShowShortcutsButton"
        Me.ShowShortcutsButton.Size = New System.Drawing.Size(40, 40)
        Me.ShowShortcutsButton.TabIndex = 1
        Me.ShowShortcutsButton.TabStop = False
        Me.ShowShortcutsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ShowShortcutsButton.UseVisualStyleBackColor = False
        '
        'cancel_Button
        '
        Me.cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancel_Button.Dock = System.Windows.Forms.DockStyle.Top
        Me.cancel_Button.Location = New System.Drawing.Point(431, 12)
        Me.cancel_Button.Name = "cancel_Button"
        Me.cancel_Button.Size = New System.Drawing.Size(87, 40)
        Me.cancel_Button.TabIndex = 3
        Me.cancel_Button.Text = "Cancel"
        Me.cancel_Button.UseVisualStyleBackColor = True
        '
        'StartButton
        '
        Me.StartButton.BackColor = System.Drawing.SystemColors.Window
        Me.StartButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.StartButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartButton.Location = New System.Drawing.Point(339, 12)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(86, 40)
        Me.StartButton.TabIndex = 2
        Me.StartButton.Text = "Delete"
        Me.StartButton.UseVisualStyleBackColor = False
        '
        'ExplainButton
        '
        Me.ExplainButton.BackColor = System.Drawing.Color.Transparent
        Me.ExplainButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ExplainButton.FlatAppearance.BorderSize = 0
        Me.ExplainButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExplainButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExplainButton.Location = New System.Drawing.Point(3, 12)
        Me.ExplainButton.Name = "ExplainButton"
        Me.ExplainButton.Size = New System.Drawing.Size(40, 40)
        Me.ExplainButton.TabIndex = 0
        Me.ExplainButton.TabStop = False
        Me.ExplainButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExplainButton.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Location = New System.Drawing.Point(0, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(521, 2)
        Me.Label9.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 209)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(521, 115)
        Me.Panel2.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox2.Size = New System.Drawing.Size(521, 100)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Unhide Hidden Names"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(15, 37)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(491, 48)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Window
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(3, 4)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 40)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Unhide"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'NameRanges
        '
        Me.AcceptButton = Me.StartButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cancel_Button
        Me.ClientSize = New System.Drawing.Size(541, 421)
        Me.Controls.Add(Me.ClosePanel)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "NameRanges"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Named Ranges / Defined Names"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TotalTB As TextBox
    Friend WithEvents ExternalTB As TextBox
    Friend WithEvents InternalLocalTB As TextBox
    Friend WithEvents BrokenText As TextBox
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents cancel_Button As Button
    Friend WithEvents StartButton As Button
    Friend WithEvents ExplainButton As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents internalLocalChk As CheckBox
    Friend WithEvents externalChk As CheckBox
    Friend WithEvents errorChk As CheckBox
    Friend WithEvents TotalChk As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Button1 As Button
    Friend WithEvents ShowShortcutsButton As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label2 As Label
End Class
