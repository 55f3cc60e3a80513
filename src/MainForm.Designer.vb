<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.SearchIM = New System.Windows.Forms.Button()
        Me.OlVer = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IMVer = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DataLocation = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.IMId = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ImDatLoc = New System.Windows.Forms.Label()
        Me.ImMailFolders = New System.Windows.Forms.ListBox()
        Me.ExpEML = New System.Windows.Forms.Button()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.CancelExpEML = New System.Windows.Forms.Button()
        Me.ChooseData = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.BgExpEML = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.BgOp2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.BgStep2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.DataBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.WebPage = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Dim RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.SuspendLayout()
        '
        'RectangleShape1
        '
        RectangleShape1.BackColor = System.Drawing.Color.Transparent
        RectangleShape1.CornerRadius = 4
        RectangleShape1.Enabled = False
        RectangleShape1.FillColor = System.Drawing.Color.Green
        RectangleShape1.FillGradientColor = System.Drawing.Color.Lime
        RectangleShape1.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.ForwardDiagonal
        RectangleShape1.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        RectangleShape1.Location = New System.Drawing.Point(13, 273)
        RectangleShape1.Name = "BgStep1"
        RectangleShape1.Size = New System.Drawing.Size(70, 30)
        AddHandler RectangleShape1.Click, AddressOf Me.BgStep1_Click
        AddHandler RectangleShape1.Paint, AddressOf Me.BgStep1_Paint
        '
        'SearchIM
        '
        Me.SearchIM.AccessibleDescription = "Select to search for IncrediMail and Outlook"
        Me.SearchIM.AutoEllipsis = True
        Me.SearchIM.BackColor = System.Drawing.Color.Transparent
        Me.SearchIM.Location = New System.Drawing.Point(12, 227)
        Me.SearchIM.Name = "SearchIM"
        Me.SearchIM.Size = New System.Drawing.Size(73, 56)
        Me.SearchIM.TabIndex = 0
        Me.SearchIM.Text = "Search"
        Me.SearchIM.UseVisualStyleBackColor = False
        '
        'OlVer
        '
        Me.OlVer.AutoSize = True
        Me.OlVer.Location = New System.Drawing.Point(113, 9)
        Me.OlVer.Name = "OlVer"
        Me.OlVer.Size = New System.Drawing.Size(27, 13)
        Me.OlVer.TabIndex = 1
        Me.OlVer.Text = "N/A"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Outlook Version"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Incredimail Version"
        '
        'IMVer
        '
        Me.IMVer.AutoSize = True
        Me.IMVer.Location = New System.Drawing.Point(113, 34)
        Me.IMVer.Name = "IMVer"
        Me.IMVer.Size = New System.Drawing.Size(27, 13)
        Me.IMVer.TabIndex = 4
        Me.IMVer.Text = "N/A"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Data Folder"
        '
        'DataLocation
        '
        Me.DataLocation.AutoSize = True
        Me.DataLocation.Location = New System.Drawing.Point(113, 59)
        Me.DataLocation.Name = "DataLocation"
        Me.DataLocation.Size = New System.Drawing.Size(27, 13)
        Me.DataLocation.TabIndex = 6
        Me.DataLocation.Text = "N/A"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Identity"
        '
        'IMId
        '
        Me.IMId.AutoSize = True
        Me.IMId.Location = New System.Drawing.Point(113, 84)
        Me.IMId.Name = "IMId"
        Me.IMId.Size = New System.Drawing.Size(27, 13)
        Me.IMId.TabIndex = 8
        Me.IMId.Text = "N/A"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Data Location"
        '
        'ImDatLoc
        '
        Me.ImDatLoc.AutoSize = True
        Me.ImDatLoc.Location = New System.Drawing.Point(113, 110)
        Me.ImDatLoc.Name = "ImDatLoc"
        Me.ImDatLoc.Size = New System.Drawing.Size(27, 13)
        Me.ImDatLoc.TabIndex = 10
        Me.ImDatLoc.Text = "N/A"
        '
        'ImMailFolders
        '
        Me.ImMailFolders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImMailFolders.FormattingEnabled = True
        Me.ImMailFolders.Location = New System.Drawing.Point(12, 126)
        Me.ImMailFolders.Name = "ImMailFolders"
        Me.ImMailFolders.Size = New System.Drawing.Size(607, 95)
        Me.ImMailFolders.TabIndex = 11
        '
        'ExpEML
        '
        Me.ExpEML.AutoEllipsis = True
        Me.ExpEML.Enabled = False
        Me.ExpEML.Location = New System.Drawing.Point(168, 227)
        Me.ExpEML.Name = "ExpEML"
        Me.ExpEML.Size = New System.Drawing.Size(72, 56)
        Me.ExpEML.TabIndex = 12
        Me.ExpEML.Text = "Export to EML Files"
        Me.ExpEML.UseVisualStyleBackColor = True
        '
        'CancelExpEML
        '
        Me.CancelExpEML.Enabled = False
        Me.CancelExpEML.Location = New System.Drawing.Point(168, 227)
        Me.CancelExpEML.Name = "CancelExpEML"
        Me.CancelExpEML.Size = New System.Drawing.Size(72, 56)
        Me.CancelExpEML.TabIndex = 12
        Me.CancelExpEML.Text = "Cancel Export to EML Files"
        Me.CancelExpEML.UseVisualStyleBackColor = True
        Me.CancelExpEML.Visible = False
        '
        'ChooseData
        '
        Me.ChooseData.AutoEllipsis = True
        Me.ChooseData.Enabled = False
        Me.ChooseData.Location = New System.Drawing.Point(90, 227)
        Me.ChooseData.Margin = New System.Windows.Forms.Padding(2)
        Me.ChooseData.Name = "ChooseData"
        Me.ChooseData.Size = New System.Drawing.Size(73, 56)
        Me.ChooseData.TabIndex = 13
        Me.ChooseData.Text = "Manually Locate Data Folder"
        Me.ChooseData.UseVisualStyleBackColor = True
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.BgExpEML, Me.BgOp2, Me.BgStep2, RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(631, 323)
        Me.ShapeContainer1.TabIndex = 14
        Me.ShapeContainer1.TabStop = False
        '
        'BgExpEML
        '
        Me.BgExpEML.CornerRadius = 4
        Me.BgExpEML.Enabled = False
        Me.BgExpEML.FillColor = System.Drawing.Color.Green
        Me.BgExpEML.FillGradientColor = System.Drawing.Color.Lime
        Me.BgExpEML.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.ForwardDiagonal
        Me.BgExpEML.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.BgExpEML.Location = New System.Drawing.Point(168, 274)
        Me.BgExpEML.Name = "BgExpEML"
        Me.BgExpEML.Size = New System.Drawing.Size(70, 29)
        Me.BgExpEML.Visible = False
        '
        'BgOp2
        '
        Me.BgOp2.CornerRadius = 4
        Me.BgOp2.Enabled = False
        Me.BgOp2.FillColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BgOp2.FillGradientColor = System.Drawing.Color.Yellow
        Me.BgOp2.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.ForwardDiagonal
        Me.BgOp2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.BgOp2.Location = New System.Drawing.Point(91, 274)
        Me.BgOp2.Name = "BgOp2"
        Me.BgOp2.Size = New System.Drawing.Size(70, 29)
        Me.BgOp2.Visible = False
        '
        'BgStep2
        '
        Me.BgStep2.BackColor = System.Drawing.Color.Lime
        Me.BgStep2.CornerRadius = 4
        Me.BgStep2.Enabled = False
        Me.BgStep2.FillColor = System.Drawing.Color.Green
        Me.BgStep2.FillGradientColor = System.Drawing.Color.Lime
        Me.BgStep2.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.ForwardDiagonal
        Me.BgStep2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.BgStep2.Location = New System.Drawing.Point(91, 274)
        Me.BgStep2.Name = "BgStep2"
        Me.BgStep2.Size = New System.Drawing.Size(70, 29)
        Me.BgStep2.Visible = False
        '
        'WebPage
        '
        Me.WebPage.AutoSize = True
        Me.WebPage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.WebPage.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.WebPage.Location = New System.Drawing.Point(366, 287)
        Me.WebPage.Name = "WebPage"
        Me.WebPage.Size = New System.Drawing.Size(253, 13)
        Me.WebPage.TabIndex = 15
        Me.WebPage.TabStop = True
        Me.WebPage.Text = "Sample Tools www.sampletools.example"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(389, 261)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "This free utility was written by Alex Sample"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(354, 274)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(265, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "If you found it helpful consider donating at my web site:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(363, 227)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(256, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "First beta test version, check the website for updates"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(446, 240)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(173, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Bug reports to support@sampletools.example"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(631, 323)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.WebPage)
        Me.Controls.Add(Me.ChooseData)
        Me.Controls.Add(Me.ExpEML)
        Me.Controls.Add(Me.ImMailFolders)
        Me.Controls.Add(Me.ImDatLoc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.IMId)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.DataLocation)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.IMVer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OlVer)
        Me.Controls.Add(Me.SearchIM)
        Me.Controls.Add(Me.CancelExpEML)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.MaximumSize = New System.Drawing.Size(8192, 400)
        Me.Name = "MainForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "IncredEscape - Incredimail Mail Export Tool"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SearchIM As System.Windows.Forms.Button
    Friend WithEvents OlVer As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IMVer As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DataLocation As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents IMId As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImDatLoc As System.Windows.Forms.Label
    Friend WithEvents ImMailFolders As System.Windows.Forms.ListBox
    Friend WithEvents ExpEML As System.Windows.Forms.Button
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CancelExpEML As System.Windows.Forms.Button
    Friend WithEvents ChooseData As System.Windows.Forms.Button
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents DataBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BgStep1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents BgStep2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents BgOp2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents BgExpEML As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents WebPage As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
