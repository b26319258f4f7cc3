' Collects general helpers used by the application's main form: listing, moving and deleting files
' in folders, counting and searching in string and integer arrays, saving and restoring control
' values, registry autostart entries, process priority and status output. Several routines write
' straight into the default instance of frm_LogFileAnonymizer (status label, tray icon, busy
' picture) and call FA_DoEvents so the window repaints during long work. Settings come from shared
' values such as SuchKeyValue and IniFileName for the priority, HOMEPath and AppDataPath for path
' markers, and MessageDelay for status pacing. The save and restore routines for controls only
' work together if both walk the same control tree in the same order.
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack.Dialogs

Module mdl_Selfmade

    ' *************************************************************************************************
    ' *** List all subfolders for dedicated directory.                                              ***
    ' *** *********************************************************************************************
    Public Sub ListSubDirs(ByRef Path As String, FolderName As String, ExtName As String, ByRef FileList As String())
        ' Fills FileList with the names of files in Path (plus FolderName as one subfolder) whose
        ' last four characters match ExtName, ignoring case. Path is concatenated directly, so it
        ' must end with a directory separator. ExtName must be four characters, such as a dot plus
        ' three letters, or nothing ever matches. Found names start at index 1; index 0 stays an
        ' empty string and unused slots at the end stay Nothing.
        Dim i As Integer = 0
        Dim iTempCounter As Integer = 0
        Dim iSicherheitsCounter As Integer = 0
        Dim sTemp As String
        Dim sTempPath As String

        ' Keeping only slot 0 drops entries from an earlier call; because FileList is ByRef, the
        ' caller sees the new array.
        ReDim Preserve FileList(0)      ' Array löschen

        FileList(0) = ""

        If FolderName.Length > 0 Then
            ' The subfolder gets its own trailing separator so that file names can be appended to
            ' it below.
            sTempPath = Path & FolderName & System.IO.Path.DirectorySeparatorChar
        Else
            sTempPath = Path
        End If

        ' Dir with the Directory flag returns directories as well as ordinary files. Dir keeps its
        ' own enumeration state, so the later Dir() calls continue this listing, and no other Dir
        ' call may run inside the loop.
        sTemp = Dir(sTempPath, FileAttribute.Directory)

        Do Until sTemp = "" 'Leerstring heißt, letztes Item erreicht. 
            If sTemp <> "." And sTemp <> ".." Then
                ' GetAttr must equal one of these exact values, so directories and files that are
                ' hidden, system or carry any other flag are skipped even when the extension
                ' matches.
                If Right(UCase(sTemp), 4) = ExtName.ToUpper And (GetAttr(sTempPath & sTemp) = FileAttribute.Normal _
                                                                Or GetAttr(sTempPath & sTemp) = FileAttribute.ReadOnly _
                                                                Or GetAttr(sTempPath & sTemp) = FileAttribute.Archive _
                                                                Or GetAttr(sTempPath & sTemp) = FileAttribute.ReadOnly + FileAttribute.Archive) Then
                    ' Grows in blocks of ten: with 12 matches the array becomes 0..10 at the first
                    ' hit and 0..20 at the eleventh, leaving slots 13 to 20 as Nothing.
                    If iTempCounter Mod 10 = 0 Then
                        ReDim Preserve FileList(iTempCounter + 10)      ' Array einmalig um 10 erweitern
                    End If
                    ' Counting up before storing keeps index 0 as the empty placeholder.
                    iTempCounter = iTempCounter + 1     ' Zähler erhöhen
                    FileList(iTempCounter) = sTemp      ' Stringarray mit gefundener Datei füllen.
                End If
            End If
            sTemp = Dir()    ' Nächster Versuch.
        Loop
    End Sub

    ''' <summary>
    ''' Processes the pending window messages so that label, cursor and picture changes become
    ''' visible while a long operation holds the UI thread; user input also runs in between, so
    ''' callers must tolerate events arriving during their work.
    ''' </summary>
    Public Sub FA_DoEvents()
        ' Publishes every single waiting windows message. This is the long form of DoEvents.
        Application.DoEvents() ' Otherwise, the same as DoEvents().
    End Sub

    ''' <summary>
    ''' Switches between the busy display (wait cursor plus the picCoffee picture on the main form)
    ''' and the normal display (default cursor with the picture hidden).
    ''' </summary>
    Public Sub SetHourglass(ByVal fShowHourGlass As Boolean)
        ' Pending paints are handled first, so the screen is current before the cursor changes.
        FA_DoEvents() ' Force updating.

        If fShowHourGlass Then
            Cursor.Current = Cursors.WaitCursor
            frm_LogFileAnonymizer.picCoffee.Visible = True
            FA_DoEvents() ' Force update before hourglass starts.
        Else
            Cursor.Current = Cursors.Default
            frm_LogFileAnonymizer.picCoffee.Visible = False
            FA_DoEvents() ' Force update after hourglass is over.
        End If
    End Sub

    ' *************************************************************************************************
    ' *** Function to evaluate the line count for string arrays                                     ***
    ' *** *********************************************************************************************
    Public Function FindInArray(ByVal func As Short, ByVal arr() As String, ByVal sString As String) As Integer
        ' Counts the entries of arr that start with (func 0), contain (func 1) or end with (func
        ' 2) sString, looking only at the entries before the first empty or Nothing one. Example:
        ' arr {"ab","ac","b",""} with func 0 and "a" is cut to three entries, two of them match,
        ' and 2 is returned.
        Dim matchingitems() As String = Nothing
        Dim item As Integer
        Dim lower As Integer
        Dim upper As Integer

        lower = 0
        upper = UBound(arr)

        ' In VB a string compared with Nothing is also equal when it is empty, so the scan stops
        ' at the first empty string too. The ReDim only replaces the local array reference; the
        ' caller's array keeps its length.
        For item = lower To upper
            If arr(item) = Nothing Then
                ' If the very first entry is empty this gives arr(-1), an empty array, and the
                ' function returns 0 below.
                ReDim Preserve arr(item - 1)
                Exit For
            End If
        Next item

        If UBound(arr) >= 0 Then

            If func = 0 Then
                ' Find all items beginning with sString.
                matchingitems = Array.FindAll(arr, Function(s) s.StartsWith(sString))
            ElseIf func = 1 Then
                ' Find all items containing sString.
                matchingitems = Array.FindAll(arr, Function(s) s.Contains(sString))
            ElseIf func = 2 Then
                ' Find all items ending with sString.
                matchingitems = Array.FindAll(arr, Function(s) s.EndsWith(sString))
            End If

            ' The number of matches is the upper bound plus one, which is the array length; an
            ' empty result gives 0.
            If UBound(matchingitems) < 0 Then
                item = 0
            Else
                item = UBound(matchingitems) + 1
            End If

            Return item
        Else
            Return 0
        End If
    End Function

    ' *************************************************************************************************
    ' *** Counting distinguished items for a string array                                           ***
    ' *** *********************************************************************************************
    Public Function ArrayDistinctCount_String(ByVal Array1() As String, ByVal Len As Short, ByVal MatchString As String, ByRef ArrayKey() As Long) As Integer
        ' Counts the distinct values in Array1, comparing only the first Len characters when Len
        ' is above zero, or whole strings when Len is 0. For each distinct value, ArrayKey
        ' receives the index in Array1 where it first appeared. Example: {"abc","abd","xyz"} with
        ' Len 2 gives the prefixes "ab", "ab" and "xy", so 2 is returned and ArrayKey becomes
        ' {0,2}.
        Dim i As Long
        Dim iTemp As Long
        Dim sTemp1 As String
        Dim sTemp2 As String
        Dim LastUsedKey As Long
        ' Holds the full original string of each distinct value found so far, at the same index as
        ' its ArrayKey entry.
        Dim ArrayVal(0) As String
        Dim Matched As Boolean

        LastUsedKey = -1    ' Beim 1.Durchlauf wird der LastUsedKey hochgezählt 
        ' Ausgangswerte (Bei negativen KeyValues erfolgt kein Durchlauf)

        For i = 0 To UBound(Array1)
            Matched = False
            ' Wenn Len > 0 dann Teilstrings verwenden.
            '- Wobei (Len = 0) (kompletten String verwenden)
            If Len = 0 Then
                sTemp1 = Array1(i)
            Else
                ' Left returns the whole string when it is shorter than Len, so "a" with Len 2
                ' compares as "a".
                sTemp1 = Microsoft.VisualBasic.Left(Array1(i), Len)
            End If
            ' Wenn ein Matchstring mitgegeben wird, dann wird nur dieser gesucht
            If sTemp1 <> "" Or (MatchString.Length > 0 And sTemp1 = MatchString) Then
                ' Wenn Len > 0 dann Teilstrings verwenden.
                If Len = 0 Then
                    sTemp2 = ArrayVal(iTemp)
                Else
                    sTemp2 = Microsoft.VisualBasic.Left(ArrayVal(iTemp), Len)
                End If
                ' Only entries whose compared part is non-empty reach this loop. It is a linear
                ' search over all stored values, so the whole count costs O(n²) comparisons, and
                ' stored strings are cut to Len again before each comparison.
                For iTemp = 0 To LastUsedKey
                    If Len = 0 Then
                        sTemp2 = ArrayVal(iTemp)
                    Else
                        sTemp2 = Microsoft.VisualBasic.Left(ArrayVal(iTemp), Len)
                    End If
                    If sTemp2 = sTemp1 Then
                        Matched = True
                        Exit For
                    End If
                Next
                ' Wenn nicht verglichen, dann zum Vergleich hinzufügen
                If Matched = False Then
                    ' A new distinct value grows ArrayVal and ArrayKey together, so both end with
                    ' the same length as the returned count; if nothing is stored, ArrayKey is
                    ' left as the caller passed it.
                    LastUsedKey = LastUsedKey + 1
                    ReDim Preserve ArrayVal(LastUsedKey)
                    ReDim Preserve ArrayKey(LastUsedKey)
                    ArrayVal(CInt(LastUsedKey)) = Array1(CInt(i))
                    ArrayKey(CInt(LastUsedKey)) = i
                End If
            End If
        Next
        ' LastUsedKey is the last filled index, so adding one gives the number of distinct values,
        ' which is 0 when none were found.
        Return LastUsedKey + 1
    End Function

    ' *************************************************************************************************
    ' *** Counting distinguished items for an integer array                                        ***
    ' *** *********************************************************************************************
    Public Function ArrayDistinctCount_Integer(ByVal Array1() As Integer, ByRef ArrayKey() As Long) As Integer
        ' Applies the same scheme to integers: returns the number of distinct values and fills
        ' ArrayKey with the index of each first occurrence. Example: {5,3,5,7} gives 3 and
        ' ArrayKey {0,1,3}.
        Dim i As Long
        Dim iTemp As Long
        Dim LastUsedKey As Long
        Dim ArrayVal(0) As String
        Dim Matched As Boolean

        LastUsedKey = -1    ' Beim 1.Durchlauf wird der LastUsedKey hochgezählt 
        ' Ausgangswerte (Bei negativen KeyValues erfolgt kein Durchlauf)

        For i = 0 To UBound(Array1)
            Matched = False
            For iTemp = 0 To LastUsedKey
                ' Values are kept as strings in ArrayVal and turned back into numbers with CDbl
                ' for the comparison, so equality is numeric.
                If CDbl(ArrayVal(iTemp)) = Array1(i) Then
                    Matched = True
                    Exit For
                End If
            Next
            ' Wenn nicht verglichen, dann zum Vergleich hinzufügen
            If Matched = False Then
                LastUsedKey = LastUsedKey + 1
                ReDim Preserve ArrayVal(LastUsedKey)
                ReDim Preserve ArrayKey(LastUsedKey)
                ArrayVal(CInt(LastUsedKey)) = CStr(Array1(CInt(i)))
                ArrayKey(CInt(LastUsedKey)) = i
            End If
        Next
        Return LastUsedKey + 1
    End Function

    ' *************************************************************************************************
    ' *** Counting equal items in a string array                                                   ***
    ' *** *********************************************************************************************
    Public Function CalculateCounts_String(ByVal Array1() As String, MatchString As String) As Integer
        ' MatchString is an index into Array1 converted with CInt, not a text to search for. The
        ' function counts how many entries equal the entry at that index, including itself.
        ' Example: {"a","b","a"} with "2" compares against "a" and returns 2. A non-numeric
        ' MatchString makes CInt throw InvalidCastException.
        Dim iTotalCount As Long = 0
        Dim i As Long

        For i = 0 To UBound(Array1)
            If Array1(i) = Array1(CInt(MatchString)) Then
                iTotalCount = iTotalCount + 1
            End If
        Next
        Return iTotalCount
    End Function

    ' *************************************************************************************************
    ' *** Delete all files within a given directory.                                                ***
    ' *** *********************************************************************************************
    Public Sub DeleteFilesFromFolders(sourcePath As String)

        ' Only files directly in sourcePath are deleted; subfolders and their contents stay, and a
        ' missing folder is silently ignored.
        If System.IO.Directory.Exists(sourcePath) Then

            Dim files As String() = System.IO.Directory.GetFiles(sourcePath)

            For Each fileName As String In files

                ' remove Files.
                Dim path__1 As String = fileName
                ' The existence check skips a file that vanished after GetFiles took its snapshot.
                If System.IO.File.Exists(path__1) Then
                    System.IO.File.Delete(path__1)
                End If

            Next
        End If
    End Sub

    ' *************************************************************************************************
    ' *** Move files from one location to another                                                   ***
    ' *** *********************************************************************************************
    Public Sub MoveFiles(sourcePath As String, DestinationPath As String)

        ' Moves every file directly in sourcePath into DestinationPath, keeping each file name;
        ' subfolders are not touched.
        If System.IO.Directory.Exists(sourcePath) Then

            Dim files As String() = System.IO.Directory.GetFiles(sourcePath)

            ' If File.Move throws, for example because the target name already exists, the
            ' exception leaves the loop and the remaining files stay in sourcePath.
            For Each fileName As String In files

                ' Use static Path methods to extract only the file name from the path.
                If System.IO.File.Exists(fileName) Then
                    Dim strFilename As String = String.Empty
                    strFilename = System.IO.Path.GetFileName(fileName)

                    Dim destFile As String = String.Empty
                    ' The target is built by plain concatenation, so DestinationPath must end with
                    ' a directory separator: C:\out plus a.log would give C:\outa.log.
                    destFile = System.String.Concat(DestinationPath, strFilename)

                    ' Now move files from the one directory to another.
                    System.IO.File.Move(fileName, destFile)
                End If

            Next
        End If
    End Sub

    ' *************************************************************************************************
    ' *** Append into an existing array                                                             ***
    ' *** *********************************************************************************************
    Public Function AppendArray(Of T)(ByVal thisArray() As T, ByVal itemToAppend As T) As T()
        ' Nothing is treated as an empty array, so appending to Nothing yields a one-element
        ' array. Each call copies the whole array into a list and back, so the caller must use the
        ' returned array; the passed one is not changed.
        If thisArray Is Nothing Then
            thisArray = New T(-1) {}
        End If
        Dim arr As List(Of T) = thisArray.ToList()
        arr.Add(itemToAppend)
        Return arr.ToArray()
    End Function

    ' *************************************************************************************************
    ' *** Set of routines to save the current setting of each element within the setup to a file.   ***
    ' *** *********************************************************************************************
    Private Sub ProcessControlsSave(ByVal ctrlContainer As Control, ByVal w As StreamWriter)
        ' Writes one Name=value line per TextBox, CheckBox, RadioButton and ComboBox, visiting the
        ' controls in collection order and descending into child containers depth-first. CheckBox
        ' and RadioButton states are written as True or False. ProcessControlsRestore depends on
        ' exactly this order.
        For Each ctrl As Control In ctrlContainer.Controls
            If TypeOf ctrl Is TextBox Then
                Dim textBox As TextBox = CType(ctrl, TextBox)
                w.WriteLine(textBox.Name + "=" + textBox.Text)
            ElseIf TypeOf ctrl Is CheckBox Then
                Dim textBox As CheckBox = CType(ctrl, CheckBox)
                w.WriteLine(textBox.Name + "=" + CStr(textBox.Checked))
            ElseIf TypeOf ctrl Is RadioButton Then
                Dim sourceControl As RadioButton = CType(ctrl, RadioButton)
                w.WriteLine(sourceControl.Name + "=" + CStr(sourceControl.Checked))
            ElseIf TypeOf ctrl Is ComboBox Then
                Dim textBox As ComboBox = CType(ctrl, ComboBox)
                w.WriteLine(textBox.Name + "=" + textBox.Text)
            End If
            ' A control with children writes its own line first and then its children's lines.
            If ctrl.HasChildren Then
                ' Recursive call
                ProcessControlsSave(ctrl, w)
            End If
        Next
    End Sub

    Private Sub ProcessControlsRestore(ByVal ctrlContainer As Control, ByVal r As StreamReader)
        ' Reads the lines back by position, not by name: each supported control consumes the next
        ' line in the same traversal order as the save, and its value is applied only if the name
        ' in that line matches. If controls were added, removed or reordered since saving, the
        ' lines shift and later controls are skipped.
        Dim strValue() As String
        For Each ctrl As Control In ctrlContainer.Controls

            If TypeOf ctrl Is TextBox Then
                Dim textBox As TextBox = CType(ctrl, TextBox)
                strValue = Split(r.ReadLine, "=")
                If textBox.Name = strValue(0) Then
                    textBox.Text = strValue(1)
                End If
            ElseIf TypeOf ctrl Is CheckBox Then
                Dim textBox As CheckBox = CType(ctrl, CheckBox)
                strValue = Split(r.ReadLine, "=")
                If textBox.Name = strValue(0) Then
                    ' The text True or False is converted to Boolean implicitly; any other text
                    ' throws InvalidCastException.
                    textBox.Checked = strValue(1)
                End If
            ElseIf TypeOf ctrl Is RadioButton Then
                Dim sourceControl As RadioButton = CType(ctrl, RadioButton)
                strValue = Split(r.ReadLine, "=")
                If sourceControl.Name = strValue(0) Then
                    sourceControl.Checked = strValue(1)
                End If
            ElseIf TypeOf ctrl Is ComboBox Then
                Dim textBox As ComboBox = CType(ctrl, ComboBox)
                strValue = Split(r.ReadLine, "=")
                If textBox.Name = strValue(0) Then
                    textBox.Text = strValue(1)
                End If
            End If
            If ctrl.HasChildren Then
                ' Recursive call
                ProcessControlsRestore(ctrl, r)
            End If
        Next
    End Sub

    ' *************************************************************************************************
    ' *** Check if the readed value is filled and not empty.                                       ***
    ' *** *********************************************************************************************
    Public Function CheckValue(Wert As String) As String
        ' Returns the placeholder <NO VALUE> for an empty string and the input otherwise. For
        ' Nothing, reading Length throws; the error is written to the debug file and Nothing is
        ' returned.
        Try
            ' Wenn kein Wert eingetragen ist.
            If Wert.Length = 0 Then
                Return "<NO VALUE>"
            Else
                Return Wert
            End If
        Catch exp As Exception
            StoreDebugInfoFile("Function:  CheckValue - Message   : ", exp.Message)
            StoreDebugInfoFile("Function:  CheckValue - Source    : ", exp.Source)
            StoreDebugInfoFile("Function:  CheckValue - StackTrace: ", exp.StackTrace)
            Return Wert
        End Try
    End Function

    ' *************************************************************************************************
    ' *** Some stuff around the Systemregistry.                                                     ***
    ' *** *********************************************************************************************
    Public Sub RunAtStartup(ByVal ApplicationName As String, ByVal ApplicationPath As String)

        ' Adds ApplicationName, with ApplicationPath as its data, under the current user's Run
        ' key, which Windows reads at logon to start programs. CreateSubKey opens the key writable
        ' and creates it if needed, so SetValue works on rkey, and an existing value of the same
        ' name is overwritten. Any exception is swallowed, so a failure leaves no trace.
        Try
            Dim rkey As RegistryKey
            rkey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
            With rkey
                .OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                .SetValue(ApplicationName, ApplicationPath)
                .Close()
            End With
        Catch ex As Exception
        End Try

    End Sub

    Public Function RemoveAppPath(ByRef AppPfad As String) As String
        ' Replaces a path marker with a real folder: everything up to the end of App.Path is
        ' replaced by HOMEPath, or everything up to the end of AppData.Path by AppDataPath. Paths
        ' without a marker are only trimmed. AppPfad is ByRef, so the caller's variable changes as
        ' well.
        AppPfad = AppPfad.Trim
        If InStr(AppPfad, "App.Path") > 0 Then
            ' Example: "App.Path\logs" has the marker at position 1, Right(...,8) has length 8, so
            ' the last 13 - 8 = 5 characters "\logs" remain, and HOMEPath is put in front on the
            ' next line.
            AppPfad = Right(AppPfad, AppPfad.Length - Microsoft.VisualBasic.Right(AppPfad, InStr(AppPfad, "App.Path") + 7).Length)
            AppPfad = HOMEPath & AppPfad
        ElseIf InStr(AppPfad, "AppData.Path") > 0 Then
            AppPfad = Right(AppPfad, AppPfad.Length - Microsoft.VisualBasic.Right(AppPfad, InStr(AppPfad, "AppData.Path") + 11).Length)
            AppPfad = AppDataPath & AppPfad
        End If
        StoreDebugInfoFile("Function:  RemoveAppPath - ", "App path: " & AppPfad)

        Return AppPfad
    End Function

    Public Sub RemoveValue(ByVal ApplicationName As String)

        ' Deletes the Run entry named ApplicationName for the current user. Passing False avoids
        ' an error when the value is absent, and any other exception is swallowed.
        Try
            Dim rkey As RegistryKey
            rkey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
            With rkey
                .OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                .DeleteValue(ApplicationName, False)
                .Close()
            End With
        Catch ex As Exception
        End Try

    End Sub

    ' *************************************************************************************************
    ' *** Read Entry version from systemregistry.                                                   ***
    ' *** *********************************************************************************************
    Public Function ReadVersionValue() As String

        ' Reads the Version value through the registry helper class, from a key below Software in
        ' HKEY_LOCAL_MACHINE, and converts the returned object with CStr.
        Dim M_ClassRegistry As New btRegistyHandler.RegistyHandler
        Dim iHKEY As Integer
        Dim sPath As String
        Dim sEntry As String
        Dim sValue As String
        Dim sVersion As String

        iHKEY = HkeyEnum.HKEY_LOCAL_MACHINE
        sPath = "Software"
        sEntry = "dorvito technology\btLog File Anonymizer"
        sValue = "Version"

        sVersion = CStr(M_ClassRegistry.readValue(iHKEY, sPath, sEntry, sValue))

        Return sVersion
    End Function

    ' *************************************************************************************************
    ' *** Change the priority of processes. Especially for btOLFolderSync                          ***
    ' *** *********************************************************************************************
    ' Win32 priority classes of SetPriorityClass (kernel32)
    Public Enum HighPriority As Integer
        ''' <summary>
        ''' The values are passed unchanged as dwPriorityClass to SetPriorityClass.
        ''' </summary>
        ABOVE_NORMAL_PRIORITY_CLASS = 32768
        BELOW_NORMAL_PRIORITY_CLASS = 16384
        HIGH_PRIORITY_CLASS = 128
        IDLE_PRIORITY_CLASS = 64
        NORMAL_PRIORITY_CLASS = 32
        REALTIME_PRIORITY_CLASS = 256
    End Enum

    ''' <summary>
    ''' Changes the priority class of the process behind hProcess; SetPriority ignores the Boolean
    ''' result.
    ''' </summary>
    Private Declare Function SetPriorityClass Lib "kernel32" (ByVal hProcess As IntPtr, ByVal dwPriorityClass As Integer) As Boolean

    Public Sub SetPriority()
        ' Reads two settings from the ini file through SucheKeyInSYSDirect, which leaves the found
        ' value in SuchKeyValue(1). Each value must be taken right after its lookup, because the
        ' next lookup overwrites it.
        Dim clsSelfmadeClass As New cls_SelfmadeClass
        Dim monitor As Boolean
        Dim PriorityLevel As String

        clsSelfmadeClass.SucheKeyInSYSDirect("General", "SetPriority", SuchKeyValue, IniFileName)
        ' The text is converted to Boolean implicitly, so it must read True, False or a number;
        ' other text throws.
        monitor = SuchKeyValue(1)
        clsSelfmadeClass.SucheKeyInSYSDirect("General", "PriorityLevel", SuchKeyValue, IniFileName)
        PriorityLevel = SuchKeyValue(1)

        If monitor Then
            Dim pprocess() As Process

            pprocess = Process.GetProcesses

            ' Only the first process with the name checked here gets the new priority, because
            ' each branch leaves the loop after one call. An unknown PriorityLevel matches no
            ' branch and changes nothing. Reading p.Handle needs access rights to that process and
            ' can throw otherwise.
            For Each p In pprocess
                If p.ProcessName = "btOLFolderSync" Then
                    If PriorityLevel = "AboveNormal" Then
                        SetPriorityClass(p.Handle, HighPriority.ABOVE_NORMAL_PRIORITY_CLASS)
                        Exit For
                    ElseIf PriorityLevel = "BelowNormal" Then
                        SetPriorityClass(p.Handle, HighPriority.BELOW_NORMAL_PRIORITY_CLASS)
                        Exit For
                    ElseIf PriorityLevel = "High" Then
                        SetPriorityClass(p.Handle, HighPriority.HIGH_PRIORITY_CLASS)
                        Exit For
                    ElseIf PriorityLevel = "Idle" Then
                        SetPriorityClass(p.Handle, HighPriority.IDLE_PRIORITY_CLASS)
                        Exit For
                    ElseIf PriorityLevel = "Normal" Then
                        SetPriorityClass(p.Handle, HighPriority.NORMAL_PRIORITY_CLASS)
                        Exit For
                    ElseIf PriorityLevel = "RealTime" Then
                        SetPriorityClass(p.Handle, HighPriority.REALTIME_PRIORITY_CLASS)
                        Exit For
                    End If
                End If
            Next
        End If

    End Sub

    ' *************************************************************************************************
    ' *** Changing two parameters.                                                                  ***
    ' *** *********************************************************************************************
    Public Sub Swap(Of T)(ByRef d1 As T, ByRef d2 As T)
        ' Exchanges the two caller variables through the temporary d3.
        Dim d3 As T
        d3 = d2
        d2 = d1
        d1 = d3
    End Sub

    ' *************************************************************************************************
    ' *** Removes an element from the array with the pre-defined ITEM value.                        ***
    ' *** *********************************************************************************************
    Public Function RemoveAt(Of T)(ByVal arr As T(), ByVal index As Integer) As T()
        ' Returns a new array without the element at index; the input array is not changed.
        ' Example: five elements 0..4 and index 2 give arrLen 4 and an output of four slots. The
        ' first copy takes elements 0 and 1, and the second copies uBound - index = 2 elements
        ' from position 3 into slots 2 and 3.
        Dim uBound As Integer = arr.GetUpperBound(0)
        Dim lBound As Integer = arr.GetLowerBound(0)
        Dim arrLen As Integer = uBound - lBound

        ' Out-of-range indexes are rejected before any copy; an empty input has uBound -1, so
        ' every index throws.
        If index < lBound OrElse index > uBound Then
            Throw New   _
                ArgumentOutOfRangeException( _
                  String.Format("Index must be from {0} to {1}.", lBound, uBound))

        End If

        ' Create an array 1 element less than the input array.
        Dim outArr(arrLen - 1) As T

        ' Copy the first part of the input array.
        Array.Copy(arr, 0, outArr, 0, index)

        ' Copy the last part of the input array.
        Array.Copy(arr, index + 1, outArr, index, uBound - index)

        Return outArr
    End Function

    ' *************************************************************************************************
    ' *** Show the status within the status bar of the ANONYMIZER application window.              ***
    ' *** Additional shows a ballon information, if not complete in tray mode.                     ***
    ' *** *********************************************************************************************
    Public Sub WriteStatus(ByVal status As String, Optional ByVal AddNewLine As Boolean = False)
        ' Shows status in the main form's status label, either replacing the text or appending it
        ' on a new line. It repeats the status as a tray balloon, logs the label text to the debug
        ' file, then pauses for MessageDelay milliseconds so the message can be read.
        Try
            With frm_LogFileAnonymizer
                If AddNewLine Then
                    .ToolStripStatusLabel1.Text &= vbCrLf & status
                Else
                    .ToolStripStatusLabel1.Text = status
                End If
                .ToolStripStatusLabel1.Invalidate()

                ShowBalloonInformation(.NotifyIcon1, status)
                frm_LogFileAnonymizer.Refresh()
                StoreDebugInfoFile("Sub: WriteStatus - Message: ", .ToolStripStatusLabel1.Text)

            End With

            ' Sleep blocks the UI thread; the following FA_DoEvents lets queued messages run
            ' afterwards.
            System.Threading.Thread.Sleep(MessageDelay)
            FA_DoEvents()

        Catch ex As Exception
            ' Errors are only printed and logged, so a status failure never stops the caller.
            Debug.Print(ex.Message)
            StoreDebugInfoFile("Sub: WriteStatus - Message: ", ex.Message)
        End Try
    End Sub

    ' *************************************************************************************************
    ' *** Start of DOS shells inside the application                                                ***
    ' *** *********************************************************************************************
    Public Sub RunCommandCom(ByVal command As String, ByVal arguments As String, ByVal permanent As Boolean)
        ' Starts cmd.exe with command and arguments and returns right away without waiting. When
        ' permanent is True, /K keeps the console open after the command; otherwise /C closes it.
        ' Example: command "dir", arguments "C:\" and permanent False build " /C dir C:\".
        Dim pProcess As System.Diagnostics.Process = New System.Diagnostics.Process()
        Dim pStartInfo As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo()
        pStartInfo.Arguments = " " + If(permanent = True, "/K", "/C") + " " + command + " " + arguments
        pStartInfo.FileName = "cmd.exe"
        pProcess.StartInfo = pStartInfo
        pProcess.Start()
    End Sub

End Module
