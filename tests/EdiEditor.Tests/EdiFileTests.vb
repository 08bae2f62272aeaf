''' <summary>
''' clsCheckEdiFile finding the delimiters, and clsEdiFileIO splitting a file into segments.
''' </summary>
Public Class EdiFileTests

    ''' <summary>
    ''' WriteAllText adds no line break, so the file holds exactly sText.
    ''' </summary>
    Private Shared Function TempFile(ByVal sText As String) As String
        Dim sFile As String = Path.GetTempFileName()
        File.WriteAllText(sFile, sText)
        Return sFile
    End Function

    <Fact>
    Public Sub IsaHeaderGivesTheDelimiters()
        Dim oEdi As New CEdiParam
        Dim sError As String = Nothing
        ' The delimiters come from the sample's ISA header: * between elements, : between
        ' composite parts, and ~ between segments.
        clsCheckEdiFile.IsEdiFile(Path.Combine(Ui.DataDir, "claim837.edi"), oEdi, sError)
        Assert.Equal("", sError)
        Assert.Equal("*"c, oEdi.cDe)
        Assert.Equal(":"c, oEdi.cCe)
        Assert.Equal("~"c, oEdi.cSe)
    End Sub

    <Theory>
    <InlineData("ISA*00*short~", "too small")>
    <InlineData("GS*HC*SENDER*RECEIVER*20261216*1200*1*X*005010X222A1~ST*837*0001~BHT*0019*00*0123*20261216*1200*CH~SE*3*0001~GE*1*1~", "exchange header")>
    Public Sub OtherFilesAreRefusedWithDefaultDelimiters(ByVal sText As String, ByVal sWhy As String)
        Dim oEdi As New CEdiParam
        Dim sError As String = Nothing
        clsCheckEdiFile.IsEdiFile(TempFile(sText), oEdi, sError)
        Assert.Contains(sWhy, sError)
        ' A refused file leaves the defaults in place: CR as segment separator and * as element
        ' separator.
        Assert.Equal(ControlChars.Cr, oEdi.cSe)
        Assert.Equal("*"c, oEdi.cDe)
    End Sub

    <Fact>
    Public Sub MissingFileIsRefused()
        Dim sError As String = Nothing
        clsCheckEdiFile.IsEdiFile(Path.Combine(Ui.DataDir, "none.edi"), New CEdiParam, sError)
        Assert.StartsWith("File does not exits", sError)
    End Sub

    ''' <summary>
    ''' Each case has a blank segment, a whitespace-only segment and line breaks around the
    ''' segments. The result must still be exactly three segments, with spaces and line breaks
    ''' dropped.
    ''' </summary>
    <Theory>
    <InlineData("A*1~B*2~" & vbCrLf & "~ ~C*3", "~"c)>
    <InlineData("A*1" & vbCrLf & "B*2" & vbLf & vbCr & "   " & vbCr & "C*3" & vbCrLf, ControlChars.Cr)>
    Public Sub SegmentsSplitAndBlankOnesAreSkipped(ByVal sText As String, ByVal cSe As Char)
        Dim oFile As New clsEdiFileIO
        ' Open returns the file's size, which here equals the character count because the text is
        ' plain ASCII.
        Assert.Equal(sText.Length, oFile.Open(TempFile(sText), cSe))
        Dim aSegments As New List(Of String)
        Dim s As String = oFile.GetSegment
        Do Until s Is Nothing
            aSegments.Add(s)
            s = oFile.GetSegment
        Loop
        Assert.Equal({"A*1", "B*2", "C*3"}, aSegments)
    End Sub

End Class
