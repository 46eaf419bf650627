Option Strict On
Option Explicit On


Partial Public Class MainPage
    Inherits System.Windows.Controls.UserControl

    '''<summary>
    '''SlideInStoryboard 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents SlideInStoryboard As Global.System.Windows.Media.Animation.Storyboard

    '''<summary>
    '''LayoutRoot 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents LayoutRoot As Global.System.Windows.Controls.Grid

    '''<summary>
    '''Border1 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents Border1 As Global.System.Windows.Controls.Border

    '''<summary>
    '''HyperlinkButton1 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents HyperlinkButton1 As Global.System.Windows.Controls.HyperlinkButton

    '''<summary>
    '''HyperlinkButton2 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents HyperlinkButton2 As Global.System.Windows.Controls.HyperlinkButton

    '''<summary>
    '''Frame1 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents Frame1 As Global.System.Windows.Controls.Frame

    '''<summary>
    '''Border2 名前付き要素。
    '''</summary>
    '''<remarks></remarks>
    Friend WithEvents Border2 As Global.System.Windows.Controls.Border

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
        Global.System.Windows.Application.LoadComponent(Me, New System.Uri("/SL4_NavigationPageSlideIn;component/MainPage.xaml", System.UriKind.Relative))
        Me.SlideInStoryboard = CType(Me.FindName("SlideInStoryboard"),Global.System.Windows.Media.Animation.Storyboard)
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),Global.System.Windows.Controls.Grid)
        Me.Border1 = CType(Me.FindName("Border1"),Global.System.Windows.Controls.Border)
        Me.HyperlinkButton1 = CType(Me.FindName("HyperlinkButton1"),Global.System.Windows.Controls.HyperlinkButton)
        Me.HyperlinkButton2 = CType(Me.FindName("HyperlinkButton2"),Global.System.Windows.Controls.HyperlinkButton)
        Me.Frame1 = CType(Me.FindName("Frame1"),Global.System.Windows.Controls.Frame)
        Me.Border2 = CType(Me.FindName("Border2"),Global.System.Windows.Controls.Border)
    End Sub
End Class
