''' <summary>
''' Creates and edits a note. The callers reuse one hidden instance: they set the public fields,
''' show the dialog and read the fields back when pbAccepted is set.
''' </summary>
Public Class frmAddPOI

    Public pdSouth As Double = 0
    Public pdWest As Double = 0
    Public plType As Long = 1
    Public psLabel As String = ""
    Public psLabelENG As String = ""
    Public psDescription As String = ""
    Public myMaps As Maps
    ''' <summary>
    ''' 0 outdoor, 1 indoor (South and West are then y and x percentages of the picture).
    ''' </summary>
    Public piMapType As Integer = 0
    Public pbAccepted As Boolean = False

    ''' <summary>
    ''' Load runs only once for the reused instance, so the controls are filled each time the
    ''' dialog becomes visible. Ok and Abbrechen end it through DialogResult, which hides it as
    ''' Me.Hide does; under Mono, Me.Hide left the main window without input.
    ''' </summary>
    Private Sub frmAddPOI_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Dim iLoop As Long
        If Me.Visible = False Then Exit Sub
        Try
            pbAccepted = False
            txtLabel.Text = psLabel
            txtLabelENG.Text = psLabelENG
            ' A '|' in the description stands for a line break.
            txtDescription.Text = Replace(psDescription, "|", vbCrLf)
            txtSouth.Text = Trim(Str(pdSouth))
            txtWest.Text = Trim(Str(pdWest))
            If piMapType = 1 Then
                lblSouth.Text = "y (%)"
                lblWest.Text = "x (%)"
            Else
                lblSouth.Text = "Süd"
                lblWest.Text = "West"
            End If
            cboType.Items.Clear()
            For iLoop = 1 To UBound(tMapTypes)
                cboType.Items.Add(tMapTypes(iLoop).sName)
                If tMapTypes(iLoop).lID = plType Then cboType.SelectedIndex = iLoop - 1
            Next
        Catch
            gErrorHandling(Err.Number, Err.Description, "frmAddPOI_VisibleChanged")
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            psLabel = txtLabel.Text
            psLabelENG = txtLabelENG.Text
            ' A note is one line of the data file, so line breaks are stored as '|'.
            psDescription = Replace(Replace(txtDescription.Text, vbCrLf, "|"), vbLf, "|")
            ' Val reads '.' as the decimal point whatever the locale.
            pdSouth = Val(txtSouth.Text)
            pdWest = Val(txtWest.Text)
            If cboType.SelectedIndex > -1 Then plType = tMapTypes(cboType.SelectedIndex + 1).lID
            pbAccepted = True
            Me.DialogResult = DialogResult.OK
        Catch
            gErrorHandling(Err.Number, Err.Description, "btnOk_Click")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pbAccepted = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
