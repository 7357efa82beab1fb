' Replacement of the Krypton toolkit (ComponentFactory.Krypton.Toolkit), written from the program's
' own calls: the message box, a modal Krypton form.

Namespace ComponentFactory.Krypton.Toolkit

    Public NotInheritable Class KryptonMessageBox

        ''' <summary>
        ''' Shows the text with the icon and one button for each answer that the buttons allow,
        ''' and returns the answer of the button pressed; closing the box answers Cancel.
        ''' </summary>
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Dim answers As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : answers = {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : answers = {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.YesNoCancel : answers = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.RetryCancel : answers = {DialogResult.Retry, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : answers = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case Else : answers = {DialogResult.OK}
            End Select

            Using box As New KryptonForm With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedDialog,
                                               .MaximizeBox = False, .MinimizeBox = False, .ShowInTaskbar = False,
                                               .StartPosition = FormStartPosition.CenterScreen, .TopMost = True}
                Dim panel As New KryptonPanel With {.Dock = DockStyle.Fill}
                Dim label As New KryptonLabel With {.Text = text, .Location = New Point(12, 16)}
                Dim picture As Icon = Nothing
                Select Case icon
                    Case MessageBoxIcon.Error : picture = SystemIcons.Error
                    Case MessageBoxIcon.Warning : picture = SystemIcons.Warning
                    Case MessageBoxIcon.Information : picture = SystemIcons.Information
                    Case MessageBoxIcon.Question : picture = SystemIcons.Question
                End Select
                If picture IsNot Nothing Then label.Values.Image = picture.ToBitmap()
                panel.Controls.Add(label)

                Dim width As Integer = Math.Max(label.Right + 12, answers.Length * 96 + 12)
                For i As Integer = 0 To answers.Length - 1
                    Dim button As New KryptonButton With {.Text = answers(i).ToString(), .DialogResult = answers(i),
                        .Size = New Size(88, 28), .Location = New Point(width - (answers.Length - i) * 96, label.Bottom + 16)}
                    panel.Controls.Add(button)
                    If i = 0 Then box.AcceptButton = button
                    box.CancelButton = button
                Next
                box.ClientSize = New Size(width, label.Bottom + 60)
                box.Controls.Add(panel)
                Return box.ShowDialog()
            End Using
        End Function

    End Class

End Namespace
