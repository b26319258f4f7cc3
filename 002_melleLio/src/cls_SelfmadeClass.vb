Imports System.IO
Imports System.Web.Mail
Imports btINIhelper

Public Class cls_SelfmadeClass

    Public Function GetINIFileName(ByVal OpenFolder As String, ByRef FileExtension As String) As String
        Dim diag As New OpenFileDialog
        Dim strFilter As String

        If OpenFolder.Length = 0 Then OpenFolder = mdl_OLFolderSync.AppPath

        strFilter = "Steuerdatei (*.INI)|*.INI"

        With diag
            .InitialDirectory = OpenFolder
            .Filter = strFilter
            .Title = "Steuerdatei wählen..."
            .FilterIndex = 1
            .DefaultExt = FileExtension
            .RestoreDirectory = True
            .FileName = "btOLSynchronizeFolders.INI"
            If .ShowDialog() <> DialogResult.OK Then .FileName = String.Empty
        End With

        ' Extension is always 3 digits starting from "."
        FileExtension = UCase(Mid(diag.FileName, InStrRev(diag.FileName, ".") + 1))

        Return diag.FileName
    End Function

    Public Function GetTextFileName(ByVal OpenFolder As String) As String
        Dim diag As New OpenFileDialog
        Dim strFilter As String

        If OpenFolder.Length = 0 Then OpenFolder = mdl_OLFolderSync.AppPath

        strFilter = "Text Files (*.TXT)|*.TXT"

        With diag
            .InitialDirectory = OpenFolder
            .Filter = strFilter
            .Title = "Verzeichnis wählen..."
            .FilterIndex = 1
            .RestoreDirectory = True
            .ShowDialog()
        End With

        Return diag.FileName
    End Function

    Public Function GetImageFileName(ByVal OpenFolder As String, ByRef ImageFileExtension As String) As String
        Dim diag As New OpenFileDialog
        Dim strFilter As String

        If OpenFolder.Length = 0 Then OpenFolder = mdl_OLFolderSync.AppPath

        strFilter = "Bilddateien (*.JPEG, *.GIF, *.PNG, *.TIFF, *.BMP, *.WMF)|*.JPEG; *.GIF; *.PNG; *.TIFF; *.BMP; *.WMF|Alle Dateien(*.*)|*.*"

        With diag
            .InitialDirectory = OpenFolder
            .Filter = strFilter
            .Title = "Bilddatei wählen..."

            If ImageFileExtension = "JPEG" Or ImageFileExtension = "GIF" Or ImageFileExtension = "PNG" Or _
            ImageFileExtension = "TIFF" Or ImageFileExtension = "BMP" Or ImageFileExtension = "WMF" Then .FilterIndex = 1 Else .FilterIndex = 2

            .RestoreDirectory = True
            .ShowDialog()
        End With

        ' Extension is always 3-4 digits starting from "."
        ImageFileExtension = UCase(Mid(diag.FileName, InStrRev(diag.FileName, ".") + 1))

        Return diag.FileName
    End Function

    Public Function PutFileName() As String
        Dim diag As New SaveFileDialog
        Dim strFilter As String

        strFilter = "TXT-Dateien (*.TXT)|*.TXT|Alle (*.*)|*.*"
        With diag
            .InitialDirectory = mdl_OLFolderSync.AppPath
            .Filter = strFilter
            .Title = "Textdatei angeben..."
            .FilterIndex = 1
            .RestoreDirectory = True
            .ShowDialog()
        End With
        Return diag.FileName
    End Function

    Public Function GetPathName() As String
        Dim diag As New FolderBrowserDialog

        diag.ShowDialog()

        Return diag.SelectedPath
    End Function


    Public Sub SucheKeyInSYSDirect(ByRef sName As String, ByRef KName As String, ByRef SuchKeyValue() As String, ByRef Datei As String)

        ' Sucht den Key Value zu einem Key Name im eigenen System-INI
        '
        ' Die maximale Anzahl gleicher Keys ist 400
        ' Es muessen ALLE Keys aneinander geeiht werden koennen !
        '
        ' Im Eigentlichen ist dies der ueberladene Befehl von SuchKeyInSys
        ' Hiermit kann die Datei mit angegeben werden

        For SuchKeyValueAnzahl = 1 To 400
            SuchKeyValue(SuchKeyValueAnzahl) = ""       ' Beim ersten Aufruf SuchanzahlstallArray intialisieren.
        Next

        '*****************************************************************************************
        '         SUCHE DEN WERT VOM SYSTEM.INI AUFRUF
        '*****************************************************************************************

        Dim mINIhelper As New INIhelper
        SuchKeyValue(1) = mINIhelper.ReadIniValue(sName, KName, Datei)

        'wenn (sName, KName, Datei) nicht existieren wird ein "" zurueckgegeben

        StoreDebugInfoFile("SUB:  SucheKeyInSYSDirect - ", "Get Keys from INI file: " & sName & "/" & KName & "/" & SuchKeyValue(1) & "/" & Datei, "", "", "", "")

    End Sub

    Public Sub SucheKeyInSYS(ByRef sName As String, ByRef KName As String, ByRef SuchKeyValue() As String, ByRef Datei As String)

        ' Sucht den Key Value zu einem Key Name im eigenen System-INI
        '
        ' Die maximale Anzahl gleicher Keys ist 400
        ' Es muessen ALLE Keys aneinander geeiht werden koennen !
        '
        ' Im Eigentlichen ist dies der ueberladene Befehl von SuchKeyInSys
        ' Hiermit kann die Datei mit angegeben werden

        For SuchKeyValueAnzahl = 1 To 400
            SuchKeyValue(SuchKeyValueAnzahl) = ""       ' Beim ersten Aufruf SuchanzahlstallArray intialisieren.
        Next

        '*****************************************************************************************
        '         SUCHE DEN WERT VOM SYSTEM.INI AUFRUF
        '*****************************************************************************************

        Dim mINIhelper As New INIhelper               ' Die Klasse instanzieren

        ' Alle "Key-Name"-tags auslesen und in Feld "SuchKeyValue()" fester Größe schreiben.
        ' Es dürfen keine Lücken in der Numerierung der Keys auftreten !

        For SuchKeyValueAnzahl = 1 To 400
            'wenn (sName, KName, Datei) nicht existieren wird ein "" zurueckgegeben
            SuchKeyValue(SuchKeyValueAnzahl) = mINIhelper.ReadIniValue(sName, KName & CStr(SuchKeyValueAnzahl), Datei)
        Next

    End Sub

    Public Sub PutKeyInSYSDirect(ByRef sName As String, ByRef KName As String, ByRef [Def] As String, ByRef Datei As String)
        Dim mINIhelper As New INIhelper

        mINIhelper.WriteIniValue(sName, KName, [Def].Trim(), Datei)

        StoreDebugInfoFile("SUB:  PutKeyInSYSDirect - ", "Put Key into INI file: " & sName & "/" & KName & "/" & [Def].Trim() & "/" & Datei, "", "", "", "")
    End Sub

End Class
