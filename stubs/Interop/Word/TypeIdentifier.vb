' Part of the stand-in Word declarations: binds <TypeIdentifier()> in the 14 files kept in ThesesAssistDrawer/src/Microsoft/Office/Interop/Word to this plain marker, since the compiler hides referenced types that carry the real TypeIdentifierAttribute.

Namespace Global.Microsoft.Office.Interop.Word

    Friend NotInheritable Class TypeIdentifierAttribute
        Inherits Attribute
    End Class

End Namespace
