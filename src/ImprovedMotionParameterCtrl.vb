Imports KUKARoboter.KRCModel
Imports KUKARoboter.PlugIn
Imports KUKARoboter.KRCModel.Commands
Imports KUKARoboter.KRCModel.Robot

<PlugInPlacement(DispPlacement.Top)> _
Partial Public Class ImprovedMotionParameterCtrl
    Inherits KUKARoboter.PlugIn.PlugInBase

    ' Konstant für die Beschleunigung
    Private Const ACC_Glue_Value As Double = 100
    ''' <summary>
    ''' Presets are raw slider positions, ten times the value written to the controller. Every
    ''' preset must stay between ACC_Default_Value and ACC_Glue_Value, or InitTrackBar ignores it.
    ''' </summary>
    Private Const ACC_Arc_Value As Double = 30
    Private Const ACC_Spot_Value As Double = 40
    Private Const ACC_Gripper_Value As Double = 40
    Private Const ACC_Default_Value As Double = 23

    ''' <summary>
    ''' Roboter-Dienst des KRCModel.
    ''' Wird in <see cref="OnConnection"></see> gesetzt.
    ''' </summary>
    ''' <remarks></remarks>
    Private robot As IRobot

    ' Beschleunigung der zuletzt gewählten Applikation
    Private Selected_ACC_Value As Double

    Private WithEvents AccelerationParamKeyButton As KUKARoboter.KRCModel.Commands.ParamKeyButton
    Private WithEvents ApplParamKeyButton As KUKARoboter.KRCModel.Commands.ParamKeyButton

    ''' <summary>
    ''' Initialisierungsmethode beim Laden
    ''' </summary>
    ''' <param name="DisplayState"></param>
    ''' <param name="CommandBarMode"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal DisplayState As KUKARoboter.PlugIn.DispMode, _
                   ByVal CommandBarMode As CmdBarMode)

        MyBase.New(DisplayState, CommandBarMode)

        ' Aufruf der Initialisierungsmethode
        ' Erforderlich für den Windows Form Designer
        InitializeComponent()

        ' This title is replaced by the language string once SetLanguageStrings runs.
        Me.Text = "Improved Motion Parameter"


    End Sub

    Private Sub ImprovedMotionParameterCtrl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the controller value is zero or negative, the slider range, the language strings and
        ' the default selection are all left unset.
        If Read_ACC_Value() > 0 Then
            InitTrackBar(ACC_Default_Value)
            SetLanguageStrings()
            ' Checking this button raises its CheckedChanged handler, which sets Selected_ACC_Value
            ' to the default preset and moves the slider there.
            RB_Default.Checked = True
        End If
    End Sub

    Private Sub InitTrackBar(ByVal Value As Double)
        Try
            ' Only values from ACC_Default_Value (23) to ACC_Glue_Value (100) are applied.
            ' Anything outside this range leaves the slider and label as they are, so softkey
            ' steps stop at both ends without any message.
            If (Value >= ACC_Default_Value And Value <= ACC_Glue_Value) Then
                AccelerationTrackBar.TickFrequency = 20
                AccelerationTrackBar.Maximum = ACC_Glue_Value
                AccelerationTrackBar.Minimum = ACC_Default_Value
                AccelerationTrackBar.Value = CType(Value, Integer)
                ' Value is not rounded here. For example, 23 shows as 2.3.
                LabelNewAcceleration.Text = GetLanguageString("NewACC") & (Value / 10)
            End If
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Wird aufgerufen wenn die Parameter übernommen werden. Schreiben des neuen ACC Wertes.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnApply()
        ' Writes the current slider position, including any fine-tuning. The last selected preset
        ' in Selected_ACC_Value is not what gets written.
        Write_ACC_Value()
        MyBase.OnApply()
    End Sub

    ''' <summary>
    ''' Wird durch Auswahl von Standard Applikation aufgerufen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RB_Default_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Default.CheckedChanged
        ' CheckedChanged fires when a button is checked and also when it is unchecked. This
        ' handler does not test Checked, so it runs in both cases.
        Selected_ACC_Value = ACC_Default_Value
        InitTrackBar(Selected_ACC_Value)
    End Sub

    ''' <summary>
    ''' Wird durch Auswahl von Kleben Applikation aufgerufen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RB_Glue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Glue.CheckedChanged
        Selected_ACC_Value = ACC_Glue_Value
        InitTrackBar(Selected_ACC_Value)
    End Sub

    ''' <summary>
    ''' Wird durch Auswahl von Schutzgas Applikation aufgerufen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RB_Arc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Arc.CheckedChanged
        Selected_ACC_Value = ACC_Arc_Value
        InitTrackBar(Selected_ACC_Value)
    End Sub

    ''' <summary>
    ''' Wird durch Auswahl von Punktschweißen Applikation aufgerufen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RB_Spot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Spot.CheckedChanged
        Selected_ACC_Value = ACC_Spot_Value
        InitTrackBar(Selected_ACC_Value)
    End Sub

    ''' <summary>
    ''' Wird durch Auswahl von Greifer Applikation aufgerufen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RB_Gripper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Gripper.CheckedChanged
        Selected_ACC_Value = ACC_Gripper_Value
        InitTrackBar(Selected_ACC_Value)
    End Sub

    ''' <summary>
    ''' Lesen den aktuellen ACC Wert
    ''' </summary>
    ''' <remarks></remarks>
    '**************************************************************
    Private Function Read_ACC_Value() As Double
        ' Uses robot, which is only set in OnConnection. This must not be called before a
        ' connection to the KRCModel exists.
        Return robot.KRLVariables.Item("DEF_ACC_CP").ConvertToDouble(True)
    End Function

    ''' <summary>
    '''  Schreiben des neuen ACC Wertes
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Write_ACC_Value()

        ' The slider works in tenths of the controller value, so the raw position is divided by 10
        ' before it is written to DEF_ACC_CP. For example, position 100 is written as 10 and
        ' position 23 as 2.3.
        robot.KRLVariables.Item("DEF_ACC_CP").RawValue = Math.Round(AccelerationTrackBar.Value / 10, 2)
        ' Reads the value back so the label shows what the controller now holds, not just what was
        ' sent.
        LabelAcceleration.Text = GetLanguageString("CurrentACC") & Read_ACC_Value()


    End Sub

    ''' <summary>
    ''' Tritt bei Verstellung des Trackbars ein und zeigt den neu eingestellten Wert der Beschleunigung an
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AccelerationTrackBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccelerationTrackBar.ValueChanged
        Try
            ' Uses the same tenths scale as Write_ACC_Value, so the label shows the value that
            ' OnApply would write.
            LabelNewAcceleration.Text = GetLanguageString("NewACC") & Math.Round(AccelerationTrackBar.Value / 10, 2)

            ' Der Wert in der Parametertaste wird aktualisiert
            thisPlugInDisplay.ParamKeyBar.Item(2).Value = CType(AccelerationTrackBar.Value / 10, String)
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Wird aufgerufen, wenn sich der sichtbare Status des UserControls ändert
    ''' </summary>
    ''' <param name="e">Parameter für das Event</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        Try
            MyBase.OnVisibleChanged(e)

            ' Each time the panel is shown, the slider is reset to the last selected preset.
            ' Slider or softkey adjustments that were not applied are lost.
            If Me.Visible Then
                ' User control ist nun sichtbar, entsprechende Aktivitäten ausführen
                InitTrackBar(Selected_ACC_Value)
            End If
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Wird aufgerufen wenn die Sprache geändert wird. Initialisierung der Stringvariablen
    ''' in allen unterstützten Sprachen.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnNewLanguage()
        Try
            SetLanguageStrings()
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        Finally

        End Try
    End Sub


#Region "Initialisiert das Plugin und die Tasten der KCP"

    ''' <summary>
    ''' Wird aufgerufen, wenn ein Kontext zum KRCModel hergestellt wird.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnConnection()
        ' Es besteht eine Verbindung zum KRCModel, Kontext steht nun zur Verfügung

        robot = CType(CType(Me.krcModel, System.IServiceProvider).GetService(GetType(IRobot)), IRobot)
        MyBase.OnConnection()

        AccelerationParamKeyButton = New ParamKeyButton()
        ' Slot 2 must stay the same as the ParamKeyBar index that
        ' AccelerationTrackBar_ValueChanged updates. Otherwise the value shown on the softkey goes
        ' to the wrong key.
        thisPlugInDisplay.ParamKeyBar(2) = Me.AccelerationParamKeyButton
        AccelerationParamKeyButton.Enabled = True
        AccelerationParamKeyButton.Text = "ACC"

        ApplParamKeyButton = New ParamKeyButton()
        ' Slot 3 holds the application softkey. Its Value stays fixed at "APP" and is never
        ' updated.
        thisPlugInDisplay.ParamKeyBar(3) = Me.ApplParamKeyButton
        ApplParamKeyButton.Enabled = True
        ApplParamKeyButton.Text = "Applik"
        ApplParamKeyButton.Value = "APP"

    End Sub

    ''' <summary>
    ''' Über die Softkeys "UP" und "DOWN" kann durch die einzelnen
    ''' existierenden Applikationen hindurchgewechselt werden.
    ''' Diese Subroutine handelt diese Benutzerinteraktion ab.
    ''' </summary>
    ''' <param name="direction">Gibt die Richtung an in die weitergeschaltet wird.
    ''' -1 bedeutet also "UP" während +1 "DOWN" bedeutet</param>
    ''' <remarks></remarks>
    Private Sub RB_Change(ByVal direction As Integer)
        ' Plus (+1) steps in on-screen order, Glue, Arc, Spot, Gripper, Default, and then wraps to
        ' Glue. Minus (-1) steps the other way. If no button is checked, nothing changes.
        If Me.RB_Glue.Checked Then
            If direction = 1 Then
                Me.RB_Arc.Checked = True
                Me.RB_Arc.Focus()
            Else
                Me.RB_Default.Checked = True
                Me.RB_Default.Focus()
            End If
        ElseIf Me.RB_Arc.Checked Then
            If direction = 1 Then
                Me.RB_Spot.Checked = True
                Me.RB_Spot.Focus()
            Else
                Me.RB_Glue.Checked = True
                Me.RB_Glue.Focus()
            End If
        ElseIf Me.RB_Spot.Checked Then
            If direction = 1 Then
                Me.RB_Gripper.Checked = True
                Me.RB_Gripper.Focus()
            Else
                Me.RB_Arc.Checked = True
                Me.RB_Arc.Focus()
            End If
        ElseIf Me.RB_Gripper.Checked Then
            If direction = 1 Then
                Me.RB_Default.Checked = True
                Me.RB_Default.Focus()
            Else
                Me.RB_Spot.Checked = True
                Me.RB_Spot.Focus()
            End If
        ElseIf Me.RB_Default.Checked Then
            If direction = 1 Then
                Me.RB_Glue.Checked = True
                Me.RB_Glue.Focus()
            Else
                Me.RB_Gripper.Checked = True
                Me.RB_Gripper.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Eventhandler für die Beschleunigungs-Softkeys.
    ''' </summary>
    ''' <param name="sender">sender ist der Softkey</param>
    ''' <param name="ea">ea enthält ein Flag mit der Information ob die Taste UP oder DOWN gedrückt wurde</param>
    ''' <remarks></remarks>
    Private Sub AccelerationParamKeyButton_Increment(ByVal sender As Object, ByVal ea As IncrementEventArgs) Handles AccelerationParamKeyButton.Increment
        Dim PlusMinus As Integer

        If ea.Plus Then
            PlusMinus = 1
        Else
            PlusMinus = -1
        End If
        ' Softkey presses are ignored while the panel is hidden.
        If Me.Visible Then
            ' Each press moves the slider by one raw step, which is 0.1 in the written value.
            InitTrackBar(AccelerationTrackBar.Value + (PlusMinus))
        End If
    End Sub

    ''' <summary>
    ''' Eventhandler für die Applikation-Taste
    ''' </summary>
    ''' <param name="sender">sender ist der Softkey</param>
    ''' <param name="ea">ea enthält ein Flag mit der Information ob die Taste UP oder DOWN gedrückt wurde</param>
    ''' <remarks></remarks>
    Private Sub ApplParamKeyButton_Increment(ByVal sender As Object, ByVal ea As IncrementEventArgs) Handles ApplParamKeyButton.Increment
        Dim PlusMinus As Integer

        If ea.Plus Then
            PlusMinus = 1
        Else
            PlusMinus = -1
        End If
        ' Application softkey presses are ignored while the panel is hidden.
        If Me.Visible Then
            RB_Change(PlusMinus)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Setzen der Stringvariablen: Hier in allen unterstützten Sprachen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLanguageStrings()
        Try
            LabelAcceleration.Text = GetLanguageString("CurrentACC") & Read_ACC_Value().ToString
            ' Shows the default preset, not the current slider position. A language change
            ' therefore resets this label until the slider moves again.
            LabelNewAcceleration.Text = GetLanguageString("NewACC") & (ACC_Default_Value / 10).ToString
            Me.Text = GetLanguageString("CycleTimeOptimizer")
            RB_Glue.Text = GetLanguageString("Glue")
            RB_Spot.Text = GetLanguageString("Spot")
            RB_Gripper.Text = GetLanguageString("Gripper")
            RB_Arc.Text = GetLanguageString("Arc")
            GroupBox1.Text = GetLanguageString("Application")
            RB_Default.Text = GetLanguageString("Default")

        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Rückgabe des sprachabhängigen Texts
    ''' </summary>
    ''' <param name="strDBKey">String  Zugehöriger textkey</param>
    ''' <returns>String  zugehöriger Teil des Textes in der aktuellen Sprache</returns>
    ''' <remarks></remarks>
    Private Function GetLanguageString(ByVal strDBKey As String) As String
        GetLanguageString = krcModel.Language.GetLanguageString("CycleTimeOptimizer", strDBKey)
    End Function

End Class
