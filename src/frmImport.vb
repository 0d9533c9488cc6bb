''' <summary>
''' Adds the notes of another notes file to myMapNotes. The caller reuses one hidden instance and
''' redraws when pbAccepted is set. Like frmAddPOI, it ends through DialogResult, which hides it.
''' </summary>
Public Class frmImport

    Public myMapNotes As MapNotes
    Public myMaps As Maps
    Public pbAccepted As Boolean = False

    Private Sub frmImport_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then pbAccepted = False
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                txtFile.Text = OpenFileDialog.FileName
            End If
        Catch
            gErrorHandling(Err.Number, Err.Description, "btnBrowse_Click")
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' The imported notes come after the existing ones; a file that can't be read is reported
        ' by ReadMapNotesData.
        ReadMapNotesData(txtFile.Text, myMapNotes)
        pbAccepted = True
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pbAccepted = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
