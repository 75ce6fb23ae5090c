' Example host: does the operator panel host's part for the plug-in, through the stand-ins in
' stubs/. It connects the plug-in to the controller stand-in, shows it, draws its softkey bar and
' calls it on Apply and on a language change. Start: ExampleHost.exe [starting DEF_ACC_CP, 5]
Public Class HostForm
    Inherits Form

    Public ReadOnly Controller As New Controller()
    Public ReadOnly Display As New PlugInDisplay()
    Public ReadOnly LanguageStrings As Language
    Public ReadOnly PlugIn As ImprovedMotionParameterCtrl

    <STAThread>
    Public Shared Sub Main(ByVal args As String())
        Application.Run(New HostForm(If(args.Length > 0, args(0), "5")))
    End Sub

    Public Sub New(ByVal startValue As String)
        ' The variable is added before Connect, so it already exists when the plug-in is connected
        ' to this controller. The start value stays a string, which KRLVariable.ConvertToDouble
        ' reads with a decimal point.
        Controller.KRLVariables.Add("DEF_ACC_CP", New KRLVariable With {.RawValue = startValue})
        LanguageStrings = New Language(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LanguageStrings.txt"), "de")
        PlugIn = New ImprovedMotionParameterCtrl(DispMode.Normal, CmdBarMode.Normal)
        ' The window title follows the plug-in's Text. A language change that retitles the plug-in
        ' therefore retitles the host too.
        AddHandler PlugIn.TextChanged, Sub() Text = PlugIn.Text
        Text = PlugIn.Text
        ' Connect stores the model and display, routes LanguageChanged to OnNewLanguage and then
        ' calls OnConnection. The softkey loop below sees only the slots in ParamKeyBar at this
        ' point.
        PlugIn.Connect(New Model(Controller, LanguageStrings), Display)

        ' The plug-in's class must carry PlugInPlacementAttribute, or placement is Nothing here.
        Dim placement = CType(Attribute.GetCustomAttribute(PlugIn.GetType(), GetType(PlugInPlacementAttribute)), PlugInPlacementAttribute)
        If placement.Placement = DispPlacement.Top Then PlugIn.Dock = DockStyle.Top
        PlugIn.Height = 320

        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        ' SortedDictionary yields slots by ascending number, so the keys are laid out in slot
        ' order.
        For Each slot In Display.ParamKeyBar
            Dim key = slot.Value
            Dim keyLabel As New Label With {.Width = 90, .Text = key.Text & " " & key.Value}
            AddHandler key.Changed, Sub() keyLabel.Text = key.Text & " " & key.Value
            ' Press raises Increment only while the key's Enabled is set.
            bar.Controls.AddRange({keyLabel, NewKey("-", Sub() key.Press(False)), NewKey("+", Sub() key.Press(True))})
        Next
        bar.Controls.Add(NewKey("Apply", Sub() PlugIn.Apply()))
        ' Setting CurrentLanguage raises LanguageChanged, which reaches the plug-in through the
        ' handler that Connect added.
        bar.Controls.Add(NewKey("de/en", Sub() LanguageStrings.CurrentLanguage = If(LanguageStrings.CurrentLanguage = "de", "en", "de")))
        bar.Controls.Add(NewKey("Hide/Show", Sub() PlugIn.Visible = Not PlugIn.Visible))
        Controls.AddRange({PlugIn, bar})
        ClientSize = New Drawing.Size(600, 400)
    End Sub

    Private Shared Function NewKey(ByVal text As String, ByVal press As Action) As Button
        Dim key As New Button With {.Text = text, .AutoSize = True}
        AddHandler key.Click, Sub() press()
        Return key
    End Function
End Class
