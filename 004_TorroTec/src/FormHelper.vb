Public Class FormHelper
    ''' <summary>
    ''' Without a parent, the child is always centered on the screen and the start position argument
    ''' is ignored.
    ''' </summary>
    Public Shared Function ShowModalChild(parent As Windows.Forms.Form, child As Windows.Forms.Form,
                                          Optional showInTaskBar As Boolean = False,
                                          Optional childFormStartPosition As Windows.Forms.FormStartPosition = Windows.Forms.FormStartPosition.CenterParent) As DialogResult
        If Not parent Is Nothing Then
            child.Owner = parent
            child.StartPosition = childFormStartPosition
            child.ShowInTaskbar = showInTaskBar
        Else
            child.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            child.ShowInTaskbar = showInTaskBar
        End If

        ' Display the child form
        Dim result As DialogResult = child.ShowDialog()

        ' If no exceptions were thrown, bring the parent to the front
        If Not parent Is Nothing Then
            ' This runs only if ShowDialog returns; an exception skips it.
            parent.BringToFront()
        End If

        Return result
    End Function
End Class
