''' <summary>
''' The About dialog: product name and version of the program.
''' </summary>
Public Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.ProductName
        LblProductName.Text = My.Application.Info.ProductName
        LblVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub

End Class
