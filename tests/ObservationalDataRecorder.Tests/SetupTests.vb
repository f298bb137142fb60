''' <summary>Start, load media, name behaviours, colours, the model file, Validate.</summary>
Public Class SetupTests

    <Fact>
    Public Sub WindowOpensWithItsStepsAboutBoxLogoAndIcon()
        Using form As New ODRec()
            form.Show()
            ' Step order does not follow control numbering: Step 3 is GroupBox1, while Steps 1, 2
            ' and 4 sit in GroupBox2, GroupBox3 and GroupBox6.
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
        ' For 83.5 s media, the current-time label keeps milliseconds, so only its prefix is
        ' checked, while the Stop button shows whole seconds, 00:01:23. Before any key is named,
        ' only the first key's row is enabled.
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

    <Fact>
    Public Sub ANameOpensTheNextRowAndClearingItClearsEveryLaterRow()
        Using form As ODRec = Loaded(10)
            Assert.False(form.SaveModel.Enabled)
            ' Naming a key enables the next key's row and Save as model. Clearing a name resets
            ' the text and check state of every later row and disables those rows, down to F4,
            ' which was never named.
            form.TextBoxF1.Text = "Peck"
            Assert.True(form.TextBoxF2.Enabled AndAlso form.CheckBoxF2.Enabled AndAlso form.PanelF2.Enabled AndAlso form.SaveModel.Enabled)
            form.TextBoxF2.Text = "Walk" : form.CheckBoxF2.Checked = True
            form.TextBoxF3.Text = "Rest" : form.CheckBoxF3.Checked = True
            Assert.True(form.TextBoxF4.Enabled)

            form.TextBoxF1.Text = ""
            Assert.Equal("", form.TextBoxF2.Text & form.TextBoxF3.Text)
            Assert.False(form.CheckBoxF2.Checked OrElse form.CheckBoxF3.Checked)
            Assert.False(form.TextBoxF2.Enabled OrElse form.TextBoxF3.Enabled OrElse form.TextBoxF4.Enabled OrElse form.PanelF2.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ASwatchTakesTheColourChosenWithOkAndKeepsItsOwnOnCancel()
        Using form As ODRec = Loaded(10)
            form.ColorDialog1.Color = Color.Navy
            ' Answer sets the colour dialog's result: on Cancel the swatch keeps F1's default Red
            ' even though Navy is preset in the dialog.
            Answer("Cancel")
            Raise(form.PanelF1, "OnClick", EventArgs.Empty)
            Assert.Equal(Color.Red.ToArgb(), form.PanelF1.BackColor.ToArgb())
            Answer("OK")
            Raise(form.PanelF1, "OnClick", EventArgs.Empty)
            Assert.Equal(Color.Navy.ToArgb(), form.PanelF1.BackColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsModelWritesOneLineOfNameCheckStateAndColourForEachKey()
        Using form As ODRec = Loaded(10)
            form.TextBoxF1.Text = "Peck"
            form.TextBoxF2.Text = "Walk" : form.CheckBoxF2.Checked = True
            ' Nine keys of name, check state (0 or 1) and ARGB colour give 27 fields on one line.
            ' Unnamed keys are written too, with empty names and default swatches such as Lime for
            ' F3 and (128, 255, 128) for F9.
            Dim fields As String() = Saved(form.SaveModel, form.SaveFileDialog3, ".odr").Single().Split("|"c)
            Assert.Equal(27, fields.Length)
            Assert.Equal({"Peck", "0", CStr(Color.Red.ToArgb()), "Walk", "1", CStr(Color.Blue.ToArgb()), "", "0", CStr(Color.Lime.ToArgb())}, fields.Take(9))
            Assert.Equal(CStr(Color.FromArgb(128, 255, 128).ToArgb()), fields(26))
        End Using
    End Sub

    <Fact>
    Public Sub LoadModelReadsASavedModelBackIntoNamesPeriodBoxesAndSwatches()
        Dim model As String
        Using form As ODRec = Loaded(10)
            form.TextBoxF1.Text = "Peck"
            form.TextBoxF2.Text = "Walk" : form.CheckBoxF2.Checked = True
            form.PanelF2.BackColor = Color.Navy
            Saved(form.SaveModel, form.SaveFileDialog3, ".odr")
            ' The path is kept outside the first form so that a fresh instance can read the model
            ' back.
            model = form.SaveFileDialog3.FileName
        End Using
        Using form As ODRec = Loaded(10)
            form.OpenFileDialog2.FileName = model
            Answer("OK")
            ' Check state comes back from the 0/1 field, so only F2 is restored as checked.
            form.LoadModel.PerformClick()
            Assert.Equal({"Peck", "Walk", ""}, {form.TextBoxF1.Text, form.TextBoxF2.Text, form.TextBoxF3.Text})
            Assert.Equal({False, True, False}, {form.CheckBoxF1.Checked, form.CheckBoxF2.Checked, form.CheckBoxF3.Checked})
            Assert.Equal(Color.Navy.ToArgb(), form.PanelF2.BackColor.ToArgb())
            Assert.Equal(Color.FromArgb(128, 255, 128).ToArgb(), form.PanelF9.BackColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ValidateLocksTheNamesAndOpensPlayback()
        ' A trailing + on a name given to Validated marks a period behaviour, as the [Start] and
        ' [Stop] columns in the save tests show.
        Using form As ODRec = Validated(10, "Peck", "Walk+")
            ' Validation hides the logo and blocks reloading media or a model, so the key list
            ' stays fixed while events are logged.
            Assert.False(form.TextBoxF1.Enabled OrElse form.CheckBoxF2.Enabled OrElse form.ValidateBehavior.Enabled)
            Assert.True(form.cmd_play.Enabled AndAlso form.cmd_prev.Enabled AndAlso form.cmd_next.Enabled AndAlso form.MuteCB.Enabled)
            Assert.True(form.TimeMinus.Enabled AndAlso form.TimePlus.Enabled)
            Assert.Equal("1x", form.SpeedCB.Text)
            Assert.False(form.LogoBox.Visible)
            Assert.False(form.OpenVideo.Enabled OrElse form.LoadModel.Enabled OrElse form.SaveModel.Enabled)
        End Using
    End Sub

End Class
