<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CopyPaste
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
        Me.pasteAsGB = New System.Windows.Forms.GroupBox()
        Me.transposeChk = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.colOutlineChk = New System.Windows.Forms.CheckBox()
        Me.rowOutlineChk = New System.Windows.Forms.CheckBox()
        Me.formatsChk = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cutChk = New System.Windows.Forms.CheckBox()
        Me.linksChk = New System.Windows.Forms.CheckBox()
        Me.formulasConstantOnlyChk = New System.Windows.Forms.CheckBox()
        Me.formulasConstantChk = New System.Windows.Forms.CheckBox()
        Me.formulasNativeChk = New System.Windows.Forms.CheckBox()
        Me.valuesChk = New System.Windows.Forms.CheckBox()
        Me.CopRngTextBox = New System.Windows.Forms.TextBox()
        Me.updateCopRngButton = New System.Windows.Forms.Button()
        Me.PasteButton = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.copyRngTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.selectCopRngButton = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.consRowandColDistancesChk = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.GoToWSButton = New System.Windows.Forms.Button()
        Me.ExplainButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pasteAsGB.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.copyRngTLP.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pasteAsGB
        '
        Me.pasteAsGB.AutoSize = True
        Me.pasteAsGB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pasteAsGB.Controls.Add(Me.transposeChk)
        Me.pasteAsGB.Controls.Add(Me.Label3)
        Me.pasteAsGB.Controls.Add(Me.colOutlineChk)
        Me.pasteAsGB.Controls.Add(Me.rowOutlineChk)
        Me.pasteAsGB.Controls.Add(Me.formatsChk)
        Me.pasteAsGB.Controls.Add(Me.Label1)
        Me.pasteAsGB.Controls.Add(Me.cutChk)
        Me.pasteAsGB.Controls.Add(Me.linksChk)
        Me.pasteAsGB.Controls.Add(Me.formulasConstantOnlyChk)
        Me.pasteAsGB.Controls.Add(Me.formulasConstantChk)
        Me.pasteAsGB.Controls.Add(Me.formulasNativeChk)
        Me.pasteAsGB.Controls.Add(Me.valuesChk)
        Me.pasteAsGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pasteAsGB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pasteAsGB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pasteAsGB.Location = New System.Drawing.Point(10, 10)
        Me.pasteAsGB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pasteAsGB.Name = "pasteAsGB"
        Me.pasteAsGB.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.pasteAsGB.Size = New System.Drawing.Size(600, 391)
        Me.pasteAsGB.TabIndex = 1
        Me.pasteAsGB.TabStop = False
        Me.pasteAsGB.Text = "Options"
        '
        'transposeChk
        '
        Me.transposeChk.AutoSize = True
        Me.transposeChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.transposeChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.transposeChk.Location = New System.Drawing.Point(10, 352)
        Me.transposeChk.Name = "transposeChk"
        Me.transposeChk.Size = New System.Drawing.Size(580, 29)
        Me.transposeChk.TabIndex = 9
        Me.transposeChk.Text = "Transpose"
        Me.transposeChk.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(10, 332)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(580, 20)
        Me.Label3.TabIndex = 10
        '
        'colOutlineChk
        '
        Me.colOutlineChk.AutoSize = True
        Me.colOutlineChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.colOutlineChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colOutlineChk.Location = New System.Drawing.Point(10, 303)
        Me.colOutlineChk.Name = "colOutlineChk"
        Me.colOutlineChk.Size = New System.Drawing.Size(580, 29)
        Me.colOutlineChk.TabIndex = 8
        Me.colOutlineChk.Text = "Column groups/outlline"
        Me.colOutlineChk.UseVisualStyleBackColor = True
        '
        'rowOutlineChk
        '
        Me.rowOutlineChk.AutoSize = True
        Me.rowOutlineChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.rowOutlineChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rowOutlineChk.Location = New System.Drawing.Point(10, 272)
        Me.rowOutlineChk.Name = "rowOutlineChk"
        Me.rowOutlineChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.rowOutlineChk.Size = New System.Drawing.Size(580, 31)
        Me.rowOutlineChk.TabIndex = 7
        Me.rowOutlineChk.Text = "Row groups/outline"
        Me.rowOutlineChk.UseVisualStyleBackColor = True
        '
        'formatsChk
        '
        Me.formatsChk.AutoSize = True
        Me.formatsChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.formatsChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.formatsChk.Location = New System.Drawing.Point(10, 241)
        Me.formatsChk.Name = "formatsChk"
        Me.formatsChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.formatsChk.Size = New System.Drawing.Size(580, 31)
        Me.formatsChk.TabIndex = 6
        Me.formatsChk.Text = "Formats"
        Me.formatsChk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(10, 221)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(580, 20)
        Me.Label1.TabIndex = 5
        '
        'cutChk
        '
        Me.cutChk.AutoSize = True
        Me.cutChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.cutChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cutChk.Location = New System.Drawing.Point(10, 190)
        Me.cutChk.Name = "cutChk"
        Me.cutChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.cutChk.Size = New System.Drawing.Size(580, 31)
        Me.cutChk.TabIndex = 11
        Me.cutChk.Text = "Cut"
        Me.cutChk.UseVisualStyleBackColor = True
        '
        'linksChk
        '
        Me.linksChk.AutoSize = True
        Me.linksChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.linksChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linksChk.Location = New System.Drawing.Point(10, 159)
        Me.linksChk.Name = "linksChk"
        Me.linksChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.linksChk.Size = New System.Drawing.Size(580, 31)
        Me.linksChk.TabIndex = 4
        Me.linksChk.Text = "Links"
        Me.linksChk.UseVisualStyleBackColor = True
        '
        'formulasConstantOnlyChk
        '
        Me.formulasConstantOnlyChk.AutoSize = True
        Me.formulasConstantOnlyChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.formulasConstantOnlyChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.formulasConstantOnlyChk.Location = New System.Drawing.Point(10, 128)
        Me.formulasConstantOnlyChk.Name = "formulasConstantOnlyChk"
        Me.formulasConstantOnlyChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.formulasConstantOnlyChk.Size = New System.Drawing.Size(580, 31)
        Me.formulasConstantOnlyChk.TabIndex = 3
        Me.formulasConstantOnlyChk.Text = "Duplicate"
        Me.formulasConstantOnlyChk.UseVisualStyleBackColor = True
        '
        'formulasConstantChk
        '
        Me.formulasConstantChk.AutoSize = True
        Me.formulasConstantChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.formulasConstantChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.formulasConstantChk.Location = New System.Drawing.Point(10, 97)
        Me.formulasConstantChk.Name = "formulasConstantChk"
        Me.formulasConstantChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.formulasConstantChk.Size = New System.Drawing.Size(580, 31)
        Me.formulasConstantChk.TabIndex = 2
        Me.formulasConstantChk.Text = "Constant formulas"
        Me.formulasConstantChk.UseVisualStyleBackColor = True
        '
        'formulasNativeChk
        '
        Me.formulasNativeChk.AutoSize = True
        Me.formulasNativeChk.Checked = True
        Me.formulasNativeChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.formulasNativeChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.formulasNativeChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.formulasNativeChk.Location = New System.Drawing.Point(10, 66)
        Me.formulasNativeChk.Name = "formulasNativeChk"
        Me.formulasNativeChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.formulasNativeChk.Size = New System.Drawing.Size(580, 31)
        Me.formulasNativeChk.TabIndex = 1
        Me.formulasNativeChk.Text = "Formulas"
        Me.formulasNativeChk.UseVisualStyleBackColor = True
        '
        'valuesChk
        '
        Me.valuesChk.AutoSize = True
        Me.valuesChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.valuesChk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.valuesChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valuesChk.Location = New System.Drawing.Point(10, 34)
        Me.valuesChk.Name = "valuesChk"
        Me.valuesChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.valuesChk.Size = New System.Drawing.Size(580, 32)
        Me.valuesChk.TabIndex = 0
        Me.valuesChk.Text = "Values"
        Me.valuesChk.UseVisualStyleBackColor = True
        '
        'CopRngTextBox
        '
        Me.CopRngTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CopRngTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CopRngTextBox.CausesValidation = False
        Me.copyRngTLP.SetColumnSpan(Me.CopRngTextBox, 3)
        Me.CopRngTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CopRngTextBox.Location = New System.Drawing.Point(4, 4)
        Me.CopRngTextBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CopRngTextBox.Name = "CopRngTextBox"
        Me.CopRngTextBox.ReadOnly = True
        Me.CopRngTextBox.Size = New System.Drawing.Size(572, 31)
        Me.CopRngTextBox.TabIndex = 0
        Me.CopRngTextBox.TabStop = False
        '
        'updateCopRngButton
        '
        Me.updateCopRngButton.AllowDrop = True
        Me.updateCopRngButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.updateCopRngButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.updateCopRngButton.Location = New System.Drawing.Point(196, 42)
        Me.updateCopRngButton.Name = "updateCopRngButton"
        Me.updateCopRngButton.Size = New System.Drawing.Size(187, 40)
        Me.updateCopRngButton.TabIndex = 2
        Me.updateCopRngButton.Text = "Update"
        Me.updateCopRngButton.UseCompatibleTextRendering = True
        Me.updateCopRngButton.UseVisualStyleBackColor = True
        '
        'PasteButton
        '
        Me.PasteButton.BackColor = System.Drawing.SystemColors.Window
        Me.PasteButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PasteButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasteButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasteButton.Location = New System.Drawing.Point(410, 0)
        Me.PasteButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PasteButton.Name = "PasteButton"
        Me.PasteButton.Size = New System.Drawing.Size(190, 40)
        Me.PasteButton.TabIndex = 22
        Me.PasteButton.Text = "Paste"
        Me.PasteButton.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.copyRngTLP)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.GroupBox2.Size = New System.Drawing.Size(600, 129)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Copy Range"
        '
        'copyRngTLP
        '
        Me.copyRngTLP.AutoSize = True
        Me.copyRngTLP.ColumnCount = 3
        Me.copyRngTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.copyRngTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.copyRngTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.copyRngTLP.Controls.Add(Me.CopRngTextBox, 0, 0)
        Me.copyRngTLP.Controls.Add(Me.updateCopRngButton, 0, 1)
        Me.copyRngTLP.Controls.Add(Me.selectCopRngButton, 0, 1)
        Me.copyRngTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.copyRngTLP.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.copyRngTLP.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.copyRngTLP.Location = New System.Drawing.Point(10, 34)
        Me.copyRngTLP.Name = "copyRngTLP"
        Me.copyRngTLP.RowCount = 2
        Me.copyRngTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.copyRngTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.copyRngTLP.Size = New System.Drawing.Size(580, 85)
        Me.copyRngTLP.TabIndex = 31
        '
        'selectCopRngButton
        '
        Me.selectCopRngButton.AllowDrop = True
        Me.selectCopRngButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.selectCopRngButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.selectCopRngButton.Location = New System.Drawing.Point(3, 42)
        Me.selectCopRngButton.Name = "selectCopRngButton"
        Me.selectCopRngButton.Size = New System.Drawing.Size(187, 40)
        Me.selectCopRngButton.TabIndex = 1
        Me.selectCopRngButton.Text = "Select"
        Me.selectCopRngButton.UseCompatibleTextRendering = True
        Me.selectCopRngButton.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.pasteAsGB)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(10, 159)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Panel4.Size = New System.Drawing.Size(620, 411)
        Me.Panel4.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel5.Location = New System.Drawing.Point(10, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Panel5.Size = New System.Drawing.Size(620, 149)
        Me.Panel5.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel6.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(10, 694)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Panel6.Size = New System.Drawing.Size(620, 60)
        Me.Panel6.TabIndex = 3
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.PasteButton, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(600, 40)
        Me.TableLayoutPanel4.TabIndex = 32
        '
        'Panel11
        '
        Me.Panel11.AutoSize = True
        Me.Panel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel11.Controls.Add(Me.GroupBox5)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(10, 570)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Panel11.Size = New System.Drawing.Size(620, 124)
        Me.Panel11.TabIndex = 2
        '
        'GroupBox5
        '
        Me.GroupBox5.AutoSize = True
        Me.GroupBox5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox5.Controls.Add(Me.consRowandColDistancesChk)
        Me.GroupBox5.Controls.Add(Me.RadioButton1)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.GroupBox5.Size = New System.Drawing.Size(600, 104)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Methodology for Non-Contiguous Copy Ranges"
        '
        'consRowandColDistancesChk
        '
        Me.consRowandColDistancesChk.AutoSize = True
        Me.consRowandColDistancesChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.consRowandColDistancesChk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.consRowandColDistancesChk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.consRowandColDistancesChk.Location = New System.Drawing.Point(10, 64)
        Me.consRowandColDistancesChk.Name = "consRowandColDistancesChk"
        Me.consRowandColDistancesChk.Size = New System.Drawing.Size(580, 30)
        Me.consRowandColDistancesChk.TabIndex = 1
        Me.consRowandColDistancesChk.Text = "Keep relative spacing between ranges in the copy range"
        Me.consRowandColDistancesChk.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.consRowandColDistancesChk.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(10, 34)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.RadioButton1.Size = New System.Drawing.Size(580, 30)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Pair (sub) ranges betwen copy and paste range"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.TableLayoutPanel1)
        Me.ClosePanel.Controls.Add(Me.Label2)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 1014)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(620, 71)
        Me.ClosePanel.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ShowShortcutsButton, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CloseButton, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GoToWSButton, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ExplainButton, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(620, 55)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(620, 1)
        Me.Label2.TabIndex = 1
        '
        'CopyPaste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.ClosePanel)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "CopyPaste"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Size = New System.Drawing.Size(640, 1095)
        Me.pasteAsGB.ResumeLayout(False)
        Me.pasteAsGB.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.copyRngTLP.ResumeLayout(False)
        Me.copyRngTLP.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pasteAsGB As GroupBox
    Friend WithEvents transposeChk As CheckBox
    Friend WithEvents formatsChk As CheckBox
    Friend WithEvents CopRngTextBox As TextBox
    Friend WithEvents updateCopRngButton As Button
    Friend WithEvents PasteButton As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents copyRngTLP As TableLayoutPanel
    Friend WithEvents selectCopRngButton As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents rowOutlineChk As CheckBox
    Friend WithEvents colOutlineChk As CheckBox
    Friend WithEvents Panel11 As Panel
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents consRowandColDistancesChk As RadioButton
    Friend WithEvents linksChk As CheckBox
    Friend WithEvents formulasConstantOnlyChk As CheckBox
    Friend WithEvents formulasConstantChk As CheckBox
    Friend WithEvents formulasNativeChk As CheckBox
    Friend WithEvents valuesChk As CheckBox
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents CloseButton As Button
    Friend WithEvents GoToWSButton As Button
    Friend WithEvents ExplainButton As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents ShowShortcutsButton As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents cutChk As CheckBox
End Class
