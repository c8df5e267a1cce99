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

        ' Mono centres the child without keeping it on the screen, so once shown it is moved
        ' within the screen's working area, as Windows places it.
        AddHandler child.Shown, Sub()
                                    Dim area As Rectangle = Screen.FromControl(child).WorkingArea
                                    child.Location = New Point(Math.Max(area.Left, Math.Min(child.Left, area.Right - child.Width)),
                                                               Math.Max(area.Top, Math.Min(child.Top, area.Bottom - child.Height)))
                                End Sub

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
