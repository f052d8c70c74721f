' Stand-in for Solid Edge, which is not here (a CAD system; Mono has no COM). It plays the open
' draft from a plain XML file: the file that the environment variable SEREVTAB_DRAFT names, else
' SampleDraft.xml beside the exe. Every change the program makes is written back to that file.
' Only the members that SERevTab calls do work; the others, which the interfaces ask for, throw
' NotImplementedException. Built into SERevTab.exe off Windows (App.vbproj).
Imports System.Xml

Namespace SolidEdgeStandIn

<System.Runtime.InteropServices.ProgId("SolidEdge.Application")>
Public Class Application
    Implements SolidEdgeFramework.Application

    Private ReadOnly objDraft As Draft

    Public Sub New()
        Dim strFile As String = Environment.GetEnvironmentVariable("SEREVTAB_DRAFT")
        If String.IsNullOrEmpty(strFile) Then strFile = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Application).Assembly.Location), "SampleDraft.xml")
        ' Without the file there is no open document.
        If IO.File.Exists(strFile) Then objDraft = New Draft(strFile)
    End Sub

    Public ReadOnly Property ActiveDocument As Object Implements SolidEdgeFramework.Application.ActiveDocument
        Get
            Return objDraft
        End Get
    End Property

    Public ReadOnly Property ActiveDocumentType As SolidEdgeFramework.DocumentTypeConstants Implements SolidEdgeFramework.Application.ActiveDocumentType
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property ActiveEnvironment As String Implements SolidEdgeFramework.Application.ActiveEnvironment
        Get
            ' In this stub the environment is read from the root element's "environment"
            ' attribute, not from the window Solid Edge is showing. With no file loaded, objDraft
            ' is Nothing and this throws.
            Return objDraft.objXml.DocumentElement.GetAttribute("environment")
        End Get
    End Property

    ''' <summary>
    ''' In this stub the property only stores the value; nothing on screen is held back or redrawn,
    ''' unlike Solid Edge.
    ''' </summary>
    Public Property ScreenUpdating As Boolean = True Implements SolidEdgeFramework.Application.ScreenUpdating
    Public Property StatusBar As String = "" Implements SolidEdgeFramework.Application.StatusBar

    Public ReadOnly Property Version As String Implements SolidEdgeFramework.Application.Version
        Get
            ' Throws in this stub, whereas Solid Edge returns its version string.
            Throw New NotImplementedException()
        End Get
    End Property

    Public Sub StartCommand(CommandID As SolidEdgeFramework.SolidEdgeCommandConstants) Implements SolidEdgeFramework.Application.StartCommand
        ' Only writes the command number to the console; Solid Edge runs the command.
        Console.WriteLine("Solid Edge stand-in: StartCommand " & CInt(CommandID))
    End Sub
End Class

