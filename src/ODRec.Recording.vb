Imports AxWMPLib
Imports WMPLib

Partial Public Class ODRec
    Inherits System.Windows.Forms.Form

    Private Sub ODRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys are ignored while OpenFileDialog1 holds no file name.
        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        End If


        ' The text position is only used for on-screen display. The Decimal below is what goes
        ' into the arrays and _BDD.
        Dim CurrentPosTimeCostruc As String = AxWindowsMediaPlayer1.Ctlcontrols.currentPositionString
        ' The player reports the position in seconds, and it is read into a Decimal here. For
        ' example, 45.5 means 45.5 s into the video.
        Dim CurrentPosDeci As Decimal = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition

        ' Delete only gets a message once some key has been logged. Before that it falls to the
        ' final Else and is ignored.
        If e.KeyCode = Keys.Delete And _LastActionKey <> "" Then
            MsgBox("Work-in-progress: Suppr key to delete last event, try in nest version !", vbInformation)
            Exit Sub


            '*******
            'Case F1
            '*******

        ElseIf e.KeyCode = Keys.F1 Then

            ' While ValidateBehavior is still enabled, the key names are not confirmed. The press
            ' is dropped before any counter moves.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            ' Test for overlap with previous one
            For CounterF1Overlap = 1 To _counterF1Action
                ' Strict inequalities, so a press exactly on an existing start or stop is not an
                ' overlap. An open entry has -1 as its stop, and a single event has 1, so for
                ' those entries only a press between the start and that stop value can match here.
                If CurrentPosDeci > _F1_Array(CounterF1Overlap, 1) And CurrentPosDeci < _F1_Array(CounterF1Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F1PreviousStartString As String = TimeFct(_F1_Array(CounterF1Overlap, 1), "HH:mm:ss.hhh")
                    Dim F1CurrentStartString As String = TimeFct(_F1_Array(_counterF1Action, 1), "HH:mm:ss.hhh")
                    Dim F1PreviousStopString As String = TimeFct(_F1_Array(CounterF1Overlap, 2), "HH:mm:ss.hhh")
                    Dim F1CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")
                    ' _counterF1 has not been incremented yet, so an even count means no interval
                    ' is open and this press would be a start; an odd count means an interval is
                    ' open and this press would be its stop. The test is made before CheckBoxF1 is
                    ' read, so it also applies while single events are being logged.
                    If (_counterF1) Mod 2 = 0 Then

                        ' Example for this branch: with k at 10–20 s and no interval open, a press
                        ' at 15 s asks the question. Yes moves k's start to 15 s, giving 15–20 s.
                        ' Either way nothing new is logged and no counter moves.
                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F1PreviousStartString & " to " & F1PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F1CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F1_Array(CounterF1Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        ' Only the first overlapping entry found is handled; the loop stops here
                        ' and this press is not logged.
                        Exit Sub

                    ElseIf (_counterF1) Mod 2 = 1 Then

                        ' Example for this branch: with k at 10–20 s and a start open at 5 s, a
                        ' stop at 15 s asks the question. Yes rewrites k as 5–15 s and withdraws
                        ' the open entry.
                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F1PreviousStartString & " to " & F1PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F1CurrentStartString & " as new start and " & F1CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F1_Array(CounterF1Overlap, 1) = _F1_Array(_counterF1Action, 1)
                            _F1_Array(CounterF1Overlap, 2) = CurrentPosDeci
                            ' The withdrawn slot's start and stop go back to the element type's
                            ' default, and its start line (kept in column 3) is cleared from _BDD.
                            ' _counterLine steps back only when that line is the last one, so a
                            ' line another key logged since is kept. Stepping _counterF1Action back
                            ' makes the next start reuse this slot.
                            _F1_Array(_counterF1Action, 1) = Nothing
                            _F1_Array(_counterF1Action, 2) = Nothing
                            _BDD(_F1_Array(_counterF1Action, 3)) = Nothing
                            If _F1_Array(_counterF1Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            _counterF1Action = _counterF1Action - 1
                            ' Stepping _counterF1 back returns the count to even, so the next F1
                            ' press is read as a start.
                            _counterF1 = _counterF1 - 1
                            ' White means no interval is open for this key. PanelF1's colour means
                            ' one is open.
                            Me.TextBoxF1.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub


                    End If

                ' A stop that wraps an earlier entry. Only the latest entry's -1 shows that an
                ' interval is open, so a closed entry or a single event never asks this.
                ElseIf _F1_Array(_counterF1Action, 1) < _F1_Array(CounterF1Overlap, 1) And CurrentPosDeci > _F1_Array(CounterF1Overlap, 2) And _F1_Array(_counterF1Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F1PreviousStartString As String = TimeFct(_F1_Array(CounterF1Overlap, 1), "HH:mm:ss.hhh")
                    Dim F1CurrentStartString As String = TimeFct(_F1_Array(_counterF1Action, 1), "HH:mm:ss.hhh")
                    Dim F1PreviousStopString As String = TimeFct(_F1_Array(CounterF1Overlap, 2), "HH:mm:ss.hhh")
                    Dim F1CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F1PreviousStartString & " to " & F1PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F1CurrentStartString & " as new start and " & F1CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F1_Array(CounterF1Overlap, 1) = _F1_Array(_counterF1Action, 1)
                        _F1_Array(CounterF1Overlap, 2) = CurrentPosDeci
                        _F1_Array(_counterF1Action, 1) = Nothing
                        _F1_Array(_counterF1Action, 2) = Nothing
                        _BDD(_F1_Array(_counterF1Action, 3)) = Nothing
                        If _F1_Array(_counterF1Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF1Action = _counterF1Action - 1
                        _counterF1 = _counterF1 - 1
                        Me.TextBoxF1.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub

                End If
            Next


            ' These counters only advance once no overlap dialog has fired. The wrong-way branch
            ' below undoes _counterLine and _counterF1 again.
            _counterLine = _counterLine + 1
            ' _counterF1 counts the F1 presses that were kept. In continuous mode an odd count is
            ' a start and an even count is a stop.
            _counterF1 = _counterF1 + 1
            _LastActionKey = "F1"

            ' Numero is the per-key press count, so the third kept F1 press is written as 3. In
            ' continuous mode that press is the start of the second interval.
            Dim Numero As Integer = _counterF1
            Dim Behavior As String = TextBoxF1.Text

            ' Si la case 'Continous' est cochée ... 
            If Me.CheckBoxF1.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If _counterF1 Mod 2 = 1 Then signifie si _counterF1/2 = 0, alors il en reste 1, ainsi donc impaire
                If _counterF1 Mod 2 = 1 Then
                    ' A slot in _F1_Array is taken only on a start. The matching stop fills column
                    ' 2 of the same slot.
                    _counterF1Action = _counterF1Action + 1
                    ' Only a five-character value such as 03:07 is widened, to 00:03:07. Any other
                    ' length is shown as the player gave it.
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    _F1_Array(_counterF1Action, 1) = CurrentPosDeci
                    ' -1 marks the interval as still open. No position is below -1, so the first
                    ' overlap test never matches this entry until its stop is written.
                    _F1_Array(_counterF1Action, 2) = -1
                    _F1_Array(_counterF1Action, 3) = _counterLine

                    Behavior = Behavior + " [Start]"
                    Me.TextBoxF1.BackColor = Me.PanelF1.BackColor
                    ' Each _BDD line is "line;count;seconds;label", for example 12;3;45.5;Grooming
                    ' [Start]. The seconds come from a Decimal joined as text, so the decimal
                    ' separator follows the current culture and may be a comma.
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    ' Shown as, for example, "00:03:07: Grooming [Start] / Key: F1".
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F1_Array(_counterF1Action, 1) Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        Dim StartTime As String = TimeFct(_F1_Array(_counterF1Action, 1), "HH:mm:ss.hhh")
                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' The press is rolled back and nothing is stored. The interval stays open
                        ' and the box keeps its colour, so the next F1 press is again taken as its
                        ' stop.
                        _counterLine = _counterLine - 1
                        _counterF1 = _counterF1 - 1
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    Behavior = Behavior + " [Stop]"
                    Me.TextBoxF1.BackColor = System.Drawing.Color.White
                    _F1_Array(_counterF1Action, 2) = CurrentPosDeci
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                ' A single event takes its own slot, with column 2 set to 1 rather than -1.
                ' _counterF1 still advances, so its parity keeps counting these presses too.
                _counterF1Action = _counterF1Action + 1


                _F1_Array(_counterF1Action, 1) = CurrentPosDeci
                _F1_Array(_counterF1Action, 2) = 1

                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                ' Unlike the start and stop paths, this path does not widen the time, so it may be
                ' shown as mm:ss.
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If


            '*******
            'Case F2
            '*******

        ElseIf e.KeyCode = Keys.F2 Then

            ' F2 follows the same steps as F1, using _F2_Array, _counterF2, _counterF2Action,
            ' TextBoxF2, CheckBoxF2 and PanelF2.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            For CounterF2Overlap = 1 To _counterF2Action
                If CurrentPosDeci > _F2_Array(CounterF2Overlap, 1) And CurrentPosDeci < _F2_Array(CounterF2Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F2PreviousStartString As String = TimeFct(_F2_Array(CounterF2Overlap, 1), "HH:mm:ss.hhh")
                    Dim F2CurrentStartString As String = TimeFct(_F2_Array(_counterF2Action, 1), "HH:mm:ss.hhh")
                    Dim F2PreviousStopString As String = TimeFct(_F2_Array(CounterF2Overlap, 2), "HH:mm:ss.hhh")
                    Dim F2CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")
                    ' The count has not yet been incremented. Even means this press would start an
                    ' interval inside entry k; odd means it would stop the open one.
                    If (_counterF2) Mod 2 = 0 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F2PreviousStartString & " to " & F2PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F2CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F2_Array(CounterF2Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    ElseIf (_counterF2) Mod 2 = 1 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F2PreviousStartString & " to " & F2PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F2CurrentStartString & " as new start and " & F2CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F2_Array(CounterF2Overlap, 1) = _F2_Array(_counterF2Action, 1)
                            _F2_Array(CounterF2Overlap, 2) = CurrentPosDeci
                            _F2_Array(_counterF2Action, 1) = Nothing
                            _F2_Array(_counterF2Action, 2) = Nothing
                            _BDD(_F2_Array(_counterF2Action, 3)) = Nothing
                            If _F2_Array(_counterF2Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            ' Withdrawing the open F2 entry clears its start line and steps back its
                            ' counters, so the next F2 press is a start.
                            _counterF2Action = _counterF2Action - 1
                            _counterF2 = _counterF2 - 1
                            Me.TextBoxF2.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    End If

                ElseIf _F2_Array(_counterF2Action, 1) < _F2_Array(CounterF2Overlap, 1) And CurrentPosDeci > _F2_Array(CounterF2Overlap, 2) And _F2_Array(_counterF2Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F2PreviousStartString As String = TimeFct(_F2_Array(CounterF2Overlap, 1), "HH:mm:ss.hhh")
                    Dim F2CurrentStartString As String = TimeFct(_F2_Array(_counterF2Action, 1), "HH:mm:ss.hhh")
                    Dim F2PreviousStopString As String = TimeFct(_F2_Array(CounterF2Overlap, 2), "HH:mm:ss.hhh")
                    Dim F2CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F2PreviousStartString & " to " & F2PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F2CurrentStartString & " as new start and " & F2CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F2_Array(CounterF2Overlap, 1) = _F2_Array(_counterF2Action, 1)
                        _F2_Array(CounterF2Overlap, 2) = CurrentPosDeci
                        _F2_Array(_counterF2Action, 1) = Nothing
                        _F2_Array(_counterF2Action, 2) = Nothing
                        _BDD(_F2_Array(_counterF2Action, 3)) = Nothing
                        If _F2_Array(_counterF2Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF2Action = _counterF2Action - 1
                        _counterF2 = _counterF2 - 1
                        Me.TextBoxF2.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub

                End If
            Next


            _counterLine = _counterLine + 1
            _counterF2 = _counterF2 + 1
            _LastActionKey = "F2"

            Dim Numero As Integer = _counterF2
            Dim Behavior As String = TextBoxF2.Text

            ' Si la case 'Continous' est cochée ... 
            If Me.CheckBoxF2.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If _counterF1 Mod 2 = 1 Then signifie si _counterF1/2 = 0, alors il en reste 1, ainsi donc impaire
                If _counterF2 Mod 2 = 1 Then
                    _counterF2Action = _counterF2Action + 1
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    _F2_Array(_counterF2Action, 1) = CurrentPosDeci
                    _F2_Array(_counterF2Action, 2) = -1
                    _F2_Array(_counterF2Action, 3) = _counterLine

                    Behavior = Behavior + " [Start]"
                    Me.TextBoxF2.BackColor = Me.PanelF2.BackColor
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F2_Array(_counterF2Action, 1) Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        Dim StartTime As String = TimeFct(_F2_Array(_counterF2Action, 1), "HH:mm:ss.hhh")
                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' This rollback keeps the F2 interval open, so the next F2 press is again
                        ' its stop.
                        _counterLine = _counterLine - 1
                        _counterF2 = _counterF2 - 1
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    Behavior = Behavior + " [Stop]"
                    Me.TextBoxF2.BackColor = System.Drawing.Color.White
                    _F2_Array(_counterF2Action, 2) = CurrentPosDeci
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                _counterF2Action = _counterF2Action + 1


                _F2_Array(_counterF2Action, 1) = CurrentPosDeci
                ' A single F2 event is stored with 1 in column 2, not the -1 open marker.
                _F2_Array(_counterF2Action, 2) = 1

                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If

            '*******
            'Case F3
            '*******

        ElseIf e.KeyCode = Keys.F3 Then

            ' F3 follows the same steps as F1, using _F3_Array, _counterF3, _counterF3Action,
            ' TextBoxF3, CheckBoxF3 and PanelF3.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            For CounterF3Overlap = 1 To _counterF3Action
                If CurrentPosDeci > _F3_Array(CounterF3Overlap, 1) And CurrentPosDeci < _F3_Array(CounterF3Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F3PreviousStartString As String = TimeFct(_F3_Array(CounterF3Overlap, 1), "HH:mm:ss.hhh")
                    Dim F3CurrentStartString As String = TimeFct(_F3_Array(_counterF3Action, 1), "HH:mm:ss.hhh")
                    Dim F3PreviousStopString As String = TimeFct(_F3_Array(CounterF3Overlap, 2), "HH:mm:ss.hhh")
                    Dim F3CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")
                    If (_counterF3) Mod 2 = 0 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F3PreviousStartString & " to " & F3PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F3CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F3_Array(CounterF3Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    ElseIf (_counterF3) Mod 2 = 1 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F3PreviousStartString & " to " & F3PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F3CurrentStartString & " as new start and " & F3CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F3_Array(CounterF3Overlap, 1) = _F3_Array(_counterF3Action, 1)
                            _F3_Array(CounterF3Overlap, 2) = CurrentPosDeci
                            _F3_Array(_counterF3Action, 1) = Nothing
                            _F3_Array(_counterF3Action, 2) = Nothing
                            _BDD(_F3_Array(_counterF3Action, 3)) = Nothing
                            If _F3_Array(_counterF3Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            ' Withdrawing the open F3 entry clears its start line and steps back its
                            ' counters, so the next F3 press is a start.
                            _counterF3Action = _counterF3Action - 1
                            _counterF3 = _counterF3 - 1
                            Me.TextBoxF3.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    End If

                ElseIf _F3_Array(_counterF3Action, 1) < _F3_Array(CounterF3Overlap, 1) And CurrentPosDeci > _F3_Array(CounterF3Overlap, 2) And _F3_Array(_counterF3Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F3PreviousStartString As String = TimeFct(_F3_Array(CounterF3Overlap, 1), "HH:mm:ss.hhh")
                    Dim F3CurrentStartString As String = TimeFct(_F3_Array(_counterF3Action, 1), "HH:mm:ss.hhh")
                    Dim F3PreviousStopString As String = TimeFct(_F3_Array(CounterF3Overlap, 2), "HH:mm:ss.hhh")
                    Dim F3CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F3PreviousStartString & " to " & F3PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F3CurrentStartString & " as new start and " & F3CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F3_Array(CounterF3Overlap, 1) = _F3_Array(_counterF3Action, 1)
                        _F3_Array(CounterF3Overlap, 2) = CurrentPosDeci
                        _F3_Array(_counterF3Action, 1) = Nothing
                        _F3_Array(_counterF3Action, 2) = Nothing
                        _BDD(_F3_Array(_counterF3Action, 3)) = Nothing
                        If _F3_Array(_counterF3Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF3Action = _counterF3Action - 1
                        _counterF3 = _counterF3 - 1
                        Me.TextBoxF3.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub

                End If
            Next


            _counterLine = _counterLine + 1
            _counterF3 = _counterF3 + 1
            _LastActionKey = "F3"

            Dim Numero As Integer = _counterF3
            Dim Behavior As String = TextBoxF3.Text

            ' Si la case 'Continous' est cochée ... 
            If Me.CheckBoxF3.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If _counterF1 Mod 2 = 1 Then signifie si _counterF1/2 = 0, alors il en reste 1, ainsi donc impaire
                If _counterF3 Mod 2 = 1 Then
                    _counterF3Action = _counterF3Action + 1
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    _F3_Array(_counterF3Action, 1) = CurrentPosDeci
                    _F3_Array(_counterF3Action, 2) = -1
                    _F3_Array(_counterF3Action, 3) = _counterLine

                    Behavior = Behavior + " [Start]"
                    Me.TextBoxF3.BackColor = Me.PanelF3.BackColor
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F3_Array(_counterF3Action, 1) Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        Dim StartTime As String = TimeFct(_F3_Array(_counterF3Action, 1), "HH:mm:ss.hhh")
                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' This rollback keeps the F3 interval open, so the next F3 press is again
                        ' its stop.
                        _counterLine = _counterLine - 1
                        _counterF3 = _counterF3 - 1
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    Behavior = Behavior + " [Stop]"
                    Me.TextBoxF3.BackColor = System.Drawing.Color.White
                    _F3_Array(_counterF3Action, 2) = CurrentPosDeci
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                _counterF3Action = _counterF3Action + 1


                _F3_Array(_counterF3Action, 1) = CurrentPosDeci
                _F3_Array(_counterF3Action, 2) = 1

                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If

            '*******
            'Case F4
            '*******


        ElseIf e.KeyCode = Keys.F4 Then

            ' F4 follows the same steps as F1, using _F4_Array, _counterF4, _counterF4Action,
            ' TextBoxF4, CheckBoxF4 and PanelF4.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            For CounterF4Overlap = 1 To _counterF4Action
                If CurrentPosDeci > _F4_Array(CounterF4Overlap, 1) And CurrentPosDeci < _F4_Array(CounterF4Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F4PreviousStartString As String = TimeFct(_F4_Array(CounterF4Overlap, 1), "HH:mm:ss.hhh")
                    Dim F4CurrentStartString As String = TimeFct(_F4_Array(_counterF4Action, 1), "HH:mm:ss.hhh")
                    Dim F4PreviousStopString As String = TimeFct(_F4_Array(CounterF4Overlap, 2), "HH:mm:ss.hhh")
                    Dim F4CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")
                    If (_counterF4) Mod 2 = 0 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F4PreviousStartString & " to " & F4PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F4CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F4_Array(CounterF4Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    ElseIf (_counterF4) Mod 2 = 1 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F4PreviousStartString & " to " & F4PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F4CurrentStartString & " as new start and " & F4CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F4_Array(CounterF4Overlap, 1) = _F4_Array(_counterF4Action, 1)
                            _F4_Array(CounterF4Overlap, 2) = CurrentPosDeci
                            _F4_Array(_counterF4Action, 1) = Nothing
                            _F4_Array(_counterF4Action, 2) = Nothing
                            _BDD(_F4_Array(_counterF4Action, 3)) = Nothing
                            If _F4_Array(_counterF4Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            ' Withdrawing the open F4 entry clears its start line and steps back its
                            ' counters, so the next F4 press is a start.
                            _counterF4Action = _counterF4Action - 1
                            _counterF4 = _counterF4 - 1
                            Me.TextBoxF4.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    End If

                ElseIf _F4_Array(_counterF4Action, 1) < _F4_Array(CounterF4Overlap, 1) And CurrentPosDeci > _F4_Array(CounterF4Overlap, 2) And _F4_Array(_counterF4Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F4PreviousStartString As String = TimeFct(_F4_Array(CounterF4Overlap, 1), "HH:mm:ss.hhh")
                    Dim F4CurrentStartString As String = TimeFct(_F4_Array(_counterF4Action, 1), "HH:mm:ss.hhh")
                    Dim F4PreviousStopString As String = TimeFct(_F4_Array(CounterF4Overlap, 2), "HH:mm:ss.hhh")
                    Dim F4CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F4PreviousStartString & " to " & F4PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F4CurrentStartString & " as new start and " & F4CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F4_Array(CounterF4Overlap, 1) = _F4_Array(_counterF4Action, 1)
                        _F4_Array(CounterF4Overlap, 2) = CurrentPosDeci
                        _F4_Array(_counterF4Action, 1) = Nothing
                        _F4_Array(_counterF4Action, 2) = Nothing
                        _BDD(_F4_Array(_counterF4Action, 3)) = Nothing
                        If _F4_Array(_counterF4Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF4Action = _counterF4Action - 1
                        _counterF4 = _counterF4 - 1
                        Me.TextBoxF4.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub

                End If
            Next


            _counterLine = _counterLine + 1
            _counterF4 = _counterF4 + 1
            _LastActionKey = "F4"

            Dim Numero As Integer = _counterF4
            Dim Behavior As String = TextBoxF4.Text

            ' Si la case 'Continous' est cochée ... 
            If Me.CheckBoxF4.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If _counterF1 Mod 2 = 1 Then signifie si _counterF1/2 = 0, alors il en reste 1, ainsi donc impaire
                If _counterF4 Mod 2 = 1 Then
                    _counterF4Action = _counterF4Action + 1
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    _F4_Array(_counterF4Action, 1) = CurrentPosDeci
                    _F4_Array(_counterF4Action, 2) = -1
                    _F4_Array(_counterF4Action, 3) = _counterLine

                    Behavior = Behavior + " [Start]"
                    Me.TextBoxF4.BackColor = Me.PanelF4.BackColor
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F4_Array(_counterF4Action, 1) Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        Dim StartTime As String = TimeFct(_F4_Array(_counterF4Action, 1), "HH:mm:ss.hhh")
                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' This rollback keeps the F4 interval open, so the next F4 press is again
                        ' its stop.
                        _counterLine = _counterLine - 1
                        _counterF4 = _counterF4 - 1
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    Behavior = Behavior + " [Stop]"
                    Me.TextBoxF4.BackColor = System.Drawing.Color.White
                    _F4_Array(_counterF4Action, 2) = CurrentPosDeci
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                _counterF4Action = _counterF4Action + 1


                _F4_Array(_counterF4Action, 1) = CurrentPosDeci
                _F4_Array(_counterF4Action, 2) = 1

                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If

            '*******
            'Case F5
            '*******


        ElseIf e.KeyCode = Keys.F5 Then

            ' F5 follows the same steps as F1, using _F5_Array, _counterF5, _counterF5Action,
            ' TextBoxF5, CheckBoxF5 and PanelF5.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            For CounterF5Overlap = 1 To _counterF5Action
                If CurrentPosDeci > _F5_Array(CounterF5Overlap, 1) And CurrentPosDeci < _F5_Array(CounterF5Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F5PreviousStartString As String = TimeFct(_F5_Array(CounterF5Overlap, 1), "HH:mm:ss.hhh")
                    Dim F5CurrentStartString As String = TimeFct(_F5_Array(_counterF5Action, 1), "HH:mm:ss.hhh")
                    Dim F5PreviousStopString As String = TimeFct(_F5_Array(CounterF5Overlap, 2), "HH:mm:ss.hhh")
                    Dim F5CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")
                    If (_counterF5) Mod 2 = 0 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F5PreviousStartString & " to " & F5PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F5CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F5_Array(CounterF5Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    ElseIf (_counterF5) Mod 2 = 1 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F5PreviousStartString & " to " & F5PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F5CurrentStartString & " as new start and " & F5CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F5_Array(CounterF5Overlap, 1) = _F5_Array(_counterF5Action, 1)
                            _F5_Array(CounterF5Overlap, 2) = CurrentPosDeci
                            _F5_Array(_counterF5Action, 1) = Nothing
                            _F5_Array(_counterF5Action, 2) = Nothing
                            _BDD(_F5_Array(_counterF5Action, 3)) = Nothing
                            If _F5_Array(_counterF5Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            ' Withdrawing the open F5 entry clears its start line and steps back its
                            ' counters, so the next F5 press is a start.
                            _counterF5Action = _counterF5Action - 1
                            _counterF5 = _counterF5 - 1
                            Me.TextBoxF5.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If

                ElseIf _F5_Array(_counterF5Action, 1) < _F5_Array(CounterF5Overlap, 1) And CurrentPosDeci > _F5_Array(CounterF5Overlap, 2) And _F5_Array(_counterF5Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F5PreviousStartString As String = TimeFct(_F5_Array(CounterF5Overlap, 1), "HH:mm:ss.hhh")
                    Dim F5CurrentStartString As String = TimeFct(_F5_Array(_counterF5Action, 1), "HH:mm:ss.hhh")
                    Dim F5PreviousStopString As String = TimeFct(_F5_Array(CounterF5Overlap, 2), "HH:mm:ss.hhh")
                    Dim F5CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F5PreviousStartString & " to " & F5PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F5CurrentStartString & " as new start and " & F5CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F5_Array(CounterF5Overlap, 1) = _F5_Array(_counterF5Action, 1)
                        _F5_Array(CounterF5Overlap, 2) = CurrentPosDeci
                        _F5_Array(_counterF5Action, 1) = Nothing
                        _F5_Array(_counterF5Action, 2) = Nothing
                        _BDD(_F5_Array(_counterF5Action, 3)) = Nothing
                        If _F5_Array(_counterF5Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF5Action = _counterF5Action - 1
                        _counterF5 = _counterF5 - 1
                        Me.TextBoxF5.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub

                End If
            Next


            _counterLine = _counterLine + 1
            _counterF5 = _counterF5 + 1
            _LastActionKey = "F5"

            Dim Numero As Integer = _counterF5
            Dim Behavior As String = TextBoxF5.Text

            ' Si la case 'Continous' est cochée ... 
            If Me.CheckBoxF5.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If _counterF1 Mod 2 = 1 Then signifie si _counterF1/2 = 0, alors il en reste 1, ainsi donc impaire
                If _counterF5 Mod 2 = 1 Then
                    _counterF5Action = _counterF5Action + 1
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    _F5_Array(_counterF5Action, 1) = CurrentPosDeci
                    _F5_Array(_counterF5Action, 2) = -1
                    _F5_Array(_counterF5Action, 3) = _counterLine

                    Behavior = Behavior + " [Start]"
                    Me.TextBoxF5.BackColor = Me.PanelF5.BackColor
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F5_Array(_counterF5Action, 1) Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        Dim StartTime As String = TimeFct(_F5_Array(_counterF5Action, 1), "HH:mm:ss.hhh")
                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' This rollback keeps the F5 interval open, so the next F5 press is again
                        ' its stop.
                        _counterLine = _counterLine - 1
                        _counterF5 = _counterF5 - 1
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    Behavior = Behavior + " [Stop]"
                    Me.TextBoxF5.BackColor = System.Drawing.Color.White
                    _F5_Array(_counterF5Action, 2) = CurrentPosDeci
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                _counterF5Action = _counterF5Action + 1


                _F5_Array(_counterF5Action, 1) = CurrentPosDeci
                _F5_Array(_counterF5Action, 2) = 1

                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If

            '*******
            'Case F6
            '*******


        ElseIf e.KeyCode = Keys.F6 Then

            ' F6 follows the same steps as F1, using _F6_Array, _counterF6, _counterF6Action,
            ' TextBoxF6, CheckBoxF6 and PanelF6.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            For CounterF6Overlap = 1 To _counterF6Action
                If CurrentPosDeci > _F6_Array(CounterF6Overlap, 1) And CurrentPosDeci < _F6_Array(CounterF6Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F6PreviousStartString As String = TimeFct(_F6_Array(CounterF6Overlap, 1), "HH:mm:ss.hhh")
                    Dim F6CurrentStartString As String = TimeFct(_F6_Array(_counterF6Action, 1), "HH:mm:ss.hhh")
                    Dim F6PreviousStopString As String = TimeFct(_F6_Array(CounterF6Overlap, 2), "HH:mm:ss.hhh")
                    Dim F6CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")
                    If (_counterF6) Mod 2 = 0 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F6PreviousStartString & " to " & F6PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F6CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F6_Array(CounterF6Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    ElseIf (_counterF6) Mod 2 = 1 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F6PreviousStartString & " to " & F6PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F6CurrentStartString & " as new start and " & F6CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F6_Array(CounterF6Overlap, 1) = _F6_Array(_counterF6Action, 1)
                            _F6_Array(CounterF6Overlap, 2) = CurrentPosDeci
                            _F6_Array(_counterF6Action, 1) = Nothing
                            _F6_Array(_counterF6Action, 2) = Nothing
                            _BDD(_F6_Array(_counterF6Action, 3)) = Nothing
                            If _F6_Array(_counterF6Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            ' Withdrawing the open F6 entry clears its start line and steps back its
                            ' counters, so the next F6 press is a start.
                            _counterF6Action = _counterF6Action - 1
                            _counterF6 = _counterF6 - 1
                            Me.TextBoxF6.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If

                ElseIf _F6_Array(_counterF6Action, 1) < _F6_Array(CounterF6Overlap, 1) And CurrentPosDeci > _F6_Array(CounterF6Overlap, 2) And _F6_Array(_counterF6Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F6PreviousStartString As String = TimeFct(_F6_Array(CounterF6Overlap, 1), "HH:mm:ss.hhh")
                    Dim F6CurrentStartString As String = TimeFct(_F6_Array(_counterF6Action, 1), "HH:mm:ss.hhh")
                    Dim F6PreviousStopString As String = TimeFct(_F6_Array(CounterF6Overlap, 2), "HH:mm:ss.hhh")
                    Dim F6CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F6PreviousStartString & " to " & F6PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F6CurrentStartString & " as new start and " & F6CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F6_Array(CounterF6Overlap, 1) = _F6_Array(_counterF6Action, 1)
                        _F6_Array(CounterF6Overlap, 2) = CurrentPosDeci
                        _F6_Array(_counterF6Action, 1) = Nothing
                        _F6_Array(_counterF6Action, 2) = Nothing
                        _BDD(_F6_Array(_counterF6Action, 3)) = Nothing
                        If _F6_Array(_counterF6Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF6Action = _counterF6Action - 1
                        _counterF6 = _counterF6 - 1
                        Me.TextBoxF6.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub

                End If
            Next


            _counterLine = _counterLine + 1
            _counterF6 = _counterF6 + 1
            _LastActionKey = "F6"

            Dim Numero As Integer = _counterF6
            Dim Behavior As String = TextBoxF6.Text

            ' Si la case 'Continous' est cochée ... 
            If Me.CheckBoxF6.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If _counterF1 Mod 2 = 1 Then signifie si _counterF1/2 = 0, alors il en reste 1, ainsi donc impaire
                If _counterF6 Mod 2 = 1 Then
                    _counterF6Action = _counterF6Action + 1
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    _F6_Array(_counterF6Action, 1) = CurrentPosDeci
                    _F6_Array(_counterF6Action, 2) = -1
                    _F6_Array(_counterF6Action, 3) = _counterLine

                    Behavior = Behavior + " [Start]"
                    Me.TextBoxF6.BackColor = Me.PanelF6.BackColor
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F6_Array(_counterF6Action, 1) Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        Dim StartTime As String = TimeFct(_F6_Array(_counterF6Action, 1), "HH:mm:ss.hhh")
                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' This rollback keeps the F6 interval open, so the next F6 press is again
                        ' its stop.
                        _counterLine = _counterLine - 1
                        _counterF6 = _counterF6 - 1
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    Behavior = Behavior + " [Stop]"
                    Me.TextBoxF6.BackColor = System.Drawing.Color.White
                    _F6_Array(_counterF6Action, 2) = CurrentPosDeci
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                _counterF6Action = _counterF6Action + 1


                _F6_Array(_counterF6Action, 1) = CurrentPosDeci
                _F6_Array(_counterF6Action, 2) = 1

                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If

            '*******
            'Case F7
            '*******


        ElseIf e.KeyCode = Keys.F7 Then

            ' F7 follows the same steps as F1, using _F7_Array, _counterF7, _counterF7Action,
            ' TextBoxF7, CheckBoxF7 and PanelF7.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            For CounterF7Overlap = 1 To _counterF7Action
                If CurrentPosDeci > _F7_Array(CounterF7Overlap, 1) And CurrentPosDeci < _F7_Array(CounterF7Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F7PreviousStartString As String = TimeFct(_F7_Array(CounterF7Overlap, 1), "HH:mm:ss.hhh")
                    Dim F7CurrentStartString As String = TimeFct(_F7_Array(_counterF7Action, 1), "HH:mm:ss.hhh")
                    Dim F7PreviousStopString As String = TimeFct(_F7_Array(CounterF7Overlap, 2), "HH:mm:ss.hhh")
                    Dim F7CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")
                    If (_counterF7) Mod 2 = 0 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F7PreviousStartString & " to " & F7PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F7CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F7_Array(CounterF7Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    ElseIf (_counterF7) Mod 2 = 1 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F7PreviousStartString & " to " & F7PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F7CurrentStartString & " as new start and " & F7CurrentStopString & " as new stop?", vbQuestion + vbYesNo)

                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F7_Array(CounterF7Overlap, 1) = _F7_Array(_counterF7Action, 1)
                            _F7_Array(CounterF7Overlap, 2) = CurrentPosDeci
                            _F7_Array(_counterF7Action, 1) = Nothing
                            _F7_Array(_counterF7Action, 2) = Nothing
                            _BDD(_F7_Array(_counterF7Action, 3)) = Nothing
                            If _F7_Array(_counterF7Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            ' Withdrawing the open F7 entry clears its start line and steps back its
                            ' counters, so the next F7 press is a start.
                            _counterF7Action = _counterF7Action - 1
                            _counterF7 = _counterF7 - 1
                            Me.TextBoxF7.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If

                ElseIf _F7_Array(_counterF7Action, 1) < _F7_Array(CounterF7Overlap, 1) And CurrentPosDeci > _F7_Array(CounterF7Overlap, 2) And _F7_Array(_counterF7Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F7PreviousStartString As String = TimeFct(_F7_Array(CounterF7Overlap, 1), "HH:mm:ss.hhh")
                    Dim F7CurrentStartString As String = TimeFct(_F7_Array(_counterF7Action, 1), "HH:mm:ss.hhh")
                    Dim F7PreviousStopString As String = TimeFct(_F7_Array(CounterF7Overlap, 2), "HH:mm:ss.hhh")
                    Dim F7CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F7PreviousStartString & " to " & F7PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F7CurrentStartString & " as new start and " & F7CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F7_Array(CounterF7Overlap, 1) = _F7_Array(_counterF7Action, 1)
                        _F7_Array(CounterF7Overlap, 2) = CurrentPosDeci
                        _F7_Array(_counterF7Action, 1) = Nothing
                        _F7_Array(_counterF7Action, 2) = Nothing
                        _BDD(_F7_Array(_counterF7Action, 3)) = Nothing
                        If _F7_Array(_counterF7Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF7Action = _counterF7Action - 1
                        _counterF7 = _counterF7 - 1
                        Me.TextBoxF7.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub
                End If
            Next


            _counterLine = _counterLine + 1
            _counterF7 = _counterF7 + 1
            _LastActionKey = "F7"

            Dim Numero As Integer = _counterF7
            Dim Behavior As String = TextBoxF7.Text

            ' Si la case 'Continous' est cochée ... 
            If Me.CheckBoxF7.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If (_counterF7) Mod 2 = 1 Then signifie si _counterF7/2 = 0, alors il en reste 1, ainsi donc impaire
                If (_counterF7) Mod 2 = 1 Then
                    _counterF7Action = _counterF7Action + 1
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If


                    _F7_Array(_counterF7Action, 1) = CurrentPosDeci
                    _F7_Array(_counterF7Action, 2) = -1
                    _F7_Array(_counterF7Action, 3) = _counterLine

                    Behavior = Behavior + " [Start]"
                    Me.TextBoxF7.BackColor = Me.PanelF7.BackColor
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior

                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F7_Array(_counterF7Action, 1) Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        Dim StartTime As String = TimeFct(_F7_Array(_counterF7Action, 1), "HH:mm:ss.hhh")
                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' This rollback keeps the F7 interval open, so the next F7 press is again
                        ' its stop.
                        _counterLine = _counterLine - 1
                        _counterF7 = _counterF7 - 1
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    Behavior = Behavior + " [Stop]"
                    Me.TextBoxF7.BackColor = System.Drawing.Color.White
                    _F7_Array(_counterF7Action, 2) = CurrentPosDeci
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                _counterF7Action = _counterF7Action + 1


                _F7_Array(_counterF7Action, 1) = CurrentPosDeci
                _F7_Array(_counterF7Action, 2) = 1


                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If

            '*******
            'Case F8
            '*******

        ElseIf e.KeyCode = Keys.F8 Then

            ' F8 follows the same steps as F1, using _F8_Array, _counterF8, _counterF8Action,
            ' TextBoxF8, CheckBoxF8 and PanelF8.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            For CounterF8Overlap = 1 To _counterF8Action
                ' Test for overlap with previous one
                If CurrentPosDeci > _F8_Array(CounterF8Overlap, 1) And CurrentPosDeci < _F8_Array(CounterF8Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F8PreviousStartString As String = TimeFct(_F8_Array(CounterF8Overlap, 1), "HH:mm:ss.hhh")
                    Dim F8CurrentStartString As String = TimeFct(_F8_Array(_counterF8Action, 1), "HH:mm:ss.hhh")
                    Dim F8PreviousStopString As String = TimeFct(_F8_Array(CounterF8Overlap, 2), "HH:mm:ss.hhh")
                    Dim F8CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    If _counterF8 Mod 2 = 0 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F8PreviousStartString & " to " & F8PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F8CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F8_Array(CounterF8Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                        ' To permit a merge of two separated captures by an Overlap problem
                    ElseIf _counterF8 Mod 2 = 1 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F8PreviousStartString & " to " & F8PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F8CurrentStartString & " as new start and " & F8CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F8_Array(CounterF8Overlap, 1) = _F8_Array(_counterF8Action, 1)
                            _F8_Array(CounterF8Overlap, 2) = CurrentPosDeci
                            _F8_Array(_counterF8Action, 1) = Nothing
                            _F8_Array(_counterF8Action, 2) = Nothing
                            _BDD(_F8_Array(_counterF8Action, 3)) = Nothing
                            If _F8_Array(_counterF8Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            ' Withdrawing the open F8 entry clears its start line and steps back its
                            ' counters, so the next F8 press is a start.
                            _counterF8Action = _counterF8Action - 1
                            _counterF8 = _counterF8 - 1
                            Me.TextBoxF8.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    End If

                ElseIf _F8_Array(_counterF8Action, 1) < _F8_Array(CounterF8Overlap, 1) And CurrentPosDeci > _F8_Array(CounterF8Overlap, 2) And _F8_Array(_counterF8Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F8PreviousStartString As String = TimeFct(_F8_Array(CounterF8Overlap, 1), "HH:mm:ss.hhh")
                    Dim F8CurrentStartString As String = TimeFct(_F8_Array(_counterF8Action, 1), "HH:mm:ss.hhh")
                    Dim F8PreviousStopString As String = TimeFct(_F8_Array(CounterF8Overlap, 2), "HH:mm:ss.hhh")
                    Dim F8CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    ' Overlap Previous capture if durring the new one
                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F8PreviousStartString & " to " & F8PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F8CurrentStartString & " as new start and " & F8CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F8_Array(CounterF8Overlap, 1) = _F8_Array(_counterF8Action, 1)
                        _F8_Array(CounterF8Overlap, 2) = CurrentPosDeci
                        _F8_Array(_counterF8Action, 1) = Nothing
                        _F8_Array(_counterF8Action, 2) = Nothing
                        _BDD(_F8_Array(_counterF8Action, 3)) = Nothing
                        If _F8_Array(_counterF8Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF8Action = _counterF8Action - 1
                        _counterF8 = _counterF8 - 1
                        Me.TextBoxF8.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub

                End If
            Next

            _counterLine = _counterLine + 1
            _counterF8 = _counterF8 + 1
            _LastActionKey = "F8"
            Dim Numero As Integer = _counterF8
            Dim Behavior As String = TextBoxF8.Text

            ' If Box checked, test if the action is to start
            If Me.CheckBoxF8.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If _counterF1 Mod 2 = 1 Then signifie si _counterF1/2 = 0, alors il en reste 1, ainsi donc impaire
                If _counterF8 Mod 2 = 1 Then
                    _counterF8Action = _counterF8Action + 1
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    _F8_Array(_counterF8Action, 1) = CurrentPosDeci
                    ' 2nd time is -1 to confirme it is not yet completed (-1 doesn't exist)
                    _F8_Array(_counterF8Action, 2) = -1
                    _F8_Array(_counterF8Action, 3) = _counterLine
                    ' At the end of the array writing :
                    Behavior = Behavior + " [Start]"
                    ' Display in colored box the status
                    Me.TextBoxF8.BackColor = Me.PanelF8.BackColor
                    ' Inscrire le comportement dans BDD
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    ' Display on interface
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior

                    ' Else Test if the point is the end of the action
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F8_Array(_counterF8Action, 1) Then
                        ' Pause the media player
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()

                        Dim StartTime As String = TimeFct(_F8_Array(_counterF8Action, 1), "HH:mm:ss.hhh")

                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' This rollback keeps the F8 interval open, so the next F8 press is again
                        ' its stop.
                        _counterLine = _counterLine - 1
                        _counterF8 = _counterF8 - 1
                        ' Play the media player again
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If
                    ' At the end of the array writing :
                    Behavior = Behavior + " [Stop]"
                    ' Display in colored box the status
                    Me.TextBoxF8.BackColor = System.Drawing.Color.White
                    _F8_Array(_counterF8Action, 2) = CurrentPosDeci
                    ' Inscrire le comportement dans BDD
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    ' Display on interface
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                _counterF8Action = _counterF8Action + 1

                _F8_Array(_counterF8Action, 1) = CurrentPosDeci
                _F8_Array(_counterF8Action, 2) = 1

                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If

            '*******
            'Case F9
            '*******


        ElseIf e.KeyCode = Keys.F9 Then

            ' F9 follows the same steps as F1, using _F9_Array, _counterF9, _counterF9Action,
            ' TextBoxF9, CheckBoxF9 and PanelF9.
            If ValidateBehavior.Enabled = True Then
                MsgBox("You must validate your key attribution in Step 2 !", vbCritical)
                Exit Sub
            End If

            For CounterF9Overlap = 1 To _counterF9Action
                If CurrentPosDeci > _F9_Array(CounterF9Overlap, 1) And CurrentPosDeci < _F9_Array(CounterF9Overlap, 2) Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F9PreviousStartString As String = TimeFct(_F9_Array(CounterF9Overlap, 1), "HH:mm:ss.hhh")
                    Dim F9CurrentStartString As String = TimeFct(_F9_Array(_counterF9Action, 1), "HH:mm:ss.hhh")
                    Dim F9PreviousStopString As String = TimeFct(_F9_Array(CounterF9Overlap, 2), "HH:mm:ss.hhh")
                    Dim F9CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")
                    If (_counterF9) Mod 2 = 0 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F9PreviousStartString & " to " & F9PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F9CurrentStopString & " as new start?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F9_Array(CounterF9Overlap, 1) = CurrentPosDeci
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub

                    ElseIf (_counterF9) Mod 2 = 1 Then

                        Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F9PreviousStartString & " to " & F9PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to merge this to sequences and set the point " & F9CurrentStartString & " as new start and " & F9CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                        If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                            _F9_Array(CounterF9Overlap, 1) = _F9_Array(_counterF9Action, 1)
                            _F9_Array(CounterF9Overlap, 2) = CurrentPosDeci
                            _F9_Array(_counterF9Action, 1) = Nothing
                            _F9_Array(_counterF9Action, 2) = Nothing
                            _BDD(_F9_Array(_counterF9Action, 3)) = Nothing
                            If _F9_Array(_counterF9Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                            ' Withdrawing the open F9 entry clears its start line and steps back its
                            ' counters, so the next F9 press is a start.
                            _counterF9Action = _counterF9Action - 1
                            _counterF9 = _counterF9 - 1
                            Me.TextBoxF9.BackColor = System.Drawing.Color.White
                        End If
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                ElseIf _F9_Array(_counterF9Action, 1) < _F9_Array(CounterF9Overlap, 1) And CurrentPosDeci > _F9_Array(CounterF9Overlap, 2) And _F9_Array(_counterF9Action, 2) = -1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Dim F9PreviousStartString As String = TimeFct(_F9_Array(CounterF9Overlap, 1), "HH:mm:ss.hhh")
                    Dim F9CurrentStartString As String = TimeFct(_F9_Array(_counterF9Action, 1), "HH:mm:ss.hhh")
                    Dim F9PreviousStopString As String = TimeFct(_F9_Array(CounterF9Overlap, 2), "HH:mm:ss.hhh")
                    Dim F9CurrentStopString As String = TimeFct(CurrentPosDeci, "HH:mm:ss.hhh")

                    Dim ResultatIfOverlap As DialogResult = MsgBox("Overlap problem... The new capture you're working on overlaps with the older one set from " & F9PreviousStartString & " to " & F9PreviousStopString & "." & vbCrLf & vbCrLf & "Do you want to set the point " & F9CurrentStartString & " as new start and " & F9CurrentStopString & " as new stop?", vbQuestion + vbYesNo)
                    If ResultatIfOverlap = Windows.Forms.DialogResult.Yes Then
                        _F9_Array(CounterF9Overlap, 1) = _F9_Array(_counterF9Action, 1)
                        _F9_Array(CounterF9Overlap, 2) = CurrentPosDeci
                        _F9_Array(_counterF9Action, 1) = Nothing
                        _F9_Array(_counterF9Action, 2) = Nothing
                        _BDD(_F9_Array(_counterF9Action, 3)) = Nothing
                        If _F9_Array(_counterF9Action, 3) = _counterLine Then _counterLine = _counterLine - 1
                        _counterF9Action = _counterF9Action - 1
                        _counterF9 = _counterF9 - 1
                        Me.TextBoxF9.BackColor = System.Drawing.Color.White
                    End If
                    Me.cmd_play.Text = "||"
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    Exit Sub
                End If
            Next


            _counterLine = _counterLine + 1
            _counterF9 = _counterF9 + 1
            _LastActionKey = "F9"

            Dim Numero As Integer = _counterF9
            Dim Behavior As String = TextBoxF9.Text

            ' Si la case 'Continous' est cochée ... 
            If Me.CheckBoxF9.Checked = True Then
                ' ... Tester s'il s'agit d'une capture de départ. If _counterF1 Mod 2 = 1 Then signifie si _counterF1/2 = 0, alors il en reste 1, ainsi donc impaire
                If _counterF9 Mod 2 = 1 Then
                    _counterF9Action = _counterF9Action + 1
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    _F9_Array(_counterF9Action, 1) = CurrentPosDeci
                    _F9_Array(_counterF9Action, 2) = -1
                    _F9_Array(_counterF9Action, 3) = _counterLine

                    Behavior = Behavior + " [Start]"
                    Me.TextBoxF9.BackColor = Me.PanelF9.BackColor
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                Else
                    ' Test messageBox if stop is before start
                    If CurrentPosDeci < _F9_Array(_counterF9Action, 1) Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        Dim StartTime As String = TimeFct(_F9_Array(_counterF9Action, 1), "HH:mm:ss.hhh")
                        MsgBox("WRONG WAY !!! You must set your stop time AFTER the start time (" & StartTime & ")." & vbCrLf & "Action automatically cancelled...", vbCritical)
                        ' This rollback keeps the F9 interval open, so the next F9 press is again
                        ' its stop.
                        _counterLine = _counterLine - 1
                        _counterF9 = _counterF9 - 1
                        Me.cmd_play.Text = "||"
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        Exit Sub
                    End If
                    If Len(CurrentPosTimeCostruc) = 5 Then
                        CurrentPosTimeCostruc = "00:" + CurrentPosTimeCostruc
                    End If

                    Behavior = Behavior + " [Stop]"
                    Me.TextBoxF9.BackColor = System.Drawing.Color.White
                    _F9_Array(_counterF9Action, 2) = CurrentPosDeci
                    _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                    Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                    _LastActionLabel = Behavior
                End If
            Else
                _counterF9Action = _counterF9Action + 1


                _F9_Array(_counterF9Action, 1) = CurrentPosDeci
                ' A single F9 event is stored with 1 in column 2, not the -1 open marker.
                _F9_Array(_counterF9Action, 2) = 1

                _BDD(_counterLine) = _counterLine & ";" & Numero & ";" & CurrentPosDeci & ";" & Behavior
                Me.LastAction.Text = CurrentPosTimeCostruc & ": " & Behavior & " / Key: " & _LastActionKey
                _LastActionLabel = Behavior
            End If

        Else
            ' Keys other than Delete and F1–F9 change nothing and leave the save controls as they
            ' are.
            Exit Sub
        End If

        ' This is reached only by a press that was logged, because every dialog and refusal path
        ' leaves with Exit Sub. The format and save controls therefore unlock after the first
        ' recorded event.
        Me.TimeFrmtmm.Enabled = True
        Me.TimeFrmtHH.Enabled = True
        Me.SaveBitmap.Enabled = True
        Me.SaveDB.Enabled = True
        Me.SaveTable.Enabled = True

    End Sub

End Class
