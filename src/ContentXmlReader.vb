Imports System.Xml         'XMLクラス読み込み
Imports System.Xml.Linq    'Linq to XML 読み込み

Public Class ContentXmlReader

    Function ReadXml(ByVal no As Integer) As String
        Dim xContainer As XElement = XElement.Load("Contents.xml")
        Dim ret As String

        ' An out-of-range no throws here. A missing 内容 child gives Nothing.
        ret = xContainer.Descendants("情報").ElementAtOrDefault(no).Elements("内容").Value

        Return ret

    End Function
End Class
