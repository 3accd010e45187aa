''' <summary>
''' Lets the user browse procedure codes and send one back to frm_PCS. SelItem.PatientType picks the
''' data: 1 reads CodesPcs_Outpatient and 2 reads CodesPcs_Hospital. The user narrows the search
''' step by step: department in ComboBox1, then sub-department in ComboBox3 (shown only when there
''' is more than one), then a code value in ComboBox2. Choosing a value in ComboBox2 runs SelSql,
''' which fills DataGridView1. Across all the combo boxes, the text "請選擇" means "no filter".
''' Clicking a content cell passes the start of that row's code to frm_PCS, runs its query and
''' closes this form.
''' </summary>
Public Class FrmAllSee
    ''' <summary>
    ''' Shared font for the grid and status label; Load sets it and SelSql sets it again on the
    ''' status label after each search.
    ''' </summary>
    Dim tagFont2 As Font = New Font("Consolas", 12, FontStyle.Regular)
    Private Sub FrmAllSee_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Escape only closes the dialog, so this runs when the form itself is disposed. Setting
        ' SelItem.PatientType to 0 matches neither the 1 nor the 2 branch used throughout this form.
        SelItem.PatientType = 0
    End Sub

    ''' <summary>
    ''' F5 does the same as Button1, clearing the grid and then searching with the current filters.
    ''' </summary>
    Private Sub FrmAllSee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F5
                Button1_Click(0, EventArgs.Empty)
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Hides every control except the department box, so the user must pick a department before
    ''' anything else appears; the grid starts empty with headers that match the current
    ''' PatientType.
    ''' </summary>
    Private Sub FrmAllSee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "常見處置"
        ComboBox1.Text = "請選擇"
        ComboBox2.Text = "請選擇"
        ComboBox3.Text = "請選擇"
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ComboBox3.Items.Clear()
        ComboBox2.Visible = False
        ComboBox3.Visible = False
        Button1.Visible = False
        Label2.Visible = False
        Label3.Visible = False

        Me.ToolStripStatusLabel1.Font = tagFont2
        Me.DataGridView1.Font = tagFont2
        Call ClearGrid()
        Call CreateBatchViewHeader()
        ToolStripStatusLabel1.Text = ""

        ' The form sizes itself to its contents, and with a fixed border and no maximize box the
        ' user cannot resize it.
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False

    End Sub
    ''' <summary>
    ''' 設定 DataGridvIew標頭欄位名稱
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateBatchViewHeader()
        ' Counts down from 2 to 0 and always inserts at index 0, so the column made last comes
        ' first: i=2 ends at index 2 (hidden), i=1 at index 1 (content) and i=0 at index 0 (Code).
        ' DataGridView1_CellClick depends on this order.
        Dim column As DataGridViewColumn
        Dim i As Integer = 2
        DataGridView1.Columns.Clear()

        Do While (i >= 0)
            Me.DataGridView1.Columns.Insert(0, New DataGridViewTextBoxColumn)
            column = DataGridView1.Columns.Item(0)

            Select Case i
                Case 1
                    With column
                        .HeaderText = "內容"
                        ' Name and DataPropertyName must match the column SelSql selects: eng when
                        ' SelItem.PatientType is 1, engdes when it is 2.
                        If SelItem.PatientType = 1 Then .Name = "eng" : .DataPropertyName = "eng"
                        If SelItem.PatientType = 2 Then .Name = "engdes" : .DataPropertyName = "engdes"
                        .SortMode = DataGridViewColumnSortMode.NotSortable '清除排序
                        .Width = 1000
                        .Visible = True
                    End With
                Case 0
                    With column
                        .Name = "Code" : .HeaderText = "處置碼(Code)" : .DataPropertyName = "Code" : .Width = 160 : .Visible = True
                    End With
                ' The i=2 column is a blank, hidden column placed after the two visible ones.
                Case Else
                    With column
                        .Name = "" : .HeaderText = "" : .DataPropertyName = "" : .Visible = False
                    End With
            End Select
            i -= 1
        Loop
    End Sub

    ''' <summary>
    ''' Clearing first unbinds the old results and rebuilds the columns, so the new query binds to
    ''' fresh columns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call ClearGrid()
        Call SelSql()

    End Sub

    ''' <summary>
    ''' The data source is removed before the columns are rebuilt, so the column rebuild does not
    ''' run against a bound table.
    ''' </summary>
    Private Sub ClearGrid()
        Me.DataGridView1.DataSource = Nothing
        Call CreateBatchViewHeader()
        Me.ToolStripStatusLabel1.Text = ""

    End Sub


    ''' <summary>
    ''' Builds the SQL one filter at a time with positional "?" markers. OleDb binds parameters by
    ''' position, not by name, so each AddWithValue must run in the same order as its marker is
    ''' appended. Example: PatientType 1 with a department, a visible sub-department and an icd9
    ''' value gives "… Where 1=1 And Dept = ? And Sub_Dept = ? And icd9 = ? Order By Code" with
    ''' three parameters in that order. The "1=1" lets every filter start with "And".
    ''' </summary>
    Private Sub SelSql()
        Dim sql As String = ""
        Dim cntstd As OleDb.OleDbConnection = New OleDb.OleDbConnection(cntxt)
        Dim dbsettingstable As DataSet = New DataSet
        Dim cmdSel As OleDb.OleDbCommand = New OleDb.OleDbCommand("", cntstd)

        ' The selected content column must match the grid's DataPropertyName set in
        ' CreateBatchViewHeader (eng or engdes).
        If SelItem.PatientType = 1 Then sql = "select Code , eng  from CodesPcs_Outpatient  "
        If SelItem.PatientType = 2 Then sql = "select Code , engdes  from CodesPcs_Hospital "
        sql &= "Where 1=1 "
        If ComboBox1.Text <> "請選擇" Then
            sql &= " And Dept = ?"
            cmdSel.Parameters.AddWithValue("@Dept", ComboBox1.Text)
        End If
        ' The sub-department filter applies only while ComboBox3 is shown. ComboBox3_Click hides
        ' the box without resetting its text, so the text of a hidden box is ignored.
        If ComboBox3.Text <> "請選擇" And ComboBox3.Visible = True Then
            sql &= " And Sub_Dept = ? "
            cmdSel.Parameters.AddWithValue("@Sub_Dept", ComboBox3.Text)
        End If
        ' ComboBox2 holds eng values for inpatients and icd9 values for outpatients, the same
        ' columns ComboBox2_Click lists, so the filter column changes with PatientType.
        If SelItem.PatientType = 2 Then
            If ComboBox2.Text <> "請選擇" Then
                sql &= " And eng = ?"
                cmdSel.Parameters.AddWithValue("@eng", ComboBox2.Text)
            End If
        Else
            If ComboBox2.Text <> "請選擇" Then
                sql &= " And icd9 = ?"
                cmdSel.Parameters.AddWithValue("@icd9", ComboBox2.Text)
            End If
        End If
        sql &= " Order By Code"
        cmdSel.CommandText = sql
        Dim da1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmdSel)
        ' Fill opens the closed connection for the query and closes it again afterwards.
        da1.Fill(dbsettingstable)

        ' The status bar reports one of three cases: a row count in blue, no rows in red, or no
        ' table returned in red.
        If dbsettingstable.Tables.Count <> 0 Then
            Me.DataGridView1.DataSource = dbsettingstable.Tables(0).DefaultView
            Me.ToolStripStatusLabel1.Font = tagFont2

            If dbsettingstable.Tables(0).Rows.Count > 0 Then
                Me.ToolStripStatusLabel1.ForeColor = Color.Blue
                Me.ToolStripStatusLabel1.Text = "搜尋完畢,共有：" & (dbsettingstable.Tables(0).Rows.Count) & " 筆"
            Else
                Me.ToolStripStatusLabel1.ForeColor = Color.Red
                Me.ToolStripStatusLabel1.Text = "搜尋無資料..."
            End If
        Else
            Me.ToolStripStatusLabel1.ForeColor = Color.Red
            Me.ToolStripStatusLabel1.Text = "尚無資料表..."
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the department list on every click, with "請選擇" first so the user can go back to no
    ''' filter. The entries are the fixed names below, not rows read from the database.
    ''' </summary>
    Private Sub ComboBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.Click
        ComboBox1.Items.Clear()
        Dim sql As String = ""
        Dim cmd As OleDb.OleDbCommand
        Dim cnt As OleDb.OleDbConnection
        Dim dr As OleDb.OleDbDataReader

        cnt = New OleDb.OleDbConnection(cntxt)
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cnt
        If SelItem.PatientType = 1 Then sql = "select Distinct Dept from CodesPcs_Outpatient"
        If SelItem.PatientType = 2 Then sql = "select Distinct Dept from CodesPcs_Hospital"

        cnt.Open()
        cmd.CommandText = sql
        dr = cmd.ExecuteReader
        ComboBox1.Items.Add("請選擇") '新增項目:  請選擇

        If SelItem.PatientType = 1 Then
            ComboBox1.Items.Add("內科")
            ComboBox1.Items.Add("外科")
            ComboBox1.Items.Add("婦產科")
            ComboBox1.Items.Add("小兒科")
            ComboBox1.Items.Add("家醫科")
            ComboBox1.Items.Add("骨科")
            ComboBox1.Items.Add("神經科")
            ComboBox1.Items.Add("神經外科")
            ComboBox1.Items.Add("胸腔科")
            ComboBox1.Items.Add("耳鼻喉科")
            ComboBox1.Items.Add("皮膚科")
            ComboBox1.Items.Add("眼科")
            ComboBox1.Items.Add("精神科")
            ComboBox1.Items.Add("復健科")
            ComboBox1.Items.Add("牙科")
            ComboBox1.Items.Add("放射線科")
            ComboBox1.Items.Add("放射腫瘤科學科")
            ComboBox1.Items.Add("麻醉科")
            ComboBox1.Items.Add("新生兒科")
            ComboBox1.Items.Add("核醫科")
            ComboBox1.Items.Add("疼痛科")
            ComboBox1.Items.Add("潛醫科")
            ComboBox1.Items.Add("急診醫學科")
        End If

        ' The inpatient list has the outpatient names plus 病理科, 放射診斷科 and 居家護理.
        If SelItem.PatientType = 2 Then
            ComboBox1.Items.Add("內科")
            ComboBox1.Items.Add("外科")
            ComboBox1.Items.Add("婦產科")
            ComboBox1.Items.Add("小兒科")
            ComboBox1.Items.Add("家醫科")
            ComboBox1.Items.Add("骨科")
            ComboBox1.Items.Add("神經科")
            ComboBox1.Items.Add("神經外科")
            ComboBox1.Items.Add("胸腔科")
            ComboBox1.Items.Add("耳鼻喉科")
            ComboBox1.Items.Add("皮膚科")
            ComboBox1.Items.Add("眼科")
            ComboBox1.Items.Add("精神科")
            ComboBox1.Items.Add("復健科")
            ComboBox1.Items.Add("牙科")
            ComboBox1.Items.Add("放射線科")
            ComboBox1.Items.Add("放射腫瘤科學科")
            ComboBox1.Items.Add("麻醉科")
            ComboBox1.Items.Add("病理科")
            ComboBox1.Items.Add("新生兒科")
            ComboBox1.Items.Add("核醫科")
            ComboBox1.Items.Add("放射診斷科")
            ComboBox1.Items.Add("疼痛科")
            ComboBox1.Items.Add("潛醫科")
            ComboBox1.Items.Add("急診醫學科")
            ComboBox1.Items.Add("居家護理")
        End If
        cnt.Close()
    End Sub


    ''' <summary>
    ''' Picking a department reloads the sub-departments first. If there are 2 items or fewer (the
    ''' placeholder plus at most one sub-department), ComboBox3 stays hidden and the code list opens
    ''' at once. Otherwise Label2 is shown and the user must pick a sub-department;
    ''' ComboBox3_SelectedValueChanged then shows ComboBox2. Picking the placeholder hides
    ''' everything past the department box and clears the grid.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "請選擇" Then
            Call ComboBox3_Click(0, EventArgs.Empty)
            If ComboBox3.Items.Count <= 2 Then
                Label2.Visible = False
                Label3.Visible = True
                ComboBox2.Visible = True
                Button1.Visible = True
                ComboBox2.Text = "請選擇"
                Call ComboBox2_Click(0, EventArgs.Empty) '在第3行下拉
            Else
                Label2.Visible = True
            End If
        Else '選擇  "請選擇的項目"
            Label2.Visible = False
            Label3.Visible = False
            ComboBox3.Visible = False
            ComboBox2.Visible = False
            Button1.Visible = False
            Call ClearGrid()
        End If
    End Sub


    ''' <summary>
    ''' Lists the distinct filter values (icd9 for outpatients, eng for inpatients) for the current
    ''' department and for the sub-department if its box is shown. Parameters are added in the same
    ''' order as their "?" markers.
    ''' </summary>
    Private Sub ComboBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.Click
        ComboBox2.Items.Clear()
        Dim sql As String = ""
        Dim cmd As OleDb.OleDbCommand
        Dim cnt As OleDb.OleDbConnection
        Dim dr As OleDb.OleDbDataReader

        If ComboBox1.Text <> "請選擇" Then '選擇科別
            cnt = New OleDb.OleDbConnection(cntxt)
            cmd = New OleDb.OleDbCommand
            cmd.Connection = cnt

            If SelItem.PatientType = 1 Then sql = "select Distinct icd9 from CodesPcs_Outpatient "
            If SelItem.PatientType = 2 Then sql = "select Distinct eng from CodesPcs_Hospital "
            sql &= " Where 1=1"
            If ComboBox1.Text <> "請選擇" Then
                sql &= " And Dept = ? "
                cmd.Parameters.AddWithValue("@Dept", ComboBox1.Text)
            End If
            If ComboBox3.Text <> "請選擇" And ComboBox3.Visible = True Then
                sql &= " And Sub_Dept = ? "
                cmd.Parameters.AddWithValue("@Sub_Dept", ComboBox3.Text)
            End If
            cnt.Open()

            cmd.CommandText = sql
            dr = cmd.ExecuteReader
            ComboBox2.Items.Add("請選擇") '新增項目:  請選擇

            Do While dr.Read() = True
                ComboBox2.Items.Add(dr(0).ToString)
            Loop

            cnt.Close()
        Else '指選擇 "請選擇"的項目
            ComboBox2.Items.Clear()
            ComboBox2.Text = "請選擇"
        End If

    End Sub

    ''' <summary>
    ''' Choosing a real value searches right away; choosing the placeholder empties this list and
    ''' the grid.
    ''' </summary>
    Private Sub ComboBox2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedValueChanged
        If ComboBox2.Text <> "請選擇" Then
            Call SelSql()
        Else
            ComboBox2.Items.Clear()
            Call ClearGrid()
        End If
    End Sub

    ''' <summary>
    ''' Lists the distinct sub-departments for the chosen department, and decides whether ComboBox3
    ''' is shown at all.
    ''' </summary>
    Private Sub ComboBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.Click
        ComboBox3.Items.Clear()
        Dim sql As String = ""
        Dim cmd As OleDb.OleDbCommand
        Dim cnt As OleDb.OleDbConnection
        Dim dr As OleDb.OleDbDataReader
        cnt = New OleDb.OleDbConnection(cntxt)
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cnt

        If SelItem.PatientType = 1 Then
            sql = "select Distinct Sub_Dept from CodesPcs_Outpatient Where 1=1"
            If ComboBox1.Text <> "請選擇" Then
                sql &= " And Dept = ?"
                cmd.Parameters.AddWithValue("@Dept", ComboBox1.Text)
            End If
        End If
        If SelItem.PatientType = 2 Then
            sql = "select Distinct Sub_Dept from CodesPcs_Hospital Where 1=1"
            If ComboBox1.Text <> "請選擇" Then
                sql &= " And Dept = ?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@Dept", ComboBox1.Text)
            End If
        End If
        cnt.Open()

        cmd.CommandText = sql
        dr = cmd.ExecuteReader
        ComboBox3.Items.Add("請選擇") '新增項目:  請選擇

        Do While dr.Read() = True
            ComboBox3.Items.Add(dr(0).ToString)
        Loop

        ' A department with sub-departments A and B gives 3 items, so the box is shown with the
        ' placeholder selected. A department with one or no sub-department gives 2 or 1 items, so
        ' the box is hidden.
        If ComboBox3.Items.Count <= 2 Then
            ComboBox3.Visible = False
        Else
            ComboBox3.Text = "請選擇"
            ComboBox3.Visible = True
        End If
        cnt.Close()
    End Sub

    ''' <summary>
    ''' A real sub-department shows the code controls and reloads ComboBox2 filtered by both
    ''' department and sub-department. The placeholder resets ComboBox2 and clears the grid but
    ''' leaves ComboBox2 visible.
    ''' </summary>
    Private Sub ComboBox3_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedValueChanged
        If ComboBox3.Text <> "請選擇" Then
            Label2.Visible = True
            Label3.Visible = True
            ComboBox2.Visible = True
            Button1.Visible = True
            ComboBox2.Text = "請選擇"
            Call ComboBox2_Click(0, EventArgs.Empty) '在第3行下拉
        Else
            ComboBox2.Text = "請選擇"
            ClearGrid()
        End If
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim code As String = ""

        ' Column 1 is the content column built by CreateBatchViewHeader. Clicks on other columns,
        ' on the header and on the empty new row do nothing.
        If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 AndAlso Not Me.DataGridView1.Rows(e.RowIndex).IsNewRow Then
            ' Takes the first three characters of the row's Code (column 0); for example,
            ' "0016070" becomes "001". frm_PCS is then reset, switched to the option for
            ' RadioButton3 and given the text before codeQuery runs, so the query sees the new
            ' mode and text.
            code = Microsoft.VisualBasic.Strings.Left(Me.DataGridView1.CurrentRow.Cells(0).Value, 3)
            frm_PCS.indexState()
            frm_PCS.RadioButton3.Checked = True
            frm_PCS.txtQuery.Text = code
            frm_PCS.codeQuery()
            Me.Close()
        End If

    End Sub
End Class
