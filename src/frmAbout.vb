''' <summary>
''' Shows the name, version, maker and contact details that the resources hold.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblAppName.Text = My.Resources.APPNAME & " v" & frmHome.APPVERSION
        lblCompany.Text = My.Resources.COMPANY_NAME
        lblDeveloper.Text = My.Resources.DEVELOPER
        lblWebsite.Text = My.Resources.COMPANY_WEBSITE
        lblEmail.Text = My.Resources.SUPPORT_EMAIL
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
