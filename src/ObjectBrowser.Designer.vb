<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObjectBrowser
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
        Dim TreeNodeAdvStyleInfo1 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvStyleInfo = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvStyleInfo()
        Dim TreeNodeAdvSubItemStyleInfo1 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItemStyleInfo = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItemStyleInfo()
        Dim TreeColumnAdvStyleInfo1 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdvStyleInfo = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdvStyleInfo()
        Dim TreeColumnAdv1 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv()
        Dim TreeColumnAdv2 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.MultiColumnTreeView1 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.MultiColumnTreeView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnToggleWorksheetNodes = New System.Windows.Forms.CheckBox()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.GoToWSButton = New System.Windows.Forms.Button()
        Me.ExplainButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.MultiColumnTreeView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Charts", "PivotTables", "Tables", "Other Shapes", "Hyperlinks", "Comments", "Filtered Ranges", "Data Validation", "Conditional Formatting", "Errors"})
        Me.ComboBox1.Location = New System.Drawing.Point(3, 11)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(296, 33)
        Me.ComboBox1.TabIndex = 0
        '
        'MultiColumnTreeView1
        '
        Me.MultiColumnTreeView1.AutoAdjustMultiLineHeight = True
        Me.MultiColumnTreeView1.AutoGenerateColumns = True
        TreeNodeAdvStyleInfo1.CheckBoxTickThickness = 1
        TreeNodeAdvStyleInfo1.CheckColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        TreeNodeAdvStyleInfo1.DisabledCheckColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        TreeNodeAdvStyleInfo1.DisabledOptionButtonColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        TreeNodeAdvStyleInfo1.HoverCheckColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        TreeNodeAdvStyleInfo1.HoverOptionButtonColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(249, Byte), Integer))
        TreeNodeAdvStyleInfo1.IntermediateCheckColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        TreeNodeAdvStyleInfo1.IntermediateDisabledCheckColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        TreeNodeAdvStyleInfo1.IntermediateHoverCheckColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        TreeNodeAdvStyleInfo1.OptionButtonColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        TreeNodeAdvStyleInfo1.SelectedOptionButtonColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        TreeNodeAdvSubItemStyleInfo1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeColumnAdvStyleInfo1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultiColumnTreeView1.BaseStylePairs.AddRange(New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.StyleNamePair() {New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.StyleNamePair("Standard", TreeNodeAdvStyleInfo1), New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.StyleNamePair("Standard - SubItem", TreeNodeAdvSubItemStyleInfo1), New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.StyleNamePair("Standard - Column", TreeColumnAdvStyleInfo1)})
        Me.MultiColumnTreeView1.BeforeTouchSize = New System.Drawing.Size(620, 1131)
        Me.MultiColumnTreeView1.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        TreeColumnAdv1.BorderSides = System.Windows.Forms.Border3DSide.Middle
        TreeColumnAdv1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeColumnAdv1.Highlighted = False
        TreeColumnAdv1.Text = "Sheet Name/Item"
        TreeColumnAdv1.Width = 305
        TreeColumnAdv2.BorderSides = System.Windows.Forms.Border3DSide.Middle
        TreeColumnAdv2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeColumnAdv2.Highlighted = False
        TreeColumnAdv2.Text = "Details"
        TreeColumnAdv2.Width = 305
        Me.MultiColumnTreeView1.Columns.AddRange(New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv() {TreeColumnAdv1, TreeColumnAdv2})
        Me.MultiColumnTreeView1.ColumnsHeaderBackground = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        Me.MultiColumnTreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MultiColumnTreeView1.Filter = Nothing
        Me.MultiColumnTreeView1.FilterLevel = Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.FilterLevel.[Default]
        Me.MultiColumnTreeView1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MultiColumnTreeView1.FullRowSelect = True
        Me.MultiColumnTreeView1.HelpTextControl.BaseThemeName = Nothing
        Me.MultiColumnTreeView1.HelpTextControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MultiColumnTreeView1.HelpTextControl.Location = New System.Drawing.Point(0, 0)
        Me.MultiColumnTreeView1.HelpTextControl.Name = "m_helpText"
        Me.MultiColumnTreeView1.HelpTextControl.Size = New System.Drawing.Size(71, 22)
        Me.MultiColumnTreeView1.HelpTextControl.TabIndex = 0
        Me.MultiColumnTreeView1.HelpTextControl.Text = "help text"
        Me.MultiColumnTreeView1.Location = New System.Drawing.Point(10, 80)
        Me.MultiColumnTreeView1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.MultiColumnTreeView1.Name = "MultiColumnTreeView1"
        Me.MultiColumnTreeView1.Size = New System.Drawing.Size(620, 1131)
        Me.MultiColumnTreeView1.TabIndex = 3
        Me.MultiColumnTreeView1.Text = "MultiColumnTreeView1"
        Me.MultiColumnTreeView1.ThemeStyle.TreeNodeAdvStyle.CheckBoxTickThickness = 0
        Me.MultiColumnTreeView1.ToolTipControl.BackColor = System.Drawing.SystemColors.Info
        Me.MultiColumnTreeView1.ToolTipControl.BaseThemeName = Nothing
        Me.MultiColumnTreeView1.ToolTipControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MultiColumnTreeView1.ToolTipControl.Location = New System.Drawing.Point(0, 0)
        Me.MultiColumnTreeView1.ToolTipControl.Name = "m_toolTip"
        Me.MultiColumnTreeView1.ToolTipControl.Size = New System.Drawing.Size(58, 22)
        Me.MultiColumnTreeView1.ToolTipControl.TabIndex = 1
        Me.MultiColumnTreeView1.ToolTipControl.Text = "toolTip"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(620, 70)
        Me.Panel1.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 60)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(620, 0)
        Me.Panel2.TabIndex = 28
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel3.Size = New System.Drawing.Size(620, 60)
        Me.Panel3.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnToggleWorksheetNodes, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RefreshButton, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(620, 50)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'btnToggleWorksheetNodes
        '
        Me.btnToggleWorksheetNodes.AutoSize = True
        Me.btnToggleWorksheetNodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnToggleWorksheetNodes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnToggleWorksheetNodes.Location = New System.Drawing.Point(305, 3)
        Me.btnToggleWorksheetNodes.Name = "btnToggleWorksheetNodes"
        Me.btnToggleWorksheetNodes.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnToggleWorksheetNodes.Size = New System.Drawing.Size(170, 44)
        Me.btnToggleWorksheetNodes.TabIndex = 1
        Me.btnToggleWorksheetNodes.Text = "Group by sheet"
        Me.btnToggleWorksheetNodes.UseVisualStyleBackColor = True
        '
        'RefreshButton
        '
        Me.RefreshButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RefreshButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RefreshButton.Location = New System.Drawing.Point(481, 5)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(136, 40)
        Me.RefreshButton.TabIndex = 2
        Me.RefreshButton.Text = "Update"
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label1)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 1211)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 16, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(620, 73)
        Me.ClosePanel.TabIndex = 42
        '
        'CloseTLP
        '
        Me.CloseTLP.AutoSize = True
        Me.CloseTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseTLP.ColumnCount = 6
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 59.25926!))
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.74074!))
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.Controls.Add(Me.ShowShortcutsButton, 2, 0)
        Me.CloseTLP.Controls.Add(Me.CloseButton, 5, 0)
        Me.CloseTLP.Controls.Add(Me.GoToWSButton, 1, 0)
        Me.CloseTLP.Controls.Add(Me.ExplainButton, 0, 0)
        Me.CloseTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseTLP.Location = New System.Drawing.Point(0, 18)
        Me.CloseTLP.Name = "CloseTLP"
        Me.CloseTLP.Padding = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.CloseTLP.RowCount = 1
        Me.CloseTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.Size = New System.Drawing.Size(620, 55)
        Me.CloseTLP.TabIndex = 0
        '
        'ShowShortcutsButton
        '
        Me.ShowShortcutsButton.BackColor = System.Drawing.Color.Transparent
        Me.ShowShortcutsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ShowShortcutsButton.FlatAppearance.BorderSize = 0
        Me.ShowShortcutsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShowShortcutsButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowShortcutsButton.Location = New System.Drawing.Point(95, 12)
        Me.ShowShortcutsButton.Name = "ShowShortcutsButton"
        Me.ShowShortcutsButton.Size = New System.Drawing.Size(40, 40)
        Me.ShowShortcutsButton.TabIndex = 2
        Me.ShowShortcutsButton.TabStop = False
        Me.ShowShortcutsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ShowShortcutsButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(516, 12)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(101, 40)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'GoToWSButton
        '
        Me.GoToWSButton.BackColor = System.Drawing.Color.Transparent
        Me.GoToWSButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GoToWSButton.FlatAppearance.BorderSize = 0
        Me.GoToWSButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GoToWSButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GoToWSButton.Location = New System.Drawing.Point(49, 12)
        Me.GoToWSButton.Name = "GoToWSButton"
        Me.GoToWSButton.Size = New System.Drawing.Size(40, 40)
        Me.GoToWSButton.TabIndex = 1
        Me.GoToWSButton.TabStop = False
        Me.GoToWSButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GoToWSButton.UseVisualStyleBackColor = False
        '
        'ExplainButton
        '
        Me.ExplainButton.BackColor = System.Drawing.Color.Transparent
        Me.ExplainButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ExplainButton.FlatAppearance.BorderSize = 0
        Me.ExplainButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExplainButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExplainButton.Location = New System.Drawing.Point(3, 12)
        Me.ExplainButton.Name = "ExplainButton"
        Me.ExplainButton.Size = New System.Drawing.Size(40, 40)
        Me.ExplainButton.TabIndex = 0
        Me.ExplainButton.TabStop = False
        Me.ExplainButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExplainButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(620, 2)
        Me.Label1.TabIndex = 1
        '
        'ObjectBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.MultiColumnTreeView1)
        Me.Controls.Add(Me.ClosePanel)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ObjectBrowser"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(640, 1294)
        CType(Me.MultiColumnTreeView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents MultiColumnTreeView1 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.MultiColumnTreeView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnToggleWorksheetNodes As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents CloseButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents GoToWSButton As Button
    Friend WithEvents ExplainButton As Button
    Friend WithEvents ShowShortcutsButton As Button
    Friend WithEvents RefreshButton As Button
End Class
