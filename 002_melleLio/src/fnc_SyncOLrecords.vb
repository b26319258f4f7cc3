''' <summary>
''' Globals of melleLio. Paths and switches are set by the form's Load; the settings come from the keys of
''' the same name in section [General] of IniFileName (ReadGeneralSettings), except where noted.
''' </summary>
Module fnc_SyncOLrecords
    ' Status text and the INI lookup buffer (SucheKeyInSYS fills slots 1..400)
    Public msg As String = String.Empty
    Public SuchKeyValue(400) As String
    Public SuchKeyValueAnzahl As Short

    ' Paths: HOME (the folder above bin), the data folder, melleLio.ini and the INI listing the rule and phrase files with their hashes ([Rules] RuleN, [Phrases] PhraseN)
    Public HOMEPath As String
    Public AppDataPath As String
    Public IniFileName As String
    Public IniRuleFilesName As String

    ' Debugging: Dev.txt in HOME, a file DebugOutputFile in the temp folder, a socket listener on portno
    Public DevEnviron As Boolean
    Public DebugOutputOn As Boolean
    Public DebugOutputFile As String = "melleLio.log"
    Public DebugTcpSocketOn As Boolean
    Public portno As Integer = 9999

    ' Status line: pause per line (ms); balloon: lines shown, time shown (ms)
    Public MessageDelay As Integer = 0
    Public ShowBalloonInfo As Boolean
    Public ShowBalloonLines As Short = 5
    Public ShowBalloonTip As Integer = 3000

    ' Licence (CheckVersion)
    Public LicCheck As Boolean
    Public LicFileName As String

    ' Settings of [General]
    Public ReplacementDummy As String = String.Empty
    Public ReplacementOpenChar As String = String.Empty
    Public ReplacementCloseChar As String = String.Empty
    Public PreventNestedReplacement As Boolean
    Public UseReplacementIndexing As Boolean
    Public UseExclusionList As Boolean
    Public IgnoreCaseSensitive As Boolean
    Public ObfuscateMethod As String = String.Empty
    Public HashMethod As String = String.Empty
    Public HashPassword As String = String.Empty
    Public EncryptRuleFiles As Boolean
    Public LastUsedLogFileExtension As String = String.Empty
    Public ScanSubFolder As Boolean
    Public DecompressLogArchives As Boolean
    Public DecompressLogArchiveFormat As String = String.Empty
    Public SplitLogFile As Boolean
    Public SplitLogFileSize As Long
    Public IgnoreSpecificFileTypes As String = String.Empty
    Public ZipFileFolder As String = String.Empty
    Public ZipCompressionLevel As String = String.Empty
    Public ZipAnonymizedFiles As Boolean
    Public LogFileUploadLimit As Long
    Public CacheFileFolder As String = String.Empty
    Public SaveCacheAutomatically As Boolean
    Public ReuseCacheInformation As Boolean
    Public LogFileNameAnonymizedSuffix As String = String.Empty
    Public UseLogFileEncryption As Boolean
    Public LogFileEncryptPassword As String = String.Empty
    Public BackupLogFiles As Boolean
    Public UseSeparateLogMaskingLogic As Boolean
    Public ReadLogFileLineByLine As Boolean
    Public LivePreviewLogFiles As Boolean
    Public UseVisualFormResizer As Boolean
    ' The maker's download folder (URL ending in "/") of the version page version.html and melleLioSetup.exe
    Public DownloadURL As String = String.Empty

    ' Run state: live preview wanted for this run, unsaved changes, a restart needed (file watcher)
    Public LivePreviewLogFilesToggle As Boolean
    Public SomethingHasChanged As Boolean
    Public AppRestartReqired As Boolean
End Module
