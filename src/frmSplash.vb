Partial Public NotInheritable Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ApplicationTitle.Text = "LinkStats"
        Me.ApplicationTitle.ForeColor = System.Drawing.Color.White
        ' bg.jpg must sit beside the executable, or Image.FromFile throws and the form fails to
        ' load.
        Me.MainLayoutPanel.BackgroundImage = Image.FromFile(IO.Path.Combine(Application.StartupPath, "bg.jpg"))

        ' Version.Text starts as the designer's format string, so the minor number is padded to
        ' two digits: version 1.5 shows "Version 1.05".
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Copyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub MainLayoutPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MainLayoutPanel.Paint

    End Sub
End Class
