''' <summary>Small form whose texts come from its resources (neutral and de), for the language switch tests.</summary>
Public Class LanguageTestForm
    Inherits Form

    Public ReadOnly pnlFrame As New Panel With {.Name = "pnlFrame"}
    Public ReadOnly lblGreeting As New Label With {.Name = "lblGreeting"}

    Public Sub New()
        pnlFrame.Controls.Add(lblGreeting)
        Controls.Add(pnlFrame)
    End Sub
End Class
