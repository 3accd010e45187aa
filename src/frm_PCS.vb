' Searches an ICD-10-PCS code database over OleDb in five modes chosen by radio buttons: browsing
' an alphabetic index tree, filtering that tree by typed words, opening a three-character code
' prefix, searching long descriptions by keyword, and picking a section or body system from a
' list. Index rows from indexpcs fill trvIndex level by level, in BeforeExpand as nodes open or in
' AfterSelectAuto while autoQuery sets AutoFlag. Selecting a node whose ImageKey is "N" uses its
' Name as a code prefix and fills the section, body system, operation and body-part controls from
' codespcs. Combo-box changes cascade through their SelectedIndexChanged handlers down to
' comBodyPart's handler, which loads the approach/device/qualifier grid. Picking a grid row shows
' the full code with colored characters.
Imports System.Data.OleDb
Public Class frm_PCS

    ''' <summary>
    ''' Helper whose GetData, SelectDistinct, DTselectByIndexName and DTselectByT0 calls supply the
    ''' DataTables and result arrays that the tree builders read.
    ''' </summary>
    Dim PCS As New PCS
    ''' <summary>
    ''' True while autoQuery is driving the tree: AfterSelect then runs AfterSelectAuto, and the next
    ''' BeforeExpand skips its reload. BeforeExpand resets it to False.
    ''' </summary>
    Dim AutoFlag As Boolean
    ''' <summary>
    ''' Set True on load and when letter-browse mode is checked, and False when any of the other
    ''' four modes is checked.
    ''' </summary>
    Dim queryType As Boolean
    '索引關鍵字詞,阻斷外層查詢連接到下一層時的關鍵字
    Dim txtLv0 As String
    ''' <summary>
    ''' Filled in BeforeExpand from the expanding node and its ancestors, with quotes already
    ''' doubled: txtLv11 holds the index name, txtLv22 the category, txtLv33 category2 and txtLv44
    ''' category3. Each one becomes an equality filter in the next level's query.
    ''' </summary>
    Dim txtLv11, txtLv22, txtLv33, txtLv44 As String

    ''' <summary>
    ''' tagFont is applied to most controls on load, and tagFont2 to the status label in keyword
    ''' mode. boldFont shows the selected code and its description.
    ''' </summary>
    Dim tagFont As Font = New Font("Arial", 12, FontStyle.Regular)
    Dim tagFont2 As Font = New Font("Consolas", 12, FontStyle.Regular)

    Dim boldFont As Font = New Font("Consolas", 14, FontStyle.Bold)

    ''' <summary>
    ''' Filled once on load with every distinct index name and handed to txtQueryAuto as its
    ''' suggestion list.
    ''' </summary>
    Dim namesCollection As New AutoCompleteStringCollection

    ''' <summary>
    ''' The End statement stops the whole application, so disposing this form quits the program
    ''' rather than only closing the window.
    ''' </summary>
    Private Sub frm_PCS_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        End
    End Sub

    ''' <summary>
    ''' Places txtQueryAuto and ComboBox1 on txtQuery's spot because the radio-button handlers later
    ''' decide which of the three is visible. Then loads the autocomplete names and sets the fonts.
    ''' </summary>
    Private Sub frm_PCS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Text = "ICD-10-PCS檢索 Ver:3.8"
        txtQueryAuto.Size = txtQuery.Size
        txtQueryAuto.Location = txtQuery.Location
        ComboBox1.Location = txtQuery.Location
        ComboBox1.Size = New Size(319, 24)
        txtQueryAuto.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtQueryAuto.AutoCompleteMode = AutoCompleteMode.Suggest



        Dim sql As String
        Dim cn As OleDbConnection
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader



        ' Each distinct index name passes through FixNull before it is added to namesCollection.
        sql = "select distinct index_name  from indexpcs "
        cn = New OleDbConnection(cntxt)
        cm = New OleDbCommand(sql, cn)
        cn.Open()
        dr = cm.ExecuteReader()

        txtQuery.AutoCompleteCustomSource.Clear()
        Do While dr.Read()
            namesCollection.Add(FixNull(dr(0)))
        Loop
        ' Only txtQueryAuto gets the names. Its source was set to CustomSource above, so these
        ' names are its suggestions in letter-browse mode.
        txtQueryAuto.AutoCompleteCustomSource = namesCollection


        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()



        trvIndex.Nodes.Clear()


        txtQuery.Font = tagFont
        trvIndex.Font = tagFont
        labBodyPart.Font = tagFont
        labBodySystem.Font = tagFont
        labRootOperations.Font = tagFont
        labSection.Font = tagFont
        txtBodySystem.Font = tagFont
        txtRootOperations.Font = tagFont
        txtSection.Font = tagFont
        comBodyPart.Font = tagFont
        dgvPCS.Font = tagFont
        txtCode.Font = boldFont
        txtDesc.Font = boldFont

        DataGridView1.Font = tagFont
        comBS.Font = tagFont
        comRO.Font = tagFont
        ToolStripStatusLabel1.Text = ""
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
        txtQuery.Focus()
        txtQueryAuto.Focus()
        queryType = True
    End Sub
    ''' <summary>
    ''' Enter runs the search for the typed-word, code-prefix and keyword modes. Letter-browse mode
    ''' types into txtQueryAuto, which has its own handler, and class mode hides this box.
    ''' </summary>
    Private Sub txtQuery_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtQuery.KeyUp
        If e.KeyCode = Keys.Enter Then
            If RadioButton2.Checked = True Then
                If txtQuery.Text = "" Then
                    MsgBox("請輸入要尋找的資料!")
                    txtQuery.Focus()
                    Return
                End If
                keyQuery()
            ElseIf RadioButton3.Checked = True Then
                ' Code-prefix mode needs exactly three characters, for example "0DB". Anything
                ' else shows the message and reselects the text so it can be retyped.
                If txtQuery.Text = "" Or txtQuery.Text.Length <> 3 Then
                    MsgBox("請輸入要尋找的前3碼!")
                    txtQuery.SelectAll()
                    txtQuery.Focus()
                    Return
                End If
                codeQuery()
            ElseIf RadioButton4.Checked = True Then
                KeywordQuery()
            End If
        End If
    End Sub
    Private Sub txtQueryAuto_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtQueryAuto.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' AutoFrom "1" makes autoQuery rebuild the A–Z letter nodes itself before it searches
            ' them.
            autoQuery(txtQueryAuto.Text, "1")
        End If
    End Sub
    ''' <summary>
    ''' Uses the same dispatch as the Enter key, plus the letter-browse and class modes. The wait
    ''' cursor is reset after whichever branch ran.
    ''' </summary>
    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Me.Cursor = Cursors.WaitCursor
        If RadioButton1.Checked = True Then
            autoQuery(txtQueryAuto.Text, "1")
        ElseIf RadioButton2.Checked = True Then
            If txtQuery.Text = "" Then
                MsgBox("請輸入要尋找的資料!")
                txtQuery.Focus()
            Else
                keyQuery()
            End If
        ElseIf RadioButton3.Checked = True Then
            If txtQuery.Text = "" Or txtQuery.Text.Length <> 3 Then
                MsgBox("請輸入要尋找的前3碼!")
                txtQuery.SelectAll()
                txtQuery.Focus()
            Else
                codeQuery()
            End If
        ElseIf RadioButton4.Checked = True Then
            KeywordQuery()
        ElseIf RadioButton5.Checked = True Then
            ' This branch checks txtQuery for one or two characters, while classQuery itself reads
            ' ComboBox1.SelectedValue.
            If txtQuery.Text = "" Or txtQuery.Text.Length > 2 Then
                MsgBox("請輸入類別2碼或1碼!")
                txtQuery.SelectAll()
                txtQuery.Focus()
            Else
                classQuery()
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Finds typed text in the letter tree: the first character picks a letter node, and longer
    ''' text is then matched among that letter's index names. AfterSelect and BeforeExpand read
    ''' AutoFlag while this runs. AutoFrom "2" checks RadioButton1, and that button's CheckedChanged
    ''' handler rebuilds the letters when it was not already checked. Any other value rebuilds them
    ''' here.
    ''' </summary>
    Private Sub autoQuery(ByVal nodeTxt As String, ByVal AutoFrom As String)
        Dim node, node1 As Integer
        AutoFlag = True

        Select Case AutoFrom
            Case "2"
                RadioButton1.Checked = True
            Case Else
                trvIndex.CollapseAll()
                trvIndex.Nodes.Clear()
                ' Character codes 65 to 90 give the 26 keys and texts "A" to "Z". Each letter gets
                ' a blank child node so it shows an expand button before its names are loaded.
                For node = 65 To 90
                    trvIndex.Nodes.Add(Chr(node), Chr(node)).Nodes.Add("", "")
                Next
        End Select

        Select Case nodeTxt.Length
            Case 0
                txtQueryAuto.Focus()
            ' TreeNodeCollection.IndexOfKey ignores case, so typing "a" finds node "A".
            Case 1
                node = trvIndex.Nodes.IndexOfKey(nodeTxt.Substring(0, 1))
                If node = -1 Then
                    MsgBox("搜尋不到所輸入資料!")
                    txtQueryAuto.SelectAll()
                    txtQueryAuto.Focus()
                Else
                    ' Selecting raises AfterSelect, which with AutoFlag True runs AfterSelectAuto
                    ' and loads the letter's index names. Expand then hits BeforeExpand, which
                    ' skips its reload and clears the flag.
                    trvIndex.SelectedNode = trvIndex.Nodes(node)
                    trvIndex.SelectedNode.Expand()
                End If
                trvIndex.Focus()
            Case Else
                node = trvIndex.Nodes.IndexOfKey(nodeTxt.Substring(0, 1))
                If node = -1 Then
                    MsgBox("搜尋不到所輸入資料!")
                    txtQueryAuto.SelectAll()
                    txtQueryAuto.Focus()
                Else
                    ' The letter is selected first because that selection runs AfterSelectAuto,
                    ' which loads the index names the child lookup below searches.
                    trvIndex.SelectedNode = trvIndex.Nodes(node)
                    ' Plain entries are keyed by their index name, but "N" entries are keyed by a
                    ' code and show "name code". An exact key match therefore only finds plain
                    ' entries by name, and FirstWordLike then tries a case-insensitive prefix
                    ' match on the visible texts.
                    node1 = trvIndex.Nodes(node).Nodes.IndexOfKey(nodeTxt)
                    If node1 = -1 Then
                        node1 = FirstWordLike(node, nodeTxt)
                    End If
                    If node1 = -1 Then
                        MsgBox("搜尋不到所輸入資料!")
                        txtQueryAuto.SelectAll()
                        txtQueryAuto.Focus()
                    Else
                        trvIndex.SelectedNode = trvIndex.Nodes(node).Nodes(node1)
                        trvIndex.SelectedNode.Expand()
                    End If
                End If
                trvIndex.Focus()
        End Select
        ' A path that expands nothing (empty or unknown text) would leave the flag for the next expansion.
        AutoFlag = False


    End Sub

    ''' <summary>
    ''' Returns the index of the first child of the given root node whose upper-cased text begins
    ''' with the upper-cased search text. Returns -1 when the node has no children or none match.
    ''' Example: children "Abdomen" and "Abdominal wall" with search "abdomi": the first gives
    ''' "ABDOME", no match; the second gives "ABDOMI", so 1 is returned.
    ''' </summary>
    Private Function FirstWordLike(ByVal nodeindexl1 As Integer, ByVal FindNodeTxt As String) As Integer
        Dim result As Integer = -1
        Dim nodecount, FindNodeTxtLen, i As Integer
        Dim nodeLv2Txt As String

        nodecount = trvIndex.Nodes(nodeindexl1).Nodes.Count
        FindNodeTxt = FindNodeTxt.ToUpper
        FindNodeTxtLen = FindNodeTxt.Length
        If nodecount = 0 Then
            result = -1
        Else
            For i = 0 To nodecount - 1
                nodeLv2Txt = trvIndex.Nodes(nodeindexl1).Nodes(i).Text.ToUpper
                ' Strings.Left returns the whole text when it is shorter than the search text, so
                ' a child shorter than the input never matches.
                If Strings.Left(nodeLv2Txt, FindNodeTxtLen) = FindNodeTxt Then
                    result = i
                    Exit For
                End If
            Next
        End If

        Return result
    End Function

    ''' <summary>
    ''' Typed-word mode. Rebuilds the tree from scratch with only the index rows whose keyquery
    ''' holds the text, and each result row becomes a letter → index name → entry path through
    ''' AddNodes. Expanding a letter later runs BeforeExpand's level-0 branch, which clears these
    ''' children and reloads them with the same keyquery filter.
    ''' </summary>
    Private Sub keyQuery()

        trvIndex.Nodes.Clear()
        Dim DT As DataTable
        Dim sql As String = ""
        Dim Rows As Int32
        Dim Row As Int32


        ' T0 is the entry text. When category is blank it is the seven Other columns joined by
        ' spaces; otherwise it is category alone when category2 is set, or category plus the
        ' concatenated code3–code7. Example: category "X", empty category2 and code parts
        ' "0","D","B","","" give T0 "X 0DB" and T1 "0DB".
        sql = "select distinct left([index_name],1) as idx,[index_name] as  index_name , "
        sql = sql + " IIF(trim(category)='' or trim(category) is null,"
        sql = sql + "trim(Other1)& ' ' &"
        sql = sql + "trim(Other2)& ' ' &"
        sql = sql + "trim(Other3)& ' ' &"
        sql = sql + "trim(Other4)& ' ' &"
        sql = sql + "trim(Other5)& ' ' &"
        sql = sql + "trim(Other6)& ' ' &"
        sql = sql + "trim(Other7) "
        sql = sql + ",IIF(trim(category2)<>'',"
        sql = sql + "trim(category),"
        sql = sql + "trim(category) & ' ' & trim(code3 & code4 & code5 & code6 & code7))"
        sql = sql + ") as T0 , "

        sql = sql + "IIF(trim(category2)<>'','',"
        sql = sql + "trim(code3 & code4 & code5 & code6 & code7)) "
        sql = sql + "as T1,"

        ' T2 is "Y" when category2 holds a deeper level and "N" otherwise. It becomes the node's
        ' ImageKey, so "N" nodes carry their code in Name. T3 is the color flag that AddNodes
        ' checks for "B".
        sql = sql + "IIF(trim(category2)<>'','Y','N') as T2 ,color as T3 "


        ' A row matches when keyquery contains the whole trimmed text or, through SearchTxt, every
        ' single word of it. Single quotes are doubled so they stay inside the SQL string
        ' literals.
        sql = sql + "from  indexpcs  where keyquery like  '%" + Replace(txtQuery.Text, "'", "''").Trim + "%' " + SearchTxt()

        DT = PCS.GetData(sql)

        Rows = DT.Rows.Count
        If Rows > 0 Then
            For Row = 0 To Rows - 1
                ' Columns reach AddNodes by position: first letter, index name, T0, T1, T2 and T3.
                AddNodes(DT.Rows(Row)(0).ToString(), DT.Rows(Row)(1).ToString, DT.Rows(Row)(2).ToString, DT.Rows(Row)(3).ToString, DT.Rows(Row)(4).ToString, DT.Rows(Row)(5).ToString)

            Next
            txtQuery.Focus()
        Else
            MsgBox("搜尋不到所輸入資料!")
            txtQuery.SelectAll()
            txtQuery.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Keyword mode. ANDs one longdes LIKE test per space-separated word, so "heart valve" keeps
    ''' codes whose long description holds both words in any order. Empty pieces from repeated
    ''' spaces and lone "*" words add no test, so input of only "*" returns every code. Results go
    ''' to DataGridView1, with the row count in the status label.
    ''' </summary>
    Private Sub KeywordQuery()
        Dim kwdo As Integer
        DataGridView1.DataSource = Nothing
        ' Input made only of spaces counts as empty and stops here before any query runs.
        If txtQuery.Text.Replace(" ", "") = "" Then
            MsgBox("請輸入要查詢的關鍵字")
            txtQuery.SelectAll()
            txtQuery.Focus()
            Return
        Else

            Dim strSql As String = "select code,longdes from codespcs where 1=1"

            Dim kwds() As String = txtQuery.Text.Trim().Split(" "c)
            ToolStripStatusLabel1.Text = "搜尋中....請稍候 !!"
            Me.Cursor = Cursors.WaitCursor
            For kwdo = 0 To kwds.Length - 1
                If kwdo = 0 Then
                    If kwds(kwdo).Replace(" ", "") <> "" And kwds(kwdo).Replace(" ", "") <> "*" Then
                        strSql = strSql & " and longdes like '%" & kwds(kwdo).Replace("'", "''") & "%'"
                    End If
                Else
                    If kwds(kwdo).Replace(" ", "") <> "" And kwds(kwdo).Replace(" ", "") <> "*" Then
                        strSql = strSql & " and longdes like '%" & kwds(kwdo).Replace("'", "''") & "%'"
                    End If

                End If
            Next kwdo

            ' The data adapter opens the closed connection for Fill and closes it again
            ' afterwards, so no explicit Open is needed.
            Dim oleconn As New System.Data.OleDb.OleDbConnection(cntxt)
            Dim oleDAdapter As New System.Data.OleDb.OleDbDataAdapter(strSql, oleconn)
            Dim oleDs As New DataSet
            oleDAdapter.Fill(oleDs)
            If oleDs.Tables(0).Rows.Count > 0 Then
                ' Binding the DefaultView creates the two columns that the header texts below
                ' rename. DataGridView1_CellClick later reads column 0 as the code.
                DataGridView1.DataSource = oleDs.Tables(0).DefaultView
                DataGridView1.Columns(0).HeaderText = "PCS碼"
                DataGridView1.Columns(1).HeaderText = "英文說明"
                ToolStripStatusLabel1.Text = "搜尋完畢,共有：" & oleDs.Tables(0).Rows.Count & " 筆"
                txtQuery.Focus()
            Else
                txtQuery.SelectAll()
                ToolStripStatusLabel1.Text = "搜尋完畢,找不到要搜尋的資料"
                txtQuery.Focus()
            End If

            oleDAdapter.Dispose()
            oleDs.Dispose()
            oleconn.Close()
            oleconn.Dispose()

            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Code-prefix mode. Reads section, body system and operation from the first codespcs row whose
    ''' code starts with txtQuery, then lists the distinct body parts for that prefix. Selecting the
    ''' first body part raises comBodyPart_SelectedIndexChanged, which fills dgvPCS. Both readers
    ''' share one connection, so the first must be closed before the second query executes.
    ''' </summary>
    Public Sub codeQuery()

        ' Clearing first empties the combo boxes and the grid, so a failed lookup leaves no stale
        ' result.
        Clear_TextBox()
        Dim sql As String
        Dim cn As OleDbConnection
        Dim cm As OleDbCommand
        cn = New OleDbConnection(cntxt)
        cm = New OleDbCommand
        cm.Connection = cn
        Dim dr As OleDbDataReader

        sql = "select [section],bodysystem,operation from codespcs where code like  '" + Replace(txtQuery.Text, "'", "''") + "%'"

        cn.Open()
        cm.CommandText = sql
        dr = cm.ExecuteReader()

        If dr.Read() Then
            txtSection.Text = dr(0).ToString
            txtBodySystem.Text = dr(1).ToString
            txtRootOperations.Text = dr(2).ToString
            ' GetROtxt drops the first two characters of the operation text and shows the matching
            ' description in txtRO.
            GetROtxt(txtRootOperations.Text)
        Else
            MsgBox("搜尋不到所輸入的碼!")
            txtQuery.SelectAll()
            txtQuery.Focus()
        End If
        dr.Close()
        comBodyPart.Items.Clear()
        ' This query runs even when nothing matched above. In that case it returns no rows and the
        ' combo box stays empty.
        sql = "select distinct bodypart as [Body Parts] from codespcs where code like  '" + Replace(txtQuery.Text, "'", "''") + "%'"
        cm.CommandText = sql
        dr = cm.ExecuteReader()
        Do While dr.Read()
            comBodyPart.Items.Add(dr(0).ToString)
        Loop
        dr.Close()
        If comBodyPart.Items.Count > 0 Then
            comBodyPart.SelectedIndex = 0
        End If



        cm.Dispose()
        cn.Close()
        cn.Dispose()

    End Sub
    ''' <summary>
    ''' Class mode. ComboBox1.SelectedValue is either a one-character section or a two-character
    ''' Medical and Surgical body system, as listed by PCSTYPE. For a section, comBS gets every body
    ''' system of that section; for a body system, comBS gets only that one. Selecting comBS's first
    ''' item runs comBS_SelectedIndexChanged, which continues the cascade through operations and
    ''' body parts to the grid.
    ''' </summary>
    Private Sub classQuery()
        Clear_TextBox()

        Dim sql As String
        Dim cn As OleDbConnection
        Dim cm As OleDbCommand
        cn = New OleDbConnection(cntxt)
        cm = New OleDbCommand
        cm.Connection = cn
        Dim dr As OleDbDataReader
        ' Length 1 is a whole section. Length 2 is one body system inside Medical and Surgical,
        ' because PCSTYPE gives only those values two characters.
        If ComboBox1.SelectedValue.Length = 1 Then
            sql = "select [section] from codespcs where code like  '" + Replace(ComboBox1.SelectedValue, "'", "''") + "%'"
            cn.Open()
            cm.CommandText = sql
            dr = cm.ExecuteReader()

            If dr.Read() Then
                txtSection.Text = dr(0).ToString
            Else
                MsgBox("搜尋不到所輸入的碼!")
                txtQuery.SelectAll()
                txtQuery.Focus()
            End If
            dr.Close()
            comBS.Items.Clear()
            ' The section text read above is added as a second filter next to the code prefix.
            sql = "select distinct bodysystem from codespcs where code like  '" + Replace(ComboBox1.SelectedValue, "'", "''") + "%' and [section] = '" + Replace(txtSection.Text, "'", "''") + "'"
            cm.CommandText = sql
            dr = cm.ExecuteReader()
            Do While dr.Read()
                comBS.Items.Add(dr(0).ToString)
            Loop
            dr.Close()
            If comBS.Items.Count > 0 Then
                comBS.SelectedIndex = 0
            End If

        Else
            ' For a two-character value only the first matching row is read, so comBS gets a
            ' single body system and selecting it starts the cascade.
            sql = "select distinct [section],bodysystem from codespcs where code like  '" + Replace(ComboBox1.SelectedValue, "'", "''") + "%'"
            cn.Open()
            cm.CommandText = sql
            dr = cm.ExecuteReader()

            If dr.Read() Then
                txtSection.Text = dr(0).ToString
                comBS.Items.Clear()
                comBS.Items.Add(dr(1).ToString)
                comBS.SelectedIndex = 0
            Else
                MsgBox("搜尋不到所輸入的碼!")
                txtQuery.SelectAll()
                txtQuery.Focus()
            End If
            dr.Close()
        End If
        cm.Dispose()
        cn.Close()
        cn.Dispose()




    End Sub
    ''' <summary>
    ''' Adds one keyQuery row as letter → index name → entry. Letter and name nodes are created only
    ''' when their keys are absent, so rows sharing an index name gather under one node. The entry
    ''' is keyed by now_key with the Y/N flag as ImageKey. It turns red when it has a code, and blue
    ''' and underlined, with its text passed through AddSee, when the color flag is "B".
    ''' </summary>
    Private Sub AddNodes(ByVal root_id As String, ByVal parent_id As String, ByVal now_id As String, ByVal now_key As String, ByVal isNextLv As String, ByVal fontColor As String)

        Dim node As Integer = 0

        node = trvIndex.Nodes.IndexOfKey(root_id)
        If node = -1 Then
            trvIndex.Nodes.Add(root_id, root_id)
        End If

        node = trvIndex.Nodes.Item(root_id).Nodes.IndexOfKey(parent_id)
        If node = -1 Then
            trvIndex.Nodes.Item(root_id).Nodes.Add(parent_id, parent_id)
        End If

        If now_id <> "" Then
            node = trvIndex.Nodes.Item(root_id).Nodes.Item(parent_id).Nodes.IndexOfKey(parent_id)
            If node = -1 Then
                If fontColor = "B" Then
                    trvIndex.Nodes.Item(root_id).Nodes.Item(parent_id).Nodes.Add(now_key, AddSee(now_id), isNextLv)

                Else
                    trvIndex.Nodes.Item(root_id).Nodes.Item(parent_id).Nodes.Add(now_key, now_id, isNextLv)
                End If
                ' Blue is applied after red, so a "B" row that also has a code ends up blue.
                If now_key <> "" Then
                    trvIndex.Nodes.Item(root_id).Nodes.Item(parent_id).LastNode.ForeColor = Color.Red
                End If
                If fontColor = "B" Then
                    trvIndex.Nodes.Item(root_id).Nodes.Item(parent_id).LastNode.ForeColor = Color.Blue
                    trvIndex.Nodes.Item(root_id).Nodes.Item(parent_id).LastNode.NodeFont = New Font("Consolas", 12, FontStyle.Underline)
                End If

            End If
        End If



    End Sub

    Private Sub trvIndex_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvIndex.AfterSelect
        If AutoFlag = False Then
            AfterSelectBrowse()
        Else
            AfterSelectAuto()
        End If
    End Sub
    ''' <summary>
    ''' Builds an extra OR clause that requires keyquery to contain every word of txtQuery,
    ''' splitting on spaces after CollapseSpaces. Example: "heart valve" gives " or ( keyquery like
    ''' '%heart%' and keyquery like '%valve%') ". One word gives the same clause with one test, and
    ''' blank input gives "". Because the clause starts with "or", callers append it after a
    ''' keyquery test inside parentheses whenever other filters are ANDed.
    ''' </summary>
    Function SearchTxt() As String
        Dim i As Integer
        Dim queryTxt As String = ""
        Dim searchWords() As String
        searchWords = CollapseSpaces(txtQuery.Text.Trim()).Split(" "c)

        If (txtQuery.Text.Trim <> "") Then
            For i = 0 To UBound(searchWords)
                ' With one word the parenthesis opens and closes in one step. Otherwise the first
                ' word opens it with a trailing "and", middle words add "and" tests, and the last
                ' word closes it.
                If UBound(searchWords) = 0 Then
                    queryTxt = " or ( keyquery like '%" + Replace(searchWords(i), "'", "''").Trim() + "%') "
                    Exit For
                ElseIf (i = 0) Then
                    queryTxt = " or ( keyquery like '%" + Replace(searchWords(i), "'", "''").Trim + "%' and "
                ElseIf (i <> UBound(searchWords)) Then
                    queryTxt = queryTxt + " keyquery like '%" + Replace(searchWords(i), "'", "''").Trim + "%' and "
                Else
                    queryTxt = queryTxt + " keyquery like '%" + Replace(searchWords(i), "'", "''").Trim + "%') "
                End If
            Next
        End If

        Return queryTxt
    End Function
    ''' <summary>
    ''' Loads a node's children just before it opens, replacing its blank child. Letters (level 0)
    ''' get index names. Levels 1 to 4 get categories, category2, category3 and category4 in turn,
    ''' filtered by the node and ancestor texts held in txtLv11 to txtLv44. In typed-word mode each
    ''' query also gets the keyquery filter built from txtLv0 and SearchTxt. Level-5 nodes load
    ''' nothing.
    ''' </summary>
    Private Sub trvIndex_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvIndex.BeforeExpand
        Dim ILv As Integer
        ' txtLv0 is refreshed on every expansion, so the keyword filter always uses the box's
        ' current text.
        txtLv0 = txtQuery.Text.Trim()
        ' While AutoFlag is True the node was just filled by AfterSelectAuto, so this expansion
        ' skips its own reload.
        If AutoFlag = False Then
            Dim sql As String = ""


            If e.Node.Level = 0 Then
                ' Clearing removes the blank child and any earlier children, so every expansion
                ' reloads from the database.
                e.Node.Nodes.Clear()
                sql = "select distinct index_name,Category,"
                sql = sql + "IIF(trim(category)='' or trim(category) is null,"
                sql = sql + "trim(Other1)& ' ' &"
                sql = sql + "trim(Other2)& ' ' &"
                sql = sql + "trim(Other3)& ' ' &"
                sql = sql + "trim(Other4)& ' ' &"
                sql = sql + "trim(Other5)&' ' &"
                sql = sql + "trim(Other6)& ' ' &"
                sql = sql + "trim(Other7) "

                sql = sql + ",IIF(trim(category2)<>'',"
                sql = sql + "trim(category),"
                sql = sql + "trim(category) & ' ' & trim(code3 & code4 & code5 & code6 & code7))"
                sql = sql + ") as T0 , "


                sql = sql + "IIF(trim(category2)<>'','',"
                sql = sql + "trim(code3 & code4 & code5 & code6 & code7)) "
                sql = sql + "as T1 ,"
                sql = sql + "IIF(trim(category2)<>'','Y','N') as T2 ,color as T3 "
                ' The letter is a LIKE prefix, so expanding "A" loads every index name that starts
                ' with A.
                sql = sql + "from indexpcs where index_name like '" + Replace(e.Node.Text, "'", "''") + "%'"

                If RadioButton2.Checked = True Then
                    Dim keywd As String = ""

                    Dim keywc() As String
                    ' Builds the same word clause as SearchTxt, inline. The outer parenthesis ANDs
                    ' the whole keyquery test with the letter prefix.
                    keywc = CollapseSpaces(txtQuery.Text.Trim).Split(" "c)

                    For ILv = 0 To UBound(keywc)
                        If UBound(keywc) = 0 Then
                            keywd = " or ( keyquery like '%" + Replace(keywc(ILv), "'", "''").Trim() + "%') "
                            Exit For
                        ElseIf (ILv = 0) Then
                            keywd = " or ( keyquery like '%" + Replace(keywc(ILv), "'", "''").Trim + "%' and "
                        ElseIf (ILv <> UBound(keywc)) Then
                            keywd = keywd + " keyquery like '%" + Replace(keywc(ILv), "'", "''").Trim + "%' and "
                        Else
                            keywd = keywd + " keyquery like '%" + Replace(keywc(ILv), "'", "''").Trim + "%') "
                        End If
                    Next
                    sql = "select distinct index_name,Category,"
                    sql = sql + "IIF(trim(category)='' or trim(category) is null,"
                    sql = sql + "trim(Other1)& ' ' &"
                    sql = sql + "trim(Other2)& ' ' &"
                    sql = sql + "trim(Other3)& ' ' &"
                    sql = sql + "trim(Other4)& ' ' &"
                    sql = sql + "trim(Other5)&' ' &"
                    sql = sql + "trim(Other6)& ' ' &"
                    sql = sql + "trim(Other7) "

                    sql = sql + ",IIF(trim(category2)<>'',"
                    sql = sql + "trim(category),"
                    sql = sql + "trim(category) & ' ' & trim(code3 & code4 & code5 & code6 & code7))"
                    sql = sql + ") as T0 , "


                    sql = sql + "IIF(trim(category2)<>'','',"
                    sql = sql + "trim(code3 & code4 & code5 & code6 & code7)) "
                    sql = sql + "as T1 ,"
                    sql = sql + "IIF(trim(category2)<>'','Y','N') as T2 ,color as T3 "
                    sql = sql + "from indexpcs where index_name like '" + Replace(e.Node.Text, "'", "''") + "%' and (keyquery like  '%" + Replace(txtLv0, "'", "''") + "%' " + keywd + ")"
                End If


                Dim DT As DataTable = PCS.GetData(sql)
                ' Rows are grouped by index name. Element 0 of each DTselectByIndexName result is
                ' read as "FALSE" or "TRUE", element 1 as a row count, and in the TRUE case
                ' element 2 as the code used for the node key.
                Dim FstDT As DataTable = PCS.SelectDistinct(DT, "index_name")
                Dim FstRows, Fstrow As Int32

                Dim retDTArray() As String


                FstRows = FstDT.Rows.Count
                If FstRows > 0 Then


                    For Fstrow = 0 To FstRows - 1
                        retDTArray = PCS.DTselectByIndexName(DT, FstDT.Rows(Fstrow)(0).ToString)

                        If retDTArray(0) = "FALSE" Then
                            ' A name with one row and empty elements 2 to 4 becomes a plain leaf.
                            ' Any other name gets a blank child so it can be expanded.
                            If CInt(retDTArray(1)) = 1 And retDTArray(2) = "" And retDTArray(3) = "" And retDTArray(4) = "" Then
                                e.Node.Nodes.Add(FstDT.Rows(Fstrow)(0).ToString, FstDT.Rows(Fstrow)(0).ToString)
                            Else
                                e.Node.Nodes.Add(FstDT.Rows(Fstrow)(0).ToString, FstDT.Rows(Fstrow)(0).ToString).Nodes.Add("", "")
                            End If
                        ElseIf retDTArray(0) = "TRUE" Then

                            If CInt(retDTArray(1)) = 1 Then
                                ' A single match is a red leaf showing the name and its code.
                                ' ImageKey "N" tells later expansions and AfterSelectBrowse that Name
                                ' holds a code.
                                e.Node.Nodes.Add(retDTArray(2), FstDT.Rows(Fstrow)(0).ToString + " " + retDTArray(2), "N", "")
                                e.Node.LastNode.ForeColor = Color.Red
                            Else
                                ' With several rows, the same red "N" node also gets a blank child
                                ' so its deeper rows load when it is expanded.
                                e.Node.Nodes.Add(retDTArray(2), FstDT.Rows(Fstrow)(0).ToString + " " + retDTArray(2), "N", "").Nodes.Add("", "")
                                e.Node.LastNode.ForeColor = Color.Red
                            End If
                        End If
                    Next
                End If

            Else
                ' Level minus one picks the query, from 0 for an index-name node up to 3 for a
                ' category3 node.
                Select Case e.Node.Level - 1
                    Case 0, 1, 2, 3

                        e.Node.Nodes.Clear()

                        '設定上層值,防止重新查詢時查詢到下一層object

                        Select Case e.Node.Level - 1
                            Case 0
                                ' An "N" node shows "name code" with the code in Name, so removing
                                ' Name from the text leaves the plain name for the equality test.
                                ' Example: text "Name X1" with Name "X1" gives "Name".
                                If e.Node.ImageKey = "N" Then
                                    txtLv11 = e.Node.Text.Replace(e.Node.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv11 = e.Node.Text.Trim.Replace("'", "''")
                                End If


                                ' The Others are joined with '+', not spaces, so each non-empty
                                ' Other later becomes its own line when split on '+'. When all
                                ' seven are blank, T0 is "++++++", which the child loop skips.
                                ' Both arms of the inner IIF return category, so T0 is the
                                ' category whenever one is set.
                                sql = "select distinct IIF(trim(category)='' or trim(category) is null,"
                                sql = sql + "trim(Other1)& '+' &"
                                sql = sql + "trim(Other2)& '+' &"
                                sql = sql + "trim(Other3)& '+' &"
                                sql = sql + "trim(Other4)& '+' &"
                                sql = sql + "trim(Other5)& '+' &"
                                sql = sql + "trim(Other6)& '+' &"
                                sql = sql + "trim(Other7) "
                                sql = sql + " , IIF(trim(category2)<>'',trim(category),trim(category))) AS T0, "

                                ' T1 holds codes only when no category2 lies below. T2 carries
                                ' category2 so the child knows whether deeper levels exist.
                                sql = sql + "IIF(trim(category2)<>'','',trim(code3 & code4 & code5 & code6 & code7)) as T1 , "

                                sql = sql + "trim(category2) as T2 "

                                ' txtLv11 already has its quotes doubled, so it goes into the
                                ' literal unchanged.
                                sql = sql + "from indexpcs where index_name =  '" + txtLv11 + "'"
                                If RadioButton2.Checked = True Then

                                    sql = "select distinct IIF(trim(category)='' or trim(category) is null,"
                                    sql = sql + "trim(Other1)& '+' &"
                                    sql = sql + "trim(Other2)& '+' &"
                                    sql = sql + "trim(Other3)& '+' &"
                                    sql = sql + "trim(Other4)& '+' &"
                                    sql = sql + "trim(Other5)& '+' &"
                                    sql = sql + "trim(Other6)& '+' &"
                                    sql = sql + "trim(Other7) "
                                    sql = sql + " , IIF(trim(category2)<>'',trim(category),trim(category))) as T0, "

                                    sql = sql + "IIF(trim(category2)<>'','',trim(code3 & code4 & code5 & code6 & code7)) as T1 , "

                                    sql = sql + "trim(category2) as T2 "

                                    sql = sql + "from indexpcs where index_name = '" + txtLv11 + "' and (keyquery like  '%" + Replace(txtLv0, "'", "''") + "%' " + SearchTxt() + ")"

                                End If

                            Case 1


                                ' Each ancestor's text is recovered the same way as the node's
                                ' own, stripping the code from "N" nodes.
                                If e.Node.Parent.ImageKey = "N" Then
                                    txtLv11 = e.Node.Parent.Text.Replace(e.Node.Parent.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv11 = e.Node.Parent.Text.Trim.Replace("'", "''")
                                End If

                                If e.Node.ImageKey = "N" Then
                                    txtLv22 = e.Node.Text.Replace(e.Node.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv22 = e.Node.Text.Trim.Replace("'", "''")
                                End If
                                ' Same shape one level down: T0 is category2 or the joined Others,
                                ' T1 holds codes unless category3 exists, and T2 is category3.
                                sql = "select distinct  IIF(trim(category2)='' or trim(category2) is null, "
                                sql = sql + "  trim(Other1) & '+' & " + _
                                            "trim(Other2) & '+' & " + _
                                            "trim(Other3) & '+' & " + _
                                            "trim(Other4) & '+' & " + _
                                            "trim(Other5)& '+' & " + _
                                            "trim(Other6)& '+' & " + _
                                            "trim(Other7) "

                                sql = sql + ",IIF(trim(category3)<>'',"
                                sql = sql + "trim(category2),"
                                sql = sql + "trim(category2))"
                                sql = sql + ") as T0, "

                                sql = sql + "IIF(trim(category3)<>'',"
                                sql = sql + "'',"
                                sql = sql + "trim(code3 & code4 & code5 & code6 & code7)"
                                sql = sql + ") as T1, "

                                sql = sql + "trim(category3) as T2 "


                                sql = sql + "from indexpcs where  index_name = '" + txtLv11 + "' and category = '" + txtLv22 + "'"

                                If RadioButton2.Checked = True Then
                                    sql = "select distinct IIF(trim(category2)='' or trim(category2) is null,"
                                    sql = sql + "trim(Other1)& '+' &"
                                    sql = sql + "trim(Other2)& '+' &"
                                    sql = sql + "trim(Other3)& '+' &"
                                    sql = sql + "trim(Other4)& '+' &"
                                    sql = sql + "trim(Other5)& '+' &"
                                    sql = sql + "trim(Other6)& '+' &"
                                    sql = sql + "trim(Other7) , "

                                    sql = sql + "IIF(trim(category3)<>'',"
                                    sql = sql + "trim(category2),"
                                    sql = sql + "trim(category2))"
                                    sql = sql + ") as T0, "

                                    sql = sql + "IIF(trim(category3)<>'',"
                                    sql = sql + "'',"
                                    sql = sql + "trim(code3 & code4 & code5 & code6 & code7)"
                                    sql = sql + ") as T1 ,"

                                    sql = sql + "trim(category3) as T2 "

                                    sql = sql + "from indexpcs where index_name = '" + txtLv11 + "' and category =  '" + txtLv22 + "' and (keyquery like  '%" + Replace(txtLv0, "'", "''") + "%' " + SearchTxt() + ")"
                                End If



                            Case 2

                                If e.Node.Parent.Parent.ImageKey = "N" Then
                                    txtLv11 = e.Node.Parent.Parent.Text.Replace(e.Node.Parent.Parent.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv11 = e.Node.Parent.Parent.Text.Trim.Replace("'", "''")
                                End If

                                If e.Node.Parent.ImageKey = "N" Then
                                    txtLv22 = e.Node.Parent.Text.Replace(e.Node.Parent.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv22 = e.Node.Parent.Text.Trim.Replace("'", "''")
                                End If

                                If e.Node.ImageKey = "N" Then
                                    txtLv33 = e.Node.Text.Replace(e.Node.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv33 = e.Node.Text.Trim.Replace("'", "''")
                                End If


                                ' T0 is category3 or the joined Others, T1 holds codes unless
                                ' category4 exists, and T2 is category4.
                                sql = "select distinct IIF(trim(category3)='' or trim(category3) is null,"
                                sql = sql + "trim(Other1)& '+' &"
                                sql = sql + "trim(Other2)& '+' &"
                                sql = sql + "trim(Other3)& '+' &"
                                sql = sql + "trim(Other4)& '+' &"
                                sql = sql + "trim(Other5)& '+' &"
                                sql = sql + "trim(Other6)& '+' &"
                                sql = sql + "trim(Other7) ,"

                                sql = sql + "IIF(trim(category4)<>'',"
                                sql = sql + "trim(category3),"
                                sql = sql + "trim(category3))"
                                sql = sql + ") as T0 , "

                                sql = sql + "IIF(trim(category4)<>'',"
                                sql = sql + "'',"
                                sql = sql + "trim(code3 & code4 & code5 & code6 & code7)"
                                sql = sql + ") AS T1 ,"

                                sql = sql + "trim(category4) as T2 "

                                sql = sql + "from indexpcs where index_name = '" + txtLv11 + "' and category = '" + txtLv22 + "' and category2 =  '" + txtLv33 + "'"

                                If RadioButton2.Checked = True Then
                                    sql = "select distinct  IIF(trim(category3)='' or trim(category3) is null,"
                                    sql = sql + "trim(Other1)& '+' &"
                                    sql = sql + "trim(Other2)& '+' &"
                                    sql = sql + "trim(Other3)& '+' &"
                                    sql = sql + "trim(Other4)& '+' &"
                                    sql = sql + "trim(Other5)& '+' &"
                                    sql = sql + "trim(Other6)& '+' &"
                                    sql = sql + "trim(Other7) ,"

                                    sql = sql + "IIF(trim(category4)<>'',"
                                    sql = sql + "trim(category3),"
                                    sql = sql + "trim(category3))"
                                    sql = sql + ") as T0 , "

                                    sql = sql + "IIF(trim(category4)<>'',"
                                    sql = sql + "'',"
                                    sql = sql + "trim(code3 & code4 & code5 & code6 & code7)"
                                    sql = sql + ") as T1,"

                                    sql = sql + "trim(category4) as T2 "

                                    sql = sql + "from indexpcs where index_name = '" + txtLv11 + "' and category = '" + txtLv22 + "' and category2 =  '" + txtLv33 + "' and (keyquery like  '%" + Replace(txtLv0, "'", "''") + "%' " + SearchTxt() + ")"
                                End If


                            Case 3

                                If e.Node.Parent.Parent.Parent.ImageKey = "N" Then
                                    txtLv11 = e.Node.Parent.Parent.Parent.Text.Replace(e.Node.Parent.Parent.Parent.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv11 = e.Node.Parent.Parent.Parent.Text.Trim.Replace("'", "''")
                                End If


                                If e.Node.Parent.Parent.ImageKey = "N" Then
                                    txtLv22 = e.Node.Parent.Parent.Text.Replace(e.Node.Parent.Parent.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv22 = e.Node.Parent.Parent.Text.Trim.Replace("'", "''")
                                End If
                                If e.Node.Parent.ImageKey = "N" Then
                                    txtLv33 = e.Node.Parent.Text.Replace(e.Node.Parent.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv33 = e.Node.Parent.Text.Trim.Replace("'", "''")
                                End If
                                If e.Node.ImageKey = "N" Then
                                    txtLv44 = e.Node.Text.Replace(e.Node.Name, "").Trim.Replace("'", "''")
                                Else
                                    txtLv44 = e.Node.Text.Trim.Replace("'", "''")
                                End If


                                ' Deepest query: T0 is category4 or the joined Others, T1 always
                                ' holds the codes and T2 is always empty, so the T2 test below
                                ' never gives these children a blank child.
                                sql = "select distinct  IIF(trim(category4)='' or trim(category4) is null,"
                                sql = sql + "trim(Other1)& '+' &"
                                sql = sql + "trim(Other2)& '+' &"
                                sql = sql + "trim(Other3)& '+' &"
                                sql = sql + "trim(Other4)& '+' &"
                                sql = sql + "trim(Other5)& '+' &"
                                sql = sql + "trim(Other6)& '+' &"
                                sql = sql + "trim(Other7) ,"

                                sql = sql + "trim(category4)"
                                sql = sql + ") as T0 , "

                                sql = sql + "trim(code3 & code4 & code5 & code6 & code7) as T1 ,"

                                sql = sql + "'' as T2 "

                                sql = sql + "from indexpcs where index_name = '" + txtLv11 + "' and category = '" + txtLv22 + "' and category2 = '" + txtLv33 + "' and category3 = '" + txtLv44 + "' and (category4 <> '' or category4 is not null) "


                                If RadioButton2.Checked = True Then
                                    sql = "select distinct  IIF(trim(category4)='' or trim(category4) is null,"
                                    sql = sql + "trim(Other1)& '+' &"
                                    sql = sql + "trim(Other2)& '+' &"
                                    sql = sql + "trim(Other3)& '+' &"
                                    sql = sql + "trim(Other4)& '+' &"
                                    sql = sql + "trim(Other5)& '+' &"
                                    sql = sql + "trim(Other6)& '+' &"
                                    sql = sql + "trim(Other7) ,"

                                    sql = sql + "trim(category4)"
                                    sql = sql + ") as T0 , "

                                    sql = sql + "trim(code3 & code4 & code5 & code6 & code7) as T1 ,"

                                    sql = sql + "'' as T2 "

                                    sql = sql + "from indexpcs where index_name = '" + txtLv11 + "' and category = '" + txtLv22 + "' and category2 = '" + txtLv33 + "' and category3 = '" + txtLv44 + "' and (category4 <> '' or category4 is not null) and (keyquery like  '%" + Replace(txtLv0, "'", "''") + "%' " + SearchTxt() + ")"
                                End If

                        End Select


                        Dim DT As DataTable = PCS.GetData(sql)
                        ' Rows are grouped by T0. Element 0 of each DTselectByT0 result is read as
                        ' "FALSE", as "TRUE" followed by a count and code, or as "OTHER" followed
                        ' by text/code pairs.
                        Dim FstDT As DataTable = PCS.SelectDistinct(DT, "T0")
                        Dim FstRows, Fstrow As Int32
                        Dim lastT0 As String

                        Dim retDTArray() As String

                        FstRows = FstDT.Rows.Count
                        If FstRows > 0 Then
                            lastT0 = ""
                            For Fstrow = 0 To FstRows - 1
                                If FstDT.Rows(Fstrow)("T0").ToString <> "++++++" Then
                                    retDTArray = PCS.DTselectByT0(DT, FstDT.Rows(Fstrow)("T0").ToString)
                                    If retDTArray(0) = "FALSE" Then


                                        ' Quotes in T0 are doubled because DataTable.Select parses
                                        ' its filter as an expression with quoted literals. fdr(0)
                                        ' is the first row carrying this T0.
                                        Dim fdr() As DataRow = DT.Select("T0='" & FstDT.Rows(Fstrow)("T0").ToString.Replace("'", "''") & "'")


                                        ' A row is skipped when its T0 without '+' equals the
                                        ' previous row's T0, a space and this row's T1. lastT0
                                        ' carries the previous T0 and is empty for the first row.
                                        If lastT0 + " " + fdr(0)("T1").ToString <> fdr(0)("T0").ToString.Replace("+", "") Then

                                            Dim msg As String = fdr(0)("T0").ToString
                                            Dim msgLines() As String
                                            ' A T0 made only of '+' signs and spaces has nothing
                                            ' to show, so the parent's text plus T1 is used
                                            ' instead.
                                            If msg.Trim.Replace("+", "") = "" Then
                                                msg = e.Node.Text + " " + fdr(0)("T1").ToString
                                            End If

                                            ' A non-empty T2 means deeper categories exist, so the
                                            ' entry becomes one expandable node keyed by T1 with
                                            ' T2 as its ImageKey. Otherwise the text is split on
                                            ' '+' and each non-empty piece becomes its own leaf.
                                            If fdr(0)("T2").ToString <> "" Then
                                                e.Node.Nodes.Add(fdr(0)("T1").ToString, msg.Replace("+", ""), fdr(0)("T2").ToString).Nodes.Add("", "")
                                            Else
                                                msgLines = msg.Split("+"c)
                                                For j As Integer = 0 To msgLines.Length - 1
                                                    If msgLines(j) <> "" Then
                                                        ' A segment holding '|' is a cross-reference. The
                                                        ' text after the first '|' goes into
                                                        ' SelectedImageKey, and the node gets ImageKey "N"
                                                        ' and a blue underline. AfterSelectBrowse later
                                                        ' searches for that text, while other lines get the
                                                        ' marker key it ignores.
                                                        Dim jumpTxt As String = SplitJump(msgLines(j).Trim)
                                                        If jumpTxt = "" Then
                                                            e.Node.Nodes.Add(fdr(0)("T1").ToString, msgLines(j).Trim.Replace("|", ""), fdr(0)("T2").ToString, "沒有關鍵字")
                                                        Else
                                                            e.Node.Nodes.Add(fdr(0)("T1").ToString, msgLines(j).Trim.Replace("|", ""), "N", jumpTxt)
                                                            e.Node.LastNode.ForeColor = Color.Blue
                                                            e.Node.LastNode.NodeFont = New Font("Consolas", 12, FontStyle.Underline)

                                                        End If


                                                    End If

                                                Next

                                            End If

                                        End If


                                        lastT0 = fdr(0)("T0").ToString

                                    ElseIf retDTArray(0) = "TRUE" Then

                                        ' One matching row gives a red "N" leaf keyed by the code,
                                        ' showing T0 with plus signs removed followed by the code.
                                        If CInt(retDTArray(1)) = 1 Then
                                            e.Node.Nodes.Add(retDTArray(2), FstDT.Rows(Fstrow)("T0").ToString.Replace("+", "") + " " + retDTArray(2), "N", "")
                                            e.Node.LastNode.ForeColor = Color.Red

                                        Else
                                            ' Several rows share this T0. Sorted by T2, the first
                                            ' row names the new node.
                                            Dim rwArray() As DataRow = DT.Select("T0='" & FstDT.Rows(Fstrow)("T0").ToString.Replace("'", "''") & "'", "T2")
                                            Dim msg As String = rwArray(0)("T0").ToString + " " + rwArray(0)("T1").ToString


                                            ' Children of a level-4 node sit at level 5, where
                                            ' BeforeExpand loads nothing, so their sub-rows are
                                            ' attached here instead of through a blank child.
                                            If e.Node.Level = 4 Then
                                                Dim nd As TreeNode = e.Node.Nodes.Add(retDTArray(2), msg.Replace("+", ""), "N")
                                                e.Node.LastNode.ForeColor = Color.Red
                                                For SLV As Integer = 1 To rwArray.Length - 1
                                                    ' Rows with a code and no T2 become red "N" nodes.
                                                    ' The others are added as plain text nodes keyed by
                                                    ' T1.
                                                    If rwArray(SLV)("T2").ToString.Trim = "" And rwArray(SLV)("T1").ToString.Trim <> "" Then
                                                        ' Under a level-4 node whose text is "Bypass Graft"
                                                        ' in any case, the group code is removed from T1 and
                                                        ' appended after it, and the group code becomes the
                                                        ' key. Example: T1 "0DB1" with code "0DB" shows "1
                                                        ' 0DB".
                                                        If txtLv44.ToUpper = "BYPASS GRAFT" Then
                                                            Dim nd1 As TreeNode = nd.Nodes.Add(retDTArray(2), rwArray(SLV)("T1").ToString.Replace(retDTArray(2), "") + " " + retDTArray(2), "N", "")
                                                            nd1.ForeColor = Color.Red
                                                        Else
                                                            Dim nd1 As TreeNode = nd.Nodes.Add(rwArray(SLV)("T1").ToString, rwArray(SLV)("T0").ToString, "N", "")
                                                            nd1.ForeColor = Color.Red
                                                        End If
                                                    Else
                                                        nd.Nodes.Add(rwArray(SLV)("T1").ToString, rwArray(SLV)("T0").ToString, "", "")
                                                    End If

                                                Next

                                            Else
                                                ' At levels 1 to 3 the red node gets a blank child,
                                                ' and its rows load when it is expanded.
                                                e.Node.Nodes.Add(retDTArray(2), msg.Replace("+", ""), "N").Nodes.Add("", "")
                                                e.Node.LastNode.ForeColor = Color.Red
                                            End If

                                        End If
                                    ElseIf retDTArray(0) = "OTHER" Then


                                        ' After the tag, elements come in pairs of text then code.
                                        ' A length-5 array gives iarray 0 and 1, which read
                                        ' elements (1,2) and (3,4), and each pair becomes a red
                                        ' "N" leaf keyed by its code.
                                        For iarray As Integer = 0 To (retDTArray.Length - 1) / 2 - 1
                                            e.Node.Nodes.Add(retDTArray(iarray * 2 + 2), retDTArray(iarray * 2 + 1) + " " + retDTArray(iarray * 2 + 2), "N", "")
                                            e.Node.LastNode.ForeColor = Color.Red
                                        Next

                                    End If

                                End If
                            Next
                        End If
                    ' Level-5 nodes get no children.
                    Case 4

                End Select
            End If
        End If

        AutoFlag = False
    End Sub

    ''' <summary>
    ''' Builds an empty table named Table0 with string columns T0, T1 and T2, the same column names
    ''' the expand queries produce.
    ''' </summary>
    Private Function init_DT() As DataTable
        '建立資料表
        Dim dt As New DataTable("Table0")
        Dim dc As DataColumn
        '建立資料行並加至資料表
        '建立名稱資料行
        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "T0"
        dt.Columns.Add(dc)
        '建立Follow資料行
        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "T1"
        dt.Columns.Add(dc)
        '建立追蹤科別資料行
        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "T2"
        dt.Columns.Add(dc)

        Return dt
    End Function

    ''' <summary>
    ''' Adds a child with the given text under CurrentNode and returns it so the caller can nest
    ''' further nodes.
    ''' </summary>
    Private Function AddNode(ByVal nodeName As String, ByVal CurrentNode As TreeNode) As TreeNode

        Dim nNode As TreeNode

        nNode = CurrentNode.Nodes.Add(nodeName)
        Return nNode

    End Function
    ''' <summary>
    ''' The two integers go to TreeNode's (text, imageIndex, selectedImageIndex) constructor, so
    ''' they set the node's image index and selected image index.
    ''' </summary>
    Private Function AddNodeToTreeView(ByVal colNodes As TreeNodeCollection, ByVal sText As String, ByVal iBoldTextInitialPosition As Integer, ByVal iBoldTextLength As Integer) As TreeNode
        Dim nodeNews As New TreeNode(sText, iBoldTextInitialPosition, iBoldTextLength)
        colNodes.Add(nodeNews)
        Return nodeNews
    End Function

    ''' <summary>
    ''' Returns the text between the first and second '|' of txt, or up to the end when there is
    ''' only one. Returns an empty string when txt has no '|'. Example: "abc|def|ghi" gives "def".
    ''' </summary>
    Private Function SplitJump(ByVal txt As String) As String
        SplitJump = ""
        Dim SpiltTxtArr() As String
        SpiltTxtArr = txt.Split("|"c)
        If SpiltTxtArr.Length > 1 Then
            SplitJump = SpiltTxtArr(1)
        End If
    End Function

    ''' <summary>
    ''' Lists the distinct operations for the chosen body system within the current section.
    ''' Selecting the first one raises comRO_SelectedIndexChanged, which continues to the body parts
    ''' and the grid, and its root-operation text is then shown.
    ''' </summary>
    Private Sub comBS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comBS.SelectedIndexChanged
        Dim sql As String
        Dim cn As OleDbConnection
        Dim cm As OleDbCommand
        cn = New OleDbConnection(cntxt)
        cm = New OleDbCommand
        cm.Connection = cn
        Dim dr As OleDbDataReader
        cn.Open()
        comRO.Items.Clear()
        ' [Section] is tested with LIKE on txtSection plus '%', so an empty txtSection matches
        ' every section.
        sql = "select distinct operation from codespcs where [Section] like  '" + Replace(txtSection.Text, "'", "''") + "%' and bodysystem ='" + comBS.SelectedItem.ToString().Replace("'", "''") + "'"
        cm.CommandText = sql
        dr = cm.ExecuteReader()
        Do While dr.Read()
            comRO.Items.Add(dr(0).ToString)
        Loop
        dr.Close()
        If comRO.Items.Count > 0 Then
            comRO.SelectedIndex = 0
            GetROtxt(comRO.SelectedItem)
        End If

        cm.Dispose()
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the root-operation description for an operation value: the first two characters are
    ''' dropped and the rest is looked up in Operation2. If several rows come back, the last one
    ''' read stays in txtRO. An empty argument only clears the box.
    ''' </summary>
    Private Sub GetROtxt(ByVal RootOperation As String)
        If RootOperation <> "" Then
            Dim cn As OleDbConnection
            Dim cm As OleDbCommand
            cn = New OleDbConnection(cntxt)
            cm = New OleDbCommand
            cm.Connection = cn
            Dim dr As OleDbDataReader
            Dim sql As String
            cn.Open()
            txtRO.Text = ""
            ' Mid from position 3 with length minus two keeps everything after the first two
            ' characters, so "ABcdef" gives "cdef".
            Dim Operation As String = Mid(RootOperation, 3, RootOperation.Length - 2)
            sql = "select distinct Operationtxt from Operation2 where Operation='" + Operation.Replace("'", "''") + "'"
            cm.CommandText = sql
            dr = cm.ExecuteReader()
            Do While dr.Read()
                txtRO.Text = dr(0).ToString
            Loop
            dr.Close()

            cm.Dispose()
            cn.Close()
            cn.Dispose()
        Else
            txtRO.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Shows the chosen operation's description, then lists body parts matching the txtQuery code
    ''' prefix, the chosen body system and the chosen operation. Selecting the first body part
    ''' raises comBodyPart_SelectedIndexChanged to fill the grid. Class mode empties txtQuery when
    ''' it is chosen, so there the prefix matches every code.
    ''' </summary>
    Private Sub comRO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comRO.SelectedIndexChanged
        GetROtxt(comRO.SelectedItem)
        Dim sql As String
        Dim cn As OleDbConnection
        Dim cm As OleDbCommand
        cn = New OleDbConnection(cntxt)
        cm = New OleDbCommand
        cm.Connection = cn
        Dim dr As OleDbDataReader
        cn.Open()
        comBodyPart.Items.Clear()
        sql = "select distinct bodypart as [Body Parts] from codespcs where code like  '" + Replace(txtQuery.Text, "'", "''") + "%' and bodysystem ='" + comBS.SelectedItem.ToString().Replace("'", "''") + "' and operation = '" + comRO.SelectedItem.ToString().Replace("'", "''") + "'"
        cm.CommandText = sql
        dr = cm.ExecuteReader()
        Do While dr.Read()
            comBodyPart.Items.Add(dr(0).ToString)
        Loop
        dr.Close()
        If comBodyPart.Items.Count > 0 Then
            comBodyPart.SelectedIndex = 0
        End If


        cm.Dispose()
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Fills dgvPCS with the rows for the chosen body part. The code prefix comes from txtQuery in
    ''' code-prefix and class modes and from the selected tree node's Name otherwise. Class mode
    ''' also filters by section, body system and operation.
    ''' </summary>
    Private Sub comBodyPart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comBodyPart.SelectedIndexChanged
        Dim sql As String

        If RadioButton3.Checked = True Then
            sql = "select Approach,Device ,Qualifer as Qualifier,code,longdes,chtdes1 from codespcs where code like  '" + Replace(txtQuery.Text, "'", "''") + "%' and bodypart='" + comBodyPart.SelectedItem.ToString.Replace("'", "''") + "'"
        ElseIf RadioButton5.Checked = True Then
            sql = "select Approach,Device ,Qualifer as Qualifier,code,longdes,chtdes1 from codespcs where code like  '" + Replace(txtQuery.Text, "'", "''") + "%' and [section] = '" + txtSection.Text.Replace("'", "''") + "' and bodysystem = '" + comBS.SelectedItem.ToString.Replace("'", "''") + "' and operation = '" + comRO.SelectedItem.ToString.Replace("'", "''") + "' and bodypart='" + comBodyPart.SelectedItem.ToString.Replace("'", "''") + "'"
        Else
            sql = "select Approach,Device ,Qualifer as Qualifier,code,longdes,chtdes1 from codespcs where code like  '" + Replace(trvIndex.SelectedNode.Name, "'", "''") + "%' and bodypart='" + comBodyPart.SelectedItem.ToString.Replace("'", "''") + "'"
        End If


        ' Ordering by Approach groups the rows by their first visible column.
        sql = sql + " Order by Approach "

        Dim oleconn As New System.Data.OleDb.OleDbConnection(cntxt)
        Dim oleDAdapter As New System.Data.OleDb.OleDbDataAdapter(sql, oleconn)
        Dim oleDs As New DataSet
        oleDAdapter.Fill(oleDs)
        dgvPCS.DataSource = oleDs.Tables(0).DefaultView
        ' Columns follow the SELECT order: 0 Approach, 1 Device, 2 Qualifier, 3 code, 4 longdes, 5
        ' chtdes1. Columns 3 to 5 are hidden but stay in each row for dgvPCS_SelectionChanged to
        ' read.
        dgvPCS.Columns(3).Visible = False
        dgvPCS.Columns(4).Visible = False
        dgvPCS.Columns(5).Visible = False
        dgvPCS.Columns(0).Width = 270
        dgvPCS.Columns(1).Width = 160
        dgvPCS.Columns(0).DefaultCellStyle.ForeColor = Color.OrangeRed
        dgvPCS.Columns(1).DefaultCellStyle.ForeColor = Color.Purple
        dgvPCS.Columns(2).DefaultCellStyle.ForeColor = Color.Green
        ' Labels and headers follow the section's first character. The grid is rebound on every
        ' call, so headers not renamed here keep the SQL names Approach, Device and Qualifier. An
        ' unlisted character leaves the labels with their earlier text.
        Select Case Strings.Left(txtSection.Text, 1)
            Case "0" ''Medical and Surgical
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Operation"
                labBodyPart.Text = "Body Part"
            Case "1" ''Obstetrics
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Operation"
                labBodyPart.Text = "Body Part"
            Case "2" ''Placement
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Operation"
                labBodyPart.Text = "Body Region"
            Case "3" ''Administration
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Operation"
                labBodyPart.Text = "Body System/Region"
                dgvPCS.Columns(1).HeaderText = "Substance"
            Case "4" ''Measurement and Monitoring
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Operation"
                labBodyPart.Text = "Body System"
                dgvPCS.Columns(1).HeaderText = "Function/Device"
            Case "5" ''Extracorporeal Assistance and Performance
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Operation"
                labBodyPart.Text = "Body System"
                dgvPCS.Columns(0).HeaderText = "Duration"
                dgvPCS.Columns(1).HeaderText = "Function"
            Case "6" ''Extracorporeal Therapies
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Operation"
                labBodyPart.Text = "Body System"
                dgvPCS.Columns(0).HeaderText = "Duration"
                dgvPCS.Columns(1).HeaderText = "Qualifier"
            Case "7", "8", "9" ''Osteopathic, Other Procedures, Chiropractic
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Operation"
                labBodyPart.Text = "Body Region"
                dgvPCS.Columns(0).HeaderText = "Approach"
                dgvPCS.Columns(1).HeaderText = "Method"
            Case "B" ''Imaging
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Type"
                labBodyPart.Text = "Body Part"
                dgvPCS.Columns(0).HeaderText = "Contrast"
                dgvPCS.Columns(1).HeaderText = "Qualifier"
            Case "C" ''Nuclear Medicine
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Type"
                labBodyPart.Text = "Body Part"
                dgvPCS.Columns(0).HeaderText = "Radionuclide"
                dgvPCS.Columns(1).HeaderText = "Qualifier"
            Case "D" ''Radiation Oncology
                labBodySystem.Text = "Body System"
                labRootOperations.Text = "Modality"
                labBodyPart.Text = "Treatment Site"
                dgvPCS.Columns(0).HeaderText = "Modality Qualifier"
                dgvPCS.Columns(1).HeaderText = "Isotope"
            Case "F" ''Physical Rehabilitation and Diagnostic Audiology
                labBodySystem.Text = "Section Qualifier"
                labRootOperations.Text = "Type"
                labBodyPart.Text = "Body System-Body Region"
                dgvPCS.Columns(0).HeaderText = "Modality Qualifier"
                dgvPCS.Columns(1).HeaderText = "Equipment"
            Case "G", "H" ''Mental Health, Substance Abuse Treatment
                labBodySystem.Text = "Section Qualifier"
                labRootOperations.Text = "Type"
                labBodyPart.Text = "Qualifier"
                dgvPCS.Columns(0).HeaderText = "Qualifier"
                dgvPCS.Columns(1).HeaderText = "Qualifier"
            Case Else

        End Select

        oleDAdapter.Dispose()
        oleDs.Dispose()
        oleconn.Close()
        oleconn.Dispose()
    End Sub
    ''' <summary>
    ''' Resets the code panel: the section, body system and operation texts, the root-operation
    ''' description, the three combo boxes and the approach grid.
    ''' </summary>
    Private Sub Clear_TextBox()
        txtSection.Text = ""
        txtBodySystem.Text = ""
        txtRootOperations.Text = ""
        txtRO.Text = ""
        comBodyPart.Items.Clear()
        comBodyPart.Text = ""
        comBS.Items.Clear()
        comBS.Text = ""
        comRO.Items.Clear()
        comRO.Text = ""
        dgvPCS.DataSource = Nothing
    End Sub
    ''' <summary>
    ''' Copies the selected row's hidden code and long description into the text boxes. The code is
    ''' also shown in RtxtCode with characters 2, 4, 5, 6 and 7 colored, and the last three use the
    ''' same colors as grid columns 0 to 2. With no rows or no selection, all three boxes are
    ''' cleared.
    ''' </summary>
    Private Sub dgvPCS_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPCS.SelectionChanged
        If dgvPCS.RowCount <> 0 And dgvPCS.SelectedRows.Count > 0 Then
            txtCode.Text = dgvPCS.SelectedRows(0).Cells(3).Value.ToString
            txtDesc.Text = dgvPCS.SelectedRows(0).Cells(4).Value.ToString
            RtxtCode.Text = dgvPCS.SelectedRows(0).Cells(3).Value.ToString
            ' Select takes a zero-based start and a length, so Select(1, 1) picks the second
            ' character.
            RtxtCode.Select(1, 1)
            RtxtCode.SelectionColor = Color.Orange
            RtxtCode.Select(3, 1)
            RtxtCode.SelectionColor = Color.Blue
            RtxtCode.Select(4, 1)
            RtxtCode.SelectionColor = Color.OrangeRed
            RtxtCode.Select(5, 1)
            RtxtCode.SelectionColor = Color.Purple
            RtxtCode.Select(6, 1)
            RtxtCode.SelectionColor = Color.Green
        Else
            txtCode.Text = ""
            txtDesc.Text = ""
            RtxtCode.Text = ""
        End If


    End Sub

    ''' <summary>
    ''' Letter-browse mode: swaps to txtQueryAuto and rebuilds the 26 letter nodes, each with a
    ''' blank child so it can be expanded. indexState runs on both check and uncheck; on uncheck
    ''' only the two text boxes swap back.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Dim node As Integer
        indexState()
        If RadioButton1.Checked = True Then
            txtQueryAuto.Visible = True
            txtQuery.Visible = False
            txtQueryAuto.Text = ""
            txtQueryAuto.MaxLength = 32767
            txtQueryAuto.Focus()
            queryType = True
            trvIndex.Nodes.Clear()
            Clear_TextBox()
            ToolStripStatusLabel1.Text = ""
            For node = 65 To 90
                trvIndex.Nodes.Add(Chr(node), Chr(node)).Nodes.Add("")
            Next
        Else

            txtQueryAuto.Visible = False
            txtQuery.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Typed-word index mode empties the query box and the tree. keyQuery builds the tree on the
    ''' next search.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        indexState()
        If RadioButton2.Checked = True Then
            txtQuery.Text = ""
            txtQuery.MaxLength = 32767
            txtQuery.Focus()
            queryType = False
            trvIndex.Nodes.Clear()
            Clear_TextBox()
            ToolStripStatusLabel1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Code-prefix mode caps the box at three characters, matching the length check made before
    ''' codeQuery runs.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged

        indexState()  '公用
        If RadioButton3.Checked = True Then
            txtQuery.Text = ""
            txtQuery.MaxLength = 3
            txtQuery.Focus()
            queryType = False
            trvIndex.Nodes.Clear()
            Clear_TextBox()
            ToolStripStatusLabel1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' keywordState runs on both check and uncheck. On check the box is emptied and the status
    ''' label switches to tagFont2 in red for the search messages.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        keywordState()
        If RadioButton4.Checked = True Then
            txtQuery.Text = ""
            txtQuery.MaxLength = 32767
            txtQuery.Focus()
            queryType = False
            trvIndex.Nodes.Clear()
            Clear_TextBox()
            ToolStripStatusLabel1.Font = tagFont2
            ToolStripStatusLabel1.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Class mode binds ComboBox1 to PCSTYPE's table, displaying txt and returning txtValue. It
    ''' hides the text box, the query button and the clear button because choosing a list item runs
    ''' classQuery directly. classState runs on both check and uncheck.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        classState()
        If RadioButton5.Checked = True Then
            txtQuery.Text = ""
            txtQueryAuto.Text = ""
            queryType = False
            trvIndex.Nodes.Clear()
            Clear_TextBox()
            ComboBox1.DataSource = PCSTYPE()
            ComboBox1.DisplayMember = "txt"
            ComboBox1.ValueMember = "txtValue"
            Clear_Txt.Visible = False
            ComboBox1.Visible = True
            txtQuery.Visible = False
            btnQuery.Visible = False
            ToolStripStatusLabel1.Text = ""
        Else
            ComboBox1.Visible = False
            txtQuery.Visible = True
            btnQuery.Visible = True
            Clear_Txt.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the class list: a first row with an empty value, then 46 rows pairing each label in
    ''' dtType with the value at the same position in dtValue. Values are two characters for the 31
    ''' Medical and Surgical body systems and one character for the other 15 sections, which is the
    ''' length classQuery branches on.
    ''' </summary>
    Private Function PCSTYPE() As DataTable
        Dim dtType() As String = {"Medical and Surgical / Central Nervous System", "Medical and Surgical / Peripheral Nervous System", "Medical and Surgical / Heart and Great Vessels", "Medical and Surgical / Upper Arteries", "Medical and Surgical / Lower Arteries", "Medical and Surgical / Upper Veins", "Medical and Surgical / Lower Veins", "Medical and Surgical / Lymphatic and Hemic Systems", "Medical and Surgical / Eye", "Medical and Surgical / Ear, Nose, Sinus", "Medical and Surgical / Respiratory System", "Medical and Surgical / Mouth and Throat", "Medical and Surgical / Gastrointestinal System", "Medical and Surgical / Hepatobiliary System and Pancreas", "Medical and Surgical / Endocrine System", "Medical and Surgical / Skin and Breast", "Medical and Surgical / Subcutaneous Tissue and Fascia", "Medical and Surgical / Muscles", "Medical and Surgical / Tendons", "Medical and Surgical / Bursae and Ligaments", "Medical and Surgical / Head and Facial Bones", "Medical and Surgical / Upper Bones", "Medical and Surgical / Lower Bones", "Medical and Surgical / Upper Joints", "Medical and Surgical / Lower Joints", "Medical and Surgical / Urinary System", "Medical and Surgical / Female Reproductive System", "Medical and Surgical / Male Reproductive System", "Medical and Surgical / Anatomical Regions, General", "Medical and Surgical / Anatomical Regions, Upper Extremities", "Medical and Surgical / Anatomical Regions, Lower Extremities", _
                                  "Obstetrics", "Placement", "Administration", "Measurement and Monitoring", "Extracorporeal Assistance and Performance", "Extracorporeal Therapies", "Osteopathic", "Other Procedures", "Chiropractic", "Imaging", "Nuclear Medicine", "Radiation Oncology", "Physical Rehabilitation and Diagnostic Audiology", _
                                  "Mental Health", "Substance Abuse Treatment"}

        Dim dtValue() As String = {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "0B", "0C", "0D", "0F", "0G", "0H", "0J", "0K", "0L", "0M", "0N", "0P", "0Q", "0R", "0S", "0T", "0U", "0V", "0W", "0X", "0Y", "1", "2", "3", "4", "5", "6", "7", "8", "9", "B", "C", "D", "F", "G", "H"}

        Dim ret As DataTable

        ret = New DataTable()
        ret.Columns.Add("txt", GetType(String))
        ret.Columns.Add("txtValue", GetType(String))

        Dim ds As DataRow = ret.NewRow()

        ds("txt") = "請選擇"
        ds("txtValue") = ""
        ret.Rows.Add(ds)


        ' Both arrays are read with the same rdx up to dtType's bound, so they must keep equal
        ' length and matching order.
        For rdx As Integer = 0 To UBound(dtType)
            ds = ret.NewRow()
            ds("txt") = dtType(rdx)
            ds("txtValue") = dtValue(rdx)
            ret.Rows.Add(ds)
        Next

        Return ret


    End Function
    Private Sub txtQuery_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtQuery.MouseDoubleClick
        txtQuery.SelectAll()
    End Sub
    ''' <summary>
    ''' Layout for keyword mode: only DataGridView1 shows in the result area, and the operation and
    ''' body-system combos are hidden and emptied.
    ''' </summary>
    Private Sub keywordState()

        GrpCode.Visible = False
        GrpResult.Visible = False
        trvIndex.Visible = False
        DataGridView1.Visible = True
        comRO.Visible = False
        comBS.Visible = False
        comRO.Items.Clear()
        comBS.Items.Clear()
        txtRootOperations.Visible = True
        txtBodySystem.Visible = True
    End Sub

    ''' <summary>
    ''' Layout for the index and code modes: the tree and code panel are visible and the keyword
    ''' grid is hidden. The combos are hidden and emptied, and operation and body system show as
    ''' text boxes.
    ''' </summary>
    Public Sub indexState()
        GrpCode.Visible = True
        GrpResult.Visible = True
        trvIndex.Visible = True
        DataGridView1.Visible = False
        comRO.Visible = False
        comBS.Visible = False
        comRO.Items.Clear()
        comBS.Items.Clear()
        txtRootOperations.Visible = True
        txtBodySystem.Visible = True
    End Sub
    ''' <summary>
    ''' Layout for class mode: the combos replace the operation and body-system text boxes. Their
    ''' items are left for classQuery to fill.
    ''' </summary>
    Private Sub classState()
        GrpCode.Visible = True
        GrpResult.Visible = True
        trvIndex.Visible = True
        DataGridView1.Visible = False
        comRO.Visible = True
        comBS.Visible = True
        txtRootOperations.Visible = False
        txtBodySystem.Visible = False
    End Sub

    ''' <summary>
    ''' Index 0 is the first row with an empty value, so it runs no query.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex <> 0 Then
            classQuery()
        End If

    End Sub

    ''' <summary>
    ''' Walks dbRow's child rows through the relation named "A" depth-first, adding one node per row
    ''' under node and then recursing into it.
    ''' </summary>
    Private Sub PopulateSubTree(ByVal dbRow As DataRow, ByVal node As TreeNode)
        Dim drc As DataRow
        Dim nodeChild As TreeNode

        For Each drc In dbRow.GetChildRows("A")
            nodeChild = CreateNode("A", "A", True)
            node.Nodes.Add(nodeChild)
            PopulateSubTree(drc, nodeChild)
        Next
    End Sub

    ''' <summary>
    ''' Returns a node whose Text and Name are set from text and id.
    ''' </summary>
    Private Function CreateNode(ByVal text As String, ByVal id As String, ByVal expanded As Boolean) As TreeNode
        Dim nodeNew As New TreeNode
        nodeNew.Text = text
        nodeNew.Name = id
        Return nodeNew
    End Function

    ''' <summary>
    ''' Handles a user selection. A letter clears the panel. An "N" node either follows a
    ''' cross-reference through autoQuery or uses its Name as a code prefix to fill section, body
    ''' system, operation and body parts. Any other node clears the panel.
    ''' </summary>
    Private Sub AfterSelectBrowse()
        Dim sql As String
        Dim cn As OleDbConnection
        Dim cm As OleDbCommand
        cn = New OleDbConnection(cntxt)
        cm = New OleDbCommand
        cm.Connection = cn
        Dim dr As OleDbDataReader

        If trvIndex.SelectedNode.Level = 0 Then
            Clear_TextBox()
        ElseIf trvIndex.SelectedNode.ImageKey = "N" Then

            ' An "N" node with an empty Name and a non-empty SelectedImageKey is treated as a
            ' cross-reference, and its SelectedImageKey is the text to search for.
            If trvIndex.SelectedNode.Name = "" And trvIndex.SelectedNode.SelectedImageKey <> "" Then
                If trvIndex.SelectedNode.SelectedImageKey = "沒有關鍵字" Then
                    Return
                End If
                Clear_TextBox()

                ' From typed-word mode the jump uses AutoFrom "2", which switches to letter-browse
                ' mode before searching. Otherwise AutoFrom "1" only rebuilds the letters.
                If RadioButton2.Checked = True Then
                    autoQuery(trvIndex.SelectedNode.SelectedImageKey, "2")
                Else
                    autoQuery(trvIndex.SelectedNode.SelectedImageKey, "1")
                End If

            Else
                Clear_TextBox()
                sql = "select [section],bodysystem,operation from codespcs where code like  '" + Replace(trvIndex.SelectedNode.Name, "'", "''") + "%'"

                cn.Open()
                cm.CommandText = sql
                dr = cm.ExecuteReader()

                If dr.Read() Then
                    txtSection.Text = dr(0).ToString
                    txtBodySystem.Text = dr(1).ToString
                    txtRootOperations.Text = dr(2).ToString
                    GetROtxt(txtRootOperations.Text)
                End If
                dr.Close()
                comBodyPart.Items.Clear()
                sql = "select distinct bodypart as [Body Parts] from codespcs where code like  '" + Replace(trvIndex.SelectedNode.Name, "'", "''") + "%'"
                cm.CommandText = sql
                dr = cm.ExecuteReader()
                Do While dr.Read()
                    comBodyPart.Items.Add(dr(0).ToString)
                Loop
                dr.Close()
                ' The body part is selected automatically only when there is exactly one. With
                ' several, the user's choice raises comBodyPart_SelectedIndexChanged, which
                ' filters by the selected node's Name.
                If comBodyPart.Items.Count = 1 Then
                    comBodyPart.SelectedIndex = 0
                End If
            End If



            cm.Dispose()
            cn.Close()
            cn.Dispose()
        Else
            Clear_TextBox()
        End If

    End Sub

    ''' <summary>
    ''' Runs instead of AfterSelectBrowse while autoQuery drives the tree. For a letter it reloads
    ''' that letter's index names; for deeper nodes it only clears the panel.
    ''' </summary>
    Private Sub AfterSelectAuto()

        Clear_TextBox()

        Dim DT As DataTable
        Dim FstDT As DataTable
        Dim sql As String
        If trvIndex.SelectedNode.Level = 0 Then
            trvIndex.SelectedNode.Nodes.Clear()
            sql = "select distinct index_name,Category,"
            sql = sql + "IIF(trim(category)='' or trim(category) is null,"
            sql = sql + "trim(Other1)& ' ' &"
            sql = sql + "trim(Other2)& ' ' &"
            sql = sql + "trim(Other3)& ' ' &"
            sql = sql + "trim(Other4)& ' ' &"
            sql = sql + "trim(Other5)&' ' &"
            sql = sql + "trim(Other6)& ' ' &"
            sql = sql + "trim(Other7) "

            sql = sql + ",IIF(trim(category2)<>'',"
            sql = sql + "trim(category),"
            sql = sql + "trim(category) & ' ' & trim(code3 & code4 & code5 & code6 & code7))"
            sql = sql + ") as T0 , "


            sql = sql + "IIF(trim(category2)<>'','',"
            sql = sql + "trim(code3 & code4 & code5 & code6 & code7)) "
            sql = sql + "as T1 ,"
            sql = sql + "IIF(trim(category2)<>'','Y','N') as T2 ,color as T3 "
            ' Uses the same prefix query and grouping as BeforeExpand's letter branch, without the
            ' keyword filter, so both paths build the same children.
            sql = sql + "from indexpcs where index_name like '" + Replace(trvIndex.SelectedNode.Text, "'", "''") + "%'"
            DT = PCS.GetData(sql)
            FstDT = PCS.SelectDistinct(DT, "index_name")

            Dim FstRows, Fstrow As Int32

            Dim retDTArray() As String


            FstRows = FstDT.Rows.Count
            If FstRows > 0 Then


                For Fstrow = 0 To FstRows - 1
                    retDTArray = PCS.DTselectByIndexName(DT, FstDT.Rows(Fstrow)(0).ToString)

                    If retDTArray(0) = "FALSE" Then
                        If CInt(retDTArray(1)) = 1 And retDTArray(2) = "" And retDTArray(3) = "" And retDTArray(4) = "" Then
                            trvIndex.SelectedNode.Nodes.Add(FstDT.Rows(Fstrow)(0).ToString, FstDT.Rows(Fstrow)(0).ToString)
                        Else
                            trvIndex.SelectedNode.Nodes.Add(FstDT.Rows(Fstrow)(0).ToString, FstDT.Rows(Fstrow)(0).ToString).Nodes.Add("", "")
                        End If
                    ElseIf retDTArray(0) = "TRUE" Then

                        If CInt(retDTArray(1)) = 1 Then
                            trvIndex.SelectedNode.Nodes.Add(retDTArray(2), FstDT.Rows(Fstrow)(0).ToString + " " + retDTArray(2), "N", "")
                            trvIndex.SelectedNode.LastNode.ForeColor = Color.Red
                        Else
                            trvIndex.SelectedNode.Nodes.Add(retDTArray(2), FstDT.Rows(Fstrow)(0).ToString + " " + retDTArray(2), "N", "").Nodes.Add("", "")
                            trvIndex.SelectedNode.LastNode.ForeColor = Color.Red
                        End If
                    End If
                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Shows frmImage modally and disposes it once the dialog closes.
    ''' </summary>
    Private Sub btnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage.Click
        Dim objwin As frmImage
        objwin = New frmImage
        objwin.ShowDialog()
        objwin.Dispose()
        objwin.Close()
    End Sub

    ''' <summary>
    ''' Shows SelFrom modally through its default instance.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SelFrom.ShowDialog()
    End Sub

    Private Sub Rab6_CheckedChanged(sender As Object, e As EventArgs) Handles Rab6.CheckedChanged

    End Sub

    ''' <summary>
    ''' Select Case True runs the first branch whose expression is True. Letter-browse mode clears
    ''' txtQueryAuto; any other mode clears txtQuery and, in keyword mode, the result grid as well.
    ''' </summary>
    Private Sub Clear_Txt_Click(sender As Object, e As EventArgs) Handles Clear_Txt.Click
        Select Case True

            Case RadioButton1.Checked

                txtQueryAuto.Text = ""
                txtQueryAuto.Focus()
            Case Else

                Select Case RadioButton4.Checked

                    Case True
                        DataGridView1.DataSource = Nothing

                End Select
                txtQuery.Text = ""
                txtQueryAuto.Focus()


        End Select


    End Sub

    ''' <summary>
    ''' In keyword mode, a click on a code cell jumps to code-prefix mode with the code's first
    ''' three characters. Header clicks have RowIndex -1 and are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim code As String = ""
        If RadioButton4.Checked Then
            If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
                code = Strings.Left(DataGridView1.CurrentRow.Cells(0).Value, 3)
                indexState()
                RadioButton3.Checked = True

                ' The text is set after RadioButton3 is checked because that button's
                ' CheckedChanged handler empties txtQuery.
                txtQuery.Text = code


                codeQuery()

            End If

        End If
    End Sub


    ''' <summary>
    ''' Copies RtxtCode's whole text to the clipboard when it holds a code, and disables the first
    ''' menu item when it is empty.
    ''' </summary>
    Private Sub ContextMenuStrip1_Click(sender As Object, e As EventArgs) Handles ContextMenuStrip1.Click
        If RtxtCode.TextLength > 0 Then
            ContextMenuStrip1.Items(0).Enabled = True
            RtxtCode.SelectAll()
            RtxtCode.Copy()

        Else
            ContextMenuStrip1.Items(0).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the first menu item's enabled state in step with whether RtxtCode holds any text.
    ''' </summary>
    Private Sub RtxtCode_Click(sender As Object, e As EventArgs) Handles RtxtCode.Click
        If RtxtCode.TextLength > 0 Then
            ContextMenuStrip1.Items(0).Enabled = True
        Else
            ContextMenuStrip1.Items(0).Enabled = False
        End If

    End Sub
End Class
