Imports System.ComponentModel
Imports System.Reflection

' The language classes live in System.Globalization, where every caller names them.
Namespace System.Globalization

    ''' <summary>A culture as the language combo box lists it. Its text is DisplayName, which the INI stores and restores.</summary>
    Public Class cls_CultureInfoDisplayItem
        Public ReadOnly Property CultureInfo As CultureInfo
        Public ReadOnly Property DisplayName As String

        Friend Sub New(culture As CultureInfo, name As String)
            _CultureInfo = culture
            _DisplayName = name
        End Sub

        Public Overrides Function ToString() As String
            Return DisplayName
        End Function
    End Class

    ''' <summary>Lists the languages the program has form resources for.</summary>
    Public Class cls_LanguageCollector

        Public Enum LanguageNameDisplay
            DisplayName
            DisplayAndNativeName
        End Enum

        ''' <summary>
        ''' The neutral language (NeutralResourcesLanguage of the program, else invariant) first, then
        ''' each culture with a satellite resource assembly beside the entry assembly; count is set to
        ''' the number of items.
        ''' </summary>
        Public Function GetLanguages(display As LanguageNameDisplay, ByRef count As Integer) As cls_CultureInfoDisplayItem()
            Dim cultures As New List(Of CultureInfo) From {CultureInfo.InvariantCulture}
            Dim program As Assembly = Assembly.GetEntryAssembly()
            If program IsNot Nothing Then
                Dim neutral = CType(Attribute.GetCustomAttribute(program, GetType(Resources.NeutralResourcesLanguageAttribute)), Resources.NeutralResourcesLanguageAttribute)
                If neutral IsNot Nothing Then cultures(0) = New CultureInfo(neutral.CultureName)
                Dim satellite As String = program.GetName().Name & ".resources.dll"
                For Each folder As String In IO.Directory.GetDirectories(IO.Path.GetDirectoryName(program.Location)).OrderBy(Function(f) f)
                    If IO.File.Exists(IO.Path.Combine(folder, satellite)) Then
                        Try
                            Dim culture As New CultureInfo(IO.Path.GetFileName(folder))
                            If Not cultures.Contains(culture) Then cultures.Add(culture)
                        Catch ex As CultureNotFoundException
                        End Try
                    End If
                Next
            End If
            count = cultures.Count
            Return cultures.Select(Function(c) New cls_CultureInfoDisplayItem(c, If(display = LanguageNameDisplay.DisplayName OrElse c.DisplayName = c.NativeName, c.DisplayName, c.DisplayName & " - " & c.NativeName))).ToArray()
        End Function
    End Class

    ''' <summary>Reads a form's localized resources (ComponentResourceManager of the form's type) in a given culture.</summary>
    Public NotInheritable Class cls_FormLanguageSwitchSingleton
        Public Shared ReadOnly Instance As New cls_FormLanguageSwitchSingleton

        Private Sub New()
        End Sub

        ''' <summary>The string resource key of the form in culture (falling back as resources do to the neutral one).</summary>
        Public Function GetMessageInfo(form As Windows.Forms.Form, key As String, culture As CultureInfo) As String
            Return New ComponentResourceManager(form.GetType()).GetString(key, culture)
        End Function

        ''' <summary>Applies the form's resources of culture to the form ("$this") and to all its controls, recursively.</summary>
        Public Sub ChangeLanguage(form As Windows.Forms.Form, culture As CultureInfo)
            Dim resources As New ComponentResourceManager(form.GetType())
            resources.ApplyResources(form, "$this", culture)
            ApplyToControls(resources, form.Controls, culture)
        End Sub

        Private Sub ApplyToControls(resources As ComponentResourceManager, controls As Windows.Forms.Control.ControlCollection, culture As CultureInfo)
            For Each ctl As Windows.Forms.Control In controls
                resources.ApplyResources(ctl, ctl.Name, culture)
                ApplyToControls(resources, ctl.Controls, culture)
            Next
        End Sub
    End Class

End Namespace
