''' <summary>
''' Live preview of a run (open_PreviewLogFileData): the names of the processed log files as text, or the
''' anonymized data as HTML. btnInc / btnDec / btnNull make the text larger, smaller or normal again.
''' </summary>
Public Class frm_LiveTextPreview
    Inherits Form

    Friend WithEvents txtTextPreview As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False}
    Friend WithEvents webTextPreview As New WebBrowser With {.Dock = DockStyle.Fill}
    Friend WithEvents btnInc As New Button With {.Text = "+", .Size = New Size(26, 26)}
    Friend WithEvents btnDec As New Button With {.Text = "-", .Size = New Size(26, 26)}
    Friend WithEvents btnNull As New Button With {.Text = "0", .Size = New Size(26, 26)}

    Public Sub New()
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        bar.Controls.AddRange({btnInc, btnDec, btnNull})
        Controls.AddRange({txtTextPreview, webTextPreview, bar})
        Text = "Live Preview"
        Size = New Size(640, 480)
    End Sub

    Private Sub btnFontSize_Click(sender As Object, e As EventArgs) Handles btnInc.Click, btnDec.Click, btnNull.Click
        Dim size As Single = If(sender Is btnNull, Font.Size, txtTextPreview.Font.Size + If(sender Is btnInc, 2, -2))
        If size > 2 Then txtTextPreview.Font = New Font(txtTextPreview.Font.FontFamily, size)
    End Sub
End Class
