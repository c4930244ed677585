' Selects one of Word's list galleries by a WdListGalleryType value. Each gallery then exposes its
' list templates through ListGallery.
Imports ThesesAssistDrawer
Imports System
Imports System.Collections
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word

Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <TypeIdentifier()> _
    <Guid("00020995-0000-0000-C000-000000000046")> _
    Public Interface ListGalleries
        Inherits IEnumerable


        <DispId(0)> _
        Default ReadOnly Property Item(<[In]()> ByVal Index As WdListGalleryType) As <MarshalAs(UnmanagedType.Interface)> ListGallery

    End Interface
End Namespace