''' <summary>The open draft document, reached by late binding.</summary>
Public Class Draft
    Friend ReadOnly objXml As New XmlDocument
    Private ReadOnly strFile As String

    Public Sub New(strFile As String)
        Me.strFile = strFile
        ' The file keeps its layout: only what the program changes is written differently.
        objXml.PreserveWhitespace = True
        objXml.Load(strFile)
    End Sub

    Friend Sub Speichern()
        objXml.Save(strFile)
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return IO.Path.GetFileName(strFile)
        End Get
    End Property

    Public ReadOnly Property Tables As SolidEdgeDraft.Tables
        Get
            Return New Tables(Me, objXml.DocumentElement)
        End Get
    End Property

    Public ReadOnly Property Properties As SolidEdgeFramework.PropertySets
        Get
            Return New PropertySets(Me, objXml.DocumentElement)
        End Get
    End Property

    Public ReadOnly Property SelectSet As SolidEdgeFramework.SelectSet
        Get
            Return New SelectSet()
        End Get
    End Property
End Class

''' <summary>An element of the draft file and the draft it belongs to.</summary>
Public MustInherit Class Knoten
    Implements IEnumerable
    Protected ReadOnly objDraft As Draft
    Protected ReadOnly objEl As XmlElement

    Protected Sub New(objDraft As Draft, objEl As XmlElement)
        Me.objDraft = objDraft
        Me.objEl = objEl
    End Sub

    ''' <summary>The child elements of that name.</summary>
    Protected Function Kinder(strName As String) As List(Of XmlElement)
        Return objEl.SelectNodes(strName).Cast(Of XmlElement).ToList()
    End Function

    ''' <summary>The child of that name by its name attribute, or by its place counted from 1.</summary>
    Protected Function Kind(strName As String, Index As Object) As XmlElement
        If TypeOf Index Is String Then Return Kinder(strName).Find(Function(x) x.GetAttribute("name") = CStr(Index))
        Return Kinder(strName)(CInt(Index) - 1)
    End Function

    ''' <summary>For Each goes over no collection but Tables.</summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        ' In this stub, enumerating any collection except Tables throws. Solid Edge collections
        ' can be enumerated with For Each.
        Throw New NotImplementedException()
    End Function
End Class

Public Class Tables
    Inherits Knoten
    Implements SolidEdgeDraft.Tables

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public Function Item(Index As Object) As SolidEdgeDraft.Table Implements SolidEdgeDraft.Tables.Item
        ' Throws in this stub, whereas Solid Edge returns the table at that index.
        Throw New NotImplementedException()
    End Function

    Public Shadows Function GetEnumerator() As IEnumerator Implements SolidEdgeDraft.Tables.GetEnumerator
        Return Kinder("Table").Select(Function(x) New Table(objDraft, x)).GetEnumerator()
    End Function
End Class

Public Class Table
    Inherits Knoten
    Implements SolidEdgeDraft.Table

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public ReadOnly Property Titles As SolidEdgeDraft.TableTitles Implements SolidEdgeDraft.Table.Titles
        Get
            Return New TableTitles(objDraft, objEl)
        End Get
    End Property

    Public ReadOnly Property Columns As SolidEdgeDraft.TableColumns Implements SolidEdgeDraft.Table.Columns
        Get
            Return New TableColumns(objDraft, objEl)
        End Get
    End Property

    Public ReadOnly Property Rows As SolidEdgeDraft.TableRows Implements SolidEdgeDraft.Table.Rows
        Get
            Return New TableRows(objDraft, objEl)
        End Get
    End Property

    Public Function Item(Row As Object, Column As Object) As SolidEdgeDraft.TableCell Implements SolidEdgeDraft.Table.Item
        Return New Text(objDraft, New TableRow(objDraft, Kind("Row", Row)).Zelle(CInt(Column)))
    End Function
End Class

Public Class TableTitles
    Inherits Knoten
    Implements SolidEdgeDraft.TableTitles

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public ReadOnly Property Count As Integer Implements SolidEdgeDraft.TableTitles.Count
        Get
            Return Kinder("Title").Count
        End Get
    End Property

    Public Function Item(Index As Object) As SolidEdgeDraft.TableTitle Implements SolidEdgeDraft.TableTitles.Item
        Return New Text(objDraft, Kind("Title", Index))
    End Function
End Class

''' <summary>The text of a title or a cell.</summary>
Public Class Text
    Inherits Knoten
    Implements SolidEdgeDraft.TableTitle, SolidEdgeDraft.TableCell

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public Property value As String Implements SolidEdgeDraft.TableTitle.value, SolidEdgeDraft.TableCell.value
        Get
            Return objEl.InnerText
        End Get
        Set(strValue As String)
            objEl.InnerText = strValue
            ' Each assignment saves the whole file to disk at once. In Solid Edge, a changed cell
            ' stays in the open document until that document is saved.
            objDraft.Speichern()
        End Set
    End Property
End Class

Public Class TableColumns
    Inherits Knoten
    Implements SolidEdgeDraft.TableColumns

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public ReadOnly Property Count As Integer Implements SolidEdgeDraft.TableColumns.Count
        Get
            Return Kinder("Column").Count
        End Get
    End Property

    Public Function Item(Index As Object) As SolidEdgeDraft.TableColumn Implements SolidEdgeDraft.TableColumns.Item
        Return New TableColumn(objDraft, Kind("Column", Index))
    End Function
End Class

