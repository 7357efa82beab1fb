Namespace WindowsApplication1
''' <summary>
''' Progress window shown while hives are saved or applied.
''' </summary>
Public Class Form2

   ''' <summary>
   ''' Closing it moves the main form on from the analyzing panel to the results panel.
   ''' </summary>
   Private Sub Form2_Close(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
      With MzRegistryOptimizer.Main
         .AnalyzeReg.Visible = False
         .Results.Visible = True
      End With
   End Sub

   Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
      With MzRegistryOptimizer.Main
         ' The title follows the main form's button text. Any other text keeps the designer title.
         If .KryptonButton1.Text = "Next" Then
            Me.Text = "Creating new registry hives..."
         ElseIf .KryptonButton1.Text = "Apply" Then
            Me.Text = "Applying new registry hives..."
         End If
      End With
   End Sub

End Class
End Namespace
