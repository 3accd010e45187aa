' Runs SQL against the module-level connection string and reshapes the resulting DataTables for
' lookups. GetData fills a table from a query. SelectDistinct reduces a table to its unique field
' combinations by sorting it and comparing each row with the last one it kept, using three private
' helpers. DTselectByIndexName and DTselectByT0 return string arrays whose first slot flags a
' match. DTselectByT0 hands off to CheckCode when several matching rows each carry a T1 with no
' T2.
Imports System.Data.OleDb
Public Class PCS
    Public Function GetData(ByVal sql As String) As DataTable
        Dim dt As New DataTable()
        Dim cnt As New OleDbConnection(cntxt)
        ' The connection opens outside the Try, so a failure to open reaches the caller. Errors
        ' during Fill are shown in a message box, and the empty or partly filled table is still
        ' returned.
        cnt.Open()
        Dim cmd As New OleDbCommand(sql, cnt)
        Dim adp As New OleDbDataAdapter(cmd)
        Try
            adp.Fill(dt)
            Return dt
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return dt
        Finally
            adp.Dispose()
            cmd.Dispose()
            cnt.Close()
        End Try
    End Function

    Friend Function SelectDistinct(ByVal SourceTable As DataTable, ByVal ParamArray FieldNames() As String) As DataTable
        ' An empty field list is rejected with the same exception as a missing one.
        If FieldNames Is Nothing OrElse FieldNames.Length = 0 Then Throw New ArgumentNullException("FieldNames")

        ' Every slot starts as Nothing, so the first sorted row never matches it and is always
        ' kept.
        Dim lastValues(FieldNames.Length - 1) As Object
        Dim newTable As New DataTable

        Dim itemName As String
        For Each itemName In FieldNames
            newTable.Columns.Add(itemName, SourceTable.Columns(itemName).DataType)
        Next

        Dim Row As DataRow
        ' Sorting by every field puts duplicates next to each other. For rows (B,2),(A,1),(A,1),
        ' the loop sees (A,1),(A,1),(B,2) and keeps two rows.
        For Each Row In SourceTable.Select("", String.Join(", ", FieldNames))
            If Not fieldValuesAreEqual(lastValues, Row, FieldNames) Then
                newTable.Rows.Add(createRowClone(Row, newTable.NewRow, FieldNames))
                setLastValues(lastValues, Row, FieldNames)
            End If
        Next

        Return newTable
    End Function

    Private Function fieldValuesAreEqual(ByVal lastValues() As Object, ByVal currentRow As DataRow, ByVal fieldNames() As String) As Boolean
        Dim areEqual As Boolean = True
        Dim FieldsCount As Integer = fieldNames.Length - 1
        Dim i As Integer

        For i = 0 To FieldsCount
            If lastValues(i) Is Nothing OrElse Not lastValues(i).Equals(currentRow(fieldNames(i))) Then
                areEqual = False
                Exit For
            End If
        Next
        Return areEqual
    End Function

    Private Function createRowClone(ByVal sourceRow As DataRow, ByVal newRow As DataRow, ByVal fieldNames() As String) As DataRow
        Dim field As String
        For Each field In fieldNames
            newRow(field) = sourceRow(field)
        Next
        Return newRow
    End Function

    Private Sub setLastValues(ByVal lastValues() As Object, ByVal sourceRow As DataRow, ByVal fieldNames() As String)
        Dim i As Integer
        Dim FieldsCount As Integer = fieldNames.Length - 1

        For i = 0 To FieldsCount
            lastValues(i) = sourceRow(fieldNames(i))
        Next
    End Sub

    Public Function DTselectByIndexName(ByVal dt As DataTable, ByVal Seltxt As String) As String()
        ' Slot 0 flags a row with blank Category and T0 but a T1. Slot 1 is the match count, or
        ' "1" when nothing matches. Slot 2 holds that row's T1. Slots 3 and 4 hold the Category
        ' and T0 of the last other row, or Nothing if there is none.
        Dim sel(4) As String
        sel(0) = "FALSE"
        sel(1) = "1"
        sel(2) = ""
        Dim i As Integer
        Dim open As Boolean
        ' Apostrophes are doubled so the text stays a single literal inside the filter expression.
        Dim row() As DataRow = dt.Select("index_name='" & Seltxt.Replace("'", "''") & "'")
        If row.Length > 0 Then
            For i = 0 To row.Length - 1
                If row(i).Item("Category").ToString.Trim = "" And row(i).Item("T0").ToString.Trim = "" And row(i).Item("T1").ToString.Trim <> "" And open = False Then
                    sel(0) = "TRUE"
                    sel(2) = row(i).Item("T1").ToString.Trim
                    open = True
                Else
                    sel(3) = row(i).Item("Category").ToString.Trim
                    sel(4) = row(i).Item("T0").ToString.Trim
                End If
            Next
            sel(1) = row.Length.ToString
        End If
        Return sel
    End Function
    ''' <summary>
    ''' Same three leading slots as DTselectByIndexName, matching on T0 and sorting by T2. If
    ''' CheckCode accepts the match set, its array is returned instead.
    ''' </summary>
    Public Function DTselectByT0(ByVal dt As DataTable, ByVal Seltxt As String) As String()
        Dim sel(2) As String
        sel(0) = "FALSE"
        sel(1) = "1"
        sel(2) = ""
        Dim i As Integer
        Dim open As Boolean
        Dim row() As DataRow = dt.Select("T0='" & Seltxt.Replace("'", "''") & "'", "T2")
        If row.Length > 0 Then
            For i = 0 To row.Length - 1
                ' The rows are sorted by T2, so rows with a blank T2 come first. CheckCode
                ' receives all the matches and returns Nothing unless there are at least two and
                ' each has a blank T2 and a non-blank T1.
                If row(i).Item("T2").ToString.Trim = "" And row(i).Item("T1").ToString.Trim <> "" And open = False Then
                    Dim str As String() = CheckCode(row)
                    If str IsNot Nothing Then
                        Return str
                    Else
                        sel(0) = "TRUE"
                        sel(2) = row(i).Item("T1").ToString.Trim
                        open = True
                    End If
                End If
            Next
            sel(1) = row.Length.ToString
        End If
        Return sel
    End Function

    Public Function CheckCode(ByVal drs As DataRow()) As String() '偵測同家母子關係，傳回OTHER
        If drs.Length > 1 Then
            ' An upper bound of n*2 gives 2n+1 slots. For two rows these are "OTHER", then the T0
            ' and T1 of the first row, then the T0 and T1 of the second.
            Dim str(drs.Length * 2) As String
            str(0) = "OTHER"
            For i As Integer = 0 To drs.Length - 1
                If drs(i).Item("T2").ToString.Trim = "" And drs(i).Item("T1").ToString.Trim <> "" Then
                    str(i * 2 + 1) = drs(i).Item("T0").ToString.Trim
                    str(i * 2 + 2) = drs(i).Item("T1").ToString.Trim
                Else
                    Return Nothing
                End If
            Next
            Return str
        Else
            Return Nothing
        End If

    End Function
End Class
