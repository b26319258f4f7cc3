''' <summary>
''' Globals of the program. The form sets them at Load (paths, INI file, settings); 005's joined
''' mdl_Logging and mdl_Selfmade read the debug switches, paths and INI lookup array.
''' </summary>
Public Module fnc_SyncOLrecords
    Public DevEnviron As Boolean
    Public BINPath As String
    Public HOMEPath As String
    Public AppDataPath As String
    Public IniFileName As String
    Public RuleFilesFolder As String
    Public UseVisualFormResizer As Boolean
    Public msg As String

    ' Debug output: on while this file exists in the user's temp folder, written into it.
    Public DebugOutputFile As String = "RegexLibraryBuilder_Debug.txt"
    Public DebugOutputOn As Boolean
    Public DebugTcpSocketOn As Boolean
    Public portno As Integer

    ' INI lookups leave their values here: slot 1 for a single key, 1 to 400 for numbered keys.
    Public SuchKeyValue As String() = New String(400) {}
    Public SuchKeyValueAnzahl As Short
End Module
