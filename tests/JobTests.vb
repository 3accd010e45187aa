Imports ICD10_PCS

''' <summary>One test a job of the program, driven through its own forms on the shipped data.</summary>
Public Class JobTests

    ''' <summary>
    ''' Opening the main window is enough to load the search box's autocomplete list. The checks
    ''' cover the window title, one known main term in the list and the list's exact size of 17
    ''' entries.
    ''' </summary>
    <Fact>
    Public Sub Start_ListsEveryIndexNameForAutocomplete()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   Assert.Equal("ICD-10-PCS檢索 Ver:3.8", main.Text)
                   Assert.Contains("Appendectomy", main.txtQueryAuto.AutoCompleteCustomSource.Cast(Of String)())
                   Assert.Equal(17, main.txtQueryAuto.AutoCompleteCustomSource.Count)
               End Sub)
    End Sub

    ''' <summary>
    ''' A partial main term typed into the autocomplete box and searched by the button selects the
    ''' first matching term inside its letter node. The tree still holds one node per letter, 26 in
    ''' all.
    ''' </summary>
    <Fact>
    Public Sub AutocompleteSearch_SelectsAndExpandsTheMainTerm()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   main.txtQueryAuto.Text = "appe"
                   main.btnQuery.PerformClick()
                   Dim node = main.trvIndex.SelectedNode
                   Assert.Equal("Appendectomy", node.Text)
                   Assert.Equal("A", node.Parent.Text)
                   Assert.Equal(26, main.trvIndex.Nodes.Count)
                   ' Assert.Equal on two arrays compares them item by item, so this checks the
                   ' order of the child nodes as well as their texts.
                   Assert.Equal({"see Excision, Appendix", "see Resection, Appendix"}, Ui.Texts(node.Nodes))

                   ' One letter, by Enter, selects and loads that letter.
                   main.txtQueryAuto.Text = "r"
                   ' The protected OnKeyUp is called through reflection. That runs the box's KeyUp
                   ' handlers on this thread as a real key release would, without needing keyboard
                   ' focus.
                   Ui.Raise(main.txtQueryAuto, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                   Assert.Equal("R", main.trvIndex.SelectedNode.Text)
                   Assert.Equal({"Resection"}, Ui.Texts(main.trvIndex.SelectedNode.Nodes))
               End Sub)
    End Sub

    ''' <summary>
    ''' Walks the tree by hand from a letter down to a subterm that carries a code. It then checks
    ''' that selecting the subterm fills the classification boxes and the table, and that choosing a
    ''' table row builds the full code and its description.
    ''' </summary>
    <Fact>
    Public Sub BrowseTree_ACodedSubtermFillsTheTableAndTheCode()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   ' Clearing the button first makes the next assignment a real change, so its
                   ' CheckedChanged handlers run even if the button was already checked when the
                   ' window opened.
                   main.RadioButton1.Checked = False
                   main.RadioButton1.Checked = True
                   ' The string indexer of TreeNodeCollection finds a node by its Name key, not
                   ' its text, so this relies on each letter node being keyed by its letter.
                   Dim node = main.trvIndex.Nodes("B")
                   For Each label In {"Bypass", "Artery", "Coronary"}
                       ' Each node is expanded before its children are searched, so that children
                       ' added during expansion are present. Single fails the test if the label is
                       ' missing or occurs twice.
                       node.Expand()
                       node = node.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = label)
                   Next
                   node.Expand()
                   Assert.Equal({"One Artery 0210", "Two Arteries 0211"}, Ui.Texts(node.Nodes))
                   ' ForeColor is compared as a Color value, and a named color equals only the
                   ' same named color, so the node must use Color.Red itself.
                   Assert.Equal(Color.Red, node.Nodes(0).ForeColor)

                   ' Assigning SelectedNode raises the tree's BeforeSelect and AfterSelect events
                   ' as a mouse selection would, so the form reacts without any click being
                   ' simulated.
                   main.trvIndex.SelectedNode = node.Nodes(0)
                   Assert.Equal("0 Medical and Surgical", main.txtSection.Text)
                   Assert.Equal("2 Heart and Great Vessels", main.txtBodySystem.Text)
                   Assert.Equal("1 Bypass", main.txtRootOperations.Text)
                   Assert.Equal("Altering the route of passage of the contents of a tubular body part", main.txtRO.Text)
                   Assert.Equal("0 Coronary Artery, One Artery", main.comBodyPart.Text)
                   Assert.Equal(3, main.dgvPCS.Rows.Count)

                   ' Selecting the second of the three rows gives the code 021009W. The row is
                   ' chosen by index, so this assertion depends on the order of rows the table is
                   ' filled with.
                   main.dgvPCS.Rows(1).Selected = True
                   Assert.Equal("021009W", main.RtxtCode.Text)
                   Assert.Equal("Bypass Coronary Artery, One Artery from Aorta with Autologous Venous Tissue, Open Approach", main.txtDesc.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' A cross-reference child is drawn blue and underlined. Selecting it moves the selection to
    ''' the main term it names, here Resection with its three coded subterms.
    ''' </summary>
    <Fact>
    Public Sub BrowseTree_ACrossReferenceJumpsToItsMainTerm()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   main.txtQueryAuto.Text = "Cholecystectomy"
                   main.btnQuery.PerformClick()
                   ' Nodes(1) is the second child of the found term, the one that points to
                   ' Resection.
                   Dim see = main.trvIndex.SelectedNode.Nodes(1)
                   Assert.Equal("see Resection, Gallbladder", see.Text)
                   Assert.Equal(Color.Blue, see.ForeColor)
                   Assert.True(see.NodeFont.Underline)

                   ' After this assignment SelectedNode no longer refers to see, which shows that
                   ' the selection was redirected during the select events.
                   main.trvIndex.SelectedNode = see
                   Assert.Equal("Resection", main.trvIndex.SelectedNode.Text)
                   Assert.Equal({"Appendix 0DTJ", "Gallbladder 0FT4", "Stomach 0DT6"}, Ui.Texts(main.trvIndex.SelectedNode.Nodes))
               End Sub)
    End Sub

    ''' <summary>
    ''' Keyword search over the index keeps only the letters and entries that match. Expanding a
    ''' kept entry again still shows only its matching subterms.
    ''' </summary>
    <Fact>
    Public Sub IndexKeywordSearch_KeepsOnlyMatchingEntriesWhenExpanding()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   main.RadioButton2.Checked = True
                   main.txtQuery.Text = "appendix"
                   main.btnQuery.PerformClick()
                   Assert.Equal({"A", "E", "R", "V"}, Ui.Texts(main.trvIndex.Nodes))
                   Assert.Equal("See |Excision|, Appendix", main.trvIndex.Nodes("A").Nodes(0).Nodes(0).Text)

                   Dim excision = main.trvIndex.Nodes("E").Nodes(0)
                   ' Collapsing first makes the following Expand a real change, so the children
                   ' checked below come from a fresh expansion.
                   excision.Collapse()
                   excision.Expand()
                   Assert.Equal({"Appendix 0DBJ"}, Ui.Texts(excision.Nodes))

                   ' Every word must match when the whole text does not.
                   main.txtQuery.Text = "two coronary"
                   main.btnQuery.PerformClick()
                   Assert.Equal({"B"}, Ui.Texts(main.trvIndex.Nodes))
                   ' Nodes("Bypass") again looks up by Name key, so subterm nodes must be keyed by
                   ' their text as well for this lookup to find anything.
                   Assert.Equal({"Artery"}, Ui.Texts(main.trvIndex.Nodes("B").Nodes("Bypass").Nodes))
               End Sub)
    End Sub

    ''' <summary>
    ''' A three-character code prefix fills section, body system and root operation. It also offers
    ''' the body parts that the prefix allows and shows their table.
    ''' </summary>
    <Fact>
    Public Sub CodePrefixSearch_FillsSectionBodyPartsAndTable()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   main.RadioButton3.Checked = True
                   main.txtQuery.Text = "BW2"
                   main.btnQuery.PerformClick()
                   Assert.Equal("B Imaging", main.txtSection.Text)
                   Assert.Equal("W Anatomical Regions", main.txtBodySystem.Text)
                   Assert.Equal("2 Computerized Tomography (CT Scan)", main.txtRootOperations.Text)
                   ' The body part items are sorted before comparing because the test does not fix
                   ' the order in which the box is filled.
                   Assert.Equal({"0 Abdomen", "1 Abdomen and Pelvis"}, Ui.Items(main.comBodyPart).OrderBy(Function(s) s).ToArray())
                   Assert.Equal(2, main.dgvPCS.Rows.Count)
                   Assert.Equal("Contrast", main.dgvPCS.Columns(0).HeaderText)
                   ' In the Imaging section the label beside the third character reads Type, and
                   ' the first table column is headed Contrast.
                   Assert.Equal("Type", main.labRootOperations.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Keyword search over code descriptions lists the matching codes and reports the count or a
    ''' no-match message in the status bar. A click on a code cell then switches to a prefix search
    ''' on that code.
    ''' </summary>
    <Fact>
    Public Sub CodeKeywordSearch_ListsMatchesAndACodeClickSearchesItsPrefix()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   main.RadioButton4.Checked = True
                   ' The double space between the words still yields exactly the two expected
                   ' codes.
                   main.txtQuery.Text = "gallbladder  percutaneous"
                   main.btnQuery.PerformClick()
                   Assert.Equal("搜尋完畢,共有：2 筆", main.ToolStripStatusLabel1.Text)
                   ' Codes are read from the first column and sorted, so the grid's row order is
                   ' not part of the check.
                   Assert.Equal({"0FB44ZZ", "0FT44ZZ"}, main.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value.ToString()).OrderBy(Function(s) s).ToArray())

                   main.txtQuery.Text = "gallbladder kidney"
                   main.btnQuery.PerformClick()
                   Assert.Equal("搜尋完畢,找不到要搜尋的資料", main.ToolStripStatusLabel1.Text)
                   ' A search with no match leaves the grid with no data source at all, rather
                   ' than an empty table.
                   Assert.Null(main.DataGridView1.DataSource)

                   main.txtQuery.Text = "delivery"
                   main.btnQuery.PerformClick()
                   ' Calling OnCellClick directly does not move the current cell the way a real
                   ' click does, so the current cell is set to the same cell first.
                   main.DataGridView1.CurrentCell = main.DataGridView1.Rows(0).Cells(0)
                   Ui.Raise(main.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
                   ' The click turns on prefix search and puts a three-character prefix into the
                   ' box, here 10E, which then fills the Obstetrics classification.
                   Assert.True(main.RadioButton3.Checked)
                   Assert.Equal("10E", main.txtQuery.Text)
                   Assert.Equal("1 Obstetrics", main.txtSection.Text)
                   Assert.Equal("E Delivery", main.txtRootOperations.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Browsing by class fills each list from the choice above it: section, then body system, then
    ''' root operation, then body parts and table. Changing the section refills the lists that
    ''' follow.
    ''' </summary>
    <Fact>
    Public Sub ClassBrowse_FillsTheListsAndRefillsWhatFollowsAChange()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   main.RadioButton5.Checked = True
                   ' SelectedValue matches the bound box's value member, so "B" picks the entry
                   ' whose value is B.
                   main.ComboBox1.SelectedValue = "B"
                   Assert.Equal("B Imaging", main.txtSection.Text)
                   Assert.Equal({"0 Central Nervous System", "W Anatomical Regions"}, Ui.Items(main.comBS).OrderBy(Function(s) s).ToArray())

                   ' SelectedItem is set to the exact item string, so this depends on the items
                   ' being plain strings in code-and-name form.
                   main.comBS.SelectedItem = "0 Central Nervous System"
                   Assert.Equal({"2 Computerized Tomography (CT Scan)", "3 Magnetic Resonance Imaging (MRI)"}, Ui.Items(main.comRO).OrderBy(Function(s) s).ToArray())
                   main.comRO.SelectedItem = "3 Magnetic Resonance Imaging (MRI)"
                   Assert.StartsWith("Computer reformatted digital display", main.txtRO.Text)
                   Assert.Equal({"0 Brain"}, Ui.Items(main.comBodyPart))
                   Assert.Equal(1, main.dgvPCS.Rows.Count)
                   ' With one body part and one table row, the code is complete at once: B030ZZZ.
                   Assert.Equal("B030ZZZ", main.RtxtCode.Text)

                   ' A Medical and Surgical body system fixes the body system at once.
                   main.ComboBox1.SelectedValue = "0F"
                   Assert.Equal({"F Hepatobiliary System and Pancreas"}, Ui.Items(main.comBS))
                   Assert.Equal(2, main.comRO.Items.Count)
                   ' After the change the later lists hold data for the new choice: two root
                   ' operations and two table rows.
                   Assert.Equal(2, main.dgvPCS.Rows.Count)
               End Sub)
    End Sub

    ''' <summary>
    ''' After a prefix search that leaves a whole code in the code box, clicking the code's context
    ''' menu puts that code on the clipboard.
    ''' </summary>
    <Fact>
    Public Sub CopyCode_PutsTheShownCodeOnTheClipboard()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   main.RadioButton3.Checked = True
                   main.txtQuery.Text = "302"
                   main.btnQuery.PerformClick()
                   ' Seven characters is the length of a full code, so the search on 302 must have
                   ' produced a complete code.
                   Assert.Equal(7, main.RtxtCode.TextLength)
                   Ui.Raise(main.ContextMenuStrip1, "OnClick", EventArgs.Empty)
                   ' Clipboard.GetText works only on an STA thread, which Ui.Run sets up for the
                   ' test thread.
                   Assert.Equal(main.RtxtCode.Text, Clipboard.GetText())
               End Sub)
    End Sub

    ''' <summary>
    ''' The clear button empties the query box and also unbinds the keyword result grid.
    ''' </summary>
    <Fact>
    Public Sub Clear_EmptiesTheBoxAndTheKeywordGrid()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   main.RadioButton4.Checked = True
                   main.txtQuery.Text = "stomach"
                   main.btnQuery.PerformClick()
                   Assert.NotNull(main.DataGridView1.DataSource)
                   main.Clear_Txt.PerformClick()
                   Assert.Equal("", main.txtQuery.Text)
                   Assert.Null(main.DataGridView1.DataSource)
               End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the main window's 常見處置 as the user does. Each step runs on a timer tick in the
    ''' modal loop of the dialog that is open then; the next step's timer starts before a step
    ''' runs, because a step that opens a dialog returns only when that dialog closes.
    ''' </summary>
    Private Shared Sub ClickCommonProcedures(ByVal main As frm_PCS, ParamArray steps As Action())
        Dim failure As Exception = Nothing
        ' Declared before it is assigned so that the lambda can refer to itself and start the
        ' timer for the following step.
        Dim schedule As Action(Of Integer) = Nothing
        schedule = Sub(i)
                       ' Once every step has had its timer started no new one is made, so the
                       ' chain ends after the last step.
                       If i = steps.Length Then Return
                       ' A Tick-based timer is the WinForms timer, which ticks on this thread's
                       ' message loop. That is the loop of whichever modal dialog is open, so each
                       ' step runs inside that dialog's ShowDialog call.
                       Dim user As New Timer With {.Interval = 200}
                       AddHandler user.Tick, Sub()
                                                 ' Disposing the timer on its first tick stops it, so
                                                 ' each step runs exactly once.
                                                 user.Dispose()
                                                 ' After a failure the remaining steps are skipped
                                                 ' and no further timers are started.
                                                 If failure IsNot Nothing Then Return
                                                 schedule(i + 1)
                                                 Try
                                                     steps(i)()
                                                 Catch ex As Exception
                                                     ' The first exception is kept and rethrown once the
                                                     ' click on the main window returns.
                                                     failure = ex
                                                     ' Closing the dialogs that are still open ends their
                                                     ' modal loops. That lets the click on the main
                                                     ' window return instead of hanging until Ui.Run's
                                                     ' timeout.
                                                     If Forms.FrmAllSee.Visible Then Forms.FrmAllSee.Close()
                                                     If Forms.SelFrom.Visible Then Forms.SelFrom.Close()
                                                 End Try
                                             End Sub
                       user.Start()
                   End Sub
        ' The first timer is started before the click because the click itself blocks in the first
        ' dialog.
        schedule(0)
        main.Button1.PerformClick()
        ' Wrapping keeps the step's exception, with its stack trace, as the inner exception when
        ' it is raised again on this thread.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Chooses 門診 or 住院 in SelFrom and confirms.</summary>
    Private Shared Function Confirm(ByVal hospital As Boolean) As Action
        ' Both radio buttons are set explicitly so the choice holds whatever the dialog showed
        ' before. hospital True checks Rab2, as the 住院 rounds below use it.
        Return Sub()
                   Assert.True(Forms.SelFrom.Visible)
                   Forms.SelFrom.Rab2.Checked = hospital
                   Forms.SelFrom.Rab1.Checked = Not hospital
                   Forms.SelFrom.Button1.PerformClick()
               End Sub
    End Function

    ''' <summary>A search on the main window after the dialogs have gone; a disabled button does nothing.</summary>
    Private Shared Sub AssertMainWindowSearches(ByVal main As frm_PCS, ByVal code As String, ByVal bodySystem As String)
        ' Checks that after a dialog round the main window still answers an ordinary prefix
        ' search, by reading the body system that the code fills in.
        main.RadioButton3.Checked = True
        main.txtQuery.Text = code
        main.btnQuery.PerformClick()
        Assert.Equal(bodySystem, main.txtBodySystem.Text)
    End Sub

    ''' <summary>
    ''' Runs four rounds of the common-procedures window against one main window, checking what each
    ''' round leaves behind there.
    ''' </summary>
    <Fact>
    Public Sub CommonProcedures_ARowClickSearchesItsCodeInTheMainWindow()
        Ui.Run(Sub()
                   Dim main = Forms.frm_PCS
                   main.Show()
                   ' 住院, 外科: two sub-departments, then an item.
                   ClickCommonProcedures(main, Confirm(True), Sub()
                                                                  Dim allSee = Forms.FrmAllSee
                                                                  Assert.True(allSee.Visible)
                                                                  ' OnClick is raised before the selection, matching
                                                                  ' the order of a user's actions on the drop-down.
                                                                  Ui.Raise(allSee.ComboBox1, "OnClick", EventArgs.Empty)
                                                                  allSee.ComboBox1.SelectedItem = "外科"
                                                                  ' Choosing 外科 shows the sub-department box, while
                                                                  ' 放射線科 in the next round leaves it hidden.
                                                                  Assert.True(allSee.ComboBox3.Visible)
                                                                  allSee.ComboBox3.SelectedItem = "心臟血管外科"
                                                                  Assert.Equal(4, allSee.ComboBox2.Items.Count)
                                                                  allSee.ComboBox2.SelectedItem = "36.11 Aortocoronary bypass of one coronary artery"
                                                                  Assert.Equal("搜尋完畢,共有：1 筆", allSee.ToolStripStatusLabel1.Text)
                                                                  ' The current cell is moved to column 1 of the only
                                                                  ' row before the click is raised, for the same
                                                                  ' reason as in the keyword grid test.
                                                                  allSee.DataGridView1.CurrentCell = allSee.DataGridView1.Rows(0).Cells(1)
                                                                  Ui.Raise(allSee.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
                                                              End Sub)
                   ' The row clicked in the dialog comes back to the main window as a prefix
                   ' search on 021, with Bypass as its root operation.
                   Assert.Equal("021", main.txtQuery.Text)
                   Assert.Equal("1 Bypass", main.txtRootOperations.Text)
                   Assert.Equal(2, main.comBodyPart.Items.Count)
                   Assert.Equal(3, main.dgvPCS.Rows.Count)
                   ' A later search shows that the dialogs left the main window usable.
                   AssertMainWindowSearches(main, "0DT", "D Gastrointestinal System")

                   ' 門診, 放射線科: one sub-department, so the items come at once; F5 lists them all.
                   ClickCommonProcedures(main, Confirm(False), Sub()
                                                                   Dim allSee = Forms.FrmAllSee
                                                                   Ui.Raise(allSee.ComboBox1, "OnClick", EventArgs.Empty)
                                                                   allSee.ComboBox1.SelectedItem = "放射線科"
                                                                   Assert.False(allSee.ComboBox3.Visible)
                                                                   Assert.Equal(4, allSee.ComboBox2.Items.Count)
                                                                   ' F5 goes to the form's own OnKeyDown, and the
                                                                   ' status bar then counts three rows for the whole
                                                                   ' department.
                                                                   Ui.Raise(allSee, "OnKeyDown", New KeyEventArgs(Keys.F5))
                                                                   Assert.Equal("搜尋完畢,共有：3 筆", allSee.ToolStripStatusLabel1.Text)
                                                                   ' The row is picked by its code rather than its
                                                                   ' position, so the row order of the full list does
                                                                   ' not matter.
                                                                   Dim row = allSee.DataGridView1.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(0).Value.ToString() = "BW03ZZZ")
                                                                   allSee.DataGridView1.CurrentCell = row.Cells(1)
                                                                   Ui.Raise(allSee.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(1, row.Index))
                                                               End Sub)
                   Assert.Equal("BW0", main.txtQuery.Text)
                   Assert.Equal("0 Plain Radiography", main.txtRootOperations.Text)
                   Assert.Equal(2, main.comBodyPart.Items.Count)
                   AssertMainWindowSearches(main, "0FT", "F Hepatobiliary System and Pancreas")

                   ' 門診, 小兒科 has no items; Escape closes the window and leaves the main window as it was.
                   ClickCommonProcedures(main, Confirm(False), Sub()
                                                                   Dim allSee = Forms.FrmAllSee
                                                                   Ui.Raise(allSee.ComboBox1, "OnClick", EventArgs.Empty)
                                                                   allSee.ComboBox1.SelectedItem = "小兒科"
                                                                   ' With no items the list holds only the 請選擇
                                                                   ' placeholder, and searching reports no data.
                                                                   Assert.Equal({"請選擇"}, Ui.Items(allSee.ComboBox2))
                                                                   allSee.Button1.PerformClick()
                                                                   Assert.Equal("搜尋無資料...", allSee.ToolStripStatusLabel1.Text)
                                                                   Ui.Raise(allSee, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                                                                   Assert.False(allSee.Visible)
                                                               End Sub)
                   ' The query box still holds 0FT from the previous round, so leaving by Escape
                   ' sent nothing back.
                   Assert.Equal("0FT", main.txtQuery.Text)
                   AssertMainWindowSearches(main, "10D", "0 Pregnancy")

                   ' 取消 in SelFrom opens nothing.
                   ClickCommonProcedures(main, Sub() Forms.SelFrom.Button2.PerformClick())
                   Assert.False(Forms.SelFrom.Visible)
                   Assert.False(Forms.FrmAllSee.Visible)
                   AssertMainWindowSearches(main, "0DT", "D Gastrointestinal System")
               End Sub)
    End Sub

    ''' <summary>
    ''' The image window is made with New rather than taken from My.Forms, so the test disposes it
    ''' itself. Its picture box must hold a bitmap and be sized exactly to it.
    ''' </summary>
    <Fact>
    Public Sub DiagramWindow_ShowsTheBitmapAtFullSize()
        Ui.Run(Sub()
                   Dim window As New frmImage()
                   window.Show()
                   Assert.NotNull(window.PictureBox1.Image)
                   Assert.Equal(window.PictureBox1.Image.Size, window.PictureBox1.Size)
                   window.Dispose()
               End Sub)
    End Sub
End Class
