<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Info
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Info))
        Me.pbMap = New System.Windows.Forms.PictureBox
        Me.lblRelease = New System.Windows.Forms.Label
        Me.HPLink = New System.Windows.Forms.LinkLabel
        Me.btnOk = New System.Windows.Forms.Button
        CType(Me.pbMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbMap
        '
        Me.pbMap.Image = CType(resources.GetObject("pbMap.Image"), System.Drawing.Image)
        Me.pbMap.Location = New System.Drawing.Point(3, 3)
        Me.pbMap.Name = "pbMap"
        Me.pbMap.Size = New System.Drawing.Size(400, 300)
        Me.pbMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbMap.TabIndex = 0
        Me.pbMap.TabStop = False
        '
        'lblRelease
        '
        Me.lblRelease.AutoSize = True
        Me.lblRelease.BackColor = System.Drawing.Color.Transparent
        Me.lblRelease.Font = New System.Drawing.Font("Impact", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelease.ForeColor = System.Drawing.Color.White
        Me.lblRelease.Location = New System.Drawing.Point(335, 284)
        Me.lblRelease.Name = "lblRelease"
        Me.lblRelease.Size = New System.Drawing.Size(68, 17)
        Me.lblRelease.TabIndex = 2
        Me.lblRelease.Text = "rd 15-06-07"
        '
        'HPLink
        '
        Me.HPLink.AutoSize = True
        Me.HPLink.Location = New System.Drawing.Point(0, 306)
        Me.HPLink.Name = "HPLink"
        Me.HPLink.Size = New System.Drawing.Size(118, 13)
        Me.HPLink.TabIndex = 3
        Me.HPLink.TabStop = True
        Me.HPLink.Text = "Visit LOTRO Map Page"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(159, 334)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(93, 23)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 364)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.HPLink)
        Me.Controls.Add(Me.lblRelease)
        Me.Controls.Add(Me.pbMap)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Info"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LOTRO Map"
        CType(Me.pbMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbMap As System.Windows.Forms.PictureBox
    Friend WithEvents lblRelease As System.Windows.Forms.Label
    Friend WithEvents HPLink As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
