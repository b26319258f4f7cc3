Namespace btAbout

    ''' <summary>
    ''' About panel shown inside the caller's form: the caller fills the labels and the licence text
    ''' and shows it; a click on the panel or one of its labels hides it again.
    ''' </summary>
    Public Class btAboutBox
        Inherits UserControl

        Public ReadOnly lblTitle As Label = AddLabel(10, 14)
        Public ReadOnly lblTitle2 As Label = AddLabel(38)
        Public ReadOnly lblJobDescr As Label = AddLabel(58)
        Public ReadOnly lblVersion As Label = AddLabel(78)
        Public ReadOnly lblBT As Label = AddLabel(98)
        Public ReadOnly lblWWW As Label = AddLabel(118)
        Public ReadOnly lblRegTitle As Label = AddLabel(142)
        Public ReadOnly lblINIFileName As Label = AddLabel(162)
        Public ReadOnly txtLicence As New TextBox With {.Location = New Point(12, 184), .Size = New Size(426, 80), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}

        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            Controls.Add(txtLicence)
        End Sub

        Private Function AddLabel(top As Integer, Optional fontSize As Single = 0) As Label
            Dim lbl As New Label With {.Location = New Point(12, top), .Size = New Size(426, If(fontSize > 0, 26, 18)), .AutoEllipsis = True}
            If fontSize > 0 Then lbl.Font = New Font(Font.FontFamily, fontSize, FontStyle.Bold)
            AddHandler lbl.Click, AddressOf HideBox
            Controls.Add(lbl)
            Return lbl
        End Function

        Private Sub HideBox(sender As Object, e As EventArgs) Handles MyBase.Click
            Hide()
        End Sub

    End Class

End Namespace
