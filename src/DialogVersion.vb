''' <summary>
''' Version dialog: on load it shows the form's icon, the application's product version and the
''' managed memory reported by GC.GetTotalMemory without forcing a collection; the link label opens
''' a support page in the default browser, and OK closes with DialogResult.OK.
''' </summary>
Public Class DialogVersion

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub LinkLabelUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelUrl.LinkClicked
        LinkLabelUrl.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.support.example/eqjestr/")
    End Sub

    Private Sub DialogVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PictureBox1.Image = Me.Icon.ToBitmap
        Me.LabelVersion.Text = "Version " + Application.ProductVersion
        Me.LabelUsedMemory.Text = String.Format("{0:#,##0} バイト", GC.GetTotalMemory(False))
    End Sub

End Class
