Imports btINIhelper

''' <summary>
''' Globals of the licence check (LMC): debug switch, result buffer of the reads (index 1), date window as
''' text, and the reads and writes of the licence file over btINIhelper.
''' </summary>
Friend Module LICGEN1
    Public DebugOutputOn As Boolean
    Public SuchkeyValue(1) As String
    Public VonBound As String
    Public BisBound As String

    Public Sub SucheKeyInSYSDirect(ByRef sName As String, ByRef KName As String, ByRef SuchKeyValue() As String, ByRef Datei As String)
        Dim mINIhelper As New INIhelper

        'wenn (sName, KName, Datei) nicht existieren wird ein "" zurueckgegeben
        SuchKeyValue(1) = mINIhelper.ReadIniValue(sName, KName, Datei)
    End Sub

    Public Sub PutKeyInSYSDirect(ByRef sName As String, ByRef KName As String, ByRef [Def] As String, ByRef Datei As String)
        Dim mINIhelper As New INIhelper

        'Trim makes the unset (Nothing) values of WriteLicenceFile empty keys
        mINIhelper.WriteIniValue(sName, KName, Trim([Def]), Datei)
    End Sub

End Module
