' Stand-in for the robot controller (a device): it holds its KRL variables in memory.
Namespace KRCModel.Robot

    Public Interface IRobot
        ReadOnly Property KRLVariables As Dictionary(Of String, KRLVariable)
    End Interface

    Public Class Controller
        Implements IRobot

        Public ReadOnly Property KRLVariables As New Dictionary(Of String, KRLVariable) Implements IRobot.KRLVariables
    End Class

    Public Class KRLVariable
        ''' <summary>The value as the controller holds it: a number, or its text.</summary>
        Public Property RawValue As Object

        ''' <summary>The raw value as a number; texts are read with a decimal point.</summary>
        ''' <param name="throwOnError">False returns 0 for a value that is no number.</param>
        Public Function ConvertToDouble(ByVal throwOnError As Boolean) As Double
            Try
                Return Convert.ToDouble(RawValue, CultureInfo.InvariantCulture)
            Catch ex As FormatException When Not throwOnError
                Return 0
            End Try
        End Function
    End Class

End Namespace
