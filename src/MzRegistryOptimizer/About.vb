Namespace MzRegistryOptimizer
Public Class About

    Private Sub About_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Application.ProductVersion comes from the assembly's version attributes, so the label
        ' follows the build.
        KryptonLabel2.Text = "Version " & Application.ProductVersion
    End Sub

End Class
End Namespace
