''' <summary>
''' Shows the embedded PCS bitmap in a picture box sized exactly to the image.
''' </summary>
Public Class frmImage

    Private Sub frmImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PictureBox1.Image = My.Resources.Resource1.PCS
        PictureBox1.Height = My.Resources.Resource1.PCS.Height
        PictureBox1.Width = My.Resources.Resource1.PCS.Width
    End Sub
End Class
