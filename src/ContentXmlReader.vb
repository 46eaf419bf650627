' Reloads Contents.xml on every call and returns the 内容 text of the zero-based no-th 情報 element.
Imports System.Xml         'XMLクラス読み込み
Imports System.Xml.Linq    'Linq to XML 読み込み

Public Class ContentXmlReader

    Function ReadXml(ByVal no As Integer) As String
        Dim xContainer As XElement = XElement.Load("Contents.xml")

        Return xContainer.Descendants("情報").ElementAtOrDefault(no).Elements("内容").Value

    End Function
End Class
