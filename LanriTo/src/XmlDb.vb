Imports System.Xml
Imports System.Xml.XPath

Public Class XmlDb

    Private _dbPath As String = XmlSettings.DbPath
    Private XDoc As XmlDocument
    Private XNav As XPathNavigator
    Private XPIte As XPathNodeIterator

    ''' <summary>
    ''' Loads the whole database once from XmlSettings.DbPath. Load throws if the file is missing or
    ''' malformed.
    ''' </summary>
    Public Sub New()
        XDoc = New XmlDocument()
        XDoc.Load(_dbPath)
        XNav = XDoc.CreateNavigator
    End Sub

    ''' <summary>
    ''' Returns the first node matching xPath, or Nothing when none matches or the lookup throws.
    ''' </summary>
    Public Function GetNode(ByVal xPath As String) As XmlNode
        Try
            XPIte = XNav.Select(xPath)
            If Not XPIte.MoveNext() Then Return Nothing
            Return CType(XPIte.Current, IHasXmlNode).GetNode
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
