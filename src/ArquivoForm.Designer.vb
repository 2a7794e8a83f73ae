<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArquivoForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArquivoForm))
        Me.Cancel_BT = New System.Windows.Forms.Button()
        Me.BTOK = New System.Windows.Forms.Button()
        Me.InputSearchTxt = New System.Windows.Forms.TextBox()
        Me.LabelInputText = New System.Windows.Forms.Label()
        Me.LabelActivMode = New System.Windows.Forms.Label()
        Me.ListBoxNames = New System.Windows.Forms.ListBox()
        Me.LabelResult = New System.Windows.Forms.Label()
        Me.ListaImagensDrives = New System.Windows.Forms.ImageList(Me.components)
        Me.ListViewDrives = New System.Windows.Forms.ListView()
        Me.LabelShowSel = New System.Windows.Forms.Label()
        Me.Count = New System.Windows.Forms.Label()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.ListViewData = New System.Windows.Forms.ListView()
        Me.CheckHidden = New System.Windows.Forms.CheckBox()
        Me.CheckSystem = New System.Windows.Forms.CheckBox()
        Me.LabelCheck = New System.Windows.Forms.Label()
        Me.Print_BT = New System.Windows.Forms.Button()
        Me.Catalog_BT = New System.Windows.Forms.Button()
        Me.Find_BT = New System.Windows.Forms.Button()
        Me.About_BT = New System.Windows.Forms.Button()
        Me.LabelRemainingDays = New System.Windows.Forms.Label()
        Me.RegistoBT = New System.Windows.Forms.Button()
        Me.ActivateBT = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Cancel_BT
        '
        Me.Cancel_BT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_BT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel_BT.Location = New System.Drawing.Point(39, 363)
        Me.Cancel_BT.Name = "Cancel_BT"
        Me.Cancel_BT.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_BT.TabIndex = 1
        Me.Cancel_BT.Text = "GetOut"
        Me.Cancel_BT.UseVisualStyleBackColor = True
        '
        'BTOK
        '
        Me.BTOK.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTOK.Location = New System.Drawing.Point(476, 365)
        Me.BTOK.Name = "BTOK"
        Me.BTOK.Size = New System.Drawing.Size(75, 23)
        Me.BTOK.TabIndex = 2
        Me.BTOK.Text = "&OK"
        Me.BTOK.UseVisualStyleBackColor = True
        Me.BTOK.Visible = False
        '
        'InputSearchTxt
        '
        Me.InputSearchTxt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputSearchTxt.Location = New System.Drawing.Point(39, 96)
        Me.InputSearchTxt.Name = "InputSearchTxt"
        Me.InputSearchTxt.Size = New System.Drawing.Size(221, 22)
        Me.InputSearchTxt.TabIndex = 6
        Me.InputSearchTxt.Visible = False
        '
        'LabelInputText
        '
        Me.LabelInputText.AutoSize = True
        Me.LabelInputText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInputText.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LabelInputText.Location = New System.Drawing.Point(40, 189)
        Me.LabelInputText.Name = "LabelInputText"
        Me.LabelInputText.Size = New System.Drawing.Size(91, 15)
        Me.LabelInputText.TabIndex = 7
        Me.LabelInputText.Text = "Label Input Text"
        Me.LabelInputText.Visible = False
        '
        'LabelActivMode
        '
        Me.LabelActivMode.AutoSize = True
        Me.LabelActivMode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelActivMode.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LabelActivMode.Location = New System.Drawing.Point(40, 13)
        Me.LabelActivMode.Name = "LabelActivMode"
        Me.LabelActivMode.Size = New System.Drawing.Size(26, 15)
        Me.LabelActivMode.TabIndex = 8
        Me.LabelActivMode.Text = "Loc"
        Me.LabelActivMode.Visible = False
        '
        'ListBoxNames
        '
        Me.ListBoxNames.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ListBoxNames.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBoxNames.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListBoxNames.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxNames.FormattingEnabled = True
        Me.ListBoxNames.HorizontalScrollbar = True
        Me.ListBoxNames.Location = New System.Drawing.Point(203, 157)
        Me.ListBoxNames.Name = "ListBoxNames"
        Me.ListBoxNames.Size = New System.Drawing.Size(157, 26)
        Me.ListBoxNames.TabIndex = 9
        Me.ListBoxNames.Visible = False
        '
        'LabelResult
        '
        Me.LabelResult.AutoSize = True
        Me.LabelResult.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelResult.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LabelResult.Location = New System.Drawing.Point(129, 365)
        Me.LabelResult.Name = "LabelResult"
        Me.LabelResult.Size = New System.Drawing.Size(23, 17)
        Me.LabelResult.TabIndex = 11
        Me.LabelResult.Text = "....."
        Me.LabelResult.Visible = False
        '
        'ListaImagensDrives
        '
        Me.ListaImagensDrives.ImageStream = CType(resources.GetObject("ListaImagensDrives.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaImagensDrives.TransparentColor = System.Drawing.Color.Transparent
        Me.ListaImagensDrives.Images.SetKeyName(0, "0_Disqueta.png")
        Me.ListaImagensDrives.Images.SetKeyName(1, "1_Removivel.png")
        Me.ListaImagensDrives.Images.SetKeyName(2, "2_HD.png")
        Me.ListaImagensDrives.Images.SetKeyName(3, "3_Rede.png")
        Me.ListaImagensDrives.Images.SetKeyName(4, "4_CD_DVD.png")
        Me.ListaImagensDrives.Images.SetKeyName(5, "5_RAM.png")
        '
        'ListViewDrives
        '
        Me.ListViewDrives.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ListViewDrives.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewDrives.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewDrives.Location = New System.Drawing.Point(396, 218)
        Me.ListViewDrives.Name = "ListViewDrives"
        Me.ListViewDrives.Size = New System.Drawing.Size(157, 35)
        Me.ListViewDrives.TabIndex = 16
        Me.ListViewDrives.UseCompatibleStateImageBehavior = False
        Me.ListViewDrives.View = System.Windows.Forms.View.SmallIcon
        Me.ListViewDrives.Visible = False
        '
        'LabelShowSel
        '
        Me.LabelShowSel.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.LabelShowSel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelShowSel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelShowSel.Location = New System.Drawing.Point(36, 157)
        Me.LabelShowSel.Name = "LabelShowSel"
        Me.LabelShowSel.Size = New System.Drawing.Size(154, 23)
        Me.LabelShowSel.TabIndex = 19
        Me.LabelShowSel.Text = "LabelShowSel"
        Me.LabelShowSel.Visible = False
        '
        'Count
        '
        Me.Count.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Count.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Count.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Count.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Count.Location = New System.Drawing.Point(39, 277)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(151, 40)
        Me.Count.TabIndex = 20
        Me.Count.Text = "Count"
        Me.Count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Count.Visible = False
        '
        'LabelCount
        '
        Me.LabelCount.AutoSize = True
        Me.LabelCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelCount.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCount.Location = New System.Drawing.Point(40, 252)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(54, 15)
        Me.LabelCount.TabIndex = 21
        Me.LabelCount.Text = "CatItems"
        Me.LabelCount.Visible = False
        '
        'ListViewData
        '
        Me.ListViewData.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListViewData.BackColor = System.Drawing.Color.White
        Me.ListViewData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListViewData.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewData.FullRowSelect = True
        Me.ListViewData.GridLines = True
        Me.ListViewData.Location = New System.Drawing.Point(398, 259)
        Me.ListViewData.MultiSelect = False
        Me.ListViewData.Name = "ListViewData"
        Me.ListViewData.Size = New System.Drawing.Size(157, 37)
        Me.ListViewData.TabIndex = 25
        Me.ListViewData.UseCompatibleStateImageBehavior = False
        Me.ListViewData.View = System.Windows.Forms.View.SmallIcon
        Me.ListViewData.Visible = False
        '
        'CheckHidden
        '
        Me.CheckHidden.AutoSize = True
        Me.CheckHidden.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckHidden.Location = New System.Drawing.Point(419, 164)
        Me.CheckHidden.Name = "CheckHidden"
        Me.CheckHidden.Size = New System.Drawing.Size(65, 19)
        Me.CheckHidden.TabIndex = 29
        Me.CheckHidden.Text = "Hidden"
        Me.CheckHidden.UseVisualStyleBackColor = True
        Me.CheckHidden.Visible = False
        '
        'CheckSystem
        '
        Me.CheckSystem.AutoSize = True
        Me.CheckSystem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckSystem.Location = New System.Drawing.Point(419, 188)
        Me.CheckSystem.Name = "CheckSystem"
        Me.CheckSystem.Size = New System.Drawing.Size(64, 19)
        Me.CheckSystem.TabIndex = 30
        Me.CheckSystem.Text = "System"
        Me.CheckSystem.UseVisualStyleBackColor = True
        Me.CheckSystem.Visible = False
        '
        'LabelCheck
        '
        Me.LabelCheck.AutoSize = True
        Me.LabelCheck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelCheck.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCheck.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LabelCheck.Location = New System.Drawing.Point(43, 218)
        Me.LabelCheck.Name = "LabelCheck"
        Me.LabelCheck.Size = New System.Drawing.Size(68, 15)
        Me.LabelCheck.TabIndex = 31
        Me.LabelCheck.Text = "LabelCheck"
        Me.LabelCheck.Visible = False
        '
        'Print_BT
        '
        Me.Print_BT.BackgroundImage = My.Resources.Resources.Print_100x100
        Me.Print_BT.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Print_BT.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Print_BT.Location = New System.Drawing.Point(314, 41)
        Me.Print_BT.Margin = New System.Windows.Forms.Padding(0)
        Me.Print_BT.Name = "Print_BT"
        Me.Print_BT.Size = New System.Drawing.Size(102, 102)
        Me.Print_BT.TabIndex = 5
        Me.Print_BT.Text = "Exp" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Prt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Print_BT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Print_BT.UseVisualStyleBackColor = True
        '
        'Catalog_BT
        '
        Me.Catalog_BT.BackgroundImage = My.Resources.Resources.catalog_100x100
        Me.Catalog_BT.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Catalog_BT.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Catalog_BT.Location = New System.Drawing.Point(177, 41)
        Me.Catalog_BT.Margin = New System.Windows.Forms.Padding(0)
        Me.Catalog_BT.Name = "Catalog_BT"
        Me.Catalog_BT.Size = New System.Drawing.Size(102, 102)
        Me.Catalog_BT.TabIndex = 4
        Me.Catalog_BT.Text = "Cat"
        Me.Catalog_BT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Catalog_BT.UseVisualStyleBackColor = True
        '
        'Find_BT
        '
        Me.Find_BT.BackgroundImage = My.Resources.Resources.Search_100x100
        Me.Find_BT.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Find_BT.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Find_BT.Location = New System.Drawing.Point(40, 41)
        Me.Find_BT.Name = "Find_BT"
        Me.Find_BT.Size = New System.Drawing.Size(102, 102)
        Me.Find_BT.TabIndex = 3
        Me.Find_BT.Text = "Loc"
        Me.Find_BT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Find_BT.UseVisualStyleBackColor = True
        '
        'About_BT
        '
        Me.About_BT.BackgroundImage = My.Resources.Resources.ARQ_100x100
        Me.About_BT.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.About_BT.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.About_BT.Location = New System.Drawing.Point(451, 41)
        Me.About_BT.Margin = New System.Windows.Forms.Padding(0)
        Me.About_BT.Name = "About_BT"
        Me.About_BT.Size = New System.Drawing.Size(102, 102)
        Me.About_BT.TabIndex = 34
        Me.About_BT.Text = "Abt"
        Me.About_BT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.About_BT.UseVisualStyleBackColor = True
        '
        'LabelRemainingDays
        '
        Me.LabelRemainingDays.AutoSize = True
        Me.LabelRemainingDays.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRemainingDays.ForeColor = System.Drawing.SystemColors.GrayText
        Me.LabelRemainingDays.Location = New System.Drawing.Point(129, 367)
        Me.LabelRemainingDays.Name = "LabelRemainingDays"
        Me.LabelRemainingDays.Size = New System.Drawing.Size(137, 17)
        Me.LabelRemainingDays.TabIndex = 35
        Me.LabelRemainingDays.Text = "LabelRemainingDays"
        '
        'RegistoBT
        '
        Me.RegistoBT.Location = New System.Drawing.Point(422, 363)
        Me.RegistoBT.Name = "RegistoBT"
        Me.RegistoBT.Size = New System.Drawing.Size(131, 23)
        Me.RegistoBT.TabIndex = 36
        Me.RegistoBT.Text = "Reg online"
        Me.RegistoBT.UseVisualStyleBackColor = True
        '
        'ActivateBT
        '
        Me.ActivateBT.Location = New System.Drawing.Point(422, 336)
        Me.ActivateBT.Name = "ActivateBT"
        Me.ActivateBT.Size = New System.Drawing.Size(131, 23)
        Me.ActivateBT.TabIndex = 37
        Me.ActivateBT.Text = "actv"
        Me.ActivateBT.UseVisualStyleBackColor = True
        '
        'ArquivoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_BT
        Me.ClientSize = New System.Drawing.Size(595, 407)
        Me.Controls.Add(Me.ActivateBT)
        Me.Controls.Add(Me.RegistoBT)
        Me.Controls.Add(Me.LabelRemainingDays)
        Me.Controls.Add(Me.About_BT)
        Me.Controls.Add(Me.LabelCheck)
        Me.Controls.Add(Me.CheckSystem)
        Me.Controls.Add(Me.CheckHidden)
        Me.Controls.Add(Me.ListViewData)
        Me.Controls.Add(Me.LabelCount)
        Me.Controls.Add(Me.Count)
        Me.Controls.Add(Me.LabelShowSel)
        Me.Controls.Add(Me.ListViewDrives)
        Me.Controls.Add(Me.LabelResult)
        Me.Controls.Add(Me.ListBoxNames)
        Me.Controls.Add(Me.LabelActivMode)
        Me.Controls.Add(Me.LabelInputText)
        Me.Controls.Add(Me.InputSearchTxt)
        Me.Controls.Add(Me.Print_BT)
        Me.Controls.Add(Me.Catalog_BT)
        Me.Controls.Add(Me.Find_BT)
        Me.Controls.Add(Me.BTOK)
        Me.Controls.Add(Me.Cancel_BT)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ArquivoForm"
        Me.Text = "Arq"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel_BT As System.Windows.Forms.Button
    Friend WithEvents BTOK As System.Windows.Forms.Button
    Friend WithEvents Find_BT As System.Windows.Forms.Button
    Friend WithEvents Catalog_BT As System.Windows.Forms.Button
    Friend WithEvents Print_BT As System.Windows.Forms.Button
    Friend WithEvents InputSearchTxt As System.Windows.Forms.TextBox
    Friend WithEvents LabelInputText As System.Windows.Forms.Label
    Friend WithEvents LabelActivMode As System.Windows.Forms.Label
    Friend WithEvents ListBoxNames As System.Windows.Forms.ListBox
    Friend WithEvents LabelResult As System.Windows.Forms.Label
    Friend WithEvents ListaImagensDrives As System.Windows.Forms.ImageList
    Friend WithEvents ListViewDrives As System.Windows.Forms.ListView
    Friend WithEvents LabelShowSel As System.Windows.Forms.Label
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents ListViewData As System.Windows.Forms.ListView
    Friend WithEvents CheckHidden As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSystem As System.Windows.Forms.CheckBox
    Friend WithEvents LabelCheck As System.Windows.Forms.Label
    Friend WithEvents About_BT As System.Windows.Forms.Button
    Friend WithEvents LabelRemainingDays As System.Windows.Forms.Label
    Friend WithEvents RegistoBT As System.Windows.Forms.Button
    Friend WithEvents ActivateBT As System.Windows.Forms.Button
End Class
