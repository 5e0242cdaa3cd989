<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CreateLinksToSheetsForm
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
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.updateFromSelection = New System.Windows.Forms.Button()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.VerticalCheck = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.DynamicLinkCheck = New System.Windows.Forms.RadioButton()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ExplainButton = New System.Windows.Forms.Button()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.cancel_Button = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(10, 9)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.Panel5.Size = New System.Drawing.Size(570, 146)
        Me.Panel5.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox1.Size = New System.Drawing.Size(570, 131)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Output Range"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.Button1, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.updateFromSelection, 1, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(10, 32)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(550, 89)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(4, 44)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 40)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Select"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel5.SetColumnSpan(Me.TextBox1, 2)
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(4, 5)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(542, 29)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.TabStop = False
        '
        'updateFromSelection
        '
        Me.updateFromSelection.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.updateFromSelection.Location = New System.Drawing.Point(99, 44)
        Me.updateFromSelection.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.updateFromSelection.Name = "updateFromSelection"
        Me.updateFromSelection.Size = New System.Drawing.Size(87, 40)
        Me.updateFromSelection.TabIndex = 5
        Me.updateFromSelection.Text = "Change"
        Me.updateFromSelection.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton6.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton6.Location = New System.Drawing.Point(10, 59)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Padding = New System.Windows.Forms.Padding(5, 0, 0, 2)
        Me.RadioButton6.Size = New System.Drawing.Size(550, 27)
        Me.RadioButton6.TabIndex = 13
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Horizontal (left/right)"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'VerticalCheck
        '
        Me.VerticalCheck.AutoSize = True
        Me.VerticalCheck.Checked = True
        Me.VerticalCheck.Dock = System.Windows.Forms.DockStyle.Top
        Me.VerticalCheck.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VerticalCheck.Location = New System.Drawing.Point(10, 32)
        Me.VerticalCheck.Name = "VerticalCheck"
        Me.VerticalCheck.Padding = New System.Windows.Forms.Padding(5, 0, 0, 2)
        Me.VerticalCheck.Size = New System.Drawing.Size(550, 27)
        Me.VerticalCheck.TabIndex = 12
        Me.VerticalCheck.TabStop = True
        Me.VerticalCheck.Text = "Vertical (top/bottom)"
        Me.VerticalCheck.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 266)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.Panel2.Size = New System.Drawing.Size(570, 111)
        Me.Panel2.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.RadioButton6)
        Me.GroupBox2.Controls.Add(Me.VerticalCheck)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox2.Size = New System.Drawing.Size(570, 96)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Output Direction"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(10, 59)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 2)
        Me.RadioButton2.Size = New System.Drawing.Size(550, 27)
        Me.RadioButton2.TabIndex = 9
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Hyperlinks"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'DynamicLinkCheck
        '
        Me.DynamicLinkCheck.AutoSize = True
        Me.DynamicLinkCheck.Checked = True
        Me.DynamicLinkCheck.Dock = System.Windows.Forms.DockStyle.Top
        Me.DynamicLinkCheck.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DynamicLinkCheck.Location = New System.Drawing.Point(10, 32)
        Me.DynamicLinkCheck.Name = "DynamicLinkCheck"
        Me.DynamicLinkCheck.Padding = New System.Windows.Forms.Padding(5, 0, 0, 2)
        Me.DynamicLinkCheck.Size = New System.Drawing.Size(550, 27)
        Me.DynamicLinkCheck.TabIndex = 8
        Me.DynamicLinkCheck.TabStop = True
        Me.DynamicLinkCheck.Text = "Dynamic cell links"
        Me.DynamicLinkCheck.UseVisualStyleBackColor = True
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label7)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 384)
        Me.ClosePanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Size = New System.Drawing.Size(570, 57)
        Me.ClosePanel.TabIndex = 14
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
        Me.CloseTLP.Controls.Add(Me.ExplainButton, 0, 0)
        Me.CloseTLP.Controls.Add(Me.ShowShortcutsButton, 2, 0)
        Me.CloseTLP.Controls.Add(Me.StartButton, 4, 0)
        Me.CloseTLP.Controls.Add(Me.cancel_Button, 5, 0)
        Me.CloseTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseTLP.Location = New System.Drawing.Point(0, 2)
        Me.CloseTLP.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CloseTLP.Name = "CloseTLP"
        Me.CloseTLP.Padding = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.CloseTLP.RowCount = 1
        Me.CloseTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.Size = New System.Drawing.Size(570, 55)
        Me.CloseTLP.TabIndex = 15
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
        'StartButton
        '
        Me.StartButton.BackColor = System.Drawing.SystemColors.Window
        Me.StartButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.StartButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartButton.Location = New System.Drawing.Point(388, 12)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(86, 40)
        Me.StartButton.TabIndex = 18
        Me.StartButton.Text = "Create"
        Me.StartButton.UseVisualStyleBackColor = False
        '
        'cancel_Button
        '
        Me.cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancel_Button.Dock = System.Windows.Forms.DockStyle.Top
        Me.cancel_Button.Location = New System.Drawing.Point(480, 12)
        Me.cancel_Button.Name = "cancel_Button"
        Me.cancel_Button.Size = New System.Drawing.Size(87, 40)
        Me.cancel_Button.TabIndex = 19
        Me.cancel_Button.Text = "Cancel"
        Me.cancel_Button.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(570, 2)
        Me.Label7.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.Controls.Add(Me.GroupBox3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(10, 155)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.Panel4.Size = New System.Drawing.Size(570, 111)
        Me.Panel4.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.DynamicLinkCheck)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox3.Size = New System.Drawing.Size(570, 96)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Output As"
        '
        'CreateLinksToSheetsForm
        '
        Me.AcceptButton = Me.StartButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cancel_Button
        Me.ClientSize = New System.Drawing.Size(590, 451)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.ClosePanel)
        Me.Controls.Add(Me.Panel5)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateLinksToSheetsForm"
        Me.Padding = New System.Windows.Forms.Padding(10, 9, 10, 10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create List of Sheet Names"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel5 As Panel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents VerticalCheck As RadioButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents DynamicLinkCheck As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents cancel_Button As Button
    Friend WithEvents StartButton As Button
    Friend WithEvents ExplainButton As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Button1 As Button
    Friend WithEvents updateFromSelection As Button
    Friend WithEvents ShowShortcutsButton As Button
End Class
