' General helpers: listing files by extension, searching and counting distinct entries in arrays,
' moving or deleting the files of a folder, giving empty values a placeholder, and expanding
' App.Path and AppData.Path prefixes. Further helpers remove a value from the Run registry key and
' set process priority from INI settings, and cls_SelfmadeClass reads and writes INI keys through
' btINIhelper into the shared SuchKeyValue array. SetPriority relies on that class. It reads one
' key at a time into SuchKeyValue(1) and uses each value before the next lookup overwrites it.
' Several helpers log through StoreDebugInfoFile from mdl_Logging.
Imports System.IO

Module mdl_Selfmade
    ''' <summary>
    ''' get a list of files with the given extension
    ''' </summary>
    ''' <param name="Path">starting path</param>
    ''' <param name="FolderName">folder name</param>
    ''' <param name="ExtName">file extension to look for</param>
    ''' <param name="FileList">string array containing the file names, starting at index 1</param>
    Public Sub ListSubDirs(ByRef Path As String, ByVal FolderName As String, ByVal ExtName As String, ByRef FileList() As String)
        Dim sPath As String
        Dim File As String
        Dim l As Integer = 0
        ' FileList is reset to a single empty slot 0, and matches go in from index 1. The array
        ' grows in blocks of 10, so the unused trailing slots stay Nothing. Callers must stop at
        ' the first empty slot because no count is returned.
        ReDim Preserve FileList(0)
        FileList(0) = ""
        If FolderName.Length > 0 Then
            ' FolderName is appended directly to Path, so Path must already end with a directory
            ' separator.
            sPath = Path & FolderName & IO.Path.DirectorySeparatorChar
        Else
            sPath = Path
        End If

        ' Dir with the Directory attribute lists both files and folders. Each later Dir() call
        ' continues this same listing, so no other Dir call may run until the loop ends.
        File = Dir(sPath, FileAttribute.Directory)

        Do Until File = ""
            ' Ignore the current and encompassing directories.
            If File <> "." And File <> ".." Then
                ' Compares the last four characters without regard to case, so ExtName must be
                ' four characters long, for example ".TXT". Only entries whose attributes are
                ' exactly Normal, ReadOnly, Archive or ReadOnly plus Archive count, which leaves
                ' out folders and hidden or system files.
                If Right(UCase(File), 4) = ExtName.ToUpper And _
                        (GetAttr(sPath & File) = FileAttribute.Normal Or
                        GetAttr(sPath & File) = FileAttribute.ReadOnly Or
                        GetAttr(sPath & File) = FileAttribute.Archive Or
                        GetAttr(sPath & File) = (FileAttribute.ReadOnly Or FileAttribute.Archive)) Then
                    ' Grows the array before the 1st, 11th, 21st match and so on. When l is 0 the
                    ' upper bound becomes 10, and when l is 10 it becomes 20.
                    If l Mod 10 = 0 Then
                        ReDim Preserve FileList(l + 10)
                    End If
                    l = l + 1
                    FileList(l) = File
                End If
            End If
            ' Get the next entry.
            File = Dir()
        Loop

    End Sub
    ''' <summary>
    ''' Find a string within an array
    ''' </summary>
    ''' <param name="func">0=StartsWith / 1=Contains / 2=EndsWith</param>
    ''' <param name="arr">string array to be checked</param>
    ''' <param name="sString">string to be found</param>
    ''' <returns>number of matching entries</returns>
    ''' <remarks></remarks>
    Public Function FindInArray(ByVal func As Int16, ByVal arr As String(), ByVal sString As String) As Integer
        Dim result() As String = Nothing
        Dim i, j As Integer

        ' Cuts the local array at the first Nothing or empty element. Because ReDim makes a new
        ' array for the ByVal parameter, the caller's array is left unchanged. An empty first
        ' element leaves no elements, and the function returns 0.
        j = UBound(arr)
        For i = 0 To j
            If arr(i) = vbNullString Then
                ReDim Preserve arr(i - 1)
                Exit For
            End If
        Next

        If UBound(arr) >= 0 Then
            Select Case func
                Case 0
                    result = Array.FindAll(arr, Function(s) s.StartsWith(sString))

                Case 1
                    result = Array.FindAll(arr, Function(s) s.Contains(sString))

                Case 2
                    result = Array.FindAll(arr, Function(s) s.EndsWith(sString))
            End Select
            ' Returns the number of matches. For example, {"ab", "ac", "b"} with func 0 and "a"
            ' gives 2.
            If UBound(result) < 0 Then
                i = 0
            Else
                i = UBound(result) + 1
            End If

            Return i
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Counts the distinct values after each one is cut to Len characters (Len 0 means the whole
    ''' string). ArrayKey receives the index of the first occurrence of each distinct value. For
    ''' example, {"abc", "abd", "xyz"} with Len 2 gives keys {0, 2} and returns 2.
    ''' </summary>
    Public Function ArrayDistinctCount_String(ByVal Array1() As String, ByVal Len As Int16, ByVal MatchString As String, ByRef ArrayKey() As Long) As Integer
        Dim SearchString1, SearchString2 As String
        Dim LastIndx As Long = -1
        Dim ArrayDist(0) As String
        Dim Found As Boolean
        Dim x, l As Long

        For x = 0 To UBound(Array1)

            Found = False

            'Crop (apply Len length to) string
            If Len = 0 Then
                SearchString1 = Array1(x)
            Else
                SearchString1 = Left(Array1(x), Len)
            End If

            'If SearchString1 is "" it only counts when it equals a specified MatchString
            If Not SearchString1 = "" Or MatchString.Length > 0 And SearchString1 = MatchString Then

                'See if SearchString1 is already in ArrayDist
                If Len = 0 Then
                    SearchString2 = ArrayDist(l)
                Else
                    SearchString2 = Left(ArrayDist(l), Len)
                End If

                For l = 0 To LastIndx
                    If Len = 0 Then
                        SearchString2 = ArrayDist(l)
                    Else
                        SearchString2 = Left(ArrayDist(l), Len)
                    End If
                    If SearchString2 = SearchString1 Then Found = True : Exit For
                Next

                'Add the new characteristic Array
                If Not Found Then
                    LastIndx = LastIndx + 1
                    ReDim Preserve ArrayDist(LastIndx)
                    ReDim Preserve ArrayKey(LastIndx)
                    ' The full original string is stored, and the comparison loop cuts it to Len
                    ' again on every check.
                    ArrayDist(LastIndx) = Array1(x)
                    ' ArrayKey is ByRef and resized along with ArrayDist, so its length always
                    ' equals the returned count.
                    ArrayKey(LastIndx) = x
                End If
            End If
        Next

        Return LastIndx + 1 'Because LastIndx starts at -1

    End Function

    ''' <summary>
    ''' Works like the String version but compares whole values. For example, {5, 3, 5, 7} gives
    ''' keys {0, 1, 3} and returns 3.
    ''' </summary>
    Public Function ArrayDistinctCount_Integer(ByVal Array1() As Integer, ByRef ArrayKey() As Long) As Integer
        Dim LastIndx As Long = -1
        Dim ArrayDist(0) As String
        Dim Found As Boolean
        Dim x, l As Long

        For x = 0 To UBound(Array1)

            Found = False

            'See if the value is already in ArrayDist
            For l = 0 To LastIndx
                ' The values are stored as strings and compared with the Integer through VB's
                ' implicit conversion, so "5" matches 5.
                If ArrayDist(l) = Array1(x) Then
                    Found = True : Exit For
                End If
            Next

            'Add the new characteristic Array
            If Not Found Then
                LastIndx = LastIndx + 1
                ReDim Preserve ArrayDist(LastIndx)
                ReDim Preserve ArrayKey(LastIndx)
                ArrayDist(LastIndx) = Array1(x)
                ArrayKey(LastIndx) = x
            End If

        Next

        Return LastIndx + 1 'Because LastIndx starts at -1

    End Function


    ''' <summary>
    ''' MatchString is converted to an array index, and the function counts the elements equal to
    ''' the element at that index. For example, {"a", "b", "a"} with "0" returns 2. A non-numeric
    ''' MatchString makes the conversion throw.
    ''' </summary>
    Public Function CalculateCounts_String(ByVal Array1() As String, ByVal MatchString As String) As Integer
        Dim Score As Long = 0
        Dim x As Long
        For x = 0 To UBound(Array1)
            If Array1(x) = Array1(MatchString) Then Score = Score + 1
        Next
        Return CInt(Score)
    End Function


    ''' <summary>
    ''' Move all files of a folder
    ''' </summary>
    ''' <param name="sourcePath">source Path</param>
    ''' <param name="DestinationPath">destination Path</param>
    Public Sub MoveFiles(ByVal sourcePath As String, ByVal DestinationPath As String)
        ' Only files directly inside sourcePath are moved, and subfolders are left in place.
        ' DestinationPath is joined without a separator, so it must end with one. File.Move throws
        ' if a file of the same name already exists at the destination.
        If Directory.Exists(sourcePath) Then
            Dim files() As String = Directory.GetFiles(sourcePath)
            Dim FileName As String = String.Empty
            Dim FTo As String = String.Empty
            For Each s As String In files
                If File.Exists(s) Then
                    ' Use static Path methods to extract only the file name from the path. 
                    FileName = Path.GetFileName(s)
                    FTo = DestinationPath & FileName
                    File.Move(s, FTo)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Deletes only the files directly inside sourcePath and leaves subfolders and their contents.
    ''' A missing folder does nothing.
    ''' </summary>
    Public Sub DeleteFilesFromFolders(sourcePath As String)
        If Directory.Exists(sourcePath) Then
            Dim files() As String = Directory.GetFiles(sourcePath)

            For Each s As String In files
                If File.Exists(s) Then
                    File.Delete(s)
                End If
            Next
        End If
    End Sub

    Public Function CheckValue(ByVal Wert As String) As String
        Try
            ' An empty string returns "<NO VALUE>". A Nothing argument throws on .Length, is
            ' logged in the handler and comes back as Nothing.
            If Wert.Length = 0 Then
                CheckValue = "<NO VALUE>"
            Else
                CheckValue = Wert
            End If

        Catch ex As Exception
            StoreDebugInfoFile("Function:  CheckValue - Message   : ", ex.Message)
            StoreDebugInfoFile("Function:  CheckValue - Source    : ", ex.Source)
            StoreDebugInfoFile("Function:  CheckValue - StackTrace: ", ex.StackTrace)
            CheckValue = Wert

        End Try



    End Function

    ''' <summary>
    ''' Path manipulation for AppData.Path and App.Path as App.Path is a no-go with Windows 10
    ''' </summary>
    ''' <param name="AppPfad">The path to be checked and changed</param>
    ''' <returns>A new AppPath</returns>
    Public Function RemoveAppPath(ByRef AppPfad As String) As String
        ' AppPfad is ByRef, so the caller's variable is trimmed and rewritten too, not just the
        ' return value.
        AppPfad = AppPfad.Trim()
        If InStr(AppPfad, "App.Path") > 0 Then
            ' Removes everything up to and including the 8-character marker. For example,
            ' "App.Path\cfg.ini" (16 characters) has the marker at position 1, so the last 8
            ' characters are taken and their length removed from the front, leaving "\cfg.ini".
            ' HOMEPath is then put in front.
            AppPfad = Right(AppPfad, AppPfad.Length - Right(AppPfad, InStr(AppPfad, "App.Path") + 7).Length)
            AppPfad = HOMEPath & AppPfad
        ElseIf InStr(AppPfad, "AppData.Path") > 0 Then
            ' Works the same way for the 12-character "AppData.Path" marker (position + 11), and
            ' AppDataPath is put in front instead.
            AppPfad = Right(AppPfad, AppPfad.Length - Right(AppPfad, InStr(AppPfad, "AppData.Path") + 11).Length)
            AppPfad = AppDataPath & AppPfad
        End If
        StoreDebugInfoFile("Function:  RemoveAppPath - ", "App path: " & AppPfad)
        Return AppPfad
    End Function
    Public Sub RemoveValue(ByVal ApplicationName As String)
        Try
            ' Removing a value
            Dim registry As Microsoft.Win32.RegistryKey
            ' CreateSubKey opens the current user's Run key for writing, or creates it if it is
            ' missing. DeleteValue with False ignores a value that does not exist, and any other
            ' error is swallowed.
            registry = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
            With registry
                .OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                .DeleteValue(ApplicationName, False)
                .Close()
            End With
            registry = Nothing

        Catch ex As Exception

        End Try
    End Sub

    Private Declare Function SetPriorityClass Lib "kernel32" (ByVal hProcess As IntPtr, ByVal dwPriorityClass As Integer) As Boolean

    ''' <summary>
    ''' sets process priority
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetPriority()

        Dim processList() As System.Diagnostics.Process
        Dim Doit As Boolean
        Dim PriorityLevel As String
        Dim IP As New cls_SelfmadeClass
        IP.SucheKeyInSYSDirect("General", "SetPriority", SuchKeyValue, IniFileName)
        ' CType throws if the INI value cannot be read as a Boolean, for example on an empty
        ' string.
        Doit = CType(SuchKeyValue(1), Boolean)
        IP.SucheKeyInSYSDirect("General", "PriorityLevel", SuchKeyValue, IniFileName)
        PriorityLevel = SuchKeyValue(1)

        If Doit Then
            processList = Process.GetProcesses()
            For Each p As Process In processList
                If p.ProcessName = "btOLFolderSync" Then
                    Select Case PriorityLevel
                        Case "AboveNormal"
                            ' The number passed in each branch is the Win32 priority-class value
                            ' for that branch's level name.
                            SetPriorityClass(p.Handle, 32768)
                            Exit For
                        Case "BelowNormal"
                            SetPriorityClass(p.Handle, 16384)
                            Exit For
                        Case "High"
                            SetPriorityClass(p.Handle, 128)
                            Exit For
                        Case "Idle"
                            SetPriorityClass(p.Handle, 64)
                            Exit For
                        Case "Normal"
                            SetPriorityClass(p.Handle, 32)
                            Exit For
                        Case "RealTime"
                            SetPriorityClass(p.Handle, 256)
                            Exit For
                    End Select
                End If
            Next
        End If

    End Sub

    Public Sub Swap(Of T)(ByRef d1 As T, ByRef d2 As T)
        Dim tmp As T = d2
        d2 = d1
        d1 = tmp
    End Sub
    ''' <summary>
    ''' Returns a new array one element shorter and leaves the input unchanged. For example, {a, b,
    ''' c, d} with index 1 gives {a, c, d}. The copy offsets assume a lower bound of 0, and a
    ''' one-element array returns an empty array.
    ''' </summary>
    Public Function RemoveAt(Of T)(ByVal arr() As T, ByVal index As Integer) As T()
        Dim uBase = arr.GetUpperBound(0)
        Dim lBase = arr.GetLowerBound(0)
        Dim numElements = uBase - lBase

        If index < lBase OrElse index > uBase Then
            Throw New ArgumentOutOfRangeException(String.Format("Index must be from {0} to {1}.", lBase, uBase))
        End If

        Dim newArray(numElements - 1) As T
        Array.Copy(arr, 0, newArray, 0, index)
        Array.Copy(arr, index + 1, newArray, index, uBase - index)
        Return newArray
    End Function

