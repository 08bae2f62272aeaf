' The application's main MDI window, which opens document child forms and hosts their menus and
' toolbars. FileNew and FileOpen ask for a schema, read partner defaults through CPartner and show
' a new FDoc inside this window. Every edit and tool command is forwarded through UserOpMain to
' the active child. The child reports back which per-node commands apply through SetEditToolbar
' and SetEditMenu, while UpdateUI switches the document-wide commands on or off. Printing shares
' one PrintDocument and its dialogs, all created by PrintInit during Load: DoPrint captures the
' child's text, BeginPrint rereads it, and PrintPage draws it across pages, passing a leftover
' line between calls in msPrintLine. A timer refreshes the status-bar clock and, in trial mode,
' counts the session down.
Imports Calvirix.Edi.BinFile

'*******************************************************************************
'*******************************************************************************
Partial Public Class FMain

    '===========================================================================
    'Fields
    '===========================================================================
    Private mnTicks As Integer
    Private moPrintDlg As New PrintDialog
    ''' <summary>
    ''' Declared WithEvents so the BeginPrint and PrintPage handlers below attach to whatever
    ''' instance PrintInit assigns. It is Nothing until Load has run PrintInit.
    ''' </summary>
    Private WithEvents moPrintDocument As Drawing.Printing.PrintDocument
    Private mnCurrentPage, mnTotalPages As Integer
    ''' <summary>
    ''' Holds the full text of the active document, captured by DoPrint. BeginPrint reads it again
    ''' from the start at every print or preview run.
    ''' </summary>
    Private msPrintFile As String
    ''' <summary>
    ''' Source of lines for PrintPage. BeginPrint replaces it for each run, and DoPrint's Finally
    ''' closes it.
    ''' </summary>
    Private moReader As IO.StringReader
    ''' <summary>
    ''' Used both to measure and to draw each line, so the page-break test in PrintPage matches what
    ''' is actually printed. PrintInit sets it, and only an OK in the font dialog replaces it.
    ''' </summary>
    Private moPrintFont As Drawing.Font
    Private moPageSetupDlg As PageSetupDialog
    ''' <summary>
    ''' A line already read but not yet drawn, because it would not fit on the page. The next
    ''' PrintPage call starts with it. Nothing means the next line comes from moReader.
    ''' </summary>
    Private msPrintLine As String

    '**************************************************************************
    Private Sub FMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'save window size and location
        My.Settings.winState = WindowState
        ' Load keeps the saved location and size only when the saved state is Normal. For a saved
        ' Minimized or Maximized state it replaces them with the default placement, so the bounds
        ' stored while in those states are never restored.
        My.Settings.winLocation = Location
        My.Settings.winSize = Size
        ' Mono saves a setting never assigned in this run as empty, so each is given its own value.
        For Each p As System.Configuration.SettingsProperty In My.Settings.Properties
            My.Settings(p.Name) = My.Settings(p.Name)
        Next
        ' Save comes after the loop, so the reassigned values are the ones written out.
        My.Settings.Save()
    End Sub


    '**************************************************************************
    Private Sub FMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nW, nH, nX, nY As Integer

        'read windows settings and check bounds
        My.Settings.Reload()
        ' The saved size and location are applied first. Only the Normal branch below may keep
        ' them; the other branches overwrite them through SetDefaultWindowSize.
        Size = My.Settings.winSize
        Location = My.Settings.winLocation

        ' Only Minimized and Maximized get special handling. Any other saved state, including
        ' Normal, goes through the bounds check in Case Else.
        Select Case My.Settings.winState
            Case FormWindowState.Minimized
                'the window was minimised when the settings were saved
                'it should not be minimised the next time the program starts
                SetDefaultWindowSize()
                WindowState = FormWindowState.Normal
            Case FormWindowState.Maximized
                ' The default placement is set while the window is still Normal, so restoring from
                ' maximized returns to those default bounds rather than to the saved ones.
                SetDefaultWindowSize()
                WindowState = FormWindowState.Maximized
            Case Else
                WindowState = FormWindowState.Normal

                'check the bounds of the screen
                nX = My.Settings.winLocation.X
                nY = My.Settings.winLocation.Y
                nW = My.Settings.winSize.Width
                nH = My.Settings.winSize.Height

                ' Only the top-left corner is tested against the screen. For example, an X of 2500
                ' on a screen 1920 wide, or a negative Y, resets the window to the default
                ' placement.
                If nX < 0 Or nX > My.Computer.Screen.Bounds.Width _
                    Or nY < 0 Or nY > My.Computer.Screen.Bounds.Height Then
                    SetDefaultWindowSize()
                End If
        End Select

        'set up printing
        PrintInit()

        ' This runs after PrintInit, and no child is open yet, so it leaves the document-wide
        ' commands disabled.
        UpdateUI()

        'trial version
        tmr.Enabled = True
        ' The 5 seconds here match the 5 subtracted from mnTicks on each tick, so mnTicks counts
        ' seconds.
        tmr.Interval = 5000 '5 seconds
        ' 28800 seconds last 5760 ticks. The timer also drives the status-bar clock, which updates
        ' whether or not trial mode is on.
        mnTicks = 28800
    End Sub


    '**************************************************************************
    'UPDATE USER INTERFACE
    '**************************************************************************
