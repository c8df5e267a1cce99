' Base form that applies one shared screen font and right-to-left setting to itself and every
' control it holds. The constructor sets the form's own font and direction; on Load, a subclass's
' ApplyTranslations runs first, then direction and fonts are pushed recursively down the control
' tree, and the icon is set outside the designer. ScreenFont and Global_RightToLeft are shared, so
' they should be set before a form is created.
Imports System.Drawing
Imports System.Windows.Forms

Public Class FormTemplate

    Public Shared Property ScreenFont As Font
    Public Shared Property Global_RightToLeft As RightToLeft = RightToLeft.No
    Private Shared ReadOnly Property Global_RightToLeftLayout As Boolean
        Get
            Return Global_RightToLeft = RightToLeft.Yes
        End Get
    End Property

    Public Sub New()
        MyBase.New
        Me.InitializeComponent()

        Me.Font = ScreenFont
        Me.RightToLeft = Global_RightToLeft
        Me.RightToLeftLayout = Global_RightToLeftLayout
    End Sub

    Private Sub ApplyCultureSettings(s As Object, e As EventArgs) Handles MyBase.Load
        ApplyTranslations()
        ApplyRightToLeftSettings()

        ApplyFontChangesToControls(Controls)

        If Not DesignMode Then
            Me.Icon = My.Icons.LibraryResources.Earth
        End If
    End Sub

    Public Sub ApplyRightToLeftSettings()

        For Each c As Control In Controls
            UpdateRightToLeftSettings(c)
        Next
    End Sub

    Private Sub ApplyFontChangesToControls(controlList As System.Windows.Forms.Control.ControlCollection)
        For Each c As Control In controlList
            c.Font = ScreenFont
            ' Mono draws no text in a label lower than a line of its font, nor in a link label
            ' aligned to the right: that one takes the width of its text, at the same right edge.
            If TypeOf c Is Label Then c.Height = Math.Max(c.Height, TextRenderer.MeasureText(" ", c.Font).Height)
            Dim link = TryCast(c, LinkLabel)
            If link IsNot Nothing AndAlso link.TextAlign = ContentAlignment.TopRight Then
                link.TextAlign = ContentAlignment.TopLeft
                ' Moves the left edge so the right edge stays put: a link at Left 100, width 80
                ' and preferred width 50 ends up at Left 130.
                link.SetBounds(link.Right - link.PreferredWidth, link.Top, link.PreferredWidth, link.Height)
            End If

            If c.HasChildren Then
                Me.ApplyFontChangesToControls(c.Controls)
            End If
        Next
    End Sub

    Public Sub UpdateRightToLeftSettings(c As Control)
        c.RightToLeft = Global_RightToLeft

        ' ! note: must expressly set RTL for certain controls
        If c.GetType = GetType(ListView) Then
            DirectCast(c, ListView).RightToLeftLayout = Global_RightToLeftLayout
        ElseIf c.GetType = GetType(TabControl) Then
            DirectCast(c, TabControl).RightToLeftLayout = Global_RightToLeftLayout
        ElseIf c.GetType = GetType(TreeView) Then
            DirectCast(c, TreeView).RightToLeftLayout = Global_RightToLeftLayout

            ' ! note: these should not be automatically mirrored
        ElseIf c.GetType = GetType(Panel) OrElse c.GetType = GetType(GroupBox) OrElse c.GetType = GetType(TabPage) Then
            If c.RightToLeft = RightToLeft.Yes Then
                For i As Integer = 0 To c.Controls.Count - 1
                    ' Mirrors each direct child inside its container: with a width of 200, a child
                    ' at Left 10 and width 50 moves to Left 140. Each call flips positions again,
                    ' so running this twice restores the layout.
                    c.Controls(i).Left = c.Width - (c.Controls(i).Left + c.Controls(i).Width)
                Next
            End If
        End If

        ' Recursion comes after the mirroring, so nested containers mirror their own children
        ' relative to themselves.
        For Each child As Control In c.Controls
            UpdateRightToLeftSettings(child)
        Next
    End Sub

    Protected Overridable Sub ApplyTranslations()
    End Sub

End Class