End Module

Public Class cls_SelfmadeClass

    Public Sub SucheKeyInSYSDirect(ByRef sName As String, ByRef KName As String, ByRef SuchKeyValue As String(), ByRef Datei As String)
        ' Uses the shared counter SuchKeyValueAnzahl to clear slots 1 to 400, so SuchKeyValue
        ' needs an upper bound of at least 400. Slot 0 is never touched.
        SuchKeyValueAnzahl = 1
        Do
            SuchKeyValue(SuchKeyValueAnzahl) = ""
            SuchKeyValueAnzahl = CShort(SuchKeyValueAnzahl + 1)
        Loop Until SuchKeyValueAnzahl > 400
        Dim ko As New btINIhelper.INIhelper
        ' Only slot 1 receives the value, and the call is logged with section, key, value and
        ' file.
        SuchKeyValue(1) = ko.ReadIniValue(sName, KName, Datei)
        StoreDebugInfoFile("SUB:  SucheKeyInSYSDirect - ", "Get Keys from INI file: " & sName & "/" & KName & "/" & SuchKeyValue(1) & "/" & Datei)
    End Sub

    ''' <summary>
    ''' Reads the numbered keys KName1 to KName400 into slots 1 to 400. For example, KName "Folder"
    ''' reads Folder1 through Folder400. Nothing is logged.
    ''' </summary>
    Public Sub SucheKeyInSYS(ByRef sName As String, ByRef KName As String, ByRef SuchKeyValue As String(), ByRef Datei As String)
        SuchKeyValueAnzahl = 1
        Do
            SuchKeyValue(SuchKeyValueAnzahl) = ""
            SuchKeyValueAnzahl = CShort(SuchKeyValueAnzahl + 1)
        Loop Until SuchKeyValueAnzahl > 400
        Dim ko As New btINIhelper.INIhelper
        SuchKeyValueAnzahl = 1
        Do
            SuchKeyValue(SuchKeyValueAnzahl) = ko.ReadIniValue(sName, KName & SuchKeyValueAnzahl, Datei)
            SuchKeyValueAnzahl = CShort(SuchKeyValueAnzahl + 1)
        Loop Until SuchKeyValueAnzahl > 400
    End Sub

    ''' <summary>
    ''' Writes Def with surrounding spaces removed, and logs the same trimmed value.
    ''' </summary>
    Public Sub PutKeyInSYSDirect(ByRef sName As String, ByRef KName As String, ByRef Def As String, ByRef Datei As String)
        Dim ko As New btINIhelper.INIhelper
        ko.WriteIniValue(sName, KName, Def.Trim, Datei)
        StoreDebugInfoFile("SUB:  PutKeyInSYSDirect - ", "Put Key into INI file: " & sName & "/" & KName & "/" & Def.Trim & "/" & Datei)
    End Sub

End Class
