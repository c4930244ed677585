Imports ThesesAssistDrawer
Imports System
Imports System.Collections
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop.Word

Namespace Global.Microsoft.Office.Interop.Word
    ''' <summary>
    ''' ComImport with this Guid binds the interface to Word's list-level collection, and
    ''' TypeIdentifier makes the runtime treat it as the same type as any interface carrying that
    ''' Guid; only the default Item is declared.
    ''' </summary>
    <ComImport()> _
    <Guid("0002098E-0000-0000-C000-000000000046")> _
    <TypeIdentifier()> _
    Public Interface ListLevels
        Inherits IEnumerable

        ''' <summary>
        ''' A list template has nine levels, indexed 1 to 9.
        ''' </summary>
        <DispId(0)> _
        Default ReadOnly Property Item(<[In]()> ByVal Index As Integer) As <MarshalAs(UnmanagedType.Interface)> ListLevel

    End Interface
End Namespace
