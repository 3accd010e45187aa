Imports ICD10_PCS

''' <summary>The rules that the tree and the searches rest on.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Builds a table of string columns named by the comma-separated list. Each row array fills the
    ''' columns in order, so it may hold at most one value per column.
    ''' </summary>
    Private Shared Function Table(ByVal columns As String, ParamArray rows As String()()) As DataTable
        Dim dt As New DataTable()
        For Each name In columns.Split(","c)
            dt.Columns.Add(name, GetType(String))
        Next
        For Each row In rows
            dt.Rows.Add(row)
        Next
        Return dt
    End Function

    <Fact>
    Public Sub SelectDistinct_KeepsEachCombinationOnceInSortedOrder()
        ' The source holds the Excision, Appendix row twice. Distinct names therefore give two
        ' rows, and distinct name-and-T0 pairs give three: Resection with Stomach, Excision with
        ' Appendix and Resection with Appendix.
        Dim source = Table("index_name,T0,T1", {"Resection", "Stomach", "0DT6"}, {"Excision", "Appendix", "0DBJ"}, {"Resection", "Appendix", "0DTJ"}, {"Excision", "Appendix", "0DBJ"})
        Dim names = New PCS().SelectDistinct(source, "index_name")
        Assert.Equal({"Excision", "Resection"}, names.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray())
        Assert.Equal(1, names.Columns.Count)
        Assert.Equal(3, New PCS().SelectDistinct(source, "index_name", "T0").Rows.Count)
        ' Calling with no column names throws ArgumentNullException.
        Assert.Throws(Of ArgumentNullException)(Function() New PCS().SelectDistinct(source))
    End Sub

    <Fact>
    Public Sub DTselectByIndexName_TellsAMainTermWithItsOwnCodeFromOneWithSubterms()
        Dim dt = Table("index_name,Category,T0,T1", {"Colonoscopy", "", "", "0DJD8ZZ"}, {"Excision", "Appendix", "Appendix 0DBJ", "0DBJ"}, {"Excision", "Stomach", "Stomach", ""})
        ' Colonoscopy has one row with empty Category and T0 and a code in T1, giving TRUE, 1 and
        ' that code. For Excision the last two items are Stomach, which both Category and T0 of
        ' its codeless row hold. An unknown name gives FALSE and 1.
        Assert.Equal({"TRUE", "1", "0DJD8ZZ", Nothing, Nothing}, New PCS().DTselectByIndexName(dt, "Colonoscopy"))
        Assert.Equal({"FALSE", "2", "", "Stomach", "Stomach"}, New PCS().DTselectByIndexName(dt, "Excision"))
        Assert.Equal({"FALSE", "1", "", Nothing, Nothing}, New PCS().DTselectByIndexName(dt, "Bypass"))
    End Sub

    <Fact>
    Public Sub DTselectByT0_GivesTheCodeTheDeeperLevelOrTheSiblingPairs()
        Dim dt = Table("T0,T1,T2", {"Stomach", "", "Pylorus"}, {"Stomach", "0DB6", ""}, {"Artery", "", "Coronary"}, {"Vein", "3023", ""}, {"Vein", "3024", ""})
        ' Stomach has a coded row without a deeper level, giving TRUE, 2 and 0DB6. Artery has only
        ' a deeper level, giving FALSE. Vein has two coded rows and comes back as OTHER with each
        ' T0 and code pair.
        Assert.Equal({"TRUE", "2", "0DB6"}, New PCS().DTselectByT0(dt, "Stomach"))
        Assert.Equal({"FALSE", "1", ""}, New PCS().DTselectByT0(dt, "Artery"))
        Assert.Equal({"OTHER", "Vein", "3023", "Vein", "3024"}, New PCS().DTselectByT0(dt, "Vein"))
    End Sub

    <Fact>
    Public Sub CheckCode_NeedsSeveralRowsThatAllCarryACodeAndNoDeeperLevel()
        Dim dt = Table("T0,T1,T2", {"Lower", "0DJD", ""}, {"Upper", "0DJ0", ""}, {"Blood", "", "Red Cells"})
        Dim rows = dt.Rows.Cast(Of DataRow)().ToArray()
        ' Two coded rows with empty T2 give OTHER and their pairs. One row alone, or a set that
        ' includes the Blood row with an empty code and a T2, gives Nothing.
        Assert.Equal({"OTHER", "Lower", "0DJD", "Upper", "0DJ0"}, New PCS().CheckCode(rows.Take(2).ToArray()))
        Assert.Null(New PCS().CheckCode(rows.Take(1).ToArray()))
        Assert.Null(New PCS().CheckCode(rows))
    End Sub

    <Fact>
    Public Sub SeeWords_AreAddedAndRemovedWhateverTheirCase()
        ' AddSee leaves exactly one capitalised See and one following space, however the input
        ' spells or spaces it.
        Assert.Equal("See Resection, Appendix", PublicModule.AddSee("SEE  Resection, Appendix"))
        Assert.Equal("See Resection, Appendix", PublicModule.AddSee(" Resection, Appendix "))
        Assert.Equal("Resection", PublicModule.RemoveSee("see Resection"))
        Assert.Equal("Resection", PublicModule.RemoveSee("Resection"))
    End Sub

    <Fact>
    Public Sub CollapseSpacesAndFixNull_CleanTheTextTheSearchesUse()
        ' Runs of spaces shrink to one. DBNull becomes the empty string, and other values pass
        ' through as text.
        Assert.Equal("coronary one artery", PublicModule.CollapseSpaces("coronary     one  artery"))
        Assert.Equal("", PublicModule.FixNull(DBNull.Value))
        Assert.Equal("0DTJ", PublicModule.FixNull("0DTJ"))
    End Sub
End Class
