Namespace WindowsApplication1
''' <summary>
''' Progress window shown while hives are saved or applied.
''' </summary>
Public Class Form2

   ''' <summary>
   ''' Closing it moves the main form on from Panel2 to Panel3.
   ''' </summary>
   Private Sub Form2_Close(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
      With Form1
         .Panel2.Visible = False
         .Panel3.Visible = True
      End With
   End Sub

   Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
      With Form1
         ' The title follows the main form's button text. Any other text keeps the designer title.
         If .ToolStripButton1.Text = "Next" Then
            Me.Text = "Creating new registry hives..."
         ElseIf .ToolStripButton1.Text = "Apply" Then
            Me.Text = "Applying new registry hives..."
         End If
      End With
   End Sub

End Class
End Namespace
