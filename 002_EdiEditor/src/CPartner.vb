' Stores per-partner EDI envelope settings as small text files beside the executable, and builds
' the ISA/IEA, GS/GE and ST/SE element arrays from a CEdiParam. Write turns the ISA, GS and ST
' arrays into three joined lines after backing up the old file. Read loads those three lines back,
' falling back to the Default file, and parses them in order into the same CEdiParam. The ISA line
' must be parsed first because it sets the separator characters that the GS and ST lines are split
' on. FixLength and FixLengthNo pad and cut the fixed-width ISA fields.
Imports System.IO

' 處理Trading Partners with default values
''' <summary>
''' Shared members only; the private constructor keeps it from being created.
''' </summary>
Public Class CPartner
#Region "Class Variables"
    ''' <summary>
    ''' GetAll compares this against the upper-cased extension, so it must stay upper case;
    ''' partnerFile appends it exactly as written.
    ''' </summary>
    Private Const MsPartnerExt As String = ".TDP"
    Private Const MsDefaultPartner As String = "Default"
#End Region

    Private Sub New()

    End Sub

#Region "PartnerFile"
    ' 取出partners清單
    Public Shared Function GetAll() As ArrayList
        Dim oList As New ArrayList()
        Dim sPath As String = My.Application.Info.DirectoryPath
        Try
            Dim oDir As New DirectoryInfo(sPath)
            Dim oFI As FileInfo
            ' Each file in the executable's directory whose extension matches, in any case, adds
            ' its name without the extension. For example, "Acme.tdp" adds "Acme". Subdirectories
            ' are not searched.
            For Each oFI In oDir.GetFiles
                Dim sExt As String = System.IO.Path.GetExtension(oFI.Name)
                If sExt.ToUpper = MsPartnerExt Then
                    Dim sP As String = System.IO.Path.GetFileName(oFI.Name)
                    Dim sPName As String = sP.Substring(0, sP.Length - MsPartnerExt.Length)
                    oList.Add(sPName)
                End If
            Next
        Catch ex As Exception
            ' On failure the message goes to CUtil.gfInfo, and the names already collected are
            ' still returned.
            CUtil.gfInfo("Could not get EDI setting:" & ex.Message)
        End Try

        Return oList
    End Function

    ' 檢查Partner 設定檔是否存在
    Public Shared Function Exists(ByVal sPartner As String) As Boolean
        ' This checks only the partner's own file; Read would still fall back to Default.TDP when
        ' it returns False.
        Dim sFile As String = partnerFile(sPartner)
        Return File.Exists(sFile)
    End Function
#End Region

    ' 讀Partner設定檔
    Public Shared Sub Read(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam, _
            ByVal sPartner As String, ByRef sError As String)
        sError = ""
        Dim sr As StreamReader = Nothing
        Try
            Dim sFile As String = partnerFile(sPartner)
            ' A missing partner file falls back to Default.TDP, so a new partner starts from the
            ' default values. sError is set only when neither file exists.
            If Not File.Exists(sFile) Then
                sFile = partnerFile(MsDefaultPartner)
            End If

            If File.Exists(sFile) Then
                sr = My.Computer.FileSystem.OpenTextFileReader(sFile)

                ' 行1: ISA 行2: GS 行3: ST
                Dim sIsa As String = sr.ReadLine
                Dim sGs As String = sr.ReadLine
                Dim sSt As String = sr.ReadLine

                ' If the file has fewer than three lines, one of these is Nothing and the
                ' CEdiParam is left untouched. After this check, the character at index 3 of the
                ' ISA line is taken as cDe, because ParserISA splits on cDe. An ISA line shorter
                ' than four characters throws there, and the message ends up in sError.
                If sIsa Is Nothing Or sGs Is Nothing Or sSt Is Nothing Then
                    sError = "Invalid partner file:" & sFile
                    Exit Sub
                End If

                ' 設定de 
                oEDI.cDe = sIsa.ToCharArray()(3)
                ' ISA行
                If Not ParserISA(sIsa, oEDI) Then
                    sError = "Invalid Transmission line in partner file:" & sFile
                    Exit Sub
                End If

                ' GS行
                If Not ParserGS(sGs, oEDI) Then
                    ' ParserGS and ParserST copy only identifier fields; the dates, times and
                    ' control numbers in those lines are not read back.
                    sError = "Invalid Functional Group line in partner file:" & sFile
                    Exit Sub
                End If

                ' ST行
                If Not ParserST(sSt, oEDI) Then
                    sError = "Invalid Transaction line in partner file:" & sFile
                    Exit Sub
                End If
            Else
                sError = "Could not find partner settings file."
            End If
        Catch ex As Exception
            ' Any exception lands here as the message, and the CEdiParam may already be partly
            ' filled.
            sError = ex.Message
        Finally
            ' This also runs on the early Exit Sub paths, so the reader is closed whichever check
            ' fails.
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try
    End Sub

    ' 存檔partner profile
    Public Shared Sub Write(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam, _
            ByVal sPartner As String, ByRef sError As String)
        sError = ""
        Dim sFile As String = partnerFile(sPartner)
        ' The backup name is the full file name plus ".bak", e.g. "Acme.TDP.bak".
        Dim sFileBak As String = sFile & ".bak"

        ' 先移除.bak檔, 再備份partner檔
        Try
            ' Only one backup is kept: the old backup is deleted, then the current file is renamed
            ' to it. If either step throws, sError is set and nothing new is written.
            If File.Exists(sFileBak) Then
                File.Delete(sFileBak)
            End If
            If File.Exists(sFile) Then
                File.Move(sFile, sFileBak)
            End If
        Catch ex As Exception
            sError = ex.Message
        End Try
        If sError.Length > 0 Then
            Exit Sub
        End If

        Dim sw As StreamWriter = Nothing
        Try
            ' False overwrites the file. The three lines must stay in ISA, GS, ST order because
            ' Read expects exactly that order.
            sw = My.Computer.FileSystem.OpenTextFileWriter(sFile, False)
            sw.WriteLine(ISA(oEDI))
            sw.WriteLine(GS(oEDI))
            sw.WriteLine(ST(oEDI))
        Catch ex As Exception
            sError = ex.Message
        Finally
            If sw IsNot Nothing Then
                sw.Close()
            End If
        End Try
    End Sub

    ' De settings
#Region "ISA"
    Public Shared Sub ISA(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam, _
            ByRef aDE As String())
        ' ReDim(16) gives the 17 elements that ParserISA requires. Elements 5 and 6 come from
        ' application settings and 9, 10 and 13 are current or counter values; ParserISA does not
        ' read any of them back.
        ReDim aDE(16)
        aDE(0) = "ISA"
        aDE(1) = FixLength(oEDI.sIsaAuthoQualifier, 2, Chr(32))
        aDE(2) = FixLength(oEDI.sIsaAuthoInfo, 10, Chr(32))
        aDE(3) = FixLength(oEDI.sIsaSecurityQualifier, 2, Chr(32))
        aDE(4) = FixLength(oEDI.sIsaSecurityInfo, 10, Chr(32))
        aDE(5) = FixLength(My.Settings.EdiMyAddrQualifier, 2, Chr(32))
        aDE(6) = FixLength(My.Settings.EdiMyAddr, 15, Chr(32))
        aDE(7) = FixLength(oEDI.sIsaHerAddrQualifier, 2, Chr(32))
        aDE(8) = FixLength(oEDI.sIsaHerAddr, 15, Chr(32))
        aDE(9) = EdiDate()
        aDE(10) = EdiTime()
        aDE(11) = FixLength(oEDI.sIsaInterchangeStandard, 1, Chr(32))
        ' The version is left-padded with zeros to five characters, e.g. "401" becomes "00401".
        aDE(12) = FixLengthNo(oEDI.sIsaInterchangeVersion, 5)
        ' This keeps the last nine digits and zero-pads shorter values, e.g. 42 becomes
        ' "000000042".
        aDE(13) = FixLengthNo(oEDI.nIsaNo, 9)
        aDE(14) = FixLength(oEDI.sIsaAckRequested, 1, Chr(32))
        aDE(15) = FixLength(oEDI.sIsaTestProduction, 1, Chr(32))
        ' The last element is the single cCe character, which ParserISA reads back from index 104.
        aDE(16) = oEDI.cCe
    End Sub

    ' Ending IEA
    Public Shared Sub IEA(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam, _
            ByRef aDE As String())
        ReDim aDE(2)
        aDE(0) = "IEA"
        aDE(1) = "1"
        ' Nine digits, as ISA element 13, which it must match.
        aDE(2) = FixLengthNo(oEDI.nIsaNo, 9)
    End Sub
#End Region

#Region "GS/GE"
    ' Functional Group
    Public Shared Sub GS(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam, _
            ByRef aDE As String())
        ReDim aDE(8)
        aDE(0) = "GS"
        ' Only the group ID is fitted to a width; the other GS elements are written as stored,
        ' with no length check.
        aDE(1) = FixLength(oEDI.sGsFunctionalGroupID, 2, Chr(32))
        aDE(2) = oEDI.sGsMyAppID
        aDE(3) = oEDI.sGsHerAppID
        aDE(4) = EdiDate()
        aDE(5) = EdiTime()
        ' The control number is written unpadded, and GE element 2 repeats it the same way.
        aDE(6) = oEDI.nGsNo.ToString
        aDE(7) = oEDI.sGsAgencyCode
        aDE(8) = oEDI.sGsIndustryVersionID
    End Sub

    ' Ending GE
    Public Shared Sub GE(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam, _
            ByRef aDE As String())
        ReDim aDE(2)
        aDE(0) = "GE"
        ' The count is always "1", so each GE closes exactly one group.
        aDE(1) = "1"
        aDE(2) = oEDI.nGsNo.ToString
    End Sub
#End Region

#Region "ST/SE"
    ' Transaction
    Public Shared Sub ST(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam, _
            ByRef aDE As String())
        ReDim aDE(2)
        aDE(0) = "ST"
        aDE(1) = FixLength(oEDI.sStTransactionId, 3, Chr(32))
        aDE(2) = oEDI.nStNo.ToString
    End Sub

    ' Ending SE
    Public Shared Sub SE(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam, _
            ByRef aDE As String())
        ReDim aDE(2)
        aDE(0) = "SE"
        aDE(1) = "1"
        aDE(2) = oEDI.nStNo.ToString
    End Sub
#End Region

#Region "呼叫用DE Getters"
    ' de utils =============================================
    ' system current date YYMMDD
    Private Shared Function EdiDate() As String
        ' Each call reads the clock separately, so ISA and GS built across a minute boundary can
        ' carry different times.
        Return Format(DateTime.Now, "yyMMdd")
    End Function

    ' system current time HHMM
    Private Shared Function EdiTime() As String
        Return Format(DateTime.Now, "HHmm")
    End Function

    ' 轉成ISA行
    Private Shared Function ParserISA(ByVal sLine As String, _
            ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam) As Boolean
        Dim blRc As Boolean = False
        ' Exactly 17 parts are required, "ISA" plus 16 elements. A field containing cDe or a
        ' missing separator causes the line to be rejected.
        Dim asDE As String() = sLine.Split(oEDI.cDe)
        If asDE.Length = 17 Then
            With oEDI
                .sIsaAuthoQualifier = asDE(1)
                .sIsaAuthoInfo = asDE(2)
                .sIsaSecurityQualifier = asDE(3)
                .sIsaSecurityInfo = asDE(4)
                .sIsaHerAddrQualifier = asDE(7)
                .sIsaHerAddr = asDE(8)
                .sIsaInterchangeStandard = asDE(11)
                .sIsaInterchangeVersion = asDE(12)
                .sIsaAckRequested = asDE(14)
                .sIsaTestProduction = asDE(15)
            End With

            ' de: 3, ce: 104, se: 105
            Dim cs As Char() = sLine.ToCharArray()
            ' These positions follow from the widths ISA writes. "ISA" is 3 characters, elements 1
            ' to 15 total 85, and there are 16 separators, so cCe sits at index 3+85+16=104 and
            ' the terminator text begins at 105.
            If cs.Length >= 106 Then
                oEDI.cDe = cs(3)
                oEDI.cCe = cs(104)
                Dim sSe As String = asDE(16)
                ' Element 16 holds cCe followed by the terminator text that ISA(oEDI) appended.
                ' Dropping the first character leaves that text, so ">CR" gives "CR" and ">07"
                ' gives 7. A part of two characters or fewer means a literal terminator at index
                ' 105.
                If sSe.Length > 2 Then
                    sSe = sSe.Substring(1, sSe.Length - 1)
                    sSe = sSe.ToUpper()
                    If sSe = "CR" Then
                        oEDI.cSe = Microsoft.VisualBasic.vbCr
                    ElseIf sSe = "LF" Then
                        oEDI.cSe = Microsoft.VisualBasic.vbLf
                    Else
                        Dim nS As Integer
                        If Int32.TryParse(sSe, nS) Then
                            ' Codes of 128 or more, and text that is not a number, both fall back
                            ' to carriage return.
                            If nS < 128 Then
                                oEDI.cSe = Chr(nS)
                            Else
                                oEDI.cSe = vbCr
                            End If
                        Else
                            oEDI.cSe = vbCr
                        End If
                    End If
                Else
                    oEDI.cSe = cs(105)
                End If
                blRc = True
            End If
        End If
        Return blRc
    End Function

    ' 轉成GS行
    Private Shared Function ParserGS(ByVal sLine As String, _
            ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam) As Boolean
        Dim blRc As Boolean = False
        Dim asDE As String() = sLine.Split(oEDI.cDe)
        ' Nine parts are required, matching what GS writes; parts 4 to 6 (date, time, number) are
        ' skipped.
        If asDE.Length = 9 Then
            With oEDI
                .sGsFunctionalGroupID = asDE(1)
                .sGsMyAppID = asDE(2)
                .sGsHerAppID = asDE(3)
                .sGsAgencyCode = asDE(7)
                .sGsIndustryVersionID = asDE(8)
            End With
            blRc = True
        End If
        Return blRc
    End Function

    ' 轉成ST行
    Private Shared Function ParserST(ByVal sLine As String, _
            ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam) As Boolean
        Dim blRc As Boolean = False
        Dim asDE As String() = sLine.Split(oEDI.cDe)
        ' Only the transaction ID is kept; the control number in part 2 is ignored.
        If asDE.Length = 3 Then
            oEDI.sStTransactionId = asDE(1)
            blRc = True
        End If
        Return blRc
    End Function

    ' 分隔符設定轉成字串
    Private Shared Function ISA(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam) As String
        Dim sDe As String
        Dim asDE As String() = Nothing
        ISA(oEDI, asDE)

        ' The terminator is appended right after cCe with no separator. LF and CR are written as
        ' those words, other control characters as "0" plus their code (7 gives "07"), and
        ' anything else as itself. ParserISA reverses this.
        If oEDI.cSe = vbLf Then
            sDe = "LF"
        ElseIf oEDI.cSe = vbCr Then
            sDe = "CR"
        Else
            If Char.IsControl(oEDI.cSe) Then
                sDe = "0" & Asc(oEDI.cSe).ToString
            Else
                sDe = oEDI.cSe.ToString
            End If
        End If
        Return Join(asDE, oEDI.cDe.ToString) & sDe
    End Function

    Private Shared Function GS(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam) As String
        Dim asDE As String() = Nothing
        GS(oEDI, asDE)
        Return Join(asDE, oEDI.cDe.ToString)
    End Function

    Private Shared Function ST(ByVal oEDI As Calvirix.Edi.BinFile.CEdiParam) As String
        Dim asDE As String() = Nothing
        ST(oEDI, asDE)
        Return Join(asDE, oEDI.cDe.ToString)
    End Function


    ' de utils end=========================================


    ' fix length, pad with pad, cut if over length
    Private Shared Function FixLength(ByVal sValue As String, _
           ByVal nFix As Integer, ByVal cPad As Char) As String
        ' Nothing becomes empty. The trimmed value is cut to nFix characters or right-padded with
        ' cPad, e.g. "ZZ" at width 15 gives "ZZ" plus 13 spaces.
        If sValue Is Nothing Then
            sValue = ""
        Else
            sValue = sValue.Trim()
        End If

        If sValue.Length > nFix Then
            Return sValue.Substring(0, nFix)
        End If

        For i As Integer = sValue.Length + 1 To nFix
            sValue &= Char.ToString(cPad)
        Next
        Return sValue
    End Function

    ' cut if over nFix len
    Public Shared Function FixLengthNo(ByVal nValue As Long, _
           ByVal nFix As Integer) As String
        ' This keeps the rightmost nFix digits and left-pads shorter values with zeros, e.g.
        ' 1234567890 at width 9 gives "234567890".
        Dim sValue As String = nValue.ToString()
        If sValue.Length > nFix Then
            Return sValue.Substring(sValue.Length - nFix, nFix)
        End If

        For i As Integer = sValue.Length + 1 To nFix
            sValue = "0" + sValue
        Next
        Return sValue
    End Function

    Private Shared Function FixLengthNo(ByVal sValue As String, _
           ByVal nFix As Integer) As String
        ' Unlike the Long overload, an over-long string keeps its leftmost nFix characters.
        If sValue Is Nothing Then
            sValue = ""
        Else
            sValue = sValue.Trim()
        End If

        If sValue.Length > nFix Then
            Return sValue.Substring(0, nFix)
        End If

        For i As Integer = sValue.Length + 1 To nFix
            sValue = "0" + sValue
        Next
        Return sValue
    End Function

    ' Partner檔名
    Private Shared Function partnerFile(ByVal sPartner As String) As String
        ' Partner names map directly to file names in the executable's directory, e.g. "Acme" maps
        ' to "Acme.TDP" there.
        Return Path.Combine(My.Application.Info.DirectoryPath, _
        sPartner & MsPartnerExt)
    End Function


#End Region

End Class
