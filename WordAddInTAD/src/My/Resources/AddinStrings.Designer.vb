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
        Friend ReadOnly Property msgAddinAlreadyStarted() As String
            Get
                Return ResourceManager.GetString("msgAddinAlreadyStarted", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property msgExcept() As String
            Get
                Return ResourceManager.GetString("msgExcept", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property msgHelpDocNotFound() As String
            Get
                Return ResourceManager.GetString("msgHelpDocNotFound", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property msgTadFailed2Start() As String
            Get
                Return ResourceManager.GetString("msgTadFailed2Start", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property msgTadFailed2StartCause() As String
            Get
                Return ResourceManager.GetString("msgTadFailed2StartCause", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property rbTextConsecMerge() As String
            Get
                Return ResourceManager.GetString("rbTextConsecMerge", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property rbTextConsecUnmerge() As String
            Get
                Return ResourceManager.GetString("rbTextConsecUnmerge", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sbTextHeadingNum() As String
            Get
                Return ResourceManager.GetString("sbTextHeadingNum", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sbTextHeadingPara() As String
            Get
                Return ResourceManager.GetString("sbTextHeadingPara", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sttRecInsRef() As String
            Get
                Return ResourceManager.GetString("sttRecInsRef", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sttRecInsRng() As String
            Get
                Return ResourceManager.GetString("sttRecInsRng", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sttSwitchCell() As String
            Get
                Return ResourceManager.GetString("sttSwitchCell", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sttSwitchColumn() As String
            Get
                Return ResourceManager.GetString("sttSwitchColumn", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sttSwitchRow() As String
            Get
                Return ResourceManager.GetString("sttSwitchRow", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sttTurnOffHeadingNumbers() As String
            Get
                Return ResourceManager.GetString("sttTurnOffHeadingNumbers", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property sttTurnOnHeadingNumbers() As String
            Get
                Return ResourceManager.GetString("sttTurnOnHeadingNumbers", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property txtTurnOff() As String
            Get
                Return ResourceManager.GetString("txtTurnOff", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property txtTurnOn() As String
            Get
                Return ResourceManager.GetString("txtTurnOn", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
