Imports System.Reflection

''' <summary>
''' Runs the program's windows in tests: starts the main window as CMain.main does behind the
''' licence check, and answers the modal dialogs an action opens.
''' </summary>
Friend Class Ui

    Public Shared ReadOnly DataDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")

    ''' <summary>
    ''' What CMain.main does once the licence check has passed, up to the main window.
    ''' </summary>
    Public Shared Function StartMain() As FMain
        CMain.goTemplates = New ArrayList
        CMain.goSchema = New clsReadBinFiles
        Assert.True(CMain.goSchema.AddBinFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EdiDef.bin")))
        Dim f As New FMain
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Opens sFile in a document window with the delimiters of its ISA header, as File > Open does.
    ''' </summary>
    Public Shared Function OpenDoc(ByVal fMain As FMain, ByVal sFile As String, ByVal sSchema As String) As FDoc
        Dim oEdi As New CEdiParam
        Dim sError As String = ""
        clsCheckEdiFile.IsEdiFile(sFile, oEdi, sError)
        Assert.Equal("", sError)
        Dim oDoc As New FDoc
        oDoc.SetParam(sFile, sSchema, oEdi)
        oDoc.MdiParent = fMain
        oDoc.Show()
        Return oDoc
    End Function

    ''' <summary>
    ''' A copy of a test file in a new temporary folder, with each pair of aEdits replaced.
    ''' </summary>
    Public Shared Function CopyData(ByVal sName As String, ByVal ParamArray aEdits() As String) As String
        Dim sText As String = File.ReadAllText(Path.Combine(DataDir, sName))
        For i As Integer = 0 To aEdits.Length - 2 Step 2
            sText = sText.Replace(aEdits(i), aEdits(i + 1))
        Next
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sDir)
        Dim sFile As String = Path.Combine(sDir, sName)
        File.WriteAllText(sFile, sText)
        Return sFile
    End Function

    ''' <summary>
    ''' Runs action and answers each modal dialog it opens, in turn, with the next of aAnswers: a
    ''' DialogResult, or an Action(Of Form) that works the dialog. Returns what each dialog said.
    ''' </summary>
    Public Shared Function Answer(ByVal action As Action, ByVal ParamArray aAnswers() As Object) As List(Of String)
        Dim aSaid As New List(Of String)
        Dim aSeen As New List(Of Form)
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.Modal AndAlso f.Visible AndAlso Not aSeen.Contains(f) Then
                        aSeen.Add(f)
                        Dim fi As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        aSaid.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                        Dim oAnswer As Object = If(aSaid.Count <= aAnswers.Length, aAnswers(aSaid.Count - 1), DialogResult.Cancel)
                        If TypeOf oAnswer Is Action(Of Form) Then
                            ' Posted, so that a dialog the action opens in turn is answered too.
                            Dim fDialog As Form = f
                            f.BeginInvoke(Sub() CType(oAnswer, Action(Of Form))(fDialog))
                        Else
                            f.DialogResult = CType(oAnswer, DialogResult)
                        End If
                        Exit For
                    End If
                Next
            End Sub
        tmr.Start()
        Try
            action()
        Finally
            tmr.Dispose()
        End Try
        Return aSaid
    End Function

    ''' <summary>
    ''' An answer that picks row n of FSelectChild and presses OK.
    ''' </summary>
    Public Shared Function Pick(ByVal n As Integer) As Action(Of Form)
        Return Sub(f)
                   Dim fSelect As FSelectChild = CType(f, FSelectChild)
                   fSelect.lst.SelectedIndex = n
                   fSelect.cmdOK.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Closes the main window, answering No to any "save changes" question.
    ''' </summary>
    Public Shared Sub Close(ByVal fMain As FMain)
        Answer(Sub() fMain.Close(), DialogResult.No, DialogResult.No, DialogResult.No)
        fMain.Dispose()
    End Sub

    ''' <summary>
    ''' The first node below nd, in tree order, whose text starts with sText.
    ''' </summary>
    Public Shared Function Find(ByVal nd As TreeNode, ByVal sText As String) As clsNodeD
        For Each ndC As TreeNode In nd.Nodes
            If ndC.Text.StartsWith(sText) Then Return CType(ndC, clsNodeD)
            Dim ndFound As clsNodeD = Find(ndC, sText)
            If ndFound IsNot Nothing Then Return ndFound
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The segment's element values joined with "*", as the segment is written.
    ''' </summary>
    Public Shared Function Segment(ByVal nd As TreeNode) As String
        Return nd.Text & String.Concat(nd.Nodes.Cast(Of TreeNode).Select(Function(n) "*" & n.Text))
    End Function
End Class
