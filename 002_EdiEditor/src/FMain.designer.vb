<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrintPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrintFontSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditNewChild = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditNewSiblingAfter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditNewSiblingBefore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewToolBar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewStatusBar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolSaveForTradingPartner = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolExportDelimitedTextFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolExportEDIFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolExportXMLFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindows = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowCascade = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowTileVertical = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowTileHorizontal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowCloseAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindowArrangeIcons = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuWindowDefWindowSize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpIndex = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpTest = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.tbbFileNew = New System.Windows.Forms.ToolStripButton
        Me.tbbFileOpen = New System.Windows.Forms.ToolStripButton
        Me.tbbFileSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbFilePrint = New System.Windows.Forms.ToolStripButton
        Me.tbbFilePrintPreview = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbHelp = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbEdit = New System.Windows.Forms.ToolStripButton
        Me.tbbValidate = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbNewChild = New System.Windows.Forms.ToolStripButton
        Me.tbbToggleNull = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbInsertAfter = New System.Windows.Forms.ToolStripButton
        Me.tbbInsertBefore = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbCut = New System.Windows.Forms.ToolStripButton
        Me.tbbCopy = New System.Windows.Forms.ToolStripButton
        Me.tbbPaste = New System.Windows.Forms.ToolStripButton
        Me.tbbDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbMoveDown = New System.Windows.Forms.ToolStripButton
        Me.tbbMoveUp = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbExpandAll = New System.Windows.Forms.ToolStripButton
        Me.tbbCollapseAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbDefaultWinSize = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSplitButton2 = New System.Windows.Forms.ToolStripSeparator
        Me.pb = New System.Windows.Forms.ToolStripProgressBar
        Me.sb = New System.Windows.Forms.StatusStrip
        Me.sbpStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.sb.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuTools, Me.mnuWindows, Me.mnuHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.mnuWindows
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(775, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripSeparator3, Me.mnuFileSave, Me.mnuFileSaveAs, Me.ToolStripSeparator4, Me.mnuFilePrint, Me.mnuFilePrintPreview, Me.mnuFilePrintSetup, Me.ToolStripSeparator5, Me.mnuFileExit})
        Me.mnuFile.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileNew.Text = "&New ..."
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = CType(resources.GetObject("mnuFileOpen.Image"), System.Drawing.Image)
        Me.mnuFileOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileOpen.Text = "&Open ..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(152, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = CType(resources.GetObject("mnuFileSave.Image"), System.Drawing.Image)
        Me.mnuFileSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileSave.Text = "&Save"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileSaveAs.Text = "Save &As ..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(152, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = CType(resources.GetObject("mnuFilePrint.Image"), System.Drawing.Image)
        Me.mnuFilePrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(155, 22)
        Me.mnuFilePrint.Text = "&Print ..."
        '
        'mnuFilePrintPreview
        '
        Me.mnuFilePrintPreview.Image = CType(resources.GetObject("mnuFilePrintPreview.Image"), System.Drawing.Image)
        Me.mnuFilePrintPreview.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFilePrintPreview.Name = "mnuFilePrintPreview"
        Me.mnuFilePrintPreview.Size = New System.Drawing.Size(155, 22)
        Me.mnuFilePrintPreview.Text = "Print Pre&view"
        '
        'mnuFilePrintSetup
        '
        Me.mnuFilePrintSetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilePrintPageSetup, Me.mnuFilePrintFontSelection})
        Me.mnuFilePrintSetup.Name = "mnuFilePrintSetup"
        Me.mnuFilePrintSetup.Size = New System.Drawing.Size(155, 22)
        Me.mnuFilePrintSetup.Text = "Print Setup"
        '
        'mnuFilePrintPageSetup
        '
        Me.mnuFilePrintPageSetup.Name = "mnuFilePrintPageSetup"
        Me.mnuFilePrintPageSetup.Size = New System.Drawing.Size(192, 22)
        Me.mnuFilePrintPageSetup.Text = "Page Setup ..."
        '
        'mnuFilePrintFontSelection
        '
        Me.mnuFilePrintFontSelection.Name = "mnuFilePrintFontSelection"
        Me.mnuFilePrintFontSelection.Size = New System.Drawing.Size(192, 22)
        Me.mnuFilePrintFontSelection.Text = "Printer Font Selection ..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(152, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditEdit, Me.ToolStripMenuItem2, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditDelete, Me.ToolStripSeparator7, Me.mnuEditNewChild, Me.mnuEditNewSiblingAfter, Me.mnuEditNewSiblingBefore})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(37, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditEdit
        '
        Me.mnuEditEdit.Name = "mnuEditEdit"
        Me.mnuEditEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditEdit.Size = New System.Drawing.Size(197, 22)
        Me.mnuEditEdit.Text = "&Edit Data Element"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(194, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Image = CType(resources.GetObject("mnuEditCut.Image"), System.Drawing.Image)
        Me.mnuEditCut.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(197, 22)
        Me.mnuEditCut.Text = "Cu&t"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Image = CType(resources.GetObject("mnuEditCopy.Image"), System.Drawing.Image)
        Me.mnuEditCopy.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(197, 22)
        Me.mnuEditCopy.Text = "&Copy"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Image = CType(resources.GetObject("mnuEditPaste.Image"), System.Drawing.Image)
        Me.mnuEditPaste.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(197, 22)
        Me.mnuEditPaste.Text = "&Paste"
        '
        'mnuEditDelete
        '
        Me.mnuEditDelete.Name = "mnuEditDelete"
        Me.mnuEditDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuEditDelete.Size = New System.Drawing.Size(197, 22)
        Me.mnuEditDelete.Text = "&Delete"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(194, 6)
        '
        'mnuEditNewChild
        '
        Me.mnuEditNewChild.Name = "mnuEditNewChild"
        Me.mnuEditNewChild.Size = New System.Drawing.Size(197, 22)
        Me.mnuEditNewChild.Text = "&New Child"
        '
        'mnuEditNewSiblingAfter
        '
        Me.mnuEditNewSiblingAfter.Name = "mnuEditNewSiblingAfter"
        Me.mnuEditNewSiblingAfter.Size = New System.Drawing.Size(197, 22)
        Me.mnuEditNewSiblingAfter.Text = "New Sibling &After"
        '
        'mnuEditNewSiblingBefore
        '
        Me.mnuEditNewSiblingBefore.Name = "mnuEditNewSiblingBefore"
        Me.mnuEditNewSiblingBefore.Size = New System.Drawing.Size(197, 22)
        Me.mnuEditNewSiblingBefore.Text = "New Sibling &Before"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewToolBar, Me.mnuViewStatusBar, Me.ToolStripMenuItem1, Me.mnuViewOptions})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuViewToolBar
        '
        Me.mnuViewToolBar.Checked = True
        Me.mnuViewToolBar.CheckOnClick = True
        Me.mnuViewToolBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewToolBar.Name = "mnuViewToolBar"
        Me.mnuViewToolBar.Size = New System.Drawing.Size(154, 22)
        Me.mnuViewToolBar.Text = "&Toolbar"
        '
        'mnuViewStatusBar
        '
        Me.mnuViewStatusBar.Checked = True
        Me.mnuViewStatusBar.CheckOnClick = True
        Me.mnuViewStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewStatusBar.Name = "mnuViewStatusBar"
        Me.mnuViewStatusBar.Size = New System.Drawing.Size(154, 22)
        Me.mnuViewStatusBar.Text = "&Status Bar"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(151, 6)
        '
        'mnuViewOptions
        '
        Me.mnuViewOptions.Name = "mnuViewOptions"
        Me.mnuViewOptions.Size = New System.Drawing.Size(154, 22)
        Me.mnuViewOptions.Text = "&Configuration ..."
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolSaveForTradingPartner, Me.mnuToolExport})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(44, 20)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolSaveForTradingPartner
        '
        Me.mnuToolSaveForTradingPartner.Name = "mnuToolSaveForTradingPartner"
        Me.mnuToolSaveForTradingPartner.Size = New System.Drawing.Size(208, 22)
        Me.mnuToolSaveForTradingPartner.Text = "Save for Trading Partner ..."
        '
        'mnuToolExport
        '
        Me.mnuToolExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolExportDelimitedTextFile, Me.mnuToolExportEDIFile, Me.mnuToolExportXMLFile})
        Me.mnuToolExport.Name = "mnuToolExport"
        Me.mnuToolExport.Size = New System.Drawing.Size(208, 22)
        Me.mnuToolExport.Text = "Export To"
        '
        'mnuToolExportDelimitedTextFile
        '
        Me.mnuToolExportDelimitedTextFile.Name = "mnuToolExportDelimitedTextFile"
        Me.mnuToolExportDelimitedTextFile.Size = New System.Drawing.Size(176, 22)
        Me.mnuToolExportDelimitedTextFile.Text = "Delimited Text File ..."
        '
        'mnuToolExportEDIFile
        '
        Me.mnuToolExportEDIFile.Name = "mnuToolExportEDIFile"
        Me.mnuToolExportEDIFile.Size = New System.Drawing.Size(176, 22)
        Me.mnuToolExportEDIFile.Text = "Different EDI File ..."
        Me.mnuToolExportEDIFile.Visible = False
        '
        'mnuToolExportXMLFile
        '
        Me.mnuToolExportXMLFile.Name = "mnuToolExportXMLFile"
        Me.mnuToolExportXMLFile.Size = New System.Drawing.Size(176, 22)
        Me.mnuToolExportXMLFile.Text = "XML File ..."
        '
        'mnuWindows
        '
        Me.mnuWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWindowCascade, Me.mnuWindowTileVertical, Me.mnuWindowTileHorizontal, Me.mnuWindowCloseAll, Me.mnuWindowArrangeIcons, Me.ToolStripMenuItem3, Me.mnuWindowDefWindowSize})
        Me.mnuWindows.Name = "mnuWindows"
        Me.mnuWindows.Size = New System.Drawing.Size(62, 20)
        Me.mnuWindows.Text = "&Windows"
        '
        'mnuWindowCascade
        '
        Me.mnuWindowCascade.Name = "mnuWindowCascade"
        Me.mnuWindowCascade.Size = New System.Drawing.Size(190, 22)
        Me.mnuWindowCascade.Text = "&Cascade"
        '
        'mnuWindowTileVertical
        '
        Me.mnuWindowTileVertical.Name = "mnuWindowTileVertical"
        Me.mnuWindowTileVertical.Size = New System.Drawing.Size(190, 22)
        Me.mnuWindowTileVertical.Text = "Tile &Vertical"
        '
        'mnuWindowTileHorizontal
        '
        Me.mnuWindowTileHorizontal.Name = "mnuWindowTileHorizontal"
        Me.mnuWindowTileHorizontal.Size = New System.Drawing.Size(190, 22)
        Me.mnuWindowTileHorizontal.Text = "Tile &Horizontal"
        '
        'mnuWindowCloseAll
        '
        Me.mnuWindowCloseAll.Name = "mnuWindowCloseAll"
        Me.mnuWindowCloseAll.Size = New System.Drawing.Size(190, 22)
        Me.mnuWindowCloseAll.Text = "C&lose All"
        '
        'mnuWindowArrangeIcons
        '
        Me.mnuWindowArrangeIcons.Name = "mnuWindowArrangeIcons"
        Me.mnuWindowArrangeIcons.Size = New System.Drawing.Size(190, 22)
        Me.mnuWindowArrangeIcons.Text = "&Arrange Icons"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(187, 6)
        '
        'mnuWindowDefWindowSize
        '
        Me.mnuWindowDefWindowSize.Name = "mnuWindowDefWindowSize"
        Me.mnuWindowDefWindowSize.Size = New System.Drawing.Size(190, 22)
        Me.mnuWindowDefWindowSize.Text = "&Reset Main Window Size"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpIndex, Me.ToolStripMenuItem4, Me.mnuHelpAbout, Me.mnuHelpTest})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuHelpContents.Size = New System.Drawing.Size(162, 22)
        Me.mnuHelpContents.Text = "&Contents"
        '
        'mnuHelpIndex
        '
        Me.mnuHelpIndex.Name = "mnuHelpIndex"
        Me.mnuHelpIndex.Size = New System.Drawing.Size(162, 22)
        Me.mnuHelpIndex.Text = "&Index"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(159, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(162, 22)
        Me.mnuHelpAbout.Text = "&About ..."
        '
        'mnuHelpTest
        '
        Me.mnuHelpTest.Name = "mnuHelpTest"
        Me.mnuHelpTest.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuHelpTest.Size = New System.Drawing.Size(162, 22)
        Me.mnuHelpTest.Text = "Test ..."
        Me.mnuHelpTest.Visible = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbbFileNew, Me.tbbFileOpen, Me.tbbFileSave, Me.ToolStripSeparator1, Me.tbbFilePrint, Me.tbbFilePrintPreview, Me.ToolStripSeparator2, Me.tbbHelp, Me.ToolStripSeparator9, Me.tbbEdit, Me.tbbValidate, Me.ToolStripSeparator10, Me.tbbNewChild, Me.tbbToggleNull, Me.ToolStripSeparator13, Me.tbbInsertAfter, Me.tbbInsertBefore, Me.ToolStripSplitButton1, Me.tbbCut, Me.tbbCopy, Me.tbbPaste, Me.tbbDelete, Me.ToolStripButton7, Me.tbbMoveDown, Me.tbbMoveUp, Me.ToolStripSeparator11, Me.tbbExpandAll, Me.tbbCollapseAll, Me.ToolStripSeparator12, Me.tbbDefaultWinSize, Me.ToolStripSplitButton2, Me.pb})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(775, 25)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'tbbFileNew
        '
        Me.tbbFileNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbFileNew.Image = CType(resources.GetObject("tbbFileNew.Image"), System.Drawing.Image)
        Me.tbbFileNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbFileNew.Name = "tbbFileNew"
        Me.tbbFileNew.Size = New System.Drawing.Size(23, 22)
        Me.tbbFileNew.Text = "New"
        Me.tbbFileNew.ToolTipText = "New File"
        '
        'tbbFileOpen
        '
        Me.tbbFileOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbFileOpen.Image = CType(resources.GetObject("tbbFileOpen.Image"), System.Drawing.Image)
        Me.tbbFileOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbFileOpen.Name = "tbbFileOpen"
        Me.tbbFileOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbbFileOpen.Text = "Open"
        Me.tbbFileOpen.ToolTipText = "Open File"
        '
        'tbbFileSave
        '
        Me.tbbFileSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbFileSave.Image = CType(resources.GetObject("tbbFileSave.Image"), System.Drawing.Image)
        Me.tbbFileSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbFileSave.Name = "tbbFileSave"
        Me.tbbFileSave.Size = New System.Drawing.Size(23, 22)
        Me.tbbFileSave.Text = "Save"
        Me.tbbFileSave.ToolTipText = "Save File"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbbFilePrint
        '
        Me.tbbFilePrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbFilePrint.Image = CType(resources.GetObject("tbbFilePrint.Image"), System.Drawing.Image)
        Me.tbbFilePrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbFilePrint.Name = "tbbFilePrint"
        Me.tbbFilePrint.Size = New System.Drawing.Size(23, 22)
        Me.tbbFilePrint.Text = "Print"
        '
        'tbbFilePrintPreview
        '
        Me.tbbFilePrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbFilePrintPreview.Image = CType(resources.GetObject("tbbFilePrintPreview.Image"), System.Drawing.Image)
        Me.tbbFilePrintPreview.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbFilePrintPreview.Name = "tbbFilePrintPreview"
        Me.tbbFilePrintPreview.Size = New System.Drawing.Size(23, 22)
        Me.tbbFilePrintPreview.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbbHelp
        '
        Me.tbbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbHelp.Image = CType(resources.GetObject("tbbHelp.Image"), System.Drawing.Image)
        Me.tbbHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.tbbHelp.Name = "tbbHelp"
        Me.tbbHelp.Size = New System.Drawing.Size(23, 22)
        Me.tbbHelp.Text = "Help"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'tbbEdit
        '
        Me.tbbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbEdit.Image = CType(resources.GetObject("tbbEdit.Image"), System.Drawing.Image)
        Me.tbbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbEdit.Name = "tbbEdit"
        Me.tbbEdit.Size = New System.Drawing.Size(23, 22)
        Me.tbbEdit.Text = "Edit"
        '
        'tbbValidate
        '
        Me.tbbValidate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbValidate.Image = CType(resources.GetObject("tbbValidate.Image"), System.Drawing.Image)
        Me.tbbValidate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbValidate.Name = "tbbValidate"
        Me.tbbValidate.Size = New System.Drawing.Size(23, 22)
        Me.tbbValidate.Text = "Refresh/ReSequence"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'tbbNewChild
        '
        Me.tbbNewChild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbNewChild.Image = CType(resources.GetObject("tbbNewChild.Image"), System.Drawing.Image)
        Me.tbbNewChild.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbNewChild.Name = "tbbNewChild"
        Me.tbbNewChild.Size = New System.Drawing.Size(23, 22)
        Me.tbbNewChild.Text = "New Child Node"
        '
        'tbbToggleNull
        '
        Me.tbbToggleNull.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbToggleNull.Image = CType(resources.GetObject("tbbToggleNull.Image"), System.Drawing.Image)
        Me.tbbToggleNull.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbToggleNull.Name = "tbbToggleNull"
        Me.tbbToggleNull.Size = New System.Drawing.Size(23, 22)
        Me.tbbToggleNull.Text = "Toggle Empty Element"
        Me.tbbToggleNull.ToolTipText = "Show/Hide Optional Data"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'tbbInsertAfter
        '
        Me.tbbInsertAfter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbInsertAfter.Image = CType(resources.GetObject("tbbInsertAfter.Image"), System.Drawing.Image)
        Me.tbbInsertAfter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbInsertAfter.Name = "tbbInsertAfter"
        Me.tbbInsertAfter.Size = New System.Drawing.Size(23, 22)
        Me.tbbInsertAfter.Text = "Insert After"
        '
        'tbbInsertBefore
        '
        Me.tbbInsertBefore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbInsertBefore.Image = CType(resources.GetObject("tbbInsertBefore.Image"), System.Drawing.Image)
        Me.tbbInsertBefore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbInsertBefore.Name = "tbbInsertBefore"
        Me.tbbInsertBefore.Size = New System.Drawing.Size(23, 22)
        Me.tbbInsertBefore.Text = "Insert Before"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(6, 25)
        '
        'tbbCut
        '
        Me.tbbCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbCut.Image = CType(resources.GetObject("tbbCut.Image"), System.Drawing.Image)
        Me.tbbCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbCut.Name = "tbbCut"
        Me.tbbCut.Size = New System.Drawing.Size(23, 22)
        Me.tbbCut.Text = "Cut"
        '
        'tbbCopy
        '
        Me.tbbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbCopy.Image = CType(resources.GetObject("tbbCopy.Image"), System.Drawing.Image)
        Me.tbbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbCopy.Name = "tbbCopy"
        Me.tbbCopy.Size = New System.Drawing.Size(23, 22)
        Me.tbbCopy.Text = "Copy"
        '
        'tbbPaste
        '
        Me.tbbPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbPaste.Image = CType(resources.GetObject("tbbPaste.Image"), System.Drawing.Image)
        Me.tbbPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbPaste.Name = "tbbPaste"
        Me.tbbPaste.Size = New System.Drawing.Size(23, 22)
        Me.tbbPaste.Text = "Paste"
        '
        'tbbDelete
        '
        Me.tbbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbDelete.Image = CType(resources.GetObject("tbbDelete.Image"), System.Drawing.Image)
        Me.tbbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbDelete.Name = "tbbDelete"
        Me.tbbDelete.Size = New System.Drawing.Size(23, 22)
        Me.tbbDelete.Text = "Delete"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(6, 25)
        '
        'tbbMoveDown
        '
        Me.tbbMoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbMoveDown.Image = CType(resources.GetObject("tbbMoveDown.Image"), System.Drawing.Image)
        Me.tbbMoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbMoveDown.Name = "tbbMoveDown"
        Me.tbbMoveDown.Size = New System.Drawing.Size(23, 22)
        Me.tbbMoveDown.Text = "ToolStripButton8"
        Me.tbbMoveDown.ToolTipText = "Move down"
        '
        'tbbMoveUp
        '
        Me.tbbMoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbMoveUp.Image = CType(resources.GetObject("tbbMoveUp.Image"), System.Drawing.Image)
        Me.tbbMoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbMoveUp.Name = "tbbMoveUp"
        Me.tbbMoveUp.Size = New System.Drawing.Size(23, 22)
        Me.tbbMoveUp.Text = "ToolStripButton9"
        Me.tbbMoveUp.ToolTipText = "Move up"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'tbbExpandAll
        '
        Me.tbbExpandAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbExpandAll.Image = CType(resources.GetObject("tbbExpandAll.Image"), System.Drawing.Image)
        Me.tbbExpandAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbExpandAll.Name = "tbbExpandAll"
        Me.tbbExpandAll.Size = New System.Drawing.Size(23, 22)
        Me.tbbExpandAll.Text = "ToolStripButton10"
        Me.tbbExpandAll.ToolTipText = "Expand All"
        '
        'tbbCollapseAll
        '
        Me.tbbCollapseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbCollapseAll.Image = CType(resources.GetObject("tbbCollapseAll.Image"), System.Drawing.Image)
        Me.tbbCollapseAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbCollapseAll.Name = "tbbCollapseAll"
        Me.tbbCollapseAll.Size = New System.Drawing.Size(23, 22)
        Me.tbbCollapseAll.Text = "ToolStripButton1"
        Me.tbbCollapseAll.ToolTipText = "Collapse All"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'tbbDefaultWinSize
        '
        Me.tbbDefaultWinSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbDefaultWinSize.Image = CType(resources.GetObject("tbbDefaultWinSize.Image"), System.Drawing.Image)
        Me.tbbDefaultWinSize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbDefaultWinSize.Name = "tbbDefaultWinSize"
        Me.tbbDefaultWinSize.Size = New System.Drawing.Size(23, 22)
        Me.tbbDefaultWinSize.ToolTipText = "Default Window Size"
        '
        'ToolStripSplitButton2
        '
        Me.ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        Me.ToolStripSplitButton2.Size = New System.Drawing.Size(6, 25)
        '
        'pb
        '
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(100, 22)
        '
        'sb
        '
        Me.sb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbpStatus, Me.sbpDate, Me.sbpTime})
        Me.sb.Location = New System.Drawing.Point(0, 491)
        Me.sb.Name = "sb"
        Me.sb.Size = New System.Drawing.Size(775, 22)
        Me.sb.TabIndex = 7
        Me.sb.Text = " "
        '
        'sbpStatus
        '
        Me.sbpStatus.Name = "sbpStatus"
        Me.sbpStatus.Size = New System.Drawing.Size(716, 17)
        Me.sbpStatus.Spring = True
        Me.sbpStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sbpDate
        '
        Me.sbpDate.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpDate.Name = "sbpDate"
        Me.sbpDate.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.sbpDate.Size = New System.Drawing.Size(24, 17)
        '
        'sbpTime
        '
        Me.sbpTime.Name = "sbpTime"
        Me.sbpTime.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.sbpTime.Size = New System.Drawing.Size(20, 17)
        '
        'FMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 513)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.sb)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(20, 20)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "FMain"
        Me.Text = "EDI Editor"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.sb.ResumeLayout(False)
        Me.sb.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowArrangeIcons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowCascade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowTileVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindowTileHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbbHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbFilePrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents sbpStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sb As System.Windows.Forms.StatusStrip
    Friend WithEvents tbbFilePrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbFileNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents tbbFileOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbFileSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewToolBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewStatusBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbValidate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbMoveDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbExpandAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbDefaultWinSize As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbNewChild As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbToggleNull As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbInsertAfter As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbInsertBefore As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbCollapseAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuEditNewChild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditNewSiblingAfter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditNewSiblingBefore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWindowDefWindowSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePrintPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePrintFontSelection As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents pb As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpIndex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolSaveForTradingPartner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents sbpDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuToolExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolExportDelimitedTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolExportEDIFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolExportXMLFile As System.Windows.Forms.ToolStripMenuItem
End Class
