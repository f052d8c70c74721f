' Names the integer codes exchanged with the application: the command identifiers passed to
' StartCommand and the document kinds reported by ActiveDocumentType.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework
''' <summary>
''' Represents SolidEdgeFramework.SolidEdgeCommandConstants
''' </summary>
<TypeIdentifier("8a7efa3a-f000-11d1-bdfc-080036b4d502", "SolidEdgeFramework.SolidEdgeCommandConstants")>
Public Enum SolidEdgeCommandConstants As Integer
    seAssemblyPlacePartCommand = 32791
    ''' <summary>
    ''' This member and the three other select commands share the value &amp;HAFC8, so Enum.ToString
    ''' or a Select Case on that value cannot tell them apart.
    ''' </summary>
    sePartSelectCommand = &HAFC8
    sePartInsertPartCommand = 40254
    seSheetMetalSelectCommand = &HAFC8
    seAssemblySelectCommand = &HAFC8
    seDraftSelectCommand = &HAFC8
    seConvertCommand = &H28D4
    seRefreshViewCommand = 32876
    seSurfaceVisualCommand = 11129
End Enum

''' <summary>
''' Represents SolidEdgeFramework.DocumentTypeConstants
''' </summary>
<TypeIdentifier("8a7efa3a-f000-11d1-bdfc-080036b4d502", "SolidEdgeFramework.DocumentTypeConstants")>
Public Enum DocumentTypeConstants As Integer
    ''' <summary>
    ''' Values run from 1 to 12 without gaps, and 5 is the unknown kind.
    ''' </summary>
    igPartDocument = 1
    igDraftDocument = 2
    igAssemblyDocument = 3
    igSheetMetalDocument = 4
    igUnknownDocument = 5
    igWeldmentDocument = 6
    igWeldmentAssemblyDocument = 7
    igSyncPartDocument = 8
    igSyncSheetMetalDocument = 9
    igSyncAssemblyDocument = 10
    igAssemblyViewerDocument = 11
    igPartViewerDocument = 12
End Enum

End Namespace
