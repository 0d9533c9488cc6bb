<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.TabSettings = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboTyp = New System.Windows.Forms.ComboBox
        Me.btnColor = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtSpotHeight = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSpotWidth = New System.Windows.Forms.TextBox
        Me.chkLabels2 = New System.Windows.Forms.CheckBox
        Me.chkLabels1 = New System.Windows.Forms.CheckBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.chkMakeBackup = New System.Windows.Forms.CheckBox
        Me.chkAskBeforeSave = New System.Windows.Forms.CheckBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.chkbuffed = New System.Windows.Forms.CheckBox
        Me.TabSettings.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabSettings
        '
        Me.TabSettings.Controls.Add(Me.TabPage1)
        Me.TabSettings.Controls.Add(Me.TabPage2)
        Me.TabSettings.Controls.Add(Me.TabPage3)
        Me.TabSettings.Location = New System.Drawing.Point(3, 2)
        Me.TabSettings.Name = "TabSettings"
        Me.TabSettings.SelectedIndex = 0
        Me.TabSettings.Size = New System.Drawing.Size(359, 207)
        Me.TabSettings.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(351, 181)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Karte"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboTyp)
        Me.GroupBox2.Controls.Add(Me.btnColor)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 115)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(337, 60)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Typen"
        '
        'cboTyp
        '
        Me.cboTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTyp.FormattingEnabled = True
        Me.cboTyp.Location = New System.Drawing.Point(36, 23)
        Me.cboTyp.Name = "cboTyp"
        Me.cboTyp.Size = New System.Drawing.Size(173, 21)
        Me.cboTyp.TabIndex = 1
        '
        'btnColor
        '
        Me.btnColor.Location = New System.Drawing.Point(12, 23)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(20, 20)
        Me.btnColor.TabIndex = 0
        Me.btnColor.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSpotHeight)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtSpotWidth)
        Me.GroupBox1.Controls.Add(Me.chkLabels2)
        Me.GroupBox1.Controls.Add(Me.chkLabels1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(337, 94)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Kartenmarkierungen"
        '
        'txtSpotHeight
        '
        Me.txtSpotHeight.Location = New System.Drawing.Point(133, 65)
        Me.txtSpotHeight.MaxLength = 2
        Me.txtSpotHeight.Name = "txtSpotHeight"
        Me.txtSpotHeight.Size = New System.Drawing.Size(34, 20)
        Me.txtSpotHeight.TabIndex = 5
        Me.txtSpotHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(119, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "x"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Spotgröße"
        '
        'txtSpotWidth
        '
        Me.txtSpotWidth.Location = New System.Drawing.Point(81, 65)
        Me.txtSpotWidth.MaxLength = 2
        Me.txtSpotWidth.Name = "txtSpotWidth"
        Me.txtSpotWidth.Size = New System.Drawing.Size(34, 20)
        Me.txtSpotWidth.TabIndex = 2
        Me.txtSpotWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLabels2
        '
        Me.chkLabels2.AutoSize = True
        Me.chkLabels2.Location = New System.Drawing.Point(25, 42)
        Me.chkLabels2.Name = "chkLabels2"
        Me.chkLabels2.Size = New System.Drawing.Size(146, 17)
        Me.chkLabels2.TabIndex = 1
        Me.chkLabels2.Text = "transparenter Hintergrund"
        Me.chkLabels2.UseVisualStyleBackColor = True
        '
        'chkLabels1
        '
        Me.chkLabels1.AutoSize = True
        Me.chkLabels1.Location = New System.Drawing.Point(16, 19)
        Me.chkLabels1.Name = "chkLabels1"
        Me.chkLabels1.Size = New System.Drawing.Size(99, 17)
        Me.chkLabels1.TabIndex = 0
        Me.chkLabels1.Text = "Texte anzeigen"
        Me.chkLabels1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkMakeBackup)
        Me.TabPage2.Controls.Add(Me.chkAskBeforeSave)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(351, 181)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Daten"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkMakeBackup
        '
        Me.chkMakeBackup.AutoSize = True
        Me.chkMakeBackup.Location = New System.Drawing.Point(6, 29)
        Me.chkMakeBackup.Name = "chkMakeBackup"
        Me.chkMakeBackup.Size = New System.Drawing.Size(115, 17)
        Me.chkMakeBackup.TabIndex = 1
        Me.chkMakeBackup.Text = "Sicherung anlegen"
        Me.chkMakeBackup.UseVisualStyleBackColor = True
        '
        'chkAskBeforeSave
        '
        Me.chkAskBeforeSave.AutoSize = True
        Me.chkAskBeforeSave.Location = New System.Drawing.Point(6, 6)
        Me.chkAskBeforeSave.Name = "chkAskBeforeSave"
        Me.chkAskBeforeSave.Size = New System.Drawing.Size(158, 17)
        Me.chkAskBeforeSave.TabIndex = 0
        Me.chkAskBeforeSave.Text = "Nachfragen beim Speichern"
        Me.chkAskBeforeSave.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(3, 215)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(69, 21)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(78, 215)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(69, 21)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.chkbuffed)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(351, 181)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Extras"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'chkbuffed
        '
        Me.chkbuffed.AutoSize = True
        Me.chkbuffed.Location = New System.Drawing.Point(5, 13)
        Me.chkbuffed.Name = "chkbuffed"
        Me.chkbuffed.Size = New System.Drawing.Size(111, 17)
        Me.chkbuffed.TabIndex = 0
        Me.chkbuffed.Text = "buffed.de Position"
        Me.chkbuffed.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 239)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.TabSettings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen"
        Me.TabSettings.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabSettings As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLabels2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabels1 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chkMakeBackup As System.Windows.Forms.CheckBox
    Friend WithEvents chkAskBeforeSave As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtSpotWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtSpotHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTyp As System.Windows.Forms.ComboBox
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents chkbuffed As System.Windows.Forms.CheckBox
End Class
