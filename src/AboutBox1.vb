''' <summary>
''' On load, fills the name and version labels from the application's product name and version.
''' </summary>
Public Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProductName.Text = Application.ProductName
        lblVersion.Text = "バージョン " & Application.ProductVersion
    End Sub

End Class
