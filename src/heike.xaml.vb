' On each navigation here, shows the 内容 text of the first 情報 entry in Contents.xml.
Public Partial Class heike

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnNavigatedTo(ByVal e As System.Windows.Navigation.NavigationEventArgs)
        Dim c As New ContentXmlReader

        TextBlock1.Text = c.ReadXml(0)

    End Sub
End Class
