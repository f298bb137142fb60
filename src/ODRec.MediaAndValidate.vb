' Loads a chosen video into the media player and moves the form through two stages of enabled
' controls. Opening a file readies the player without playing and enables behavior entry, model
' loading, the position track bar, the timer and the validate button. Validating then locks the
' nine behavior fields and switches the form to playback controls.
Partial Public Class ODRec
    Inherits System.Windows.Forms.Form

    Private Sub OpenVideo_Click(sender As System.Object, e As System.EventArgs) Handles OpenVideo.Click
        Dim Results As System.Windows.Forms.DialogResult = OpenFileDialog1.ShowDialog

        If Results = Windows.Forms.DialogResult.OK Then
            ' Turning autoStart off before setting URL lets the file load without starting
            ' playback.
            AxWindowsMediaPlayer1.settings.autoStart = False
            AxWindowsMediaPlayer1.URL = OpenFileDialog1.FileName
            ' Only the first text box and check box pair is enabled here.
            TextBoxF1.Enabled = True
            CheckBoxF1.Enabled = True

            PanelF1.Enabled = True
            LoadModel.Enabled = True
            TrackBarPlay.Enabled = True
            Timer1.Enabled = True
            ValidateBehavior.Enabled = True


        End If
    End Sub

    Private Sub ValidateBehavior_Click(sender As System.Object, e As System.EventArgs) Handles ValidateBehavior.Click
        Dim i As Int16
        Dim TextBoxCollection() As TextBox = {TextBoxF1, TextBoxF2, TextBoxF3, TextBoxF4, TextBoxF5, TextBoxF6, TextBoxF7, TextBoxF8, TextBoxF9}
        Dim CheckBoxCollection() As CheckBox = {CheckBoxF1, CheckBoxF2, CheckBoxF3, CheckBoxF4, CheckBoxF5, CheckBoxF6, CheckBoxF7, CheckBoxF8, CheckBoxF9}
        ' Both arrays hold nine entries in matching order, so one index disables each text box
        ' with its paired check box.
        For i = 0 To TextBoxCollection.Length - 1
            TextBoxCollection(i).Enabled = False
            CheckBoxCollection(i).Enabled = False
        Next
        ValidateBehavior.Enabled = False
        cmd_prev.Enabled = True
        cmd_play.Enabled = True
        cmd_next.Enabled = True
        MuteCB.Enabled = True
        ' Disabling file opening and model loading keeps the current video and behavior set fixed
        ' after validation.
        OpenVideo.Enabled = False
        TimeMinus.Enabled = True
        TimePlus.Enabled = True
        LogoBox.Visible = False
        LoadModel.Enabled = False
        SaveModel.Enabled = False
        SpeedCB.Text = "1x"

    End Sub


End Class
