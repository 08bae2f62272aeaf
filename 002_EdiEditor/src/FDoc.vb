' Hosts one EDI document in an MDI child form, with the parsed document in tvD and its schema in
' tvS. SetParam must run before the form loads. It stores the document path, the schema name and
' the EDI parameters, and chooses free form mode. Load then builds the schema tree, parses the
' file or creates a new document, and on a parse error falls back to free form or read-only. Edit
' commands arrive through UserOperation, which sends them to moFF when it is set and to the
' schema-driven helpers otherwise, then refreshes the toolbar through UpdateUI. mbFileDirty drives
' the title star and the save prompt on close.
Imports System.IO.File
Imports Calvirix.Edi.BinFile
Imports Calvirix

Public Class FDoc
    ''' <summary>
    ''' Taken from MdiParent in Load. It receives toolbar, menu and status updates.
    ''' </summary>
    Dim moParent As FMain
    ''' <summary>
    ''' While True, UpdateUI leaves every edit flag off, so no edit command or in-place label edit
    ''' is offered.
    ''' </summary>
    Dim mbReadOnly As Boolean
    ''' <summary>
    ''' Mirrored in the window title by SetFileDirty, and checked in FormClosing to decide whether
    ''' to prompt for a save.
    ''' </summary>
    Dim mbFileDirty As Boolean
    ''' <summary>
    ''' An empty string means a new, unsaved document, and UserOpFileSave then asks for a file name.
    ''' </summary>
    Dim msDocFile As String
    ''' <summary>
    ''' A schema name without extension; BuildSchemaTree appends ".TXT" to it. The value "FreeForm"
    ''' selects free form editing.
    ''' </summary>
    Dim msSchemaFile As String
    Dim moEdi As CEdiParam
    ''' <summary>
    ''' Wraps both tree views. Expand and collapse events from either tree are forwarded to it.
    ''' </summary>
    Dim moTreeView As clsTreeView
    ''' <summary>
    ''' Used only in schema-driven mode, for edit, cut, copy, paste and delete.
    ''' </summary>
    Dim moDcpNode As CDelCopyPaste
    ''' <summary>
    ''' When this is not Nothing, every edit command goes to the free form editor instead of the
    ''' schema-driven classes. SetParam sets it, and Load when a file is opened as free form.
    ''' </summary>
    Dim moFF As CFreeForm ' free form editor

    Private Sub FDoc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        UpdateUI(True)
    End Sub

    Private Sub FDoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        moParent = Me.MdiParent

        moDcpNode = New CDelCopyPaste
        moTreeView = New clsTreeView(tvD, tvS)

        Dim ndDRoot As clsNodeD = Nothing
        Dim ndSRoot As clsNodeS

        ' Fills 94% of the parent's client area; a 1000 x 800 client area gives a 940 x 752 form.
        Me.Size = New System.Drawing.Size(Me.Parent.ClientRectangle.Width * 0.94, Me.Parent.ClientRectangle.Height * 0.94)
        spc.SplitterDistance = My.Settings.nTvdWidth

        ' The schema tree must exist first, because document nodes are built against its root. On
        ' failure the form stays open with empty trees and mbReadOnly still True from SetParam.
        ndSRoot = BuildSchemaTree()
        If ndSRoot Is Nothing Then
            Exit Sub
        End If

        mbReadOnly = False

        ' A new document gets a root labelled "New" that CDTree.Build fills from the schema.
        If msDocFile.Length = 0 Then
            ndDRoot = New clsNodeD(ndSRoot, "New")
            tvD.Nodes.Add(ndDRoot)
            CDTree.Build(ndDRoot, moEdi)
        Else
            ' A read-only attribute on disk turns off editing for the whole session.
            mbReadOnly = My.Computer.FileSystem.GetFileInfo(msDocFile).IsReadOnly
            If mbReadOnly Then
                CUtil.gfInfo("This file is ready only.")
            End If
            Dim oDTree As New clsTreeD
            Dim sError As String

            sError = ""
            ' Parse problems come back through sError rather than as exceptions.
            ndDRoot = oDTree.Build(tvD, msDocFile, ndSRoot, moEdi, sError)

            If sError.Length > 0 Then
                ' Answering No keeps the schema parse but forces read-only. Yes switches to free
                ' form: the schema name changes, a free form editor is created, the schema tree is
                ' rebuilt from the FreeForm template and the file is parsed again.
                If MsgBox("I have trouble parsing this file.  " & vbNewLine & vbNewLine & _
                                "Reason: " & sError & vbNewLine & vbNewLine & _
                                "Do you want to open this file as a Free Form document ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    CUtil.gfInfo("File is opened for read only." + vbNewLine + _
                                 "Open this file as a Free Form to modify it.")
                    mbReadOnly = True
                Else
                    msSchemaFile = "FreeForm"
                    moFF = New CFreeForm(moEdi)
                    ndSRoot = BuildSchemaTree()
                    If ndSRoot Is Nothing Then
                        Exit Sub
                    End If
                    ndDRoot = oDTree.Build(tvD, msDocFile, ndSRoot, moEdi, sError)

                    If sError.Length > 0 Then
                        CUtil.gfWarning("Failed to parse input file as a free form EDI file:" & sError)
                        Exit Sub
                    End If
                End If
            End If
        End If 'to load a file

        ' The root label shows the full path; FormClosing reads it back for its prompt.
        If msDocFile.Length > 0 Then
            ndDRoot.Text = msDocFile
        Else
            ndDRoot.Text = "New"
        End If
        ' Set to True first so the unchanged-value guard in SetFileDirty does not skip the call;
        ' this forces the title to be written without a star.
        mbFileDirty = True
        SetFileDirty(False)

        ' Whether ISA, GS and ST levels start expanded comes from the user settings.
        clsTreeSub.gfExpandTree(ndDRoot, ndSRoot, _
                          My.Settings.bExpandIsa, My.Settings.bExpandGs, My.Settings.bExpandSt)

        tvD.Focus()
        tvD.SelectedNode = ndDRoot
    End Sub

    ''' <summary>
    ''' Yes saves, and if the save fails the user may still exit. No closes without saving. Cancel
    ''' keeps the form open.
    ''' </summary>
    Private Sub FDoc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim bCancel As Boolean

        bCancel = False
        If mbFileDirty Then
            Dim sFileName As String
            Dim nAns As MsgBoxResult

            sFileName = ""
            If tvD.Nodes.Count > 0 Then
                sFileName = tvD.Nodes(0).Text
            End If
            nAns = MsgBox("Data changed. Save (" & sFileName & ") ?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "EDI Editor")
            Select Case nAns
                Case MsgBoxResult.Yes
                    If Not Me.UserOpFileSave(False) Then
                        If MsgBoxResult.No = MsgBox("File is not saved.  Exit ?", MsgBoxStyle.YesNo) Then
                            bCancel = True
                        End If
                    End If
                Case MsgBoxResult.Cancel
                    bCancel = True
            End Select
        End If

        e.Cancel = bCancel
        If Not bCancel Then
            ' The splitter width is stored only when the close actually proceeds.
            My.Settings.nTvdWidth = spc.SplitterDistance
        End If
    End Sub

    ''' <summary>
    ''' Moves an existing file aside as a backup, writes the tree, then deletes the backup on
    ''' success or moves it back on failure. Returns True only when CDiskIO.SaveAs reports no error,
    ''' and shows any error through gfError.
    ''' </summary>
    Private Function WriteToFile(ByVal sFile As String) As Boolean
        Dim bSucceed As Boolean = False
        Dim sBackupFile As String = ""
        Dim sErRet As String = ""

        Try
            ' if backup then save then delete, 
            If System.IO.File.Exists(sFile) Then
                sBackupFile = sFile & ".zyx"
                ' A stale backup is removed first because File.Move throws when the destination
                ' exists.
                If System.IO.File.Exists(sBackupFile) Then
                    System.IO.File.Delete(sBackupFile)
                End If
                System.IO.File.Move(sFile, sBackupFile)
            End If

            Try
                CDiskIO.SaveAs(sFile, _
                               tvD.Nodes(0), _
                               moEdi, _
                               sErRet)
                ' An error returned through sErRet puts the backup back in place of what was written.
                If sErRet.Length > 0 Then
                    ' IO error
                    sErRet = "Could not save " & sFile & _
                       vbNewLine & "Disk IO error:" & sErRet
                    If sBackupFile.Length > 0 AndAlso System.IO.File.Exists(sBackupFile) Then
                        System.IO.File.Delete(sFile)
                        System.IO.File.Move(sBackupFile, sFile)
                    End If
                Else
                    bSucceed = True
                    If sBackupFile.Length > 0 AndAlso System.IO.File.Exists(sBackupFile) Then
                        'there is backup file, delete it.
                        System.IO.File.Delete(sBackupFile)
                    End If
                End If
            Catch oErr As Exception
                ' After an exception, any partial output is deleted and the backup restored. The
                ' message names both paths so the user can check them.
                If System.IO.File.Exists(sFile) Then
                    System.IO.File.Delete(sFile)
                End If

                If sBackupFile.Length > 0 AndAlso System.IO.File.Exists(sBackupFile) Then
                    System.IO.File.Move(sBackupFile, sFile)
                End If
                sErRet = "File save failed." & vbNewLine & vbNewLine & "Error:" & oErr.Message & vbNewLine & vbNewLine & "Check file " & sFile & " and " & sBackupFile
            End Try 'saving file
        Catch oErr As Exception
            ' Reached when the backup step itself throws, before anything is written.
            sErRet = "Could not create backup file:" & sBackupFile & vbNewLine & vbNewLine & "Disk IO error:" & oErr.Message
        End Try

        If sErRet.Length > 0 Then
            CUtil.gfError(sErRet)
        End If

        Return bSucceed
    End Function

    Private Sub tvD_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvD.AfterSelect
        UpdateUI(True)
    End Sub

    Private Sub tvD_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvD.BeforeCollapse
        moTreeView.NodeCollapsed(e.Node)
    End Sub

    Private Sub tvD_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvD.BeforeExpand
        moTreeView.NodeExpanded(e.Node)
    End Sub

    Private Sub tvD_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvD.AfterLabelEdit
        Dim bCancel As Boolean
        Dim sLabel As String

        ' Starts as cancelled, so a Nothing label (edit abandoned) and an empty label on an
        ' already empty node both leave the text unchanged.
        bCancel = True
        sLabel = e.Label
        If sLabel IsNot Nothing Then
            If sLabel.Length = 0 Then
                ' Clearing a non-empty value needs confirmation. Any non-empty label is accepted
                ' and marks the document dirty.
                If tvD.SelectedNode.Text.Length > 0 Then
                    If MsgBoxResult.Yes = MsgBox("Set value to empty string ?", MsgBoxStyle.YesNo, "EDI Editor") Then
                        bCancel = False
                        SetFileDirty(True)
                    Else
                        bCancel = True
                    End If
                End If
            Else
                ' data changed
                bCancel = False
                SetFileDirty(True)
            End If
        End If
        e.CancelEdit = bCancel

    End Sub


    Private Sub tvS_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvS.BeforeCollapse
        moTreeView.NodeCollapsed(e.Node)
    End Sub

    Private Sub tvS_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvS.BeforeExpand
        moTreeView.NodeExpanded(e.Node)
    End Sub

    Private Sub RemoveHLight()
        ' remove highlight if any
        moTreeView.ClearSchemaHighLight()
        moTreeView.ClearDocHighLight()
    End Sub

    ''' <summary>
    ''' Asks the active editor, free form or schema-driven, what the selected node allows, then
    ''' pushes the result to the toolbar when bUpdateToolbar is True or to the smaller edit menu
    ''' otherwise.
    ''' </summary>
    Public Sub UpdateUI(ByVal bUpdateToolbar As Boolean)
        moTreeView.UpdateTvs()

        ' assume tvd selected node
        Dim ndD As clsNodeD = tvD.SelectedNode

        ' With no selection the previous toolbar state is left as it was.
        If ndD Is Nothing Then
            Exit Sub
        End If

        Dim bCanEdit As Boolean
        Dim bCanInsertChild As Boolean
        Dim bCanInsertSibling As Boolean
        Dim bShowHideNull As Boolean
        Dim bCanCC As Boolean
        Dim bCanPaste As Boolean
        Dim bCanDelete As Boolean
        Dim bCanMoveDown As Boolean
        Dim bCanMoveUp As Boolean

        ' Every flag starts False, so a read-only document gets a fully disabled toolbar.
        bCanEdit = False
        bCanInsertChild = False
        bCanInsertSibling = False
        bShowHideNull = False
        bCanCC = False
        bCanPaste = False
        bCanDelete = False
        bCanMoveDown = False
        bCanMoveUp = False

        If Not mbReadOnly Then
            Try
                If Not moFF Is Nothing Then
                    bCanEdit = moFF.CanEdit(ndD)
                    moFF.CanInsert(ndD, bCanInsertChild, bCanInsertSibling)
                    bShowHideNull = False
                    bCanCC = moFF.CanCC(ndD)
                    bCanPaste = moFF.CanPaste(tvD.SelectedNode)
                    bCanDelete = moFF.CanDelete(ndD)
                    moFF.CanMove(ndD, bCanMoveDown, bCanMoveUp)
                Else
                    ' Schema-driven mode never sets the move flags, consistent with the move
                    ' handlers rejecting it.
                    bCanEdit = moDcpNode.CanEdit(ndD)
                    CInsert.CanInsert(ndD, bCanInsertChild, bCanInsertSibling)
                    bShowHideNull = CNullNode.CanExpandNull(ndD)
                    bCanCC = moDcpNode.CanCC(ndD)
                    bCanPaste = moDcpNode.CanPasteHere(ndD)
                    bCanDelete = moDcpNode.CanDelete(ndD)
                End If
            Catch oErr As Exception
                CUtil.gfInfo("Error:" & oErr.Message)
            End Try
        End If


        If bUpdateToolbar Then
            moParent.SetEditToolbar(bCanEdit, bShowHideNull, _
                                    bCanInsertChild, bCanInsertSibling, bCanCC, _
                                    bCanPaste, bCanDelete, bCanMoveDown, _
                                    bCanMoveUp)

        Else
            moParent.SetEditMenu(bCanEdit, bCanInsertChild, bCanInsertSibling, _
                                 bCanCC, bCanPaste, bCanDelete)
        End If
        ' In-place label editing is allowed exactly where the edit command is.
        tvD.LabelEdit = bCanEdit
    End Sub


    Private Sub SetStatus(ByVal s As String)
        moParent.SetStatus(s)
    End Sub

    ''' <summary>
    ''' Asks for a file name on Save As or for a new document; an empty answer from the dialog
    ''' cancels. A read-only target is refused. The dirty flag clears only after a successful write,
    ''' and the result is returned so FormClosing can react.
    ''' </summary>
    Private Function UserOpFileSave(ByVal bSaveAs As Boolean) As Boolean
        Dim bSaved As Boolean = False

        If bSaveAs Or msDocFile.Length = 0 Then
            Dim sFile As String = CUtil.gfSaveAsFile
            If sFile.Length = 0 Then
                Return False
            Else
                msDocFile = sFile
            End If
        End If

        If Len(msDocFile) > 0 Then
            If System.IO.File.Exists(msDocFile) AndAlso My.Computer.FileSystem.GetFileInfo(msDocFile).IsReadOnly Then
                CUtil.gfInfo(msDocFile & " is read only.  Save to a different file.")
            Else
                bSaved = WriteToFile(msDocFile)
                SetFileDirty(Not bSaved)
            End If
        End If

        Return bSaved

    End Function

    Private Sub UserOpEditEdit(ByVal ndD As clsNodeD)
        tvD.SelectedNode.BeginEdit()
    End Sub

    Private Sub UserOpEditInsertChild(ByVal ndD As clsNodeD)
        ' BeginUpdate and EndUpdate suppress repainting while nodes are inserted.
        tvD.BeginUpdate()
        If Not moFF Is Nothing Then
            moFF.AddChild(ndD)
        Else
            CInsert.AddChild(ndD)
        End If
        tvD.EndUpdate()
    End Sub

    Private Sub UserOpEditInsertSibling(ByVal ndD As clsNodeD, ByVal bBefore As Boolean)
        tvD.BeginUpdate()
        If Not moFF Is Nothing Then
            ' The free form editor gets both trees and works from their current selection rather
            ' than from ndD.
            moFF.AddSibling(tvD, tvS, bBefore)
        Else
            CInsert.AddSibling(ndD, bBefore)
        End If
        tvD.EndUpdate()
    End Sub

    Private Sub UserOpEditToggleNullFolder(ByVal ndD As clsNodeD)
        ' Has no effect in free form mode, where UpdateUI keeps the null-node toggle disabled.
        If moFF Is Nothing Then
            CNullNode.ToggleNullNodes(ndD)
        End If
    End Sub

    Private Sub UserOpEditCut(ByVal ndD As clsNodeD)
        If Not moFF Is Nothing Then
            moFF.CutCopyNode(ndD, True)
        Else
            moDcpNode.CutNode(ndD)
        End If
    End Sub

    Private Sub UserOpEditCopy(ByVal ndD As clsNodeD)
        If Not moFF Is Nothing Then
            moFF.CutCopyNode(ndD, False)
        Else
            moDcpNode.CopyNode(ndD)
        End If
    End Sub

    Private Sub UserOpEditPaste(ByVal ndD As clsNodeD)
        tvD.BeginUpdate()
        'remove highlight if any
        RemoveHLight()
        If Not moFF Is Nothing Then
            moFF.PasteNode(ndD)
        Else
            If moDcpNode.CanPasteHere(ndD) Then
                moDcpNode.PasteNode(ndD)
            End If
        End If
        tvD.EndUpdate()
    End Sub

    Private Sub UserOpEditDelete(ByVal ndD As clsNodeD)
        ' delete
        RemoveHLight()
        If Not moFF Is Nothing Then
            moFF.DeleteNode(tvD)
        Else
            Dim ndNext As clsNodeD

            ' The next selection is chosen before deleting, next sibling or else parent, so the
            ' selection never refers to the removed node.
            ndNext = ndD.NextNode
            If ndNext Is Nothing Then
                ndNext = ndD.Parent
            End If
            moDcpNode.DeleteNode(ndD)
            tvD.SelectedNode = ndNext
        End If
        tvD.Refresh()
    End Sub


    Private Sub UserOpEditMoveUp(ByVal ndD As clsNodeD)
        If Not moFF Is Nothing Then
            moFF.MoveDownUp(tvD, False)
        Else
            ' Moving is supported only in free form mode. In schema mode this throws, and
            ' UserOperation reports it as a program illogic.
            Throw New AppIllogicEx("Can not move node:" & ndD.DnodeValue)
        End If

    End Sub

    Private Sub UserOpEditMoveDown(ByVal ndD As clsNodeD)
        If Not moFF Is Nothing Then
            moFF.MoveDownUp(tvD, True)
        Else
            Throw New AppIllogicEx("Can not move node:" & ndD.DnodeValue)
        End If
    End Sub

    Private Sub UserOpEditValidate()
        ' Resequences the whole document, then refreshes the envelope with 1 for every control
        ' number and delta.
        clsTreeSub.gfRequence(tvD.Nodes(0))
        Call CDTreeUtil.RefreshEdiEnvelop(tvD.Nodes(0), 1, 1, 1, 1, 1, 1)
    End Sub

    Private Sub UserOpSaveTpEnvelop()
        Dim sNewFile As String
        Dim nIsaControlNo As Long
        Dim nIsaDelta As Integer
        Dim nGsControlNo As Long
        Dim nGsDelta As Integer
        Dim nStControlNo As Long
        Dim nStDelta As Integer
        Dim bSaved As Boolean

        sNewFile = ""
        ' The partner dialog supplies a target file and the ISA, GS and ST control numbers and
        ' deltas; a False result leaves everything unchanged. The envelope is rewritten before
        ' writing, and msDocFile keeps its old path.
        If FSavePartner.GetControlNo(sNewFile, nIsaControlNo, nIsaDelta, nGsControlNo, nGsDelta, nStControlNo, nStDelta) Then
            Call CDTreeUtil.RefreshEdiEnvelop(tvD.Nodes(0), nIsaControlNo, nIsaDelta, nGsControlNo, nGsDelta, nStControlNo, nStDelta)
            bSaved = WriteToFile(sNewFile)
            SetFileDirty(Not bSaved)
        End If
    End Sub

    Private Sub UserOpExportDelimitedFile()
        Dim oFFrm As New FExportDelimitedTextFile

        oFFrm.ndRoot = tvD.Nodes(0)
        oFFrm.ShowDialog()
    End Sub

    Private Sub mnuViewHL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        MsgBox("to be done.")
    End Sub

    ''' <summary>
    ''' Needs a selected node, even for save, validate and export. AppIllogicEx is reported as a
    ''' program illogic and any other exception as a system error. Finally refreshes the toolbar
    ''' either way.
    ''' </summary>
    Public Sub UserOperation(ByVal nOp As USER_OP)

        If tvD.SelectedNode Is Nothing Then
            MsgBox("you must select a node (segment or data element) first.")
            Exit Sub
        End If

        Dim ndD As clsNodeD = tvD.SelectedNode

        Try
            Select Case nOp
                ' edit
                Case USER_OP.OP_EDIT
                    UserOpEditEdit(ndD)

                Case USER_OP.OP_INSERT_CHILD
                    UserOpEditInsertChild(ndD)

                Case USER_OP.OP_TOGGLE_EMPTY_NODE
                    UserOpEditToggleNullFolder(ndD)

                Case USER_OP.OP_INSERT_AFTER
                    UserOpEditInsertSibling(ndD, False)

                Case USER_OP.OP_INSERT_BEFORE
                    UserOpEditInsertSibling(ndD, True)

                Case USER_OP.OP_CUT
                    UserOpEditCut(ndD)

                Case USER_OP.OP_COPY
                    UserOpEditCopy(ndD)

                Case USER_OP.OP_PASTE
                    UserOpEditPaste(ndD)

                Case USER_OP.OP_DELETE
                    UserOpEditDelete(ndD)

                Case USER_OP.OP_MOVE_DOWN
                    UserOpEditMoveDown(ndD)

                Case USER_OP.OP_MOVE_UP
                    UserOpEditMoveUp(ndD)

                Case USER_OP.OP_EXPAND_ALL

                    tvD.BeginUpdate()
                    ndD.ExpandAll()
                    tvD.EndUpdate()

                Case USER_OP.OP_COLLAPSE_ALL
                    tvD.BeginUpdate()
                    ndD.Collapse(False)
                    tvD.EndUpdate()

                Case USER_OP.OP_FILE_SAVE
                    UserOpFileSave(False)

                Case USER_OP.OP_FILE_SAVE_AS
                    UserOpFileSave(True)

                Case USER_OP.OP_VALIDATE
                    UserOpEditValidate()

                Case USER_OP.OP_SAVE_TP_ENVELOP
                    UserOpSaveTpEnvelop()

                Case USER_OP.OP_EXPORT_DELIMITED_FILE
                    UserOpExportDelimitedFile()

                Case Else
                    Throw New AppIllogicEx("Unknown editing function.")
            End Select
            ' Only structural edits mark the document dirty here, cut and copy included. Label
            ' edits are marked in tvD_AfterLabelEdit, and the save paths set the flag themselves.
            Select Case nOp
                Case USER_OP.OP_CUT, _
                     USER_OP.OP_COPY, _
                     USER_OP.OP_PASTE, _
                     USER_OP.OP_DELETE, _
                     USER_OP.OP_INSERT_CHILD, _
                     USER_OP.OP_INSERT_AFTER, _
                     USER_OP.OP_INSERT_BEFORE, _
                     USER_OP.OP_MOVE_DOWN, _
                     USER_OP.OP_MOVE_UP
                    SetFileDirty(True)
            End Select

        Catch gee As AppIllogicEx
            CUtil.gfError("Program Illogic:" & gee.ToString)
        Catch ee As Exception
            CUtil.gfError("System error:" & ee.ToString)
        Finally
            UpdateUI(True)
        End Try

    End Sub

    ''' <summary>
    ''' Must be called before the form loads. mbReadOnly starts True and Load clears it only after
    ''' the schema tree has been built.
    ''' </summary>
    Public Sub SetParam( _
        ByVal sDocFile As String, _
        ByVal sSchemaFile As String, _
        ByVal oEdiParam As CEdiParam)

        msDocFile = sDocFile
        msSchemaFile = sSchemaFile
        moEdi = oEdiParam
        mbReadOnly = True
        mbFileDirty = False
        If msSchemaFile = "FreeForm" Then
            moFF = New CFreeForm(moEdi)
        Else
            moFF = Nothing
        End If
    End Sub

    Private Function BuildSchemaTree() As clsNodeS
        Dim ndS As clsNodeS = Nothing
        Dim sErr As String

        sErr = ""
        ' Loads the template into the shared CMain.goSchema, then builds tvS from it. Returns
        ' Nothing after an error message when the template cannot be read.
        If CMain.goSchema.ReadTemplateFile(msSchemaFile & ".TXT", sErr) Then
            ndS = clsTreeS.BuildSchemaTree(tvS, sErr, msSchemaFile)
        Else
            CUtil.gfError("Could not read schema:" & msSchemaFile)
        End If
        Return ndS
    End Function

    Private Sub SetFileDirty(ByVal bDirty As Boolean)
        Dim sFile As String

        ' Returns early when the value is unchanged, so the title is rewritten only on a real
        ' change.
        If bDirty = mbFileDirty Then
            Exit Sub
        End If

        mbFileDirty = bDirty

        ' Builds titles such as "Document: New   (FreeForm)  *" for a dirty new free form
        ' document.
        If Len(msDocFile) = 0 Then
            sFile = "Document: New"
        Else
            sFile = msDocFile
        End If
        If Len(msSchemaFile) > 0 Then
            sFile = sFile & Space(3) & "(" & _
                    msSchemaFile & ")"
        End If

        If bDirty Then
            Me.Text = sFile & Space(2) & "*"
        Else
            Me.Text = sFile
        End If
    End Sub

    ''' <summary>
    ''' Returns an indented text dump that starts at the root's first child and covers only that
    ''' node and its descendants. The root line is not included. On an exception the error is shown
    ''' and an empty string is returned.
    ''' </summary>
    Public Function PrintDocument() As String
        Dim sDoc As String = ""

        Try
            ' -1 so that the first PrintTree call raises the depth to 0.
            mnIndent = -1 'to be incremented to 0 in every PrintTree call
            sDoc = Me.PrintTree(tvD.Nodes(0).FirstNode)
        Catch oErr As Exception
            MsgBox("Could not print:" & oErr.Message)
        End Try

        Return sDoc
    End Function

    Private mnIndent As Integer
    Private Function PrintTree(ByRef ndRoot As clsNodeD) As String
        Dim nInd As Integer
        Dim ndC As clsNodeD
        Dim sSchItem As String
        Dim sDoc As String = ""

        If ndRoot Is Nothing Then
            Return sDoc
        End If

        mnIndent += 1
        ' The loop runs mnIndent + 1 times: depth 0 gives 2 spaces and depth 2 gives 6.
        For nInd = 0 To mnIndent
            sDoc += "  "
        Next
        sDoc += ndRoot.Text

        ' Document nodes without a schema node are flagged rather than skipped.
        If ndRoot.DnodeSchema Is Nothing Then
            sSchItem = "?? not mapped data node"
        Else
            sSchItem = ndRoot.DnodeSchema.Text
        End If
        sDoc += " [" & sSchItem & "]" & vbNewLine

        ndC = ndRoot.FirstNode
        While Not ndC Is Nothing
            sDoc += PrintTree(ndC)
            ndC = ndC.NextNode
        End While

        ' Restores the depth so the next sibling prints at the same indent.
        mnIndent -= 1

        Return sDoc
    End Function

    Private Sub tvS_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvS.NodeMouseClick
        ' Shift plus left click shows the node's debug information.
        If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown Then
            Dim ndS As clsNodeS = e.Node
            CUtil.gfInfo(ndS.DebugInfo)
        End If
    End Sub

    Private Sub tvD_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvD.NodeMouseClick
        If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown Then
            Dim ndD As clsNodeD = e.Node
            CUtil.gfInfo(ndD.DebugInfo)
        End If
    End Sub

    Private Sub mnuTvsCheckBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTvsShowCheckBox.Click
        Dim bShow As Boolean
        Dim nd As TreeNode

        ' Toggles the check-box view. Turning it on first clears all checks so old marks do not
        ' reappear.
        bShow = Not mnuTvsShowCheckBox.Checked
        mnuTvsShowCheckBox.Checked = bShow

        If bShow Then
            'first time it is shown
            tvD.BeginUpdate()
            For Each nd In tvD.Nodes
                UncheckTree(nd)
            Next
            tvD.EndUpdate()
        End If
        tvD.CheckBoxes = bShow
    End Sub

    Private Sub mnuTvsShowMappedDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTvsShowMappedDoc.Click
        Dim nd As TreeNode
        Dim ndS As clsNodeS
        Dim ndD As clsNodeD

        ' Shows where the selected schema node is used. Check boxes are forced on and all checks
        ' cleared before each node in the schema node's DocumentList is checked and scrolled into
        ' view.
        tvD.BeginUpdate()
        If Not mnuTvsShowCheckBox.Checked Then
            ' doc check is not on.  turn it now
            mnuTvsShowCheckBox.Checked = True
            tvD.CheckBoxes = True
        End If

        ' uncheck all doc nodes first
        For Each nd In tvD.Nodes
            UncheckTree(nd)
        Next
        tvD.EndUpdate()


        tvD.BeginUpdate()
        ndS = tvS.SelectedNode
        If Not ndS Is Nothing Then
            For Each ndD In ndS.DocumentList
                ndD.Checked = True
                ndD.EnsureVisible()
            Next
        End If
        tvD.EndUpdate()
    End Sub

    ''' <summary>
    ''' Clears the check on a node and, recursively, on all its descendants.
    ''' </summary>
    Private Sub UncheckTree(ByVal nd As TreeNode)
        nd.Checked = False
        For Each ndC As TreeNode In nd.Nodes
            UncheckTree(ndC)
        Next
    End Sub

End Class
