Public Class MainWindowTests
    <Fact>
    Public Sub TypeChoiceOpensMainWindow_ExitClosesIt()
        WithMain(Sub(main)
                     Assert.True(main.Visible)
                     Assert.Equal(mApp.TypeQUATTRO, mApp.TypeMelE)
                     Assert.Equal(mApp.sTitleName, main.Text)
                     Assert.True(main.cmbMainAxis.Visible)
                     Assert.False(main.nudMainApportion.Visible)
                 End Sub, quattro:=True)

        ' WithMain disposed the window, so this access creates a new default instance; the timer
        ' is armed before Show so it can press Exit in the selection dialog that showing brings
        ' up, after which the type is -1.
        WhenOpen(Of fSelect)(Sub(f) f.btnExit.PerformClick())
        Dim closed As FMain = Global.COMPASS.My.MyProject.Forms.FMain
        closed.Show()
        Assert.True(WaitFor(Function() closed.IsDisposed OrElse Not closed.Visible))
        Assert.Equal(-1, mApp.TypeMelE)
    End Sub

    <Fact>
    Public Sub ProbeReplyShapesUnoPanel()
        WithMain(Sub(main)
                     Assert.NotEqual(0, mApp.melVer)
                     Assert.True(main.nudMainApportion.Visible)
                     Assert.False(main.cmbMainAxis.Visible)
                     Assert.Equal(6, main.cmbMainInterval.Items.Count)
                 End Sub)
        ' Nothing answers on this port: after its 2 s wait the panel has no apportion and 4 intervals.
        WithMain(Sub(main)
                     Assert.Equal(0, mApp.melVer)
                     Assert.False(main.nudMainApportion.Visible)
                     Assert.Equal(4, main.cmbMainInterval.Items.Count)
                 End Sub, port:=UNIT_PORT + 1)
    End Sub

    <Fact>
    Public Sub MeasureDrawsFramesCountsTimeAndStopSendsStop()
        WithMain(Sub(main)
                     Using answers As New MessageAnswers(), log As New ConsoleLog()
                         Measure(main, Function() main.lblElapsedTime.Text <> "0 00:00:00")
                         Assert.Contains(mApp.INF_001, answers.Texts)
                         Assert.Contains("送信(23) 72", log.ToString())
                     End Using
                     Assert.NotEqual("0 00:00:00", main.lblElapsedTime.Text)
                     Assert.True(mFpga.rAmp > 0 AndAlso mFpga.rAmp <= 5000)
                     Dim bmp As Bitmap = CType(main.picUpper.Image, Bitmap)
                     Dim black As Integer = 0
                     ' Every other column is scanned in full, counting black pixels.
                     For x = 0 To bmp.Width - 1 Step 2
                         For y = 0 To bmp.Height - 1
                             If bmp.GetPixel(x, y).ToArgb() = Color.Black.ToArgb() Then black += 1
                         Next
                     Next
                     Assert.True(black > 0, "nothing drawn on the upper graph")
                     Assert.Equal(main.sAcquireButton, main.btnStart.Text)
                     Assert.True(main.FileToolStripMenuItem.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesCsvUnderIpDateAxis()
        Dim dir As String = WithMain(Sub(main)
                                         main.chkDataSave.Checked = True
                                         ' Stops only once fFileDate has left its LANSTARTTIME
                                         ' value and at least three lines are built.
                                         Measure(main, Function() mFpga.fFileDate <> mApp.LANSTARTTIME AndAlso mApp.fLineCt >= 3)
                                     End Sub)
        Dim csv As String = Assert.Single(Directory.GetFiles(Path.Combine(dir, "SaveData"), "*.csv", SearchOption.AllDirectories))
        Assert.Matches("SaveData/003/\d{8}/1/1-\d{8}-\d{6}-\d{3}_00001\.csv$", csv)
        Dim lines As String() = File.ReadAllLines(csv)
        Assert.StartsWith("Time(h:mm:ss.000),Amplitude(mV),Energy", lines(0))
        Assert.True(lines.Length >= 4)
        ' Every line built up to the stop reaches the file.
        Assert.Equal(mApp.fLineCt, lines.Length - 1)
        Assert.Matches("^\d\d:\d\d:\d\d\.\d{3},\d+,\d+,\d+,\d+,\d+,10,OK,OK,", lines(1))
    End Sub

    <Fact>
    Public Sub PanelSettingsGoIntoStartCommand()
        Dim dir As String = WithMain(Sub(main)
                                         main.cmbMainGain.SelectedIndex = 3
                                         main.cmbMainHpf.SelectedIndex = 2
                                         main.cmbMainCounts.SelectedIndex = 1
                                         main.nudMainThreshold.Value = 50
                                         main.cmbMainInterval.SelectedIndex = 3
                                         main.nudMainApportion.Value = 5
                                         main.chkDataSave.Checked = True
                                         Using log As New ConsoleLog()
                                             Measure(main, Function() mApp.fLineCt >= 2)
                                             ' Interval 3, apportion 5, HPF 2 / gain 3, threshold 50 -> 64 Or &H80, axis 0 threshold mode.
                                             Assert.Contains("送信(13) 70 00 00 00 00 03 05 00 23 C0 03 00", log.ToString())
                                         End Using
                                     End Sub)
        ' The unit echoes the start command in every frame; the CSV shows what was sent.
        Dim csv As String = Directory.GetFiles(Path.Combine(dir, "SaveData"), "*.csv", SearchOption.AllDirectories).Single()
        Dim cols As String() = File.ReadAllLines(csv)(1).Split(","c)
        Assert.Equal({"100", "30", "50", "50", "5"}, {cols(6), cols(9), cols(10), cols(11), cols(12)})
    End Sub

    <Fact>
    Public Sub ManualBesideExecutableOrE101()
        ' CodeBase is a URI, so it is turned into a local path before the folder beside the
        ' executable is taken; the file must begin with the PDF signature.
        Dim manual As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(FMain).Assembly.CodeBase).LocalPath), "COMPASS_UserManual.pdf")
        Assert.StartsWith("%PDF", File.ReadAllText(manual))
        WithMain(Sub(main)
                     Using answers As New MessageAnswers()
                         main.ManualToolStripMenuItem.PerformClick()
                         ' Under Mono no viewer takes the document, so the program reports E101.
                         Assert.True(WaitFor(Function() answers.Texts.Count > 0))
                         Assert.StartsWith(mApp.ERR_101, Assert.Single(answers.Texts))
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub VersionDialogShowsVersionAndClosesOnClick()
        Dim shown As String = Nothing
        WithMain(Sub(main)
                     ' The timer acts while the dialog is up: it reads the label, then a left
                     ' mouse-down on the label must close the dialog, as the empty list after the
                     ' click checks.
                     WhenOpen(Of fVersion)(Sub(v)
                                               shown = v.lblVer.Text
                                               Raise(v.lblVer, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 3, 3, 0))
                                           End Sub)
                     main.VersionToolStripMenuItem.PerformClick()
                     Assert.Empty(Application.OpenForms.OfType(Of fVersion)())
                 End Sub)
        Dim version = GetType(FMain).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyInformationalVersionAttribute), False)
        Assert.Equal("Ver." & CType(version.Single(), Reflection.AssemblyInformationalVersionAttribute).InformationalVersion, shown)
    End Sub

    <Fact>
    Public Sub ExitRefusedWhileMeasuring()
        ' Not WithMain: the window must be closed in the middle of a measurement, and is closed
        ' here by the Exit item once stopped.
        PrepareSettings()
        Dim main As FMain = StartMain()
        Dim stillOpen As Boolean
        Using New MessageAnswers()
            ' Runs only while measuring, since Measure checks fMeasFlag first; Close must leave
            ' the window visible, and returning True then stops the measurement.
            Measure(main, Function()
                              main.Close()
                              stillOpen = main.Visible
                              Return True
                          End Function)
        End Using
        Assert.True(stillOpen)
        ' Once stopped, the Exit menu item is not refused and the window is hidden within the
        ' wait.
        main.ExitToolStripMenuItem.PerformClick()
        Assert.True(WaitFor(Function() Not main.Visible))
        main.Dispose()
    End Sub
End Class
