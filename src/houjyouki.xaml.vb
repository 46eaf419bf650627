' On each navigation here, shows the 内容 text of the second 情報 entry in Contents.xml.
Public Partial Class houjyouki

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnNavigatedTo(ByVal e As System.Windows.Navigation.NavigationEventArgs)
        Dim c As New ContentXmlReader

        TextBlock1.Text = c.ReadXml(1)

    End Sub
End Class
