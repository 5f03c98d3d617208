Public Class Infobox

    Private Sub Infobox_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.LIGHTON
        Label6.Text = "Programmname: " + My.Application.Info.Title
        Label2.Text = "Herausgeber: " + My.Application.Info.CompanyName
        Label7.Text = "Kontakt: " + My.Application.Info.Trademark
        Label3.Text = My.Application.Info.Copyright
        Label4.Text = "Beschreibung: " + My.Application.Info.Description
        Label5.Text = "Speicherort: " + My.Application.Info.DirectoryPath
        ' My.Application.Deployment throws unless the program was installed via ClickOnce, so it
        ' is read only after this check.
        If My.Application.IsNetworkDeployed Then
            Label8.Text = "Version: " + My.Application.Deployment.CurrentVersion.ToString
        Else
            ' Without ClickOnce, the executable's last-write time is shown as the version,
            ' formatted by the current culture.
            Label8.Text = "Version: " + CStr(FileDateTime(Application.ExecutablePath))
        End If

    End Sub
    Private Sub Infobox_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' ShowDialog only hides a form on close; disposing here frees it, so this instance cannot
        ' be shown again.
        Dispose()
    End Sub

    Private Sub Label2_Click(sender As Object, e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub Label6_Click(sender As Object, e As System.EventArgs) Handles Label6.Click

    End Sub

    Private Sub Label7_Click(sender As Object, e As System.EventArgs) Handles Label7.Click

    End Sub

    Private Sub Label3_Click(sender As Object, e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub Label4_Click(sender As Object, e As System.EventArgs) Handles Label4.Click

    End Sub

    Private Sub Label5_Click(sender As Object, e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub Label8_Click(sender As System.Object, e As System.EventArgs) Handles Label8.Click

    End Sub
End Class
