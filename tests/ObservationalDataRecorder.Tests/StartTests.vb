Public Class StartTests

    <Fact>
    Public Sub WindowOpensWithItsStepsAboutBoxLogoAndIcon()
        Using form As New ODRec()
            form.Show()
            Assert.Equal({"Step 1: Load your media file", "Step 2: Key attribution", "Step 3: Set your time sequence", "Step 4: Save your Job!"},
                         {form.GroupBox2.Text, form.GroupBox3.Text, form.GroupBox1.Text, form.GroupBox6.Text})
            Assert.Equal("About", form.GroupBox5.Text)
            Assert.True(form.LogoBox.Visible)
            Assert.NotNull(form.LogoBox.Image)
            Assert.NotNull(form.Icon)
        End Using
    End Sub

    <Fact>
    Public Sub SearchLoadsTheMediaPausedAndTheNextTickShowsItsDuration()
        Using form As ODRec = Loaded(83.5)
            Assert.True(form.TextBoxF1.Enabled AndAlso form.CheckBoxF1.Enabled AndAlso form.PanelF1.Enabled)
            Assert.True(form.LoadModel.Enabled AndAlso form.TrackBarPlay.Enabled AndAlso form.Timer1.Enabled AndAlso form.ValidateBehavior.Enabled)
            Assert.False(form.TextBoxF2.Enabled)
            Assert.StartsWith("00:00:00.000 / 00:01:23.", form.CurTime.Text)
            Assert.Equal("Start:00:00:00", form.SetStart.Text)
            Assert.Equal("Stop:00:01:23", form.SetStop.Text)
            Assert.True(form.SetStart.Enabled AndAlso form.ResetButton.Enabled)
            Assert.NotEqual(WMPLib.WMPPlayState.wmppsPlaying, form.AxWindowsMediaPlayer1.playState)
        End Using
    End Sub

End Class
