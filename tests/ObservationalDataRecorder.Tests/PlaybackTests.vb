''' <summary>Playback, the time sequence and the time format boxes.</summary>
Public Class PlaybackTests

    <Fact>
    Public Sub PlayPausesSeeksStepsMutesAndTheTickFollowsThePosition()
        ' Loads a 100 s silent WAV with F1 named Peck and validated.
        Using form As ODRec = Validated(100, "Peck")
            Dim player As AxWMPLib.AxWindowsMediaPlayer = form.AxWindowsMediaPlayer1
            form.SpeedCB.SelectedItem = "2x"
            form.cmd_play.PerformClick()
            Assert.Equal("||", form.cmd_play.Text)
            Assert.Equal(2.0, player.settings.rate)
            ' At rate 2 the player's clock moves two media seconds per real second, so 0.2 s of
            ' media takes about 0.1 s; WaitFor fails after five seconds.
            WaitFor(Function() player.Ctlcontrols.currentPosition > 0.2)
            form.cmd_play.PerformClick()
            Assert.Equal(">", form.cmd_play.Text)
            ' Reading playState first reads the position, which would stop the clock only at the
            ' 100 s end, far off here.
            Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, player.playState)

            player.Ctlcontrols.currentPosition = 50
            form.cmd_next.PerformClick()
            Assert.Equal(60.0, player.Ctlcontrols.currentPosition, 6)
            form.cmd_prev.PerformClick()
            form.cmd_prev.PerformClick()
            ' Next and previous step by 10 s: 50 to 60, then 60 to 50 to 40.
            Assert.Equal(40.0, player.Ctlcontrols.currentPosition, 6)
            form.TimePlus.PerformClick()
            ' TimePlus adds 5 ms; the six-digit precision absorbs the floating-point error in 40 +
            ' 0.005.
            Assert.Equal(40.005, player.Ctlcontrols.currentPosition, 6)
            ' CurTime follows the form's tick rather than the seek, hence the wait; it shows
            ' hh:mm:ss.fff before the slash.
            WaitFor(Function() form.CurTime.Text.StartsWith("00:00:40.005 / "))
            ' The bar counts hundredths of a second: 40.005 s gives 4000.
            Assert.Equal(4000, form.TrackBarPlay.Value)
            Raise(form.TimeMinus, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Raise(form.TimeMinus, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            ' Each raised click takes 5 ms off: 40.005 - 2 x 0.005 = 39.995.
            Assert.Equal(39.995, player.Ctlcontrols.currentPosition, 6)

            form.TrackBarPlay.Value = 2500
            ' Setting Value alone raises no Scroll, which only a user's move of the bar fires;
            ' raising OnScroll makes the form seek, 2500 hundredths to 25 s.
            Raise(form.TrackBarPlay, "OnScroll", EventArgs.Empty)
            Assert.Equal(25.0, player.Ctlcontrols.currentPosition, 6)
            form.MuteCB.Checked = True
            Assert.True(player.settings.mute)
            form.MuteCB.Checked = False
            Assert.False(player.settings.mute)
        End Using
    End Sub

    <Fact>
    Public Sub TheSpeedListSetsTheRate()
        Using form As ODRec = Validated(100, "Peck")
            For Each speed As String In {"0.1x", "0.5x"}
                form.SpeedCB.SelectedItem = speed
                ' CDbl reads "0.1" and "0.5" under the invariant culture that Loaded set.
                Assert.Equal(CDbl(speed.TrimEnd("x"c)), form.AxWindowsMediaPlayer1.settings.rate)
            Next
            ' Play applies the chosen speed again, whatever the decimal separator.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
            form.cmd_play.PerformClick()
            Assert.Equal(0.5, form.AxWindowsMediaPlayer1.settings.rate)
        End Using
    End Sub

    <Fact>
    Public Sub StartAndStopTakeThePositionAndResetRestoresTheWholeMedia()
        ' The media is loaded but nothing is validated: Start and Stop work without it.
        Using form As ODRec = Loaded(83.5)
            form.TextBoxF1.Text = "Peck"
            form.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 12.5
            form.SetStart.PerformClick()
            ' 12.5 s shows in whole seconds, 00:00:12.
            Assert.Equal("Start: 00:00:12", form.SetStart.Text)
            ' Once Start is set, F1's name box and Period box are locked.
            Assert.False(form.TextBoxF1.Enabled OrElse form.CheckBoxF1.Enabled)
            form.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 40
            form.SetStop.PerformClick()
            Assert.Equal("Stop: 00:00:40", form.SetStop.Text)
            form.ResetButton.PerformClick()
            Assert.Equal("Start: 00:00:00", form.SetStart.Text)
            ' Reset puts Start back at 0 and Stop at the whole duration: 83.5 s shows as 00:01:23.
            Assert.Equal("Stop: 00:01:23", form.SetStop.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheTimeFormatBoxesActAsARadioPair()
        Using form As ODRec = Validated(10, "Peck")
            ' mm:ss is the format ticked at first.
            Assert.True(form.TimeFrmtmm.Checked)
            form.TimeFrmtHH.Checked = True
            Assert.False(form.TimeFrmtmm.Checked)
            ' Unticking one box ticks the other, so one of the pair is ticked at each step here.
            form.TimeFrmtHH.Checked = False
            Assert.True(form.TimeFrmtmm.Checked)
            form.TimeFrmtmm.Checked = False
            Assert.True(form.TimeFrmtHH.Checked)
        End Using
    End Sub

End Class
