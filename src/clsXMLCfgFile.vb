Imports System.Xml
''' <summary>
''' 读写程序目录下的 XML 配置文件: &lt;Config&gt;&lt;节&gt;&lt;键&gt;值&lt;/键&gt;&lt;/节&gt;&lt;/Config&gt;
''' </summary>
Public Class clsXMLCfgFile
    Private mFilePath As String

    Public Sub New(ByVal fileName As String)
        ' Path.Combine puts the name in the program's startup directory, but a rooted fileName
        ' replaces that directory.
        mFilePath = System.IO.Path.Combine(Application.StartupPath, fileName)
    End Sub

    '返回 {键, 值}; 键不存在时值为 ""
    Public Function GetConfigInfo(ByVal aSection As String, ByVal aKey As String, ByVal aValue As String) As String()
        ' Slot 0 always holds the trimmed key; aValue is never read, so a missing file or key
        ' gives "" rather than a default.
        Dim result() As String = {aKey.Trim, ""}
        If Not System.IO.File.Exists(mFilePath) Then Return result
        Dim doc As New XmlDocument With {.PreserveWhitespace = True}
        doc.Load(mFilePath)
        ' Section and key form a relative XPath under the root, so a name that is not a valid
        ' XPath step throws here.
        Dim node As XmlNode = doc.DocumentElement.SelectSingleNode(aSection.Trim & "/" & aKey.Trim)
        If node IsNot Nothing Then result(1) = node.InnerText
        Return result
    End Function

    '写入键值; 文件、节或键不存在时创建
    Public Function WriteConfigInfo(ByVal aSection As String, ByVal aKey As String, ByVal aValue As String) As Boolean
        Try
            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            If System.IO.File.Exists(mFilePath) Then
                doc.Load(mFilePath)
            Else
                doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
                doc.AppendChild(doc.CreateElement("Config"))
            End If
            ' Only the first matching section and key are used; missing ones are appended, so the
            ' next read finds the value.
            Dim section As XmlNode = doc.DocumentElement.SelectSingleNode(aSection.Trim)
            If section Is Nothing Then section = doc.DocumentElement.AppendChild(doc.CreateElement(aSection.Trim))
            Dim node As XmlNode = section.SelectSingleNode(aKey.Trim)
            If node Is Nothing Then node = section.AppendChild(doc.CreateElement(aKey.Trim))
            node.InnerText = aValue
            doc.Save(mFilePath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
