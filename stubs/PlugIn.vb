' Stand-in for the operator panel host's plug-in API: the base class of a plug-in, its display
' with the softkey bar, and the attribute and modes that a host reads. The host itself is not
' rebuilt; a host program (example/) hands a plug-in its model and display and calls it.
Namespace PlugIn

    Public Enum DispMode
        Normal
    End Enum

    Public Enum CmdBarMode
        Normal
    End Enum

    Public Enum DispPlacement
        Top
    End Enum

    ''' <summary>Where the host places the plug-in's panel.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class PlugInPlacementAttribute
        Inherits Attribute

        Public ReadOnly Property Placement As DispPlacement

        Public Sub New(ByVal placement As DispPlacement)
            Me.Placement = placement
        End Sub
    End Class

    ''' <summary>The host's display of a plug-in: its softkey slots, by number.</summary>
    Public Class PlugInDisplay
        Public ReadOnly Property ParamKeyBar As New SortedDictionary(Of Integer, KRCModel.Commands.ParamKeyButton)
    End Class

    Public Class PlugInBase
        Inherits UserControl

        Protected krcModel As Global.KUKARoboter.KRCModel.Model
        Protected thisPlugInDisplay As PlugInDisplay

        Public Sub New(ByVal displayState As DispMode, ByVal commandBarMode As CmdBarMode)
        End Sub

        ''' <summary>Called by the host: hands the plug-in its model and display.</summary>
        Public Sub Connect(ByVal model As Global.KUKARoboter.KRCModel.Model, ByVal display As PlugInDisplay)
            krcModel = model
            thisPlugInDisplay = display
            AddHandler model.Language.LanguageChanged, Sub(sender, e) OnNewLanguage()
            OnConnection()
        End Sub

        ''' <summary>Called by the host when the operator presses Apply.</summary>
        Public Sub Apply()
            OnApply()
        End Sub

        Protected Overridable Sub OnConnection()
        End Sub

        Protected Overridable Sub OnApply()
        End Sub

        Protected Overridable Sub OnNewLanguage()
        End Sub
    End Class

End Namespace
