Imports System.Globalization
Imports System.Reflection

' One form at a time: the tests share the screen, the dialogs and Application.OpenForms.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real form as a user does: its buttons, its keys and the dialogs it opens.
''' </summary>
Friend Module Driver

    ''' <summary>A new file in a folder of its own, so a file dialog opened on it lists no other.</summary>
    Function TempFile(extension As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        Return Path.Combine(folder, "file" & extension)
    End Function

    ''' <summary>A silent WAV of the given length (8 kHz, 8-bit, mono).</summary>
    Function WriteWav(seconds As Double) As String
        Dim file As String = TempFile(".wav")
        Dim samples As Integer = CInt(seconds * 8000)
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + samples) : w.Write("WAVEfmt ".ToCharArray())
            w.Write(16) : w.Write(1S) : w.Write(1S) : w.Write(8000) : w.Write(8000) : w.Write(1S) : w.Write(8S)
            w.Write("data".ToCharArray()) : w.Write(samples)
            w.Write(Enumerable.Repeat(CByte(128), samples).ToArray())
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Opens the window and loads a WAV through "Search", up to the tick that shows it. Numbers
    ''' the form writes follow the invariant culture.
    ''' </summary>
    Function Loaded(seconds As Double) As ODRec
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Dim form As New ODRec()
        form.Show()
        form.OpenFileDialog1.FileName = WriteWav(seconds)
        Answer("OK")
        form.OpenVideo.PerformClick()
        WaitFor(Function() form.SetStop.Enabled)
        Return form
    End Function

    ''' <summary>Loads media, names the behaviours (a "+" ending ticks Period) and validates.</summary>
    Function Validated(seconds As Double, ParamArray names As String()) As ODRec
        Dim form As ODRec = Loaded(seconds)
        Dim boxes As TextBox() = {form.TextBoxF1, form.TextBoxF2, form.TextBoxF3, form.TextBoxF4, form.TextBoxF5, form.TextBoxF6, form.TextBoxF7, form.TextBoxF8, form.TextBoxF9}
        Dim checks As CheckBox() = {form.CheckBoxF1, form.CheckBoxF2, form.CheckBoxF3, form.CheckBoxF4, form.CheckBoxF5, form.CheckBoxF6, form.CheckBoxF7, form.CheckBoxF8, form.CheckBoxF9}
        For i As Integer = 0 To names.Length - 1
            boxes(i).Text = names(i).TrimEnd("+"c)
            checks(i).Checked = names(i).EndsWith("+")
        Next
        form.ValidateBehavior.PerformClick()
        Return form
    End Function

    ''' <summary>Raises an event of a control as a user's action does, e.g. "OnClick" on a swatch.</summary>
    Sub Raise(target As Control, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' Presses a key at a position of the media, as the form's KeyDown gets it; the media stays
    ''' there, paused, after a dialog that plays it again.
    ''' </summary>
    Sub Press(form As ODRec, key As Keys, Optional at As Double = -1)
        If at >= 0 Then form.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = at
        Raise(form, "OnKeyDown", New KeyEventArgs(key))
        form.AxWindowsMediaPlayer1.Ctlcontrols.pause()
    End Sub

    ''' <summary>Presses keys at the positions that follow each of them.</summary>
    Sub Press(form As ODRec, ParamArray presses As Object())
        For i As Integer = 0 To presses.Length - 1 Step 2
            Press(form, CType(presses(i), Keys), CDbl(presses(i + 1)))
        Next
    End Sub

    ''' <summary>Marks the time sequence with Step 3's buttons.</summary>
    Sub Sequence(form As ODRec, start As Double, [stop] As Double)
        form.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = start
        form.SetStart.PerformClick()
        form.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = [stop]
        form.SetStop.PerformClick()
    End Sub

    ''' <summary>Saves through a button and its dialog into a new file, and reads it back.</summary>
    Function Saved(button As Button, dialog As FileDialog, extension As String) As String()
        dialog.FileName = TempFile(extension)
        Answer("OK")
        button.PerformClick()
        Return IO.File.ReadAllLines(dialog.FileName)
    End Function

    ''' <summary>
    ''' Answers the next dialog that opens with its button of that text; Mono's file dialogs and
    ''' message boxes also answer OK or Yes through their AcceptButton. Returns what it read there.
    ''' A dialog that never opens leaves nothing to answer once the form is gone.
    ''' </summary>
    Function Answer(button As String) As Func(Of String)
        Dim seen As String = Nothing
        Dim owner As ODRec = Application.OpenForms.OfType(Of ODRec)().Last()
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                If owner.IsDisposed Then timer.Dispose() : Return
                Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                If TypeOf dialog Is ODRec Then Return
                timer.Dispose()
                seen = String.Join("|", Texts(dialog))
                Dim target As IButtonControl = Find(dialog, button)
                If target Is Nothing Then target = dialog.AcceptButton
                target.PerformClick()
            End Sub
        timer.Start()
        Return Function() seen
    End Function

    Private Function Find(parent As Control, text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return CType(child, Button)
            Dim found As Button = Find(child, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' Mono's message box paints its message, which only its field holds.
    Private Function Texts(parent As Control) As IEnumerable(Of String)
        Dim message As FieldInfo = parent.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim all As New List(Of String) From {parent.Text, message?.GetValue(parent)?.ToString()}
        For Each child As Control In parent.Controls
            all.AddRange(Texts(child))
        Next
        Return all
    End Function

    Friend Const OutOfSequence As String = " -- This record is out of sequence -- ; -- This record is out of sequence --;"

    Sub WaitFor(condition As Func(Of Boolean))
        Dim until As Date = Date.Now.AddSeconds(5)
        While Not condition() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.True(condition(), "timed out")
    End Sub

End Module
