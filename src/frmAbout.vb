Option Explicit On

Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        ' Joins the assembly's title and full version, so the caption follows the build's
        ' attributes.
        lblTitle.Text = My.Application.Info.Title & " " & My.Application.Info.Version.ToString
    End Sub

End Class
