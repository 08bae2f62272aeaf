''' <summary>
''' The definition file's templates and the schema trees built from them.
''' </summary>
Public Class DefinitionTests

    ''' <summary>
    ''' Loads EdiDef.bin from the test's base directory. AddBinFile returns False for a missing
    ''' file, a header without its closing bracket or a name extension, a schema line before the
    ''' first header, or a file with no header, so any of these fails the test here.
    ''' </summary>
    Private Shared Function Shipped() As clsReadBinFiles
        Dim oDef As New clsReadBinFiles
        Assert.True(oDef.AddBinFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EdiDef.bin")))
        Return oDef
    End Function

    ''' <summary>
    ''' First throws when no child's text starts with sText, so a missing node ends the test with an
    ''' exception rather than a failed assert. The cast also requires that child to be a clsNodeS.
    ''' </summary>
    Private Shared Function Child(ByVal nd As TreeNode, ByVal sText As String) As clsNodeS
        Return CType(nd.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.StartsWith(sText)), clsNodeS)
    End Function

    <Fact>
    Public Sub ShippedTemplatesAreListed()
        Dim oDef As clsReadBinFiles = Shipped()
        Dim sDocs() As String = Nothing
        ' The extension of each header's name part (before the *) is compared with "." & sExt, so
        ' two templates match, and the full headers come back with their descriptions.
        Assert.Equal(2, oDef.GetTemplatesWithDescription("TXT", sDocs))
        Assert.Equal({"FreeForm.TXT*Free Form EDI", "HIPAA-837P.TXT*Health Care Claim: Professional (reduced)"}, sDocs)
        Assert.Equal(0, oDef.GetTemplatesWithDescription("DOC", sDocs))
        Dim sErr As String = ""
        ' Only the name part is matched, so an unknown name returns False and sErr names the
        ' template.
        Assert.False(oDef.ReadTemplateFile("HIPAA-835.TXT", sErr))
        Assert.Contains("HIPAA-835.TXT", sErr)
        Assert.True(oDef.ReadTemplateFile("FreeForm.TXT", sErr))
        Dim sFile As String = Path.GetTempFileName()
        ' The first non-blank line comes before any header, so AddBinFile returns False. It adds
        ' templates only after the whole file has parsed, so X.TXT is never added.
        File.WriteAllText(sFile, "A??*LS*0000*1**Root" & vbCrLf & "[X.TXT*X]")
        Assert.False(oDef.AddBinFile(sFile))
        ' ReadAllLines throws for a file that does not exist; AddBinFile catches it and returns
        ' False.
        Assert.False(oDef.AddBinFile(sFile & ".none"))
        File.WriteAllLines(sFile, {"[EXTRA.TXT*Extra]", "A??*LS*0000*1**Root", "A??*LE"})
        Assert.True(oDef.AddBinFile(sFile))
        ' Matching ignores case, so "txt" finds the two shipped templates plus EXTRA.TXT: 2 + 1 =
        ' 3.
        Assert.Equal(3, oDef.GetTemplatesWithDescription("txt", sDocs))
    End Sub

    <Fact>
    Public Sub ClaimSchemaTreeHasItsLoopsKeysAndComposites()
        Dim sErr As String = ""
        ' ReadTemplateFile sets the shared gaTemplate that BuildSchemaTree reads, so it must run
        ' first.
        Assert.True(Shipped().ReadTemplateFile("HIPAA-837P.TXT", sErr))
        Dim tvS As New TreeView
        Dim ndRoot As clsNodeS = clsTreeS.BuildSchemaTree(tvS, sErr, "HIPAA-837P")
        Assert.Equal("", sErr)
        Assert.Same(ndRoot, tvS.Nodes(0))
        Assert.Equal(SDNode.Root, ndRoot.SnodeType)
        Dim ndIsa As clsNodeS = Child(ndRoot, "Loop 0001")
        Assert.Equal(SDNodeLs.ISA, ndIsa.SnodeLsType)
        Assert.Equal(16, Child(ndIsa, "ISA").Nodes.Count)
        Dim ndSt As clsNodeS = Child(Child(ndIsa, "Loop 0002"), "Loop 0003")
        Assert.Equal({"ST Transaction Set Header", "BHT Beginning of Hierarchical Transaction", "E Loops-Submitter and Receiver",
                      "HL Hierarchical Levels", "SE Transaction Set Trailer"}, ndSt.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Dim ndHls As clsNodeS = Child(ndSt, "HL ")
        ' The HLS picks its child loop by element 3 of the HL segment, and the three keys are
        ' checked next.
        Assert.Equal(3, ndHls.KeyDEPosition)
        Assert.Equal({"20", "22", "23"}, ndHls.Nodes.Cast(Of clsNodeS).Select(Function(n) n.Key))
        Assert.Equal({"41", "40"}, Child(ndSt, "E Loops").Nodes.Cast(Of clsNodeS).Select(Function(n) n.Key))
        Dim ndClaim As clsNodeS = Child(CType(ndHls.Nodes(1), clsNodeS), "Loop 2300")
        Dim ndEss As clsNodeS = Child(ndClaim, "E Segments")
        ' The ESS picks REF children by element 1.
        Assert.Equal(1, ndEss.KeyDEPosition)
        Assert.Equal({"F8", "EA", "G1"}, ndEss.Nodes.Cast(Of clsNodeS).Select(Function(n) n.Key))
        ' Nodes(4) is CLM's fifth DE. Its sub-element lines are gathered by AddSubDataElement.
        Dim ndComposite As clsNodeS = CType(Child(ndClaim, "CLM").Nodes(4), clsNodeS)
        Assert.Equal(EdiDataType.EdiCompositeDE, ndComposite.DeDataType)
        Assert.Equal(3, ndComposite.moSubDE.Count)
        Dim ndProvider As clsNodeS = Child(CType(ndHls.Nodes(0), clsNodeS), "Loop 2010AA")
        ' An LS with its own key: the segment that starts it needs element 1 equal to "85".
        Assert.Equal("85", ndProvider.Key)
        Assert.Equal(1, ndProvider.KeyDEPosition)
    End Sub

    <Theory>
    <InlineData("BAD", "BAD line 3 (NM101*01*Q*ID*2*3*Code)")>
    <InlineData("END", "END line 2 (A??*ELE)")>
    <InlineData("OPEN", "OPEN line 1 (A??*LS*0000*1**Root)")>
    Public Sub BadTemplatesBuildNoTree(ByVal sName As String, ByVal sWhere As String)
        Dim sFile As String = Path.GetTempFileName()
        File.WriteAllLines(sFile, {"[BAD.TXT*Bad line]", "A??*LS*0000*1**Root", "NM1*00*R*1*Name", "NM101*01*Q*ID*2*3*Code", "A??*LE",
                                   "[END.TXT*End line that closes nothing]", "A??*LS*0000*1**Root", "A??*ELE", "A??*LE",
                                   "[OPEN.TXT*Loop not closed]", "A??*LS*0000*1**Root", "A??*LS*0001*1**Interchange", "A??*LE"})
        Dim oDef As New clsReadBinFiles
        Dim sErr As String = ""
        Assert.True(oDef.AddBinFile(sFile))
        ' The lower-case ".txt" still matches, because ReadTemplateFile ignores case.
        Assert.True(oDef.ReadTemplateFile(sName & ".txt", sErr))
        Dim tvS As New TreeView
        Assert.Null(clsTreeS.BuildSchemaTree(tvS, sErr, sName))
        ' The error has the form "name line n (text): " followed by the exception message, so only
        ' the start is compared.
        Assert.StartsWith(sWhere, sErr)
        ' tvS is cleared first, and the root is added only after a successful build.
        Assert.Equal(0, tvS.Nodes.Count)
    End Sub

End Class
