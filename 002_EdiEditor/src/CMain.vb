' Starts the application by reading license details. Only for a full license or a trial with days
' left does it load the EDI definition file into the shared schema reader and run the main form.
' The shared fields keep the license results and schema for the rest of the program. Any exception
' during startup or while the form runs is reported by AppException.
Imports Calvirix.Edi.BinFile
Imports Calvirix.Util.LicFile

Public Class CMain
  Public Shared gsProduct As String
  Public Shared gsBuyer As String
  Public Shared goSchema As clsReadBinFiles
  Public Shared goTemplates As ArrayList
  Public Shared gbTrial As Boolean = True

  <STAThread()>
  Public Shared Sub main()
    Try
      Dim sError As String = ""
      Dim nDays As Integer = 0
      CLicense.Info2(gsBuyer, gsProduct, goTemplates, gbTrial, nDays, sError)
      If sError.Length = 0 Then
        ' A non-trial license runs regardless of nDays, while a trial with 0 days left stops with
        ' "Trial expired."
        If Not gbTrial Or nDays > 0 Then
          goSchema = New clsReadBinFiles
          ' goSchema must exist before SetupDefFile, which adds the definition file to it.
          SetupDefFile()
          Application.Run(New FMain)
        Else
          gfError("Trial expired.")
        End If
      Else
        gfError("Could not retrieve license information:" & vbCrLf & sError)
      End If
    Catch ex As Exception
      AppException(ex)
    End Try
  End Sub

  Private Shared Sub SetupDefFile()
    Dim sEdiDef As String = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
    sEdiDef += "EdiDef.bin"

    If IO.File.Exists(sEdiDef) = False Then
      Throw New Exception("Missing EDI definition file:" & sEdiDef)
    End If
    If Not goSchema.AddBinFile(sEdiDef) Then
      Throw New Exception("Could not read EDI definition file:" & sEdiDef)
    End If
  End Sub

  Public Shared Sub AppException(ByVal e As Exception)
    Dim sMsg As String = "Error:" & e.Message & vbCrLf & vbCrLf _
                         & "Please contact support@edisupport.example for help." & vbCrLf & vbCrLf _
                         & e.ToString & vbCrLf & vbCrLf _
                         & "Function:" & e.TargetSite.Name & vbCrLf _
                         & "Stack:" & e.StackTrace
    Dim sCaption As String
    Dim ver As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version()
    sCaption = "EDI Editor " & ver.Major & "." & ver.Minor & "." _
               & Format(ver.Revision, "0000")
    ver = Nothing
    MessageBox.Show(sMsg, sCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
  End Sub
End Class
