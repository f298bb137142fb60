''' <summary>The DB file, the table file and the bitmap graph.</summary>
Public Class SaveTests

    ''' <summary>
    ''' #Action counts presses of the same key: F2's second press at 20.5 s is Walk's action 2 and
    ''' becomes its [Stop], and F1's second press at 30 s is Peck's action 2. With no Sequence call,
    ''' the stop time is the whole 100 s media.
    ''' </summary>
    <Fact>
    Public Sub SaveDBWritesTheSequenceAHeaderAndALinePerLoggedEvent()
        Using form As ODRec = Validated(100, "Peck", "Walk+")
            Press(form, Keys.F1, 5, Keys.F2, 10, Keys.F2, 20.5, Keys.F1, 30)
            Dim lines As String() = Saved(form.SaveDB, form.SaveFileDialog1, ".csv")
            Assert.Equal({"Start Time:;00:00:00", "Stop Time:;00:01:40", "", "#Line;#Action;TimeCode;Behaviour",
                          "1;1;5;Peck", "2;1;10;Walk [Start]", "3;2;20.5;Walk [Stop]", "4;2;30;Peck", ""}, lines.Take(9))
            ' Four header lines plus 10000 rows means the row block has a fixed size, so rows
            ' after the last event are written empty, like the ninth line.
            Assert.Equal(10004, lines.Length)
        End Using
    End Sub

    <Fact>
    Public Sub SaveTableWritesAColumnPerBehaviourWithRecordsInTheSequence()
        Using form As ODRec = Validated(100, "Peck", "Walk+")
            Sequence(form, 10, 60)
            ' Rows follow each key's own press order: Peck's 5 s press falls before the 10 s start
            ' and blanks row 1, while Walk's unpaired 50 s start takes the sequence stop,
            ' 01:00.000.
            Press(form, Keys.F1, 5, Keys.F1, 20, Keys.F2, 15, Keys.F2, 30, Keys.F2, 50)
            Assert.Equal({"Start Time:;00:10.000", "Stop Time:;01:00.000", "", "Line#;Peck;Walk [Start];Walk [Stop];",
                          "1;;00:15.000;00:30.000;", "2;00:20.000;00:50.000;01:00.000;"},
                         Saved(form.SaveTable, form.SaveFileDialog1, ".csv"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveTableClipsPeriodsToTheSequenceAndMarksThoseOutsideIt()
        Using form As ODRec = Validated(100, "Walk+", "Rest+", "Run+")
            Sequence(form, 20, 60)
            form.TimeFrmtHH.Checked = True
            ' Traced against 20–60 s: Walk 2–8 lies before the start and 75 lies after the stop,
            ' so both are marked; 10–30 and 40–70 clip to 20–30 and 40–60. Rest 5–80 and Run's
            ' unpaired 15 s start both clip to 20–60, and their rows without a record are marked
            ' as well.
            Press(form, Keys.F1, 2, Keys.F1, 8, Keys.F1, 10, Keys.F1, 30, Keys.F1, 35, Keys.F1, 38, Keys.F1, 40, Keys.F1, 70, Keys.F1, 75)
            Press(form, Keys.F2, 5, Keys.F2, 80, Keys.F3, 15)
            ' Each OutOfSequence fills both cells of one period, and checking TimeFrmtHH has
            ' switched the cells to hh:mm:ss without milliseconds.
            Assert.Equal({"Start Time:;00:00:20", "Stop Time:;00:01:00", "", "Line#;Walk [Start];Walk [Stop];Rest [Start];Rest [Stop];Run [Start];Run [Stop];",
                          "1;" & OutOfSequence & "00:00:20;00:01:00;00:00:20;00:01:00;",
                          "2;00:00:20;00:00:30;" & OutOfSequence & OutOfSequence,
                          "3;00:00:35;00:00:38;" & OutOfSequence & OutOfSequence,
                          "4;00:00:40;00:01:00;" & OutOfSequence & OutOfSequence,
                          "5;" & OutOfSequence & OutOfSequence & OutOfSequence},
                         Saved(form.SaveTable, form.SaveFileDialog1, ".csv"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveTableLeavesCategoryNinesCellsEmptyOutsideTheSequence()
        Using form As ODRec = Validated(100, "A", "B", "C", "D", "E", "F", "G", "H", "I+")
            Sequence(form, 20, 60)
            ' F9's 2–8 s period lies outside 20–60 s, yet its row 1 cells stay empty instead of
            ' being marked the way F1's are.
            Press(form, Keys.F9, 2, Keys.F9, 8, Keys.F9, 30, Keys.F9, 40)
            Assert.Equal({"Line#;A;B;C;D;E;F;G;H;I [Start];I [Stop];", "1;;;;;;;;;;;", "2;;;;;;;;;00:30.000;00:40.000;"},
                         Saved(form.SaveTable, form.SaveFileDialog1, ".csv").Skip(3))
        End Using
    End Sub

    <Fact>
    Public Sub SaveTableKeepsRecordsOnTheSequenceBoundsAndAnEmptyCellForEachMissingOne()
        Using form As ODRec = Validated(100, "Peck", "Walk+", "Rest")
            Sequence(form, 20, 60)
            ' Records on exactly 20 s or 60 s are kept. Peck's 10 s press is blanked and its later
            ' 30 s press forms row 2, while Rest's single record leaves row 2's last cell empty.
            Press(form, Keys.F1, 10, Keys.F2, 20, Keys.F2, 40, Keys.F2, 50, Keys.F2, 60, Keys.F3, 60, Keys.F1, 30)
            Assert.Equal({"Line#;Peck;Walk [Start];Walk [Stop];Rest;", "1;;00:20.000;00:40.000;01:00.000;", "2;00:30.000;00:50.000;01:00.000;;"},
                         Saved(form.SaveTable, form.SaveFileDialog1, ".csv").Skip(3))
        End Using
    End Sub

    <Fact>
    Public Sub SaveBitmapDrawsARowPerBehaviourWithBarsInTheSwatchColours()
        Using form As ODRec = Validated(100, "Peck", "Walk+")
            ' The scale of 10 px per second comes from 400 px over 40 s. Rows are 30 px tall
            ' starting at y 50, so F1 is checked at y 70 and F2 at y 100; Red and Blue are F1's
            ' and F2's default swatches.
            Sequence(form, 20, 60)
            Press(form, Keys.F1, 40, Keys.F2, 30, Keys.F2, 50)
            Saved(form.SaveBitmap, form.SaveFileDialog2, ".bmp")
            Using graph As New Bitmap(form.SaveFileDialog2.FileName)
                Assert.Equal(New Size(500, 160), graph.Size)
                ' The axis runs from x 50 to 450 for the sequence, below the rows at y 110.
                Assert.Equal(Color.Black.ToArgb(), graph.GetPixel(300, 110).ToArgb())
                ' F1's point event at 40 s, half way: one pixel at x 250 in the first row.
                Assert.Equal(Color.Red.ToArgb(), graph.GetPixel(250, 70).ToArgb())
                Assert.Equal(Color.White.ToArgb(), graph.GetPixel(252, 70).ToArgb())
                ' F2's period from 30 to 50 s: a quarter to three quarters, x 150 to 350.
                For Each x As Integer In {150, 250, 349}
                    Assert.Equal(Color.Blue.ToArgb(), graph.GetPixel(x, 100).ToArgb())
                Next
                For Each x As Integer In {148, 352}
                    Assert.Equal(Color.White.ToArgb(), graph.GetPixel(x, 100).ToArgb())
                Next
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SaveBitmapDrawsPeriodsThatStartOrStopOnTheSequenceBounds()
        Using form As ODRec = Validated(100, "Walk+", "Run+")
            Sequence(form, 20, 60)
            ' Bars that touch a bound are still drawn: Walk shows at x 60 (21 s) and Run at x 440
            ' (59 s).
            Press(form, Keys.F1, 20, Keys.F1, 40, Keys.F2, 40, Keys.F2, 60)
            Saved(form.SaveBitmap, form.SaveFileDialog2, ".bmp")
            Using graph As New Bitmap(form.SaveFileDialog2.FileName)
                Assert.Equal(Color.Red.ToArgb(), graph.GetPixel(60, 70).ToArgb())
                Assert.Equal(Color.Blue.ToArgb(), graph.GetPixel(440, 100).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SaveBitmapMakesRoomForTheRowOfTheLastNamedBehaviour()
        Dim model As String = TempFile(".odr")
        ' The model holds eight empty, unchecked keys of three fields each, then Run as F9's point
        ' behaviour in Lime, for 27 fields in all.
        IO.File.WriteAllText(model, String.Concat(Enumerable.Repeat("|0|-65536|", 8)) & "Run|0|" & Color.Lime.ToArgb())
        Using form As ODRec = Loaded(100)
            form.OpenFileDialog2.FileName = model
            Answer("OK")
            form.LoadModel.PerformClick()
            form.ValidateBehavior.PerformClick()
            Press(form, Keys.F9, 50)
            Saved(form.SaveBitmap, form.SaveFileDialog2, ".bmp")
            ' Height is 100 plus 30 per row up to the last named one, so 2 rows give 160 and 9
            ' rows give 370.
            Using graph As New Bitmap(form.SaveFileDialog2.FileName)
                ' F9's row is the ninth, at y 290 to 320, above the axis.
                Assert.Equal(New Size(500, 370), graph.Size)
                ' Without a Sequence call the axis spans the 100 s media at 4 px per second, so
                ' the press at 50 s falls at x 250.
                Assert.Equal(Color.Lime.ToArgb(), graph.GetPixel(250, 310).ToArgb())
            End Using
        End Using
    End Sub

End Class
