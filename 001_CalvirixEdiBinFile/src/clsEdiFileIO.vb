''' <summary>
''' Reads a whole text file into memory, then hands out one segment at a time by moving a shared
''' cursor past each separator. Open must run first, because it stores the separator, loads the text
''' and resets the cursor. GetSegment calls NextLine again and again, skips pieces that are blank or
''' only whitespace, and returns Nothing when the text runs out.
''' </summary>
Public Class clsEdiFileIO

   Private mcSeparator As Char
   Private msInput As String
   Private mnTotal As Integer
   Private mnCurrent As Integer

   Public ReadOnly Property FileSize() As Integer
      Get
         Return mnTotal
      End Get
   End Property


   Public ReadOnly Property PercentDone() As Single
      Get
         ' This is a fraction, not a percentage: 50 characters read out of 200 gives 0.25.
         Return mnCurrent / mnTotal
      End Get
   End Property


   Public Function Open(ByVal sFile As String, ByVal c As Char) As Long
      mcSeparator = c
      mnTotal = 0
      Try
         Dim oStream As System.IO.StreamReader
         oStream = New System.IO.StreamReader(sFile)
         msInput = oStream.ReadToEnd
         mnTotal = msInput.Length
         mnCurrent = 0
         oStream.Close()

      Catch ex As Exception
         ' When the read fails, the user sees the message and Open returns 0.
         MsgBox("Error:" & ex.Message)
      End Try
      Return mnTotal
   End Function


   Public Function GetSegment() As String
      Dim sSegment As String = ""
      Dim i As Integer

      Do
         sSegment = NextLine()
         If sSegment Is Nothing Then Exit Do
         If sSegment.Length > 0 Then
            For i = 0 To sSegment.Length - 1
               If Not Char.IsWhiteSpace(sSegment.Chars(i)) Then GoTo NOW_HAVE_SEGMENT
            Next i
         End If
      Loop

NOW_HAVE_SEGMENT:
      Return sSegment
   End Function


   Private Function NextLine() As String
      Dim nBegin As Integer
      Dim c As Char


      'Get past header CrLf's
      While (mnCurrent < mnTotal)
         c = msInput.Chars(mnCurrent)
         ' Leading CR and LF characters are skipped, so a separator followed by a line break does
         ' not produce an empty segment.
         If (c = ControlChars.Cr) Or (c = ControlChars.Lf) Then
            mnCurrent = mnCurrent + 1
         Else
            Exit While
         End If
      End While
      If mnCurrent >= mnTotal Then Return Nothing

      nBegin = mnCurrent

      If mcSeparator = ControlChars.Cr Or mcSeparator = ControlChars.Lf Then
         'Get to header CrLf's
         While (mnCurrent < mnTotal)
            c = msInput.Chars(mnCurrent)
            If (c = ControlChars.Cr) Or (c = ControlChars.Lf) Then Exit While
            mnCurrent = mnCurrent + 1
         End While

      Else
         'Get to separator
         While mnCurrent < mnTotal
            If msInput.Chars(mnCurrent) = mcSeparator Then Exit While
            mnCurrent = mnCurrent + 1
         End While
      End If

      ' The separator is left out of the result. For "ISA*1~GS*2~" with "~", the first call
      ' returns "ISA*1" and leaves the cursor at 6, just past the separator.
      NextLine = msInput.Substring(nBegin, mnCurrent - nBegin)
      mnCurrent = mnCurrent + 1
   End Function
End Class
