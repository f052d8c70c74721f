' Declares the COM dispatch interfaces used to read and edit draft tables. A Tables collection
' yields Table objects, and each Table exposes its Titles, Columns and Rows collections plus an
' Item call that returns one TableCell by row and column. Every interface is dispatch-only, so
' each member call goes through IDispatch using the DispId given. The GUID together with
' TypeIdentifier lets the runtime treat each interface as equivalent to other embedded
' declarations of the same interface.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices

Namespace SolidEdgeDraft
<ComImport,
 Guid("9FCF811C-B8BF-4E36-B045-24B6E3F017FE"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface TableTitle
    <DispId(106)>
    Property value() As <MarshalAs(UnmanagedType.BStr)> String

End Interface

<ComImport,
 Guid("159EFE68-473C-4434-B795-A44BE29F7D12"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface TableColumn
    ''' <summary>
    ''' Alignment travels as the integer of TextHorizontalAlignmentConstants from
    ''' SolidEdgeFrameworkSupport, for example 1 for center.
    ''' </summary>
    <DispId(103)>
    Property DataAlignment() As SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants
    <DispId(105)>
    Property Header() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(111)>
    Property Width() As Double

End Interface

''' <summary>
''' DefaultMember("Item") with Item at DispId 0 lets Visual Basic write titles(1) for
''' titles.Item(1). The Index is boxed into a VARIANT, so the application receives whatever key type
''' is passed.
''' </summary>
<ComImport,
 Guid("C1555CE6-61D0-40B0-B141-C88689FEA532"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface TableTitles
    Inherits System.Collections.IEnumerable
    <DispId(103)>
    ReadOnly Property Count() As Integer
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> TableTitle
End Interface

<ComImport,
 Guid("36444AA2-B43C-4CD5-8528-49E7B4ED064C"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface TableColumns
    Inherits System.Collections.IEnumerable
    <DispId(103)>
    ReadOnly Property Count() As Integer
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> TableColumn
End Interface

<ComImport,
 Guid("897097CC-09AA-4F6A-9DC4-1E6BB2BF1CB8"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface TableRows
    Inherits System.Collections.IEnumerable
    <DispId(103)>
    ReadOnly Property Count() As Integer
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> TableRow
    ''' <summary>
    ''' Add also takes its Index as a VARIANT, along with a plain Boolean after, and hands back a
    ''' TableRow whose only declared member is Delete.
    ''' </summary>
    <DispId(104)>
    Function Add(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object,
        <[In]>
        ByVal after As Boolean) As <MarshalAs(UnmanagedType.Interface)> TableRow
End Interface

<ComImport,
 Guid("9AE1BD4D-03AD-40B4-A464-70EE247EA86A"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface TableRow
    <DispId(103)>
    Sub Delete()
End Interface

<ComImport,
 Guid("5B0C45C9-7E64-43B6-822F-195024DD7C2D"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface TableCell
    <DispId(104)>
    Property value() As <MarshalAs(UnmanagedType.BStr)> String
End Interface


''' <summary>
''' The application's own IID and DispIds for Table are not to be had here: these are placeholders,
''' so calls reach only an object of this program's own (the stand-in in stubs/).
''' </summary>
<ComImport,
 Guid("5E1E9F26-7AE0-414E-A9F7-2FFC05752935"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface Table
    <DispId(101)>
    ReadOnly Property Titles() As <MarshalAs(UnmanagedType.Interface)> TableTitles
    <DispId(102)>
    ReadOnly Property Columns() As <MarshalAs(UnmanagedType.Interface)> TableColumns
    <DispId(103)>
    ReadOnly Property Rows() As <MarshalAs(UnmanagedType.Interface)> TableRows
    ''' <summary>
    ''' Table declares no DefaultMember, and Item here sits at DispId 104 rather than 0. A cell
    ''' therefore needs an explicit call with both keys, for example table.Item(2, 1).value.
    ''' </summary>
    <DispId(104)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Row As Object,
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Column As Object) As <MarshalAs(UnmanagedType.Interface)> TableCell
End Interface

<ComImport,
 Guid("E4A4AD23-0349-42E8-826A-AD0EE7ECC46C"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface Tables
    Inherits System.Collections.IEnumerable
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> Table
    ''' <summary>
    ''' Only Tables redeclares GetEnumerator, shadowing the inherited IEnumerable member. DispId -4
    ''' is the standard new-enum slot, and the custom marshaler wraps the returned IEnumVARIANT as
    ''' an IEnumerator so that For Each can walk the collection.
    ''' </summary>
    <DispId(-4)>
    Shadows Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
End Interface

End Namespace
