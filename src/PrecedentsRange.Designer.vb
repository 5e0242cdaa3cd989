<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrecedentsRange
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
        TreeView1 = New TreeView()
        ClosePanel = New Panel()
        CloseTLP = New TableLayoutPanel()
        ShowShortcutsButton = New Button()
        cancel_Button = New Button()
        GoToWSButton = New Button()
        ExplainButton = New Button()
        Label7 = New Label()
        ClosePanel.SuspendLayout()
        CloseTLP.SuspendLayout()
        SuspendLayout()
        ' 
        ' TreeView1
        ' 
        TreeView1.Dock = DockStyle.Fill
        TreeView1.Location = New Point(10, 10)
        TreeView1.Name = "TreeView1"
        TreeView1.Size = New Size(654, 625)
        TreeView1.TabIndex = 0
        ' 
        ' ClosePanel
        ' 
        ClosePanel.AutoSize = True
        ClosePanel.Controls.Add(CloseTLP)
        ClosePanel.Controls.Add(Label7)
        ClosePanel.Dock = DockStyle.Bottom
        ClosePanel.Location = New Point(10, 635)
        ClosePanel.Margin = New Padding(3, 4, 3, 4)
        ClosePanel.Name = "ClosePanel"
        ClosePanel.Padding = New Padding(0, 15, 0, 0)
        ClosePanel.Size = New Size(654, 74)
        ClosePanel.TabIndex = 1
        ' 
        ' CloseTLP
        ' 
        CloseTLP.AutoSize = True
        CloseTLP.ColumnCount = 6
        CloseTLP.ColumnStyles.Add(New ColumnStyle())
        CloseTLP.ColumnStyles.Add(New ColumnStyle())
        CloseTLP.ColumnStyles.Add(New ColumnStyle())
        CloseTLP.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        CloseTLP.ColumnStyles.Add(New ColumnStyle())
        CloseTLP.ColumnStyles.Add(New ColumnStyle())
        CloseTLP.Controls.Add(ShowShortcutsButton, 2, 0)
        CloseTLP.Controls.Add(cancel_Button, 5, 0)
        CloseTLP.Controls.Add(GoToWSButton, 1, 0)
        CloseTLP.Controls.Add(ExplainButton, 0, 0)
        CloseTLP.Dock = DockStyle.Top
        CloseTLP.Location = New Point(0, 17)
        CloseTLP.Margin = New Padding(3, 4, 3, 4)
        CloseTLP.Name = "CloseTLP"
        CloseTLP.Padding = New Padding(0, 9, 0, 0)
        CloseTLP.RowCount = 1
        CloseTLP.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        CloseTLP.Size = New Size(654, 57)
        CloseTLP.TabIndex = 0
        ' 
        ' ShowShortcutsButton
        ' 
        ShowShortcutsButton.BackColor = Color.Transparent
        ShowShortcutsButton.BackgroundImageLayout = ImageLayout.None
        ShowShortcutsButton.FlatAppearance.BorderSize = 0
        ShowShortcutsButton.FlatStyle = FlatStyle.Flat
        ShowShortcutsButton.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ShowShortcutsButton.Location = New Point(95, 12)
        ShowShortcutsButton.Name = "ShowShortcutsButton"
        ShowShortcutsButton.Size = New Size(40, 40)
        ShowShortcutsButton.TabIndex = 2
        ShowShortcutsButton.TextImageRelation = TextImageRelation.ImageAboveText
        ShowShortcutsButton.UseVisualStyleBackColor = False
        ' 
        ' cancel_Button
        ' 
        cancel_Button.DialogResult = DialogResult.Cancel
        cancel_Button.Dock = DockStyle.Top
        cancel_Button.Location = New Point(564, 12)
        cancel_Button.Name = "cancel_Button"
        cancel_Button.Size = New Size(87, 42)
        cancel_Button.TabIndex = 3
        cancel_Button.Text = "Cancel"
        cancel_Button.UseVisualStyleBackColor = True
        ' 
        ' GoToWSButton
        ' 
        GoToWSButton.BackColor = Color.Transparent
        GoToWSButton.BackgroundImageLayout = ImageLayout.None
        GoToWSButton.FlatAppearance.BorderSize = 0
        GoToWSButton.FlatStyle = FlatStyle.Flat
        GoToWSButton.Font = New Font("Segoe UI", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GoToWSButton.Location = New Point(49, 12)
        GoToWSButton.Name = "GoToWSButton"
        GoToWSButton.Size = New Size(40, 42)
        GoToWSButton.TabIndex = 1
        GoToWSButton.TextImageRelation = TextImageRelation.ImageAboveText
        GoToWSButton.UseVisualStyleBackColor = False
        ' 
        ' ExplainButton
        ' 
        ExplainButton.BackColor = Color.Transparent
        ExplainButton.BackgroundImageLayout = ImageLayout.None
        ExplainButton.FlatAppearance.BorderSize = 0
        ExplainButton.FlatStyle = FlatStyle.Flat
        ExplainButton.Font = New Font("Segoe UI", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ExplainButton.Location = New Point(3, 12)
        ExplainButton.Name = "ExplainButton"
        ExplainButton.Size = New Size(40, 42)
        ExplainButton.TabIndex = 0
        ExplainButton.TextImageRelation = TextImageRelation.ImageAboveText
        ExplainButton.UseVisualStyleBackColor = False
        ' 
        ' Label7
        ' 
        Label7.BackColor = SystemColors.ControlLightLight
        Label7.BorderStyle = BorderStyle.Fixed3D
        Label7.Dock = DockStyle.Top
        Label7.Location = New Point(0, 15)
        Label7.Name = "Label7"
        Label7.Size = New Size(654, 2)
        Label7.TabIndex = 1
        ' 
        ' PrecedentsRange
        ' 
        AutoScaleDimensions = New SizeF(144F, 144F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        BackColor = SystemColors.Control
        CancelButton = cancel_Button
        ClientSize = New Size(674, 719)
        Controls.Add(TreeView1)
        Controls.Add(ClosePanel)
        Font = New Font("Segoe UI", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        MaximizeBox = False
        MinimizeBox = False
        Name = "PrecedentsRange"
        Padding = New Padding(10)
        StartPosition = FormStartPosition.CenterScreen
        Text = "Trace Range Precedents"
        ClosePanel.ResumeLayout(False)
        ClosePanel.PerformLayout()
        CloseTLP.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents cancel_Button As Button
    Friend WithEvents GoToWSButton As Button
    Friend WithEvents ExplainButton As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents ShowShortcutsButton As Button
End Class
