''' <summary>
''' clsNodeS reading schema and instruction lines and writing them back.
''' </summary>
Public Class SchemaLineTests

    <Theory>
    <InlineData("A??*LS*2300*100**Claim Information", "A??*LE", "Loop 2300 Claim Information")>
    <InlineData("A??*LS*2010AA*1*85*Billing Provider Name*1", "A??*LE", "Loop 2010AA Billing Provider Name")>
    <InlineData("A??*HLS*1*3*Hierarchical Levels", "A??*HLE", "HL Hierarchical Levels")>
    <InlineData("A??*ELS*1*1*Submitter and Receiver", "A??*ELE", "E Loops-Submitter and Receiver")>
    <InlineData("A??*ESS*1*Claim References", "A??*ESE", "E Segments-Claim References")>
    <InlineData("REF*00*O*1*Payer Claim Control Number*F8", "", "REF Payer Claim Control Number [F8]")>
    <InlineData("CLM02*02*R*N2*1*18*Total Claim Charge Amount", "", "02 Total Claim Charge Amount")>
    <InlineData("C023*05*R*CP*0000*1*Health Care Service Location", "", "05 Health Care Service Location")>
    Public Sub LinesAreReadAndWrittenBack(ByVal sLine As String, ByVal sEnd As String, ByVal sText As String)
        ' Each line is parsed, then rebuilt by NodeStart, and the rebuilt line must equal the
        ' original.
        Dim nd As New clsNodeS(sLine)
        Assert.Equal(sLine, nd.NodeStart)
        ' A loop-type line gets a matching end line, with LS, HLS, ELS and ESS turned into LE,
        ' HLE, ELE and ESE. Segment and element lines get an empty end.
        Assert.Equal(sEnd, nd.NodeEnd)
        ' The shown text comes from the type and fields. For REF, the last field, F8, is shown in
        ' brackets.
        Assert.Equal(sText, nd.Text)
    End Sub

    <Fact>
    Public Sub LoopLinesSetTypesKeysAndEnvelope()
        Dim ndLoop As New clsNodeS("A??*LS*2010AA*1*85*Billing Provider Name*1")
        Assert.Equal(SDNodeSystem.LS, ndLoop.SnodeSystemType)
        Assert.Equal(SDNodeLs.Regular, ndLoop.SnodeLsType)
        ' Key comes from the fifth field, "85".
        Assert.Equal("85", ndLoop.Key)
        Assert.Equal(1, ndLoop.KeySegmentPosition)
        Assert.Equal(1, ndLoop.KeyDEPosition)
        ' The loop id alone picks the type: 0000 is Root, 0001 is ISA, 0003 is ST.
        Assert.Equal(SDNode.Root, New clsNodeS("A??*LS*0000*1**Root").SnodeType)
        Assert.Equal(SDNodeLs.ISA, New clsNodeS("A??*LS*0001*9**Interchange").SnodeLsType)
        Assert.Equal(SDNodeLs.ST, New clsNodeS("A??*LS*0003*9**Transaction").SnodeLsType)
        Dim ndHls As New clsNodeS("A??*HLS*1*3*Levels")
        Assert.Equal(SDNodeSystem.HLS, ndHls.SnodeSystemType)
        ' For HLS, the fourth field, 3, is the key DE position.
        Assert.Equal(3, ndHls.KeyDEPosition)
        ' An unknown system code is refused.
        Assert.Throws(Of modDef.AppEdiBinIllogicEx)(Function() New clsNodeS("A??*XLS*1"))
    End Sub

    <Fact>
    Public Sub UsageAndDataTypeCodes()
        ' "M" reads as required and is written back as "R"; a numeric type keeps its decimals.
        Assert.Equal("NM1*00*R*1*Name", New clsNodeS("NM1*00*M*1*Name").NodeStart)
        Dim ndDE As New clsNodeS("CLM02*02*O*N2*1*18*Amount")
        Assert.Equal(EdiDataType.EdiNumeric, ndDE.DeDataType)
        Assert.Equal(2, ndDE.DecimalNo)
        ' "O" reads as optional.
        Assert.Equal(Usage.IsOptional, ndDE.Usage)
        ' A segment with an unknown usage code is kept as Unknown; a DE with one is refused.
        Assert.Equal(Usage.Unknown, New clsNodeS("NM1*00*Q*1*Name").Usage)
        Assert.Throws(Of modDef.AppEdiBinIllogicEx)(Function() New clsNodeS("NM101*01*Q*ID*2*3*Code"))
        ' Assert.Throws matches the exact type, so an unknown data type such as ZZ must raise
        ' Exception itself, not AppEdiBinIllogicEx.
        Assert.Throws(Of Exception)(Function() New clsNodeS("NM101*01*R*ZZ*2*3*Code"))
    End Sub

    <Fact>
    Public Sub MapAndPrintInstructions()
        ' The second argument holds the instruction lines.
        Dim ndMap As New clsNodeS("NM1*00*R*1*Patient Name", "A??*MAP*PATIENT")
        Dim nMapType As DbMapType
        Dim sTable As String = Nothing
        ' The map type and table are returned through ByRef arguments.
        ndMap.GetDbMapping(nMapType, sTable)
        Assert.Equal(DbMapType.DbMapTable, nMapType)
        Assert.Equal("PATIENT", sTable)
        ' Each print item is read back as PrintInstruction writes it.
        Dim sPrint As String = "A??*PRT*FORM*1*NAME*Patient*10,20,30,40*A??*PRT*FORM*6*TOTAL*CLM02*1,2,3,4"
        Dim ndPrint As New clsNodeS("NM1*00*R*1*Patient Name", sPrint)
        ' Index 1 is the second item, TOTAL.
        Dim oItem As FormPrintInstruction = CType(ndPrint.FormPrintInstructions(1), FormPrintInstruction)
        Assert.Equal(FormPrintType.FormPrintVariable, oItem.mnPrintType)
        Assert.Equal("TOTAL", oItem.sKey)
        ' The height is the last of the four numbers, "1,2,3,4".
        Assert.Equal(4.0F, oItem.mnPrintH)
        Assert.Equal(sPrint, ndPrint.PrintInstruction)
        ' A node with no print items writes an empty string.
        Assert.Equal("", ndMap.PrintInstruction)
        ' An unknown instruction, or a prefix other than A??, is refused.
        Assert.Throws(Of modDef.AppEdiBinIllogicEx)(Function() New clsNodeS("NM1*00*R*1*Name", "A??*XYZ*1"))
        Assert.Throws(Of modDef.AppEdiBinIllogicEx)(Function() New clsNodeS("NM1*00*R*1*Name", "B??*MAP*T"))
    End Sub

    <Fact>
    Public Sub CompositeTakesSubElements()
        Dim ndDE As New clsNodeS("C023*05*R*CP*1*1*Service Location")
        ndDE.AddSubDataElement("C023*01*R*ID*1*2*Facility Code Value")
        Dim oSub As clsSubDE = CType(ndDE.moSubDE(0), clsSubDE)
        ' The index comes from "01", and the maximum length from the sixth field, 2.
        Assert.Equal(1, oSub.nIndex)
        Assert.Equal(2, oSub.nFieldMax)
        Assert.Equal("Facility Code Value", oSub.sDescription)
        ' A sub-element line without a description is refused.
        Assert.Throws(Of modDef.AppEdiBinIllogicEx)(Sub() ndDE.AddSubDataElement("C023*02*R*ID*1*2"))
        Dim ndPlain As New clsNodeS("CLM01*01*R*AN*1*38*Id")
        ' An AN element is not a composite, so it takes no sub-elements.
        Assert.Throws(Of modDef.AppEdiBinIllogicEx)(Sub() ndPlain.AddSubDataElement("C023*01*R*ID*1*2*X"))
    End Sub

End Class