#Region "UPDATE USER INTERFACE"

    '**************************************************************************
    Private Sub FMain_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MdiChildActivate
        ' Each change of MDI child activation re-evaluates the menus and toolbar, so the enabled
        ' commands follow whichever document is in front.
        UpdateUI()
    End Sub

#End Region   'Update User Interface


    '**************************************************************************
    'FILE
    '**************************************************************************
#Region "FILE"


#Region "File New"
    '**************************************************************************
    Private Sub FileNew(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click, _
        tbbFileNew.Click

        ' A fresh parameter object, filled from the partner profile of the chosen schema.
        Dim par As New CEdiParam
        Dim sSchema, sErrorMsg As String

        'ask for the schema
        sSchema = FFileSchema.gfOpen()

        ' An empty string from the schema dialog means no schema was chosen, and nothing is
        ' opened.
        If sSchema.Length > 0 Then
            'read the defaults
            sErrorMsg = ""
            ' sErrorMsg is cleared just before this call, so any text it holds afterwards marks a
            ' failed profile read. In that case no document form is created.
            CPartner.Read(par, sSchema, sErrorMsg)

            If sErrorMsg.Length = 0 Then
                'load the document to be edited
                Dim oDoc As New FDoc
                ' The empty first argument is the file path. FileOpen passes the chosen file in
                ' this position instead.
                oDoc.SetParam("", sSchema, par)
                ' MdiParent is set before Show, so the document opens inside this window and
                ' raises MdiChildActivate, which refreshes the toolbar.
                oDoc.MdiParent = Me
                oDoc.Show()
            Else
                CUtil.gfError("Could not read trading partner profile:" & sErrorMsg)
            End If
        End If

    End Sub
#End Region   'File New


#Region "File Open"
    '**************************************************************************
    Private Sub FileOpen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click, _
        tbbFileOpen.Click

        'read the EDI file and guess the separators
        Dim sEdiFile, sSchema, sErrorMsg As String
        Dim oEdiPar As CEdiParam
        Dim par As CEdiParam

        'ask the user for the input file
        sEdiFile = CUtil.gfOpenFile()
        ' An empty path means the user cancelled the file dialog.
        If sEdiFile.Length = 0 Then Exit Sub


        'check if the file is an EDI file and get the parameters
        oEdiPar = New CEdiParam
        sErrorMsg = ""
        ' Detected separators are stored in oEdiPar. A non-empty sErrorMsg means the file was
        ' rejected, and the user is not asked for a schema.
        clsCheckEdiFile.IsEdiFile(sEdiFile, oEdiPar, sErrorMsg)
        If sErrorMsg.Length > 0 Then
            CUtil.gfInfo("File Open error:" + sErrorMsg)
            Exit Sub
        End If

        'ask for the schema
        sSchema = FFileSchema.gfOpen()
        'no schema selected
        If sSchema.Length() = 0 Then Exit Sub


        're-read the defaults and use the separators in the file being loaded
        par = New CEdiParam
        ' sErrorMsg is still empty here, because the check above exits on any message.
        CPartner.Read(par, sSchema, sErrorMsg)

        If sErrorMsg.Length = 0 Then
            ' The mismatch notice appears only when a saved profile exists for the schema. Either
            ' way, the file's values are used below.
            If CPartner.Exists(sSchema) Then
                ' All three values must match. Any single difference triggers the notice, which is
                ' shown once.
                If Not (par.cDe = oEdiPar.cDe And par.cSe = oEdiPar.cSe And par.cCe = oEdiPar.cCe) Then
                    CUtil.gfInfo("Delimiters in input files is not the same as defined in the tranding partner profile." + vbCrLf + _
                    "Delimiters in the input file will be used.")
                End If
            End If

            ' These three assignments overwrite the profile's values, so the document gets the
            ' separators actually found in the file. The other profile defaults are kept.
            par.cDe = oEdiPar.cDe
            par.cSe = oEdiPar.cSe
            par.cCe = oEdiPar.cCe

            'load the document to be edited
            Dim oDoc As New FDoc
            oDoc.SetParam(sEdiFile, sSchema, par)
            oDoc.MdiParent = Me
            oDoc.Show()
        Else
            CUtil.gfError("Could not read trading partner profile:" + sErrorMsg)
        End If

    End Sub
#End Region   'File Open


#Region "File Save"
    '**************************************************************************
    Private Sub UserOpFileSave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbFileSave.Click, mnuFileSave.Click
        ' Like every edit and tool command below, this only forwards an operation code. UserOpMain
        ' applies it to the active child.
        UserOpMain(USER_OP.OP_FILE_SAVE)
    End Sub
#End Region   'File Save


#Region "File Save As"
    '**************************************************************************
    Private Sub UserOpSaveAsFile(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuFileSaveAs.Click
        UserOpMain(USER_OP.OP_FILE_SAVE_AS)
    End Sub
#End Region   'File Save As


#Region "File Print"
    '**************************************************************************
    Private Sub FilePrint(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuFilePrint.Click, tbbFilePrint.Click

        ' False goes through the print dialog and prints. FilePrintPreview passes True to show a
        ' preview instead.
        DoPrint(False)
    End Sub
#End Region   'File Print


#Region "File Print Preview"
    '**************************************************************************
    Private Sub FilePrintPreview(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuFilePrintPreview.Click, tbbFilePrintPreview.Click

        DoPrint(True)
    End Sub
#End Region   'File Print Preview


#Region "File Print Page Setup"
    '**************************************************************************
    Private Sub FilePrintPageSetup(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuFilePrintPageSetup.Click

        ' moPageSetupDlg shares moPrintDocument, so the paper and margins chosen here feed
        ' straight into PrintPage's layout. Without a valid printer, the dialog is not shown.
        If moPageSetupDlg.Document.PrinterSettings.IsValid Then
            moPageSetupDlg.ShowDialog()
        Else
            MsgBox("Invalid printer.  Use Control Panel to set up a default printer.", _
                MsgBoxStyle.Information)
        End If
    End Sub
#End Region   'File Print Page Setup


#Region "File Print Font Selection"
    '**************************************************************************
    Private Sub FilePrintFontSelection(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuFilePrintFontSelection.Click

        Dim oDlg As New Windows.Forms.FontDialog

        With oDlg
            ' The dialog starts from the current print font, so cancelling leaves it unchanged.
            .Font = moPrintFont
            .AllowVerticalFonts = False
            .FontMustExist = True
            .ShowApply = False
            .ShowColor = False
            .ShowEffects = False
            .ShowHelp = False

            If .ShowDialog() = DialogResult.OK Then
                ' Only OK replaces the font. The next print or preview measures and draws with the
                ' new font, which can change where pages break.
                moPrintFont = .Font
            End If
        End With
        oDlg = Nothing
    End Sub
#End Region   'File Print Font Selection


#Region "File Exit"
    '**************************************************************************
    Private Sub FileExit(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuFileExit.Click

        ' Close raises FormClosing, which saves the window placement and settings.
        Close()
    End Sub
#End Region   'File Exit

#End Region


    '**************************************************************************
    'EDIT
    '**************************************************************************
#Region "EDIT"


#Region "Edit"
    '**************************************************************************
    Private Sub UserOpEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuEditEdit.Click, tbbEdit.Click

        UserOpMain(USER_OP.OP_EDIT)
    End Sub

#End Region   'EDIT


#Region "Validate"
    '**************************************************************************
    Private Sub tbbValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbValidate.Click

        UserOpMain(USER_OP.OP_VALIDATE)
    End Sub
#End Region   'Validate


#Region "Hide/Show"
    '**************************************************************************
    Private Sub UserOpToggleNull(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbToggleNull.Click

        UserOpMain(USER_OP.OP_TOGGLE_EMPTY_NODE)
    End Sub
#End Region   'Hide/Show


#Region "Cut"
    '**************************************************************************
    Private Sub UserOpCut(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles tbbCut.Click, mnuEditCut.Click

        UserOpMain(USER_OP.OP_CUT)
    End Sub
#End Region   'Cut


#Region "Copy"
    '**************************************************************************
    Private Sub UserOpCopy(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbCopy.Click, mnuEditCopy.Click

        UserOpMain(USER_OP.OP_COPY)
    End Sub
#End Region   'Copy


#Region "Paste"
    '**************************************************************************
    Private Sub UserOpPaste(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbPaste.Click, mnuEditPaste.Click

        UserOpMain(USER_OP.OP_PASTE)
    End Sub
#End Region   'Paste


#Region "Delete"
    '**************************************************************************
    Private Sub UserOpDelete(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbDelete.Click, mnuEditDelete.Click

        UserOpMain(USER_OP.OP_DELETE)
    End Sub
#End Region   'Delete


#Region "New Child"
    '**************************************************************************
    Private Sub UserOpNewChild(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuEditNewChild.Click, tbbNewChild.Click
        UserOpMain(USER_OP.OP_INSERT_CHILD)
    End Sub
#End Region   'New Child


#Region "Insert After"
    '**************************************************************************
    Private Sub UserOpInsertAfter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbInsertAfter.Click, mnuEditNewSiblingAfter.Click

        UserOpMain(USER_OP.OP_INSERT_AFTER)
    End Sub
#End Region   'New Sibling After


#Region "Insert Before"
    '**************************************************************************
    Private Sub UserOpInsertBefore(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbInsertBefore.Click, mnuEditNewSiblingBefore.Click

        UserOpMain(USER_OP.OP_INSERT_BEFORE)
    End Sub
#End Region   'New Sibling Before


#Region "Move Down"
    '**************************************************************************
    Private Sub UserOpMoveDown(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbMoveDown.Click
        UserOpMain(USER_OP.OP_MOVE_DOWN)
    End Sub
#End Region   'Move Down


#Region "Move Up"
    '**************************************************************************
    Private Sub UserOpMoveUp(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbMoveUp.Click
        UserOpMain(USER_OP.OP_MOVE_UP)
    End Sub
#End Region   'Move Up


#Region "Expand All"
    '**************************************************************************
    Private Sub UserOpExpandAll(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbExpandAll.Click
        UserOpMain(USER_OP.OP_EXPAND_ALL)
    End Sub
#End Region   'Expand All


#Region "Collapse All"
    '**************************************************************************
    Private Sub UserOpCollapseAll(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tbbCollapseAll.Click

        UserOpMain(USER_OP.OP_COLLAPSE_ALL)
    End Sub
#End Region   'Collapse All


#Region "CALL USEROP"


    '**************************************************************************
    Private Sub UserOpMain(ByVal nEvent As USER_OP)
        ' All edit and tool operations pass through here, so one test covers the case where no
        ' document is open. The child carries out the operation itself.
        Dim oFDoc As FDoc = ActiveChild()

        If oFDoc IsNot Nothing Then
            oFDoc.UserOperation(nEvent)
        Else
            MsgBox("No document is opened.")
        End If
    End Sub

#End Region 'Call user operations


#End Region  'EDIT


    '**************************************************************************
    'TOOLS
    '**************************************************************************
#Region "TOOLS"


#Region "Save for Trading Partner"
    '**************************************************************************
    Private Sub mnuToolSaveForTradingPartner_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuToolSaveForTradingPartner.Click

        UserOpMain(USER_OP.OP_SAVE_TP_ENVELOP)
    End Sub
#End Region   'Save for Trading Partner


#Region "Export Delimited Text File"
    '**************************************************************************
    Private Sub mnuToolExportDelimitedTextFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles mnuToolExportDelimitedTextFile.Click

        UserOpMain(USER_OP.OP_EXPORT_DELIMITED_FILE)
    End Sub
#End Region

#Region "Export different EDI File"
    '**************************************************************************
    'Export to a different EDI schema has not been implemented.
    '**************************************************************************
    Private Sub mnuToolExportEDIFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles mnuToolExportEDIFile.Click

        MessageBox.Show("This feature has not been implemented yet.")
    End Sub
#End Region

#Region "Export XML File"
    '**************************************************************************
    Private Sub mnuToolExportXMLFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles mnuToolExportXMLFile.Click

        MessageBox.Show("This feature has not been implemented yet.")
    End Sub
#End Region

#End Region 'Tools


    '**************************************************************************
    'VIEW
    '**************************************************************************
#Region "VIEW"

    '**************************************************************************
    Private Sub ViewToolBar(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuViewToolBar.Click

        ' Toolbar visibility follows the menu item's Checked state at the moment of the click.
        ToolStrip.Visible = mnuViewToolBar.Checked
    End Sub


    '**************************************************************************
    Private Sub ViewStatusBar(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuViewStatusBar.Click

        ' Hiding the status bar also stops tmr_Tick from updating the date and time panels.
        sb.Visible = mnuViewStatusBar.Checked
    End Sub


#Region "Options"
    '**************************************************************************
    Private Sub ViewOptions(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuViewOptions.Click

        Dim oFrm As New FEdiSettings
        oFrm.ShowDialog()
    End Sub
#End Region   'Options

#End Region


    '**************************************************************************
    'WINDOWS
    '**************************************************************************
#Region "WINDOWS"


#Region "Window Cascade"
    '**************************************************************************
    Private Sub WindowsCascade(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuWindowCascade.Click

        LayoutMdi(MdiLayout.Cascade)
    End Sub
#End Region


#Region "Window Tile Vertical"
    '**************************************************************************
    Private Sub WindowsTileVertical(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuWindowTileVertical.Click

        LayoutMdi(MdiLayout.TileVertical)
    End Sub
#End Region


#Region "Window Tile Horizontal"
    '**************************************************************************
    Private Sub WindowsTileHorizontal(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuWindowTileHorizontal.Click

        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
#End Region


#Region "Window Arrange Icons"
    '**************************************************************************
    Private Sub WindowsArrangeIcons(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuWindowArrangeIcons.Click

        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
#End Region


#Region "Window Close All"
    '**************************************************************************
    Private Sub WindowsCloseAll(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuWindowCloseAll.Click

        ' MdiChildren returns an array, so closing forms inside the loop does not change what is
        ' being iterated.
        Dim ChildForm As Form
        'Loop through all of the child forms.
        For Each ChildForm In Me.MdiChildren
            'Close the Child forms
            ChildForm.Close()
        Next
    End Sub
#End Region




#Region "Set Default Window Size"
    '**************************************************************************
    Private Sub WindowsDefWindowSize(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuWindowDefWindowSize.Click, tbbDefaultWinSize.Click

        Dim nW, nH As Integer

        'get the default settings
        nW = My.Computer.Screen.Bounds.Width
        nH = My.Computer.Screen.Bounds.Height

        ' Unlike SetDefaultWindowSize, this uses the full screen bounds at 5% and 90%. For
        ' example, a 1920 x 1080 screen gives location (96, 54) and size 1728 x 972.
        Location = New Point(Convert.ToInt32(nW * 0.05), Convert.ToInt32(nH * 0.05))
        Size = New Size(Convert.ToInt32(nW * 0.9), Convert.ToInt32(nH * 0.9))

    End Sub
#End Region   'Set Default Window Size


#End Region 'Windows


    '**************************************************************************
    'HELP
    '**************************************************************************
#Region "HELP"


#Region "Help Contents"
    '**************************************************************************
    Private Sub HelpContents(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuHelpContents.Click, tbbHelp.Click

        Help.ShowHelp(Me, "EdiEditor.chm")
    End Sub
#End Region   'Help Contents


#Region "Help Index"
    '**************************************************************************
    Private Sub HelpIndex(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuHelpIndex.Click

        ' Mono's ShowHelpIndex does nothing, so the help file is opened as Help > Contents opens it.
        Help.ShowHelp(Me, "EdiEditor.chm")
    End Sub
#End Region


#Region "Help About"
    '**************************************************************************
    Private Sub HelpAbout(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuHelpAbout.Click

        Dim oFrm As New FAbout()
        oFrm.ShowDialog()
    End Sub
#End Region   'Help About


#Region "Help Test"
    '**************************************************************************
    Private Sub mnuHelpTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles mnuHelpTest.Click

        Dim sEdiFile, sSchema, sErrMsg As String
        Dim oEdiPar As New CEdiParam

        ' A fixed path and schema name replace the file and schema dialogs.
        sEdiFile = "C:\test837P.txt"

        'check if the file is an EDI file and get the parameters
        sErrMsg = ""
        clsCheckEdiFile.IsEdiFile(sEdiFile, oEdiPar, sErrMsg)

        If sErrMsg.Length > 0 Then
            CUtil.gfInfo("File Open error:" + sErrMsg)
            Exit Sub
        End If

        sSchema = "HIPAA-837P"

        If sSchema.Length > 0 Then
            'load the document to be edited
            Dim oDoc As New FDoc
            ' Unlike FileOpen, no partner profile is read here. The parameters detected in the
            ' file are passed as they are.
            oDoc.SetParam(sEdiFile, sSchema, oEdiPar)
            oDoc.MdiParent = Me
            oDoc.Show()
        End If

    End Sub
#End Region   'Help test


#End Region 'Help


    '***************************************************************************
    'trial version
    '***************************************************************************
#Region "trial version"

    Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick
        ' The countdown runs only in trial mode. The clock update below runs on every tick.
        If CMain.gbTrial Then
            If mnTicks > 0 Then
                ' Worked example: after the first tick mnTicks is 28795. 28795 / 60 rounds to 480,
                ' 480 Mod 60 is 0, and (480 - 0) / 60 is 8.
                mnTicks -= 5
                'show time remaining
                Dim nTimeRemain, nMins, nSecs As Integer
                ' CInt rounds rather than truncates, so 28795 / 60, which is about 479.9, becomes
                ' 480.
                nTimeRemain = CInt(mnTicks / 60)
                nMins = nTimeRemain
                nSecs = nTimeRemain Mod 60
                nMins = CInt((nMins - nSecs) / 60)
                ' Neither part is zero-padded, so the traced values 8 and 0 display as "8:0".
                sbpStatus.Text = nMins.ToString & ":" & nSecs.ToString
            Else
                sbpStatus.Text = "00:00"
                ' mnTicks stays at zero from here on, so this message is raised again on every
                ' later tick.
                CUtil.gfInfo("Session expired.  Please save your document and exit.")
            End If
        End If

        'update the clock
        If sb.Visible Then
            Dim dtNow As Date = Now
            ' Short date and time formats follow the current culture.
            sbpDate.Text = dtNow.ToShortDateString()
            sbpTime.Text = dtNow.ToShortTimeString()
        End If
    End Sub
#End Region   'trial version


    '**************************************************************************
    'update user interface
    '**************************************************************************
#Region "update user interface"


    '**************************************************************************
    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        ' Refreshes the edit items when the Edit menu is opened. It passes False, whereas the
        ' form-level UpdateUI passes True.
        Dim oD As FDoc = CType(ActiveMdiChild, FDoc)
        If oD IsNot Nothing Then
            oD.UpdateUI(False)
        End If
    End Sub


    '**************************************************************************
    Private Function ActiveChild() As FDoc
        ' Returns Nothing when no child is active, so every caller checks for Nothing before using
        ' the result.
        Return If(ActiveMdiChild Is Nothing, Nothing, CType(ActiveMdiChild, FDoc))
    End Function


    '**************************************************************************
    'update the main menu and tool bars
    Private Sub UpdateUI()
        ' bFlag stays False with no document and becomes True when a child is active. Every
        ' document-wide command below follows it.
        Dim bFlag As Boolean = False

        If ActiveMdiChild Is Nothing Then
            ' With no child, all per-node buttons are switched off. SetEditToolbar still enables
            ' Expand All, Collapse All and the Edit menu, but the assignments further down set
            ' those back to False.
            SetEditToolbar(False, False, False, False, False, False, False, False, False)
        Else
            bFlag = True
            ' When a child is active, the per-node edit buttons are not set here; the child sets
            ' them through SetEditToolbar. It is asked directly, because under Mono Activate raises
            ' MdiChildActivate again, which would call back here without end.
            ActiveChild().UpdateUI(True)
        End If

        ' These run after the child's own UpdateUI call, so they override what SetEditToolbar set
        ' for the shared controls. With a child active they all come out True.
        tbbFileSave.Enabled = bFlag
        tbbFilePrint.Enabled = bFlag
        tbbFilePrintPreview.Enabled = bFlag

        tbbExpandAll.Enabled = bFlag
        tbbCollapseAll.Enabled = bFlag

        tbbValidate.Enabled = bFlag

        mnuFilePrint.Enabled = bFlag
        mnuFilePrintPreview.Enabled = bFlag
        mnuFileSave.Enabled = bFlag
        mnuFileSaveAs.Enabled = bFlag
        mnuToolSaveForTradingPartner.Enabled = bFlag
        mnuToolExport.Enabled = bFlag

        mnuEdit.Enabled = bFlag
    End Sub

    '**************************************************************************
    Public Sub SetEditToolbar(ByVal bCanEdit As Boolean, ByVal bShowHideNull As Boolean, ByVal bCanInsertChild As Boolean, _
        ByVal bCanInsertSibling As Boolean, ByVal bCanCC As Boolean, ByVal bCanPaste As Boolean, ByVal bCanDelete As Boolean, _
        ByVal bDown As Boolean, ByVal bUp As Boolean)

        'set the edit buttons
        tbbEdit.Enabled = bCanEdit
        tbbToggleNull.Enabled = bShowHideNull
        tbbNewChild.Enabled = bCanInsertChild
        ' One flag drives both sibling-insert buttons, and bCanCC drives both Cut and Copy.
        tbbInsertAfter.Enabled = bCanInsertSibling
        tbbInsertBefore.Enabled = bCanInsertSibling
        tbbCut.Enabled = bCanCC
        tbbCopy.Enabled = bCanCC
        tbbPaste.Enabled = bCanPaste
        tbbDelete.Enabled = bCanDelete
        ' The signature takes bDown before bUp, which is the reverse of the order of these two
        ' lines.
        tbbMoveUp.Enabled = bUp
        tbbMoveDown.Enabled = bDown


        'expand/collapse always
        tbbExpandAll.Enabled = True
        tbbCollapseAll.Enabled = True

        ' Any call here comes while a document is shown, so the Edit menu and the expand and
        ' collapse buttons are enabled whatever the flags say.
        mnuEdit.Enabled = True
    End Sub

    '**************************************************************************
    Public Sub SetEditMenu(ByVal bCanEdit As Boolean, ByVal bCanInsertChild As Boolean, _
    ByVal bCanInsertSibling As Boolean, ByVal bCanCC As Boolean, ByVal bCanPaste As Boolean, ByVal bCanDelete As Boolean)

        ' This is the menu counterpart of SetEditToolbar. It has no move or show/hide items, so it
        ' takes fewer flags.
        mnuEdit.Enabled = True

        mnuEditEdit.Enabled = bCanEdit
        mnuEditCut.Enabled = bCanCC
        mnuEditCopy.Enabled = bCanCC
        mnuEditPaste.Enabled = bCanPaste
        mnuEditDelete.Enabled = bCanDelete
        mnuEditNewChild.Enabled = bCanInsertChild
        mnuEditNewSiblingAfter.Enabled = bCanInsertSibling
        mnuEditNewSiblingBefore.Enabled = bCanInsertSibling
    End Sub

    '**************************************************************************
    Public Sub SetStatus(ByVal s As String)
        ' While trial mode is on, tmr_Tick overwrites this same panel every 5 seconds.
        sbpStatus.Text = s
    End Sub

    '**************************************************************************
    Private Sub SetDefaultWindowSize()
        Dim nW, nH As Integer

        'get the main frame size from the system settings
        nW = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        nH = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
        ' Uses the primary screen's working area at 10% and 80%. For example, a 1920 x 1040
        ' working area gives location (192, 104) and size 1536 x 832.
        Location = New Point(CInt(0.1 * nW), CInt(0.1 * nH))
        Size = New Size(CInt(0.8 * nW), CInt(0.8 * nH))
    End Sub

#End Region   'update user interface


    '***************************************************************************
    'print
    '***************************************************************************
#Region "print"

    '**************************************************************************
    Private Sub PrintInit()

        ' Assigning the WithEvents field connects BeginPrint and PrintPage to this instance.
        moPrintDocument = New Printing.PrintDocument
        ' Replaces the dialog created when the field was declared. The print dialog, the
        ' page-setup dialog and any preview all use the same PrintDocument, so settings chosen in
        ' one apply to the others.
        moPrintDlg = New PrintDialog
        moPrintDlg.Document = moPrintDocument
        moPageSetupDlg = New PageSetupDialog
        moPageSetupDlg.Document = moPrintDocument
        ' A monospace font gives every character the same width. Its 8-point size holds until the
        ' font dialog changes it.
        moPrintFont = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 8)

    End Sub

    '**************************************************************************
    Private Sub DoPrint(ByVal bPreview As Boolean)
        Dim oFDoc As FDoc = ActiveChild()

        ' The printer is checked before the child, so with no valid printer this message appears
        ' even when no document is open.
        If Not moPrintDlg.Document.PrinterSettings.IsValid Then
            MsgBox("Invalid printer.  Use Control Panel to set up a default printer.", _
                MsgBoxStyle.Information)
            Exit Sub
        End If

        If oFDoc Is Nothing Then
            Exit Sub
        End If

        'get the document to print
        Try
            ' The document text is captured once. BeginPrint creates a new reader from
            ' msPrintFile, so the reader made here is replaced before any page is drawn.
            msPrintFile = oFDoc.PrintDocument
            moReader = New IO.StringReader(msPrintFile)

            ' The preview dialog renders its pages by running the same PrintDocument, so
            ' BeginPrint and PrintPage run for the preview just as for printing.
            If bPreview Then
                ' Mono's preview dialog leaves its preview controller in the document, so the old one is put back.
                Dim oController As Printing.PrintController = moPrintDocument.PrintController
                Dim oPrintPreviewDlg As New PrintPreviewDialog
                With oPrintPreviewDlg
                    .Document = moPrintDocument
                    .WindowState = FormWindowState.Maximized
                End With
                oPrintPreviewDlg.ShowDialog()
                oPrintPreviewDlg.Dispose()
                moPrintDocument.PrintController = oController
            Else
                ' Printing starts only on OK. Print raises BeginPrint, then PrintPage once per
                ' page until HasMorePages is False.
                If moPrintDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    moPrintDocument.Print()
                End If
            End If
        Catch ex As Exception
            ' Catches failures from reading the document text, from the dialogs and from printing
            ' itself.
            MsgBox("Could not print. Error:" + ex.Message)
        Finally
            ' If a run started, moReader now holds the reader BeginPrint created, so this closes
            ' the one the pages were read from.
            If moReader IsNot Nothing Then
                moReader.Close()
            End If
        End Try
    End Sub

#Region "print event handlers"

    '**************************************************************************
    Private Sub moPrintDocument_BeginPrint(ByVal sender As System.Object, _
            ByVal e As System.Drawing.Printing.PrintEventArgs) _
            Handles moPrintDocument.BeginPrint

        mnCurrentPage = 0
        mnTotalPages = 1
        ' Clears any line left over from a previous run so it does not start the next output, and
        ' reads the text from its start again, as a print from the preview follows the preview.
        msPrintLine = Nothing
        ' This runs at the start of every run, so each print and each preview pages through the
        ' whole text.
        moReader = New IO.StringReader(msPrintFile)
    End Sub

    '**************************************************************************
    Private Sub moPrintDocument_PrintPage(ByVal sender As System.Object, _
            ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
            Handles moPrintDocument.PrintPage

        Dim nYPos As Integer = 0
        Dim sLine As String
        Dim nWidth, nHeight As Integer
        Dim sz As SizeF
        Dim s As System.Drawing.Printing.PageSettings = moPrintDocument.DefaultPageSettings
        ' The printable area is the paper minus the margins, both in hundredths of an inch. For
        ' example, 850 x 1100 paper with 100 on every side gives 650 x 900.
        nWidth = s.PaperSize.Width - s.Margins.Left - s.Margins.Right
        nHeight = s.PaperSize.Height - s.Margins.Top - s.Margins.Bottom
        'continue with the line that did not fit on the previous page
        sLine = msPrintLine
        msPrintLine = Nothing
        ' Print each line in the file until the end of the page
        ' is reached.
        e.HasMorePages = True
        While True
            If sLine Is Nothing Then
                sLine = moReader.ReadLine()
            End If

            ' ReadLine returns Nothing only at the end of the text. An empty line comes back as an
            ' empty string and is measured and drawn like any other. Empty text ends on the first
            ' pass with one blank page.
            If sLine Is Nothing Then
                'all lines printed
                e.HasMorePages = False
                Exit While
            Else
                'check if the line can be printed
                sz = e.Graphics.MeasureString(sLine, moPrintFont, nWidth)
                'start another page, unless the page is still empty: a line taller than a page is cut
                If Convert.ToInt32(sz.Height) + nYPos > nHeight AndAlso nYPos > 0 Then
                    'more pages
                    nYPos = 0
                    msPrintLine = sLine
                    Exit While
                End If

                ' MeasureString was given nWidth, so a long line wraps and sz.Height covers every
                ' wrapped row. Drawing into a rectangle of the same width wraps it the same way,
                ' and the rectangle's height clips anything below the bottom margin.
                e.Graphics.DrawString(sLine, moPrintFont, System.Drawing.Brushes.Black(), _
                        New RectangleF(moPrintDocument.DefaultPageSettings.Margins.Left, _
                        moPrintDocument.DefaultPageSettings.Margins.Top + nYPos, nWidth, nHeight - nYPos))
                ' The measured height is rounded, so a height of 12.6 advances nYPos by 13.
                nYPos += CInt(sz.Height)

                ' Cleared so the next pass reads a fresh line from moReader.
                sLine = Nothing
            End If
        End While
    End Sub

#End Region 'Printing Events


#End Region   'print

End Class
