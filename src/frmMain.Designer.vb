<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MapView = New System.Windows.Forms.GroupBox
        Me.pbMap = New System.Windows.Forms.PictureBox
        Me.ContextMenuStripPoi = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NeuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.grpMapControl = New System.Windows.Forms.GroupBox
        Me.ContextMenuStripDesc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InZwischenablageKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblInfoDesc = New System.Windows.Forms.Label
        Me.lblInfoName = New System.Windows.Forms.Label
        Me.MapToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvPOI = New System.Windows.Forms.ListView
        Me.cboZones = New System.Windows.Forms.ComboBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.btnFilter = New System.Windows.Forms.Button
        Me.panTypes = New System.Windows.Forms.Panel
        Me.chkT6 = New System.Windows.Forms.CheckBox
        Me.chkT5 = New System.Windows.Forms.CheckBox
        Me.chkT4 = New System.Windows.Forms.CheckBox
        Me.chkT3 = New System.Windows.Forms.CheckBox
        Me.chkT2 = New System.Windows.Forms.CheckBox
        Me.chkT1 = New System.Windows.Forms.CheckBox
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DatenSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DatenImportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EinstellungenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.KarteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OutdoorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IndoorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InhaltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SperrenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MapView.SuspendLayout()
        CType(Me.pbMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripPoi.SuspendLayout()
        Me.grpMapControl.SuspendLayout()
        Me.ContextMenuStripDesc.SuspendLayout()
        Me.panTypes.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MapView
        '
        Me.MapView.Controls.Add(Me.pbMap)
        Me.MapView.Location = New System.Drawing.Point(1, 3)
        Me.MapView.Name = "MapView"
        Me.MapView.Size = New System.Drawing.Size(691, 355)
        Me.MapView.TabIndex = 6
        Me.MapView.TabStop = False
        '
        'pbMap
        '
        Me.pbMap.ContextMenuStrip = Me.ContextMenuStripPoi
        Me.pbMap.Location = New System.Drawing.Point(0, 0)
        Me.pbMap.Name = "pbMap"
        Me.pbMap.Size = New System.Drawing.Size(209, 287)
        Me.pbMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbMap.TabIndex = 0
        Me.pbMap.TabStop = False
        Me.pbMap.Visible = False
        '
        'ContextMenuStripPoi
        '
        Me.ContextMenuStripPoi.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuToolStripMenuItem, Me.BearbeitenToolStripMenuItem, Me.LöschenToolStripMenuItem, Me.SperrenToolStripMenuItem})
        Me.ContextMenuStripPoi.Name = "ContextMenuStripPoi"
        Me.ContextMenuStripPoi.Size = New System.Drawing.Size(138, 92)
        '
        'NeuToolStripMenuItem
        '
        Me.NeuToolStripMenuItem.Name = "NeuToolStripMenuItem"
        Me.NeuToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.NeuToolStripMenuItem.Text = "Neu"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        Me.BearbeitenToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.BearbeitenToolStripMenuItem.Text = "Bearbeiten"
        '
        'LöschenToolStripMenuItem
        '
        Me.LöschenToolStripMenuItem.Name = "LöschenToolStripMenuItem"
        Me.LöschenToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.LöschenToolStripMenuItem.Text = "Löschen"
        '
        'grpMapControl
        '
        Me.grpMapControl.ContextMenuStrip = Me.ContextMenuStripDesc
        Me.grpMapControl.Controls.Add(Me.Button1)
        Me.grpMapControl.Controls.Add(Me.lblInfoDesc)
        Me.grpMapControl.Controls.Add(Me.lblInfoName)
        Me.grpMapControl.Location = New System.Drawing.Point(1, 364)
        Me.grpMapControl.Name = "grpMapControl"
        Me.grpMapControl.Size = New System.Drawing.Size(251, 154)
        Me.grpMapControl.TabIndex = 7
        Me.grpMapControl.TabStop = False
        '
        'ContextMenuStripDesc
        '
        Me.ContextMenuStripDesc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InZwischenablageKopierenToolStripMenuItem})
        Me.ContextMenuStripDesc.Name = "ContextMenuStripDesc"
        Me.ContextMenuStripDesc.Size = New System.Drawing.Size(219, 26)
        '
        'InZwischenablageKopierenToolStripMenuItem
        '
        Me.InZwischenablageKopierenToolStripMenuItem.Name = "InZwischenablageKopierenToolStripMenuItem"
        Me.InZwischenablageKopierenToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.InZwischenablageKopierenToolStripMenuItem.Text = "In Zwischenablage kopieren"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(195, 105)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 25)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'lblInfoDesc
        '
        Me.lblInfoDesc.ContextMenuStrip = Me.ContextMenuStripDesc
        Me.lblInfoDesc.Location = New System.Drawing.Point(6, 47)
        Me.lblInfoDesc.Name = "lblInfoDesc"
        Me.lblInfoDesc.Size = New System.Drawing.Size(239, 100)
        Me.lblInfoDesc.TabIndex = 1
        Me.lblInfoDesc.Text = "XXXXXXXX"
        '
        'lblInfoName
        '
        Me.lblInfoName.ContextMenuStrip = Me.ContextMenuStripDesc
        Me.lblInfoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoName.Location = New System.Drawing.Point(6, 16)
        Me.lblInfoName.Name = "lblInfoName"
        Me.lblInfoName.Size = New System.Drawing.Size(239, 31)
        Me.lblInfoName.TabIndex = 0
        Me.lblInfoName.Text = "XXXXXXXX"
        '
        'MapToolTip
        '
        Me.MapToolTip.AutomaticDelay = 0
        Me.MapToolTip.AutoPopDelay = 50000
        Me.MapToolTip.InitialDelay = 1
        Me.MapToolTip.IsBalloon = True
        Me.MapToolTip.ReshowDelay = 1
        Me.MapToolTip.ShowAlways = True
        Me.MapToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.MapToolTip.UseAnimation = False
        Me.MapToolTip.UseFading = False
        '
        'lvPOI
        '
        Me.lvPOI.ContextMenuStrip = Me.ContextMenuStripPoi
        Me.lvPOI.FullRowSelect = True
        Me.lvPOI.HideSelection = False
        Me.lvPOI.Location = New System.Drawing.Point(258, 399)
        Me.lvPOI.MultiSelect = False
        Me.lvPOI.Name = "lvPOI"
        Me.lvPOI.Size = New System.Drawing.Size(434, 119)
        Me.lvPOI.TabIndex = 3
        Me.lvPOI.UseCompatibleStateImageBehavior = False
        Me.lvPOI.View = System.Windows.Forms.View.Details
        '
        'cboZones
        '
        Me.cboZones.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZones.FormattingEnabled = True
        Me.cboZones.Location = New System.Drawing.Point(436, 372)
        Me.cboZones.Name = "cboZones"
        Me.cboZones.Size = New System.Drawing.Size(256, 21)
        Me.cboZones.TabIndex = 2
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(313, 372)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(117, 20)
        Me.txtSearch.TabIndex = 1
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(258, 372)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(49, 21)
        Me.btnFilter.TabIndex = 15
        Me.btnFilter.TabStop = False
        Me.btnFilter.Text = "Filter"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'panTypes
        '
        Me.panTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTypes.Controls.Add(Me.chkT6)
        Me.panTypes.Controls.Add(Me.chkT5)
        Me.panTypes.Controls.Add(Me.chkT4)
        Me.panTypes.Controls.Add(Me.chkT3)
        Me.panTypes.Controls.Add(Me.chkT2)
        Me.panTypes.Controls.Add(Me.chkT1)
        Me.panTypes.Location = New System.Drawing.Point(343, 400)
        Me.panTypes.Name = "panTypes"
        Me.panTypes.Size = New System.Drawing.Size(224, 118)
        Me.panTypes.TabIndex = 18
        Me.panTypes.Visible = False
        '
        'chkT6
        '
        Me.chkT6.AutoSize = True
        Me.chkT6.Location = New System.Drawing.Point(114, 3)
        Me.chkT6.Name = "chkT6"
        Me.chkT6.Size = New System.Drawing.Size(81, 17)
        Me.chkT6.TabIndex = 22
        Me.chkT6.Text = "CheckBox1"
        Me.chkT6.UseVisualStyleBackColor = True
        '
        'chkT5
        '
        Me.chkT5.AutoSize = True
        Me.chkT5.Location = New System.Drawing.Point(3, 93)
        Me.chkT5.Name = "chkT5"
        Me.chkT5.Size = New System.Drawing.Size(81, 17)
        Me.chkT5.TabIndex = 21
        Me.chkT5.Text = "CheckBox1"
        Me.chkT5.UseVisualStyleBackColor = True
        '
        'chkT4
        '
        Me.chkT4.AutoSize = True
        Me.chkT4.Location = New System.Drawing.Point(3, 72)
        Me.chkT4.Name = "chkT4"
        Me.chkT4.Size = New System.Drawing.Size(81, 17)
        Me.chkT4.TabIndex = 20
        Me.chkT4.Text = "CheckBox1"
        Me.chkT4.UseVisualStyleBackColor = True
        '
        'chkT3
        '
        Me.chkT3.AutoSize = True
        Me.chkT3.Location = New System.Drawing.Point(3, 49)
        Me.chkT3.Name = "chkT3"
        Me.chkT3.Size = New System.Drawing.Size(81, 17)
        Me.chkT3.TabIndex = 19
        Me.chkT3.Text = "CheckBox1"
        Me.chkT3.UseVisualStyleBackColor = True
        '
        'chkT2
        '
        Me.chkT2.AutoSize = True
        Me.chkT2.Location = New System.Drawing.Point(3, 26)
        Me.chkT2.Name = "chkT2"
        Me.chkT2.Size = New System.Drawing.Size(81, 17)
        Me.chkT2.TabIndex = 18
        Me.chkT2.Text = "CheckBox1"
        Me.chkT2.UseVisualStyleBackColor = True
        '
        'chkT1
        '
        Me.chkT1.AutoSize = True
        Me.chkT1.Location = New System.Drawing.Point(3, 3)
        Me.chkT1.Name = "chkT1"
        Me.chkT1.Size = New System.Drawing.Size(81, 17)
        Me.chkT1.TabIndex = 17
        Me.chkT1.Text = "CheckBox1"
        Me.chkT1.UseVisualStyleBackColor = True
        '
        'MenuStrip
        '
        Me.MenuStrip.AllowMerge = False
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.KarteToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.MenuStrip.Size = New System.Drawing.Size(695, 24)
        Me.MenuStrip.TabIndex = 19
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatenSpeichernToolStripMenuItem, Me.DatenImportierenToolStripMenuItem, Me.EinstellungenToolStripMenuItem1})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.DateiToolStripMenuItem.Text = "Datei"
        '
        'DatenSpeichernToolStripMenuItem
        '
        Me.DatenSpeichernToolStripMenuItem.Name = "DatenSpeichernToolStripMenuItem"
        Me.DatenSpeichernToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.DatenSpeichernToolStripMenuItem.Text = "Daten speichern"
        '
        'DatenImportierenToolStripMenuItem
        '
        Me.DatenImportierenToolStripMenuItem.Name = "DatenImportierenToolStripMenuItem"
        Me.DatenImportierenToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.DatenImportierenToolStripMenuItem.Text = "Daten Importieren"
        '
        'EinstellungenToolStripMenuItem1
        '
        Me.EinstellungenToolStripMenuItem1.Name = "EinstellungenToolStripMenuItem1"
        Me.EinstellungenToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.EinstellungenToolStripMenuItem1.Text = "Einstellungen"
        '
        'KarteToolStripMenuItem
        '
        Me.KarteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OutdoorToolStripMenuItem, Me.IndoorToolStripMenuItem})
        Me.KarteToolStripMenuItem.Name = "KarteToolStripMenuItem"
        Me.KarteToolStripMenuItem.Size = New System.Drawing.Size(45, 24)
        Me.KarteToolStripMenuItem.Text = "Karte"
        '
        'OutdoorToolStripMenuItem
        '
        Me.OutdoorToolStripMenuItem.Checked = True
        Me.OutdoorToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OutdoorToolStripMenuItem.Name = "OutdoorToolStripMenuItem"
        Me.OutdoorToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OutdoorToolStripMenuItem.Text = "Outdoor"
        '
        'IndoorToolStripMenuItem
        '
        Me.IndoorToolStripMenuItem.Name = "IndoorToolStripMenuItem"
        Me.IndoorToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.IndoorToolStripMenuItem.Text = "Indoor"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InhaltToolStripMenuItem, Me.InfoToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(40, 24)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        '
        'InhaltToolStripMenuItem
        '
        Me.InhaltToolStripMenuItem.Name = "InhaltToolStripMenuItem"
        Me.InhaltToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.InhaltToolStripMenuItem.Text = "Inhalt"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.InfoToolStripMenuItem.Text = "Info"
        '
        'SperrenToolStripMenuItem
        '
        Me.SperrenToolStripMenuItem.Enabled = False
        Me.SperrenToolStripMenuItem.Name = "SperrenToolStripMenuItem"
        Me.SperrenToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.SperrenToolStripMenuItem.Text = "Sperren"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 521)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.grpMapControl)
        Me.Controls.Add(Me.cboZones)
        Me.Controls.Add(Me.panTypes)
        Me.Controls.Add(Me.MapView)
        Me.Controls.Add(Me.lvPOI)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LOTRO Map"
        Me.MapView.ResumeLayout(False)
        CType(Me.pbMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripPoi.ResumeLayout(False)
        Me.grpMapControl.ResumeLayout(False)
        Me.ContextMenuStripDesc.ResumeLayout(False)
        Me.panTypes.ResumeLayout(False)
        Me.panTypes.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MapView As System.Windows.Forms.GroupBox
    Friend WithEvents pbMap As System.Windows.Forms.PictureBox
    Friend WithEvents grpMapControl As System.Windows.Forms.GroupBox
    Friend WithEvents MapToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lvPOI As System.Windows.Forms.ListView
    Friend WithEvents cboZones As System.Windows.Forms.ComboBox
    Friend WithEvents lblInfoName As System.Windows.Forms.Label
    Friend WithEvents lblInfoDesc As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStripPoi As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents panTypes As System.Windows.Forms.Panel
    Friend WithEvents chkT2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkT1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkT5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkT4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkT3 As System.Windows.Forms.CheckBox
    Friend WithEvents NeuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkT6 As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStripDesc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InZwischenablageKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatenSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatenImportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinstellungenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KarteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutdoorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndoorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InhaltToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SperrenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
