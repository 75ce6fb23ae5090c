' Stand-in for the host's controller model: it serves the controller (IRobot) and the language
' service, whose texts come from a plug-in's tab-separated language strings file (a header line
' "Module, Key, one column per language", then a line per text).
Namespace KRCModel

    Public Class Model
        Implements IServiceProvider

        Private ReadOnly robot As Robot.IRobot

        Public ReadOnly Property Language As Language

        Public Sub New(ByVal robot As Robot.IRobot, ByVal language As Language)
            Me.robot = robot
            Me.Language = language
        End Sub

        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            If serviceType Is GetType(Robot.IRobot) Then Return robot
            Return Nothing
        End Function
    End Class

    Public Class Language
        Private ReadOnly rows As String()()
        Private column As Integer

        Public Event LanguageChanged As EventHandler

        Public Sub New(ByVal path As String, ByVal languageName As String)
            rows = File.ReadAllLines(path).Select(Function(line) line.Split(ControlChars.Tab)).ToArray()
            CurrentLanguage = languageName
        End Sub

        ''' <summary>The column name of the current language, as in the file's header line.</summary>
        Public Property CurrentLanguage As String
            Get
                Return rows(0)(column)
            End Get
            Set(ByVal value As String)
                column = Array.IndexOf(rows(0), value)
                RaiseEvent LanguageChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Function GetLanguageString(ByVal moduleName As String, ByVal key As String) As String
            Return rows.First(Function(row) row(0) = moduleName AndAlso row(1) = key)(column)
        End Function
    End Class

End Namespace
