' Shared helpers for the rest of the program. They build the connection string for the database
' file beside the executable, turn DBNull into an empty string, and clean up text by handling
' "See" prefixes and runs of spaces.
Imports System.Data.OleDb
Module PublicModule
    Public cntxt As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\ICD10_PCS.mdb;User Id=admin;Password=;"
    Public Function FixNull(ByVal dbvalue As Object) As String
        If dbvalue Is System.DBNull.Value Then
            Return ""
        Else
            Return dbvalue.ToString
        End If
    End Function

    Public Function AddSee(ByVal t As String) As String
        ' Needs at least three characters, or Substring throws. "see  Heart" becomes "See Heart",
        ' and "Heart" also becomes "See Heart".
        If t.Substring(0, 3).ToUpper = "SEE" Then
            Return "See " + Trim(Mid(t, 4, t.Length - 3))
        Else
            Return "See " + t.Trim
        End If
    End Function

    Public Function RemoveSee(ByVal t As String) As String
        If t.Substring(0, 3).ToUpper = "SEE" Then
            Return Trim(Mid(t, 4, t.Length - 3))
        Else
            Return t
        End If
    End Function

    Public Function CollapseSpaces(ByVal strText As String) As String
        ' Each pass halves the runs of spaces: "a    b" becomes "a  b", then "a b".
        While True
            If strText.IndexOf(Space(2)) < 0 Then Exit While
            strText = strText.Replace(Space(2), Space(1))
        End While
        Return strText
    End Function
End Module
