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

End Namespace
