''' <summary>
''' Shows the product name and version from My.Application.Info, with a button that closes it.
''' </summary>
Public Class AboutBox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that OKButton_Click can handle its Click event.
    ''' </summary>
    Friend WithEvents OKButton As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
    Friend LabelProduct As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Me.Text = "About " & My.Application.Info.ProductName
        Me.ClientSize = New Size(250, 100)
        LabelProduct.Text = My.Application.Info.ProductName & String.Format(" Version {0}", My.Application.Info.Version.ToString())
        ' The label is added before the bottom-docked button, so it fills whatever space the
        ' button leaves.
        Me.Controls.Add(LabelProduct)
        Me.Controls.Add(OKButton)
        ' Pressing Enter clicks OKButton, which closes the box.
        Me.AcceptButton = OKButton
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Close on a form opened with Show also disposes it, which StartTests checks.
        Me.Close()
    End Sub
End Class
