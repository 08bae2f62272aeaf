''' <summary>
''' Keeps a document tree and its schema tree in step: expand and collapse events go to the nodes,
''' and the selected document node and its schema node are marked.
''' </summary>
Public Class clsTreeView

    Private ReadOnly mtvD As TreeView
    Private ReadOnly mtvS As TreeView
    Private mndDMarked As TreeNode
    Private mndSMarked As TreeNode
    Private Shared ReadOnly mcMark As Color = Color.LightSkyBlue

    Public Sub New(ByVal tvD As TreeView, ByVal tvS As TreeView)
        mtvD = tvD
        mtvS = tvS
    End Sub

    Public Sub NodeExpanded(ByVal nd As TreeNode)
        If TypeOf nd Is clsNodeD Then
            CType(nd, clsNodeD).NodeExpanded()
        ElseIf TypeOf nd Is clsNodeS Then
            CType(nd, clsNodeS).NodeExpanded()
        End If
    End Sub

    Public Sub NodeCollapsed(ByVal nd As TreeNode)
        If TypeOf nd Is clsNodeD Then
            CType(nd, clsNodeD).NodeCollapsed()
        ElseIf TypeOf nd Is clsNodeS Then
            CType(nd, clsNodeS).NodeCollapsed()
        End If
    End Sub

    ''' <summary>
    ''' Marks tvD's selected node and its schema node, and brings the schema node into view.
    ''' </summary>
    Public Sub UpdateTvs()
        ClearDocHighLight()
        ClearSchemaHighLight()
        Dim ndD As clsNodeD = TryCast(mtvD.SelectedNode, clsNodeD)
        If ndD Is Nothing Then Return
        mndDMarked = ndD
        ndD.BackColor = mcMark
        If ndD.DnodeSchema IsNot Nothing AndAlso ndD.DnodeSchema.TreeView Is mtvS Then
            mndSMarked = ndD.DnodeSchema
            mndSMarked.BackColor = mcMark
            mndSMarked.EnsureVisible()
        End If
    End Sub

    Public Sub ClearDocHighLight()
        If mndDMarked IsNot Nothing Then mndDMarked.BackColor = Color.Empty
        mndDMarked = Nothing
    End Sub

    Public Sub ClearSchemaHighLight()
        If mndSMarked IsNot Nothing Then mndSMarked.BackColor = Color.Empty
        mndSMarked = Nothing
    End Sub

End Class
