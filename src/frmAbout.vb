''' <summary>
''' Dialog that builds its caption and info label from the assembly info. The label has title,
''' version, company and description, each on its own line with a blank line before the description,
''' and OK closes the dialog.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        lblInfo.Text = My.Application.Info.Title & vbCrLf & _
            "Version " & My.Application.Info.Version.ToString & vbCrLf & _
            My.Application.Info.CompanyName & vbCrLf & vbCrLf & _
            My.Application.Info.Description
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
