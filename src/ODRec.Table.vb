Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Runtime.InteropServices


Partial Public Class ODRec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the recorded events as a semicolon-separated table: a start line and a stop line for
    ''' the session, a blank line, a column-title row, then one numbered row per record index.
    ''' Nothing is written if the dialog is cancelled.
    ''' </summary>
    Private Sub SaveTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveTable.Click
        ' ShowDialog is modal, so the export only begins after the user has closed the dialog.
        ' From then on SaveFileDialog1.FileName holds the path that the StreamWriter below opens.
        Dim Answer As DialogResult = SaveFileDialog1.ShowDialog
        ' Any result other than OK skips the whole body, including closing the dialog with its
        ' close box. In that case no file is created, and an existing file at the chosen path is
        ' not truncated.
        If Answer = DialogResult.OK Then

            ' The False argument overwrites an existing file rather than appending to it.
            ' Encoding.Default is the machine's ANSI code page, so category names outside that
            ' code page are not kept as typed.
            Dim sw As New StreamWriter(SaveFileDialog1.FileName, False, Encoding.Default)
            ' The header picks its time pattern once, here. Every data cell below checks the
            ' format buttons again on its own. A new or changed time format therefore needs the
            ' same edit here and in every cell branch of all nine categories.
            If TimeFrmtHH.Checked Then
                ' The header uses HH:mm:ss when TimeFrmtHH is checked and mm:ss.hhh in every other
                ' case. These two lines give the window that every record below is clipped to.
                sw.WriteLine("Start Time:" & ";" & TimeFct(_SeqStartNb, "HH:mm:ss"))
                ' _SeqStopNb is the upper bound used by every clipping test in the row loop. The
                ' value printed here is exactly the one that open or overrunning records are cut
                ' to.
                sw.WriteLine("Stop Time:" & ";" & TimeFct(_SeqStopNb, "HH:mm:ss"))
            Else
                ' In this branch the header uses the same mm:ss.hhh pattern that the cells are
                ' given when TimeFrmtmm is checked.
                sw.WriteLine("Start Time:" & ";" & TimeFct(_SeqStartNb, "mm:ss.hhh"))
                ' The stop is formatted with the same pattern as the start, so both header values
                ' read alike.
                sw.WriteLine("Stop Time:" & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh"))
            End If

            ' The empty line separates the session times from the table itself.
            sw.WriteLine("")

            ' OutLine only collects the title row. Each data row is built in its own
            ' TmpStringLine, so OutLine is not read again after the title row is written.
            Dim OutLine As String
            ' This first title matches the row number that each data row starts with.
            OutLine = "Line#" & ";"

            'Printing Lines with Title
            If TextBoxF1.Text <> "" And CheckBoxF1.Checked = True Then
                ' Each category adds two columns if it has a name and its checkbox is ticked, one
                ' column if it only has a name, and none if the name is empty. The row loop below
                ' tests exactly the same conditions in the same order, so titles and cells line
                ' up. Change both places together. Names are written unquoted, so a ';' in a name
                ' adds an extra column.
                OutLine = OutLine & TextBoxF1.Text & " [Start];" & TextBoxF1.Text & " [Stop];"
            ElseIf TextBoxF1.Text <> "" Then
                ' A category that is named but not ticked gets one bare title, with no [Start] or
                ' [Stop] suffix. The cell under that title holds only the record's start time.
                OutLine = OutLine & TextBoxF1.Text & ";"
            End If

            ' Categories 2 to 9 repeat the same three cases. The column order in the file follows
            ' this F1 to F9 order.
            If TextBoxF2.Text <> "" And CheckBoxF2.Checked = True Then
                ' Example: a category named Door with CheckBoxF2 ticked adds the two titles "Door
                ' [Start]" and "Door [Stop]", each followed by its separator.
                OutLine = OutLine & TextBoxF2.Text & " [Start];" & TextBoxF2.Text & " [Stop];"
            ElseIf TextBoxF2.Text <> "" Then
                ' This is the one-title form for category 2, used when the name is set but
                ' CheckBoxF2 is clear.
                OutLine = OutLine & TextBoxF2.Text & ";"
            End If

            ' Category 3 is tested after category 2, so its titles come after category 2's titles
            ' in the row, whichever of the three cases each category takes.
            If TextBoxF3.Text <> "" And CheckBoxF3.Checked = True Then
                ' Example: A for F1 (ticked), B for F2 (not ticked) and C for F3 (ticked) give the
                ' row so far as Line#;A [Start];A [Stop];B;C [Start];C [Stop];
                OutLine = OutLine & TextBoxF3.Text & " [Start];" & TextBoxF3.Text & " [Stop];"
            ElseIf TextBoxF3.Text <> "" Then
                ' One column titled with the bare name, matching the single start-time cell that
                ' category 3 writes in each data row.
                OutLine = OutLine & TextBoxF3.Text & ";"
            End If

            ' If TextBoxF4 is empty, both branches are skipped and category 4 has no columns at
            ' all, even when CheckBoxF4 is ticked. A ticked box alone never adds a column.
            If TextBoxF4.Text <> "" And CheckBoxF4.Checked = True Then
                ' Ticked and named: two titles here, and two cells in each data row from the
                ' clipping branches below.
                OutLine = OutLine & TextBoxF4.Text & " [Start];" & TextBoxF4.Text & " [Stop];"
            ElseIf TextBoxF4.Text <> "" Then
                ' Named only: one title here, and one start-time cell in each data row.
                OutLine = OutLine & TextBoxF4.Text & ";"
            End If

            ' The test only compares against an empty string, so a name made only of spaces counts
            ' as set and gets its columns.
            If TextBoxF5.Text <> "" And CheckBoxF5.Checked = True Then
                ' The name is written twice, once with each suffix, so the [Start] and [Stop]
                ' columns can be told apart in the file.
                OutLine = OutLine & TextBoxF5.Text & " [Start];" & TextBoxF5.Text & " [Stop];"
            ElseIf TextBoxF5.Text <> "" Then
                ' One bare title, since this category writes only start times.
                OutLine = OutLine & TextBoxF5.Text & ";"
            End If

            ' A category's column position depends on how many earlier categories are named and
            ' ticked. The same category can therefore land in different columns from one export to
            ' the next.
            If TextBoxF6.Text <> "" And CheckBoxF6.Checked = True Then
                ' Two titles for category 6, placed after any columns added by categories 1 to 5.
                OutLine = OutLine & TextBoxF6.Text & " [Start];" & TextBoxF6.Text & " [Stop];"
            ElseIf TextBoxF6.Text <> "" Then
                ' One title for category 6 when CheckBoxF6 is clear.
                OutLine = OutLine & TextBoxF6.Text & ";"
            End If

            ' Because And evaluates both operands, CheckBoxF7.Checked is read even when the name
            ' is empty. The result is the same as with a short-circuit test.
            If TextBoxF7.Text <> "" And CheckBoxF7.Checked = True Then
                ' Two titles for category 7.
                OutLine = OutLine & TextBoxF7.Text & " [Start];" & TextBoxF7.Text & " [Stop];"
            ElseIf TextBoxF7.Text <> "" Then
                ' One title for category 7.
                OutLine = OutLine & TextBoxF7.Text & ";"
            End If

            ' Column count: Line#, plus two for each named and ticked category, plus one for each
            ' named but unticked one. All nine named and ticked give 19 titles, each ending in a
            ' ';'.
            If TextBoxF8.Text <> "" And CheckBoxF8.Checked = True Then
                ' Two titles for category 8.
                OutLine = OutLine & TextBoxF8.Text & " [Start];" & TextBoxF8.Text & " [Stop];"
            ElseIf TextBoxF8.Text <> "" Then
                ' One title for category 8.
                OutLine = OutLine & TextBoxF8.Text & ";"
            End If

            ' Category 9 is tested last, so its columns are always the rightmost ones in the file.
            If TextBoxF9.Text <> "" And CheckBoxF9.Checked = True Then
                ' Two titles for category 9. Its data cells use empty cells rather than the marker
                ' text for records outside the session.
                OutLine = OutLine & TextBoxF9.Text & " [Start];" & TextBoxF9.Text & " [Stop];"
            ElseIf TextBoxF9.Text <> "" Then
                ' One title for category 9.
                OutLine = OutLine & TextBoxF9.Text & ";"
            End If

            ' The title row ends with a ';', and so does every data row, because each cell is
            ' written with its trailing separator.
            sw.WriteLine(OutLine)

            ' k is both the row number written in the first column and the row index read from
            ' every _Fn_Array.
            Dim k As Integer
            ' TmpCounters gathers the nine per-category record counts into one array, so that they
            ' can be passed to MaxFct in a single call.
            Dim TmpCounters As Integer()
            ' ReDim with an upper bound of 8 gives nine elements, 0 to 8, one for each category.
            ReDim TmpCounters(8)
            ' Element n holds the counter of category n+1. The order only matters to MaxFct, which
            ' receives the whole array.
            TmpCounters(0) = _counterF1Action
            ' The counter for category 2.
            TmpCounters(1) = _counterF2Action
            TmpCounters(2) = _counterF3Action
            TmpCounters(3) = _counterF4Action
            ' The counter for category 5.
            TmpCounters(4) = _counterF5Action
            TmpCounters(5) = _counterF6Action
            TmpCounters(6) = _counterF7Action
            TmpCounters(7) = _counterF8Action
            ' Each _counterFnAction field is also read directly by its own category's
            ' closed-record and single-column tests below. These copies and those tests therefore
            ' rely on the same fields.
            TmpCounters(8) = _counterF9Action

            ' Rows are numbered from 1, so row 0 of each _Fn_Array is never read here. Row k puts
            ' the k-th record of every category side by side, whatever their times are.
            For k = 1 To MaxFct(TmpCounters)
                ' Named categories are read at row k even past their own counter, and And
                ' evaluates both sides of every test. Each _Fn_Array of a named category therefore
                ' needs an upper bound of at least the loop's last k, or the access throws
                ' IndexOutOfRangeException. If MaxFct returns less than 1, the loop body never
                ' runs and the file holds only the header and the title row.
                Dim TmpStringLine As String

                'Lines data
                ' TmpStringLine is reset for each row so that no cells carry over from the
                ' previous record index.
                TmpStringLine = ""

                'funct1' printed
                If TextBoxF1.Text <> "" And CheckBoxF1.Checked = True Then
                    ' Column 1 of each array is the start time and column 2 is the stop time. A
                    ' stop of -1 is treated as still open and is ended at the session stop. The
                    ' branches are tested in order and the first match wins, so reordering them
                    ' changes the output. For example, with _SeqStartNb = 10 and _SeqStopNb = 100:
                    ' (20, -1) gives 20;100, (5, -1) gives 10;100, (20, 60) gives 20;60, (20, 150)
                    ' gives 20;100, (5, 60) gives 10;60, (5, 150) gives 10;100, and (2, 8) gives
                    ' the out-of-sequence cells.
                    If _F1_Array(k, 1) >= _SeqStartNb And _F1_Array(k, 1) < _SeqStopNb And _F1_Array(k, 2) = -1 Then
                        ' This is an open record that started inside the session, so it is written
                        ' as running until the session stop.
                        If TimeFrmtHH.Checked Then
                            ' The lower test is >=, so an open record that starts exactly at
                            ' _SeqStartNb counts as inside the session and takes this branch.
                            TmpStringLine = TmpStringLine & TimeFct(_F1_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' TimeFrmtmm is tested explicitly here rather than by a plain Else. If
                            ' neither format button is checked, this branch appends nothing for
                            ' the category in that row.
                            TmpStringLine = TmpStringLine & TimeFct(_F1_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F1_Array(k, 1) < _SeqStartNb And _F1_Array(k, 2) = -1 Then
                        ' This is an open record that started before the session, so it is written
                        ' as covering the whole session.
                        If TimeFrmtHH.Checked Then
                            ' Both cells are the session bounds, so the record's own stored start
                            ' is not printed at all.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes the same two values as the header lines, in the
                            ' mm:ss.hhh pattern.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F1_Array(k, 1) > _SeqStopNb And _F1_Array(k, 2) = -1 Then
                        ' The marker text has a ';' in the middle and another at the end. It
                        ' therefore fills the same two cells as a start and stop pair and keeps
                        ' the following columns in place.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf k <= _counterF1Action And _F1_Array(k, 1) >= _SeqStartNb And _F1_Array(k, 2) <= _SeqStopNb Then
                        ' This is a closed record that lies inside the session and is written
                        ' unchanged. A row past this category's last record holds 0 and 0 and is
                        ' not one.
                        If TimeFrmtHH.Checked Then
                            ' This is the only two-column branch that prints both stored times
                            ' unchanged. The k <= _counterF1Action test keeps rows past the
                            ' category's count out of it.
                            TmpStringLine = TmpStringLine & TimeFct(_F1_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F1_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' Both bounds are inclusive here. A record stored as exactly
                            ' (_SeqStartNb, _SeqStopNb) is printed unchanged, for example (10,
                            ' 100) in a session from 10 to 100.
                            TmpStringLine = TmpStringLine & TimeFct(_F1_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F1_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F1_Array(k, 1) >= _SeqStartNb And _F1_Array(k, 1) < _SeqStopNb And _F1_Array(k, 2) > _SeqStopNb Then
                        ' This record started inside the session but stopped after it, so its stop
                        ' is cut to the session stop.
                        If TimeFrmtHH.Checked Then
                            ' Example: (30, 250) in a session from 10 to 100 is written as 30 and
                            ' 100. The part after the session stop is dropped.
                            TmpStringLine = TmpStringLine & TimeFct(_F1_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' The start test is < _SeqStopNb, so a closed record that starts
                            ' exactly at the session stop does not take this branch.
                            TmpStringLine = TmpStringLine & TimeFct(_F1_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F1_Array(k, 1) < _SeqStartNb And _F1_Array(k, 2) <= _SeqStopNb And _F1_Array(k, 2) > _SeqStartNb Then
                        ' This record started before the session and stopped inside it, so its
                        ' start is moved up to the session start.
                        If TimeFrmtHH.Checked Then
                            ' The stop test > _SeqStartNb leaves out a record that ends exactly at
                            ' the session start. For example, (5, 10) with the session from 10 to
                            ' 100 passes no earlier test and reaches the final Else, which writes
                            ' the marker.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F1_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' Example: (2, 40) in a session from 10 to 100 becomes 10 and 40.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F1_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F1_Array(k, 1) < _SeqStartNb And _F1_Array(k, 2) > _SeqStopNb Then
                        ' This record covers the whole session on both sides, so it is cut to
                        ' exactly the session window.
                        If TimeFrmtHH.Checked Then
                            ' Example: (0, 500) in a session from 10 to 100 becomes 10 and 100,
                            ' which are the same values as the header's start and stop lines.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes the two session bounds in the mm:ss.hhh pattern.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F1_Array(k, 2) < _SeqStartNb Then
                        ' This record ended before the session started.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf _F1_Array(k, 1) > _SeqStopNb Then
                        ' This record started after the session stopped.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    Else
                        ' A row past this category's last record, whose times are still 0, lands
                        ' here as out of sequence when the session starts at 0.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    End If
                ElseIf TextBoxF1.Text <> "" Then
                    ' A single-column category writes only the start time. The time is written
                    ' only when this row holds a record of the category and it lies within the
                    ' session start and stop. Otherwise the cell is left empty, so the later
                    ' columns stay under their titles.
                    If k <= _counterF1Action And _F1_Array(k, 1) <= _SeqStopNb And _F1_Array(k, 1) >= _SeqStartNb Then
                        ' The upper test here is <=, so a start exactly at _SeqStopNb is written.
                        ' In the two-column form, an open record needs its start below the session
                        ' stop to be printed.
                        If TimeFrmtHH.Checked Then
                            ' Only column 1 of the array is read in this form. Any stop time that
                            ' the record holds is never looked at.
                            TmpStringLine = TmpStringLine & TimeFct(_F1_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes the same start time in the mm:ss.hhh pattern.
                            TmpStringLine = TmpStringLine & TimeFct(_F1_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' Example with the session from 10 to 100: a start of 5, a start of 120,
                        ' and a row past the category's count (which holds 0) all give this empty
                        ' cell.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                'funct2' printed
                If TextBoxF2.Text <> "" And CheckBoxF2.Checked = True Then
                    ' Categories 2 to 8 use the same branch order, clipping and marker text as
                    ' category 1. Only the array and the controls differ.
                    If _F2_Array(k, 1) >= _SeqStartNb And _F2_Array(k, 1) < _SeqStopNb And _F2_Array(k, 2) = -1 Then
                        ' Example with _SeqStartNb = 50 and _SeqStopNb = 200: the open record (75,
                        ' -1) gives the cells 75 and 200.
                        If TimeFrmtHH.Checked Then
                            ' The substituted stop comes from _SeqStopNb, not from the array,
                            ' because the stored stop is still -1.
                            TmpStringLine = TmpStringLine & TimeFct(_F2_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes the start and the session stop in the mm:ss.hhh pattern.
                            TmpStringLine = TmpStringLine & TimeFct(_F2_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F2_Array(k, 1) < _SeqStartNb And _F2_Array(k, 2) = -1 Then
                        ' In the same session from 50 to 200, (30, -1) gives 50 and 200.
                        If TimeFrmtHH.Checked Then
                            ' Neither stored value is printed. Both cells are the session bounds.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes the session bounds in the mm:ss.hhh pattern.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F2_Array(k, 1) > _SeqStopNb And _F2_Array(k, 2) = -1 Then
                        ' In the same session, (250, -1) starts after the stop and gives the two
                        ' marker cells.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf k <= _counterF2Action And _F2_Array(k, 1) >= _SeqStartNb And _F2_Array(k, 2) <= _SeqStopNb Then
                        ' (60, 180) is kept as 60 and 180. If k were above _counterF2Action, the
                        ' same values would skip this branch and fall through the later tests.
                        If TimeFrmtHH.Checked Then
                            ' Both cells come straight from columns 1 and 2 of _F2_Array.
                            TmpStringLine = TmpStringLine & TimeFct(_F2_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F2_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes the stored start and stop in the mm:ss.hhh pattern.
                            TmpStringLine = TmpStringLine & TimeFct(_F2_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F2_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F2_Array(k, 1) >= _SeqStartNb And _F2_Array(k, 1) < _SeqStopNb And _F2_Array(k, 2) > _SeqStopNb Then
                        ' (60, 260) in the session from 50 to 200 is cut to 60 and 200.
                        If TimeFrmtHH.Checked Then
                            ' Only the stop is replaced. The start is printed as stored.
                            TmpStringLine = TmpStringLine & TimeFct(_F2_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes the stored start and the session stop in the mm:ss.hhh
                            ' pattern.
                            TmpStringLine = TmpStringLine & TimeFct(_F2_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F2_Array(k, 1) < _SeqStartNb And _F2_Array(k, 2) <= _SeqStopNb And _F2_Array(k, 2) > _SeqStartNb Then
                        ' (30, 120) in the session from 50 to 200 is moved up to 50 and 120.
                        If TimeFrmtHH.Checked Then
                            ' Only the start is replaced. The stop is printed as stored.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F2_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes the session start and the stored stop in the mm:ss.hhh
                            ' pattern.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F2_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F2_Array(k, 1) < _SeqStartNb And _F2_Array(k, 2) > _SeqStopNb Then
                        ' (10, 300) in the session from 50 to 200 becomes 50 and 200.
                        If TimeFrmtHH.Checked Then
                            ' This writes both session bounds in HH:mm:ss.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' This writes both session bounds in mm:ss.hhh.
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F2_Array(k, 2) < _SeqStartNb Then
                        ' (10, 40) ended before 50 and gets the marker. A row past the category's
                        ' count holds 0 and 0, so it also lands here whenever the session start is
                        ' above 0.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf _F2_Array(k, 1) > _SeqStopNb Then
                        ' Only a closed record that starts after the session stop can reach this
                        ' branch, for example (220, 240). An open one was already caught by the
                        ' third test.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    Else
                        ' (30, 50) stops exactly at the session start, and (200, 260) starts
                        ' exactly at the session stop. Both pass none of the tests above and get
                        ' the marker here.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    End If
                ElseIf TextBoxF2.Text <> "" Then
                    ' With the session from 50 to 200, starts of 50 and of 200 are both written,
                    ' because both bounds are inclusive in this form.
                    If k <= _counterF2Action And _F2_Array(k, 1) <= _SeqStopNb And _F2_Array(k, 1) >= _SeqStartNb Then
                        If TimeFrmtHH.Checked Then
                            ' The single cell holds the start in HH:mm:ss.
                            TmpStringLine = TmpStringLine & TimeFct(_F2_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' The single cell holds the start in mm:ss.hhh.
                            TmpStringLine = TmpStringLine & TimeFct(_F2_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' The bare ';' keeps the row's cell count equal to the title count even
                        ' when no time is written.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                'funct3' printed
                If TextBoxF3.Text <> "" And CheckBoxF3.Checked = True Then
                    ' Same rules as category 1, applied to _F3_Array.
                    If _F3_Array(k, 1) >= _SeqStartNb And _F3_Array(k, 1) < _SeqStopNb And _F3_Array(k, 2) = -1 Then
                        ' Each branch tests the format itself. A third time format would need
                        ' another ElseIf in each of these pairs, in all nine categories, and in
                        ' the header.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F3_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F3_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F3_Array(k, 1) < _SeqStartNb And _F3_Array(k, 2) = -1 Then
                        ' An open record that began before the session is shown as running through
                        ' the whole session, so its cells equal the two header times.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F3_Array(k, 1) > _SeqStopNb And _F3_Array(k, 2) = -1 Then
                        ' The marker is the same literal in categories 1 to 8. Editing it here
                        ' leaves the other categories unchanged.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf k <= _counterF3Action And _F3_Array(k, 1) >= _SeqStartNb And _F3_Array(k, 2) <= _SeqStopNb Then
                        ' A zero-length record such as (40, 40) is also kept here, since no test
                        ' compares a record's start with its own stop.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F3_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F3_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F3_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F3_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F3_Array(k, 1) >= _SeqStartNb And _F3_Array(k, 1) < _SeqStopNb And _F3_Array(k, 2) > _SeqStopNb Then
                        ' The record keeps its stored start, and its stop is cut to the session
                        ' stop.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F3_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F3_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F3_Array(k, 1) < _SeqStartNb And _F3_Array(k, 2) <= _SeqStopNb And _F3_Array(k, 2) > _SeqStartNb Then
                        ' The record keeps its stored stop, and its start is moved up to the
                        ' session start.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F3_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F3_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F3_Array(k, 1) < _SeqStartNb And _F3_Array(k, 2) > _SeqStopNb Then
                        ' This cuts both ends to the session window.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F3_Array(k, 2) < _SeqStartNb Then
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf _F3_Array(k, 1) > _SeqStopNb Then
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    Else
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    End If
                ElseIf TextBoxF3.Text <> "" Then
                    ' The k <= _counterF3Action test stops a row past the category's count from
                    ' being written, even when its stored start of 0 lies inside a session that
                    ' begins at 0.
                    If k <= _counterF3Action And _F3_Array(k, 1) <= _SeqStopNb And _F3_Array(k, 1) >= _SeqStartNb Then
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F3_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F3_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' This is the empty cell for a start outside the window or a row past the
                        ' count.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                'funct4' printed
                If TextBoxF4.Text <> "" And CheckBoxF4.Checked = True Then
                    ' Same rules as category 1, applied to _F4_Array.
                    If _F4_Array(k, 1) >= _SeqStartNb And _F4_Array(k, 1) < _SeqStopNb And _F4_Array(k, 2) = -1 Then
                        ' -1 is the only stop value treated as open. The open-record branches
                        ' never print it and put _SeqStopNb in its place.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F4_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F4_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F4_Array(k, 1) < _SeqStartNb And _F4_Array(k, 2) = -1 Then
                        ' This writes both session bounds, because the record was already running
                        ' when the session began.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F4_Array(k, 1) > _SeqStopNb And _F4_Array(k, 2) = -1 Then
                        ' An open record that starts after the session stop gets the two marker
                        ' cells.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf k <= _counterF4Action And _F4_Array(k, 1) >= _SeqStartNb And _F4_Array(k, 2) <= _SeqStopNb Then
                        ' Stored times are printed unchanged only when the record is within the
                        ' count and lies wholly inside the window.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F4_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F4_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F4_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F4_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F4_Array(k, 1) >= _SeqStartNb And _F4_Array(k, 1) < _SeqStopNb And _F4_Array(k, 2) > _SeqStopNb Then
                        ' Stop cut to _SeqStopNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F4_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F4_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F4_Array(k, 1) < _SeqStartNb And _F4_Array(k, 2) <= _SeqStopNb And _F4_Array(k, 2) > _SeqStartNb Then
                        ' Start moved up to _SeqStartNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F4_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F4_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F4_Array(k, 1) < _SeqStartNb And _F4_Array(k, 2) > _SeqStopNb Then
                        ' This writes both session bounds, because the record spans the whole
                        ' window.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F4_Array(k, 2) < _SeqStartNb Then
                        ' The record ended before the session started.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf _F4_Array(k, 1) > _SeqStopNb Then
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    Else
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    End If
                ElseIf TextBoxF4.Text <> "" Then
                    ' Only the start time decides whether the single cell is filled. A record that
                    ' started inside the window but ran past the stop is still written.
                    If k <= _counterF4Action And _F4_Array(k, 1) <= _SeqStopNb And _F4_Array(k, 1) >= _SeqStartNb Then
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F4_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F4_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' This is the empty cell that keeps the later columns under their titles.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                'funct5' printed
                If TextBoxF5.Text <> "" And CheckBoxF5.Checked = True Then
                    ' Same rules as category 1, applied to _F5_Array.
                    If _F5_Array(k, 1) >= _SeqStartNb And _F5_Array(k, 1) < _SeqStopNb And _F5_Array(k, 2) = -1 Then
                        ' Each matching branch appends two cells, each ending in ';', so with a
                        ' format button checked the category fills the two columns its titles gave
                        ' it.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F5_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F5_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F5_Array(k, 1) < _SeqStartNb And _F5_Array(k, 2) = -1 Then
                        ' Both cells are the session bounds.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F5_Array(k, 1) > _SeqStopNb And _F5_Array(k, 2) = -1 Then
                        ' The marker fills both cells of category 5.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf k <= _counterF5Action And _F5_Array(k, 1) >= _SeqStartNb And _F5_Array(k, 2) <= _SeqStopNb Then
                        ' A closed record inside the window is printed as stored.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F5_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F5_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F5_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F5_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F5_Array(k, 1) >= _SeqStartNb And _F5_Array(k, 1) < _SeqStopNb And _F5_Array(k, 2) > _SeqStopNb Then
                        ' The overrunning stop is cut to _SeqStopNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F5_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F5_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F5_Array(k, 1) < _SeqStartNb And _F5_Array(k, 2) <= _SeqStopNb And _F5_Array(k, 2) > _SeqStartNb Then
                        ' The early start is moved up to _SeqStartNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F5_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F5_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F5_Array(k, 1) < _SeqStartNb And _F5_Array(k, 2) > _SeqStopNb Then
                        ' A record spanning the window is cut to both bounds.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F5_Array(k, 2) < _SeqStartNb Then
                        ' This marker covers a record that ended before the session, including a
                        ' row past the count when the session starts above 0.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf _F5_Array(k, 1) > _SeqStopNb Then
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    Else
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    End If
                ElseIf TextBoxF5.Text <> "" Then
                    ' This is the single-column test for category 5. The window is inclusive at
                    ' both ends.
                    If k <= _counterF5Action And _F5_Array(k, 1) <= _SeqStopNb And _F5_Array(k, 1) >= _SeqStartNb Then
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F5_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F5_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' Empty cell for category 5.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                'funct6' printed
                If TextBoxF6.Text <> "" And CheckBoxF6.Checked = True Then
                    ' Same rules as category 1, applied to _F6_Array.
                    If _F6_Array(k, 1) >= _SeqStartNb And _F6_Array(k, 1) < _SeqStopNb And _F6_Array(k, 2) = -1 Then
                        ' An open record that started inside the window runs to the session stop.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F6_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F6_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F6_Array(k, 1) < _SeqStartNb And _F6_Array(k, 2) = -1 Then
                        ' An open record that started early is shown as covering the whole
                        ' session.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F6_Array(k, 1) > _SeqStopNb And _F6_Array(k, 2) = -1 Then
                        ' An open record that started late gets the marker.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf k <= _counterF6Action And _F6_Array(k, 1) >= _SeqStartNb And _F6_Array(k, 2) <= _SeqStopNb Then
                        ' In-window closed record, printed unchanged.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F6_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F6_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F6_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F6_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F6_Array(k, 1) >= _SeqStartNb And _F6_Array(k, 1) < _SeqStopNb And _F6_Array(k, 2) > _SeqStopNb Then
                        ' Stop cut to the session stop.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F6_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F6_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F6_Array(k, 1) < _SeqStartNb And _F6_Array(k, 2) <= _SeqStopNb And _F6_Array(k, 2) > _SeqStartNb Then
                        ' Start moved up to the session start.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F6_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F6_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F6_Array(k, 1) < _SeqStartNb And _F6_Array(k, 2) > _SeqStopNb Then
                        ' Both ends cut to the window.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F6_Array(k, 2) < _SeqStartNb Then
                        ' The record ended before the session start.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf _F6_Array(k, 1) > _SeqStopNb Then
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    Else
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    End If
                ElseIf TextBoxF6.Text <> "" Then
                    ' This is the single-column test for category 6, reading only column 1 of
                    ' _F6_Array.
                    If k <= _counterF6Action And _F6_Array(k, 1) <= _SeqStopNb And _F6_Array(k, 1) >= _SeqStartNb Then
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F6_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F6_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' Empty cell for category 6.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                'funct7' printed
                If TextBoxF7.Text <> "" And CheckBoxF7.Checked = True Then
                    ' Same rules as category 1, applied to _F7_Array.
                    If _F7_Array(k, 1) >= _SeqStartNb And _F7_Array(k, 1) < _SeqStopNb And _F7_Array(k, 2) = -1 Then
                        ' An open record that started inside the window runs to _SeqStopNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F7_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F7_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F7_Array(k, 1) < _SeqStartNb And _F7_Array(k, 2) = -1 Then
                        ' Early open record: both cells are the session bounds.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F7_Array(k, 1) > _SeqStopNb And _F7_Array(k, 2) = -1 Then
                        ' Late open record: marker cells.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf k <= _counterF7Action And _F7_Array(k, 1) >= _SeqStartNb And _F7_Array(k, 2) <= _SeqStopNb Then
                        ' In-window closed record, within the count.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F7_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F7_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F7_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F7_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F7_Array(k, 1) >= _SeqStartNb And _F7_Array(k, 1) < _SeqStopNb And _F7_Array(k, 2) > _SeqStopNb Then
                        ' Stop cut to _SeqStopNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F7_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F7_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F7_Array(k, 1) < _SeqStartNb And _F7_Array(k, 2) <= _SeqStopNb And _F7_Array(k, 2) > _SeqStartNb Then
                        ' Start moved up to _SeqStartNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F7_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F7_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F7_Array(k, 1) < _SeqStartNb And _F7_Array(k, 2) > _SeqStopNb Then
                        ' Both ends cut.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F7_Array(k, 2) < _SeqStartNb Then
                        ' The record ended before the session.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf _F7_Array(k, 1) > _SeqStopNb Then
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    Else
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    End If
                ElseIf TextBoxF7.Text <> "" Then
                    ' This is the single-column test for category 7.
                    If k <= _counterF7Action And _F7_Array(k, 1) <= _SeqStopNb And _F7_Array(k, 1) >= _SeqStartNb Then
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F7_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F7_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' Empty cell for category 7.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                'funct8' printed
                If TextBoxF8.Text <> "" And CheckBoxF8.Checked = True Then
                    ' Same rules as category 1, applied to _F8_Array.
                    If _F8_Array(k, 1) >= _SeqStartNb And _F8_Array(k, 1) < _SeqStopNb And _F8_Array(k, 2) = -1 Then
                        ' An open record that started inside the window runs to _SeqStopNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F8_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F8_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F8_Array(k, 1) < _SeqStartNb And _F8_Array(k, 2) = -1 Then
                        ' Early open record: both cells are the session bounds.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F8_Array(k, 1) > _SeqStopNb And _F8_Array(k, 2) = -1 Then
                        ' Late open record: marker cells.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf k <= _counterF8Action And _F8_Array(k, 1) >= _SeqStartNb And _F8_Array(k, 2) <= _SeqStopNb Then
                        ' In-window closed record, within the count.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F8_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F8_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F8_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F8_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F8_Array(k, 1) >= _SeqStartNb And _F8_Array(k, 1) < _SeqStopNb And _F8_Array(k, 2) > _SeqStopNb Then
                        ' Stop cut to _SeqStopNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F8_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F8_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F8_Array(k, 1) < _SeqStartNb And _F8_Array(k, 2) <= _SeqStopNb And _F8_Array(k, 2) > _SeqStartNb Then
                        ' Start moved up to _SeqStartNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F8_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F8_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F8_Array(k, 1) < _SeqStartNb And _F8_Array(k, 2) > _SeqStopNb Then
                        ' Both ends cut.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F8_Array(k, 2) < _SeqStartNb Then
                        ' The record ended before the session.
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    ElseIf _F8_Array(k, 1) > _SeqStopNb Then
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    Else
                        TmpStringLine = TmpStringLine & " -- This record is out of sequence -- ; -- This record is out of sequence --;"
                    End If
                ElseIf TextBoxF8.Text <> "" Then
                    ' This is the single-column test for category 8.
                    If k <= _counterF8Action And _F8_Array(k, 1) <= _SeqStopNb And _F8_Array(k, 1) >= _SeqStartNb Then
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F8_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F8_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' Empty cell for category 8.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                'funct9' printed
                If TextBoxF9.Text <> "" And CheckBoxF9.Checked = True Then
                    ' Category 9 clips times in the same way as category 1. Records outside the
                    ' session are written as two empty cells instead of the marker text.
                    If _F9_Array(k, 1) >= _SeqStartNb And _F9_Array(k, 1) < _SeqStopNb And _F9_Array(k, 2) = -1 Then
                        ' The clipping for category 9 matches categories 1 to 8 in every branch
                        ' that writes times. Only the out-of-session cells differ.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F9_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F9_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F9_Array(k, 1) < _SeqStartNb And _F9_Array(k, 2) = -1 Then
                        ' Early open record: both cells are the session bounds.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F9_Array(k, 1) > _SeqStopNb And _F9_Array(k, 2) = -1 Then
                        ' The ";;" string still makes two cells, so the column count matches the
                        ' two titles of this category.
                        TmpStringLine = TmpStringLine & ";;"
                    ElseIf k <= _counterF9Action And _F9_Array(k, 1) >= _SeqStartNb And _F9_Array(k, 2) <= _SeqStopNb Then
                        ' In-window closed record, within _counterF9Action.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F9_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_F9_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F9_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_F9_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F9_Array(k, 1) >= _SeqStartNb And _F9_Array(k, 1) < _SeqStopNb And _F9_Array(k, 2) > _SeqStopNb Then
                        ' Stop cut to _SeqStopNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F9_Array(k, 1), "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_F9_Array(k, 1), "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F9_Array(k, 1) < _SeqStartNb And _F9_Array(k, 2) <= _SeqStopNb And _F9_Array(k, 2) > _SeqStartNb Then
                        ' Start moved up to _SeqStartNb.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_F9_Array(k, 2), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_F9_Array(k, 2), "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F9_Array(k, 1) < _SeqStartNb And _F9_Array(k, 2) > _SeqStopNb Then
                        ' Both ends cut to the window.
                        If TimeFrmtHH.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "HH:mm:ss") & ";" & TimeFct(_SeqStopNb, "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            TmpStringLine = TmpStringLine & TimeFct(_SeqStartNb, "mm:ss.hhh") & ";" & TimeFct(_SeqStopNb, "mm:ss.hhh") & ";"
                        End If
                    ElseIf _F9_Array(k, 2) < _SeqStartNb Then
                        ' Empty cells here as well, for a record that ended before the session
                        ' start.
                        TmpStringLine = TmpStringLine & ";;"
                    ElseIf _F9_Array(k, 1) > _SeqStopNb Then
                        ' Two empty cells for a closed record that starts after the session stop.
                        ' Categories 1 to 8 write the marker text in this case.
                        TmpStringLine = TmpStringLine & ";;"
                    Else
                        ' A row past this category's last record also ends here as two empty
                        ' cells when the session starts at 0.
                        TmpStringLine = TmpStringLine & ";;"
                    End If
                ElseIf TextBoxF9.Text <> "" Then
                    ' As with the other categories, the single-column form writes an empty cell
                    ' when the start lies outside the session window.
                    If k <= _counterF9Action And _F9_Array(k, 1) <= _SeqStopNb And _F9_Array(k, 1) >= _SeqStartNb Then
                        ' This is the single-column test for category 9, inclusive at both window
                        ' ends.
                        If TimeFrmtHH.Checked Then
                            ' The single cell holds the start in HH:mm:ss.
                            TmpStringLine = TmpStringLine & TimeFct(_F9_Array(k, 1), "HH:mm:ss") & ";"
                        ElseIf TimeFrmtmm.Checked Then
                            ' The single cell holds the start in mm:ss.hhh.
                            TmpStringLine = TmpStringLine & TimeFct(_F9_Array(k, 1), "mm:ss.hhh") & ";"
                        End If
                    Else
                        ' Empty cell for category 9. It is the last cell before the row is
                        ' written.
                        TmpStringLine = TmpStringLine & ";"
                    End If
                End If

                ' The row number k goes under the "Line#" title, followed by the cells built for
                ' the nine categories.
                sw.WriteLine(k & ";" & TmpStringLine)
            Next

            ' Closing flushes the buffered text and releases the file. The exported table is only
            ' complete after this call.
            sw.Close()
        End If
    End Sub

End Class
