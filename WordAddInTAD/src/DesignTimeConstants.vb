Namespace WordAddIn_TAD
''' <summary>
''' Shared string constants for the designer and serializer.
''' </summary>
Friend Module DesignTimeConstants
#Region "RibbonType, shared by the Designer and the Serializer"

    ''' <summary>
    ''' The fully qualified name of the serializer for serializing Ribbon
    ''' controls, as a string constant.
    ''' </summary>
    Public Const RibbonTypeSerializer As String = "Microsoft.VisualStudio.Tools.Office.Ribbon.Serialization.RibbonTypeCodeDomSerializer, Microsoft.VisualStudio.Tools.Office.Designer, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"

    ''' <summary>
    ''' The namespace qualified name of the serializer that Visual Studio uses when
    ''' deserializing the RibbonType.
    ''' </summary>
    Public Const RibbonBaseTypeSerializer As String = "System.ComponentModel.Design.Serialization.TypeCodeDomSerializer, System.Design"

    ''' <summary>
    ''' The namespace qualified name of the designer class for the Ribbon control, as a string constant.
    ''' </summary>
    Public Const RibbonDesigner As String = "Microsoft.VisualStudio.Tools.Office.Ribbon.Design.RibbonDesigner, Microsoft.VisualStudio.Tools.Office.Designer, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"

#End Region

End Module
End Namespace
