'Strongly typed access to AddinStrings.resx (global My.Resources, since RootNamespace is empty).
Option Strict On
Option Explicit On

Namespace My.Resources
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module AddinStrings
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("AddinStrings", GetType(AddinStrings).Assembly)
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

        Friend ReadOnly Property lblSwitchCellA() As String
            Get
                Return ResourceManager.GetString("lblSwitchCellA", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property lblSwitchCellS() As String
            Get
                Return ResourceManager.GetString("lblSwitchCellS", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property lblSwitchColumnA() As String
            Get
                Return ResourceManager.GetString("lblSwitchColumnA", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property lblSwitchColumnS() As String
            Get
                Return ResourceManager.GetString("lblSwitchColumnS", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property lblSwitchRowA() As String
            Get
                Return ResourceManager.GetString("lblSwitchRowA", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property lblSwitchRowS() As String
            Get
                Return ResourceManager.GetString("lblSwitchRowS", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property txtSwitchCell() As String
            Get
                Return ResourceManager.GetString("txtSwitchCell", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property txtSwitchColumn() As String
            Get
                Return ResourceManager.GetString("txtSwitchColumn", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property txtSwitchRow() As String
            Get
                Return ResourceManager.GetString("txtSwitchRow", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
