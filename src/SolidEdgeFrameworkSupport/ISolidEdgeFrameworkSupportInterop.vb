Imports System.Runtime.InteropServices

Namespace SolidEdgeFrameworkSupport
''' <summary>
''' Both collections expose only Item at DispId 0, the default member, so balloons(i) calls Item
''' with i passed as a VARIANT.
''' </summary>
<ComImport,
 Guid("4A603C18-E750-11CE-BB40-080036776C02"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface Balloons
    Inherits System.Collections.IEnumerable
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> Balloon
End Interface

<ComImport,
 Guid("E7B545E0-0533-444D-A941-45B763AAFDDA"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 System.Reflection.DefaultMember("Item"),
 TypeIdentifier>
Public Interface CornerAnnotations
    Inherits System.Collections.IEnumerable
    <DispId(0)>
    Function Item(
        <[In], MarshalAs(UnmanagedType.Struct)>
        ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> CornerAnnotation
End Interface

''' <summary>
''' The application's own IIDs of Balloon and CornerAnnotation are not to be had here: these are
''' placeholders. Nothing calls a member of either, so none is declared.
''' </summary>
<ComImport,
 Guid("C1A774B4-2B5C-4F67-888A-E8CFE6767CAE"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface Balloon
End Interface

<ComImport,
 Guid("12FE79DC-59DF-4B9F-8B4A-5B8954BCB2B1"),
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
 TypeIdentifier>
Public Interface CornerAnnotation
End Interface

''' <summary>
''' Represents SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants. The type library's own
''' GUID is not to be had here: this one is a placeholder.
''' </summary>
<TypeIdentifier("4d6fb321-fdcd-4898-bc42-b8a3ad71118b", "SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants")>
Public Enum TextHorizontalAlignmentConstants As Integer
    igTextHzAlignLeft = 0
    igTextHzAlignCenter = 1
    igTextHzAlignRight = 2
    igTextHzAlignJustify = 16
End Enum

End Namespace
