Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
         End If
      Finally
         MyBase.Dispose(disposing)
      End Try
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.PB = New System.Windows.Forms.ProgressBar
      Me.SuspendLayout()
      '
      'PB
      '
      Me.PB.Location = New System.Drawing.Point(21, 16)
      Me.PB.Name = "PB"
      Me.PB.Size = New System.Drawing.Size(329, 30)
      Me.PB.Step = 1
      Me.PB.TabIndex = 0
      Me.PB.Value = 7
      '
      'Form2
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(365, 65)
      Me.ControlBox = False
      Me.Controls.Add(Me.PB)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
      Me.Name = "Form2"
      Me.Opacity = 0.98
      Me.ShowIcon = False
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Creating new registry hives..."
      Me.TopMost = True
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents PB As System.Windows.Forms.ProgressBar
End Class
End Namespace