Public Class TableColumn
    Inherits Knoten
    Implements SolidEdgeDraft.TableColumn

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public Property DataAlignment As SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants Implements SolidEdgeDraft.TableColumn.DataAlignment
        Get
            Return CType(CInt(objEl.GetAttribute("alignment")), SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants)
        End Get
        Set(iValue As SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants)
            Throw New NotImplementedException()
        End Set
    End Property

    Public Property Header As String Implements SolidEdgeDraft.TableColumn.Header
        Get
            Return objEl.GetAttribute("header")
        End Get
        Set(strValue As String)
            Throw New NotImplementedException()
        End Set
    End Property

    ''' <summary>In metres, as in a drawing.</summary>
    Public Property Width As Double Implements SolidEdgeDraft.TableColumn.Width
        Get
            Return Double.Parse(objEl.GetAttribute("width"), Globalization.CultureInfo.InvariantCulture)
        End Get
        Set(dValue As Double)
            Throw New NotImplementedException()
        End Set
    End Property
End Class

Public Class TableRows
    Inherits Knoten
    Implements SolidEdgeDraft.TableRows

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public ReadOnly Property Count As Integer Implements SolidEdgeDraft.TableRows.Count
        Get
            Return Kinder("Row").Count
        End Get
    End Property

    Public Function Item(Index As Object) As SolidEdgeDraft.TableRow Implements SolidEdgeDraft.TableRows.Item
        Return New TableRow(objDraft, Kind("Row", Index))
    End Function

    ''' <summary>Adds an empty row before or after row Index; past the end it is appended.</summary>
    Public Function Add(Index As Object, after As Boolean) As SolidEdgeDraft.TableRow Implements SolidEdgeDraft.TableRows.Add
        Dim objRow As XmlElement = objDraft.objXml.CreateElement("Row")
        For iCol As Integer = 1 To Kinder("Column").Count
            objRow.AppendChild(objDraft.objXml.CreateElement("Cell"))
        Next
        Dim objRows As List(Of XmlElement) = Kinder("Row")
        If CInt(Index) > objRows.Count Then
            objEl.AppendChild(objRow)
        ElseIf after Then
            objEl.InsertAfter(objRow, objRows(CInt(Index) - 1))
        Else
            objEl.InsertBefore(objRow, objRows(CInt(Index) - 1))
        End If
        objDraft.Speichern()
        Return New TableRow(objDraft, objRow)
    End Function
End Class

Public Class TableRow
    Inherits Knoten
    Implements SolidEdgeDraft.TableRow

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Friend Function Zelle(iCol As Integer) As XmlElement
        Return Kinder("Cell")(iCol - 1)
    End Function

    Public Sub Delete() Implements SolidEdgeDraft.TableRow.Delete
        objEl.ParentNode.RemoveChild(objEl)
        objDraft.Speichern()
    End Sub
End Class

Public Class PropertySets
    Inherits Knoten
    Implements SolidEdgeFramework.PropertySets

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public ReadOnly Property Count As Integer Implements SolidEdgeFramework.PropertySets.Count
        Get
            ' Throws in this stub, whereas Solid Edge returns the number of property sets.
            Throw New NotImplementedException()
        End Get
    End Property

    Public Function Item(vIndex As Object) As SolidEdgeFramework.Properties Implements SolidEdgeFramework.PropertySets.Item
        Return New Properties(objDraft, Kind("Properties", vIndex))
    End Function
End Class

Public Class Properties
    Inherits Knoten
    Implements SolidEdgeFramework.Properties

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public ReadOnly Property Count As Integer Implements SolidEdgeFramework.Properties.Count
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property Name As String Implements SolidEdgeFramework.Properties.Name
        Get
            ' Throws in this stub, whereas Solid Edge returns the set's name.
            Throw New NotImplementedException()
        End Get
    End Property

    Public Function Item(vIndex As Object) As SolidEdgeFramework.Property Implements SolidEdgeFramework.Properties.Item
        Return New [Property](objDraft, Kind("Property", vIndex))
    End Function
End Class

Public Class [Property]
    Inherits Knoten
    Implements SolidEdgeFramework.Property

    Public Sub New(objDraft As Draft, objEl As XmlElement)
        MyBase.New(objDraft, objEl)
    End Sub

    Public ReadOnly Property Name As String Implements SolidEdgeFramework.Property.Name
        Get
            ' Throws in this stub, whereas Solid Edge returns the property's name.
            Throw New NotImplementedException()
        End Get
    End Property

    Public Property Value As Object Implements SolidEdgeFramework.Property.Value
        Get
            Return objEl.InnerText
        End Get
        Set(objValue As Object)
            ' Assigning throws in this stub, whereas Solid Edge lets a property value be set.
            Throw New NotImplementedException()
        End Set
    End Property
End Class

''' <summary>The draft's selection: the stand-in selects nothing.</summary>
Public Class SelectSet
    Implements SolidEdgeFramework.SelectSet

    Public Sub RemoveAll() Implements SolidEdgeFramework.SelectSet.RemoveAll
        Console.WriteLine("Solid Edge stand-in: SelectSet.RemoveAll")
    End Sub

    Public Function Item(Index As Object) As Object Implements SolidEdgeFramework.SelectSet.Item
        Throw New NotImplementedException()
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Throw New NotImplementedException()
    End Function
End Class

End Namespace
