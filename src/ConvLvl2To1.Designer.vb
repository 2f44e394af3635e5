<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConvLvl2To1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConvLvl2To1))
        Me.grpGedDatei = New System.Windows.Forms.GroupBox()
        Me.cmdEditTxtN = New System.Windows.Forms.Button()
        Me.cmdEditGed = New System.Windows.Forms.Button()
        Me.lblGedFileNew = New System.Windows.Forms.Label()
        Me.lblGedNeu = New System.Windows.Forms.Label()
        Me.txtGedDatei = New System.Windows.Forms.TextBox()
        Me.cmdGedLade = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tssLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssLabelB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.lblCopyR = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblExplain1 = New System.Windows.Forms.Label()
        Me.fileLade = New System.Windows.Forms.OpenFileDialog()
        Me.cmdEditLog = New System.Windows.Forms.Button()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tabBase = New System.Windows.Forms.TabPage()
        Me.grpTags = New System.Windows.Forms.GroupBox()
        Me.pnlSelIF = New System.Windows.Forms.Panel()
        Me.rdbSelFam = New System.Windows.Forms.RadioButton()
        Me.rdbSelIndi = New System.Windows.Forms.RadioButton()
        Me.lblLvl21 = New System.Windows.Forms.Label()
        Me.txtLvl2 = New System.Windows.Forms.TextBox()
        Me.lblLvl2 = New System.Windows.Forms.Label()
        Me.txtLvl1 = New System.Windows.Forms.TextBox()
        Me.lblLvl1 = New System.Windows.Forms.Label()
        Me.lblExplain2 = New System.Windows.Forms.Label()
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.tabExpl = New System.Windows.Forms.TabPage()
        Me.lblGenExpl24 = New System.Windows.Forms.Label()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.grpGedDatei.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.tabBase.SuspendLayout()
        Me.grpTags.SuspendLayout()
        Me.pnlSelIF.SuspendLayout()
        Me.tabExpl.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpGedDatei
        '
        Me.grpGedDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGedDatei.Controls.Add(Me.cmdEditTxtN)
        Me.grpGedDatei.Controls.Add(Me.cmdEditGed)
        Me.grpGedDatei.Controls.Add(Me.lblGedFileNew)
        Me.grpGedDatei.Controls.Add(Me.lblGedNeu)
        Me.grpGedDatei.Controls.Add(Me.txtGedDatei)
        Me.grpGedDatei.Controls.Add(Me.cmdGedLade)
        Me.grpGedDatei.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGedDatei.Location = New System.Drawing.Point(12, 74)
        Me.grpGedDatei.Name = "grpGedDatei"
        Me.grpGedDatei.Size = New System.Drawing.Size(610, 80)
        Me.grpGedDatei.TabIndex = 11
        Me.grpGedDatei.TabStop = False
        Me.grpGedDatei.Text = "Verarbeite ged Datei"
        '
        'cmdEditTxtN
        '
        Me.cmdEditTxtN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTxtN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTxtN.Location = New System.Drawing.Point(566, 47)
        Me.cmdEditTxtN.Name = "cmdEditTxtN"
        Me.cmdEditTxtN.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditTxtN.TabIndex = 9
        Me.cmdEditTxtN.Text = "Edit"
        Me.cmdEditTxtN.UseVisualStyleBackColor = True
        '
        'cmdEditGed
        '
        Me.cmdEditGed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditGed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditGed.Location = New System.Drawing.Point(566, 14)
        Me.cmdEditGed.Name = "cmdEditGed"
        Me.cmdEditGed.Size = New System.Drawing.Size(35, 24)
        Me.cmdEditGed.TabIndex = 8
        Me.cmdEditGed.Text = "Edit"
        Me.cmdEditGed.UseVisualStyleBackColor = True
        '
        'lblGedFileNew
        '
        Me.lblGedFileNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGedFileNew.Location = New System.Drawing.Point(24, 56)
        Me.lblGedFileNew.Name = "lblGedFileNew"
        Me.lblGedFileNew.Size = New System.Drawing.Size(533, 16)
        Me.lblGedFileNew.TabIndex = 7
        Me.lblGedFileNew.Text = "..."
        '
        'lblGedNeu
        '
        Me.lblGedNeu.AutoSize = True
        Me.lblGedNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGedNeu.Location = New System.Drawing.Point(16, 40)
        Me.lblGedNeu.Name = "lblGedNeu"
        Me.lblGedNeu.Size = New System.Drawing.Size(170, 13)
        Me.lblGedNeu.TabIndex = 6
        Me.lblGedNeu.Text = "Ergebnis-Datei - gespeichert unter:"
        '
        'txtGedDatei
        '
        Me.txtGedDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGedDatei.Location = New System.Drawing.Point(13, 15)
        Me.txtGedDatei.Name = "txtGedDatei"
        Me.txtGedDatei.ReadOnly = True
        Me.txtGedDatei.Size = New System.Drawing.Size(512, 20)
        Me.txtGedDatei.TabIndex = 3
        Me.txtGedDatei.TabStop = False
        Me.txtGedDatei.WordWrap = False
        '
        'cmdGedLade
        '
        Me.cmdGedLade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGedLade.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGedLade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGedLade.Image = CType(resources.GetObject("cmdGedLade.Image"), System.Drawing.Image)
        Me.cmdGedLade.Location = New System.Drawing.Point(534, 14)
        Me.cmdGedLade.Name = "cmdGedLade"
        Me.cmdGedLade.Size = New System.Drawing.Size(23, 24)
        Me.cmdGedLade.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel, Me.tssLabelB})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 380)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(664, 22)
        Me.StatusStrip1.TabIndex = 60
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tssLabel
        '
        Me.tssLabel.Name = "tssLabel"
        Me.tssLabel.Size = New System.Drawing.Size(0, 17)
        '
        'tssLabelB
        '
        Me.tssLabelB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tssLabelB.Name = "tssLabelB"
        Me.tssLabelB.Size = New System.Drawing.Size(62, 17)
        Me.tssLabelB.Text = "Message1"
        Me.tssLabelB.Visible = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.Location = New System.Drawing.Point(230, 335)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(90, 24)
        Me.cmdStart.TabIndex = 55
        Me.cmdStart.Text = "&Start"
        '
        'lblCopyR
        '
        Me.lblCopyR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyR.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyR.Location = New System.Drawing.Point(4, 363)
        Me.lblCopyR.Name = "lblCopyR"
        Me.lblCopyR.Size = New System.Drawing.Size(161, 16)
        Me.lblCopyR.TabIndex = 59
        Me.lblCopyR.Text = "©  Jan Beispiel,  2015-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(559, 335)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 57
        Me.cmdClose.Text = "S&chließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(525, 363)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(136, 16)
        Me.lblVersion.TabIndex = 58
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExplain1
        '
        Me.lblExplain1.AutoSize = True
        Me.lblExplain1.Location = New System.Drawing.Point(12, 12)
        Me.lblExplain1.Name = "lblExplain1"
        Me.lblExplain1.Size = New System.Drawing.Size(598, 39)
        Me.lblExplain1.TabIndex = 62
        Me.lblExplain1.Text = resources.GetString("lblExplain1.Text")
        '
        'cmdEditLog
        '
        Me.cmdEditLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditLog.Location = New System.Drawing.Point(450, 335)
        Me.cmdEditLog.Name = "cmdEditLog"
        Me.cmdEditLog.Size = New System.Drawing.Size(63, 24)
        Me.cmdEditLog.TabIndex = 63
        Me.cmdEditLog.Text = "&Edit Log"
        Me.cmdEditLog.UseVisualStyleBackColor = True
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.tabBase)
        Me.TabMain.Controls.Add(Me.tabExpl)
        Me.TabMain.Location = New System.Drawing.Point(12, 33)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(642, 290)
        Me.TabMain.TabIndex = 64
        '
        'tabBase
        '
        Me.tabBase.BackColor = System.Drawing.SystemColors.Control
        Me.tabBase.Controls.Add(Me.grpTags)
        Me.tabBase.Controls.Add(Me.lblExplain2)
        Me.tabBase.Controls.Add(Me.grpOption)
        Me.tabBase.Controls.Add(Me.lblExplain1)
        Me.tabBase.Controls.Add(Me.grpGedDatei)
        Me.tabBase.Location = New System.Drawing.Point(4, 22)
        Me.tabBase.Name = "tabBase"
        Me.tabBase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBase.Size = New System.Drawing.Size(634, 264)
        Me.tabBase.TabIndex = 0
        Me.tabBase.Text = " Basisdaten "
        '
        'grpTags
        '
        Me.grpTags.Controls.Add(Me.pnlSelIF)
        Me.grpTags.Controls.Add(Me.lblLvl21)
        Me.grpTags.Controls.Add(Me.txtLvl2)
        Me.grpTags.Controls.Add(Me.lblLvl2)
        Me.grpTags.Controls.Add(Me.txtLvl1)
        Me.grpTags.Controls.Add(Me.lblLvl1)
        Me.grpTags.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpTags.Location = New System.Drawing.Point(12, 158)
        Me.grpTags.Name = "grpTags"
        Me.grpTags.Size = New System.Drawing.Size(374, 98)
        Me.grpTags.TabIndex = 20
        Me.grpTags.TabStop = False
        Me.grpTags.Text = "Definition der Tags"
        '
        'pnlSelIF
        '
        Me.pnlSelIF.Controls.Add(Me.rdbSelFam)
        Me.pnlSelIF.Controls.Add(Me.rdbSelIndi)
        Me.pnlSelIF.Location = New System.Drawing.Point(2, 12)
        Me.pnlSelIF.Name = "pnlSelIF"
        Me.pnlSelIF.Size = New System.Drawing.Size(60, 40)
        Me.pnlSelIF.TabIndex = 2
        '
        'rdbSelFam
        '
        Me.rdbSelFam.AutoSize = True
        Me.rdbSelFam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbSelFam.Location = New System.Drawing.Point(8, 20)
        Me.rdbSelFam.Name = "rdbSelFam"
        Me.rdbSelFam.Size = New System.Drawing.Size(47, 17)
        Me.rdbSelFam.TabIndex = 0
        Me.rdbSelFam.Text = "FAM"
        Me.rdbSelFam.UseVisualStyleBackColor = True
        '
        'rdbSelIndi
        '
        Me.rdbSelIndi.AutoSize = True
        Me.rdbSelIndi.Checked = True
        Me.rdbSelIndi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbSelIndi.Location = New System.Drawing.Point(8, 2)
        Me.rdbSelIndi.Name = "rdbSelIndi"
        Me.rdbSelIndi.Size = New System.Drawing.Size(47, 17)
        Me.rdbSelIndi.TabIndex = 0
        Me.rdbSelIndi.TabStop = True
        Me.rdbSelIndi.Text = "INDI"
        Me.rdbSelIndi.UseVisualStyleBackColor = True
        '
        'lblLvl21
        '
        Me.lblLvl21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLvl21.AutoSize = True
        Me.lblLvl21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLvl21.Location = New System.Drawing.Point(200, 73)
        Me.lblLvl21.Name = "lblLvl21"
        Me.lblLvl21.Size = New System.Drawing.Size(88, 13)
        Me.lblLvl21.TabIndex = 12
        Me.lblLvl21.Text = "nur 1 Tag erlaubt"
        '
        'txtLvl2
        '
        Me.txtLvl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLvl2.Location = New System.Drawing.Point(136, 70)
        Me.txtLvl2.Name = "txtLvl2"
        Me.txtLvl2.Size = New System.Drawing.Size(58, 20)
        Me.txtLvl2.TabIndex = 14
        Me.txtLvl2.Text = "SOUR"
        '
        'lblLvl2
        '
        Me.lblLvl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLvl2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLvl2.Location = New System.Drawing.Point(52, 73)
        Me.lblLvl2.Name = "lblLvl2"
        Me.lblLvl2.Size = New System.Drawing.Size(84, 13)
        Me.lblLvl2.TabIndex = 13
        Me.lblLvl2.Text = "Stufe-2 Tag: 2"
        Me.lblLvl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLvl1
        '
        Me.txtLvl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLvl1.Location = New System.Drawing.Point(65, 44)
        Me.txtLvl1.Name = "txtLvl1"
        Me.txtLvl1.Size = New System.Drawing.Size(296, 20)
        Me.txtLvl1.TabIndex = 11
        '
        'lblLvl1
        '
        Me.lblLvl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLvl1.AutoSize = True
        Me.lblLvl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLvl1.Location = New System.Drawing.Point(60, 16)
        Me.lblLvl1.Name = "lblLvl1"
        Me.lblLvl1.Size = New System.Drawing.Size(296, 26)
        Me.lblLvl1.TabIndex = 8
        Me.lblLvl1.Text = "Stufe-1 Tags - werden alle nach dem Stufe-2 Tag durchsucht" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mehrere durch "";"" getrennt"
        '
        'lblExplain2
        '
        Me.lblExplain2.AutoSize = True
        Me.lblExplain2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExplain2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExplain2.Location = New System.Drawing.Point(12, 55)
        Me.lblExplain2.Name = "lblExplain2"
        Me.lblExplain2.Size = New System.Drawing.Size(407, 13)
        Me.lblExplain2.TabIndex = 64
        Me.lblExplain2.Text = "Es erfolgt keine Prüfung der ged-Datei auf Struktur- oder Datenfehler !"
        '
        'grpOption
        '
        Me.grpOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpOption.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOption.Location = New System.Drawing.Point(394, 158)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(228, 98)
        Me.grpOption.TabIndex = 63
        Me.grpOption.TabStop = False
        Me.grpOption.Text = "Weitere Optionen"
        '
        'tabExpl
        '
        Me.tabExpl.BackColor = System.Drawing.SystemColors.Control
        Me.tabExpl.Controls.Add(Me.lblGenExpl24)
        Me.tabExpl.Location = New System.Drawing.Point(4, 22)
        Me.tabExpl.Name = "tabExpl"
        Me.tabExpl.Size = New System.Drawing.Size(634, 264)
        Me.tabExpl.TabIndex = 4
        Me.tabExpl.Text = "Erklärung"
        '
        'lblGenExpl24
        '
        Me.lblGenExpl24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGenExpl24.Location = New System.Drawing.Point(16, 16)
        Me.lblGenExpl24.Name = "lblGenExpl24"
        Me.lblGenExpl24.Size = New System.Drawing.Size(607, 33)
        Me.lblGenExpl24.TabIndex = 68
        Me.lblGenExpl24.Text = "Es erfolgt keine Prüfung der ged-Datei auf Struktur- oder Datenfehler! Hier helfen" &
    " die ""GSP Analyse- und Validier-Programme""."
        '
        'lblTitel
        '
        Me.lblTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTitel.Location = New System.Drawing.Point(8, 6)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(650, 20)
        Me.lblTitel.TabIndex = 93
        Me.lblTitel.Text = "Transfer definierte Stufe-2 Tags in Stufe-1 Tags"
        Me.lblTitel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdNeu
        '
        Me.cmdNeu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNeu.Location = New System.Drawing.Point(77, 335)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.Size = New System.Drawing.Size(48, 24)
        Me.cmdNeu.TabIndex = 94
        Me.cmdNeu.Text = "&Neu"
        Me.cmdNeu.UseVisualStyleBackColor = True
        '
        'cmdInfo
        '
        Me.cmdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfo.FlatAppearance.BorderSize = 0
        Me.cmdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInfo.Location = New System.Drawing.Point(138, 337)
        Me.cmdInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(34, 20)
        Me.cmdInfo.TabIndex = 95
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'ToolTip2
        '
        Me.ToolTip2.AutomaticDelay = 400
        Me.ToolTip2.AutoPopDelay = 10000
        Me.ToolTip2.InitialDelay = 100
        Me.ToolTip2.ReshowDelay = 80
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHilfe.Image = CType(resources.GetObject("cmdHilfe.Image"), System.Drawing.Image)
        Me.cmdHilfe.Location = New System.Drawing.Point(27, 335)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 24)
        Me.cmdHilfe.TabIndex = 112
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'ConvLvl2To1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 402)
        Me.Controls.Add(Me.cmdHilfe)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.TabMain)
        Me.Controls.Add(Me.cmdEditLog)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblCopyR)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblVersion)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(680, 440)
        Me.Name = "ConvLvl2To1"
        Me.Text = "GSP Special - ConvLvl1To2"
        Me.grpGedDatei.ResumeLayout(False)
        Me.grpGedDatei.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabMain.ResumeLayout(False)
        Me.tabBase.ResumeLayout(False)
        Me.tabBase.PerformLayout()
        Me.grpTags.ResumeLayout(False)
        Me.grpTags.PerformLayout()
        Me.pnlSelIF.ResumeLayout(False)
        Me.pnlSelIF.PerformLayout()
        Me.tabExpl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpGedDatei As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEditTxtN As System.Windows.Forms.Button
    Friend WithEvents cmdEditGed As System.Windows.Forms.Button
    Friend WithEvents lblGedFileNew As System.Windows.Forms.Label
    Friend WithEvents lblGedNeu As System.Windows.Forms.Label
    Friend WithEvents txtGedDatei As System.Windows.Forms.TextBox
    Friend WithEvents cmdGedLade As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tssLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents lblCopyR As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblExplain1 As System.Windows.Forms.Label
    Friend WithEvents fileLade As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdEditLog As System.Windows.Forms.Button
    Friend WithEvents tssLabelB As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabBase As System.Windows.Forms.TabPage
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents grpOption As System.Windows.Forms.GroupBox
    Friend WithEvents grpTags As System.Windows.Forms.GroupBox
    Friend WithEvents cmdNeu As System.Windows.Forms.Button
    Friend WithEvents lblLvl1 As System.Windows.Forms.Label
    Friend WithEvents cmdInfo As System.Windows.Forms.Button
    Friend WithEvents tabExpl As System.Windows.Forms.TabPage
    Friend WithEvents lblExplain2 As System.Windows.Forms.Label
    Friend WithEvents lblLvl21 As System.Windows.Forms.Label
    Friend WithEvents txtLvl2 As System.Windows.Forms.TextBox
    Friend WithEvents lblLvl2 As System.Windows.Forms.Label
    Friend WithEvents txtLvl1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents rdbSelIndi As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSelFam As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSelIF As System.Windows.Forms.Panel
    Friend WithEvents cmdHilfe As System.Windows.Forms.Button
    Friend WithEvents lblGenExpl24 As Label
End Class
