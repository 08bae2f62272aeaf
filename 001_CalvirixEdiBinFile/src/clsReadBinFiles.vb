''' <summary>
''' Holds the templates of the definition files loaded with AddBinFile. A definition file is plain
''' text: each template begins with a header line [NAME.EXT*Description] and its schema lines
''' follow. ReadTemplateFile picks the template that the next clsTreeS.BuildSchemaTree builds.
''' </summary>
Public Class clsReadBinFiles

    Private moTemplates As New ArrayList   ' header "NAME.EXT*Description" of each template
    Private moLines As New ArrayList       ' one ArrayList of schema lines per template

    ''' <summary>
    ''' Lines of the template read last by any instance; clsTreeS builds from them.
    ''' </summary>
    Friend Shared gaTemplate As ArrayList

    Public Function AddBinFile(ByVal sFile As String) As Boolean
        Dim aHeaders As New ArrayList
        Dim aTemplates As New ArrayList
        Dim aLines As ArrayList = Nothing
        Try
            For Each sLine As String In IO.File.ReadAllLines(sFile)
                sLine = sLine.Trim
                If sLine.StartsWith("[") Then
                    ' A header needs its closing bracket and a name with an extension.
                    If Not sLine.EndsWith("]") OrElse sLine.Split("*"c)(0).IndexOf("."c) < 0 Then Return False
                    aHeaders.Add(sLine.Substring(1, sLine.Length - 2))
                    aLines = New ArrayList
                    aTemplates.Add(aLines)
                ElseIf sLine.Length > 0 Then
                    ' Schema lines before the first header belong to no template.
                    If aLines Is Nothing Then Return False
                    aLines.Add(sLine)
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        If aHeaders.Count = 0 Then Return False
        moTemplates.AddRange(aHeaders)
        moLines.AddRange(aTemplates)
        Return True
    End Function

    Public Function GetTemplatesWithDescription(ByVal sExt As String, ByRef sDocs() As String) As Integer
        Dim aDocs As New ArrayList
        For Each sHeader As String In moTemplates
            If IO.Path.GetExtension(sHeader.Split("*"c)(0)).Equals("." & sExt, StringComparison.OrdinalIgnoreCase) Then
                aDocs.Add(sHeader)
            End If
        Next
        sDocs = CType(aDocs.ToArray(GetType(String)), String())
        Return aDocs.Count
    End Function

    Public Function ReadTemplateFile(ByVal sName As String, ByRef sErr As String) As Boolean
        For i As Integer = 0 To moTemplates.Count - 1
            If CStr(moTemplates(i)).Split("*"c)(0).Equals(sName, StringComparison.OrdinalIgnoreCase) Then
                gaTemplate = CType(moLines(i), ArrayList)
                sErr = ""
                Return True
            End If
        Next
        sErr = "No template " & sName & " in the EDI definition files."
        Return False
    End Function

End Class
