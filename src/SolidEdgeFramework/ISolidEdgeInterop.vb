' Declares the dispatch interfaces of the application's framework objects: the Application itself,
' plus collections of layers, face styles, property sets, selected objects and variables. Each
' collection makes Item at DispId 0 its default member, so shorthand such as sets(1) resolves to
' Item, and each inherits IEnumerable for For Each. Several members return bare IDispatch Objects,
' and with Option Strict Off their members are reached by late binding at run time.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework
<ComImport,
 Guid("DED89DB0-45B6-11CE-B307-0800363A1E02"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface Application

    ''' <summary>
    ''' ActiveDocument arrives as an untyped IDispatch Object, so its members are late-bound.
    ''' ActiveDocumentType returns a DocumentTypeConstants value, such as 2 for a draft, which tells
    ''' which kind of document it is.
    ''' </summary>
    <DispId(2)>
    ReadOnly Property ActiveDocument() As <MarshalAs(UnmanagedType.IDispatch)> Object

    <DispId(76)>
    ReadOnly Property ActiveDocumentType() As DocumentTypeConstants

    <DispId(3)>
    ReadOnly Property ActiveEnvironment() As <MarshalAs(UnmanagedType.BStr)> String

    <DispId(44)>
    Property ScreenUpdating() As Boolean

    <DispId(46)>
    Property StatusBar() As <MarshalAs(UnmanagedType.BStr)> String

    <DispId(58)>
    ReadOnly Property Version() As <MarshalAs(UnmanagedType.BStr)> String

    ''' <summary>
    ''' The command crosses as the integer of SolidEdgeCommandConstants, so the four select members
    ''' that share one value all send the same number.
    ''' </summary>
    <DispId(79)>
    Sub StartCommand(
        <[In]>
        ByVal CommandID As SolidEdgeCommandConstants)
End Interface

''' <summary>
''' Here the default member is Application at DispId 0, not Item, so a dispatch request for a
''' Layer's default value returns its Application.
''' </summary>
<ComImport,
 Guid("296B0542-E53B-11CE-9DFA-08003601E012"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Application"),
 TypeIdentifier>
Public Interface Layer
    <DispId(0)>
    ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> Application
End Interface

<ComImport,
 Guid("FD092650-DBEF-11CE-9DF3-08003601E012"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface Layers
    Inherits System.Collections.IEnumerable
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> Layer
End Interface

<ComImport,
 Guid("A5E9BF70-A66F-11CE-815F-08003601E504"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface FaceStyles
    Inherits System.Collections.IEnumerable
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object
End Interface

''' <summary>
''' [Property] is bracketed because Property is a Visual Basic keyword. Value is a VARIANT, so it
''' can carry a string, number, date or other type, and assigning to it is a property put through
''' the same DispId 2.
''' </summary>
<ComImport,
 Guid("AED8FE63-3129-11D1-BC83-0800360E1E02"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface [Property]
    <DispId(1)>
    ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(2)>
    Property Value() As <MarshalAs(UnmanagedType.Struct)> Object
End Interface

<ComImport,
 Guid("AED8FE61-3129-11D1-BC83-0800360E1E02"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface Properties
    Inherits System.Collections.IEnumerable
    <DispId(1)>
    ReadOnly Property Count() As Integer
    <DispId(6)>
    ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal vIndex As Object) As <MarshalAs(UnmanagedType.Interface)> [Property]
End Interface

''' <summary>
''' PropertySets sits one level above Properties: its Item returns a whole set, so a single value is
''' reached as sets.Item(a).Item(b).Value.
''' </summary>
<ComImport,
 Guid("AED8FE5F-3129-11D1-BC83-0800360E1E02"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface PropertySets
    Inherits System.Collections.IEnumerable
    <DispId(1)>
    ReadOnly Property Count() As Integer
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal vIndex As Object) As <MarshalAs(UnmanagedType.Interface)> Properties
End Interface

<ComImport,
 Guid("F9293970-4812-11CE-9647-0800367E0502"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface SelectSet
    Inherits System.Collections.IEnumerable
    <DispId(6)>
    Sub RemoveAll()
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object
End Interface

<ComImport,
 Guid("1033E6A2-2F02-11CF-BD0C-0800368A1102"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface VariableList
    Inherits System.Collections.IEnumerable
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object
End Interface

''' <summary>
''' Like VariableList, Variables declares only Item, which returns an untyped Object, so nothing
''' here fixes what a variable object exposes.
''' </summary>
<ComImport,
 Guid("7647EDC6-19D6-11CF-BCFB-0800368A1102"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface Variables
    Inherits System.Collections.IEnumerable
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object
End Interface

End Namespace
