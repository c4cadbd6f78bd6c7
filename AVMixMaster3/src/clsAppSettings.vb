Imports System.Xml

''' <summary>
''' The global settings file that the programs share (an XML file with an appSettings section of
''' key/value entries). Keys compare without regard to case, so DBLoc and DBloc are one entry.
''' </summary>
Public Class clsAppSettings
    Private sFileName As String
    Private xmlDoc As New XmlDocument
    Private xmlSettings As XmlElement

    ''' <summary>
    ''' Reads the file. A missing file is started empty when bCreate is True (it is written by
    ''' WriteSettings) and raises FileNotFoundException otherwise.
    ''' </summary>
    Public Sub New(ByVal FileName As String, ByVal bCreate As Boolean)
        sFileName = FileName
        If IO.File.Exists(sFileName) Then
            xmlDoc.Load(sFileName)
        ElseIf bCreate Then
            xmlDoc.AppendChild(xmlDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            xmlDoc.AppendChild(xmlDoc.CreateElement("configuration"))
        Else
            Throw New IO.FileNotFoundException("Settings file not found", sFileName)
        End If
        xmlSettings = xmlDoc.DocumentElement.Item("appSettings")
        If xmlSettings Is Nothing Then
            xmlSettings = xmlDoc.CreateElement("appSettings")
            xmlDoc.DocumentElement.AppendChild(xmlSettings)
        End If
    End Sub

    ''' <summary>
    ''' The value stored under sKey, or DefaultValue when there is none. Setting a value adds the
    ''' key or replaces its value; the file changes only with WriteSettings.
    ''' </summary>
    Default Public Property Item(ByVal sKey As String, ByVal DefaultValue As Object) As Object
        Get
            Dim xmlEntry As XmlElement = FindEntry(sKey)
            If xmlEntry Is Nothing Then Return DefaultValue
            Return xmlEntry.GetAttribute("value")
        End Get
        Set(ByVal value As Object)
            Dim xmlEntry As XmlElement = FindEntry(sKey)
            If xmlEntry Is Nothing Then
                xmlEntry = xmlDoc.CreateElement("add")
                xmlEntry.SetAttribute("key", sKey)
                xmlSettings.AppendChild(xmlEntry)
            End If
            xmlEntry.SetAttribute("value", CStr(value))
        End Set
    End Property

    Public Sub WriteSettings()
        Dim sFolder As String = IO.Path.GetDirectoryName(sFileName)
        If sFolder.Length > 0 AndAlso Not IO.Directory.Exists(sFolder) Then IO.Directory.CreateDirectory(sFolder)
        xmlDoc.Save(sFileName)
    End Sub

    Private Function FindEntry(ByVal sKey As String) As XmlElement
        For Each xmlEntry As XmlNode In xmlSettings.ChildNodes
            If TypeOf xmlEntry Is XmlElement AndAlso String.Equals(CType(xmlEntry, XmlElement).GetAttribute("key"), sKey, StringComparison.OrdinalIgnoreCase) Then
                Return CType(xmlEntry, XmlElement)
            End If
        Next
        Return Nothing
    End Function
End Class
