Imports System.Reflection
Imports System.Threading
Imports ICD10_PCS

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own, where My.Forms hands out new default instances, with
''' the program pointed at the database beside the tests.
''' </summary>
Friend Module Ui
    Public Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim worker As New Thread(Sub()
                                     Try
                                         PublicModule.cntxt = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c) & "\ICD10_PCS.mdb;User Id=admin;Password=;"
                                         body()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                 End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.IsBackground = True
        worker.Start()
        ' A message box that a broken job raises would hold the thread.
        If Not worker.Join(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("The forms did not finish; a message box may be open.")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public ReadOnly Property Forms As ICD10_PCS.My.MyProject.MyForms
        Get
            Return ICD10_PCS.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Raises a control's event the way a user's action does, through its On method.</summary>
    Public Sub Raise(ByVal target As Object, ByVal onMethod As String, ByVal args As EventArgs)
        target.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    Public Function Texts(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    Public Function Items(ByVal box As ComboBox) As String()
        Return box.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
    End Function
End Module
