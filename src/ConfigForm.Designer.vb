<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigForm))
        Me.ComboPrinters = New System.Windows.Forms.ComboBox()
        Me.ComboPaperSizes = New System.Windows.Forms.ComboBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.FullPage = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Shadow = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.GroupBoxPageOrientation = New System.Windows.Forms.GroupBox()
        Me.CheckPortrait = New System.Windows.Forms.CheckBox()
        Me.CheckLandscape = New System.Windows.Forms.CheckBox()
        Me.LabelDimensions = New System.Windows.Forms.Label()
        Me.ListWidths = New System.Windows.Forms.ListBox()
        Me.ListHeights = New System.Windows.Forms.ListBox()
        Me.LabelPrinters = New System.Windows.Forms.Label()
        Me.LabelPageSizes = New System.Windows.Forms.Label()
        Me.TextArea = New System.Windows.Forms.PictureBox()
        Me.CheckBW = New System.Windows.Forms.CheckBox()
        Me.CheckColor = New System.Windows.Forms.CheckBox()
        Me.GroupBoxMargins = New System.Windows.Forms.GroupBox()
        Me.LabelBottom = New System.Windows.Forms.Label()
        Me.BottomMarginText = New System.Windows.Forms.TextBox()
        Me.LabelTop = New System.Windows.Forms.Label()
        Me.TopMarginText = New System.Windows.Forms.TextBox()
        Me.LabelRight = New System.Windows.Forms.Label()
        Me.RighMarginText = New System.Windows.Forms.TextBox()
        Me.LabelLeft = New System.Windows.Forms.Label()
        Me.LeftMarginText = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_BT = New System.Windows.Forms.Button()
        Me.GroupBoxPageOrientation.SuspendLayout()
        CType(Me.TextArea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxMargins.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboPrinters
        '
        Me.ComboPrinters.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ComboPrinters.FormattingEnabled = True
        Me.ComboPrinters.Location = New System.Drawing.Point(366, 31)
        Me.ComboPrinters.Name = "ComboPrinters"
        Me.ComboPrinters.Size = New System.Drawing.Size(233, 21)
        Me.ComboPrinters.TabIndex = 1
        '
        'ComboPaperSizes
        '
        Me.ComboPaperSizes.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ComboPaperSizes.FormattingEnabled = True
        Me.ComboPaperSizes.Location = New System.Drawing.Point(366, 72)
        Me.ComboPaperSizes.Name = "ComboPaperSizes"
        Me.ComboPaperSizes.Size = New System.Drawing.Size(233, 21)
        Me.ComboPaperSizes.TabIndex = 2
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.FullPage, Me.Shadow})
        Me.ShapeContainer1.Size = New System.Drawing.Size(614, 380)
        Me.ShapeContainer1.TabIndex = 3
        Me.ShapeContainer1.TabStop = False
        '
        'FullPage
        '
        Me.FullPage.BackColor = System.Drawing.Color.White
        Me.FullPage.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.FullPage.Location = New System.Drawing.Point(14, 10)
        Me.FullPage.Name = "FullPage"
        Me.FullPage.SelectionColor = System.Drawing.Color.White
        Me.FullPage.Size = New System.Drawing.Size(336, 335)
        '
        'Shadow
        '
        Me.Shadow.BackColor = System.Drawing.Color.LightGray
        Me.Shadow.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.Shadow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Shadow.Location = New System.Drawing.Point(23, 18)
        Me.Shadow.Name = "Shadow"
        Me.Shadow.SelectionColor = System.Drawing.Color.White
        Me.Shadow.Size = New System.Drawing.Size(210, 211)
        '
        'GroupBoxPageOrientation
        '
        Me.GroupBoxPageOrientation.Controls.Add(Me.CheckPortrait)
        Me.GroupBoxPageOrientation.Controls.Add(Me.CheckLandscape)
        Me.GroupBoxPageOrientation.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GroupBoxPageOrientation.Location = New System.Drawing.Point(366, 270)
        Me.GroupBoxPageOrientation.Name = "GroupBoxPageOrientation"
        Me.GroupBoxPageOrientation.Size = New System.Drawing.Size(233, 52)
        Me.GroupBoxPageOrientation.TabIndex = 5
        Me.GroupBoxPageOrientation.TabStop = False
        Me.GroupBoxPageOrientation.Text = "Orient"
        '
        'CheckPortrait
        '
        Me.CheckPortrait.AutoSize = True
        Me.CheckPortrait.Checked = True
        Me.CheckPortrait.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPortrait.Location = New System.Drawing.Point(20, 29)
        Me.CheckPortrait.Name = "CheckPortrait"
        Me.CheckPortrait.Size = New System.Drawing.Size(46, 17)
        Me.CheckPortrait.TabIndex = 6
        Me.CheckPortrait.Text = "&Vrtc"
        Me.CheckPortrait.UseVisualStyleBackColor = True
        '
        'CheckLandscape
        '
        Me.CheckLandscape.AutoSize = True
        Me.CheckLandscape.Location = New System.Drawing.Point(144, 29)
        Me.CheckLandscape.Name = "CheckLandscape"
        Me.CheckLandscape.Size = New System.Drawing.Size(62, 17)
        Me.CheckLandscape.TabIndex = 5
        Me.CheckLandscape.Text = "Lndscp"
        Me.CheckLandscape.UseVisualStyleBackColor = True
        '
        'LabelDimensions
        '
        Me.LabelDimensions.AutoSize = True
        Me.LabelDimensions.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.LabelDimensions.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LabelDimensions.Location = New System.Drawing.Point(363, 97)
        Me.LabelDimensions.Name = "LabelDimensions"
        Me.LabelDimensions.Size = New System.Drawing.Size(45, 13)
        Me.LabelDimensions.TabIndex = 6
        Me.LabelDimensions.Text = "Dimens"
        '
        'ListWidths
        '
        Me.ListWidths.FormattingEnabled = True
        Me.ListWidths.Location = New System.Drawing.Point(164, 350)
        Me.ListWidths.Name = "ListWidths"
        Me.ListWidths.Size = New System.Drawing.Size(79, 30)
        Me.ListWidths.TabIndex = 7
        Me.ListWidths.Visible = False
        '
        'ListHeights
        '
        Me.ListHeights.FormattingEnabled = True
        Me.ListHeights.Location = New System.Drawing.Point(260, 350)
        Me.ListHeights.Name = "ListHeights"
        Me.ListHeights.Size = New System.Drawing.Size(79, 30)
        Me.ListHeights.TabIndex = 8
        Me.ListHeights.Visible = False
        '
        'LabelPrinters
        '
        Me.LabelPrinters.AutoSize = True
        Me.LabelPrinters.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.LabelPrinters.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LabelPrinters.Location = New System.Drawing.Point(363, 15)
        Me.LabelPrinters.Name = "LabelPrinters"
        Me.LabelPrinters.Size = New System.Drawing.Size(37, 13)
        Me.LabelPrinters.TabIndex = 9
        Me.LabelPrinters.Text = "Prntrs"
        '
        'LabelPageSizes
        '
        Me.LabelPageSizes.AutoSize = True
        Me.LabelPageSizes.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.LabelPageSizes.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.LabelPageSizes.Location = New System.Drawing.Point(363, 56)
        Me.LabelPageSizes.Name = "LabelPageSizes"
        Me.LabelPageSizes.Size = New System.Drawing.Size(36, 13)
        Me.LabelPageSizes.TabIndex = 10
        Me.LabelPageSizes.Text = "PgSzs"
        '
        'TextArea
        '
        Me.TextArea.Location = New System.Drawing.Point(40, 31)
        Me.TextArea.Name = "TextArea"
        Me.TextArea.Size = New System.Drawing.Size(285, 270)
        Me.TextArea.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.TextArea.TabIndex = 11
        Me.TextArea.TabStop = False
        '
        'CheckBW
        '
        Me.CheckBW.AutoSize = True
        Me.CheckBW.Checked = True
        Me.CheckBW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBW.Location = New System.Drawing.Point(386, 237)
        Me.CheckBW.Name = "CheckBW"
        Me.CheckBW.Size = New System.Drawing.Size(44, 17)
        Me.CheckBW.TabIndex = 13
        Me.CheckBW.Text = "BW"
        Me.CheckBW.UseVisualStyleBackColor = True
        '
        'CheckColor
        '
        Me.CheckColor.AutoSize = True
        Me.CheckColor.Location = New System.Drawing.Point(510, 237)
        Me.CheckColor.Name = "CheckColor"
        Me.CheckColor.Size = New System.Drawing.Size(40, 17)
        Me.CheckColor.TabIndex = 12
        Me.CheckColor.Text = "Clr"
        Me.CheckColor.UseVisualStyleBackColor = True
        '
        'GroupBoxMargins
        '
        Me.GroupBoxMargins.Controls.Add(Me.LabelBottom)
        Me.GroupBoxMargins.Controls.Add(Me.BottomMarginText)
        Me.GroupBoxMargins.Controls.Add(Me.LabelTop)
        Me.GroupBoxMargins.Controls.Add(Me.TopMarginText)
        Me.GroupBoxMargins.Controls.Add(Me.LabelRight)
        Me.GroupBoxMargins.Controls.Add(Me.RighMarginText)
        Me.GroupBoxMargins.Controls.Add(Me.LabelLeft)
        Me.GroupBoxMargins.Controls.Add(Me.LeftMarginText)
        Me.GroupBoxMargins.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GroupBoxMargins.Location = New System.Drawing.Point(366, 121)
        Me.GroupBoxMargins.Name = "GroupBoxMargins"
        Me.GroupBoxMargins.Size = New System.Drawing.Size(233, 109)
        Me.GroupBoxMargins.TabIndex = 14
        Me.GroupBoxMargins.TabStop = False
        Me.GroupBoxMargins.Text = "Mrgns"
        '
        'LabelBottom
        '
        Me.LabelBottom.AutoSize = True
        Me.LabelBottom.Location = New System.Drawing.Point(163, 64)
        Me.LabelBottom.Name = "LabelBottom"
        Me.LabelBottom.Size = New System.Drawing.Size(14, 13)
        Me.LabelBottom.TabIndex = 7
        Me.LabelBottom.Text = "B"
        '
        'BottomMarginText
        '
        Me.BottomMarginText.Location = New System.Drawing.Point(166, 80)
        Me.BottomMarginText.Name = "BottomMarginText"
        Me.BottomMarginText.Size = New System.Drawing.Size(57, 22)
        Me.BottomMarginText.TabIndex = 6
        Me.BottomMarginText.Text = "10"
        '
        'LabelTop
        '
        Me.LabelTop.AutoSize = True
        Me.LabelTop.Location = New System.Drawing.Point(49, 64)
        Me.LabelTop.Name = "LabelTop"
        Me.LabelTop.Size = New System.Drawing.Size(12, 13)
        Me.LabelTop.TabIndex = 5
        Me.LabelTop.Text = "T"
        '
        'TopMarginText
        '
        Me.TopMarginText.Location = New System.Drawing.Point(52, 80)
        Me.TopMarginText.Name = "TopMarginText"
        Me.TopMarginText.Size = New System.Drawing.Size(57, 22)
        Me.TopMarginText.TabIndex = 4
        Me.TopMarginText.Text = "10"
        '
        'LabelRight
        '
        Me.LabelRight.AutoSize = True
        Me.LabelRight.Location = New System.Drawing.Point(163, 19)
        Me.LabelRight.Name = "LabelRight"
        Me.LabelRight.Size = New System.Drawing.Size(14, 13)
        Me.LabelRight.TabIndex = 3
        Me.LabelRight.Text = "R"
        '
        'RighMarginText
        '
        Me.RighMarginText.Location = New System.Drawing.Point(166, 35)
        Me.RighMarginText.Name = "RighMarginText"
        Me.RighMarginText.Size = New System.Drawing.Size(57, 22)
        Me.RighMarginText.TabIndex = 2
        Me.RighMarginText.Text = "10"
        '
        'LabelLeft
        '
        Me.LabelLeft.AutoSize = True
        Me.LabelLeft.Location = New System.Drawing.Point(49, 19)
        Me.LabelLeft.Name = "LabelLeft"
        Me.LabelLeft.Size = New System.Drawing.Size(12, 13)
        Me.LabelLeft.TabIndex = 1
        Me.LabelLeft.Text = "L"
        '
        'LeftMarginText
        '
        Me.LeftMarginText.Location = New System.Drawing.Point(52, 35)
        Me.LeftMarginText.Name = "LeftMarginText"
        Me.LeftMarginText.Size = New System.Drawing.Size(57, 22)
        Me.LeftMarginText.TabIndex = 0
        Me.LeftMarginText.Text = "10"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.OK_Button.Location = New System.Drawing.Point(453, 345)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 15
        Me.OK_Button.Text = "&OK"
        '
        'Cancel_BT
        '
        Me.Cancel_BT.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_BT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_BT.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Cancel_BT.Location = New System.Drawing.Point(526, 345)
        Me.Cancel_BT.Name = "Cancel_BT"
        Me.Cancel_BT.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_BT.TabIndex = 16
        Me.Cancel_BT.Text = "Cncl"
        '
        'ConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_BT
        Me.ClientSize = New System.Drawing.Size(614, 380)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_BT)
        Me.Controls.Add(Me.GroupBoxMargins)
        Me.Controls.Add(Me.CheckBW)
        Me.Controls.Add(Me.CheckColor)
        Me.Controls.Add(Me.TextArea)
        Me.Controls.Add(Me.LabelPageSizes)
        Me.Controls.Add(Me.LabelPrinters)
        Me.Controls.Add(Me.ListHeights)
        Me.Controls.Add(Me.ListWidths)
        Me.Controls.Add(Me.LabelDimensions)
        Me.Controls.Add(Me.GroupBoxPageOrientation)
        Me.Controls.Add(Me.ComboPaperSizes)
        Me.Controls.Add(Me.ComboPrinters)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfigForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PrntCfg"
        Me.GroupBoxPageOrientation.ResumeLayout(False)
        Me.GroupBoxPageOrientation.PerformLayout()
        CType(Me.TextArea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxMargins.ResumeLayout(False)
        Me.GroupBoxMargins.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents ComboPaperSizes As System.Windows.Forms.ComboBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Shadow As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents GroupBoxPageOrientation As System.Windows.Forms.GroupBox
    Friend WithEvents CheckPortrait As System.Windows.Forms.CheckBox
    Friend WithEvents CheckLandscape As System.Windows.Forms.CheckBox
    Friend WithEvents LabelDimensions As System.Windows.Forms.Label
    Friend WithEvents ListWidths As System.Windows.Forms.ListBox
    Friend WithEvents ListHeights As System.Windows.Forms.ListBox
    Friend WithEvents LabelPrinters As System.Windows.Forms.Label
    Friend WithEvents LabelPageSizes As System.Windows.Forms.Label
    Friend WithEvents FullPage As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents TextArea As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBW As System.Windows.Forms.CheckBox
    Friend WithEvents CheckColor As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxMargins As System.Windows.Forms.GroupBox
    Friend WithEvents LabelLeft As System.Windows.Forms.Label
    Friend WithEvents LeftMarginText As System.Windows.Forms.TextBox
    Friend WithEvents LabelBottom As System.Windows.Forms.Label
    Friend WithEvents BottomMarginText As System.Windows.Forms.TextBox
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    Friend WithEvents TopMarginText As System.Windows.Forms.TextBox
    Friend WithEvents LabelRight As System.Windows.Forms.Label
    Friend WithEvents RighMarginText As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_BT As System.Windows.Forms.Button
End Class
