''' <summary>Recording events with F1 to F9, its refusals and its questions.</summary>
Public Class RecordingTests

    <Fact>
    Public Sub KeysLogPointEventsAndPeriodsAndTheFirstOneOpensStepFour()
        ' F1 is the point event Peck; F2 is the period Walk, its "+" ticking Period.
        Using form As ODRec = Validated(100, "Peck", "Walk+")
            ' Saving stays off until a first event is logged.
            Assert.False(form.SaveDB.Enabled)
            Press(form, Keys.F1, 5)
            ' A point event's LastAction shows mm:ss, a period's hh:mm:ss, as the next asserts
            ' show.
            Assert.Equal("00:05: Peck / Key: F1", form.LastAction.Text)
            Assert.True(form.SaveDB.Enabled AndAlso form.SaveTable.Enabled AndAlso form.SaveBitmap.Enabled AndAlso form.TimeFrmtHH.Enabled AndAlso form.TimeFrmtmm.Enabled)
            Press(form, Keys.F2, 10)
            Assert.Equal("00:00:10: Walk [Start] / Key: F2", form.LastAction.Text)
            ' An open period colours its name box blue; its stop turns it white again.
            Assert.Equal(Color.Blue.ToArgb(), form.TextBoxF2.BackColor.ToArgb())
            Press(form, Keys.F2, 20)
            Assert.Equal("00:00:20: Walk [Stop] / Key: F2", form.LastAction.Text)
            Assert.Equal(Color.White.ToArgb(), form.TextBoxF2.BackColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub AKeyBeforeValidateIsRefused()
        Using form As ODRec = Loaded(100)
            form.TextBoxF1.Text = "Peck"
            ' Answer starts its timer before the press because the message box opens modally
            ' inside Press; seen() then returns the text read from it.
            Dim seen As Func(Of String) = Answer("OK")
            Press(form, Keys.F1, 5)
            Assert.Contains("You must validate your key attribution", seen())
            ' The refused press logs nothing: LastAction keeps its first dash.
            Assert.Equal("-", form.LastAction.Text)
            Assert.False(form.SaveDB.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AStopBeforeItsStartIsRolledBackAndThePeriodStaysOpen()
        Using form As ODRec = Validated(100, "Walk+")
            Press(form, Keys.F1, 30)
            Dim seen As Func(Of String) = Answer("OK")
            Press(form, Keys.F1, 20)
            Assert.Contains("WRONG WAY", seen())
            ' The stop at 20 comes before the start at 30: it is refused, the box turns red and
            ' the period stays open for the stop at 40.
            Assert.Equal(Color.Red.ToArgb(), form.TextBoxF1.BackColor.ToArgb())
            Press(form, Keys.F1, 40)
            ' Skip(4) passes the four header lines; the refused stop at 20 leaves no line, and a
            ' blank line follows the period's pair.
            Assert.Equal({"1;1;30;Walk [Start]", "2;2;40;Walk [Stop]", ""}, Saved(form.SaveDB, form.SaveFileDialog1, ".csv").Skip(4).Take(3))
        End Using
    End Sub

    <Fact>
    Public Sub APressInsideAnEarlierPeriodAsksAndYesMovesOrMergesItWhileNoKeepsIt()
        Using form As ODRec = Validated(100, "Walk+", "Run+")
            Dim firstRow As Func(Of String) = Function() Saved(form.SaveTable, form.SaveFileDialog1, ".csv")(4)
            Press(form, Keys.F1, 10, Keys.F1, 20)
            Dim seen As Func(Of String) = Answer("No")
            Press(form, Keys.F1, 15)
            Assert.Contains("Overlap problem", seen())
            ' No leaves the period at 10 to 20 as it was.
            Assert.StartsWith("1;00:10.000;00:20.000;", firstRow())
            Answer("Yes")
            Press(form, Keys.F1, 15)
            ' Yes moves the period's start to the press: 15 to 20.
            Assert.StartsWith("1;00:15.000;00:20.000;", firstRow())

            ' A period that wraps an earlier one takes its place.
            Press(form, Keys.F1, 5)
            Answer("Yes")
            ' 5 to 25 wraps 15 to 20; Yes puts it in its place and closes F1's period.
            Press(form, Keys.F1, 25)
            Assert.Equal(Color.White.ToArgb(), form.TextBoxF1.BackColor.ToArgb())
            ' A stop inside an earlier period merges the open one into it.
            Press(form, Keys.F2, 30, Keys.F2, 40, Keys.F2, 25)
            Answer("Yes")
            ' Run holds 30 to 40, then a start at 25 and a stop at 35 inside 30 to 40; Yes merges
            ' them into 25 to 35.
            Press(form, Keys.F2, 35)
            Assert.Equal(Color.White.ToArgb(), form.TextBoxF2.BackColor.ToArgb())

            Assert.Equal({"1;00:05.000;00:25.000;00:25.000;00:35.000;"}, Saved(form.SaveTable, form.SaveFileDialog1, ".csv").Skip(4))
        End Using
    End Sub

    <Fact>
    Public Sub APressAfterAPeriodLoggedEarlierInTheMediaAsksNothing()
        Using form As ODRec = Validated(100, "Walk+")
            Press(form, Keys.F1, 40, Keys.F1, 50, Keys.F1, 20, Keys.F1, 30)
            Dim seen As Func(Of String) = Answer("No")
            Press(form, Keys.F1, 60)
            ' seen() stays Nothing: no dialog opened, as 60 s lies after both periods, 40 to 50
            ' and 20 to 30.
            Assert.Null(seen())
            ' From 60 s the time shows its hours: 00:01:00.
            Assert.Equal("00:01:00: Walk [Start] / Key: F1", form.LastAction.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AMergeWithdrawsTheOpenStartsLineAndKeepsTheLinesOfOtherKeys()
        Using form As ODRec = Validated(100, "Walk+", "Peck")
            Sequence(form, 5, 100)
            Press(form, Keys.F1, 20, Keys.F1, 40, Keys.F1, 10, Keys.F2, 15)
            Answer("Yes")
            ' The stop at 30 falls inside 20 to 40, and Yes merges the open start at 10 into it.
            Press(form, Keys.F1, 30)
            Press(form, Keys.F2, 60)
            ' The data file keeps Walk's lines at 20 and 40 and both Peck lines, with none for the
            ' start at 10.
            Assert.Equal({"1;1;20;Walk [Start]", "2;2;40;Walk [Stop]", "", "4;1;15;Peck", "5;2;60;Peck", ""}, Saved(form.SaveDB, form.SaveFileDialog1, ".csv").Skip(4).Take(6))
            ' The table's first row holds Walk 10 to 30 and Peck at 15; the second holds the
            ' out-of-sequence text in Walk's columns and Peck at 01:00.
            Assert.Equal({"1;00:10.000;00:30.000;00:15.000;", "2;" & OutOfSequence & "01:00.000;"}, Saved(form.SaveTable, form.SaveFileDialog1, ".csv").Skip(4))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteShowsTheWorkInProgressNotice()
        Using form As ODRec = Validated(100, "Peck")
            Press(form, Keys.F1, 5)
            Dim seen As Func(Of String) = Answer("OK")
            ' Delete only shows a notice; LastAction still names the F1 press.
            Press(form, Keys.Delete)
            Assert.Contains("Work-in-progress", seen())
            Assert.Equal("00:05: Peck / Key: F1", form.LastAction.Text)
        End Using
    End Sub

End Class
