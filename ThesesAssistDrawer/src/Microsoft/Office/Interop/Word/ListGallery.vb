' Gives access to the list templates held in one list gallery, linking ListGalleries to
' ListTemplate.
Imports ThesesAssistDrawer
Imports System
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word

Namespace Global.Microsoft.Office.Interop.Word
    <ComImport()> _
    <TypeIdentifier()> _
    <Guid("00020994-0000-0000-C000-000000000046")> _
    Public Interface ListGallery

        <DispId(1)> _
        ReadOnly Property ListTemplates() As <MarshalAs(UnmanagedType.Interface)> ListTemplates

    End Interface
End Namespace
