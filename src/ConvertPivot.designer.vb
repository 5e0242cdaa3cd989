Partial Class ConvertPivot
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.refreshButton = New System.Windows.Forms.Button()
        Me.verticalCB = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.hGrandTotalChk = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.horizontalCB = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colChk = New System.Windows.Forms.CheckBox()
        Me.hierarchyChk = New System.Windows.Forms.CheckBox()
        Me.sumChk = New System.Windows.Forms.CheckBox()
        Me.mappingChk = New System.Windows.Forms.CheckBox()
        Me.idChk = New System.Windows.Forms.CheckBox()
        Me.convertButton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.conversionApproachCB = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.GoToWSButton = New System.Windows.Forms.Button()
        Me.ExplainButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.copyRngTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CopRngTextBox = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.copyRngTLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListView1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(10, 34)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(600, 246)
        Me.ListView1.TabIndex = 4
        Me.ListView1.TabStop = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Row Field Level"
        Me.ColumnHeader1.Width = 238
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Field Name"
        Me.ColumnHeader2.Width = 164
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Format as"
        Me.ColumnHeader3.Width = 180
        '
        'refreshButton
        '
        Me.refreshButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.refreshButton.Location = New System.Drawing.Point(196, 42)
        Me.refreshButton.Name = "refreshButton"
        Me.refreshButton.Size = New System.Drawing.Size(187, 40)
        Me.refreshButton.TabIndex = 1
        Me.refreshButton.Text = "Update"
        Me.refreshButton.UseVisualStyleBackColor = True
        '
        'verticalCB
        '
        Me.verticalCB.Dock = System.Windows.Forms.DockStyle.Right
        Me.verticalCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.verticalCB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.verticalCB.FormattingEnabled = True
        Me.verticalCB.Location = New System.Drawing.Point(371, 3)
        Me.verticalCB.Name = "verticalCB"
        Me.verticalCB.Size = New System.Drawing.Size(226, 33)
        Me.verticalCB.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 756)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(620, 303)
        Me.Panel2.TabIndex = 3
        Me.Panel2.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.Panel7)
        Me.GroupBox2.Controls.Add(Me.ListView2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.GroupBox2.Size = New System.Drawing.Size(620, 303)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        '
        'Panel7
        '
        Me.Panel7.AutoSize = True
        Me.Panel7.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel7.Controls.Add(Me.TableLayoutPanel6)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(10, 198)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(0, 10, 0, 1)
        Me.Panel7.Size = New System.Drawing.Size(600, 95)
        Me.Panel7.TabIndex = 29
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 56.54362!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.45638!))
        Me.TableLayoutPanel3.Controls.Add(Me.hGrandTotalChk, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 49)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(600, 45)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'hGrandTotalChk
        '
        Me.hGrandTotalChk.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.hGrandTotalChk, 2)
        Me.hGrandTotalChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hGrandTotalChk.Location = New System.Drawing.Point(3, 13)
        Me.hGrandTotalChk.Name = "hGrandTotalChk"
        Me.hGrandTotalChk.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.hGrandTotalChk.Size = New System.Drawing.Size(594, 29)
        Me.hGrandTotalChk.TabIndex = 23
        Me.hGrandTotalChk.Text = "Add 'Grand Total' column (Level 0)"
        Me.hGrandTotalChk.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.horizontalCB, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 10)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(600, 39)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'horizontalCB
        '
        Me.horizontalCB.Dock = System.Windows.Forms.DockStyle.Right
        Me.horizontalCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.horizontalCB.FormattingEnabled = True
        Me.horizontalCB.Location = New System.Drawing.Point(366, 3)
        Me.horizontalCB.Name = "horizontalCB"
        Me.horizontalCB.Size = New System.Drawing.Size(226, 33)
        Me.horizontalCB.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(10, 4, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(306, 39)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Add groups / outline onwards from"
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListView2.FullRowSelect = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(10, 24)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(600, 174)
        Me.ListView2.TabIndex = 4
        Me.ListView2.TabStop = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Column Field Level"
        Me.ColumnHeader4.Width = 231
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Field Name"
        Me.ColumnHeader5.Width = 180
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Format as"
        Me.ColumnHeader6.Width = 180
        '
        'colChk
        '
        Me.colChk.AutoSize = True
        Me.colChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.colChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colChk.Location = New System.Drawing.Point(0, 10)
        Me.colChk.Name = "colChk"
        Me.colChk.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.colChk.Size = New System.Drawing.Size(620, 29)
        Me.colChk.TabIndex = 22
        Me.colChk.Text = "Column / Horizontal Hierarchy"
        Me.colChk.UseVisualStyleBackColor = True
        '
        'hierarchyChk
        '
        Me.hierarchyChk.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.hierarchyChk, 2)
        Me.hierarchyChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hierarchyChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hierarchyChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hierarchyChk.Location = New System.Drawing.Point(3, 83)
        Me.hierarchyChk.Name = "hierarchyChk"
        Me.hierarchyChk.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.hierarchyChk.Size = New System.Drawing.Size(594, 29)
        Me.hierarchyChk.TabIndex = 2
        Me.hierarchyChk.Text = "Exclude repetitive subtotal rows"
        Me.hierarchyChk.UseVisualStyleBackColor = True
        '
        'sumChk
        '
        Me.sumChk.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.sumChk, 2)
        Me.sumChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sumChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sumChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sumChk.Location = New System.Drawing.Point(3, 48)
        Me.sumChk.Name = "sumChk"
        Me.sumChk.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.sumChk.Size = New System.Drawing.Size(594, 29)
        Me.sumChk.TabIndex = 0
        Me.sumChk.Text = "Use SUM instead of SUBTOTAL functions"
        Me.sumChk.UseVisualStyleBackColor = True
        '
        'mappingChk
        '
        Me.mappingChk.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.mappingChk, 2)
        Me.mappingChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mappingChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mappingChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mappingChk.Location = New System.Drawing.Point(3, 13)
        Me.mappingChk.Name = "mappingChk"
        Me.mappingChk.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.mappingChk.Size = New System.Drawing.Size(594, 29)
        Me.mappingChk.TabIndex = 1
        Me.mappingChk.Text = "Include mapping information (tabular form)"
        Me.mappingChk.UseVisualStyleBackColor = True
        '
        'idChk
        '
        Me.idChk.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.idChk, 2)
        Me.idChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.idChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.idChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.idChk.Location = New System.Drawing.Point(3, 118)
        Me.idChk.Name = "idChk"
        Me.idChk.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.idChk.Size = New System.Drawing.Size(594, 29)
        Me.idChk.TabIndex = 3
        Me.idChk.Text = "Create a separate 'ID column'"
        Me.idChk.UseVisualStyleBackColor = True
        '
        'convertButton
        '
        Me.convertButton.BackColor = System.Drawing.SystemColors.Window
        Me.convertButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.convertButton.Location = New System.Drawing.Point(427, 3)
        Me.convertButton.Name = "convertButton"
        Me.convertButton.Size = New System.Drawing.Size(190, 40)
        Me.convertButton.TabIndex = 40
        Me.convertButton.Text = "Convert"
        Me.convertButton.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.ListView1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 159)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox1.Size = New System.Drawing.Size(620, 558)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Row / Vertical Hierarchy"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel5.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(10, 280)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Panel5.Size = New System.Drawing.Size(600, 268)
        Me.Panel5.TabIndex = 28
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.mappingChk, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.conversionApproachCB, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.hierarchyChk, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.idChk, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.sumChk, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 49)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(600, 209)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'conversionApproachCB
        '
        Me.conversionApproachCB.Dock = System.Windows.Forms.DockStyle.Right
        Me.conversionApproachCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.conversionApproachCB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.conversionApproachCB.FormattingEnabled = True
        Me.conversionApproachCB.Items.AddRange(New Object() {"Values", "SUMIFS / COUNTIFS (beta)", "GETPIVOTDATA (beta)", "Cube Formulas (CUBEVALUE and CUBEMEMBER)"})
        Me.conversionApproachCB.Location = New System.Drawing.Point(211, 173)
        Me.conversionApproachCB.Name = "ComboBox1"
        Me.conversionApproachCB.Size = New System.Drawing.Size(386, 33)
        Me.conversionApproachCB.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 177)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 25)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "For values use:"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.verticalCB, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 10)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(600, 39)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(10, 4, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(305, 29)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Format as 'Subtotal Row': Level 1 to"
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(10, 1059)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Panel4.Size = New System.Drawing.Size(620, 66)
        Me.Panel4.TabIndex = 4
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.convertButton, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(620, 46)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.Controls.Add(Me.colChk)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(10, 717)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel6.Size = New System.Drawing.Size(620, 39)
        Me.Panel6.TabIndex = 2
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label1)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 1139)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(620, 71)
        Me.ClosePanel.TabIndex = 5
        '
        'CloseTLP
        '
        Me.CloseTLP.AutoSize = True
        Me.CloseTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseTLP.ColumnCount = 5
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.Controls.Add(Me.ShowShortcutsButton, 2, 0)
        Me.CloseTLP.Controls.Add(Me.CloseButton, 4, 0)
        Me.CloseTLP.Controls.Add(Me.GoToWSButton, 1, 0)
        Me.CloseTLP.Controls.Add(Me.ExplainButton, 0, 0)
        Me.CloseTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseTLP.Location = New System.Drawing.Point(0, 16)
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
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(532, 12)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(85, 40)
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
        Me.Label1.Location = New System.Drawing.Point(0, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(620, 1)
        Me.Label1.TabIndex = 1
        '
        'Panel8
        '
        Me.Panel8.AutoSize = True
        Me.Panel8.Controls.Add(Me.GroupBox3)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel8.Location = New System.Drawing.Point(10, 10)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Panel8.Size = New System.Drawing.Size(620, 149)
        Me.Panel8.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.copyRngTLP)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Location = New System.Drawing.Point(0, 10)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox3.Size = New System.Drawing.Size(620, 129)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "PivotTable"
        '
        'copyRngTLP
        '
        Me.copyRngTLP.AutoSize = True
        Me.copyRngTLP.ColumnCount = 3
        Me.copyRngTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.copyRngTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.copyRngTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.copyRngTLP.Controls.Add(Me.Button1, 0, 1)
        Me.copyRngTLP.Controls.Add(Me.refreshButton, 1, 1)
        Me.copyRngTLP.Controls.Add(Me.CopRngTextBox, 0, 0)
        Me.copyRngTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.copyRngTLP.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.copyRngTLP.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.copyRngTLP.Location = New System.Drawing.Point(10, 34)
        Me.copyRngTLP.Name = "copyRngTLP"
        Me.copyRngTLP.RowCount = 2
        Me.copyRngTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.copyRngTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.copyRngTLP.Size = New System.Drawing.Size(600, 85)
        Me.copyRngTLP.TabIndex = 31
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(3, 42)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(187, 40)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Select"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CopRngTextBox
        '
        Me.CopRngTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CopRngTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CopRngTextBox.CausesValidation = False
        Me.copyRngTLP.SetColumnSpan(Me.CopRngTextBox, 3)
        Me.CopRngTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CopRngTextBox.Location = New System.Drawing.Point(4, 4)
        Me.CopRngTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.CopRngTextBox.Name = "CopRngTextBox"
        Me.CopRngTextBox.ReadOnly = True
        Me.CopRngTextBox.Size = New System.Drawing.Size(592, 31)
        Me.CopRngTextBox.TabIndex = 1
        Me.CopRngTextBox.TabStop = False
        '
        'ConvertPivot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.ClosePanel)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel8)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ConvertPivot"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(640, 1220)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.copyRngTLP.ResumeLayout(False)
        Me.copyRngTLP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
