Namespace SERevTab
Module SolidEdge

    ''' <summary>
    ''' Shared handle to the application, set by SolidEdgeTest; the document fields below are only
    ''' valid after it returns True.
    ''' </summary>
    Public objApp As SolidEdgeFramework.Application
    Public objSEdoc As Object
    Public objDftDoc As Object
    Public objPropSets As SolidEdgeFramework.PropertySets
    Public objTables As SolidEdgeDraft.Tables
    Public objTable As SolidEdgeDraft.Table
    Public bLizenz As Boolean
    Public strSEType As String
    ''' <summary>
    ''' Maps a drawing column's horizontal alignment, cast to Short, to a grid alignment. It is
    ''' empty until SetzeAlignments fills it, and looking up a missing key throws
    ''' KeyNotFoundException.
    ''' </summary>
    Public dicAlignments As Dictionary(Of Short, DataGridViewContentAlignment) = New Dictionary(Of Short, DataGridViewContentAlignment)

    '************************************************************************************************************
    Public Function SolidEdgeTest() As Boolean
        ' Laufendes Solid Edge holen, sonst eines erzeugen
        SolidEdgeTest = False
        Try
            ' GetObject with no path attaches to an instance that is already running; if none runs
            ' it throws, and the Catch leaves objApp Nothing so the next block starts one.
            objApp = GetObject(, "SolidEdge.Application")
        Catch ex As Exception
            objApp = Nothing
        End Try

        Try
            ' Any exception in this block, including CreateObject failing, is swallowed and the
            ' function returns False.
            If objApp Is Nothing Then objApp = CreateObject("SolidEdge.Application")
            objSEdoc = objApp.ActiveDocument
            ' With no active document the function returns False, and strSEType and objDftDoc keep
            ' whatever values they held before.
            If objSEdoc Is Nothing Then Exit Function

            ' Lower-cased so the test below ignores case: "Detail" becomes "detail", and objDftDoc
            ' is then set to the active document.
            strSEType = objApp.ActiveEnvironment.ToLower
            objDftDoc = If(strSEType = "detail", objSEdoc, Nothing)
            SolidEdgeTest = True
        Catch ex As Exception
        End Try
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function LeseAttribute(ByVal oNode As Xml.XmlNode, ByVal sName As String) As String
        ' Attributes(sName) gives Nothing when the attribute is missing, so reading .Value then
        ' throws NullReferenceException.
        LeseAttribute = oNode.Attributes(sName).Value
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Sub SetzeAlignments()
        ' Ausrichtung der Zeichnungsspalte -> Ausrichtung der Gridspalte
        dicAlignments(CShort(SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants.igTextHzAlignLeft)) = DataGridViewContentAlignment.MiddleLeft
        dicAlignments(CShort(SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants.igTextHzAlignCenter)) = DataGridViewContentAlignment.MiddleCenter
        dicAlignments(CShort(SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants.igTextHzAlignRight)) = DataGridViewContentAlignment.MiddleRight
        ' DataGridViewContentAlignment has no justified value, so justified columns show
        ' left-aligned. Because each key is set by indexer assignment, calling this twice only
        ' overwrites the same four entries.
        dicAlignments(CShort(SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants.igTextHzAlignJustify)) = DataGridViewContentAlignment.MiddleLeft
    End Sub
    '************************************************************************************************************

End Module
End Namespace
