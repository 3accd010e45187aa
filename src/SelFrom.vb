''' <summary>
''' Dialog that opens with the first radio option selected. The OK button stores patient type 1 or 2
''' in SelItem, closes this form, clears FrmAllSee's grid data and columns, and then shows that form
''' modally. The other button only closes the dialog.
''' </summary>
Public Class SelFrom
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Rab1.Checked Then
            SelItem.PatientType = 1
        End If
        If Rab2.Checked Then
            SelItem.PatientType = 2
        End If
        Me.Close()
        FrmAllSee.DataGridView1.DataSource = Nothing
        FrmAllSee.DataGridView1.Columns.Clear()
        FrmAllSee.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub SelFrom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
        MaximizeBox = False
        Text = "常見處置"
        Rab1.Checked = True
        Rab2.Checked = False
    End Sub
End Class
