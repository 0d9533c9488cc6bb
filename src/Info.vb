''' <summary>
''' Small about form: shows the release date over the map picture and opens the project page.
''' </summary>
Public Class Info

    Private mIO As New clsIO

    Private Sub Info_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblRelease.Text = "rd " & Format(tSettings.dtRelease, "yy-MM-dd")
        lblRelease.BackColor = Color.Transparent
        ' Parenting the label to the picture box lets its transparent background show the map
        ' image; its position then counts from the picture box's corner.
        pbMap.Controls.Add(lblRelease)
    End Sub

    Private Sub HPLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HPLink.LinkClicked
        Dim sProcess As String = ""
        Dim sProcessHwnd As IntPtr
        Try
            mIO.RunProcess("http://www.mapsite.example/mmo_lotro.php", sProcess, sProcessHwnd)
            ' Marked visited only if RunProcess returns without throwing.
            HPLink.LinkVisited = True
        Catch
            Call gErrorHandling(Err.Number, Err.Description & " / " & sProcess, "HPLink_LinkClicked")
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Hides instead of closing, so the same form instance can be shown again. Ending the dialog
        ' through DialogResult hides it too; Me.Hide left the main window without input under Mono.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
