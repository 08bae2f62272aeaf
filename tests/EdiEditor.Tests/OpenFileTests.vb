''' <summary>
''' Opening EDI files into document windows, and the edits, checks and saves made on them.
''' </summary>
Public Class OpenFileTests

    ''' <summary>
    ''' Selects nd first, because UserOperation acts on the tree's selected node. It then runs the
    ''' operation through Ui.Answer, which gets aAnswers for any dialogs the operation raises. The
    ''' tests compare the returned list with the message texts they expect.
    ''' </summary>
    Private Shared Function Run(ByVal oDoc As FDoc, ByVal nd As TreeNode, ByVal nOp As USER_OP, ByVal ParamArray aAnswers() As Object) As List(Of String)
        oDoc.tvD.SelectedNode = nd
        Return Ui.Answer(Sub() oDoc.UserOperation(nOp), aAnswers)
    End Function

    ''' <summary>
    ''' Yields the texts of nd's direct children only, in tree order, and lazily, since LINQ Select
    ''' is deferred. Assert.Equal compares the sequence item by item against an array.
    ''' </summary>
    Private Shared Function Texts(ByVal nd As TreeNode) As IEnumerable(Of String)
        Return nd.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)
    End Function

    ''' <summary>
    ''' Runs test on a copy of the claim, opened with the 837P schema in the main window.
    ''' </summary>
    Private Shared Sub WithClaim(ByVal test As Action(Of FDoc, String))
        ' Every test that uses WithClaim edits and saves the file returned by Ui.CopyData, and
        ' passes that path on to the test.
        Dim sFile As String = Ui.CopyData("claim837.edi")
        Dim fMain As FMain = Ui.StartMain()
        Try
            test(Ui.OpenDoc(fMain, sFile, "HIPAA-837P"), sFile)
        Finally
            ' Closing in Finally means a failed assertion still closes the main window before the
            ' next test starts.
            Ui.Close(fMain)
        End Try
    End Sub

    <Fact>
    Public Sub ClaimIsParsedIntoItsLoopsAndSavedBackUnchanged()
        WithClaim(Sub(oDoc, sFile)
            Dim ndRoot As TreeNode = oDoc.tvD.Nodes(0)
            ' The root node's text is the full path of the opened file.
            Assert.Equal(sFile, ndRoot.Text)
            Assert.Equal({"Submitter Name", "Receiver Name"}, Texts(Ui.Find(ndRoot, "Submitter and Receiver")))
            Dim ndHls As clsNodeD = Ui.Find(ndRoot, "Hierarchical Levels")
            ' Both billing provider and subscriber pairs sit side by side under Hierarchical
            ' Levels in file order, so index 1 is the first subscriber and index 2 is the second
            ' provider.
            Assert.Equal({"Billing Provider Hierarchical Level", "Subscriber Hierarchical Level",
                          "Billing Provider Hierarchical Level", "Subscriber Hierarchical Level"}, Texts(ndHls))
            ' The second provider's name node must hold the second NM1*85 segment of the file, not
            ' the first.
            Assert.Equal("NM1*85*2*SECOND PROVIDER*****XX*1234567890", Ui.Segment(Ui.Find(ndHls.Nodes(2), "Billing Provider Name").FirstNode))
            Dim ndClaim As clsNodeD = Ui.Find(ndHls.Nodes(1), "Claim Information")
            ' The first subscriber's claim loop holds the CLM segment, the grouped REF segments
            ' and its two service lines, in that order.
            Assert.Equal({"CLM", "Claim References", "Service Line", "Service Line"}, Texts(ndClaim))
            ' The REF segments inside the group keep the order they have in the file.
            Assert.Equal({"REF*F8*R555588", "REF*EA*MR1234"}, ndClaim.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) Ui.Segment(n)))
            ' A composite element's node text keeps the ':' sub-element separator between its
            ' parts.
            Assert.Equal("HC:99213", ndClaim.Nodes(2).Nodes(1).Nodes(0).Text)
            ' After opening, the Transaction Set loop is expanded, and so is the schema tree's
            ' root.
            Assert.True(Ui.Find(ndRoot, "Transaction Set").IsExpanded AndAlso oDoc.tvS.Nodes(0).IsExpanded)

            ' The selected node and its schema node are marked, and the marks move with the selection.
            Dim ndRef As clsNodeD = CType(ndClaim.Nodes(1).Nodes(0), clsNodeD)
            ' Selecting a document node colours both it and its schema node.
            oDoc.tvD.SelectedNode = ndRef
            Assert.NotEqual(Drawing.Color.Empty, ndRef.BackColor)
            Assert.Equal(ndRef.BackColor, ndRef.DnodeSchema.BackColor)
            ' Moving the selection clears the old node's colour and its schema node's colour, and
            ' colours the new node's schema node.
            oDoc.tvD.SelectedNode = ndClaim
            Assert.Equal(Drawing.Color.Empty, ndRef.BackColor)
            Assert.Equal(Drawing.Color.Empty, ndRef.DnodeSchema.BackColor)
            Assert.NotEqual(Drawing.Color.Empty, ndClaim.DnodeSchema.BackColor)

            ' Show Mapped Doc checks the document nodes of the selected schema node, and only those.
            oDoc.tvS.SelectedNode = ndRef.DnodeSchema
            ' Show Mapped Doc works from the schema tree's selected node.
            oDoc.mnuTvsShowMappedDoc.PerformClick()
            Assert.True(ndRef.Checked)
            oDoc.tvS.SelectedNode = ndClaim.DnodeSchema
            oDoc.mnuTvsShowMappedDoc.PerformClick()
            ' A second Show Mapped Doc clears the checks from the first run instead of adding to
            ' them.
            Assert.False(ndRef.Checked)
            Assert.True(ndClaim.Checked)

            ' The printed text indents each deeper level by two more spaces and puts the schema
            ' text in brackets after the node text.
            Assert.StartsWith("  Interchange [Loop 0001 Interchange]" & vbCrLf & "    ISA [ISA Interchange Control Header]", oDoc.PrintDocument)

            ' Saving a document that was not edited must give the same text as before.
            Dim sBefore As String = File.ReadAllText(sFile)
            Run(oDoc, ndRoot, USER_OP.OP_FILE_SAVE)
            Assert.Equal(sBefore, File.ReadAllText(sFile))
            ' The save must also leave no .zyx file beside the saved file.
            Assert.False(File.Exists(sFile & ".zyx"))
        End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewLeavesThePrintControllerAsItWas()
        WithClaim(Sub(oDoc, sFile)
            Dim fMain As FMain = CType(oDoc.MdiParent, FMain)
            ' moPrintDocument is a non-public instance property of FMain, so it is read through
            ' reflection.
            Dim oPrint As Drawing.Printing.PrintDocument = CType(GetType(FMain).GetProperty("moPrintDocument", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fMain), Drawing.Printing.PrintDocument)
            ' The controller object is kept so it can be compared by identity after the preview
            ' closes.
            Dim oController As Drawing.Printing.PrintController = oPrint.PrintController
            Dim bPreviewed As Boolean
            Ui.Answer(Sub() fMain.mnuFilePrintPreview.PerformClick(),
                      CType(Sub(f As Form)
                                ' The dialog puts its own controller in the document once it draws the preview.
                                Dim dtEnd As Date = Now.AddSeconds(5)
                                ' Messages are pumped for up to five seconds until the dialog has
                                ' swapped in its controller. This stops the check from running
                                ' before the preview is drawn.
                                Do Until oPrint.PrintController IsNot oController OrElse Now > dtEnd
                                    Application.DoEvents()
                                Loop
                                ' The result is recorded before Close, while the dialog's
                                ' controller is still in place.
                                bPreviewed = TypeOf f Is PrintPreviewDialog AndAlso oPrint.PrintController IsNot oController
                                f.Close()
                            End Sub, Action(Of Form)))
            Assert.True(bPreviewed)
            ' After the preview closes, the document must hold the very same controller object as
            ' before.
            Assert.Same(oController, oPrint.PrintController)
        End Sub)
    End Sub

    <Fact>
    Public Sub PrintFromThePreviewPrintsTheTextWithinThePages()
        WithClaim(Sub(oDoc, sFile)
            ' A value longer than a page: its line wraps within the margins and is cut at the page's end.
            Ui.Find(oDoc.tvD.Nodes(0), "REF").Nodes(1).Text = New String("X"c, 20000)
            Dim fMain As FMain = CType(oDoc.MdiParent, FMain)
            Dim oPrint As Drawing.Printing.PrintDocument = CType(GetType(FMain).GetProperty("moPrintDocument", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fMain), Drawing.Printing.PrintDocument)
            Dim nPages As Integer
            ' Ends a print that would not end by itself.
            AddHandler oPrint.PrintPage, Sub(sender, e)
                                             ' Each page the document prints is counted here. At
                                             ' 20 the print is forced to end, so a print that
                                             ' never ends fails the 2-to-10 page range check
                                             ' instead of hanging the test.
                                             nPages += 1
                                             If nPages >= 20 Then e.HasMorePages = False
                                         End Sub
            Dim aPages() As Drawing.Printing.PreviewPageInfo = Nothing
            Ui.Answer(Sub() fMain.mnuFilePrintPreview.PerformClick(),
                      CType(Sub(f As Form)
                                Dim dtEnd As Date = Now.AddSeconds(5)
                                ' The test waits until the preview has produced at least one page.
                                Do Until nPages > 0 OrElse Now > dtEnd
                                    Application.DoEvents()
                                Loop
                                ' As the preview's Print button prints the document.
                                Dim oCapture As New Drawing.Printing.PreviewPrintController
                                ' PreviewPrintController draws the pages into images instead of
                                ' sending them to a printer, so the test can read them back.
                                oPrint.PrintController = oCapture
                                ' The count is reset so the 20-page cap applies only to this
                                ' print.
                                nPages = 0
                                oPrint.Print()
                                aPages = oCapture.GetPreviewPageInfo()
                                f.Close()
                            End Sub, Action(Of Form)))
            ' Every page has text, and none of it lies in the right margin.
            Assert.InRange(aPages.Length, 2, 10)
            For Each oPage As Drawing.Printing.PreviewPageInfo In aPages
                Dim bmp As Drawing.Bitmap = CType(oPage.Image, Drawing.Bitmap)
                ' Any dark column at or beyond nRight would lie in the right margin.
                Dim nRight As Integer = bmp.Width - oPrint.DefaultPageSettings.Margins.Right
                Dim aDark As New List(Of Integer)
                ' Every second column and every second row is sampled. A pixel below half
                ' brightness counts as ink, and its column is recorded.
                For x As Integer = 0 To bmp.Width - 1 Step 2
                    For y As Integer = 0 To bmp.Height - 1 Step 2
                        If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then aDark.Add(x)
                    Next
                Next
                Assert.NotEmpty(aDark)
                ' The rightmost ink column must be left of the margin, which shows that the
                ' 20000-character line was wrapped.
                Assert.True(aDark.Max() < nRight)
            Next
        End Sub)
    End Sub

    <Theory>
    <InlineData("BHT*0019*00*0123*20261216*1200*CH~", "XYZ*1", "Segment 5 (XYZ*1) does not fit the schema.", "Transaction Set")>
    <InlineData("N3*9 HARBOR RD~", "N3*9 HARBOR RD*SUITE 2*ROOM 3", "Segment 26 (N3*9 HARBOR RD*SUITE 2*ROOM 3) has more elements than its schema has DEs.", "Billing Provider Name")>
    Public Sub SegmentThatDoesNotFitStopsTheParse(ByVal sAfter As String, ByVal sSegment As String, ByVal sError As String, ByVal sParent As String)
        ' For the XYZ case, the text given in place of sAfter is sAfter followed by "XYZ*1~". For
        ' the N3 case it is only the longer N3 segment, so that segment takes the old one's place.
        Dim sFile As String = Ui.CopyData("claim837.edi", sAfter, If(sSegment.StartsWith("N3"), "", sAfter) & sSegment & "~")
        Dim oDef As New clsReadBinFiles
        Dim sErr As String = ""
        ' The schema tree is built without opening a window. The definitions are loaded from
        ' EdiDef.bin next to the test assembly, then the 837P template is read into them.
        oDef.AddBinFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EdiDef.bin"))
        oDef.ReadTemplateFile("HIPAA-837P.TXT", sErr)
        Dim ndSRoot As clsNodeS = clsTreeS.BuildSchemaTree(New TreeView, sErr, "HIPAA-837P")
        ' The parser is told that '*' separates elements and '~' ends segments, as in the claim
        ' file.
        Dim oEdi As New CEdiParam With {.cDe = "*"c, .cSe = "~"c}
        Dim tvD As New TreeView
        ' Build still returns the root and fills tvD when the parse stops, and it reports the
        ' reason through sErr.
        Dim ndRoot As clsNodeD = New clsTreeD().Build(tvD, sFile, ndSRoot, oEdi, sErr)
        ' Segments are counted from 1, starting at ISA. ISA, GS, ST and BHT come first, so XYZ*1
        ' is segment 5.
        Assert.Equal(sError, sErr)
        Dim ndError As TreeNode = Ui.Find(ndRoot, sSegment)
        ' The segment that did not fit stays in the tree with the "error" image, under the loop
        ' where the parse stopped.
        Assert.Equal("error", ndError.ImageKey)
        Assert.Equal(sParent, ndError.Parent.Text)
        Assert.Same(ndRoot, tvD.Nodes(0))
    End Sub

    <Fact>
    Public Sub FreeFormOpensWhatTheSchemaRefusesAndMovesAndPastes()
        Dim sFile As String = Ui.CopyData("claim837.edi", "BHT*0019*00*0123*20261216*1200*CH~", "BHT*0019*00*0123*20261216*1200*CH~XYZ*1~")
        Dim fMain As FMain = Ui.StartMain()
        Try
            Dim oDoc As FDoc = Nothing
            ' Answering Yes to the single schema message opens the file in free form instead of
            ' giving up.
            Dim aSaid As List(Of String) = Ui.Answer(Sub() oDoc = Ui.OpenDoc(fMain, sFile, "HIPAA-837P"), DialogResult.Yes)
            Assert.Contains("Segment 5 (XYZ*1) does not fit the schema.", aSaid.Single)
            Assert.EndsWith("(FreeForm)", oDoc.Text)
            Dim ndSt As clsNodeD = Ui.Find(oDoc.tvD.Nodes(0), "Transaction Set")
            ' The original set has 34 segments from ST to SE, as its SE*34 shows. With XYZ added,
            ' free form lists 35 segments flat under Transaction Set.
            Assert.Equal(35, ndSt.Nodes.Count)
            ' XYZ, at index 2 after ST and BHT, gets a schema node whose NodeId is "???".
            Assert.Equal("???", CType(ndSt.Nodes(2), clsNodeD).DnodeSchema.NodeId)

            ' Moving BHT down swaps it with XYZ.
            Run(oDoc, ndSt.Nodes(1), USER_OP.OP_MOVE_DOWN)
            Assert.Equal({"ST", "XYZ", "BHT", "NM1"}, Texts(ndSt).Take(4))
            ' The selection follows the moved node.
            Assert.Same(ndSt.Nodes(2), oDoc.tvD.SelectedNode)
            Run(oDoc, ndSt.Nodes(2), USER_OP.OP_COPY)
            ' Index 33 is DTP, because SE is last at index 34. Pasting after it puts the copied
            ' BHT just before SE.
            Run(oDoc, ndSt.Nodes(33), USER_OP.OP_PASTE)
            Assert.Equal({"DTP", "BHT", "SE"}, Texts(ndSt).Skip(33))
            Assert.Equal("BHT*0019*00*0123*20261216*1200*CH", Ui.Segment(ndSt.Nodes(34)))

            Run(oDoc, oDoc.tvD.Nodes(0), USER_OP.OP_FILE_SAVE)
            Assert.Contains("~ST*837*0905*005010X222A1~XYZ*1~BHT*", File.ReadAllText(sFile))
            ' This save runs no validation, so SE still says 34 even though the set now holds 36
            ' segments.
            Assert.Contains("~DTP*472*D8*20261202~BHT*0019*00*0123*20261216*1200*CH~SE*34*0905~", File.ReadAllText(sFile))

            ' A new interchange takes its envelope from the document's parameters.
            Run(oDoc, oDoc.tvD.Nodes(0), USER_OP.OP_INSERT_CHILD)
            ' Inserting a child at the root adds a second interchange.
            Assert.Equal(2, oDoc.tvD.Nodes(0).Nodes.Count)
            ' The new ISA gets 16 element nodes, one for each ISA element.
            Assert.Equal(16, Ui.Find(oDoc.tvD.Nodes(0).Nodes(1), "ISA").Nodes.Count)
        Finally
            Ui.Close(fMain)
        End Try
    End Sub

    <Fact>
    Public Sub ClearingAValueMarksTheDocumentChanged()
        WithClaim(Sub(oDoc, sFile)
            Dim ndValue As TreeNode = Ui.Find(oDoc.tvD.Nodes(0), "REF").Nodes(1)
            ' OP_EDIT starts a label edit on the value node.
            Run(oDoc, ndValue, USER_OP.OP_EDIT)
            ' TreeView keeps its label-edit box in a private TextBox field. The first field of
            ' that type is found by reflection so the test can type into it.
            Dim fiEdit As Reflection.FieldInfo = GetType(TreeView).GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).First(Function(fi) GetType(TextBox).IsAssignableFrom(fi.FieldType))
            CType(fiEdit.GetValue(oDoc.tvD), TextBox).Text = ""
            ' Ending the edit with an empty text asks for confirmation, and Yes accepts the empty
            ' value.
            Assert.Equal({"Set value to empty string ?"}, Ui.Answer(Sub() ndValue.EndEdit(False), DialogResult.Yes))
            Assert.Equal("", ndValue.Text)
            ' A trailing "*" in the window caption marks the document as changed.
            Assert.EndsWith("*", oDoc.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub ReadOnlyFileOpensReadOnly()
        Dim sFile As String = Ui.CopyData("claim837.edi")
        File.SetAttributes(sFile, FileAttributes.ReadOnly)
        Dim fMain As FMain = Ui.StartMain()
        Try
            Dim oDoc As FDoc = Nothing
            ' Answering OK to the notice still opens the document.
            Assert.Equal({"This file is ready only."}, Ui.Answer(Sub() oDoc = Ui.OpenDoc(fMain, sFile, "HIPAA-837P"), DialogResult.OK))
            Dim ndHls As clsNodeD = Ui.Find(oDoc.tvD.Nodes(0), "Hierarchical Levels")
            oDoc.tvD.SelectedNode = ndHls
            ' With a read-only document, the toolbar's new-child and delete buttons stay disabled
            ' even with a node selected.
            Assert.False(fMain.tbbNewChild.Enabled OrElse fMain.tbbDelete.Enabled)
            ' Save is refused with a single message.
            Assert.Contains("is read only", Run(oDoc, ndHls, USER_OP.OP_FILE_SAVE).Single)
        Finally
            Ui.Close(fMain)
        End Try
    End Sub

    <Fact>
    Public Sub ValidateRenumbersHlsAndTheEnvelopeAfterADelete()
        WithClaim(Sub(oDoc, sFile)
            Dim ndRoot As TreeNode = oDoc.tvD.Nodes(0)
            Dim ndHls As clsNodeD = Ui.Find(ndRoot, "Hierarchical Levels")
            ' Delete's shortcut is Ctrl+D, taken as the tree takes a key press; Ctrl+A, the usual
            ' select-all, deletes nothing.
            oDoc.tvD.SelectedNode = ndHls.Nodes(1)
            Dim miKey As Reflection.MethodInfo = GetType(Control).GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' &H100 is the key-down message. ProcessCmdKey is invoked directly, so no real
            ' keyboard input is needed.
            Dim m As Message = Message.Create(oDoc.tvD.Handle, &H100, IntPtr.Zero, IntPtr.Zero) ' WM_KEYDOWN
            ' False means the tree did not handle Ctrl+A.
            Assert.False(CBool(miKey.Invoke(oDoc.tvD, New Object() {m, Keys.Control Or Keys.A})))
            Assert.Equal(4, ndHls.Nodes.Count)
            ' True means Ctrl+D was handled, which deletes the selected node, the first
            ' subscriber.
            Assert.True(CBool(miKey.Invoke(oDoc.tvD, New Object() {m, Keys.Control Or Keys.D})))
            ' Validate numbers the three remaining HLs 1, 2 and 3. The remaining subscriber points
            ' to parent 2, the second provider's new number.
            Run(oDoc, ndRoot, USER_OP.OP_VALIDATE)
            Assert.Equal({"HL*1**20*1", "HL*2**20*1", "HL*3*2*22*0"}, ndHls.Nodes.Cast(Of TreeNode).Select(Function(n) Ui.Segment(n.FirstNode)))
            Run(oDoc, ndRoot, USER_OP.OP_FILE_SAVE)
            ' TrimEnd drops the final terminator, so Split returns no empty last item.
            Dim aSegments() As String = File.ReadAllText(sFile).TrimEnd("~"c).Split("~"c)
            ' Validate also resets the control numbers: the ISA number becomes 1, padded to nine
            ' digits.
            Assert.EndsWith("*000000001*0*T*:", aSegments(0))
            Assert.Equal("GS*HC*SENDER*RECEIVER*20261216*1200*1*X*005010X222A1", aSegments(1))
            Assert.Equal("ST*837*1*005010X222A1", aSegments(2))
            Assert.Equal({"SE*22*1", "GE*1*1", "IEA*1*000000001"}, aSegments.Skip(aSegments.Length - 3))
            ' Taking away ISA, GS, GE and IEA leaves the ST-to-SE segments, and their count must
            ' equal SE's 22.
            Assert.Equal(22, aSegments.Length - 4)
        End Sub)
    End Sub

    <Fact>
    Public Sub SaveForTradingPartnerWritesTheDialogsNumbers()
        WithClaim(Sub(oDoc, sFile)
            ' The Action fills in the partner dialog. DialogResult.OK answers the message that
            ' follows.
            Run(oDoc, oDoc.tvD.Nodes(0), USER_OP.OP_SAVE_TP_ENVELOP,
                CType(Sub(f As Form)
                          Dim fSave As FSavePartner = CType(f, FSavePartner)
                          fSave.txtFile.Text = sFile & ".tp"
                          fSave.txtISA.Text = "500"
                          fSave.txtGS.Text = "600"
                          fSave.txtST.Text = "700"
                          fSave.txtISAinc.Text = "1"
                          fSave.txtGSinc.Text = "1"
                          ' The first save is tried with a non-numeric ST increment. The test then
                          ' sets it to 1 and clicks again.
                          fSave.txtSTinc.Text = "x"
                          fSave.cmdSave.PerformClick()
                          fSave.txtSTinc.Text = "1"
                          fSave.cmdSave.PerformClick()
                      End Sub, Action(Of Form)), DialogResult.OK)
            Dim aSegments() As String = File.ReadAllText(sFile & ".tp").TrimEnd("~"c).Split("~"c)
            ' ISA number 500 is written padded to nine digits.
            Assert.EndsWith("*000000500*0*T*:", aSegments(0))
            Assert.Equal({"GS*HC*SENDER*RECEIVER*20261216*1200*600*X*005010X222A1", "ST*837*700*005010X222A1"}, aSegments.Skip(1).Take(2))
            ' The SE count stays 34, and each trailer repeats its header's number.
            Assert.Equal({"SE*34*700", "GE*1*600", "IEA*1*000000500"}, aSegments.Skip(aSegments.Length - 3))
            ' The open file keeps its own control number 905. Only the new .tp file gets the
            ' dialog's numbers.
            Assert.Contains("*000000905*", File.ReadAllText(sFile))
        End Sub)
    End Sub

    <Theory>
    <InlineData(True, "ISA" & vbTab & "00" & vbTab)>
    <InlineData(False, "ISA,00,")>
    Public Sub ExportWritesDelimitedLines(ByVal bTab As Boolean, ByVal sStart As String)
        ' The output path is made outside WithClaim so the dialog Action can use it.
        Dim sOut As String = Path.GetTempFileName()
        WithClaim(Sub(oDoc, sFile)
            Run(oDoc, oDoc.tvD.Nodes(0), USER_OP.OP_EXPORT_DELIMITED_FILE,
                CType(Sub(f As Form)
                          Dim fExport As FExportDelimitedTextFile = CType(f, FExportDelimitedTextFile)
                          fExport.txtFile.Text = sOut
                          fExport.rbTab.Checked = bTab
                          fExport.rbComma.Checked = Not bTab
                          fExport.cmdOk.PerformClick()
                      End Sub, Action(Of Form)), DialogResult.OK)
            Dim aLines() As String = File.ReadAllText(sOut).Split({vbCrLf}, StringSplitOptions.None)
            ' ISA, GS, the 34 segments from ST to SE, GE and IEA make 38 lines. The CRLF after the
            ' last line leaves a 39th, empty piece.
            Assert.Equal(39, aLines.Length)
            Assert.StartsWith(sStart, aLines(0))
            ' IEA is the last line, at index 37, and it carries the count 1 and the control number
            ' 905.
            Assert.Equal("IEA" & If(bTab, vbTab, ",") & "1" & If(bTab, vbTab, ",") & "000000905", aLines(37))
        End Sub)
    End Sub

End Class
