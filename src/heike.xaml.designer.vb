Option Strict On
Option Explicit On


Partial Public Class heike
    Inherits System.Windows.Controls.Page

    '''<summary>
    '''LayoutRoot 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents LayoutRoot As Global.System.Windows.Controls.Grid

    '''<summary>
    '''TextBlock1 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents TextBlock1 As Global.System.Windows.Controls.TextBlock

    Private _contentLoaded As Boolean

    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub InitializeComponent()
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Global.System.Windows.Application.LoadComponent(Me, New System.Uri("/SL4_NavigationPageSlideIn;component/heike.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),Global.System.Windows.Controls.Grid)
        Me.TextBlock1 = CType(Me.FindName("TextBlock1"),Global.System.Windows.Controls.TextBlock)
    End Sub
End Class
