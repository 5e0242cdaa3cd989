<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Guidance_WF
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.HomeButton = New System.Windows.Forms.Button()
        Me.AllToolsButton = New System.Windows.Forms.Button()
        Me.PracticeFilesButton = New System.Windows.Forms.Button()
        Me.BlogButton = New System.Windows.Forms.Button()
        Me.ContactButton = New System.Windows.Forms.Button()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.cancel_Button = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(518, 61)
        Me.Panel1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.Label3.Size = New System.Drawing.Size(518, 61)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Find guides, practice files and news on our website, or check for a newer version."
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.HomeButton, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.AllToolsButton, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PracticeFilesButton, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.BlogButton, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ContactButton, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.UpdateButton, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 71)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(518, 138)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'HomeButton
        '
        Me.HomeButton.BackColor = System.Drawing.SystemColors.Window
        Me.HomeButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HomeButton.Location = New System.Drawing.Point(3, 3)
        Me.HomeButton.Name = "HomeButton"
        Me.HomeButton.Size = New System.Drawing.Size(253, 40)
        Me.HomeButton.TabIndex = 0
        Me.HomeButton.Text = "Website Home"
        Me.HomeButton.UseVisualStyleBackColor = False
        '
        'AllToolsButton
        '
        Me.AllToolsButton.BackColor = System.Drawing.SystemColors.Window
        Me.AllToolsButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AllToolsButton.Location = New System.Drawing.Point(262, 3)
        Me.AllToolsButton.Name = "AllToolsButton"
        Me.AllToolsButton.Size = New System.Drawing.Size(253, 40)
        Me.AllToolsButton.TabIndex = 1
        Me.AllToolsButton.Text = "All Tools"
        Me.AllToolsButton.UseVisualStyleBackColor = False
        '
        'PracticeFilesButton
        '
        Me.PracticeFilesButton.BackColor = System.Drawing.SystemColors.Window
        Me.PracticeFilesButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PracticeFilesButton.Location = New System.Drawing.Point(3, 49)
        Me.PracticeFilesButton.Name = "PracticeFilesButton"
        Me.PracticeFilesButton.Size = New System.Drawing.Size(253, 40)
        Me.PracticeFilesButton.TabIndex = 2
        Me.PracticeFilesButton.Text = "Practice Files"
        Me.PracticeFilesButton.UseVisualStyleBackColor = False
        '
        'BlogButton
        '
        Me.BlogButton.BackColor = System.Drawing.SystemColors.Window
        Me.BlogButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlogButton.Location = New System.Drawing.Point(262, 49)
        Me.BlogButton.Name = "BlogButton"
        Me.BlogButton.Size = New System.Drawing.Size(253, 40)
        Me.BlogButton.TabIndex = 3
        Me.BlogButton.Text = "Blog"
        Me.BlogButton.UseVisualStyleBackColor = False
        '
        'ContactButton
        '
        Me.ContactButton.BackColor = System.Drawing.SystemColors.Window
        Me.ContactButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactButton.Location = New System.Drawing.Point(3, 95)
        Me.ContactButton.Name = "ContactButton"
        Me.ContactButton.Size = New System.Drawing.Size(253, 40)
        Me.ContactButton.TabIndex = 4
        Me.ContactButton.Text = "Contact Us"
        Me.ContactButton.UseVisualStyleBackColor = False
        '
        'UpdateButton
        '
        Me.UpdateButton.BackColor = System.Drawing.SystemColors.Window
        Me.UpdateButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UpdateButton.Location = New System.Drawing.Point(262, 95)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(253, 40)
        Me.UpdateButton.TabIndex = 5
        Me.UpdateButton.Text = "Check for Updates"
        Me.UpdateButton.UseVisualStyleBackColor = False
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label7)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 223)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(518, 72)
        Me.ClosePanel.TabIndex = 2
        '
        'CloseTLP
        '
        Me.CloseTLP.AutoSize = True
        Me.CloseTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseTLP.ColumnCount = 3
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.Controls.Add(Me.ShowShortcutsButton, 0, 0)
        Me.CloseTLP.Controls.Add(Me.cancel_Button, 2, 0)
        Me.CloseTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseTLP.Location = New System.Drawing.Point(0, 17)
        Me.CloseTLP.Name = "CloseTLP"
        Me.CloseTLP.Padding = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.CloseTLP.RowCount = 1
        Me.CloseTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.Size = New System.Drawing.Size(518, 55)
        Me.CloseTLP.TabIndex = 0
        '
        'ShowShortcutsButton
        '
        Me.ShowShortcutsButton.BackColor = System.Drawing.Color.Transparent
        Me.ShowShortcutsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ShowShortcutsButton.FlatAppearance.BorderSize = 0
        Me.ShowShortcutsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShowShortcutsButton.Location = New System.Drawing.Point(3, 12)
        Me.ShowShortcutsButton.Name = "ShowShortcutsButton"
        Me.ShowShortcutsButton.Size = New System.Drawing.Size(40, 40)
        Me.ShowShortcutsButton.TabIndex = 0
        Me.ShowShortcutsButton.TabStop = False
        Me.ShowShortcutsButton.UseVisualStyleBackColor = False
        '
        'cancel_Button
        '
        Me.cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancel_Button.Dock = System.Windows.Forms.DockStyle.Top
        Me.cancel_Button.Location = New System.Drawing.Point(430, 12)
        Me.cancel_Button.Name = "cancel_Button"
        Me.cancel_Button.Size = New System.Drawing.Size(85, 40)
        Me.cancel_Button.TabIndex = 1
        Me.cancel_Button.Text = "Close"
        Me.cancel_Button.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Location = New System.Drawing.Point(0, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(518, 2)
        Me.Label7.TabIndex = 1
        '
        'Guidance_WF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.CancelButton = Me.cancel_Button
        Me.ClientSize = New System.Drawing.Size(538, 305)
        Me.Controls.Add(Me.ClosePanel)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Guidance_WF"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Guidance"
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents HomeButton As Button
    Friend WithEvents AllToolsButton As Button
    Friend WithEvents PracticeFilesButton As Button
    Friend WithEvents BlogButton As Button
    Friend WithEvents ContactButton As Button
    Friend WithEvents UpdateButton As Button
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents ShowShortcutsButton As Button
    Friend WithEvents cancel_Button As Button
    Friend WithEvents Label7 As Label
End Class
