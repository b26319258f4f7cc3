''' <summary>Exports the texts of a form's controls for translators.</summary>
Public Class cls_ControlCatcher

    ''' <summary>
    ''' Appends one CSV line (;-separated) per control to csvFile: assembly, form, control name
    ''' ("$this" for the form), text and tooltip; a new file starts with a header line.
    ''' </summary>
    Public Sub FindAllControls(form As Form, toolTip As ToolTip, formName As String, csvFile As String, assemblyName As String)
        Dim isNew As Boolean = Not IO.File.Exists(csvFile)
        Using csv As New IO.StreamWriter(csvFile, True, Text.Encoding.UTF8)
            If isNew Then csv.WriteLine("Assembly;Form;Control;Text;ToolTip")
            csv.WriteLine(Line(assemblyName, formName, "$this", form.Text, ""))
            WriteControls(csv, form.Controls, toolTip, formName, assemblyName)
        End Using
    End Sub

    Private Sub WriteControls(csv As IO.StreamWriter, controls As Control.ControlCollection, toolTip As ToolTip, formName As String, assemblyName As String)
        For Each ctl As Control In controls
            csv.WriteLine(Line(assemblyName, formName, ctl.Name, ctl.Text, toolTip.GetToolTip(ctl)))
            WriteControls(csv, ctl.Controls, toolTip, formName, assemblyName)
        Next
    End Sub

    Private Shared Function Line(ParamArray fields As String()) As String
        Return String.Join(";", fields.Select(Function(f) """" & If(f, "").Replace("""", """""") & """"))
    End Function
End Class
