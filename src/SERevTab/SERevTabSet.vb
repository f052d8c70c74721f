Imports System.Drawing.Graphics

Imports System
Imports System.Reflection
Imports System.Xml

Namespace SERevTab
Module SERevTabSet

    Public Const sAppReg As String = "SOFTWARE\CadCam\SERevTab"
    Public regApp As Microsoft.Win32.RegistryKey
    Public sLicensecode As String

    Public sFormTitel As String = "SERevTab - " & Application.ProductVersion
    Public strTitel As String = "Änderungen"
    Public strDatum As String = "yyyy-MM-dd"
    Public strRev As String = "Rev"
    Public strName As String = "Name"
    Public strDate As String = "Datum"
    Public iRev As Integer = 0
    Public iName As Integer = 0
    Public iDate As Integer = 0
    Public objXML As System.Xml.XmlDocument
    Public oNodes As XmlNodeList
    Public oNode As XmlNode
    Public sNodes As String
    Public sXML As String
    Public bTeste As Boolean
    Public dtRevisions As DataTable = New DataTable
    Public dicUser As Dictionary(Of String, String) = New Dictionary(Of String, String)
    Public bsRevision As BindingSource = New BindingSource
    Public iRelation As Integer = 5000
    Public iRowMax As Integer = 7

    ''' <summary>
    ''' Folds three groups of flag values onto 0, 1 or 2 by horizontal position. For example, 32
    ''' falls in the centre group and yields 1, while any value outside the nine listed, such as 8,
    ''' yields 16.
    ''' </summary>
    Public Function Ausrichtung(ByVal iWie As Integer) As Integer
        Ausrichtung = 0
        Select Case iWie
            Case 1, 16, 256
                'links
                Ausrichtung = 0
            Case 2, 32, 512
                'Center
                Ausrichtung = 1
            Case 4, 64, 1024
                'rechts
                Ausrichtung = 2
            Case Else
                Ausrichtung = 16
        End Select
    End Function

    Public Sub XMLReader()

        Dim xmlreader As Xml.XmlReader
        ' The file name is relative, so it is resolved against the process's current directory.
        ' Setting XmlResolver to Nothing stops the reader from fetching external resources that
        ' the document references.
        xmlreader = New Xml.XmlTextReader("SERevTabelle.xml") With {.XmlResolver = Nothing}

        Try
            ' Only element, text and comment nodes are written to the console; every other node
            ' type is read past silently.
            Do While (xmlreader.Read())
                Select Case xmlreader.NodeType
                    Case Xml.XmlNodeType.Element
                        Console.WriteLine(("Es folgt ein Element vom Typ " + xmlreader.Name))
                        If (xmlreader.AttributeCount > 0) Then
                            ' MoveToNextAttribute leaves the reader on the last attribute, and the
                            ' next Read continues with the node after the element.
                            While (xmlreader.MoveToNextAttribute())
                                Console.WriteLine(("Feldname: " _
                                                + (xmlreader.Name + (" -> Feldwert: " + xmlreader.Value))))
                            End While
                        End If
                    Case Xml.XmlNodeType.Text
                        Console.WriteLine(("Es folgt ein Text: " + xmlreader.Value))
                    Case Xml.XmlNodeType.Comment
                        Console.WriteLine(("Es folgt ein Kommentar: " + xmlreader.Value))
                End Select
            Loop
        Finally
            ' Finally closes the file even when parsing fails. The exception itself is not caught
            ' here and reaches the caller.
            xmlreader.Close()
        End Try
        xmlreader = Nothing

    End Sub

    '************************************************************************************************************

End Module
End Namespace
