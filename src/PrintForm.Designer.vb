<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintForm))
        Me.TempList = New System.Windows.Forms.ListBox()
        Me.OK_BT = New System.Windows.Forms.Button()
        Me.ListViewData = New System.Windows.Forms.ListView()
        Me.Close_BT = New System.Windows.Forms.Button()
        Me.ArqFilesList = New System.Windows.Forms.ListBox()
        Me.IconsImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Print_BT = New System.Windows.Forms.Button()
        Me.PrintConfig_BT = New System.Windows.Forms.Button()
        Me.GroupMode = New System.Windows.Forms.GroupBox()
        Me.RadioTree = New System.Windows.Forms.RadioButton()
        Me.RadioTotal = New System.Windows.Forms.RadioButton()
        Me.RadioParcial = New System.Windows.Forms.RadioButton()
        Me.ListFolders = New System.Windows.Forms.ListBox()
        Me.ListFiles = New System.Windows.Forms.ListBox()
        Me.ListPathSel = New System.Windows.Forms.ListBox()
        Me.LabelRefs = New System.Windows.Forms.Label()
        Me.PicBack = New System.Windows.Forms.Button()
        Me.ListViewPath = New System.Windows.Forms.ListView()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.GroupMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'TempList
        '
        Me.TempList.FormattingEnabled = True
        Me.TempList.Location = New System.Drawing.Point(354, 7)
        Me.TempList.Name = "TempList"
        Me.TempList.Size = New System.Drawing.Size(106, 17)
        Me.TempList.TabIndex = 0
        Me.TempList.Visible = False
        '
        'OK_BT
        '
        Me.OK_BT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_BT.Location = New System.Drawing.Point(680, 529)
        Me.OK_BT.Name = "OK_BT"
        Me.OK_BT.Size = New System.Drawing.Size(75, 23)
        Me.OK_BT.TabIndex = 3
        Me.OK_BT.Text = "&OK"
        Me.OK_BT.UseVisualStyleBackColor = True
        '
        'ListViewData
        '
        Me.ListViewData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewData.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewData.FullRowSelect = True
        Me.ListViewData.Location = New System.Drawing.Point(193, 78)
        Me.ListViewData.Name = "ListViewData"
        Me.ListViewData.Size = New System.Drawing.Size(565, 435)
        Me.ListViewData.TabIndex = 5
        Me.ListViewData.UseCompatibleStateImageBehavior = False
        Me.ListViewData.View = System.Windows.Forms.View.SmallIcon
        '
        'Close_BT
        '
        Me.Close_BT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Close_BT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_BT.Location = New System.Drawing.Point(24, 529)
        Me.Close_BT.Name = "Close_BT"
        Me.Close_BT.Size = New System.Drawing.Size(75, 23)
        Me.Close_BT.TabIndex = 4
        Me.Close_BT.Text = "Cls"
        Me.Close_BT.UseVisualStyleBackColor = True
        '
        'ArqFilesList
        '
        Me.ArqFilesList.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ArqFilesList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ArqFilesList.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ArqFilesList.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArqFilesList.FormattingEnabled = True
        Me.ArqFilesList.HorizontalScrollbar = True
        Me.ArqFilesList.ItemHeight = 15
        Me.ArqFilesList.Location = New System.Drawing.Point(24, 33)
        Me.ArqFilesList.Name = "ArqFilesList"
        Me.ArqFilesList.Size = New System.Drawing.Size(144, 480)
        Me.ArqFilesList.TabIndex = 2
        '
        'IconsImageList
        '
        Me.IconsImageList.ImageStream = CType(resources.GetObject("IconsImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconsImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconsImageList.Images.SetKeyName(0, "Folder.png")
        Me.IconsImageList.Images.SetKeyName(1, "file.png")
        '
        'Print_BT
        '
        Me.Print_BT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Print_BT.Location = New System.Drawing.Point(593, 529)
        Me.Print_BT.Name = "Print_BT"
        Me.Print_BT.Size = New System.Drawing.Size(75, 23)
        Me.Print_BT.TabIndex = 7
        Me.Print_BT.Text = "Prnt"
        Me.Print_BT.UseVisualStyleBackColor = True
        '
        'PrintConfig_BT
        '
        Me.PrintConfig_BT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintConfig_BT.Location = New System.Drawing.Point(453, 530)
        Me.PrintConfig_BT.Name = "PrintConfig_BT"
        Me.PrintConfig_BT.Size = New System.Drawing.Size(134, 23)
        Me.PrintConfig_BT.TabIndex = 8
        Me.PrintConfig_BT.Text = "PrtConf"
        Me.PrintConfig_BT.UseVisualStyleBackColor = True
        '
        'GroupMode
        '
        Me.GroupMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupMode.Controls.Add(Me.RadioTree)
        Me.GroupMode.Controls.Add(Me.RadioTotal)
        Me.GroupMode.Controls.Add(Me.RadioParcial)
        Me.GroupMode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupMode.Location = New System.Drawing.Point(105, 522)
        Me.GroupMode.Name = "GroupMode"
        Me.GroupMode.Size = New System.Drawing.Size(342, 39)
        Me.GroupMode.TabIndex = 9
        Me.GroupMode.TabStop = False
        Me.GroupMode.Text = "ListMode"
        Me.GroupMode.Visible = False
        '
        'RadioTree
        '
        Me.RadioTree.AutoSize = True
        Me.RadioTree.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioTree.Location = New System.Drawing.Point(264, 16)
        Me.RadioTree.Name = "RadioTree"
        Me.RadioTree.Size = New System.Drawing.Size(46, 17)
        Me.RadioTree.TabIndex = 2
        Me.RadioTree.Text = "Tree"
        Me.RadioTree.UseVisualStyleBackColor = True
        '
        'RadioTotal
        '
        Me.RadioTotal.AutoSize = True
        Me.RadioTotal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioTotal.Location = New System.Drawing.Point(128, 16)
        Me.RadioTotal.Name = "RadioTotal"
        Me.RadioTotal.Size = New System.Drawing.Size(47, 17)
        Me.RadioTotal.TabIndex = 1
        Me.RadioTotal.Text = "Indx"
        Me.RadioTotal.UseVisualStyleBackColor = True
        '
        'RadioParcial
        '
        Me.RadioParcial.AutoSize = True
        Me.RadioParcial.Checked = True
        Me.RadioParcial.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioParcial.Location = New System.Drawing.Point(8, 16)
        Me.RadioParcial.Name = "RadioParcial"
        Me.RadioParcial.Size = New System.Drawing.Size(43, 17)
        Me.RadioParcial.TabIndex = 0
        Me.RadioParcial.TabStop = True
        Me.RadioParcial.Text = "Exp"
        Me.RadioParcial.UseVisualStyleBackColor = True
        '
        'ListFolders
        '
        Me.ListFolders.FormattingEnabled = True
        Me.ListFolders.Location = New System.Drawing.Point(544, 6)
        Me.ListFolders.Name = "ListFolders"
        Me.ListFolders.Size = New System.Drawing.Size(75, 17)
        Me.ListFolders.TabIndex = 10
        Me.ListFolders.Visible = False
        '
        'ListFiles
        '
        Me.ListFiles.FormattingEnabled = True
        Me.ListFiles.Location = New System.Drawing.Point(628, 6)
        Me.ListFiles.Name = "ListFiles"
        Me.ListFiles.Size = New System.Drawing.Size(75, 17)
        Me.ListFiles.TabIndex = 11
        Me.ListFiles.Visible = False
        '
        'ListPathSel
        '
        Me.ListPathSel.FormattingEnabled = True
        Me.ListPathSel.Location = New System.Drawing.Point(466, 6)
        Me.ListPathSel.Name = "ListPathSel"
        Me.ListPathSel.Size = New System.Drawing.Size(75, 17)
        Me.ListPathSel.TabIndex = 56
        Me.ListPathSel.Visible = False
        '
        'LabelRefs
        '
        Me.LabelRefs.AutoSize = True
        Me.LabelRefs.Location = New System.Drawing.Point(21, 11)
        Me.LabelRefs.Name = "LabelRefs"
        Me.LabelRefs.Size = New System.Drawing.Size(29, 13)
        Me.LabelRefs.TabIndex = 57
        Me.LabelRefs.Text = "Refs"
        '
        'PicBack
        '
        Me.PicBack.Image = CType(resources.GetObject("PicBack.Image"), System.Drawing.Image)
        Me.PicBack.Location = New System.Drawing.Point(733, 33)
        Me.PicBack.Name = "PicBack"
        Me.PicBack.Size = New System.Drawing.Size(25, 25)
        Me.PicBack.TabIndex = 58
        Me.PicBack.UseVisualStyleBackColor = True
        '
        'ListViewPath
        '
        Me.ListViewPath.BackColor = System.Drawing.SystemColors.Control
        Me.ListViewPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewPath.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewPath.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewPath.LabelWrap = False
        Me.ListViewPath.Location = New System.Drawing.Point(193, 33)
        Me.ListViewPath.MultiSelect = False
        Me.ListViewPath.Name = "ListViewPath"
        Me.ListViewPath.Scrollable = False
        Me.ListViewPath.Size = New System.Drawing.Size(527, 25)
        Me.ListViewPath.TabIndex = 59
        Me.ListViewPath.UseCompatibleStateImageBehavior = False
        '
        'LabelInfo
        '
        Me.LabelInfo.AutoSize = True
        Me.LabelInfo.BackColor = System.Drawing.Color.LemonChiffon
        Me.LabelInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelInfo.Location = New System.Drawing.Point(251, 6)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(42, 15)
        Me.LabelInfo.TabIndex = 60
        Me.LabelInfo.Text = "Label1"
        Me.LabelInfo.Visible = False
        '
        'PrintForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.TempList)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.ListViewData)
        Me.Controls.Add(Me.ListViewPath)
        Me.Controls.Add(Me.PicBack)
        Me.Controls.Add(Me.LabelRefs)
        Me.Controls.Add(Me.ListPathSel)
        Me.Controls.Add(Me.ListFiles)
        Me.Controls.Add(Me.ListFolders)
        Me.Controls.Add(Me.GroupMode)
        Me.Controls.Add(Me.PrintConfig_BT)
        Me.Controls.Add(Me.Print_BT)
        Me.Controls.Add(Me.ArqFilesList)
        Me.Controls.Add(Me.Close_BT)
        Me.Controls.Add(Me.OK_BT)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "PrintForm"
        Me.Text = "Exp/Prnt"
        Me.GroupMode.ResumeLayout(False)
        Me.GroupMode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TempList As System.Windows.Forms.ListBox
    Friend WithEvents OK_BT As System.Windows.Forms.Button
    Friend WithEvents ListViewData As System.Windows.Forms.ListView
    Friend WithEvents Close_BT As System.Windows.Forms.Button
    Friend WithEvents ArqFilesList As System.Windows.Forms.ListBox
    Friend WithEvents IconsImageList As System.Windows.Forms.ImageList
    Friend WithEvents Print_BT As System.Windows.Forms.Button
    Friend WithEvents PrintConfig_BT As System.Windows.Forms.Button
    Friend WithEvents GroupMode As System.Windows.Forms.GroupBox
    Friend WithEvents RadioTotal As System.Windows.Forms.RadioButton
    Friend WithEvents RadioParcial As System.Windows.Forms.RadioButton
    Friend WithEvents ListFolders As System.Windows.Forms.ListBox
    Friend WithEvents ListFiles As System.Windows.Forms.ListBox
    Friend WithEvents ListPathSel As System.Windows.Forms.ListBox
    Friend WithEvents LabelRefs As System.Windows.Forms.Label
    Friend WithEvents PicBack As System.Windows.Forms.Button
    Friend WithEvents ListViewPath As System.Windows.Forms.ListView
    Friend WithEvents RadioTree As System.Windows.Forms.RadioButton
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
End Class
