<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDoc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FDoc))
        Me.tvD = New System.Windows.Forms.TreeView
        Me.il = New System.Windows.Forms.ImageList(Me.components)
        Me.tvS = New System.Windows.Forms.TreeView
        Me.mnuTVS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTvsShowCheckBox = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTvsShowMappedDoc = New System.Windows.Forms.ToolStripMenuItem
        Me.spc = New System.Windows.Forms.SplitContainer
        Me.mnuTVS.SuspendLayout()
        Me.spc.Panel1.SuspendLayout()
        Me.spc.Panel2.SuspendLayout()
        Me.spc.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvD
        '
        Me.tvD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvD.ImageIndex = 1
        Me.tvD.ImageList = Me.il
        Me.tvD.Location = New System.Drawing.Point(0, 0)
        Me.tvD.Name = "tvD"
        Me.tvD.SelectedImageKey = "closed"
        Me.tvD.Size = New System.Drawing.Size(188, 480)
        Me.tvD.TabIndex = 0
        '
        'il
        '
        Me.il.ImageStream = CType(resources.GetObject("il.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il.TransparentColor = System.Drawing.Color.Maroon
        Me.il.Images.SetKeyName(0, "error")
        Me.il.Images.SetKeyName(1, "closed")
        Me.il.Images.SetKeyName(2, "open")
        Me.il.Images.SetKeyName(3, "closedschema")
        Me.il.Images.SetKeyName(4, "openschema")
        Me.il.Images.SetKeyName(5, "de")
        Me.il.Images.SetKeyName(6, "deoptional")
        Me.il.Images.SetKeyName(7, "derelational")
        Me.il.Images.SetKeyName(8, "denotused")
        Me.il.Images.SetKeyName(9, "deunknown")
        Me.il.Images.SetKeyName(10, "closeddata")
        Me.il.Images.SetKeyName(11, "opendata")
        Me.il.Images.SetKeyName(12, "dde")
        Me.il.Images.SetKeyName(13, "ddeoptional")
        Me.il.Images.SetKeyName(14, "dderelational")
        Me.il.Images.SetKeyName(15, "ddenotused")
        Me.il.Images.SetKeyName(16, "ddeunknown")
        Me.il.Images.SetKeyName(17, "nullsegment")
        '
        'tvS
        '
        Me.tvS.ContextMenuStrip = Me.mnuTVS
        Me.tvS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvS.ImageIndex = 1
        Me.tvS.ImageList = Me.il
        Me.tvS.Location = New System.Drawing.Point(0, 0)
        Me.tvS.Name = "tvS"
        Me.tvS.SelectedImageIndex = 1
        Me.tvS.Size = New System.Drawing.Size(373, 480)
        Me.tvS.TabIndex = 2
        '
        'mnuTVS
        '
        Me.mnuTVS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTvsShowCheckBox, Me.mnuTvsShowMappedDoc})
        Me.mnuTVS.Name = "mnuTVS"
        Me.mnuTVS.Size = New System.Drawing.Size(219, 48)
        '
        'mnuTvsShowCheckBox
        '
        Me.mnuTvsShowCheckBox.Name = "mnuTvsShowCheckBox"
        Me.mnuTvsShowCheckBox.Size = New System.Drawing.Size(218, 22)
        Me.mnuTvsShowCheckBox.Text = "Show Doc TreeView CheckBox"
        '
        'mnuTvsShowMappedDoc
        '
        Me.mnuTvsShowMappedDoc.Name = "mnuTvsShowMappedDoc"
        Me.mnuTvsShowMappedDoc.Size = New System.Drawing.Size(218, 22)
        Me.mnuTvsShowMappedDoc.Text = "Show Mapped Doc Nodes"
        '
        'spc
        '
        Me.spc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spc.Location = New System.Drawing.Point(0, 0)
        Me.spc.Name = "spc"
        '
        'spc.Panel1
        '
        Me.spc.Panel1.Controls.Add(Me.tvD)
        Me.spc.Panel1MinSize = 40
        '
        'spc.Panel2
        '
        Me.spc.Panel2.Controls.Add(Me.tvS)
        Me.spc.Panel2MinSize = 50
        Me.spc.Size = New System.Drawing.Size(565, 480)
        Me.spc.SplitterDistance = 188
        Me.spc.TabIndex = 3
        '
        'FDoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 480)
        Me.Controls.Add(Me.spc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FDoc"
        Me.Text = "Document"
        Me.mnuTVS.ResumeLayout(False)
        Me.spc.Panel1.ResumeLayout(False)
        Me.spc.Panel2.ResumeLayout(False)
        Me.spc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvD As System.Windows.Forms.TreeView
    Friend WithEvents tvS As System.Windows.Forms.TreeView
    Friend WithEvents il As System.Windows.Forms.ImageList
    Friend WithEvents mnuTVS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTvsShowMappedDoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTvsShowCheckBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spc As System.Windows.Forms.SplitContainer
End Class
