<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddPOI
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
        Me.lblLabel = New System.Windows.Forms.Label
        Me.txtLabel = New System.Windows.Forms.TextBox
        Me.lblLabelENG = New System.Windows.Forms.Label
        Me.txtLabelENG = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblType = New System.Windows.Forms.Label
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.lblSouth = New System.Windows.Forms.Label
        Me.txtSouth = New System.Windows.Forms.TextBox
        Me.lblWest = New System.Windows.Forms.Label
        Me.txtWest = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(6, 9)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(36, 13)
        Me.lblLabel.TabIndex = 0
        Me.lblLabel.Text = "Name"
        '
        'txtLabel
        '
        Me.txtLabel.Location = New System.Drawing.Point(100, 6)
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(250, 20)
        Me.txtLabel.TabIndex = 1
        '
        'lblLabelENG
        '
        Me.lblLabelENG.AutoSize = True
        Me.lblLabelENG.Location = New System.Drawing.Point(6, 35)
        Me.lblLabelENG.Name = "lblLabelENG"
        Me.lblLabelENG.Size = New System.Drawing.Size(83, 13)
        Me.lblLabelENG.TabIndex = 2
        Me.lblLabelENG.Text = "Name (englisch)"
        '
        'txtLabelENG
        '
        Me.txtLabelENG.Location = New System.Drawing.Point(100, 32)
        Me.txtLabelENG.Name = "txtLabelENG"
        Me.txtLabelENG.Size = New System.Drawing.Size(250, 20)
        Me.txtLabelENG.TabIndex = 3
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(6, 61)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(72, 13)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "Beschreibung"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(100, 58)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(250, 80)
        Me.txtDescription.TabIndex = 5
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(6, 147)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(25, 13)
        Me.lblType.TabIndex = 6
        Me.lblType.Text = "Typ"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(100, 144)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(250, 21)
        Me.cboType.TabIndex = 7
        '
        'lblSouth
        '
        Me.lblSouth.AutoSize = True
        Me.lblSouth.Location = New System.Drawing.Point(6, 174)
        Me.lblSouth.Name = "lblSouth"
        Me.lblSouth.Size = New System.Drawing.Size(28, 13)
        Me.lblSouth.TabIndex = 8
        Me.lblSouth.Text = "Süd"
        '
        'txtSouth
        '
        Me.txtSouth.Location = New System.Drawing.Point(100, 171)
        Me.txtSouth.Name = "txtSouth"
        Me.txtSouth.Size = New System.Drawing.Size(80, 20)
        Me.txtSouth.TabIndex = 9
        '
        'lblWest
        '
        Me.lblWest.AutoSize = True
        Me.lblWest.Location = New System.Drawing.Point(190, 174)
        Me.lblWest.Name = "lblWest"
        Me.lblWest.Size = New System.Drawing.Size(32, 13)
        Me.lblWest.TabIndex = 10
        Me.lblWest.Text = "West"
        '
        'txtWest
        '
        Me.txtWest.Location = New System.Drawing.Point(270, 171)
        Me.txtWest.Name = "txtWest"
        Me.txtWest.Size = New System.Drawing.Size(80, 20)
        Me.txtWest.TabIndex = 11
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(3, 205)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(69, 21)
        Me.btnOk.TabIndex = 12
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(78, 205)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(69, 21)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmAddPOI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 231)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtWest)
        Me.Controls.Add(Me.lblWest)
        Me.Controls.Add(Me.txtSouth)
        Me.Controls.Add(Me.lblSouth)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtLabelENG)
        Me.Controls.Add(Me.lblLabelENG)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.lblLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddPOI"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Markierung"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelENG As System.Windows.Forms.Label
    Friend WithEvents txtLabelENG As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSouth As System.Windows.Forms.Label
    Friend WithEvents txtSouth As System.Windows.Forms.TextBox
    Friend WithEvents lblWest As System.Windows.Forms.Label
    Friend WithEvents txtWest As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
