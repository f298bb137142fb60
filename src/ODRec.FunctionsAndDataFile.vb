' Turns a count of seconds into a clock-style string, finds the largest value in an integer array,
' and writes the logged events to a semicolon-separated text file the user picks. The save handler
' reads shared form state (_SeqStartTxt, _SeqStopTxt and the _BDD table), which is filled
' elsewhere in the class.
Imports System.Text
Imports System.IO

Partial Public Class ODRec
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Tps is in seconds, and detail picks one of three patterns; any other pattern yields
  ''' "--Error--". For example, 3725.5 with "HH:mm:ss" gives hours 1, minutes 62-60=2 and seconds
  ''' 3725-3720=5, so the result is "01:02:05".
  ''' </summary>
  Public Function TimeFct(ByVal Tps As Decimal, ByVal detail As String) As String
    Dim result As String = ""
    If detail = "HH:mm:ss" Then
      If Int(Tps / (60 * 60)) < 10 Then
        result &= "0"
      End If
      result &= Int(Tps / (60 * 60)) & ":"
      If Int(Tps / 60) - (Int(Tps / (60 * 60)) * 60) < 10 Then
        result &= "0"
      End If
      result &= Int(Tps / 60) - (Int(Tps / (60 * 60)) * 60) & ":"
      If Int(Tps) - (Int(Tps / 60) * 60) < 10 Then
        result &= "0"
      End If
      result &= Int(Tps) - (Int(Tps / 60) * 60)

    ElseIf detail = "HH:mm:ss.hhh" Then
      If Int(Tps / (60 * 60)) < 10 Then
        result &= "0"
      End If
      result &= Int(Tps / (60 * 60)) & ":"
      If Int(Tps / 60) - (Int(Tps / (60 * 60)) * 60) < 10 Then
        result &= "0"
      End If
      result &= Int(Tps / 60) - (Int(Tps / (60 * 60)) * 60) & ":"
      If Int(Tps) - (Int(Tps / 60) * 60) < 10 Then
        result &= "0"
      End If
      ' FormatNumber keeps three decimals of the seconds, so 5.5 becomes "5.500".
      result &= FormatNumber(Tps - (Int(Tps / 60) * 60), 3)

    ElseIf detail = "mm:ss.hhh" Then
      If Int(Tps / 60) < 10 Then
        result &= "0"
      End If
      ' Minutes are not reduced modulo 60 here, so hours fold into minutes: 3725.5 gives
      ' "62:05.500".
      result &= Int(Tps / 60) & ":"
      If Int(Tps) - (Int(Tps / 60) * 60) < 10 Then
        result &= "0"
      End If
      result &= FormatNumber(Tps - (Int(Tps / 60) * 60), 3)

    Else
      result = "--Error--"
    End If
    Return result
  End Function
#Region "Max Value"
  '-------------------------------------------------------------------------------- 
  ' Return the highest value in a table
  '-------------------------------------------------------------------------------- 
  Public Function MaxFct(ByVal tabList() As Integer)
    Dim result As Integer = 0
    For i As Integer = 0 To UBound(tabList)
      ' The first entry seeds the result, so a list of only negatives still returns its
      ' largest; an empty list returns 0.
      If i = 0 Then result = tabList(i)
      If result < tabList(i) Then
        result = tabList(i)
      End If
    Next
    Return result
  End Function

#End Region
#Region "Save Data to file"
  '-------------------------------------------------------------------------------- 
  ' Save the logged events (DB file)
  '--------------------------------------------------------------------------------
  Private Sub SaveDataFile_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles SaveDB.Click
    Dim fsw As StreamWriter

    Dim result As DialogResult = SaveFileDialog1.ShowDialog()
    If result = Windows.Forms.DialogResult.OK Then
      ' False overwrites any existing file, and Encoding.Default uses the system code page.
      fsw = New StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.Default)
      fsw.WriteLine("Start Time:;" & _SeqStartTxt)
      fsw.WriteLine("Stop Time:;" & _SeqStopTxt)

      fsw.WriteLine("")
      fsw.WriteLine("#Line;#Action;TimeCode;Behaviour")
      ' Entries 1 through 10000 of _BDD follow the header, one per line; entry 0 is not written.
      For i = 1 To 10000
        fsw.WriteLine(_BDD(i))
      Next
      fsw.Close()
    End If
  End Sub

#End Region
End Class
