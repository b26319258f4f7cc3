Option Strict Off
Imports btLogging.btLogging
Imports System.IO
Imports VB = Microsoft.VisualBasic

Public Class LMC
    Private mApplName As String 'Local copy
    Private mApplVersion As String 'Local copy
    Private mUser As String 'Local copy
    Private mCompany As String 'Local copy
    Private mSerialNo As String 'Local copy
    Private mVolSerialNo As String 'Local copy
    ''' <summary>
    ''' Raw expiration text as read from the licence file or set through strExpDate. GenLicence and
    ''' CreateEmptyLicenceFile convert it with CDate, so it must parse as a date in the current
    ''' culture or be empty in GenLicence.
    ''' </summary>
    Private m_strExpDate As String
    ''' <summary>
    ''' Holds the CDate result of m_strExpDate turned back into text by the String property. This
    ''' text feeds the licence number and is written as ExpirationDate, so the number depends on how
    ''' the current culture formats dates.
    ''' </summary>
    Private mExpDate As String 'Local copy
    Private mExecLimit As String 'Local copy
    Private mLicenceModel As String 'Local copy
    Private mLicenceType As String 'Local copy
    Private mMatchType As String 'Local copy
    Private mLizenzNr As String 'Local copy
    ''' <summary>
    ''' The value is stored as Decimal but exposed through a String property. Under Option Strict
    ''' Off the conversions are implicit, so setting non-numeric text throws an exception.
    ''' </summary>
    Private mFactor1 As Decimal 'Local copy
    Private mFactor2 As Decimal 'Local copy
    Private mGenericVolSerialNo As String 'Local copy

    ''' <summary>
    ''' Path of the licence file that every SucheKeyInSYSDirect and PutKeyInSYSDirect call in this
    ''' class reads or writes.
    ''' </summary>
    Private mLicenceFile As String 'Internal copy
    Private mIPaddr As String
    Private mServerName As String
    Private mID As String
