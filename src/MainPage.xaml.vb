Imports System.Windows
Imports System.Windows.Controls

Public Partial Class MainPage
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MainPage_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded

        ' Subscribe to the Click events for both HyperlinkButtons.
        AddHandler HyperlinkButton1.Click, AddressOf NavigateToPage
        ' Both buttons share one handler and are told apart by sender.
        AddHandler HyperlinkButton2.Click, AddressOf NavigateToPage
    End Sub

    ''' <summary>
    ''' Each Tag must hold a page path without a leading slash, since one is prepended. A missing
    ''' Tag throws. The animation restarts on every click.
    ''' </summary>
    Private Sub NavigateToPage(ByVal sender As Object, ByVal e As EventArgs)
        ' Determine which HyperlinkButton raised the Click event.
        Dim hyperlink = DirectCast(sender, HyperlinkButton)

        ' The Tag property of the HyperlinkButton contains the path,
        ' which is used to navigate to the corresponding page.
        Frame1.Navigate(New Uri("/" + hyperlink.Tag.ToString(), UriKind.Relative))

        ' Begin the slide-in animation.
        SlideInStoryboard.Begin()

    End Sub

End Class
