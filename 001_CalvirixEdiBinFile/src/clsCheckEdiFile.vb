Public Class clsCheckEdiFile

   ''' <summary>
   ''' 	Determines if a file is an EDI file or not
   ''' </summary>
   ''' <param name="sFile">The file to check.</param>
   ''' <param name="oEdi">EDI parameter object.
   ''' 	This method populates the following fields in the EDI parameters object: cDE, cSE and
   ''' 	cCE.
   ''' </param>
   ''' <param name="sError">Error description if there is an error in EDI file or reading it or another problem.</param>
   ''' <remarks>
   ''' 	EDI files have an "exchange header" segment that begins with "ISA".  This method
   ''' 	checks to see if the file has such a "header".
   ''' </remarks>
   Public Shared Sub IsEdiFile(ByVal sFile As String, ByVal oEdi As CEdiParam, ByRef sError As String)
      sError = ""

      '----- Default EDI delimiters -----
      With oEdi
         ' These defaults stay in place on every error return, so the caller always gets usable
         ' delimiters.
         .cSe = ControlChars.Cr
         .cDe = "*"
         .cCe = ":"
      End With

      Try
         If System.IO.File.Exists(sFile) Then
            Dim oFileInfo As System.IO.FileInfo
            oFileInfo = My.Computer.FileSystem.GetFileInfo(sFile)
            ' Positions 104 and 105 are read below, so at least 106 characters are needed. With
            ' ASCII, one byte is one character.
            If oFileInfo.Length > 105 Then
               Dim oStream As System.IO.StreamReader
               oStream = My.Computer.FileSystem.OpenTextFileReader(sFile, System.Text.Encoding.ASCII)
               ' A bound of 105 gives 106 elements, indices 0 to 105.
               Dim cBuf(105) As Char
               oStream.Read(cBuf, 0, 106)
               oStream.Close()
               Dim sHdr As String = New String(cBuf, 0, 3)
               If sHdr.ToUpper = "ISA" Then
                  With oEdi
                     ' The character right after "ISA" is the element separator. Index 104 holds
                     ' the component separator and index 105 the segment terminator.
                     .cDe = cBuf(3)
                     .cCe = cBuf(104)
                     .cSe = cBuf(105)
                  End With

               Else
                  sError = "Input file does not contain an exchange header (ISA)."
                  Return
               End If
            Else
               sError = "This file is too small to be an EDI file."
               Return
            End If

         Else
            sError = "File does not exits:" & sFile
            Return
         End If

      Catch e As Exception
         sError = "Could not read input file. Error:" & e.Message
      End Try

   End Sub
End Class
