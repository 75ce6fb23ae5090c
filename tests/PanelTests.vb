' One test a job of the panel, through the plug-in as the example host joins it: connected to the
' controller and language stand-ins, shown, softkeys pressed and Apply called as the host does.
Public Class PanelTests

    Public Sub New()
        ' Fixes the culture, so texts with a decimal point such as "2.3" compare the same on any
        ' machine.
        CultureInfo.CurrentCulture = CultureInfo.InvariantCulture
    End Sub

    Private Shared Function Start(ByVal startValue As String) As HostForm
        Dim host As New HostForm(startValue)
        ' The panel must be shown, because the last test depends on it becoming hidden and visible
        ' again.
        host.Show()
        Return host
    End Function

    <Fact>
    Public Sub LoadShowsTheControllerValueAndTheDefaultPresetOnlyForAPositiveValue()
        Using host = Start("5")
            Dim panel = host.PlugIn
            Assert.Equal("Aktuelle ACC: 5", panel.LabelAcceleration.Text)
            ' The controller holds 5, while the slider starts at the default preset 23. It is
            ' shown in tenths, 23 / 10 = "2.3".
            Assert.Equal(23, panel.AccelerationTrackBar.Value)
            Assert.Equal("Neue ACC: 2.3", panel.LabelNewAcceleration.Text)
            Assert.True(panel.RB_Default.Checked)
            Assert.Equal("ACC", host.Display.ParamKeyBar(2).Text)
            Assert.Equal("Applik APP", host.Display.ParamKeyBar(3).Text & " " & host.Display.ParamKeyBar(3).Value)
        End Using
        ' A start value of 0 leaves both labels without a number, the slider at 0 and no preset
        ' chosen.
        Using host = Start("0")
            Dim panel = host.PlugIn
            Assert.Equal("Aktuelle ACC:", panel.LabelAcceleration.Text)
            Assert.Equal("Neue ACC:", panel.LabelNewAcceleration.Text)
            Assert.Equal(0, panel.AccelerationTrackBar.Value)
            Assert.False(panel.RB_Default.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub RadioButtonsAndTheApplikSoftkeyChoosePresetsAndWrap()
        Using host = Start("5")
            Dim panel = host.PlugIn
            Dim applik = host.Display.ParamKeyBar(3)
            ' The trace is Arc (30), then minus to Glue (100), minus to Default (23), then plus
            ' back to Glue (100). Each preset sets its own slider value.
            panel.RB_Arc.PerformClick()
            Assert.Equal(30, panel.AccelerationTrackBar.Value)
            applik.Press(False)
            Assert.True(panel.RB_Glue.Checked)
            Assert.Equal(100, panel.AccelerationTrackBar.Value)
            applik.Press(False)
            Assert.True(panel.RB_Default.Checked)
            Assert.Equal(23, panel.AccelerationTrackBar.Value)
            applik.Press(True)
            Assert.True(panel.RB_Glue.Checked)
            Assert.Equal(100, panel.AccelerationTrackBar.Value)
        End Using
    End Sub

    <Fact>
    Public Sub TheAccSoftkeyStepsTheSliderBetween23And100()
        Using host = Start("5")
            Dim panel = host.PlugIn
            Dim acc = host.Display.ParamKeyBar(2)
            ' Plus moves 23 to 24 ("2.4"). Two minus presses from 24 stop at 23, the lower end.
            ' Under Glue the slider is already at 100, so plus keeps it there and shows "10".
            acc.Press(True)
            Assert.Equal(24, panel.AccelerationTrackBar.Value)
            Assert.Equal("2.4", acc.Value)
            Assert.Equal("Neue ACC: 2.4", panel.LabelNewAcceleration.Text)
            acc.Press(False)
            acc.Press(False)
            Assert.Equal(23, panel.AccelerationTrackBar.Value)
            panel.RB_Glue.PerformClick()
            acc.Press(True)
            Assert.Equal(100, panel.AccelerationTrackBar.Value)
            Assert.Equal("10", acc.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ApplyWritesTheSliderInTenthsAndShowsTheValueReadBack()
        Using host = Start("5")
            host.Display.ParamKeyBar(2).Press(True)
            ' Slider 24 is written as 2.4, and the label then shows the value read back from the
            ' controller.
            host.PlugIn.Apply()
            Assert.Equal(2.4, host.Controller.KRLVariables("DEF_ACC_CP").ConvertToDouble(True))
            Assert.Equal("Aktuelle ACC: 2.4", host.PlugIn.LabelAcceleration.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ALanguageChangeSwitchesTheTexts()
        Using host = Start("5")
            Dim panel = host.PlugIn
            ' The current value 5 is kept, and only the texts switch to the English column.
            host.LanguageStrings.CurrentLanguage = "en"
            Assert.Equal("Current ACC: 5", panel.LabelAcceleration.Text)
            Assert.Equal("Spot welding", panel.RB_Spot.Text)
            Assert.Equal("Application", panel.GroupBox1.Text)
            Assert.Equal("Cycle Time Optimizer", host.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ShowingThePanelAgainResetsTheSliderAndHiddenSoftkeysDoNothing()
        Using host = Start("5")
            Dim panel = host.PlugIn
            ' Spot sets 40, and plus makes it 41. While the panel is hidden, neither key changes
            ' the slider or the preset. Showing the panel again resets the slider to Spot's 40.
            panel.RB_Spot.PerformClick()
            host.Display.ParamKeyBar(2).Press(True)
            panel.Visible = False
            host.Display.ParamKeyBar(2).Press(True)
            host.Display.ParamKeyBar(3).Press(True)
            Assert.Equal(41, panel.AccelerationTrackBar.Value)
            Assert.True(panel.RB_Spot.Checked)
            panel.Visible = True
            Assert.Equal(40, panel.AccelerationTrackBar.Value)
        End Using
    End Sub

End Class
