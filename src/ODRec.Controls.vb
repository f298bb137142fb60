' Event handlers for the playback form. A media player control plays the file, and Timer1 polls it
' to refresh the time label and the seek bar. The user marks a start and a stop point of a
' sequence in the shared fields _SeqStartNb/_SeqStartTxt and _SeqStopNb/_SeqStopTxt, which hold
' seconds as Decimal and an hh:mm:ss string side by side. The tick fills them with the whole media
' while the stop value is zero, and Reset puts that range back. Nine label rows (text box, check
' box, colour panel) unlock one after another as each text is filled, and the rows can be saved to
' and loaded from a one-line pipe-separated model file.
Imports WMPLib
Imports System.IO

Partial Public Class ODRec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks the sequence start at the player's current position. All nine label text boxes and
    ''' check boxes are locked first, so the labels cannot change while a range is being marked.
    ''' ResetButton_Click does not unlock them.
    ''' </summary>
    Private Sub SetStart_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles SetStart.Click
        Dim TextBoxes() As TextBox = New TextBox() {TextBoxF1, TextBoxF2, TextBoxF3, TextBoxF4, TextBoxF5, TextBoxF6, TextBoxF7, TextBoxF8, TextBoxF9}
        Dim CheckBoxes() As CheckBox = New CheckBox() {CheckBoxF1, CheckBoxF2, CheckBoxF3, CheckBoxF4, CheckBoxF5, CheckBoxF6, CheckBoxF7, CheckBoxF8, CheckBoxF9}
        For idx As Integer = 0 To TextBoxes.Length - 1
            TextBoxes(idx).Enabled = False
            CheckBoxes(idx).Enabled = False
        Next
        ' The Decimal keeps the fractional seconds the player reports, while the string form has
        ' whole seconds only.
        _SeqStartNb = CType(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition, System.Decimal)
        _SeqStartTxt = AxWindowsMediaPlayer1.Ctlcontrols.currentPositionString
        ' A 5-character string such as "03:27" is widened to "00:03:27" so that it matches the
        ' hh:mm:ss form used for the other times.
        If Len(_SeqStartTxt) = 5 Then
            _SeqStartTxt = "00:" & _SeqStartTxt
        End If
        SetStart.Text = "Start: " & _SeqStartTxt
    End Sub

    ''' <summary>
    ''' Same steps as SetStart_Click, but for the end of the sequence.
    ''' </summary>
    Private Sub SetStop_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles SetStop.Click
        Dim TextBoxes() As TextBox = New TextBox() {TextBoxF1, TextBoxF2, TextBoxF3, TextBoxF4, TextBoxF5, TextBoxF6, TextBoxF7, TextBoxF8, TextBoxF9}
        Dim CheckBoxes() As CheckBox = New CheckBox() {CheckBoxF1, CheckBoxF2, CheckBoxF3, CheckBoxF4, CheckBoxF5, CheckBoxF6, CheckBoxF7, CheckBoxF8, CheckBoxF9}
        For idx As Integer = 0 To TextBoxes.Length - 1
            TextBoxes(idx).Enabled = False
            CheckBoxes(idx).Enabled = False
        Next
        _SeqStopNb = CType(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition, Decimal)
        _SeqStopTxt = AxWindowsMediaPlayer1.Ctlcontrols.currentPositionString
        If Len(_SeqStopTxt) = 5 Then
            _SeqStopTxt = "00:" & _SeqStopTxt
        End If
        SetStop.Text = "Stop: " & _SeqStopTxt
    End Sub

    ''' <summary>
    ''' Restores the range to the whole media, from zero to the full duration, and enables both
    ''' marking buttons again.
    ''' </summary>
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ResetButton.Click
        _SeqStartNb = 0
        _SeqStartTxt = "00:00:00"
        _SeqStopNb = CType(AxWindowsMediaPlayer1.currentMedia.duration, Decimal)
        _SeqStopTxt = AxWindowsMediaPlayer1.currentMedia.durationString
        SetStart.Enabled = True
        SetStop.Enabled = True
        SetStart.Text = "Start: " & _SeqStartTxt
        ' The label is built from the numeric duration through TimeFct with an "HH:mm:ss" pattern
        ' rather than from durationString.
        SetStop.Text = "Stop: " & TimeFct(_SeqStopNb, "HH:mm:ss")
    End Sub

    ''' <summary>
    ''' The track bar counts hundredths of a second (see Timer1_Tick), so a bar value of 12345 seeks
    ''' to 123.45 s.
    ''' </summary>
    Private Sub TrackBarPlay_Scroll(ByVal sender As System.Object, ByVal e As EventArgs) Handles TrackBarPlay.Scroll
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = TrackBarPlay.Value / 100
    End Sub

    ''' <summary>
    ''' Runs on every tick. It refreshes the time label and the seek bar, fills the sequence range
    ''' once a duration is known, and enables the controls that depend on the loaded media.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As EventArgs) Handles Timer1.Tick

        ' Temps jusqu'à -> secondes/xx
        Dim CurrentPo As Decimal = CType(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition, Decimal)
        Dim CurrentPoTxt As String = AxWindowsMediaPlayer1.Ctlcontrols.currentPositionString
        Dim CurDur As Decimal = CType(AxWindowsMediaPlayer1.currentMedia.duration, Decimal)
        Dim CurDurTxt As String = AxWindowsMediaPlayer1.currentMedia.durationString
        ' Calcul des Xx de secondes
        Dim TimeMsOfSec As String = CStr(Int((CurrentPo - Int(CurrentPo)) * 1000))
        Dim LengthMsOfSec As String = CStr(Int((CurDur - Int(CurDur)) * 1000))
        ' Ajout éventuel de 0 devant la valeur
        If Len(TimeMsOfSec) = 1 Then
            TimeMsOfSec = "00" & TimeMsOfSec
        End If
        If Len(TimeMsOfSec) = 2 Then
            TimeMsOfSec = "0" & TimeMsOfSec
        End If
        ' Temps actuel -> heures:minutes:secondes
        If Len(CurrentPoTxt) = 5 Then
            CurrentPoTxt = "00:" & CurrentPoTxt
        End If
        ' An empty position string is shown as 00:00:00.
        If Len(CurrentPoTxt) < 1 Then
            CurrentPoTxt = "00:00:00"
        End If
        ' Temps général -> heures:minutes:secondes
        If Len(LengthMsOfSec) = 1 Then
            LengthMsOfSec = "00" & LengthMsOfSec
        End If
        If Len(LengthMsOfSec) = 2 Then
            LengthMsOfSec = "0" & LengthMsOfSec
        End If
        If Len(CurDurTxt) = 5 Then
            CurDurTxt = "00:" & CurDurTxt
        End If
        ' Barre de lecture
        TrackBarPlay.Minimum = 0
        ' Bar units are hundredths of a second. A 200.5 s file gives Maximum 20050, and a position
        ' of 61.237 s gives Value 6124 after rounding. Maximum is set before Value so that Value
        ' is checked against the current media's length.
        TrackBarPlay.Maximum = CType((CurDur * 100), Integer)
        TrackBarPlay.Value = CType((CurrentPo * 100), Integer)

        ' Result looks like "00:01:01.237 / 00:03:20.500", the position and then the duration,
        ' each with milliseconds.
        CurTime.Text = CurrentPoTxt & "." & TimeMsOfSec & " / " & CurDurTxt & "." & LengthMsOfSec
        ' A zero stop value means no range is set yet, so the whole media becomes the range. While
        ' the media still reports a zero duration, this block runs again on each tick.
        If _SeqStopNb = 0 Then
            _SeqStartNb = 0
            _SeqStartTxt = "00:00:00"
            _SeqStopNb = CType(AxWindowsMediaPlayer1.currentMedia.duration, Decimal)
            _SeqStopTxt = AxWindowsMediaPlayer1.currentMedia.durationString
            If Len(_SeqStopTxt) = 5 Then
                _SeqStopTxt = "00:" & _SeqStopTxt
            End If
            SetStart.Text = "Start:" & _SeqStartTxt
            SetStop.Text = "Stop:" & _SeqStopTxt
        End If
        ' The marking and reset buttons stay disabled until a nonzero stop value exists.
        If _SeqStopNb <> 0 Then
            SetStart.Enabled = True
            SetStop.Enabled = True
            ResetButton.Enabled = True
        End If
        ' A speed can be chosen only once the player reports that rate changes are available for
        ' the current media.
        If AxWindowsMediaPlayer1.settings.isAvailable("Rate") Then
            SpeedCB.Enabled = True
        End If
        ' Whatever caused the pause, the play button shows > so that the next click resumes
        ' playback.
        If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPaused Then
            cmd_play.Text = ">"
        End If

    End Sub

    ''' <summary>
    ''' Copies the check box state to the player's mute setting.
    ''' </summary>
    Private Sub MuteCB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MuteCB.CheckedChanged
        If MuteCB.Checked = True Then
            AxWindowsMediaPlayer1.settings.mute = True
        Else
            AxWindowsMediaPlayer1.settings.mute = False
        End If
    End Sub

    Private Sub URLProject_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles URLProject.LinkClicked
        System.Diagnostics.Process.Start("http://odrec.sourceforge.net")
    End Sub

    ''' <summary>
    ''' Jumps back by a tenth of the media length. With a 300 s file, a position of 100 s becomes 70
    ''' s.
    ''' </summary>
    Private Sub cmd_prev_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmd_prev.Click
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition - (AxWindowsMediaPlayer1.currentMedia.duration * 0.1)
    End Sub

    ''' <summary>
    ''' Switches between pause and play according to the player's current state. The button text
    ''' always shows the action the next click will take.
    ''' </summary>
    Private Sub cmd_play_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmd_play.Click
        CurTime.Visible = True
        If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying Then
            ' pause if playing
            cmd_play.Text = ">"
            AxWindowsMediaPlayer1.Ctlcontrols.pause()
        ElseIf AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPaused Then
            ' play at requested speed if paused
            cmd_play.Text = "||"
            ' The rate is applied again on every play, so the speed chosen in SpeedCB holds after
            ' a pause or a stop. "1.5x" parses to 1.5 once the "x" is removed; Val reads the dot
            ' whatever the regional decimal separator is.
            AxWindowsMediaPlayer1.settings.rate = Val(Replace(SpeedCB.Text, "x", ""))
            AxWindowsMediaPlayer1.Ctlcontrols.play()
        Else
            ' play at requested speed if stopped
            cmd_play.Text = "||"
            AxWindowsMediaPlayer1.settings.rate = Val(Replace(SpeedCB.Text, "x", ""))
            AxWindowsMediaPlayer1.Ctlcontrols.play()
        End If
    End Sub

    ''' <summary>
    ''' Fast-forwards when the media is playing or paused. In any other state it resets the rate to
    ''' normal and starts playback. During fast-forward the player is neither playing nor paused, so
    ''' a click on cmd_play falls to its last branch and resumes at the speed chosen in SpeedCB.
    ''' </summary>
    Private Sub cmd_fast_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        If (AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying) Or (AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPaused) Then
            AxWindowsMediaPlayer1.Ctlcontrols.fastForward()
            cmd_play.Text = ">"
        Else
            ' reset speed if anything else
            AxWindowsMediaPlayer1.settings.rate = 1
            ' A rate of 1 removes any chosen speed before playback starts.
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            cmd_play.Text = "||"
        End If
    End Sub

    ''' <summary>
    ''' Jumps forward by a tenth of the media length, the opposite of cmd_prev_Click.
    ''' </summary>
    Private Sub cmd_next_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmd_next.Click
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition + (AxWindowsMediaPlayer1.currentMedia.duration * 0.1)
    End Sub

    ''' <summary>
    ''' Keeps the two time-format options mutually exclusive. Setting the other box raises its own
    ''' handler, which sets this box to the value it already has. No further event fires, so the
    ''' pair settles.
    ''' </summary>
    Private Sub TimeFrmtHH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeFrmtHH.CheckedChanged
        If TimeFrmtHH.Checked = True Then
            TimeFrmtmm.Checked = False
        Else
            TimeFrmtmm.Checked = True
        End If
    End Sub

    Private Sub TimeFrmtmm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeFrmtmm.CheckedChanged
        If TimeFrmtmm.Checked = True Then
            TimeFrmtHH.Checked = False
        Else
            TimeFrmtHH.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Each label row unlocks the next one only when its own text is non-empty. Clearing a row
    ''' clears the text and check of every later row. Each cleared text raises that row's own
    ''' handler in turn, which locks the row after it, so emptying F1 locks a filled chain all the
    ''' way to F9.
    ''' </summary>
    Private Sub TextBoxF1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxF1.TextChanged
        If TextBoxF1.Text <> "" Then
            TextBoxF2.Enabled = True
            CheckBoxF2.Enabled = True
            PanelF2.Enabled = True
            ' Saving a model becomes possible once the first label has text.
            SaveModel.Enabled = True
        Else
            TextBoxF2.Enabled = False
            CheckBoxF2.Enabled = False
            PanelF2.Enabled = False
            TextBoxF2.Text = ""
            TextBoxF3.Text = ""
            TextBoxF4.Text = ""
            TextBoxF5.Text = ""
            TextBoxF6.Text = ""
            TextBoxF7.Text = ""
            TextBoxF8.Text = ""
            TextBoxF9.Text = ""
            CheckBoxF2.Checked = False
            CheckBoxF3.Checked = False
            CheckBoxF4.Checked = False
            CheckBoxF5.Checked = False
            CheckBoxF6.Checked = False
            CheckBoxF7.Checked = False
            CheckBoxF8.Checked = False
            CheckBoxF9.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same cascade one step further along the chain, starting from row 2.
    ''' </summary>
    Private Sub TextBoxF2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxF2.TextChanged
        If TextBoxF2.Text <> "" Then
            TextBoxF3.Enabled = True
            CheckBoxF3.Enabled = True
            PanelF3.Enabled = True
        Else
            TextBoxF3.Enabled = False
            CheckBoxF3.Enabled = False
            PanelF3.Enabled = False
            TextBoxF3.Text = ""
            TextBoxF4.Text = ""
            TextBoxF5.Text = ""
            TextBoxF6.Text = ""
            TextBoxF7.Text = ""
            TextBoxF8.Text = ""
            TextBoxF9.Text = ""
            CheckBoxF3.Checked = False
            CheckBoxF4.Checked = False
            CheckBoxF5.Checked = False
            CheckBoxF6.Checked = False
            CheckBoxF7.Checked = False
            CheckBoxF8.Checked = False
            CheckBoxF9.Checked = False
        End If
    End Sub

    Private Sub TextBoxF3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxF3.TextChanged
        If TextBoxF3.Text <> "" Then
            TextBoxF4.Enabled = True
            CheckBoxF4.Enabled = True
            PanelF4.Enabled = True
        Else
            TextBoxF4.Enabled = False
            CheckBoxF4.Enabled = False
            PanelF4.Enabled = False
            TextBoxF4.Text = ""
            TextBoxF5.Text = ""
            TextBoxF6.Text = ""
            TextBoxF7.Text = ""
            TextBoxF8.Text = ""
            TextBoxF9.Text = ""
            CheckBoxF4.Checked = False
            CheckBoxF5.Checked = False
            CheckBoxF6.Checked = False
            CheckBoxF7.Checked = False
            CheckBoxF8.Checked = False
            CheckBoxF9.Checked = False
        End If
    End Sub

    Private Sub TextBoxF4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxF4.TextChanged
        If TextBoxF4.Text <> "" Then
            TextBoxF5.Enabled = True
            CheckBoxF5.Enabled = True
            PanelF5.Enabled = True
        Else
            TextBoxF5.Enabled = False
            CheckBoxF5.Enabled = False
            PanelF5.Enabled = False
            TextBoxF5.Text = ""
            TextBoxF6.Text = ""
            TextBoxF7.Text = ""
            TextBoxF8.Text = ""
            TextBoxF9.Text = ""
            CheckBoxF5.Checked = False
            CheckBoxF6.Checked = False
            CheckBoxF7.Checked = False
            CheckBoxF8.Checked = False
            CheckBoxF9.Checked = False
        End If
    End Sub

    Private Sub TextBoxF5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxF5.TextChanged
        If TextBoxF5.Text <> "" Then
            TextBoxF6.Enabled = True
            CheckBoxF6.Enabled = True
            PanelF6.Enabled = True
        Else
            TextBoxF6.Enabled = False
            CheckBoxF6.Enabled = False
            PanelF6.Enabled = False
            TextBoxF6.Text = ""
            TextBoxF7.Text = ""
            TextBoxF8.Text = ""
            TextBoxF9.Text = ""
            CheckBoxF6.Checked = False
            CheckBoxF7.Checked = False
            CheckBoxF8.Checked = False
            CheckBoxF9.Checked = False
        End If
    End Sub

    Private Sub TextBoxF6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxF6.TextChanged
        If TextBoxF6.Text <> "" Then
            TextBoxF7.Enabled = True
            CheckBoxF7.Enabled = True
            PanelF7.Enabled = True
        Else
            TextBoxF7.Enabled = False
            CheckBoxF7.Enabled = False
            PanelF7.Enabled = False
            TextBoxF7.Text = ""
            TextBoxF8.Text = ""
            TextBoxF9.Text = ""
            CheckBoxF7.Checked = False
            CheckBoxF8.Checked = False
            CheckBoxF9.Checked = False
        End If
    End Sub

    Private Sub TextBoxF7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxF7.TextChanged
        If TextBoxF7.Text <> "" Then
            TextBoxF8.Enabled = True
            CheckBoxF8.Enabled = True
            PanelF8.Enabled = True
        Else
            TextBoxF8.Enabled = False
            CheckBoxF8.Enabled = False
            PanelF8.Enabled = False
            TextBoxF8.Text = ""
            TextBoxF9.Text = ""
            CheckBoxF8.Checked = False
            CheckBoxF9.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Final link of the chain: it only toggles row 9.
    ''' </summary>
    Private Sub TextBoxF8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxF8.TextChanged
        If TextBoxF8.Text <> "" Then
            TextBoxF9.Enabled = True
            CheckBoxF9.Enabled = True
            PanelF9.Enabled = True
        Else
            TextBoxF9.Enabled = False
            CheckBoxF9.Enabled = False
            PanelF9.Enabled = False
            TextBoxF9.Text = ""
            CheckBoxF9.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Steps the position back 5 ms, which is half a unit on the track bar, so a start or stop
    ''' point can be placed finely.
    ''' </summary>
    Private Sub TimeMinus_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TimeMinus.MouseClick
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition - 0.005
    End Sub

    ''' <summary>
    ''' Steps the position forward 5 ms, the opposite of TimeMinus.
    ''' </summary>
    Private Sub TimePlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimePlus.Click
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition + 0.005
    End Sub

    Private Sub SaveModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveModel.Click
        ' Writes all nine rows as one line of 27 fields separated by |, three per row: the text,
        ' the check state as a number (0 unchecked, 1 checked, 2 indeterminate) and the panel
        ' colour as a signed ARGB integer. LoadModel_Click reads the fields back by the same
        ' positions, so the order here and there must match. The format relies on label text never
        ' containing |.
        Dim result As DialogResult = SaveFileDialog3.ShowDialog
        If (result = DialogResult.OK) Then

            ' False overwrites an existing file. Encoding.Default is also the encoding
            ' LoadModel_Click reads with, so label text comes back unchanged.
            Dim stmWriter As StreamWriter = New StreamWriter(SaveFileDialog3.FileName, False, System.Text.Encoding.Default)

            With stmWriter
                .WriteLine(TextBoxF1.Text _
                                    & "|" & CStr(CheckBoxF1.CheckState) _
                                    & "|" & CStr(PanelF1.BackColor.ToArgb()) _
                                    & "|" & TextBoxF2.Text _
                                    & "|" & CStr(CheckBoxF2.CheckState) _
                                    & "|" & CStr(PanelF2.BackColor.ToArgb()) _
                                    & "|" & TextBoxF3.Text _
                                    & "|" & CStr(CheckBoxF3.CheckState) _
                                    & "|" & CStr(PanelF3.BackColor.ToArgb()) _
                                    & "|" & TextBoxF4.Text _
                                    & "|" & CStr(CheckBoxF4.CheckState) _
                                    & "|" & CStr(PanelF4.BackColor.ToArgb()) _
                                    & "|" & TextBoxF5.Text _
                                    & "|" & CStr(CheckBoxF5.CheckState) _
                                    & "|" & CStr(PanelF5.BackColor.ToArgb()) _
                                    & "|" & TextBoxF6.Text _
                                    & "|" & CStr(CheckBoxF6.CheckState) _
                                    & "|" & CStr(PanelF6.BackColor.ToArgb()) _
                                    & "|" & TextBoxF7.Text _
                                    & "|" & CStr(CheckBoxF7.CheckState) _
                                    & "|" & CStr(PanelF7.BackColor.ToArgb()) _
                                    & "|" & TextBoxF8.Text _
                                    & "|" & CStr(CheckBoxF8.CheckState) _
                                    & "|" & CStr(PanelF8.BackColor.ToArgb()) _
                                    & "|" & TextBoxF9.Text _
                                    & "|" & CStr(CheckBoxF9.CheckState) _
                                    & "|" & CStr(PanelF9.BackColor.ToArgb()))
            End With
            ' Close flushes the buffered line and releases the file.
            stmWriter.Close()

        End If
    End Sub

    ''' <summary>
    ''' Splits the whole file on | and assigns the fields by fixed index. A file with fewer than 27
    ''' fields raises IndexOutOfRangeException partway, after the earlier rows have already been
    ''' changed.
    ''' </summary>
    Private Sub LoadModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadModel.Click
        Dim result As DialogResult = OpenFileDialog2.ShowDialog
        If (result = DialogResult.OK) Then
            Dim file As String = My.Computer.FileSystem.ReadAllText( _
                                OpenFileDialog2.FileName, System.Text.Encoding.Default)

            Dim TextArray As String() = Split(file, "|")
            ' Rows are filled in order. Each text assignment raises that row's TextChanged
            ' handler, which enables the next row before that row gets its own value.
            TextBoxF1.Text = TextArray(0)
            ' CBool turns the saved number into a Boolean: "1" (and "2") gives True, "0" gives
            ' False.
            CheckBoxF1.Checked = CBool(TextArray(1))
            ' Color.FromArgb rebuilds the exact colour, alpha included, from the saved integer.
            PanelF1.BackColor = Color.FromArgb(CInt(TextArray(2)))

            TextBoxF2.Text = TextArray(3)
            CheckBoxF2.Checked = CBool(TextArray(4))
            PanelF2.BackColor = Color.FromArgb(CInt(TextArray(5)))

            TextBoxF3.Text = TextArray(6)
            CheckBoxF3.Checked = CBool(TextArray(7))
            PanelF3.BackColor = Color.FromArgb(CInt(TextArray(8)))

            TextBoxF4.Text = TextArray(9)
            CheckBoxF4.Checked = CBool(TextArray(10))
            PanelF4.BackColor = Color.FromArgb(CInt(TextArray(11)))

            TextBoxF5.Text = TextArray(12)
            CheckBoxF5.Checked = CBool(TextArray(13))
            PanelF5.BackColor = Color.FromArgb(CInt(TextArray(14)))

            TextBoxF6.Text = TextArray(15)
            CheckBoxF6.Checked = CBool(TextArray(16))
            PanelF6.BackColor = Color.FromArgb(CInt(TextArray(17)))

            TextBoxF7.Text = TextArray(18)
            CheckBoxF7.Checked = CBool(TextArray(19))
            PanelF7.BackColor = Color.FromArgb(CInt(TextArray(20)))

            TextBoxF8.Text = TextArray(21)
            CheckBoxF8.Checked = CBool(TextArray(22))
            PanelF8.BackColor = Color.FromArgb(CInt(TextArray(23)))

            TextBoxF9.Text = TextArray(24)
            CheckBoxF9.Checked = CBool(TextArray(25))
            PanelF9.BackColor = Color.FromArgb(CInt(TextArray(26)))
        End If
    End Sub

    ''' <summary>
    ''' Applies the chosen speed at once. "0.1x" and "0.5x" are set as literal rates. Any other
    ''' entry, such as "2x", has the x removed and the rest converted, giving a rate of 2.
    ''' </summary>
    Private Sub SpeedCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedCB.SelectedIndexChanged
        If SpeedCB.Text = "0.1x" Then
            AxWindowsMediaPlayer1.settings.rate = 0.1
        ElseIf SpeedCB.Text = "0.5x" Then
            AxWindowsMediaPlayer1.settings.rate = 0.5
        Else
            AxWindowsMediaPlayer1.settings.rate = CType(Replace(SpeedCB.Text, "x", ""), Double)
        End If
    End Sub
End Class
