''' <summary>
''' The main window behind the licence check (its menus, help and settings), File > New, and
''' inserting children into a new claim.
''' </summary>
Public Class NewDocumentTests

    <Fact>
    Public Sub MainWindowShowsMenusClockAndAbout()
        Dim fMain As FMain = Ui.StartMain()
        Try
            Assert.Equal({"&File", "&Edit", "&View", "&Tools", "&Windows", "&Help"}, fMain.MenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
            Assert.True(fMain.ToolStrip.Visible AndAlso fMain.sb.Visible)
            Assert.False(fMain.tbbFileSave.Enabled)
            ' A short timer interval fills the clock pane quickly. The loop pumps messages with
            ' DoEvents because the timer ticks on the UI thread, and it gives up after 5 seconds.
            fMain.tmr.Interval = 10
            Dim dtEnd As Date = Now.AddSeconds(5)
            Do While fMain.sbpTime.Text.Length = 0 AndAlso Now < dtEnd
                Application.DoEvents()
            Loop
            Assert.Equal(Now.ToShortDateString(), fMain.sbpDate.Text)
            Assert.Equal("8:0", fMain.sbpStatus.Text)
            Dim sLicense As String = Nothing
            ' The click must show exactly one window, the About box. The handler reads its licence
            ' label, then closes it.
            Dim aSaid As List(Of String) = Ui.Answer(Sub() fMain.mnuHelpAbout.PerformClick(),
                                                     CType(Sub(f As Form)
                                                               sLicense = CType(f, FAbout).lblLicense.Text
                                                               f.Close()
                                                           End Sub, Action(Of Form)))
            Assert.Equal(1, aSaid.Count)
            Assert.Equal("", sLicense)
        Finally
            Ui.Close(fMain)
        End Try
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub HelpContentsAndIndexHandTheHelpFileToTheViewer(ByVal bIndex As Boolean)
        ' A private temporary folder holds a shell script that writes its working directory and
        ' then its arguments, one per line, to args. The script must be made executable before
        ' MONO_HELP_VIEWER can launch it.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sDir)
        Dim sViewer As String = Path.Combine(sDir, "viewer")
        Dim sArgs As String = Path.Combine(sDir, "args")
        File.WriteAllText(sViewer, "#!/bin/sh" & vbLf & "printf '%s\n' ""$PWD"" ""$@"" > " & sArgs & vbLf)
        Process.Start("chmod", "+x " & sViewer).WaitForExit()
        Dim sCurrent As String = Directory.GetCurrentDirectory()
        Dim fMain As FMain = Ui.StartMain()
        Try
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", sViewer)
            Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
            Dim mnu As ToolStripMenuItem = If(bIndex, fMain.mnuHelpIndex, fMain.mnuHelpContents)
            mnu.PerformClick()
            Dim dtEnd As Date = Now.AddSeconds(5)
            ' The viewer runs as a separate process, so the test polls until both lines are
            ' written. AndAlso binds tighter than OrElse, so the loop also stops after 5 seconds.
            Do Until File.Exists(sArgs) AndAlso File.ReadAllLines(sArgs).Length = 2 OrElse Now > dtEnd
                Threading.Thread.Sleep(50)
            Loop
            Dim aLines() As String = File.ReadAllLines(sArgs)
            ' BaseDirectory ends with "/" while the script's $PWD does not. The help file is
            ' therefore passed by its bare name, relative to the base directory.
            Assert.Equal({AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c), "EdiEditor.chm"}, aLines)
            Assert.True(File.Exists(Path.Combine(aLines(0), aLines(1))))
        Finally
            ' The working directory and the environment variable are restored so that later tests
            ' do not launch the script.
            Directory.SetCurrentDirectory(sCurrent)
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
            Ui.Close(fMain)
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowKeepsTheDefaultSettings()
        Dim oSettings As EdiEditor.My.MySettings = EdiEditor.My.MySettings.Default
        ' A first run: no settings saved for the tests yet.
        Dim sData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' Deleting every saved settings folder of the test host makes Reload start from the
        ' defaults. Opening and closing the main window must then leave EdiFileExt, nTvdWidth and
        ' bExpandGs at those defaults.
        For Each sDir As String In Directory.GetDirectories(sData, "EdiEditor.Tests_*", SearchOption.AllDirectories)
            Directory.Delete(sDir, True)
        Next
        oSettings.Reload()
        Ui.Close(Ui.StartMain())
        oSettings.Reload()
        Assert.Equal("edi", oSettings.EdiFileExt)
        Assert.Equal(188, oSettings.nTvdWidth)
        Assert.True(oSettings.bExpandGs)
    End Sub

    <Fact>
    Public Sub FileNewListsTemplatesAndBuildsAClaimWithTheProfileEnvelope()
        Dim fMain As FMain = Ui.StartMain()
        Try
            Dim aListed As New List(Of String)
            Ui.Answer(Sub() fMain.mnuFileNew.PerformClick(),
                      CType(Sub(f As Form)
                                Dim fSchema As FFileSchema = CType(f, FFileSchema)
                                aListed.AddRange(fSchema.lvc.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                ' Item 1 is HIPAA-837P in the listed order. It is both selected
                                ' and focused before OK is clicked.
                                fSchema.lvc.Items(1).Selected = True
                                fSchema.lvc.Items(1).Focused = True
                                fSchema.cmdOk.PerformClick()
                            End Sub, Action(Of Form)))
            Assert.Equal({"FreeForm", "HIPAA-837P"}, aListed)
            Dim oDoc As FDoc = CType(fMain.MdiChildren.Single, FDoc)
            Assert.Equal("Document: New   (HIPAA-837P)", oDoc.Text)
            Assert.Equal("837 Professional Claim", oDoc.tvS.Nodes(0).Text)
            Dim ndRoot As TreeNode = oDoc.tvD.Nodes(0)
            Dim sIsa As String = Ui.Segment(Ui.Find(ndRoot, "ISA"))
            ' The first 77 characters cover the fixed-width ISA fields up to the date. Two
            ' 10-space fields, the padded qualifier (2 wide), both addresses (15 wide) and yyMMdd
            ' add up to 77 (7+10+4+10+1+2+1+15+4+15+1+6+1). The time that follows can differ, so
            ' it is not compared.
            Assert.Equal("ISA*00*          *00*          *" & EdiEditor.My.MySettings.Default.EdiMyAddrQualifier.PadRight(2) & "*" & EdiEditor.My.MySettings.Default.EdiMyAddr.PadRight(15) &
                         "*ZZ*RECEIVER       *" & Now.ToString("yyMMdd") & "*", sIsa.Substring(0, 77))
            Assert.EndsWith("*^*00501*000000001*0*T*:", sIsa)
            Assert.StartsWith("GS*HC*SENDER*RECEIVER*" & Now.ToString("yyMMdd") & "*", Ui.Segment(Ui.Find(ndRoot, "GS")))
            Assert.Equal("ST*837*1", Ui.Segment(Ui.Find(ndRoot, "ST")))
            Assert.Equal("IEA*1*000000001", Ui.Segment(Ui.Find(ndRoot, "IEA")))
            Assert.Equal("BHT******", Ui.Segment(Ui.Find(ndRoot, "BHT")))
            For Each sPlaceholder As String In {"Submitter and Receiver", "Hierarchical Levels"}
                Dim nd As clsNodeD = Ui.Find(ndRoot, sPlaceholder)
                ' The still-empty ELS and HLS loops appear as null nodes with the "nullsegment"
                ' image.
                Assert.True(nd.IsNullNode)
                Assert.Equal("nullsegment", nd.ImageKey)
            Next
        Finally
            Ui.Close(fMain)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsListThePartnerAndSaveIt()
        ' Saving writes Default.TDP, so its text is kept here and written back in Finally.
        Dim sProfile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Default.TDP")
        Dim sBefore As String = File.ReadAllText(sProfile)
        Dim sBad As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Bad.TDP")
        Try
            Dim aPartners As New List(Of String)
            Dim fOptions As New FEdiSettings
            Dim aSaid As List(Of String) = Ui.Answer(
                Sub() fOptions.ShowDialog(),
                CType(Sub(f As Form)
                          Dim fSettings As FEdiSettings = CType(f, FEdiSettings)
                          aPartners.AddRange(fSettings.cboPartners.Items.Cast(Of String))
                          aPartners.Add(fSettings.txtHerAddr.Text)
                          fSettings.txtHerAddr.Text = "NEWPAYER"
                          fSettings.tc.SelectedIndex = 1
                          fSettings.cmdSave.PerformClick()
                          f.Close()
                      End Sub, Action(Of Form)), DialogResult.OK)
            ' The trading partner address is held padded to 15 characters, and "NEWPAYER" comes
            ' back padded the same way.
            Assert.Equal({"Default", "RECEIVER       "}, aPartners)
            Assert.Equal("Trading partner profile Default settings are saved.", aSaid(1))
            Dim oEdi As New CEdiParam
            Dim sError As String = ""
            CPartner.Read(oEdi, "Default", sError)
            Assert.Equal("", sError)
            Assert.Equal("NEWPAYER       ", oEdi.sIsaHerAddr)
            Assert.Equal("~"c, oEdi.cSe)

            ' A profile that does not load is not saved over, and an empty separator is refused.
            File.WriteAllText(sBad, "ISA*00")
            ' One handler serves every window. Any window other than the settings form, such as
            ' the load-error message, is closed with OK. Selecting Default and then Bad makes the
            ' form load Bad. Saving with an empty segment separator must be refused and must not
            ' write over Bad.
            Dim work As Action(Of Form) =
                Sub(f As Form)
                    ' The load error comes first when the bad profile is listed first.
                    If TypeOf f IsNot FEdiSettings Then
                        f.DialogResult = DialogResult.OK
                        Return
                    End If
                    Dim fSettings As FEdiSettings = CType(f, FEdiSettings)
                    fSettings.cboPartners.SelectedItem = "Default"
                    fSettings.cboPartners.SelectedItem = "Bad"
                    fSettings.tc.SelectedIndex = 1
                    fSettings.txtSegmentSeparator.Text = ""
                    fSettings.cmdSave.PerformClick()
                    f.Close()
                End Sub
            ' The handler is passed twice because two windows are answered: the settings form and
            ' the load-error message.
            aSaid = Ui.Answer(Sub() Call New FEdiSettings().ShowDialog(), work, work)
            Assert.Contains("Could not load partner setting: Bad", aSaid)
            Assert.Contains("Invalid delimiter setting:", aSaid)
            Assert.Contains("Trading partner profile Default settings are saved.", aSaid)
            Assert.Equal("ISA*00", File.ReadAllText(sBad))
            CPartner.Read(oEdi, "Default", sError)
            ' Reading Default after that session gives CR as segment separator instead of the ~ it
            ' had before.
            Assert.Equal(ControlChars.Cr, oEdi.cSe)
        Finally
            File.WriteAllText(sProfile, sBefore)
            File.Delete(sBad)
        End Try
    End Sub

    ''' <summary>
    ''' Selects nd and then runs OP_INSERT_CHILD, answering each window it opens with the next entry
    ''' of aAnswers in turn.
    ''' </summary>
    Private Shared Function Insert(ByVal oDoc As FDoc, ByVal nd As TreeNode, ByVal ParamArray aAnswers() As Object) As List(Of String)
        oDoc.tvD.SelectedNode = nd
        Return Ui.Answer(Sub() oDoc.UserOperation(USER_OP.OP_INSERT_CHILD), aAnswers)
    End Function

    ''' <summary>
    ''' A new 837P claim with the partner profile's envelope, and a billing provider HL and a
    ''' subscriber HL inserted into its hierarchical levels.
    ''' </summary>
    Private Shared Function NewClaim(ByVal fMain As FMain, ByVal oEdi As CEdiParam) As FDoc
        Dim sError As String = ""
        CPartner.Read(oEdi, "HIPAA-837P", sError)
        Assert.Equal("", sError)
        Dim oDoc As New FDoc
        oDoc.SetParam("", "HIPAA-837P", oEdi)
        oDoc.MdiParent = fMain
        oDoc.Show()
        Dim ndHls As clsNodeD = Ui.Find(oDoc.tvD.Nodes(0), "Hierarchical Levels")
        ' The first insert answers one pick list. The second answers two: the child type and then
        ' its parent HL.
        Insert(oDoc, ndHls, Ui.Pick(0))
        Insert(oDoc, ndHls, Ui.Pick(1), Ui.Pick(1))
        Return oDoc
    End Function

    <Fact>
    Public Sub InsertChildAddsKeyedLoopsAndSegmentsUpToTheirLimits()
        Dim fMain As FMain = Ui.StartMain()
        Try
            Dim oDoc As FDoc = NewClaim(fMain, New CEdiParam)
            Dim ndRoot As TreeNode = oDoc.tvD.Nodes(0)

            Dim ndHls As clsNodeD = Ui.Find(ndRoot, "Hierarchical Levels")
            ' HL01 is numbered 1 and 2, and the second HL02 points at HL 1. The first HL's HL02 is
            ' a blank, and HL04 is 1 for the provider and 0 for the subscriber.
            Assert.Equal({"HL*1* *20*1", "HL*2*1*22*0"}, ndHls.Nodes.Cast(Of TreeNode).Select(Function(n) Ui.Segment(n.FirstNode)))
            Assert.Equal("NM1*********", Ui.Segment(Ui.Find(ndHls.Nodes(0), "Billing Provider Name").FirstNode))
            Assert.True(Ui.Find(ndHls.Nodes(1), "DMG").IsNullNode)

            Dim ndEls As clsNodeD = Ui.Find(ndRoot, "Submitter and Receiver")
            Insert(oDoc, ndEls, Ui.Pick(1))
            ' A second Receiver exceeds its RepeatMax of 1. The warning is the second entry said,
            ' OK dismisses it, and the loop keeps one child.
            Assert.Contains("maximum repeat count:1", Insert(oDoc, ndEls, Ui.Pick(1), DialogResult.OK)(1))
            Assert.Equal({"Receiver Name (New)"}, ndEls.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal("NM1*40********", Ui.Segment(ndEls.Nodes(0).FirstNode))

            Dim ndEss As clsNodeD = Ui.Find(ndHls.Nodes(1), "Claim References")
            Insert(oDoc, ndEss, Ui.Pick(1))
            ' The same limit applies to an ESS child, though its message has no colon.
            Assert.Contains("maximum repeat count1", Insert(oDoc, ndEss, Ui.Pick(1), DialogResult.OK)(1))
            Insert(oDoc, ndEss, Ui.Pick(0))
            ' Row 1 is EA and row 0 is F8, following the ESS key order F8, EA, G1 that the schema
            ' test checks.
            Assert.Equal({"REF*EA*", "REF*F8*"}, ndEss.Nodes.Cast(Of TreeNode).Select(Function(n) Ui.Segment(n)))
        Finally
            Ui.Close(fMain)
        End Try
    End Sub

    <Fact>
    Public Sub ValidateCountsOnlyTheSegmentsTheSaveWrites()
        Dim fMain As FMain = Ui.StartMain()
        Try
            Dim oEdi As New CEdiParam
            Dim oDoc As FDoc = NewClaim(fMain, oEdi)
            Dim ndRoot As TreeNode = oDoc.tvD.Nodes(0)
            ' DMG is still an empty placeholder when the document is validated and saved.
            Assert.True(Ui.Find(ndRoot, "DMG").IsNullNode)
            oDoc.tvD.SelectedNode = ndRoot
            oDoc.UserOperation(USER_OP.OP_VALIDATE)
            ' Saved as File > Save writes it, without its file dialog.
            Dim sFile As String = Path.GetTempFileName()
            CDiskIO.SaveAs(sFile, CType(ndRoot, clsNodeD), oEdi, "")
            ' Trimming the final ~ keeps Split from giving an empty last item.
            Dim aSegments As List(Of String) = File.ReadAllText(sFile).TrimEnd("~"c).Split("~"c).ToList()
            ' The list runs from ST up to, but not including, GE, so it holds ST through SE. SE01
            ' must equal that count, which shows that placeholders are neither written nor
            ' counted.
            Dim aTransaction As List(Of String) = aSegments.Skip(aSegments.FindIndex(Function(s) s.StartsWith("ST*"))).TakeWhile(Function(s) Not s.StartsWith("GE*")).ToList()
            Assert.Equal("SE*" & aTransaction.Count & "*1", aTransaction.Last)
        Finally
            Ui.Close(fMain)
        End Try
    End Sub

End Class
