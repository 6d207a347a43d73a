''' <summary>
''' Builds a fixed-size About dialog entirely in code, with a title line showing the application
''' title and version, a read-only scrolling box holding the license text from resources, and an OK
''' button that closes it with DialogResult.OK.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitle As New Label With {.Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleCenter}
    Friend WithEvents txtLicense As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
    Friend WithEvents btnOK As New Button With {.Dock = DockStyle.Bottom, .Text = "OK", .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "About"
        ClientSize = New Size(360, 220)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = btnOK
        lblTitle.Text = My.Application.Info.Title & " " & My.Application.Info.Version.ToString()
        txtLicense.Text = My.Resources.WTFPL_LICENSE
        ' The Fill box is added first, so docking lays it out last and it takes only the space
        ' left between the title and the button.
        Controls.Add(txtLicense)
        Controls.Add(lblTitle)
        Controls.Add(btnOK)
    End Sub
End Class
