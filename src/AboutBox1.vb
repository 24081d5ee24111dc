' The version information that Form1's Button2 opens: the program's name and version, closed with OK.
Public Class AboutBox1
    Inherits System.Windows.Forms.Form

    Friend LabelProductName As New Label With {.AutoSize = True, .Location = New Point(12, 12)}
    Friend LabelVersion As New Label With {.AutoSize = True, .Location = New Point(12, 36)}
    Friend OKButton As New Button With {.Text = "OK", .Location = New Point(172, 64), .DialogResult = DialogResult.OK}

    Public Sub New()
        ' The program's own assembly, which is the one that My.Application.Info reads when it runs.
        Dim info As New ApplicationServices.AssemblyInfo(GetType(AboutBox1).Assembly)
        Me.Text = String.Format("{0} のバージョン情報", info.Title)
        LabelProductName.Text = info.ProductName
        LabelVersion.Text = String.Format("バージョン {0}", info.Version)
        Me.Controls.AddRange(New Control() {LabelProductName, LabelVersion, OKButton})
        Me.AcceptButton = OKButton
        Me.ClientSize = New Size(260, 100)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
