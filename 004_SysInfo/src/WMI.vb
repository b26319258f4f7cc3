''' <summary>
''' Reads hardware and operating system values from Windows Management Instrumentation through
''' late-bound COM objects obtained with GetObject, and returns them as strings. Each function opens
''' its own service connection, runs a WQL query or instance enumeration, and walks the returned
''' collection. No state is shared, so the functions can be called in any order. Multi-instance
''' results are joined with semicolons, except MACAddress, which returns a single value.
''' </summary>
Public Class WMI


    Public Function GetCPUData(func As Integer, Optional strComputerName As String = ".") As String

        ' Because errors are ignored, a failed connection or query returns the empty or partially
        ' built string instead of raising an exception.
        On Error Resume Next

        Dim CPUs As String = String.Empty

        Dim objWMIService As Object
        Dim objItems As Object
        Dim objItem As Object

        Dim strWMI As String = ""
        Dim strQuery As String = "Select * from Win32_Processor"



        ' "." addresses the local machine; any other name targets that host's root\cimv2
        ' namespace.
        strWMI = "winmgmts:\\" & strComputerName & "\root\cimv2"
        objWMIService = GetObject(strWMI)

        objItems = objWMIService.ExecQuery(strQuery)

        For Each objItem In objItems
            ' func chooses the property: 1 DeviceID, 2 Name, 3 MaxClockSpeed, 4 ProcessorId; any
            ' other value leaves the result empty. Each value keeps a trailing semicolon, so two
            ' processors with func 3 give "2400;2400;".
            If func = 1 Then

                Debug.Print("Prozessor   : " & objItem.DeviceID)
                CPUs = CPUs & objItem.DeviceID & ";"

            ElseIf func = 2 Then

                Debug.Print("  Name      : " & objItem.Name)
                CPUs = CPUs & objItem.Name & ";"

            ElseIf func = 3 Then

                Debug.Print("  Takt (MHz): " & objItem.MaxClockSpeed)
                CPUs = CPUs & objItem.MaxClockSpeed & ";"

            ElseIf func = 4 Then
                Debug.Print("  CPU ID    : " & objItem.ProcessorId)
                CPUs = CPUs & objItem.ProcessorId & ";"
            End If
        Next

        GetCPUData = CPUs

    End Function

    Public Function MACAddress() As String

        ' Any error, including a missing WMI service, jumps to Fehler and returns the message text
        ' instead of an address.
        On Error GoTo Fehler

        Dim objWMIService As Object
        Dim objItems As Object
        Dim objItem As Object

        Dim strList(0) As String
        Dim intIndex As Short

        objWMIService = GetObject("winmgmts:")
        objItems = objWMIService.ExecQuery("SELECT MACAddress " _
                                           & "FROM Win32_NetworkAdapter " _
                                           & "WHERE ((MACAddress Is Not NULL) AND (Manufacturer <> '" _
                                           & "Microsoft" & "'))")

        For Each objItem In objItems
            ' ReDim without Preserve clears earlier entries, so only the newest slot holds a
            ' value; after three adapters intIndex is 3 and the last adapter's address is
            ' returned. With no adapters, intIndex stays 0 and the unset slot 0 is returned.
            ReDim strList(UBound(strList) + 1)
            intIndex = UBound(strList)
            strList(intIndex) = objItem.MACAddress
        Next

        MACAddress = strList(intIndex)

        Exit Function

Fehler:

        MACAddress = "Fehler! WMI ist nicht vorhanden"

    End Function

    Public Function SystemSerialNumber() As String

        Dim service = GetObject("WinMgmts:")
        Dim strSerialNo As String = ""

        For Each mObject In service.InstancesOf("Win32_BaseBoard")
            strSerialNo = strSerialNo & mObject.SerialNumber & ";"
        Next

        ' Drops the final semicolon, so "A;B;" becomes "A;B"; with no instances the string stays
        ' empty.
        If strSerialNo.Length > 0 Then
            strSerialNo = strSerialNo.Substring(0, strSerialNo.Length - 1)
        End If

        Return strSerialNo


    End Function
    Public Function CpuId() As String

        Dim strHost As String
        strHost = "."


        ' The impersonate level runs the query with the caller's identity.
        Dim service = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & strHost & "\root\cimv2")
        Dim colItems = service.ExecQuery("Select * from Win32_Processor")
        Dim strProcessorId As String = ""

        For Each mObject In colItems
            strProcessorId = strProcessorId & mObject.ProcessorId & ";"
        Next

        If strProcessorId.Length > 0 Then
            strProcessorId = strProcessorId.Substring(0, strProcessorId.Length - 1)
        End If

        Return strProcessorId

    End Function

    Public Function GetOSVersion() As String

        Dim strHost As String
        strHost = "."

        Dim service = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & strHost & "\root\cimv2")
        Dim colItems = service.ExecQuery("Select * from Win32_OperatingSystem")
        Dim strProductVersion As String = ""

        For Each mObject In colItems
            ' The trailing semicolon is kept here, so one instance with version V returns "V;".
            strProductVersion = strProductVersion & mObject.version & ";"
        Next

        Return strProductVersion

    End Function

End Class
