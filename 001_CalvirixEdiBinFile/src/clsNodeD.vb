' Shows one parsed document value as a tree-view node tied to a clsNodeS schema node, from which
' its type, usage, repeat limits and debug text are read. Construction stores the schema and the
' value, registers the node through AddDocNode and picks an icon. The icon depends on the schema's
' node type and on whether the node is expanded, so the tree's owner must call NodeExpanded or
' NodeCollapsed for the icon to follow.
Imports System.Windows.Forms

Public Class clsNodeD
   Inherits TreeNode

   Private moNodeS As clsNodeS
   Private msValue As String

   Public Property DnodeValue() As String
      Get
         Return msValue
      End Get
      Set(ByVal Value As String)
         msValue = Value
         Me.Text = Value
      End Set
   End Property


   Public Property DnodeSchema() As clsNodeS
      Get
         Return moNodeS
      End Get
      Set(ByVal value As clsNodeS)
         moNodeS = value
      End Set
   End Property

   Public ReadOnly Property DNodeType() As SDNode
      Get
         Return DnodeSchema.SnodeType
      End Get
   End Property

   Public ReadOnly Property DNodeSysType() As SDNodeSystem
      Get
         Return DnodeSchema.SnodeSystemType
      End Get
   End Property

   Public ReadOnly Property DNodeLsType() As SDNodeLs
      Get
         Return DnodeSchema.SnodeLsType
      End Get
   End Property


   Public ReadOnly Property IsControlSegment() As Boolean
      Get
         IsControlSegment = False
         ' Only segment nodes can be control segments, so data elements and other node types
         ' return False whatever their ID is.
         If DnodeSchema.SnodeType = SDNode.Segment Then
            If (DnodeSchema.NodeId = "ISA") Or _
               (DnodeSchema.NodeId = "IEA") Or _
               (DnodeSchema.NodeId = "GS") Or _
               (DnodeSchema.NodeId = "GE") Or _
               (DnodeSchema.NodeId = "ST") Or _
               (DnodeSchema.NodeId = "SE") Then IsControlSegment = True
         End If
      End Get
   End Property

   Public ReadOnly Property RepeatCount() As Integer
      Get
         ' The parent is passed as the scope for counting repeats. For a top-level node, Parent is
         ' Nothing, and so is the argument.
         Return DnodeSchema.RepeatCount(CType(Me.Parent, clsNodeD))
      End Get
   End Property

   Public ReadOnly Property NthLoop() As Integer
      Get
         Return DnodeSchema.NthLoop(Me)
      End Get
   End Property

   Public Property IsNullNode() As Boolean
      Get
         ' Data elements are never null. Any other node is null exactly when it has no children,
         ' such as a segment with no elements.
         If DNodeType = SDNode.DE Then Return False
         If Me.Nodes.Count = 0 Then Return True

         Return False
      End Get
      Set(ByVal value As Boolean)
         If value Then
            Me.ImageKey = "nullsegment"
            Me.SelectedImageKey = "nullsegment"
         End If
      End Set
   End Property

   Public ReadOnly Property DebugInfo() As String
      Get
         If (DnodeSchema IsNot Nothing) Then
            Return DnodeValue & _
                  vbCrLf & "Is Control Segement=" & Me.IsControlSegment.ToString & _
                  vbCrLf & "Repeat= " & Me.NthLoop.ToString & " of " & Me.RepeatCount.ToString & _
                        "  (Max=" & Me.DnodeSchema.RepeatMax.ToString & ")" & _
                  vbCrLf & "--------------------------------------" & _
                  vbCrLf & DnodeSchema.DebugInfo
         Else
            Return vbCrLf & "????No SNode mapped.????"
         End If

      End Get
   End Property

   Public Sub New(ByVal ndS As clsNodeS, ByVal sValue As String)
      DnodeSchema = ndS
      DnodeValue = sValue
      ndS.AddDocNode(Me)
      SetNodeIcon()
   End Sub

   Public Function CloneTreeD() As clsNodeD
      Dim oNodeCopy As clsNodeD
      ' Going through the constructor also registers each copy with the schema through AddDocNode,
      ' just like the original.
      Dim oNodeParent As New clsNodeD(moNodeS, msValue)
      With oNodeParent
         ' Text is copied after construction, so an error label set by SetErrorNodeIcon survives
         ' the copy instead of being reset to the value.
         .Text = Me.Text
         .ImageKey = Me.ImageKey
         .SelectedImageKey = Me.SelectedImageKey
         .moNodeS = Me.moNodeS
         .msValue = Me.msValue
      End With

      For Each oNode As clsNodeD In Nodes
         oNodeCopy = oNode.CloneTreeD
         oNodeParent.Nodes.Add(oNodeCopy)
      Next

      Return oNodeParent

   End Function

   Public Sub NodeCollapsed()
      SetNodeIcon()
   End Sub

   Public Sub NodeExpanded()
      SetNodeIcon()
   End Sub

   Public Sub SetErrorNodeIcon(ByVal sValue As String)
      Me.ImageKey = "error"
      Me.SelectedImageKey = "error"
      ' Long values are shortened for display: a 40-character value shows its first 30 characters
      ' followed by " ...".
      If sValue.Length > 30 Then sValue = sValue.Substring(0, 30) & " ..."
      Me.Text = sValue
   End Sub

   Private Sub SetNodeIcon()
      With DnodeSchema
         Select Case .SnodeType
            Case SDNode.Root, SDNode.System
               If Me.IsExpanded Then
                  Me.ImageKey = "open"
                  Me.SelectedImageKey = "open"
               Else
                  Me.ImageKey = "closed"
                  Me.SelectedImageKey = "closed"
               End If

            Case SDNode.Segment
               If Me.IsExpanded Then
                  Me.ImageKey = "opendata"
                  Me.SelectedImageKey = "opendata"
               Else
                  Me.ImageKey = "closeddata"
                  Me.SelectedImageKey = "closeddata"
               End If

            ' Data-element icons follow the schema's usage. Any usage outside the four known ones
            ' falls back to the error icon.
            Case (SDNode.DE)
               Select Case .Usage
                  Case Usage.Required
                     Me.ImageKey = "dde"
                     Me.SelectedImageKey = "dde"
                  Case Usage.IsOptional
                     Me.ImageKey = "ddeoptional"
                     Me.SelectedImageKey = "ddeoptional"
                  Case Usage.Relational
                     Me.ImageKey = "dderelational"
                     Me.SelectedImageKey = "dderelational"
                  Case Usage.NotUsed
                     Me.ImageKey = "ddenotused"
                     Me.SelectedImageKey = "ddenotused"
                  Case Else
                     Me.ImageKey = "error"
                     Me.SelectedImageKey = "error"
               End Select


            Case Else
               Me.ImageKey = "error"
               Me.SelectedImageKey = "error"
         End Select
      End With ' DnodeSchema
   End Sub


End Class
