''' <summary>
''' Stand-in for the Compact Framework's notification bubble (Microsoft.WindowsCE.Forms.Notification),
''' which the desktop framework lacks. Visible = True shows a small non-modal, top-most window with
''' Caption as its title and Text as its body, in place of what it showed before; False hides it.
''' </summary>
Public Class Notification

    Private Bubble As Form
    Private Body As Label

    Public Property Caption As String = ""
    Public Property Text As String = ""

    Public Property Visible As Boolean
        Get
            Return Bubble IsNot Nothing AndAlso Not Bubble.IsDisposed AndAlso Bubble.Visible
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' The window is made again when the user has closed it.
                If Bubble Is Nothing OrElse Bubble.IsDisposed Then
                    Bubble = New Form With {.TopMost = True, .ShowInTaskbar = False, .MinimizeBox = False, .MaximizeBox = False, .ClientSize = New Size(240, 100)}
                    Body = New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(6)}
                    Bubble.Controls.Add(Body)
                End If
                Bubble.Text = Caption
                Body.Text = Text
                Bubble.Show()
            ElseIf Bubble IsNot Nothing AndAlso Not Bubble.IsDisposed Then
                Bubble.Hide()
            End If
        End Set
    End Property

End Class
