<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Bookmark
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Initial selection"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.delRefButton = New System.Windows.Forms.Button()
        Me.addRefButton = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.textChk = New System.Windows.Forms.RadioButton()
        Me.sumChk = New System.Windows.Forms.RadioButton()
        Me.cellLinkChk = New System.Windows.Forms.RadioButton()
        Me.sumAllinOneChk = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.eachAreaChk = New System.Windows.Forms.RadioButton()
        Me.oneCellChk = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.verticalExtractButton = New System.Windows.Forms.Button()
        Me.horizontalExtractButton = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.OtherTools = New System.Windows.Forms.Button()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.GoToWSButton = New System.Windows.Forms.Button()
        Me.ExplainButton = New System.Windows.Forms.Button()
        Me.cancel_Button = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 451)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(740, 52)
        Me.Panel1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.delRefButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.addRefButton, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 4)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(740, 48)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'delRefButton
        '
        Me.delRefButton.Location = New System.Drawing.Point(201, 4)
        Me.delRefButton.Margin = New System.Windows.Forms.Padding(4)
        Me.delRefButton.Name = "delRefButton"
        Me.delRefButton.Size = New System.Drawing.Size(189, 40)
        Me.delRefButton.TabIndex = 4
        Me.delRefButton.Text = "Remove"
        Me.delRefButton.UseVisualStyleBackColor = True
        '
        'addRefButton
        '
        Me.addRefButton.Location = New System.Drawing.Point(4, 4)
        Me.addRefButton.Margin = New System.Windows.Forms.Padding(4)
        Me.addRefButton.Name = "addRefButton"
        Me.addRefButton.Size = New System.Drawing.Size(189, 40)
        Me.addRefButton.TabIndex = 3
        Me.addRefButton.Text = "Add"
        Me.addRefButton.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.ListView1.Location = New System.Drawing.Point(10, 10)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(4)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(740, 441)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 417
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.textChk, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.sumChk, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.cellLinkChk, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.sumAllinOneChk, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 5
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(329, 150)
        Me.TableLayoutPanel5.TabIndex = 9
        '
        'textChk
        '
        Me.textChk.AutoSize = True
        Me.textChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.textChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textChk.Location = New System.Drawing.Point(3, 60)
        Me.textChk.Name = "textChk"
        Me.textChk.Size = New System.Drawing.Size(323, 25)
        Me.textChk.TabIndex = 12
        Me.textChk.Text = "Text"
        Me.textChk.UseVisualStyleBackColor = True
        '
        'sumChk
        '
        Me.sumChk.AutoSize = True
        Me.sumChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.sumChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sumChk.Location = New System.Drawing.Point(3, 91)
        Me.sumChk.Name = "sumChk"
        Me.sumChk.Size = New System.Drawing.Size(323, 25)
        Me.sumChk.TabIndex = 13
        Me.sumChk.Text = "SUM function"
        Me.sumChk.UseVisualStyleBackColor = True
        '
        'cellLinkChk
        '
        Me.cellLinkChk.AutoSize = True
        Me.cellLinkChk.Checked = True
        Me.cellLinkChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.cellLinkChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cellLinkChk.Location = New System.Drawing.Point(3, 29)
        Me.cellLinkChk.Name = "cellLinkChk"
        Me.cellLinkChk.Size = New System.Drawing.Size(323, 25)
        Me.cellLinkChk.TabIndex = 11
        Me.cellLinkChk.TabStop = True
        Me.cellLinkChk.Text = "Cell reference"
        Me.cellLinkChk.UseVisualStyleBackColor = True
        '
        'sumAllinOneChk
        '
        Me.sumAllinOneChk.AutoSize = True
        Me.sumAllinOneChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.sumAllinOneChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sumAllinOneChk.Location = New System.Drawing.Point(3, 122)
        Me.sumAllinOneChk.Name = "sumAllinOneChk"
        Me.sumAllinOneChk.Size = New System.Drawing.Size(323, 25)
        Me.sumAllinOneChk.TabIndex = 14
        Me.sumAllinOneChk.Text = "Combined SUM function"
        Me.sumAllinOneChk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Label1.Size = New System.Drawing.Size(326, 26)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Export as:"
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 542)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.Panel2.Size = New System.Drawing.Size(740, 244)
        Me.Panel2.TabIndex = 7
        Me.Panel2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(15, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.GroupBox1.Size = New System.Drawing.Size(710, 244)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 22)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(690, 212)
        Me.TableLayoutPanel4.TabIndex = 9
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.eachAreaChk, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.oneCellChk, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(358, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(329, 124)
        Me.TableLayoutPanel6.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Label3.Size = New System.Drawing.Size(326, 26)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Export approach:"
        '
        'eachAreaChk
        '
        Me.eachAreaChk.AutoSize = True
        Me.eachAreaChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.eachAreaChk.Location = New System.Drawing.Point(3, 63)
        Me.eachAreaChk.Name = "eachAreaChk"
        Me.eachAreaChk.Size = New System.Drawing.Size(162, 24)
        Me.eachAreaChk.TabIndex = 4
        Me.eachAreaChk.Text = "One cell per range"
        Me.eachAreaChk.UseVisualStyleBackColor = True
        '
        'oneCellChk
        '
        Me.oneCellChk.AutoSize = True
        Me.oneCellChk.Checked = True
        Me.oneCellChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.oneCellChk.Location = New System.Drawing.Point(3, 33)
        Me.oneCellChk.Name = "oneCellChk"
        Me.oneCellChk.Size = New System.Drawing.Size(272, 24)
        Me.oneCellChk.TabIndex = 9
        Me.oneCellChk.TabStop = True
        Me.oneCellChk.Text = "One cell per bookmark / reference"
        Me.oneCellChk.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel4.SetColumnSpan(Me.TableLayoutPanel3, 3)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.verticalExtractButton, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.horizontalExtractButton, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 160)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(682, 48)
        Me.TableLayoutPanel3.TabIndex = 15
        '
        'verticalExtractButton
        '
        Me.verticalExtractButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.verticalExtractButton.Location = New System.Drawing.Point(4, 4)
        Me.verticalExtractButton.Margin = New System.Windows.Forms.Padding(4)
        Me.verticalExtractButton.Name = "verticalExtractButton"
        Me.verticalExtractButton.Size = New System.Drawing.Size(187, 40)
        Me.verticalExtractButton.TabIndex = 16
        Me.verticalExtractButton.Text = "Export Vertically"
        Me.verticalExtractButton.UseVisualStyleBackColor = True
        '
        'horizontalExtractButton
        '
        Me.horizontalExtractButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.horizontalExtractButton.Location = New System.Drawing.Point(199, 4)
        Me.horizontalExtractButton.Margin = New System.Windows.Forms.Padding(4)
        Me.horizontalExtractButton.Name = "horizontalExtractButton"
        Me.horizontalExtractButton.Size = New System.Drawing.Size(187, 40)
        Me.horizontalExtractButton.TabIndex = 17
        Me.horizontalExtractButton.Text = "Export Horizontally"
        Me.horizontalExtractButton.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel6.Controls.Add(Me.OtherTools)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(10, 503)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.Panel6.Size = New System.Drawing.Size(740, 39)
        Me.Panel6.TabIndex = 5
        '
        'OtherTools
        '
        Me.OtherTools.AutoSize = True
        Me.OtherTools.BackColor = System.Drawing.Color.Transparent
        Me.OtherTools.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.OtherTools.Dock = System.Windows.Forms.DockStyle.Top
        Me.OtherTools.FlatAppearance.BorderSize = 0
        Me.OtherTools.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OtherTools.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OtherTools.Location = New System.Drawing.Point(5, 5)
        Me.OtherTools.Margin = New System.Windows.Forms.Padding(0)
        Me.OtherTools.Name = "OtherTools"
        Me.OtherTools.Size = New System.Drawing.Size(735, 34)
        Me.OtherTools.TabIndex = 6
        Me.OtherTools.Text = "  Export Options"
        Me.OtherTools.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OtherTools.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OtherTools.UseVisualStyleBackColor = False
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label7)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 786)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(740, 72)
        Me.ClosePanel.TabIndex = 18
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
        Me.CloseTLP.Controls.Add(Me.ShowShortcutsButton, 0, 0)
        Me.CloseTLP.Controls.Add(Me.GoToWSButton, 0, 0)
        Me.CloseTLP.Controls.Add(Me.ExplainButton, 0, 0)
        Me.CloseTLP.Controls.Add(Me.cancel_Button, 4, 0)
        Me.CloseTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseTLP.Location = New System.Drawing.Point(0, 17)
        Me.CloseTLP.Name = "CloseTLP"
        Me.CloseTLP.Padding = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.CloseTLP.RowCount = 1
        Me.CloseTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.Size = New System.Drawing.Size(740, 55)
        Me.CloseTLP.TabIndex = 19
        '
        'ShowShortcutsButton
        '
        Me.ShowShortcutsButton.BackColor = System.Drawing.Color.Transparent
        Me.ShowShortcutsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ShowShortcutsButton.FlatAppearance.BorderSize = 0
        Me.ShowShortcutsButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowShortcutsButton.Location = New System.Drawing.Point(95, 12)
        Me.ShowShortcutsButton.Name = "ShowShortcutsButton"
        Me.ShowShortcutsButton.Size = New System.Drawing.Size(40, 40)
        Me.ShowShortcutsButton.TabIndex = 2
        Me.ShowShortcutsButton.TabStop = False
        Me.ShowShortcutsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ShowShortcutsButton.UseVisualStyleBackColor = False
        '
        'GoToWSButton
        '
        Me.GoToWSButton.BackColor = System.Drawing.Color.Transparent
        Me.GoToWSButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GoToWSButton.FlatAppearance.BorderSize = 0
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
        Me.ExplainButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExplainButton.Location = New System.Drawing.Point(3, 12)
        Me.ExplainButton.Name = "ExplainButton"
        Me.ExplainButton.Size = New System.Drawing.Size(40, 40)
        Me.ExplainButton.TabIndex = 0
        Me.ExplainButton.TabStop = False
        Me.ExplainButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExplainButton.UseVisualStyleBackColor = False
        '
        'cancel_Button
        '
        Me.cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancel_Button.Location = New System.Drawing.Point(653, 12)
        Me.cancel_Button.Name = "cancel_Button"
        Me.cancel_Button.Size = New System.Drawing.Size(84, 40)
        Me.cancel_Button.TabIndex = 3
        Me.cancel_Button.Text = "Cancel"
        Me.cancel_Button.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Location = New System.Drawing.Point(0, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(740, 2)
        Me.Label7.TabIndex = 24
        '
        'Bookmark
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cancel_Button
        Me.ClientSize = New System.Drawing.Size(760, 868)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ClosePanel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Bookmark"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selection Memory"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents ListView1 As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents addRefButton As Button
    Friend WithEvents delRefButton As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents OtherTools As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents sumChk As RadioButton
    Friend WithEvents textChk As RadioButton
    Friend WithEvents sumAllinOneChk As RadioButton
    Friend WithEvents cellLinkChk As RadioButton
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents eachAreaChk As RadioButton
    Friend WithEvents oneCellChk As RadioButton
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents verticalExtractButton As Button
    Friend WithEvents horizontalExtractButton As Button
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents cancel_Button As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents ExplainButton As Button
    Friend WithEvents GoToWSButton As Button
    Friend WithEvents ShowShortcutsButton As Button
End Class
