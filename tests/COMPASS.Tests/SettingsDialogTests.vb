Public Class SettingsDialogTests
    <Fact>
    Public Sub MaximaClampedAndMainGraphLabelsFollow()
        Dim ports As Integer
        ' Opening the communication page fills the COM list; its count is kept and checked after
        ' the dialog closes.
        WithMain(Sub(main)
                     InSettings(main, Sub(s)
                                          s.btnComm.PerformClick()
                                          ports = s.cmbCOM.Items.Count
                                          Assert.True(s.rbNetwork.Checked)
                                          ' Index 2 puts RMS on the upper graph, as the title
                                          ' check after closing shows.
                                          s.cmbUpYGraph.SelectedIndex = 2
                                          ' TypeInto raises OnLeave, where each value is brought
                                          ' into range: RMS 50 is raised to 100, amplitude 6000
                                          ' cut to 5000 and counts 70000 to 65535, seen in
                                          ' MAXVALUE 2, 0 and 3.
                                          TypeInto(s.txtMaxRMS, "50")
                                          TypeInto(s.txtMaxAmp, "6000")
                                          TypeInto(s.txtMaxCounts, "70000")
                                          Assert.Equal("100", s.txtMaxRMS.Text)
                                      End Sub)
                     Assert.Equal({5000.0, 100.0, 65535.0}, {mApp.pSys.MAXVALUE(0), mApp.pSys.MAXVALUE(2), mApp.pSys.MAXVALUE(3)})
                     Assert.StartsWith(mApp.GetCulcString("RMS (mV)", "main_grp_rms"), main.lblUpTitle.Text)
                     ' The upper graph's top label follows the new RMS maximum of 100.
                     Assert.Equal("100", main.lblUpYMax.Text)
                 End Sub)
        Assert.True(ports > 0)
    End Sub

    <Fact>
    Public Sub DeviceClockWrittenAndConfirmed()
        WithMain(Sub(main) InSettings(main, Sub(s)
                                                s.btnPcTime.PerformClick()
                                                Assert.True(WaitFor(Function() s.txtRxLog.Text.Contains(Now.ToString("yyyy/MM/dd"))))
                                                Assert.StartsWith(mApp.GetCulcString("Time response", "rcv_time"), s.txtRxLog.Text)
                                                s.txtYear.Text = "2031"
                                                s.txtMonth.Text = "2"
                                                s.txtDay.Text = "3"
                                                s.btnTimeTx.PerformClick()
                                                Assert.True(WaitFor(Function() s.txtRxLog.Text.Contains("2031/02/03")))
                                                s.txtRxLog.Clear()
                                                ' Clearing first means the date found comes from the
                                                ' read, not from the write's reply.
                                                s.btnTimeRx.PerformClick()
                                                Assert.True(WaitFor(Function() s.txtRxLog.Text.Contains("2031/02/03")))
                                                ' The unit is set back to the PC's clock.
                                                s.btnPcTime.PerformClick()
                                                Assert.True(WaitFor(Function() s.txtRxLog.Text.Contains(Now.ToString("yyyy/MM/dd"))))
                                            End Sub))
    End Sub

    <Fact>
    Public Sub CommunicationSettingsWrittenWithConfirmationAndReadBack()
        ' The confirmation offers Cancel, and Cancel sends nothing.
        Dim cancelShown As Boolean
        ' A WhenOpen timer rather than MessageAnswers, so the confirmation can be answered with
        ' Cancel when it offers one.
        WithMain(Sub(main) InSettings(main, Sub(s)
                                                WhenOpen(Of fMessage)(Sub(m)
                                                                          cancelShown = m.Button2.Visible
                                                                          CType(If(cancelShown, m.Button2, m.Button1), Button).PerformClick()
                                                                      End Sub)
                                                Using log As New ConsoleLog()
                                                    s.btnComm1Tx.PerformClick()
                                                    Assert.DoesNotContain("送信(23) 50", log.ToString())
                                                End Using
                                            End Sub))
        Assert.True(cancelShown)
        Using answers As New MessageAnswers()
            WithMain(Sub(main) InSettings(main, Sub(s)
                                                    s.txtnIp4.Text = "77"
                                                    s.btnComm1Tx.PerformClick()
                                                    Assert.True(WaitFor(Function() s.txtRxLog.Text.Contains("192.168.0.77")))
                                                    Assert.Contains("192.168.0.77", answers.Texts.Last())
                                                    s.txtpIp4.Text = "88"
                                                    s.btnComm2Tx.PerformClick()
                                                    Assert.True(WaitFor(Function() s.txtRxLog.Text.Contains("192.168.000.088")))
                                                    s.txtRxLog.Clear()
                                                    s.btnComm2Rx.PerformClick()
                                                    Assert.True(WaitFor(Function() s.txtRxLog.Text.Contains("192.168.000.088")))
                                                    ' Reading the PC address back logs text that starts
                                                    ' with the rcv_com1 string and still holds the unit
                                                    ' address written above.
                                                    Assert.StartsWith(mApp.GetCulcString("", "rcv_com1"), s.txtRxLog.Text)
                                                    Assert.Contains("192.168.0.77", s.txtRxLog.Text)
                                                End Sub))
            ' Four boxes in all across both writes, each answered OK; the first two belong to the
            ' unit-address write.
            Assert.Equal(4, answers.Texts.Count)
            Assert.StartsWith(mApp.GetCulcString("", "send_com1_mes1"), answers.Texts(0))
            Assert.StartsWith(mApp.GetCulcString("", "rcv_com1_mes1"), answers.Texts(1))
        End Using
    End Sub

    <Fact>
    Public Sub SensorSignalCheckInLog()
        WithMain(Sub(main) InSettings(main, Sub(s)
                                                s.cmbAxis.SelectedIndex = 2
                                                s.btnSensorTx.PerformClick()
                                                Assert.True(WaitFor(Function() s.txtRxLog.Text <> ""))
                                                s.txtRxLog.Clear()
                                                s.btnSensorRx.PerformClick()
                                                Assert.True(WaitFor(Function() s.txtRxLog.Text <> ""))
                                                Dim log As String = s.txtRxLog.Text
                                                Assert.StartsWith(mApp.GetCulcString("", "rcv_sens"), log)
                                                Assert.Contains(mApp.GetCulcString("", "rcv_sens_axis") & "3", log)
                                                Assert.Matches(mApp.GetCulcString("", "rcv_sens_ref") & " *\d+", log)
                                                Assert.Contains(mApp.GetCulcString("", "rcv_sens_history") & "10:", log)
                                            End Sub), quattro:=True)
    End Sub

    <Fact>
    Public Sub LogCopiedToClipboardUnlessEmpty()
        Using answers As New MessageAnswers()
            WithMain(Sub(main) InSettings(main, Sub(s)
                                                    ' With an empty log the copy shows no message; the
                                                    ' copy after a read shows exactly one.
                                                    s.btnClip.PerformClick()
                                                    Assert.Empty(answers.Texts)
                                                    s.btnTimeRx.PerformClick()
                                                    Assert.True(WaitFor(Function() s.txtRxLog.Text <> ""))
                                                    s.btnClip.PerformClick()
                                                    Assert.Equal(s.txtRxLog.Text, Clipboard.GetText())
                                                End Sub))
            Assert.Equal({mApp.GetCulcString("", "clip_copy")}, answers.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub CloseReadsDeviceClockAndReloadsPanel()
        Dim closed As fSetting = Nothing
        WithMain(Sub(main)
                     Using log As New ConsoleLog()
                         InSettings(main, Sub(s)
                                              closed = s
                                              ' Zeroing the version and setting interval 5 inside
                                              ' the dialog shows what closing restores: a fresh
                                              ' probe gives a version again, and the reloaded
                                              ' panel selects interval 5.
                                              mApp.melVer = 0
                                              mApp.pSys.TxInterval = 5
                                          End Sub)
                         Assert.Contains("送信(23) E0", log.ToString())
                     End Using
                     Assert.NotEqual(0, mApp.melVer)
                     Assert.Empty(Application.OpenForms.OfType(Of fSetting)())
                     Assert.Equal(5, main.cmbMainInterval.SelectedIndex)
                     ' An activation that reaches the closed dialog late, as under Mono, does not
                     ' let it take the replies meant for the next one.
                     Raise(closed, "OnActivated", EventArgs.Empty)
                     closed.txtRxLog.Clear()
                     ' After the late activation, the reply to TxAELEN must not reach the closed
                     ' dialog's log within one second.
                     mFpga.SendCommand(mApp.TxAELEN)
                     Assert.False(WaitFor(Function() closed.txtRxLog.Text <> "", 1))
                 End Sub)
    End Sub
End Class
