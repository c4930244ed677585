'Strongly typed access to TadStrings.resx (global My.Resources, since RootNamespace is empty).
Option Strict On
Option Explicit On

Namespace My.Resources
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module TadStrings
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("TadStrings", GetType(TadStrings).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property tttImportPicSizeWord() As String
            Get
                Return ResourceManager.GetString("tttImportPicSizeWord", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property tttParaSign4Replace() As String
            Get
                Return ResourceManager.GetString("tttParaSign4Replace", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property tttSwitchCell() As String
            Get
                Return ResourceManager.GetString("tttSwitchCell", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property tttSwitchColumn() As String
            Get
                Return ResourceManager.GetString("tttSwitchColumn", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property tttSwitchRow() As String
            Get
                Return ResourceManager.GetString("tttSwitchRow", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