#Region "API Constants"
    ''' <summary>
    ''' Standard Windows registry root key handles. CreateEmptyLicenceFile passes HKEY_LOCAL_MACHINE
    ''' to RegClass.GetKeyValue.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT = &H80000000
    Public Const HKEY_CURRENT_USER = &H80000001
    Public Const HKEY_LOCAL_MACHINE = &H80000002
    Public Const HKEY_USERS = &H80000003
    Public Const HKEY_CURRENT_CONFIG = &H80000004
#End Region

    Property ApplName() As String
        Get
            ApplName = mApplName
        End Get
        Set(ByVal Value As String)
            mApplName = Value
        End Set
    End Property

    Property ApplVersion() As String
        Get
            ApplVersion = mApplVersion
        End Get
        Set(ByVal Value As String)
            mApplVersion = Value
        End Set
    End Property

    Property User() As String
        Get
            User = mUser
        End Get
        Set(ByVal Value As String)
            mUser = Value
        End Set
    End Property

    Property Company() As String
        Get
            Company = mCompany
        End Get
        Set(ByVal Value As String)
            mCompany = Value
        End Set
    End Property

    Property SerialNo() As String
        Get
            SerialNo = mSerialNo
        End Get
        Set(ByVal Value As String)
            mSerialNo = Value
        End Set
    End Property

    Property VolSerialNo() As String
        Get
            VolSerialNo = mVolSerialNo
        End Get
        Set(ByVal Value As String)
            mVolSerialNo = Value
        End Set
    End Property

    Property strExpDate() As String
        Get
            strExpDate = m_strExpDate
        End Get
        Set(ByVal Value As String)
            m_strExpDate = Value
        End Set
    End Property

    Property ExpDate() As String
        Get
            ExpDate = mExpDate
        End Get
        Set(ByVal Value As String)
            mExpDate = Value
        End Set
    End Property

    Property ExecLimit() As String
        Get
            ExecLimit = mExecLimit
        End Get
        Set(ByVal Value As String)
            mExecLimit = Value
        End Set
    End Property

    Property LicenceModel() As String
        Get
            LicenceModel = mLicenceModel
        End Get
        Set(ByVal Value As String)
            mLicenceModel = Value
        End Set
    End Property

    Property LicenceType() As String
        Get
            LicenceType = mLicenceType
        End Get
        Set(ByVal Value As String)
            mLicenceType = Value
        End Set
    End Property

    Property MatchType() As String
        Get
            MatchType = mMatchType
        End Get
        Set(ByVal Value As String)
            mMatchType = Value
        End Set
    End Property

    Property LizenzNr() As String
        Get
            LizenzNr = mLizenzNr
        End Get
        Set(ByVal Value As String)
            mLizenzNr = Value
        End Set
    End Property

    ''' <summary>
    ''' Factor1 and Factor2 scale the mixed number in GenLicence, so they must be set before it
    ''' runs. Factor2 is a divisor there and must be non-zero.
    ''' </summary>
    Property Factor1() As String
        Get
            Factor1 = mFactor1
        End Get
        Set(ByVal Value As String)
            mFactor1 = Value
        End Set
    End Property

    Property Factor2() As String
        Get
            Factor2 = mFactor2
        End Get
        Set(ByVal Value As String)
            mFactor2 = Value
        End Set
    End Property

    Property GenericVolSerialNo() As String
        Get
            GenericVolSerialNo = mGenericVolSerialNo
        End Get
        Set(ByVal Value As String)
            mGenericVolSerialNo = Value
        End Set
    End Property

    Property LicenceFile() As String
        Get
            LicenceFile = mLicenceFile
        End Get
        Set(ByVal Value As String)
            mLicenceFile = Value
        End Set
    End Property

    Property IPaddr() As String
        Get
            IPaddr = mIPaddr
        End Get
        Set(ByVal Value As String)
            mIPaddr = Value
        End Set
    End Property

    Property ServerName() As String
        Get
            ServerName = mServerName
        End Get
        Set(ByVal Value As String)
            mServerName = Value
        End Set
    End Property

    Property ID() As String
        Get
            ID = mID
        End Get
        Set(ByVal Value As String)
            mID = Value
        End Set
    End Property

    Dim Msg As String 'to display messages

    ''' <summary>
    ''' With func 0, builds the licence number from the current properties and writes the file. With
    ''' func 1, reads the file, checks the date window and run counter, recomputes the number and
    ''' compares it with the stored LicenceNo. The return codes are 2 for outside the date window, 3
    ''' for the counter over its limit, 1 for a mismatch and 0 otherwise; func 0 never assigns the
    ''' result, so it returns 0.
    ''' </summary>
    Public Function GenLicence(ByVal func As Short, ByVal DebugFlag As Boolean) As Short
        Dim campos As Long
        Dim tcampos As String = ""
        Dim EingabeGrenze As Short
        Dim tVolSerialNo As String = ""
        Dim tLicNo As String = ""

        Dim sLizenzNr As String = "" 'General String Handling
        Dim hilfs2 As String = "" 'decoded characters

        LICGEN1.DebugOutputOn = DebugFlag

        Dim calli As Long
        Dim ilmc As Short 'Anzahl der Iterationen
        Dim ExecLimit As Short 'Anzahl der erlaubten Ausfuehrungen durch laufende Programme
        Dim Reg As RegClass 'RegistryAccess function
        Dim ctr As Short

        ' In mode 0 nothing is read and the caller's properties are used as they stand.
        If func = 0 Then
            'Das Ergebnis wird in die Licence File zurueck geschrieben.
        ElseIf func = 1 Then
            'Sucht den mitgelieferten Lizenz Nummer.
            StoreDebugInfo("Function:  GenLicence - mLicenceFile: ", mLicenceFile, "", "", "", "")
            ' Each lookup leaves its value in element 1 of the shared LICGEN1.SuchkeyValue array,
            ' which is copied into a field straight away before the next lookup overwrites it.
            SucheKeyInSYSDirect(mApplName & " - Licence", "Name", LICGEN1.SuchkeyValue, mLicenceFile)
            mUser = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "Company", LICGEN1.SuchkeyValue, mLicenceFile)
            mCompany = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "SerialNo", LICGEN1.SuchkeyValue, mLicenceFile)
            mSerialNo = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "ExpirationDate", LICGEN1.SuchkeyValue, mLicenceFile)
            ' A missing expiration date becomes today, which always lies inside the 30-day window
            ' below. A missing ExecutionsLimit becomes "0".
            If LICGEN1.SuchkeyValue(1) = "" Then LICGEN1.SuchkeyValue(1) = Format(Now, "dd.MM.yyyy")
            m_strExpDate = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "ExecutionsLimit", LICGEN1.SuchkeyValue, mLicenceFile)
            If LICGEN1.SuchkeyValue(1) = "" Then LICGEN1.SuchkeyValue(1) = "0"
            mExecLimit = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "LicenceType", LICGEN1.SuchkeyValue, mLicenceFile)
            mLicenceType = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "MatchType", LICGEN1.SuchkeyValue, mLicenceFile)
            mMatchType = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "VolumeSerialNo", LICGEN1.SuchkeyValue, mLicenceFile)
            mVolSerialNo = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "LicenceNo", LICGEN1.SuchkeyValue, mLicenceFile)
            tLicNo = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "Application", LICGEN1.SuchkeyValue, mLicenceFile)
            ' mApplName is replaced by the file's Application value here, and the next lookup
            ' builds its section name from this new value.
            mApplName = LICGEN1.SuchkeyValue(1)
            SucheKeyInSYSDirect(mApplName & " - Licence", "ApplicationVersion", LICGEN1.SuchkeyValue, mLicenceFile)
            mApplVersion = LICGEN1.SuchkeyValue(1)

            StoreDebugInfo("Function:  GenLicence - mUser: ", mUser, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - mCompany: ", mCompany, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - mSerialNo: ", mSerialNo, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - m_strExpDate: ", m_strExpDate, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - mExecLimit: ", mExecLimit, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - mLicenceType: ", mLicenceType, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - mMatchType: ", mMatchType, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - mVolSerialNo: ", mVolSerialNo, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - tLicNo: ", tLicNo, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - mApplName: ", mApplName, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - mApplVersion: ", mApplVersion, "", "", "", "")

            'Vordefinierte Begrenzung der Lizenz
            'We want to use a few days before the desired expiration date
            'so we are working with a lower bound and an upper bound for first use
            'today must be inbetween the bounds
            Dim BisDatum As Date = CDate(m_strExpDate)
            ' The window runs from 30 days before the expiration date up to that date. For
            ' example, with expiration 40 days ahead, VonBound is 10 days ahead, today is before
            ' it and the function returns 2; with expiration 5 days ahead it passes.
            LICGEN1.VonBound = Format(Date.FromOADate(BisDatum.ToOADate - 30), "dd.MM.yyyy")
            Dim VergleichsWert As String = Format(Today(), "dd.MM.yyyy") 'For checking against From and To Bounds
            ' BisBound is written with CStr in the current culture, while VonBound uses the fixed
            ' dd.MM.yyyy pattern. Both are parsed again by IsDate and CDate in CheckDateBoundary.
            LICGEN1.BisBound = CStr(BisDatum)

            StoreDebugInfo("Function:  GenLicence - VonBound: ", LICGEN1.VonBound, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - VergleichsWert: ", VergleichsWert, "", "", "", "")
            StoreDebugInfo("Function:  GenLicence - BisBound: ", LICGEN1.BisBound, "", "", "", "")
            EingabeGrenze = CheckDateBoundary(VergleichsWert)
            ' The zero date produced from "00:00:00" is excluded from the date check.
            If EingabeGrenze = 0 And BisDatum <> CDate("00:00:00") Then
                GenLicence = 2 'entspricht Fehlercode 1
                Exit Function
            End If

            Reg = New RegClass
            ' Reads the run counter stored under Internal\ExecLimit through RegClass. An empty
            ' value counts as 0.
            Reg.SucheKeyInRegDirect("Internal", "ExecLimit", 0, LICGEN1.SuchkeyValue)
            StoreDebugInfo("Function:  GenLicence - SuchKeyValue(1): ", LICGEN1.SuchkeyValue(1), "", "", "", "")
            If LICGEN1.SuchkeyValue(1) = "" Then LICGEN1.SuchkeyValue(1) = "0"
            ilmc = LICGEN1.SuchkeyValue(1)
            ' With an ExecutionsLimit of 0, any counter of 1 or more fails here. A counter of 2
            ' against a limit of 5 passes.
            If ilmc > CShort(mExecLimit) Then
                GenLicence = 3
                Exit Function
            End If
        End If

        ' An empty date becomes "00:00:00" so CDate can still convert it. In mode 0 this applies
        ' to the value set through strExpDate.
        If m_strExpDate = "" Then m_strExpDate = "00:00:00"
        ExpDate = CDate(m_strExpDate)
        If mLicenceType = "" Then mLicenceType = 0

        'Die einzelnen Uhrzeit Felder von Computer ,die aufgerujfen ist,
        'werden benoetigt um an Ende eine eigene Lizenz Nummer zu generieren.
        mLizenzNr = ""
        ' Each of seven fields is reduced to a decimal checksum, and the checksums are
        ' concatenated in this fixed order. Changing the order or the set of fields changes every
        ' licence number.
        For ctr = 1 To 7
            Select Case ctr
                Case 1
                    sLizenzNr = mVolSerialNo
                Case 2
                    sLizenzNr = mExpDate
                Case 3
                    sLizenzNr = mUser
                Case 4
                    sLizenzNr = mCompany
                Case 5
                    sLizenzNr = mSerialNo
                Case 6
                    sLizenzNr = mExecLimit
                Case 7
                    sLizenzNr = mMatchType
            End Select

            calli = 0
            ExecLimit = 0

            ' A field that is empty or only spaces adds "0". Trailing spaces stop the loop once
            ' the rest trims to empty, so they do not count.
            Do
                If Trim(sLizenzNr) = "" Then
                    Exit Do
                End If
                hilfs2 = Left(sLizenzNr, 1)
                sLizenzNr = Right(sLizenzNr, Len(sLizenzNr) - 1)
                ExecLimit = ExecLimit + 1
                ' Each character code is weighted by its 1-based position. For "AB" the sum is
                ' 65*1 + 66*2 = 197, and "197" is appended.
                calli = calli + Asc(hilfs2) * ExecLimit
                If Len(sLizenzNr) = 0 Then
                    Exit Do
                End If
            Loop
            mLizenzNr = mLizenzNr & calli
            If ctr = 7 Then
                Exit For
            End If
        Next

        StoreDebugInfo("Function:  GenLicence - mLizenzNr: ", mLizenzNr, "", "", "", "")

        Debug.WriteLine("before MixupLicenceString: " & mLizenzNr)
        ' Scrambles the digit string in seven rounds; see MixupLicenceString.
        mLizenzNr = MixupLicenceString(mLizenzNr, 7)
        Debug.WriteLine("after MixupLicenceString: " & mLizenzNr)

        Debug.WriteLine("before: " + mLizenzNr)
        ' Left-pads with zeros to 15 characters and keeps only the rightmost 15. Longer mixed
        ' strings lose their leading digits, and the result always fits a Long.
        mLizenzNr = Right(New String("0"c, 15) + mLizenzNr, 15)
        Debug.WriteLine("after: " + mLizenzNr)

        ' The calculation runs on implicitly converted values and is rounded when stored in the
        ' Long. With Factor1 3, Factor2 2 and 000000000001234 the result is 2*3*1234/2 = 3702.
        campos = 2 * Factor1 * CLng(mLizenzNr) / Factor2
        tcampos = campos
        If tcampos <> "0" Then tcampos = CLng(tcampos)

        ' The final number is again zero-padded to 15 digits. This is the form stored as LicenceNo
        ' and compared in mode 1.
        tcampos = Right(New String("0"c, 15) + tcampos, 15)

        StoreDebugInfo("Function:  GenLicence - Factor1: ", Factor1, "", "", "", "")
        StoreDebugInfo("Function:  GenLicence - Factor2: ", Factor2, "", "", "", "")

        Debug.WriteLine(tcampos)
        If func = 0 Then
            mLizenzNr = tcampos
        ElseIf func = 1 Then
            StoreDebugInfo("Function:  GenLicence - sLicNo/tLicNo/VolSerialNo/GenericVolSerialNo : ", tcampos & "/" & tLicNo & "/" & tVolSerialNo & "/" & GenericVolSerialNo, "", "", "", "")
            ' Both inequalities must hold for the result to be 1; if either side matches, the
            ' result is 0.
            If tcampos <> tLicNo And tVolSerialNo <> GenericVolSerialNo Then
                GenLicence = 1 'entspricht Fehlercode 5
            Else
                GenLicence = 0
            End If
        End If

        StoreDebugInfo("Function:  GenLicence - GenLicence: ", GenLicence, "", "", "", "")

        'Wir buchen den lizenz nr im registry
        'Wenn die addierter Wert groesser als mexecLimit (EIT.exe), 
        'dann kann Programm nicht aufgemacht wird.
        If func = 0 Then
            WriteLicenceFile(mApplName, mApplVersion, mUser, mCompany, mSerialNo, mExpDate, mExecLimit, mLicenceModel, mLicenceType, mMatchType, mVolSerialNo, mLizenzNr, "noOEM", mIPaddr, mServerName, mID)
        ElseIf func = 1 And GenLicence = 1 Then
            ' The registry run counter is raised and written back only after a mismatch in mode 1.
            ilmc = ilmc + 1
            Dim Reg1 As RegClass
            Reg1 = New RegClass
            Reg1.PutKeyInRegDirect("Internal", "ExecLimit", CStr(ilmc))
        End If

    End Function

    ''' <summary>
    ''' Collects machine and user data according to MatchType and writes a licence file with
    ''' whatever mLizenzNr currently holds. strExpDate and MatchType must already be set, because
    ''' both are converted at the start.
    ''' </summary>
    Public Sub CreateEmptyLicenceFile()
        Dim KeyPadName As String
        Dim KeyPadHeight As Integer
        Dim Major As Short
        Dim Minor As Short
        Dim Os As String = ""
        Dim Sys As New Systeem
        Dim VolInfos As New VolInfo
        Dim WmiInfo As New WMI


        ' Throws an exception if m_strExpDate is not a valid date.
        ExpDate = CDate(m_strExpDate)
        'according to Lizenztyp assign different Volume Serials
        If CShort(mMatchType) = 0 Then
            mVolSerialNo = "" 'don't match at all Volume Serials
        ElseIf CShort(mMatchType) = 1 Then
            mVolSerialNo = VolInfos.VolSerialNo
        ElseIf CShort(mMatchType) = 2 Then
            mVolSerialNo = WmiInfo.GetCPUData(4, ".")
        ElseIf CShort(mMatchType) = 3 Then
            mVolSerialNo = WmiInfo.MACAddress
        ElseIf CShort(mMatchType) = 4 Then
            mVolSerialNo = "n/a"
        ElseIf CShort(mMatchType) = 5 Then
            mVolSerialNo = "n/a"
        End If

        ' mUser takes the login name here. The registry reads below target the User and Company
        ' properties.
        KeyPadName = Sys.ComputerName
        mUser = Sys.UserName
        If mLicenceType = "" Then mLicenceType = 0
        If Me.mMatchType = "" Then Me.mMatchType = 0

        ' The reported OS name picks the registry branch: the listed names and any name containing
        ' WinNT use "Windows NT", and everything else uses "Windows".
        Sys.WinVer(Major, Minor, Os, "")
        If Os = "Windows 7" Or Os = "Windows Vista" Or
        Os = "Windows XP" Or Os = "Windows 2000" Or
        Os = "Windows 10" Or InStr(Os, "WinNT") <> 0 Then
            Os = "Windows NT"
        Else
            Os = "Windows"
        End If

        ' Registered owner and organization are read from the CurrentVersion key of that branch
        ' under HKEY_LOCAL_MACHINE.
        Dim Reg As New RegClass

        'Read the Username from the Registry
        Reg.GetKeyValue(HKEY_LOCAL_MACHINE, "Software\Microsoft\" & Os & "\CurrentVersion", "RegisteredOwner", Me.User)
        'Read the Company from the Registry
        Reg.GetKeyValue(HKEY_LOCAL_MACHINE, "Software\Microsoft\" & Os & "\CurrentVersion", "RegisteredOrganization", Me.Company)

        Sys.SystemInfo(0, 0, 0, KeyPadHeight)

        WriteLicenceFile(mApplName, mApplVersion, mUser, mCompany, mSerialNo, mExpDate, mExecLimit, mLicenceModel, mLicenceType, mMatchType, mVolSerialNo, mLizenzNr, "noOEM", mIPaddr, mServerName, mID)
    End Sub

    ''' <summary>
    ''' Writes every licence entry into the section named after the field mApplName, not the
    ''' ApplName argument. GenLicence reads from the same section name, so the two must agree.
    ''' </summary>
    Public Sub WriteLicenceFile(ByVal ApplName As String, ByVal ApplVersion As String, ByVal UserName As String, ByVal Company As String, ByVal SerialNo As String, ByVal ExpirationDate As String, ByVal ExecLimit As String, ByVal LicenceModel As String, ByVal LicenceType As String, ByVal MatchType As String, ByVal VolumeSerialNo As String, ByVal LicenceNo As String, ByVal OEMType As String, ByVal IPaddr As String, ByVal ServerName As String, ByVal ID As String)
        Dim FileHandle As Short

        ' A new file starts with a single semicolon comment line before any keys are written. An
        ' existing file is kept and its keys are written again.
        If Not IO.File.Exists(mLicenceFile) Then
            FileHandle = FreeFile()
            FileOpen(FileHandle, mLicenceFile, OpenMode.Output)
            PrintLine(FileHandle, "; This is the application licence file.")
            FileClose(FileHandle)
        End If

        ' Records today's date as dd.MM.yyyy; converting to and back from OLE automation form
        ' leaves the date unchanged.
        PutKeyInSYSDirect(mApplName & " - Licence", "CreationDate", Format(Date.FromOADate(Today.ToOADate), "dd.MM.yyyy"), mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "Application", ApplName, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "ApplicationVersion", ApplVersion, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "Name", UserName, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "Company", Company, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "SerialNo", SerialNo, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "ExpirationDate", ExpirationDate, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "ExecutionsLimit", ExecLimit, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "LicenceModel", LicenceModel, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "LicenceType", LicenceType, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "MatchType", MatchType, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "VolumeSerialNo", VolumeSerialNo, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "LicenceNo", LicenceNo, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "OEMType", OEMType, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "IPaddress", IPaddr, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "ServerName", ServerName, mLicenceFile)
        PutKeyInSYSDirect(mApplName & " - Licence", "ID", ID, mLicenceFile)

    End Sub

    ''' <summary>
    ''' Returns the longest argument. On equal length num2 beats num1, and num3 wins only when it is
    ''' strictly longer.
    ''' </summary>
    Public Function MaxStringLen(ByRef num1 As String, ByRef num2 As String, Optional ByRef num3 As String = "") As String

        If Len(num1) > Len(num2) Then
            MaxStringLen = num1
        Else
            MaxStringLen = num2
        End If
        If Len(MaxStringLen) < Len(num3) Then
            MaxStringLen = num3
        End If
    End Function

    ''' <summary>
    ''' Each round splits the digits at half length, left-pads both halves with zeros and
    ''' interleaves them character by character. The string grows each round, and GenLicence then
    ''' keeps only its last 15 characters.
    ''' </summary>
    Public Function MixupLicenceString(ByVal LizenzNr As String, ByVal NoOfTimes As Short) As String
        Dim i As Short
        Dim k As Short
        Dim Left As String
        Dim Right As String

        LizenzNr = mLizenzNr
        For k = 1 To NoOfTimes

            ' For an odd length the right half gets the extra character: "12345" splits into "12"
            ' and "345".
            Left = VB.Left(LizenzNr, Len(LizenzNr) \ 2)
            Right = VB.Mid(LizenzNr, Len(Left) + 1)
            'At this point the left and the right part must have the same
            '(maximum) length to be mixed and reconstructed back properly
            Left = New String("0"c, Len(MaxStringLen(Left, Right))) & Left
            Left = Microsoft.VisualBasic.Right(Left, Len(MaxStringLen(Left, Right)))

            Right = New String("0"c, Len(MaxStringLen(Left, Right))) & Right
            Right = Microsoft.VisualBasic.Right(Right, Len(MaxStringLen(Left, Right)))

            LizenzNr = ""

            ' Mid returns "" past the end of the shorter half, so the remaining characters of the
            ' longer half are appended one by one.
            For i = 1 To Len(MaxStringLen(Left, Right))
                LizenzNr = LizenzNr & VB.Mid(Left, i, 1)

                LizenzNr = LizenzNr & VB.Mid(Right, i, 1)

            Next i

        Next k

        MixupLicenceString = LizenzNr

    End Function

    ''' <summary>
    ''' Returns 2 when VergleichsWert lies from VonBound through BisBound, counted in whole days. It
    ''' returns 0 when the date is outside that range or when any of the three values fails IsDate,
    ''' since the Short result starts at 0.
    ''' </summary>
    Public Function CheckDateBoundary(ByRef VergleichsWert As String) As Short

        ' Parsing here follows the current culture, so the dd.MM.yyyy strings built in GenLicence
        ' must be readable in it.
        If IsDate(VergleichsWert) And IsDate(LICGEN1.VonBound) And IsDate(LICGEN1.BisBound) Then

            '0 indicates a time outside the bounds, 2 indicates legal use
            CheckDateBoundary = 0

            'Check for legal time in between lower and upper bound
            If DateDiff(DateInterval.Day, CDate(VergleichsWert), CDate(LICGEN1.VonBound)) > 0 Then
                'false time = now is before given lower bound
                CheckDateBoundary = 0
            ElseIf DateDiff(DateInterval.Day, CDate(VergleichsWert), CDate(LICGEN1.BisBound)) < 0 Then
                'false time = now is after given upper bound
                CheckDateBoundary = 0
            ElseIf DateDiff(DateInterval.Day, CDate(VergleichsWert), CDate(LICGEN1.BisBound)) = 0 Then
                'first use
                CheckDateBoundary = 2
            ElseIf DateDiff(DateInterval.Day, CDate(VergleichsWert), CDate(LICGEN1.BisBound)) > 0 Then
                'allowed use (in between of lower and upper bound)
                CheckDateBoundary = 2
            End If

        End If

    End Function

    ''' <summary>
    ''' Creates each missing folder of the path level by level. It does this by changing the
    ''' process's current directory, which stays at the deepest folder afterwards.
    ''' </summary>
    Public Sub CreateFolder(ByVal PathName As String)
        Dim WorkingDrive As String = ""

        ' Any dot, even in a folder name, makes the text after the last separator count as a file
        ' name. "C:\Data\Lic\app.lic" becomes "C:\Data\Lic".
        If InStr(PathName, ".") > 0 Then
            PathName = VB.Left(PathName, InStrRev(PathName, System.IO.Path.DirectorySeparatorChar) - 1) 'extract folder name if a file name included
        End If

        While PathName <> ""
            ' Only the first pass has a drive part. "C:\Data\Lic" leaves WorkingDrive "C:\" and
            ' PathName "Data\Lic".
            If InStr(PathName, ":") > 0 Then
                ' When the drive does not exist, the folders are created under C:\ instead. Paths
                ' without a colon are created relative to the current directory.
                WorkingDrive = VB.Left(PathName, InStr(PathName, ":") + 1)
                PathName = VB.Mid(PathName, InStr(PathName, ":" + System.IO.Path.DirectorySeparatorChar) + 2)

                If Directory.Exists(WorkingDrive) Then
                    ChDir((WorkingDrive))
                Else
                    ChDir("C:\")
                End If
            End If

            ' Each segment, such as "Data\" and then "Lic", is entered or created relative to the
            ' previous one.
            If PathName <> "" Then
                If InStr(PathName, System.IO.Path.DirectorySeparatorChar) > 0 Then
                    WorkingDrive = VB.Left(PathName, InStr(PathName, System.IO.Path.DirectorySeparatorChar))
                    PathName = VB.Mid(PathName, InStr(PathName, System.IO.Path.DirectorySeparatorChar) + 1)
                Else
                    WorkingDrive = PathName
                    PathName = ""
                End If

                If Directory.Exists(WorkingDrive) Then
                    ChDir(WorkingDrive)
                Else
                    MkDir(WorkingDrive)
                    ChDir(WorkingDrive)
                End If
            End If
        End While
    End Sub

End Class
