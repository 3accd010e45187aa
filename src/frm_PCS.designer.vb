<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_PCS
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.labDesc = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.labCode = New System.Windows.Forms.Label()
        Me.GrpResult = New System.Windows.Forms.GroupBox()
        Me.RtxtCode = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtQuery = New System.Windows.Forms.TextBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.trvIndex = New System.Windows.Forms.TreeView()
        Me.btnQuery = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GrpCode = New System.Windows.Forms.GroupBox()
        Me.txtRO = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.comBS = New System.Windows.Forms.ComboBox()
        Me.comRO = New System.Windows.Forms.ComboBox()
        Me.labBodyPart = New System.Windows.Forms.Label()
        Me.comBodyPart = New System.Windows.Forms.ComboBox()
        Me.labBodySystem = New System.Windows.Forms.Label()
        Me.labRootOperations = New System.Windows.Forms.Label()
        Me.labSection = New System.Windows.Forms.Label()
        Me.dgvPCS = New System.Windows.Forms.DataGridView()
        Me.txtSection = New System.Windows.Forms.TextBox()
        Me.txtRootOperations = New System.Windows.Forms.TextBox()
        Me.txtBodySystem = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.txtQueryAuto = New System.Windows.Forms.TextBox()
        Me.btnImage = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Rab6 = New System.Windows.Forms.RadioButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Clear_Txt = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GrpResult.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCode.SuspendLayout()
        CType(Me.dgvPCS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.RadioButton5.Location = New System.Drawing.Point(105, 12)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(58, 20)
        Me.RadioButton5.TabIndex = 52
        Me.RadioButton5.Text = "類別"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(361, 12)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton4.TabIndex = 51
        Me.RadioButton4.Text = "代碼關鍵字"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'labDesc
        '
        Me.labDesc.AutoSize = True
        Me.labDesc.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labDesc.Location = New System.Drawing.Point(10, 28)
        Me.labDesc.Name = "labDesc"
        Me.labDesc.Size = New System.Drawing.Size(88, 16)
        Me.labDesc.TabIndex = 12
        Me.labDesc.Text = "英文說明："
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(9, 12)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(90, 20)
        Me.RadioButton1.TabIndex = 48
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "自動完成"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(169, 12)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(74, 20)
        Me.RadioButton3.TabIndex = 50
        Me.RadioButton3.Text = "前三碼"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'labCode
        '
        Me.labCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labCode.AutoSize = True
        Me.labCode.Font = New System.Drawing.Font("標楷體", 24.0!)
        Me.labCode.Location = New System.Drawing.Point(7, 141)
        Me.labCode.Name = "labCode"
        Me.labCode.Size = New System.Drawing.Size(111, 32)
        Me.labCode.TabIndex = 10
        Me.labCode.Text = "代碼："
        '
        'GrpResult
        '
        Me.GrpResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpResult.Controls.Add(Me.RtxtCode)
        Me.GrpResult.Controls.Add(Me.labDesc)
        Me.GrpResult.Controls.Add(Me.labCode)
        Me.GrpResult.Controls.Add(Me.txtCode)
        Me.GrpResult.Controls.Add(Me.txtDesc)
        Me.GrpResult.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GrpResult.Location = New System.Drawing.Point(334, 407)
        Me.GrpResult.Name = "GrpResult"
        Me.GrpResult.Size = New System.Drawing.Size(589, 187)
        Me.GrpResult.TabIndex = 47
        Me.GrpResult.TabStop = False
        Me.GrpResult.Text = "查詢結果"
        '
        'RtxtCode
        '
        Me.RtxtCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RtxtCode.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RtxtCode.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RtxtCode.Location = New System.Drawing.Point(103, 131)
        Me.RtxtCode.Multiline = False
        Me.RtxtCode.Name = "RtxtCode"
        Me.RtxtCode.ReadOnly = True
        Me.RtxtCode.Size = New System.Drawing.Size(238, 46)
        Me.RtxtCode.TabIndex = 14
        Me.RtxtCode.Text = ""
        Me.RtxtCode.WordWrap = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(93, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem1.ShowShortcutKeys = False
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(92, 22)
        Me.ToolStripMenuItem1.Text = "複製"
        Me.ToolStripMenuItem1.ToolTipText = "copy"
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.BackColor = System.Drawing.Color.White
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCode.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCode.Location = New System.Drawing.Point(363, 139)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.Size = New System.Drawing.Size(167, 32)
        Me.txtCode.TabIndex = 11
        Me.txtCode.TabStop = False
        Me.txtCode.Visible = False
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.BackColor = System.Drawing.Color.White
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Font = New System.Drawing.Font("Consolas", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesc.Location = New System.Drawing.Point(6, 47)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ReadOnly = True
        Me.txtDesc.Size = New System.Drawing.Size(576, 72)
        Me.txtDesc.TabIndex = 13
        Me.txtDesc.TabStop = False
        '
        'txtQuery
        '
        Me.txtQuery.BackColor = System.Drawing.Color.White
        Me.txtQuery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuery.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuery.Location = New System.Drawing.Point(12, 37)
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Size = New System.Drawing.Size(205, 26)
        Me.txtQuery.TabIndex = 35
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(249, 12)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton2.TabIndex = 49
        Me.RadioButton2.Text = "索引關鍵字"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'trvIndex
        '
        Me.trvIndex.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.trvIndex.BackColor = System.Drawing.Color.White
        Me.trvIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvIndex.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trvIndex.Location = New System.Drawing.Point(3, 69)
        Me.trvIndex.Name = "trvIndex"
        Me.trvIndex.Size = New System.Drawing.Size(319, 525)
        Me.trvIndex.TabIndex = 37
        '
        'btnQuery
        '
        Me.btnQuery.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnQuery.Location = New System.Drawing.Point(220, 39)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(54, 23)
        Me.btnQuery.TabIndex = 36
        Me.btnQuery.Text = "搜尋"
        Me.btnQuery.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(3, 69)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(914, 535)
        Me.DataGridView1.TabIndex = 54
        Me.DataGridView1.Visible = False
        '
        'GrpCode
        '
        Me.GrpCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpCode.Controls.Add(Me.txtRO)
        Me.GrpCode.Controls.Add(Me.Label1)
        Me.GrpCode.Controls.Add(Me.comBS)
        Me.GrpCode.Controls.Add(Me.comRO)
        Me.GrpCode.Controls.Add(Me.labBodyPart)
        Me.GrpCode.Controls.Add(Me.comBodyPart)
        Me.GrpCode.Controls.Add(Me.labBodySystem)
        Me.GrpCode.Controls.Add(Me.labRootOperations)
        Me.GrpCode.Controls.Add(Me.labSection)
        Me.GrpCode.Controls.Add(Me.dgvPCS)
        Me.GrpCode.Controls.Add(Me.txtSection)
        Me.GrpCode.Controls.Add(Me.txtRootOperations)
        Me.GrpCode.Controls.Add(Me.txtBodySystem)
        Me.GrpCode.Location = New System.Drawing.Point(334, 28)
        Me.GrpCode.Name = "GrpCode"
        Me.GrpCode.Size = New System.Drawing.Size(589, 378)
        Me.GrpCode.TabIndex = 55
        Me.GrpCode.TabStop = False
        '
        'txtRO
        '
        Me.txtRO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRO.BackColor = System.Drawing.SystemColors.Menu
        Me.txtRO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRO.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRO.Location = New System.Drawing.Point(130, 113)
        Me.txtRO.Multiline = True
        Me.txtRO.Name = "txtRO"
        Me.txtRO.ReadOnly = True
        Me.txtRO.Size = New System.Drawing.Size(452, 40)
        Me.txtRO.TabIndex = 59
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "說明"
        '
        'comBS
        '
        Me.comBS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comBS.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comBS.ForeColor = System.Drawing.Color.Orange
        Me.comBS.FormattingEnabled = True
        Me.comBS.Location = New System.Drawing.Point(131, 48)
        Me.comBS.Name = "comBS"
        Me.comBS.Size = New System.Drawing.Size(452, 27)
        Me.comBS.TabIndex = 57
        '
        'comRO
        '
        Me.comRO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comRO.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comRO.FormattingEnabled = True
        Me.comRO.Location = New System.Drawing.Point(130, 80)
        Me.comRO.Name = "comRO"
        Me.comRO.Size = New System.Drawing.Size(452, 27)
        Me.comRO.TabIndex = 56
        '
        'labBodyPart
        '
        Me.labBodyPart.AutoSize = True
        Me.labBodyPart.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labBodyPart.Location = New System.Drawing.Point(7, 161)
        Me.labBodyPart.Name = "labBodyPart"
        Me.labBodyPart.Size = New System.Drawing.Size(76, 16)
        Me.labBodyPart.TabIndex = 51
        Me.labBodyPart.Text = "Body Parts"
        '
        'comBodyPart
        '
        Me.comBodyPart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comBodyPart.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comBodyPart.ForeColor = System.Drawing.Color.Blue
        Me.comBodyPart.FormattingEnabled = True
        Me.comBodyPart.Location = New System.Drawing.Point(206, 159)
        Me.comBodyPart.Name = "comBodyPart"
        Me.comBodyPart.Size = New System.Drawing.Size(376, 27)
        Me.comBodyPart.TabIndex = 54
        '
        'labBodySystem
        '
        Me.labBodySystem.AutoSize = True
        Me.labBodySystem.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labBodySystem.Location = New System.Drawing.Point(7, 50)
        Me.labBodySystem.Name = "labBodySystem"
        Me.labBodySystem.Size = New System.Drawing.Size(91, 16)
        Me.labBodySystem.TabIndex = 49
        Me.labBodySystem.Text = "Body System"
        '
        'labRootOperations
        '
        Me.labRootOperations.AutoSize = True
        Me.labRootOperations.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.labRootOperations.Location = New System.Drawing.Point(7, 82)
        Me.labRootOperations.Name = "labRootOperations"
        Me.labRootOperations.Size = New System.Drawing.Size(122, 18)
        Me.labRootOperations.TabIndex = 52
        Me.labRootOperations.Text = "Root Operations"
        '
        'labSection
        '
        Me.labSection.AutoSize = True
        Me.labSection.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labSection.Location = New System.Drawing.Point(7, 18)
        Me.labSection.Name = "labSection"
        Me.labSection.Size = New System.Drawing.Size(54, 16)
        Me.labSection.TabIndex = 47
        Me.labSection.Text = "Section"
        '
        'dgvPCS
        '
        Me.dgvPCS.AllowUserToAddRows = False
        Me.dgvPCS.AllowUserToDeleteRows = False
        Me.dgvPCS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPCS.BackgroundColor = System.Drawing.Color.White
        Me.dgvPCS.Location = New System.Drawing.Point(6, 190)
        Me.dgvPCS.MultiSelect = False
        Me.dgvPCS.Name = "dgvPCS"
        Me.dgvPCS.ReadOnly = True
        Me.dgvPCS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvPCS.RowTemplate.Height = 24
        Me.dgvPCS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPCS.Size = New System.Drawing.Size(576, 178)
        Me.dgvPCS.TabIndex = 55
        '
        'txtSection
        '
        Me.txtSection.BackColor = System.Drawing.Color.White
        Me.txtSection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSection.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSection.Location = New System.Drawing.Point(130, 15)
        Me.txtSection.Name = "txtSection"
        Me.txtSection.ReadOnly = True
        Me.txtSection.Size = New System.Drawing.Size(452, 26)
        Me.txtSection.TabIndex = 48
        Me.txtSection.TabStop = False
        '
        'txtRootOperations
        '
        Me.txtRootOperations.BackColor = System.Drawing.Color.White
        Me.txtRootOperations.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRootOperations.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtRootOperations.Location = New System.Drawing.Point(130, 80)
        Me.txtRootOperations.Name = "txtRootOperations"
        Me.txtRootOperations.ReadOnly = True
        Me.txtRootOperations.Size = New System.Drawing.Size(452, 26)
        Me.txtRootOperations.TabIndex = 53
        Me.txtRootOperations.TabStop = False
        '
        'txtBodySystem
        '
        Me.txtBodySystem.BackColor = System.Drawing.Color.White
        Me.txtBodySystem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBodySystem.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtBodySystem.ForeColor = System.Drawing.Color.Orange
        Me.txtBodySystem.Location = New System.Drawing.Point(130, 47)
        Me.txtBodySystem.Name = "txtBodySystem"
        Me.txtBodySystem.ReadOnly = True
        Me.txtBodySystem.Size = New System.Drawing.Size(452, 26)
        Me.txtBodySystem.TabIndex = 50
        Me.txtBodySystem.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(12, 112)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(302, 27)
        Me.ComboBox1.TabIndex = 56
        Me.ComboBox1.Visible = False
        '
        'txtQueryAuto
        '
        Me.txtQueryAuto.BackColor = System.Drawing.Color.White
        Me.txtQueryAuto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQueryAuto.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQueryAuto.Location = New System.Drawing.Point(12, 80)
        Me.txtQueryAuto.Name = "txtQueryAuto"
        Me.txtQueryAuto.Size = New System.Drawing.Size(302, 26)
        Me.txtQueryAuto.TabIndex = 57
        '
        'btnImage
        '
        Me.btnImage.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnImage.Location = New System.Drawing.Point(726, 4)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(75, 23)
        Me.btnImage.TabIndex = 60
        Me.btnImage.Text = "說明"
        Me.btnImage.UseVisualStyleBackColor = True
        Me.btnImage.Visible = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("標楷體", 12.0!)
        Me.Button1.Location = New System.Drawing.Point(807, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 61
        Me.Button1.Text = "常見處置"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Rab6
        '
        Me.Rab6.AutoSize = True
        Me.Rab6.Font = New System.Drawing.Font("標楷體", 12.0!)
        Me.Rab6.Location = New System.Drawing.Point(472, 13)
        Me.Rab6.Name = "Rab6"
        Me.Rab6.Size = New System.Drawing.Size(122, 20)
        Me.Rab6.TabIndex = 62
        Me.Rab6.Text = "常見診斷處置"
        Me.Rab6.UseVisualStyleBackColor = True
        Me.Rab6.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 617)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(943, 22)
        Me.StatusStrip1.TabIndex = 63
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(132, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'Clear_Txt
        '
        Me.Clear_Txt.Font = New System.Drawing.Font("標楷體", 12.0!)
        Me.Clear_Txt.Location = New System.Drawing.Point(274, 39)
        Me.Clear_Txt.Name = "Clear_Txt"
        Me.Clear_Txt.Size = New System.Drawing.Size(54, 23)
        Me.Clear_Txt.TabIndex = 64
        Me.Clear_Txt.Text = "清除"
        Me.Clear_Txt.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.trvIndex)
        Me.Panel1.Controls.Add(Me.btnImage)
        Me.Panel1.Controls.Add(Me.GrpCode)
        Me.Panel1.Controls.Add(Me.GrpResult)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Location = New System.Drawing.Point(9, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(929, 607)
        Me.Panel1.TabIndex = 65
        '
        'frm_PCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(943, 639)
        Me.Controls.Add(Me.Clear_Txt)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Rab6)
        Me.Controls.Add(Me.txtQueryAuto)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.txtQuery)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.btnQuery)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frm_PCS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ICD-10-PCS檢索"
        Me.GrpResult.ResumeLayout(False)
        Me.GrpResult.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCode.ResumeLayout(False)
        Me.GrpCode.PerformLayout()
        CType(Me.dgvPCS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents labDesc As Label
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents labCode As Label
    Friend WithEvents GrpResult As GroupBox
    Friend WithEvents txtDesc As TextBox
    Friend WithEvents txtQuery As TextBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents trvIndex As TreeView
    Friend WithEvents btnQuery As Button
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents GrpCode As GroupBox
    Friend WithEvents labBodyPart As Label
    Friend WithEvents comBodyPart As ComboBox
    Friend WithEvents labBodySystem As Label
    Friend WithEvents labRootOperations As Label
    Friend WithEvents labSection As Label
    Friend WithEvents dgvPCS As DataGridView
    Friend WithEvents txtSection As TextBox
    Friend WithEvents txtRootOperations As TextBox
    Friend WithEvents txtBodySystem As TextBox
    Friend WithEvents comBS As ComboBox
    Friend WithEvents comRO As ComboBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents txtQueryAuto As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtRO As TextBox
    Friend WithEvents btnImage As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Rab6 As RadioButton
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents Clear_Txt As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RtxtCode As RichTextBox
    Friend WithEvents txtCode As TextBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
End Class
