' Draws the recorded events of up to nine named slots as a horizontal timeline chart and saves it
' as an image to the path chosen in SaveFileDialog2. The handler reads shared form state: the
' event arrays _F1_Array to _F9_Array with their counts _counterF1Action to _counterF9Action, the
' bounds _SeqStartNb and _SeqStopNb, and each slot's name box, color panel and check box. Event
' times are scaled onto a 400-pixel axis from x = 50 to x = 450, so both bounds must be set and
' must differ before the button is used. A checked slot draws start-to-stop spans, and an
' unchecked slot draws a mark at its start with a stored pixel width.
Option Strict Off
Option Explicit On

Imports WMPLib

Partial Public Class ODRec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does anything only when the dialog returns OK; cancelling draws nothing and writes no file.
    ''' All drawing goes into an off-screen bitmap, not onto the form.
    ''' </summary>
    Private Sub SaveBitmap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBitmap.Click
		' Ends as the index of the highest named slot, not the number of named slots: with only F2
		' and F5 named it is 5, and rows 1, 3 and 4 stay empty.
		Dim count As Integer
		' For each event, PrevF is the bar's left offset in pixels from x = 50 and PostF is its
		' width; both are set again for every event before FillRectangle.
		Dim PrevF, PostF As Integer
		Dim Counter As Integer
		' Row height in pixels. Slot n's row starts at YOffSet + (n - 1) * wGraph, so slot 1 is at
		' y = 50 and slot 9 at y = 290.
		Dim wGraph As Integer
		Dim YOffSet As Integer
		Dim returnValue As DialogResult
		Dim g As Graphics
		Dim bmp As Bitmap

		' One brush per slot. Each is created only when its slot is named, and it takes the color
		' of that slot's panel so the chart matches the form.
		Dim BrushF1 As SolidBrush
		Dim BrushF2 As SolidBrush
		Dim BrushF3 As SolidBrush
		Dim BrushF4 As SolidBrush
		Dim BrushF5 As SolidBrush
		Dim BrushF6 As SolidBrush
		Dim BrushF7 As SolidBrush
		Dim BrushF8 As SolidBrush
		Dim BrushF9 As SolidBrush

		' ShowDialog blocks until the user picks a file or cancels. The chosen path is read only
		' at the very end, by bmp.Save.
		returnValue = Me.SaveFileDialog2.ShowDialog
		If returnValue = Windows.Forms.DialogResult.OK Then

			' Margin of 50 px above the rows and 50 px below the baseline for the tick labels and
			' the caption; both margins count toward the image height.
			YOffSet = 50
			wGraph = 30
			' Each row is drawn at its slot's offset, so the image is as tall as the last named
			' slot. If all nine are blank, count is 0 and the image is 500 x 100 with only the axis.
			If Me.TextBoxF1.Text <> "" Then count = 1
			' Each later test overwrites the earlier ones, so the F1-to-F9 order is what leaves
			' count at the highest named index.
			If Me.TextBoxF2.Text <> "" Then count = 2
			If Me.TextBoxF3.Text <> "" Then count = 3
			If Me.TextBoxF4.Text <> "" Then count = 4
			If Me.TextBoxF5.Text <> "" Then count = 5
			If Me.TextBoxF6.Text <> "" Then count = 6
			If Me.TextBoxF7.Text <> "" Then count = 7
			If Me.TextBoxF8.Text <> "" Then count = 8
			If Me.TextBoxF9.Text <> "" Then count = 9
            ' Height is 2 * 50 + 30 * count, so names up to F3 give a 500 x 190 image.
            bmp = New Bitmap(500, (2 * YOffSet) + (wGraph * count))

            ' Graphics.FromImage draws straight into bmp, so everything drawn below ends up in the
            ' saved file.
            g = Graphics.FromImage(bmp)
            ' A new Bitmap starts fully transparent; filling it white gives the saved image an
            ' opaque background.
            g.FillRectangle(Brushes.White, 0, 0, 500, (2 * YOffSet) + (wGraph * count))
			' Draw Timeline
			g.DrawLine(Pens.Black, 50, YOffSet, 50, (YOffSet + wGraph * count) + 5)
			' With the left line above, it marks 0% and 100% of the sequence. Both run from the
			' first row down to 5 px past the baseline; with count = 3 the baseline is at y = 140.
			g.DrawLine(Pens.Black, 450, YOffSet, 450, (YOffSet + wGraph * count) + 5)
			' Baseline at y = YOffSet + wGraph * count, directly below the last row. Every bar
			' ends 5 px above it.
			g.DrawLine(Pens.Black, 50, (YOffSet + wGraph * count), 450, (YOffSet + wGraph * count))

			' The ticks at 150, 250 and 350 are the 25%, 50% and 75% points of the 400 px span.
			' Each is 4 px tall and centered on the baseline.
			g.DrawLine(Pens.Black, 150, ((YOffSet + wGraph * count) - 2), 150, (YOffSet + wGraph * count) + 2)
			g.DrawLine(Pens.Black, 250, ((YOffSet + wGraph * count) - 2), 250, (YOffSet + wGraph * count) + 2)
			g.DrawLine(Pens.Black, 350, ((YOffSet + wGraph * count) - 2), 350, (YOffSet + wGraph * count) + 2)

			' Labels sit 5 px below the baseline, shifted a few pixels left of their tick; "0%" is
			' at x = 45 for the tick at 50.
			g.DrawString("0%", New Font("Arial", 10), Brushes.Black, 40 + 5, (YOffSet + wGraph * count) + 5)
			g.DrawString("25%", New Font("Arial", 10), Brushes.Black, 140, (YOffSet + wGraph * count) + 5)
			g.DrawString("50%", New Font("Arial", 10), Brushes.Black, 240, (YOffSet + wGraph * count) + 5)
			g.DrawString("75%", New Font("Arial", 10), Brushes.Black, 340, (YOffSet + wGraph * count) + 5)
			g.DrawString("100%", New Font("Arial", 10), Brushes.Black, 435, (YOffSet + wGraph * count) + 5)

			' The caption is one line lower, 25 px below the baseline. The 50 px bottom margin
			' leaves room for it.
			g.DrawString("Normalized sequence duration", New Font("Arial", 10), Brushes.Black, 165, (YOffSet + wGraph * count) + 5 + 20)

			' Draw F1 Behavior
			If Me.TextBoxF1.Text <> "" Then

				' Reads PanelF1's BackColor when the button is pressed, so a change to the panel
				' color before saving changes the bar color.
				BrushF1 = New SolidBrush(PanelF1.BackColor)
                ' Slot 1 is the first row: the name, with a colon added, is drawn at the row top y
                ' = YOffSet, and the bars sit 15 px lower.
                g.DrawString(Me.TextBoxF1.Text & ":", New Font("Arial", 10), Brushes.Black, 52, YOffSet)

                ' Reads event rows 1 to _counterF1Action of _F1_Array and never reads row 0. With
                ' a count of 0 the body never runs, so only the name is drawn.
                For Counter = 1 To _counterF1Action
                    ' The check box decides how the columns are read. Checked: column 1 is a start
                    ' and column 2 a stop, with -1 for an event still open. Unchecked: column 1 is
                    ' a time point and column 2 a width.
                    If CheckBoxF1.Checked Then
                        ' The -1 tests must come before the "<= _SeqStopNb" tests. Because -1 is
                        ' below _SeqStopNb, those later branches would otherwise take an open
                        ' event and build its width from -1.
                        If _F1_Array(Counter, 1) >= _SeqStartNb And _F1_Array(Counter, 2) = -1 Then
                            ' Open event starting at or after the sequence start. Example with
                            ' _SeqStartNb = 100 and _SeqStopNb = 300, start 150: 400 * 50 / 200 =
                            ' 100, so PrevF = 100 and PostF = 300, a bar from x = 150 to the 450
                            ' end.
                            PrevF = CInt(400 * ((_F1_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            ' An open event has no stop, so its bar runs to the right end of the
                            ' axis.
                            PostF = 400 - PrevF
                        ElseIf _F1_Array(Counter, 1) < _SeqStartNb And _F1_Array(Counter, 2) = -1 Then
                            ' An open event that began before the sequence covers the whole axis:
                            ' left edge at 0 and width 400.
                            PrevF = 0
                            PostF = 400
                        ElseIf _F1_Array(Counter, 1) > _SeqStopNb And _F1_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F1_Array(Counter, 1) >= _SeqStartNb And _F1_Array(Counter, 2) <= _SeqStopNb Then
                            ' Closed event with both ends inside the sequence. CInt rounds the
                            ' start offset to the nearest integer and sends halves to the even
                            ' neighbor.
                            PrevF = CInt(400 * ((_F1_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            ' -Int(-x) is the ceiling of x, so the width is the scaled stop offset
                            ' minus PrevF, rounded up. Example with bounds 100 and 300, start 150,
                            ' stop 225: PrevF = 100, stop offset 400 * 125 / 200 = 250, PostF =
                            ' 150, a bar from x = 150 to 300. A stop that lies any fraction of a
                            ' pixel beyond PrevF still gets at least 1 px.
                            PostF = CInt(-Int(-(400 * ((_F1_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F1_Array(Counter, 1) >= _SeqStartNb And _F1_Array(Counter, 2) > _SeqStopNb Then
                            ' Closed event running past the sequence end is clipped at the right,
                            ' so only its start is scaled.
                            PrevF = CInt(400 * ((_F1_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F1_Array(Counter, 1) < _SeqStartNb And _F1_Array(Counter, 2) <= _SeqStopNb Then
                            ' Closed event starting before the sequence is clipped at the left.
                            ' Because PrevF is 0, the width is just the stop offset rounded up; a
                            ' stop of 150 with bounds 100 and 300 gives 100 px.
                            PrevF = 0
                            PostF = CInt(-Int(-(400 * ((_F1_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        ' Uses the same scaling as the checked branch. If _SeqStopNb equals
                        ' _SeqStartNb the divisor is zero and this line throws.
                        PrevF = CInt(400 * ((_F1_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        ' Both bounds are inclusive, so an event exactly at _SeqStartNb or
                        ' _SeqStopNb keeps its width.
                        If _F1_Array(Counter, 1) <= _SeqStopNb And _F1_Array(Counter, 1) >= _SeqStartNb Then
                            ' Column 2 is taken as a pixel width without any scaling against the
                            ' sequence length. An event outside the sequence gets no width.
                            PostF = CInt(_F1_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' Bars are 10 px high, at row top + 15 and x = 50 + PrevF. A width of 0 draws
                    ' nothing, so events left with no width make no mark.
                    g.FillRectangle(BrushF1, 50 + PrevF, YOffSet + 15, PostF, 10)
                Next
            End If
            'Draw FB2 Behavior
            If Me.TextBoxF2.Text <> "" Then
                ' Slot 2 repeats slot 1 with its own name box, panel, check box, array and count.
                ' Only the row offset changes.
                BrushF2 = New SolidBrush(PanelF2.BackColor)
                ' Second row: the name is at y = wGraph + YOffSet = 80 and the bars at y = 95.
                g.DrawString(Me.TextBoxF2.Text & ":", New Font("Arial", 10), Brushes.Black, 52, wGraph + YOffSet)
                ' _counterF2Action limits the rows read from _F2_Array. A count above the array's
                ' upper bound would throw IndexOutOfRangeException.
                For Counter = 1 To _counterF2Action
                    If CheckBoxF2.Checked Then
                        If _F2_Array(Counter, 1) >= _SeqStartNb And _F2_Array(Counter, 2) = -1 Then
                            PrevF = CInt(400 * ((_F2_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F2_Array(Counter, 1) < _SeqStartNb And _F2_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 400
                        ElseIf _F2_Array(Counter, 1) > _SeqStopNb And _F2_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F2_Array(Counter, 1) >= _SeqStartNb And _F2_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = CInt(400 * ((_F2_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            ' Example with bounds 0 and 3, start 1, stop 2: PrevF = CInt(133.33) =
                            ' 133, stop offset 266.67, PostF = ceiling(133.67) = 134, so the bar
                            ' covers x = 183 to 317.
                            PostF = CInt(-Int(-(400 * ((_F2_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F2_Array(Counter, 1) >= _SeqStartNb And _F2_Array(Counter, 2) > _SeqStopNb Then
                            ' Example with bounds 0 and 1000, start 800, stop 1200: PrevF = 320
                            ' and PostF = 80, so the bar ends exactly at x = 450.
                            PrevF = CInt(400 * ((_F2_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F2_Array(Counter, 1) < _SeqStartNb And _F2_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = 0
                            PostF = CInt(-Int(-(400 * ((_F2_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        ' Example with bounds 100 and 300 and a time point of 250: PrevF = 400 *
                        ' 150 / 200 = 300, and the bar starts at x = 350 with column 2 as its
                        ' pixel width.
                        PrevF = CInt(400 * ((_F2_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        If _F2_Array(Counter, 1) <= _SeqStopNb And _F2_Array(Counter, 1) >= _SeqStartNb Then
                            PostF = CInt(_F2_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' Bars in the second row fill y = 95 to 105.
                    g.FillRectangle(BrushF2, 50 + PrevF, wGraph + YOffSet + 15, PostF, 10)
                Next
            End If
			'Draw FB3 Behavior
            If Me.TextBoxF3.Text <> "" Then
                BrushF3 = New SolidBrush(PanelF3.BackColor)
                ' Third row: the name is at y = 2 * 30 + 50 = 110 and the bars at 125. With count
                ' = 3 this is the last row, just above the baseline at 140.
                g.DrawString(Me.TextBoxF3.Text & ":", New Font("Arial", 10), Brushes.Black, 52, 2 * wGraph + YOffSet)

                For Counter = 1 To _counterF3Action
                    If CheckBoxF3.Checked Then
                        If _F3_Array(Counter, 1) >= _SeqStartNb And _F3_Array(Counter, 2) = -1 Then
                            PrevF = CInt(400 * ((_F3_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F3_Array(Counter, 1) < _SeqStartNb And _F3_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 400
                        ElseIf _F3_Array(Counter, 1) > _SeqStopNb And _F3_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F3_Array(Counter, 1) >= _SeqStartNb And _F3_Array(Counter, 2) <= _SeqStopNb Then
                            ' Rounding example with bounds 0 and 800: a start of 1 scales to 0.5,
                            ' which CInt rounds to 0, while a start of 3 scales to 1.5, which
                            ' becomes 2.
                            PrevF = CInt(400 * ((_F3_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = CInt(-Int(-(400 * ((_F3_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F3_Array(Counter, 1) >= _SeqStartNb And _F3_Array(Counter, 2) > _SeqStopNb Then
                            PrevF = CInt(400 * ((_F3_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F3_Array(Counter, 1) < _SeqStartNb And _F3_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = 0
                            ' A stop equal to _SeqStartNb scales to 0, so PostF is 0 and an event
                            ' that ends where the sequence begins shows nothing.
                            PostF = CInt(-Int(-(400 * ((_F3_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        PrevF = CInt(400 * ((_F3_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        If _F3_Array(Counter, 1) <= _SeqStopNb And _F3_Array(Counter, 1) >= _SeqStartNb Then
                            ' CInt rounds the stored width, so 2.5 becomes 2 and 3.5 becomes 4.
                            PostF = CInt(_F3_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' Bars in the third row fill y = 125 to 135.
                    g.FillRectangle(BrushF3, 50 + PrevF, 2 * wGraph + YOffSet + 15, PostF, 10)
                Next
            End If
			'Draw FB4 Behavior
            If Me.TextBoxF4.Text <> "" Then
                BrushF4 = New SolidBrush(PanelF4.BackColor)
                ' Fourth row: the name is at y = 140 and the bars at 155.
                g.DrawString(Me.TextBoxF4.Text & ":", New Font("Arial", 10), Brushes.Black, 52, 3 * wGraph + YOffSet)

                For Counter = 1 To _counterF4Action
                    If CheckBoxF4.Checked Then
                        If _F4_Array(Counter, 1) >= _SeqStartNb And _F4_Array(Counter, 2) = -1 Then
                            ' An open event starting exactly at _SeqStartNb gets PrevF = 0 and
                            ' PostF = 400, the same full bar as one that began earlier.
                            PrevF = CInt(400 * ((_F4_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F4_Array(Counter, 1) < _SeqStartNb And _F4_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 400
                        ElseIf _F4_Array(Counter, 1) > _SeqStopNb And _F4_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F4_Array(Counter, 1) >= _SeqStartNb And _F4_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = CInt(400 * ((_F4_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = CInt(-Int(-(400 * ((_F4_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F4_Array(Counter, 1) >= _SeqStartNb And _F4_Array(Counter, 2) > _SeqStopNb Then
                            PrevF = CInt(400 * ((_F4_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F4_Array(Counter, 1) < _SeqStartNb And _F4_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = 0
                            PostF = CInt(-Int(-(400 * ((_F4_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        PrevF = CInt(400 * ((_F4_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        If _F4_Array(Counter, 1) <= _SeqStopNb And _F4_Array(Counter, 1) >= _SeqStartNb Then
                            PostF = CInt(_F4_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' A named slot n always forces count to at least n, so its row always lies
                    ' inside the image; here the bars fill y = 155 to 165.
                    g.FillRectangle(BrushF4, 50 + PrevF, 3 * wGraph + YOffSet + 15, PostF, 10)
                Next
            End If
			'Draw FB5 Behavior
            If Me.TextBoxF5.Text <> "" Then

                BrushF5 = New SolidBrush(PanelF5.BackColor)
                ' Fifth row: the name is at y = 170 and the bars at 185.
                g.DrawString(Me.TextBoxF5.Text & ":", New Font("Arial", 10), Brushes.Black, 52, 4 * wGraph + YOffSet)

                For Counter = 1 To _counterF5Action
                    If CheckBoxF5.Checked Then
                        If _F5_Array(Counter, 1) >= _SeqStartNb And _F5_Array(Counter, 2) = -1 Then
                            ' An open event starting exactly at _SeqStopNb scales to 400, so PostF
                            ' = 400 - 400 = 0 and nothing is drawn.
                            PrevF = CInt(400 * ((_F5_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F5_Array(Counter, 1) < _SeqStartNb And _F5_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 400
                        ElseIf _F5_Array(Counter, 1) > _SeqStopNb And _F5_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F5_Array(Counter, 1) >= _SeqStartNb And _F5_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = CInt(400 * ((_F5_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = CInt(-Int(-(400 * ((_F5_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F5_Array(Counter, 1) >= _SeqStartNb And _F5_Array(Counter, 2) > _SeqStopNb Then
                            PrevF = CInt(400 * ((_F5_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F5_Array(Counter, 1) < _SeqStartNb And _F5_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = 0
                            PostF = CInt(-Int(-(400 * ((_F5_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        PrevF = CInt(400 * ((_F5_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        If _F5_Array(Counter, 1) <= _SeqStopNb And _F5_Array(Counter, 1) >= _SeqStartNb Then
                            PostF = CInt(_F5_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' Bars in the fifth row fill y = 185 to 195.
                    g.FillRectangle(BrushF5, 50 + PrevF, 4 * wGraph + YOffSet + 15, PostF, 10)
                Next
            End If
			'Draw FB6 Behavior
            If Me.TextBoxF6.Text <> "" Then
                BrushF6 = New SolidBrush(PanelF6.BackColor)
                ' Sixth row: the name is at y = 200 and the bars at 215.
                g.DrawString(Me.TextBoxF6.Text & ":", New Font("Arial", 10), Brushes.Black, 52, 5 * wGraph + YOffSet)

                For Counter = 1 To _counterF6Action
                    If CheckBoxF6.Checked Then
                        If _F6_Array(Counter, 1) >= _SeqStartNb And _F6_Array(Counter, 2) = -1 Then
                            PrevF = CInt(400 * ((_F6_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F6_Array(Counter, 1) < _SeqStartNb And _F6_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 400
                        ElseIf _F6_Array(Counter, 1) > _SeqStopNb And _F6_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F6_Array(Counter, 1) >= _SeqStartNb And _F6_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = CInt(400 * ((_F6_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            ' A stop equal to _SeqStopNb puts the right edge exactly at 400. With
                            ' bounds 100 and 300 and a start of 200, PrevF = 200 and PostF = 400 -
                            ' 200 = 200.
                            PostF = CInt(-Int(-(400 * ((_F6_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F6_Array(Counter, 1) >= _SeqStartNb And _F6_Array(Counter, 2) > _SeqStopNb Then
                            PrevF = CInt(400 * ((_F6_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F6_Array(Counter, 1) < _SeqStartNb And _F6_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = 0
                            PostF = CInt(-Int(-(400 * ((_F6_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        PrevF = CInt(400 * ((_F6_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        If _F6_Array(Counter, 1) <= _SeqStopNb And _F6_Array(Counter, 1) >= _SeqStartNb Then
                            PostF = CInt(_F6_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' Bars in the sixth row fill y = 215 to 225.
                    g.FillRectangle(BrushF6, 50 + PrevF, 5 * wGraph + YOffSet + 15, PostF, 10)
                Next
            End If
			'Draw FB7 Behavior
            If Me.TextBoxF7.Text <> "" Then
                BrushF7 = New SolidBrush(PanelF7.BackColor)
                ' Seventh row: the name is at y = 230 and the bars at 245.
                g.DrawString(Me.TextBoxF7.Text & ":", New Font("Arial", 10), Brushes.Black, 52, 6 * wGraph + YOffSet)
                For Counter = 1 To _counterF7Action
                    If CheckBoxF7.Checked Then
                        If _F7_Array(Counter, 1) >= _SeqStartNb And _F7_Array(Counter, 2) = -1 Then
                            PrevF = CInt(400 * ((_F7_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F7_Array(Counter, 1) < _SeqStartNb And _F7_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 400
                        ElseIf _F7_Array(Counter, 1) > _SeqStopNb And _F7_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F7_Array(Counter, 1) >= _SeqStartNb And _F7_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = CInt(400 * ((_F7_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = CInt(-Int(-(400 * ((_F7_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F7_Array(Counter, 1) >= _SeqStartNb And _F7_Array(Counter, 2) > _SeqStopNb Then
                            PrevF = CInt(400 * ((_F7_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F7_Array(Counter, 1) < _SeqStartNb And _F7_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = 0
                            PostF = CInt(-Int(-(400 * ((_F7_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        PrevF = CInt(400 * ((_F7_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        If _F7_Array(Counter, 1) <= _SeqStopNb And _F7_Array(Counter, 1) >= _SeqStartNb Then
                            PostF = CInt(_F7_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' Bars in the seventh row fill y = 245 to 255.
                    g.FillRectangle(BrushF7, 50 + PrevF, 6 * wGraph + YOffSet + 15, PostF, 10)
                Next
            End If
			'Draw FB8 Behavior
            If Me.TextBoxF8.Text <> "" Then
                BrushF8 = New SolidBrush(PanelF8.BackColor)
                ' Eighth row: the name is at y = 260 and the bars at 275.
                g.DrawString(Me.TextBoxF8.Text & ":", New Font("Arial", 10), Brushes.Black, 52, 7 * wGraph + YOffSet)

                For Counter = 1 To _counterF8Action
                    If CheckBoxF8.Checked Then
                        If _F8_Array(Counter, 1) >= _SeqStartNb And _F8_Array(Counter, 2) = -1 Then
                            PrevF = CInt(400 * ((_F8_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F8_Array(Counter, 1) < _SeqStartNb And _F8_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 400
                        ElseIf _F8_Array(Counter, 1) > _SeqStopNb And _F8_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F8_Array(Counter, 1) >= _SeqStartNb And _F8_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = CInt(400 * ((_F8_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = CInt(-Int(-(400 * ((_F8_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F8_Array(Counter, 1) >= _SeqStartNb And _F8_Array(Counter, 2) > _SeqStopNb Then
                            PrevF = CInt(400 * ((_F8_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F8_Array(Counter, 1) < _SeqStartNb And _F8_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = 0
                            PostF = CInt(-Int(-(400 * ((_F8_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        PrevF = CInt(400 * ((_F8_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        If _F8_Array(Counter, 1) <= _SeqStopNb And _F8_Array(Counter, 1) >= _SeqStartNb Then
                            PostF = CInt(_F8_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' Bars in the eighth row fill y = 275 to 285.
                    g.FillRectangle(BrushF8, 50 + PrevF, 7 * wGraph + YOffSet + 15, PostF, 10)
                Next
            End If
			'Draw FB9 Behavior
            If Me.TextBoxF9.Text <> "" Then
                BrushF9 = New SolidBrush(PanelF9.BackColor)
                ' Ninth and last row: the name is at y = 290 and the bars fill 305 to 315. With
                ' all nine named, the image is 500 x 370 and the baseline is at y = 320.
                g.DrawString(Me.TextBoxF9.Text & ":", New Font("Arial", 10), Brushes.Black, 52, 8 * wGraph + YOffSet)
                For Counter = 1 To _counterF9Action
                    If CheckBoxF9.Checked Then
                        If _F9_Array(Counter, 1) >= _SeqStartNb And _F9_Array(Counter, 2) = -1 Then
                            PrevF = CInt(400 * ((_F9_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F9_Array(Counter, 1) < _SeqStartNb And _F9_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 400
                        ElseIf _F9_Array(Counter, 1) > _SeqStopNb And _F9_Array(Counter, 2) = -1 Then
                            PrevF = 0
                            PostF = 0
                        ElseIf _F9_Array(Counter, 1) >= _SeqStartNb And _F9_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = CInt(400 * ((_F9_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = CInt(-Int(-(400 * ((_F9_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        ElseIf _F9_Array(Counter, 1) >= _SeqStartNb And _F9_Array(Counter, 2) > _SeqStopNb Then
                            PrevF = CInt(400 * ((_F9_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                            PostF = 400 - PrevF
                        ElseIf _F9_Array(Counter, 1) < _SeqStartNb And _F9_Array(Counter, 2) <= _SeqStopNb Then
                            PrevF = 0
                            PostF = CInt(-Int(-(400 * ((_F9_Array(Counter, 2) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)) - PrevF)))
                        Else
                            PrevF = 0
                            PostF = 0
                        End If
                    Else
                        PrevF = CInt(400 * ((_F9_Array(Counter, 1) - _SeqStartNb) / (_SeqStopNb - _SeqStartNb)))
                        If _F9_Array(Counter, 1) <= _SeqStopNb And _F9_Array(Counter, 1) >= _SeqStartNb Then
                            PostF = CInt(_F9_Array(Counter, 2))
                        Else
                            PostF = 0
                        End If
                    End If
                    ' The Counter loops reuse the same PrevF and PostF, and every branch sets
                    ' both, so no value carries over from one event to the next.
                    g.FillRectangle(BrushF9, 50 + PrevF, 8 * wGraph + YOffSet + 15, PostF, 10)
                Next
            End If
            ' Writes the file only after all named rows are drawn. Image.Save with just a path
            ' picks the encoder from the image itself, not from the file name's extension.
            bmp.Save(Me.SaveFileDialog2.FileName)
            ' The Graphics is released before the bitmap it draws into, and neither is used after
            ' these two lines.
            g.Dispose()
            bmp.Dispose()
        End If
    End Sub

End Class
