<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ModifySelection
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.selRNGTB = New System.Windows.Forms.TextBox()
        Me.rResBox = New System.Windows.Forms.TextBox()
        Me.cResBox = New System.Windows.Forms.TextBox()
        Me.rOffBox = New System.Windows.Forms.TextBox()
        Me.cOffBox = New System.Windows.Forms.TextBox()
        Me.moveColCustomButton = New System.Windows.Forms.Button()
        Me.moveColLeftButton = New System.Windows.Forms.Button()
        Me.moveColRightButton = New System.Windows.Forms.Button()
        Me.moveRowUpButton = New System.Windows.Forms.Button()
        Me.moveRowDownButton = New System.Windows.Forms.Button()
        Me.resizeGB = New System.Windows.Forms.GroupBox()
        Me.resizeTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.resizeColTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.resizeEntireColButton = New System.Windows.Forms.Button()
        Me.resizeColCustomButton = New System.Windows.Forms.Button()
        Me.resizeColAddButton = New System.Windows.Forms.Button()
        Me.resizeColRemoveButton = New System.Windows.Forms.Button()
        Me.resizeRowTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.resizeRowAddButton = New System.Windows.Forms.Button()
        Me.resizeRowCustomButton = New System.Windows.Forms.Button()
        Me.resizeEntireRowButton = New System.Windows.Forms.Button()
        Me.resizeRowRemoveButton = New System.Windows.Forms.Button()
        Me.keepColRefsButton = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.selectionTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.addToSelMemoryButton = New System.Windows.Forms.Button()
        Me.updateFromSelectionButton = New System.Windows.Forms.Button()
        Me.selInitialRNGButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.movePanel = New System.Windows.Forms.Panel()
        Me.moveGB = New System.Windows.Forms.GroupBox()
        Me.moveTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.moveColTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.moveRowTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.moveRowCustomButton = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.alignGB = New System.Windows.Forms.GroupBox()
        Me.alignPatternTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.keepRowRefsButton = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.otherGB = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.NonVisibleCellsOnlyButton = New System.Windows.Forms.Button()
        Me.NonBlanksButton = New System.Windows.Forms.Button()
        Me.blanksButton = New System.Windows.Forms.Button()
        Me.visibleCellsOnlyButton = New System.Windows.Forms.Button()
        Me.transposeButton = New System.Windows.Forms.Button()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.GoToWSButton = New System.Windows.Forms.Button()
        Me.ExplainButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FormulasOnlyButton = New System.Windows.Forms.Button()
        Me.ValuesOnlyButton = New System.Windows.Forms.Button()
        Me.resizeGB.SuspendLayout()
        Me.resizeTLP.SuspendLayout()
        Me.resizeColTLP.SuspendLayout()
        Me.resizeRowTLP.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.selectionTLP.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.movePanel.SuspendLayout()
        Me.moveGB.SuspendLayout()
        Me.moveTLP.SuspendLayout()
        Me.moveColTLP.SuspendLayout()
        Me.moveRowTLP.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.alignGB.SuspendLayout()
        Me.alignPatternTLP.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.otherGB.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'selRNGTB
        '
        Me.selRNGTB.BackColor = System.Drawing.SystemColors.Window
        Me.selRNGTB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.selRNGTB.CausesValidation = False
        Me.selectionTLP.SetColumnSpan(Me.selRNGTB, 3)
        Me.selRNGTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.selRNGTB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.selRNGTB.Location = New System.Drawing.Point(4, 4)
        Me.selRNGTB.Margin = New System.Windows.Forms.Padding(4)
        Me.selRNGTB.Name = "selRNGTB"
        Me.selRNGTB.ReadOnly = True
        Me.selRNGTB.Size = New System.Drawing.Size(572, 31)
        Me.selRNGTB.TabIndex = 0
        '
        'rResBox
        '
        Me.rResBox.Location = New System.Drawing.Point(518, 1011)
        Me.rResBox.Margin = New System.Windows.Forms.Padding(4)
        Me.rResBox.Name = "rResBox"
        Me.rResBox.Size = New System.Drawing.Size(46, 31)
        Me.rResBox.TabIndex = 7
        Me.rResBox.TabStop = False
        Me.rResBox.Text = "0"
        Me.rResBox.Visible = False
        '
        'cResBox
        '
        Me.cResBox.Location = New System.Drawing.Point(576, 1011)
        Me.cResBox.Margin = New System.Windows.Forms.Padding(4)
        Me.cResBox.Name = "cResBox"
        Me.cResBox.Size = New System.Drawing.Size(42, 31)
        Me.cResBox.TabIndex = 8
        Me.cResBox.TabStop = False
        Me.cResBox.Text = "0"
        Me.cResBox.Visible = False
        '
        'rOffBox
        '
        Me.rOffBox.Location = New System.Drawing.Point(518, 968)
        Me.rOffBox.Margin = New System.Windows.Forms.Padding(4)
        Me.rOffBox.Name = "rOffBox"
        Me.rOffBox.Size = New System.Drawing.Size(46, 31)
        Me.rOffBox.TabIndex = 9
        Me.rOffBox.TabStop = False
        Me.rOffBox.Text = "0"
        Me.rOffBox.Visible = False
        '
        'cOffBox
        '
        Me.cOffBox.Location = New System.Drawing.Point(576, 968)
        Me.cOffBox.Margin = New System.Windows.Forms.Padding(4)
        Me.cOffBox.Name = "cOffBox"
        Me.cOffBox.Size = New System.Drawing.Size(42, 31)
        Me.cOffBox.TabIndex = 10
        Me.cOffBox.TabStop = False
        Me.cOffBox.Text = "0"
        Me.cOffBox.Visible = False
        '
        'moveColCustomButton
        '
        Me.moveColCustomButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveColCustomButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.moveColCustomButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moveColCustomButton.Location = New System.Drawing.Point(186, 25)
        Me.moveColCustomButton.Margin = New System.Windows.Forms.Padding(4)
        Me.moveColCustomButton.Name = "moveColCustomButton"
        Me.moveColCustomButton.Size = New System.Drawing.Size(85, 35)
        Me.moveColCustomButton.TabIndex = 3
        Me.moveColCustomButton.Text = "n"
        Me.moveColCustomButton.UseVisualStyleBackColor = True
        '
        'moveColLeftButton
        '
        Me.moveColLeftButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveColLeftButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.moveColLeftButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moveColLeftButton.Location = New System.Drawing.Point(4, 25)
        Me.moveColLeftButton.Margin = New System.Windows.Forms.Padding(4)
        Me.moveColLeftButton.Name = "moveColLeftButton"
        Me.moveColLeftButton.Size = New System.Drawing.Size(83, 35)
        Me.moveColLeftButton.TabIndex = 1
        Me.moveColLeftButton.Text = "←"
        Me.moveColLeftButton.UseVisualStyleBackColor = True
        '
        'moveColRightButton
        '
        Me.moveColRightButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveColRightButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.moveColRightButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moveColRightButton.Location = New System.Drawing.Point(95, 25)
        Me.moveColRightButton.Margin = New System.Windows.Forms.Padding(4)
        Me.moveColRightButton.Name = "moveColRightButton"
        Me.moveColRightButton.Size = New System.Drawing.Size(83, 35)
        Me.moveColRightButton.TabIndex = 2
        Me.moveColRightButton.Text = "→"
        Me.moveColRightButton.UseVisualStyleBackColor = True
        '
        'moveRowUpButton
        '
        Me.moveRowUpButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveRowUpButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.moveRowUpButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moveRowUpButton.Location = New System.Drawing.Point(4, 25)
        Me.moveRowUpButton.Margin = New System.Windows.Forms.Padding(4)
        Me.moveRowUpButton.Name = "moveRowUpButton"
        Me.moveRowUpButton.Size = New System.Drawing.Size(83, 35)
        Me.moveRowUpButton.TabIndex = 1
        Me.moveRowUpButton.Text = "↑"
        Me.moveRowUpButton.UseVisualStyleBackColor = True
        '
        'moveRowDownButton
        '
        Me.moveRowDownButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveRowDownButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.moveRowDownButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moveRowDownButton.Location = New System.Drawing.Point(95, 25)
        Me.moveRowDownButton.Margin = New System.Windows.Forms.Padding(4)
        Me.moveRowDownButton.Name = "moveRowDownButton"
        Me.moveRowDownButton.Size = New System.Drawing.Size(83, 35)
        Me.moveRowDownButton.TabIndex = 2
        Me.moveRowDownButton.Text = "↓"
        Me.moveRowDownButton.UseVisualStyleBackColor = True
        '
        'resizeGB
        '
        Me.resizeGB.AutoSize = True
        Me.resizeGB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeGB.Controls.Add(Me.resizeTLP)
        Me.resizeGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.resizeGB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeGB.Location = New System.Drawing.Point(10, 9)
        Me.resizeGB.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeGB.Name = "resizeGB"
        Me.resizeGB.Padding = New System.Windows.Forms.Padding(15, 16, 15, 16)
        Me.resizeGB.Size = New System.Drawing.Size(600, 163)
        Me.resizeGB.TabIndex = 3
        Me.resizeGB.TabStop = False
        Me.resizeGB.Text = "Resize (2)"
        '
        'resizeTLP
        '
        Me.resizeTLP.AutoSize = True
        Me.resizeTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeTLP.ColumnCount = 3
        Me.resizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.resizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.resizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.resizeTLP.Controls.Add(Me.resizeColTLP, 2, 0)
        Me.resizeTLP.Controls.Add(Me.resizeRowTLP, 0, 0)
        Me.resizeTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.resizeTLP.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeTLP.Location = New System.Drawing.Point(15, 40)
        Me.resizeTLP.Name = "resizeTLP"
        Me.resizeTLP.RowCount = 1
        Me.resizeTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.resizeTLP.Size = New System.Drawing.Size(570, 107)
        Me.resizeTLP.TabIndex = 3
        '
        'resizeColTLP
        '
        Me.resizeColTLP.AutoSize = True
        Me.resizeColTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeColTLP.ColumnCount = 3
        Me.resizeColTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.resizeColTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.resizeColTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.resizeColTLP.Controls.Add(Me.Label3, 0, 0)
        Me.resizeColTLP.Controls.Add(Me.resizeEntireColButton, 0, 2)
        Me.resizeColTLP.Controls.Add(Me.resizeColCustomButton, 2, 1)
        Me.resizeColTLP.Controls.Add(Me.resizeColAddButton, 1, 1)
        Me.resizeColTLP.Controls.Add(Me.resizeColRemoveButton, 0, 1)
        Me.resizeColTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.resizeColTLP.Location = New System.Drawing.Point(295, 0)
        Me.resizeColTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.resizeColTLP.Name = "resizeColTLP"
        Me.resizeColTLP.RowCount = 3
        Me.resizeColTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.resizeColTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.resizeColTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.resizeColTLP.Size = New System.Drawing.Size(275, 107)
        Me.resizeColTLP.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.resizeColTLP.SetColumnSpan(Me.Label3, 3)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(267, 21)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Column"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'resizeEntireColButton
        '
        Me.resizeEntireColButton.AutoSize = True
        Me.resizeEntireColButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeColTLP.SetColumnSpan(Me.resizeEntireColButton, 3)
        Me.resizeEntireColButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.resizeEntireColButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeEntireColButton.Location = New System.Drawing.Point(4, 68)
        Me.resizeEntireColButton.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeEntireColButton.Name = "resizeEntireColButton"
        Me.resizeEntireColButton.Size = New System.Drawing.Size(267, 35)
        Me.resizeEntireColButton.TabIndex = 4
        Me.resizeEntireColButton.Text = "Entire Column"
        Me.resizeEntireColButton.UseVisualStyleBackColor = True
        '
        'resizeColCustomButton
        '
        Me.resizeColCustomButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeColCustomButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.resizeColCustomButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeColCustomButton.Location = New System.Drawing.Point(186, 25)
        Me.resizeColCustomButton.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeColCustomButton.Name = "resizeColCustomButton"
        Me.resizeColCustomButton.Size = New System.Drawing.Size(85, 35)
        Me.resizeColCustomButton.TabIndex = 3
        Me.resizeColCustomButton.Text = "n"
        Me.resizeColCustomButton.UseVisualStyleBackColor = True
        '
        'resizeColAddButton
        '
        Me.resizeColAddButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeColAddButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.resizeColAddButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeColAddButton.Location = New System.Drawing.Point(95, 25)
        Me.resizeColAddButton.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeColAddButton.Name = "resizeColAddButton"
        Me.resizeColAddButton.Size = New System.Drawing.Size(83, 35)
        Me.resizeColAddButton.TabIndex = 2
        Me.resizeColAddButton.Text = "→"
        Me.resizeColAddButton.UseVisualStyleBackColor = True
        '
        'resizeColRemoveButton
        '
        Me.resizeColRemoveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeColRemoveButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.resizeColRemoveButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeColRemoveButton.Location = New System.Drawing.Point(4, 25)
        Me.resizeColRemoveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeColRemoveButton.Name = "resizeColRemoveButton"
        Me.resizeColRemoveButton.Size = New System.Drawing.Size(83, 35)
        Me.resizeColRemoveButton.TabIndex = 1
        Me.resizeColRemoveButton.Text = "←"
        Me.resizeColRemoveButton.UseVisualStyleBackColor = True
        '
        'resizeRowTLP
        '
        Me.resizeRowTLP.AutoSize = True
        Me.resizeRowTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeRowTLP.ColumnCount = 3
        Me.resizeRowTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.resizeRowTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.resizeRowTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.resizeRowTLP.Controls.Add(Me.Label6, 0, 0)
        Me.resizeRowTLP.Controls.Add(Me.resizeRowAddButton, 1, 1)
        Me.resizeRowTLP.Controls.Add(Me.resizeRowCustomButton, 2, 1)
        Me.resizeRowTLP.Controls.Add(Me.resizeEntireRowButton, 0, 2)
        Me.resizeRowTLP.Controls.Add(Me.resizeRowRemoveButton, 0, 1)
        Me.resizeRowTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.resizeRowTLP.Location = New System.Drawing.Point(0, 0)
        Me.resizeRowTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.resizeRowTLP.Name = "resizeRowTLP"
        Me.resizeRowTLP.RowCount = 3
        Me.resizeRowTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.resizeRowTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.resizeRowTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.resizeRowTLP.Size = New System.Drawing.Size(275, 107)
        Me.resizeRowTLP.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.resizeRowTLP.SetColumnSpan(Me.Label6, 3)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(267, 21)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Row"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'resizeRowAddButton
        '
        Me.resizeRowAddButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeRowAddButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.resizeRowAddButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeRowAddButton.Location = New System.Drawing.Point(95, 25)
        Me.resizeRowAddButton.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeRowAddButton.Name = "resizeRowAddButton"
        Me.resizeRowAddButton.Size = New System.Drawing.Size(83, 35)
        Me.resizeRowAddButton.TabIndex = 2
        Me.resizeRowAddButton.Text = "↓"
        Me.resizeRowAddButton.UseVisualStyleBackColor = True
        '
        'resizeRowCustomButton
        '
        Me.resizeRowCustomButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeRowCustomButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.resizeRowCustomButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeRowCustomButton.Location = New System.Drawing.Point(186, 25)
        Me.resizeRowCustomButton.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeRowCustomButton.Name = "resizeRowCustomButton"
        Me.resizeRowCustomButton.Size = New System.Drawing.Size(85, 35)
        Me.resizeRowCustomButton.TabIndex = 3
        Me.resizeRowCustomButton.Text = "n"
        Me.resizeRowCustomButton.UseVisualStyleBackColor = True
        '
        'resizeEntireRowButton
        '
        Me.resizeEntireRowButton.AutoSize = True
        Me.resizeEntireRowButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeRowTLP.SetColumnSpan(Me.resizeEntireRowButton, 3)
        Me.resizeEntireRowButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.resizeEntireRowButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeEntireRowButton.Location = New System.Drawing.Point(4, 68)
        Me.resizeEntireRowButton.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeEntireRowButton.Name = "resizeEntireRowButton"
        Me.resizeEntireRowButton.Size = New System.Drawing.Size(267, 35)
        Me.resizeEntireRowButton.TabIndex = 4
        Me.resizeEntireRowButton.Text = "Entire Row"
        Me.resizeEntireRowButton.UseVisualStyleBackColor = True
        '
        'resizeRowRemoveButton
        '
        Me.resizeRowRemoveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.resizeRowRemoveButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.resizeRowRemoveButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.resizeRowRemoveButton.Location = New System.Drawing.Point(4, 25)
        Me.resizeRowRemoveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.resizeRowRemoveButton.Name = "resizeRowRemoveButton"
        Me.resizeRowRemoveButton.Size = New System.Drawing.Size(83, 35)
        Me.resizeRowRemoveButton.TabIndex = 1
        Me.resizeRowRemoveButton.Text = "↑"
        Me.resizeRowRemoveButton.UseVisualStyleBackColor = True
        '
        'keepColRefsButton
        '
        Me.keepColRefsButton.AutoSize = True
        Me.keepColRefsButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.keepColRefsButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.keepColRefsButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.keepColRefsButton.Location = New System.Drawing.Point(4, 25)
        Me.keepColRefsButton.Margin = New System.Windows.Forms.Padding(4)
        Me.keepColRefsButton.Name = "keepColRefsButton"
        Me.keepColRefsButton.Size = New System.Drawing.Size(267, 35)
        Me.keepColRefsButton.TabIndex = 1
        Me.keepColRefsButton.Text = "First Range's Rows"
        Me.keepColRefsButton.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.AutoSize = True
        Me.GroupBox4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox4.Controls.Add(Me.selectionTLP)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox4.Size = New System.Drawing.Size(600, 131)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Initial Range"
        '
        'selectionTLP
        '
        Me.selectionTLP.AutoSize = True
        Me.selectionTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.selectionTLP.ColumnCount = 3
        Me.selectionTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.selectionTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.selectionTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.selectionTLP.Controls.Add(Me.addToSelMemoryButton, 2, 1)
        Me.selectionTLP.Controls.Add(Me.updateFromSelectionButton, 1, 1)
        Me.selectionTLP.Controls.Add(Me.selRNGTB, 0, 0)
        Me.selectionTLP.Controls.Add(Me.selInitialRNGButton, 0, 1)
        Me.selectionTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.selectionTLP.Location = New System.Drawing.Point(10, 34)
        Me.selectionTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.selectionTLP.Name = "selectionTLP"
        Me.selectionTLP.RowCount = 2
        Me.selectionTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.selectionTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.selectionTLP.Size = New System.Drawing.Size(580, 87)
        Me.selectionTLP.TabIndex = 0
        '
        'addToSelMemoryButton
        '
        Me.addToSelMemoryButton.BackColor = System.Drawing.Color.Transparent
        Me.addToSelMemoryButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.addToSelMemoryButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.addToSelMemoryButton.Location = New System.Drawing.Point(390, 43)
        Me.addToSelMemoryButton.Margin = New System.Windows.Forms.Padding(4)
        Me.addToSelMemoryButton.Name = "addToSelMemoryButton"
        Me.addToSelMemoryButton.Size = New System.Drawing.Size(186, 40)
        Me.addToSelMemoryButton.TabIndex = 3
        Me.addToSelMemoryButton.Text = "Selection Memory"
        Me.addToSelMemoryButton.UseCompatibleTextRendering = True
        Me.addToSelMemoryButton.UseVisualStyleBackColor = False
        '
        'updateFromSelectionButton
        '
        Me.updateFromSelectionButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.updateFromSelectionButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.updateFromSelectionButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.updateFromSelectionButton.Location = New System.Drawing.Point(197, 43)
        Me.updateFromSelectionButton.Margin = New System.Windows.Forms.Padding(4)
        Me.updateFromSelectionButton.Name = "updateFromSelectionButton"
        Me.updateFromSelectionButton.Size = New System.Drawing.Size(185, 40)
        Me.updateFromSelectionButton.TabIndex = 2
        Me.updateFromSelectionButton.Text = "Update"
        Me.updateFromSelectionButton.UseVisualStyleBackColor = True
        '
        'selInitialRNGButton
        '
        Me.selInitialRNGButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.selInitialRNGButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.selInitialRNGButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.selInitialRNGButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.selInitialRNGButton.Location = New System.Drawing.Point(4, 43)
        Me.selInitialRNGButton.Margin = New System.Windows.Forms.Padding(4)
        Me.selInitialRNGButton.Name = "selInitialRNGButton"
        Me.selInitialRNGButton.Size = New System.Drawing.Size(185, 40)
        Me.selInitialRNGButton.TabIndex = 1
        Me.selInitialRNGButton.Text = "Select"
        Me.selInitialRNGButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.resizeGB)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 333)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10, 9, 10, 23)
        Me.Panel1.Size = New System.Drawing.Size(620, 195)
        Me.Panel1.TabIndex = 3
        '
        'movePanel
        '
        Me.movePanel.AutoSize = True
        Me.movePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.movePanel.Controls.Add(Me.moveGB)
        Me.movePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.movePanel.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.movePanel.Location = New System.Drawing.Point(10, 181)
        Me.movePanel.Name = "movePanel"
        Me.movePanel.Padding = New System.Windows.Forms.Padding(10, 9, 10, 23)
        Me.movePanel.Size = New System.Drawing.Size(620, 152)
        Me.movePanel.TabIndex = 2
        '
        'moveGB
        '
        Me.moveGB.AutoSize = True
        Me.moveGB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveGB.Controls.Add(Me.moveTLP)
        Me.moveGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.moveGB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moveGB.Location = New System.Drawing.Point(10, 9)
        Me.moveGB.Margin = New System.Windows.Forms.Padding(4)
        Me.moveGB.Name = "moveGB"
        Me.moveGB.Padding = New System.Windows.Forms.Padding(15, 16, 15, 16)
        Me.moveGB.Size = New System.Drawing.Size(600, 120)
        Me.moveGB.TabIndex = 2
        Me.moveGB.TabStop = False
        Me.moveGB.Text = "Move (1)"
        '
        'moveTLP
        '
        Me.moveTLP.AutoSize = True
        Me.moveTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveTLP.ColumnCount = 3
        Me.moveTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.moveTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.moveTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.moveTLP.Controls.Add(Me.moveColTLP, 2, 0)
        Me.moveTLP.Controls.Add(Me.moveRowTLP, 0, 0)
        Me.moveTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.moveTLP.Location = New System.Drawing.Point(15, 40)
        Me.moveTLP.Name = "moveTLP"
        Me.moveTLP.RowCount = 1
        Me.moveTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.moveTLP.Size = New System.Drawing.Size(570, 64)
        Me.moveTLP.TabIndex = 2
        '
        'moveColTLP
        '
        Me.moveColTLP.AutoSize = True
        Me.moveColTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveColTLP.ColumnCount = 3
        Me.moveColTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.moveColTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.moveColTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.moveColTLP.Controls.Add(Me.moveColCustomButton, 2, 1)
        Me.moveColTLP.Controls.Add(Me.moveColRightButton, 1, 1)
        Me.moveColTLP.Controls.Add(Me.moveColLeftButton, 0, 1)
        Me.moveColTLP.Controls.Add(Me.Label4, 0, 0)
        Me.moveColTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.moveColTLP.Location = New System.Drawing.Point(295, 0)
        Me.moveColTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.moveColTLP.Name = "moveColTLP"
        Me.moveColTLP.RowCount = 2
        Me.moveColTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.moveColTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.moveColTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.moveColTLP.Size = New System.Drawing.Size(275, 64)
        Me.moveColTLP.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.moveColTLP.SetColumnSpan(Me.Label4, 3)
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 0)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(267, 21)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Column"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'moveRowTLP
        '
        Me.moveRowTLP.AutoSize = True
        Me.moveRowTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveRowTLP.ColumnCount = 3
        Me.moveRowTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.moveRowTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.moveRowTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.moveRowTLP.Controls.Add(Me.moveRowCustomButton, 2, 1)
        Me.moveRowTLP.Controls.Add(Me.moveRowDownButton, 1, 1)
        Me.moveRowTLP.Controls.Add(Me.moveRowUpButton, 0, 1)
        Me.moveRowTLP.Controls.Add(Me.Label5, 0, 0)
        Me.moveRowTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.moveRowTLP.Location = New System.Drawing.Point(0, 0)
        Me.moveRowTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.moveRowTLP.Name = "moveRowTLP"
        Me.moveRowTLP.RowCount = 2
        Me.moveRowTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.moveRowTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.moveRowTLP.Size = New System.Drawing.Size(275, 64)
        Me.moveRowTLP.TabIndex = 1
        '
        'moveRowCustomButton
        '
        Me.moveRowCustomButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.moveRowCustomButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.moveRowCustomButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moveRowCustomButton.Location = New System.Drawing.Point(186, 25)
        Me.moveRowCustomButton.Margin = New System.Windows.Forms.Padding(4)
        Me.moveRowCustomButton.Name = "moveRowCustomButton"
        Me.moveRowCustomButton.Size = New System.Drawing.Size(85, 35)
        Me.moveRowCustomButton.TabIndex = 3
        Me.moveRowCustomButton.Text = "n"
        Me.moveRowCustomButton.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.moveRowTLP.SetColumnSpan(Me.Label5, 3)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(267, 21)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Row"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.alignGB)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 528)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10, 9, 10, 23)
        Me.Panel2.Size = New System.Drawing.Size(620, 152)
        Me.Panel2.TabIndex = 4
        '
        'alignGB
        '
        Me.alignGB.AutoSize = True
        Me.alignGB.Controls.Add(Me.alignPatternTLP)
        Me.alignGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.alignGB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.alignGB.Location = New System.Drawing.Point(10, 9)
        Me.alignGB.Margin = New System.Windows.Forms.Padding(4)
        Me.alignGB.Name = "alignGB"
        Me.alignGB.Padding = New System.Windows.Forms.Padding(15, 16, 15, 16)
        Me.alignGB.Size = New System.Drawing.Size(600, 120)
        Me.alignGB.TabIndex = 4
        Me.alignGB.TabStop = False
        Me.alignGB.Text = "Align Pattern (3)"
        '
        'alignPatternTLP
        '
        Me.alignPatternTLP.AutoSize = True
        Me.alignPatternTLP.ColumnCount = 3
        Me.alignPatternTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.alignPatternTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.alignPatternTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.alignPatternTLP.Controls.Add(Me.Label2, 2, 0)
        Me.alignPatternTLP.Controls.Add(Me.Label1, 0, 0)
        Me.alignPatternTLP.Controls.Add(Me.keepColRefsButton, 0, 1)
        Me.alignPatternTLP.Controls.Add(Me.keepRowRefsButton, 2, 1)
        Me.alignPatternTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.alignPatternTLP.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.alignPatternTLP.Location = New System.Drawing.Point(15, 40)
        Me.alignPatternTLP.Name = "alignPatternTLP"
        Me.alignPatternTLP.RowCount = 2
        Me.alignPatternTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.alignPatternTLP.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.alignPatternTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.alignPatternTLP.Size = New System.Drawing.Size(570, 64)
        Me.alignPatternTLP.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(299, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(267, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Column"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Row"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'keepRowRefsButton
        '
        Me.keepRowRefsButton.AutoSize = True
        Me.keepRowRefsButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.keepRowRefsButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.keepRowRefsButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.keepRowRefsButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.keepRowRefsButton.Location = New System.Drawing.Point(299, 25)
        Me.keepRowRefsButton.Margin = New System.Windows.Forms.Padding(4)
        Me.keepRowRefsButton.Name = "keepRowRefsButton"
        Me.keepRowRefsButton.Size = New System.Drawing.Size(267, 35)
        Me.keepRowRefsButton.TabIndex = 3
        Me.keepRowRefsButton.Text = "First Range's Columns"
        Me.keepRowRefsButton.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.Controls.Add(Me.GroupBox4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(10, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(10, 10, 10, 30)
        Me.Panel5.Size = New System.Drawing.Size(620, 171)
        Me.Panel5.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.AutoSize = True
        Me.Panel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel8.Controls.Add(Me.otherGB)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(10, 680)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(10, 9, 10, 23)
        Me.Panel8.Size = New System.Drawing.Size(620, 280)
        Me.Panel8.TabIndex = 5
        '
        'otherGB
        '
        Me.otherGB.AutoSize = True
        Me.otherGB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.otherGB.Controls.Add(Me.TableLayoutPanel9)
        Me.otherGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.otherGB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.otherGB.Location = New System.Drawing.Point(10, 9)
        Me.otherGB.Margin = New System.Windows.Forms.Padding(4)
        Me.otherGB.Name = "otherGB"
        Me.otherGB.Padding = New System.Windows.Forms.Padding(15, 16, 15, 16)
        Me.otherGB.Size = New System.Drawing.Size(600, 248)
        Me.otherGB.TabIndex = 5
        Me.otherGB.TabStop = False
        Me.otherGB.Text = "Other Options (4)"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.ValuesOnlyButton, 1, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.FormulasOnlyButton, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.NonVisibleCellsOnlyButton, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.NonBlanksButton, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.blanksButton, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.visibleCellsOnlyButton, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.transposeButton, 0, 4)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(15, 40)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 5
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(570, 192)
        Me.TableLayoutPanel9.TabIndex = 5
        '
        'NonVisibleCellsOnlyButton
        '
        Me.NonVisibleCellsOnlyButton.AutoSize = True
        Me.NonVisibleCellsOnlyButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NonVisibleCellsOnlyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.NonVisibleCellsOnlyButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.NonVisibleCellsOnlyButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NonVisibleCellsOnlyButton.Location = New System.Drawing.Point(289, 4)
        Me.NonVisibleCellsOnlyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NonVisibleCellsOnlyButton.Name = "NonVisibleCellsOnlyButton"
        Me.NonVisibleCellsOnlyButton.Size = New System.Drawing.Size(277, 35)
        Me.NonVisibleCellsOnlyButton.TabIndex = 4
        Me.NonVisibleCellsOnlyButton.Text = "Non-Visible Cells"
        Me.NonVisibleCellsOnlyButton.UseVisualStyleBackColor = True
        '
        'NonBlanksButton
        '
        Me.NonBlanksButton.AutoSize = True
        Me.NonBlanksButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NonBlanksButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.NonBlanksButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.NonBlanksButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NonBlanksButton.Location = New System.Drawing.Point(289, 47)
        Me.NonBlanksButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NonBlanksButton.Name = "NonBlanksButton"
        Me.NonBlanksButton.Size = New System.Drawing.Size(277, 35)
        Me.NonBlanksButton.TabIndex = 2
        Me.NonBlanksButton.Text = "Non-Blanks"
        Me.NonBlanksButton.UseVisualStyleBackColor = True
        '
        'blanksButton
        '
        Me.blanksButton.AutoSize = True
        Me.blanksButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.blanksButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.blanksButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.blanksButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.blanksButton.Location = New System.Drawing.Point(4, 47)
        Me.blanksButton.Margin = New System.Windows.Forms.Padding(4)
        Me.blanksButton.Name = "blanksButton"
        Me.blanksButton.Size = New System.Drawing.Size(277, 35)
        Me.blanksButton.TabIndex = 3
        Me.blanksButton.Text = "Blanks"
        Me.blanksButton.UseVisualStyleBackColor = True
        '
        'visibleCellsOnlyButton
        '
        Me.visibleCellsOnlyButton.AutoSize = True
        Me.visibleCellsOnlyButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.visibleCellsOnlyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.visibleCellsOnlyButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.visibleCellsOnlyButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.visibleCellsOnlyButton.Location = New System.Drawing.Point(4, 4)
        Me.visibleCellsOnlyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.visibleCellsOnlyButton.Name = "visibleCellsOnlyButton"
        Me.visibleCellsOnlyButton.Size = New System.Drawing.Size(277, 35)
        Me.visibleCellsOnlyButton.TabIndex = 1
        Me.visibleCellsOnlyButton.Text = "Visible Cells"
        Me.visibleCellsOnlyButton.UseVisualStyleBackColor = True
        '
        'transposeButton
        '
        Me.transposeButton.AutoSize = True
        Me.transposeButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.transposeButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.transposeButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.transposeButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.transposeButton.Location = New System.Drawing.Point(4, 153)
        Me.transposeButton.Margin = New System.Windows.Forms.Padding(4)
        Me.transposeButton.Name = "transposeButton"
        Me.transposeButton.Size = New System.Drawing.Size(277, 35)
        Me.transposeButton.TabIndex = 0
        Me.transposeButton.Text = "Transpose"
        Me.transposeButton.UseVisualStyleBackColor = True
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label7)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 1090)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(620, 71)
        Me.ClosePanel.TabIndex = 6
        '
        'CloseTLP
        '
        Me.CloseTLP.AutoSize = True
        Me.CloseTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseTLP.ColumnCount = 5
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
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
        Me.CloseTLP.TabIndex = 6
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
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Location = New System.Drawing.Point(0, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(620, 1)
        Me.Label7.TabIndex = 1
        '
        'FormulasOnlyButton
        '
        Me.FormulasOnlyButton.AutoSize = True
        Me.FormulasOnlyButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormulasOnlyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormulasOnlyButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormulasOnlyButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormulasOnlyButton.Location = New System.Drawing.Point(4, 90)
        Me.FormulasOnlyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.FormulasOnlyButton.Name = "FormulasOnlyButton"
        Me.FormulasOnlyButton.Size = New System.Drawing.Size(277, 35)
        Me.FormulasOnlyButton.TabIndex = 5
        Me.FormulasOnlyButton.Text = "Formulas"
        Me.FormulasOnlyButton.UseVisualStyleBackColor = True
        '
        'ValuesOnlyButton
        '
        Me.ValuesOnlyButton.AutoSize = True
        Me.ValuesOnlyButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ValuesOnlyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ValuesOnlyButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.ValuesOnlyButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValuesOnlyButton.Location = New System.Drawing.Point(289, 90)
        Me.ValuesOnlyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ValuesOnlyButton.Name = "ValuesOnlyButton"
        Me.ValuesOnlyButton.Size = New System.Drawing.Size(277, 35)
        Me.ValuesOnlyButton.TabIndex = 6
        Me.ValuesOnlyButton.Text = "Values"
        Me.ValuesOnlyButton.UseVisualStyleBackColor = True
        '
        'ModifySelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CausesValidation = False
        Me.Controls.Add(Me.ClosePanel)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.movePanel)
        Me.Controls.Add(Me.rOffBox)
        Me.Controls.Add(Me.cResBox)
        Me.Controls.Add(Me.cOffBox)
        Me.Controls.Add(Me.rResBox)
        Me.Controls.Add(Me.Panel5)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ModifySelection"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(640, 1171)
        Me.resizeGB.ResumeLayout(False)
        Me.resizeGB.PerformLayout()
        Me.resizeTLP.ResumeLayout(False)
        Me.resizeTLP.PerformLayout()
        Me.resizeColTLP.ResumeLayout(False)
        Me.resizeColTLP.PerformLayout()
        Me.resizeRowTLP.ResumeLayout(False)
        Me.resizeRowTLP.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.selectionTLP.ResumeLayout(False)
        Me.selectionTLP.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.movePanel.ResumeLayout(False)
        Me.movePanel.PerformLayout()
        Me.moveGB.ResumeLayout(False)
        Me.moveGB.PerformLayout()
        Me.moveTLP.ResumeLayout(False)
        Me.moveTLP.PerformLayout()
        Me.moveColTLP.ResumeLayout(False)
        Me.moveColTLP.PerformLayout()
        Me.moveRowTLP.ResumeLayout(False)
        Me.moveRowTLP.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.alignGB.ResumeLayout(False)
        Me.alignGB.PerformLayout()
        Me.alignPatternTLP.ResumeLayout(False)
        Me.alignPatternTLP.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.otherGB.ResumeLayout(False)
        Me.otherGB.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents selRNGTB As TextBox
    Friend WithEvents rResBox As TextBox
    Friend WithEvents cResBox As TextBox
    Friend WithEvents rOffBox As TextBox
    Friend WithEvents cOffBox As TextBox
    Friend WithEvents resizeGB As GroupBox
    Friend WithEvents moveRowDownButton As Button
    Friend WithEvents moveRowUpButton As Button
    Friend WithEvents moveColLeftButton As Button
    Friend WithEvents moveColRightButton As Button
    Friend WithEvents moveColCustomButton As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents resizeTLP As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents movePanel As Panel
    Friend WithEvents moveGB As GroupBox
    Friend WithEvents moveTLP As TableLayoutPanel
    Friend WithEvents moveColTLP As TableLayoutPanel
    Friend WithEvents moveRowTLP As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents alignGB As GroupBox
    Friend WithEvents alignPatternTLP As TableLayoutPanel
    Friend WithEvents keepRowRefsButton As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents otherGB As GroupBox
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents transposeButton As Button
    Friend WithEvents selectionTLP As TableLayoutPanel
    Friend WithEvents selInitialRNGButton As Button
    Friend WithEvents addToSelMemoryButton As Button
    Friend WithEvents updateFromSelectionButton As Button
    Friend WithEvents visibleCellsOnlyButton As Button
    Friend WithEvents blanksButton As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents resizeColTLP As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents resizeEntireColButton As Button
    Friend WithEvents resizeColCustomButton As Button
    Friend WithEvents resizeColAddButton As Button
    Friend WithEvents resizeColRemoveButton As Button
    Friend WithEvents resizeRowTLP As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents resizeRowAddButton As Button
    Friend WithEvents resizeRowCustomButton As Button
    Friend WithEvents resizeEntireRowButton As Button
    Friend WithEvents resizeRowRemoveButton As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents keepColRefsButton As Button
    Friend WithEvents moveRowCustomButton As Button
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents CloseButton As Button
    Friend WithEvents GoToWSButton As Button
    Friend WithEvents ExplainButton As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents NonBlanksButton As Button
    Friend WithEvents ShowShortcutsButton As Button
    Friend WithEvents NonVisibleCellsOnlyButton As Button
    Friend WithEvents ValuesOnlyButton As Button
    Friend WithEvents FormulasOnlyButton As Button
End Class
