Imports System.Net
Imports System.IO
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms

''' <summary>
''' Checks a download server for a newer release, tells the user, and can save the installer into a
''' folder the user picks.
''' </summary>
Public Class cls_Check4Update
    Private ProductFile As String
    'Parameter fuer die Version
    Private Version As String
    ''' <summary>
    ''' Shared, so every instance sees the installer link set by the latest Check4Update call.
    ''' </summary>
    Public Shared Downuri As String

    ''' <summary>
    ''' One WebClient per instance, reused for each installer download this object starts.
    ''' </summary>
    Private Client As New WebClient

    Public Sub AutoUpdateCheck(ByVal Check4Updates As Boolean)

        Dim HelperClass As New cls_SelfmadeClass
        ' Updatesuche automatisch starten
        If Check4Updates = True Then
            ' The 0 converts to False, so the automatic check stays silent unless a newer version
            ' exists.
            Check4Update(0)
        End If
    End Sub

    Public Sub Check4Update(NotifyOnNothing As Boolean)

        Dim versionLink As String = String.Empty

        'Variablen belegen
        ProductFile = "melleLioSetup.exe"
        ' Both links are DownloadURL with a file name appended directly, so DownloadURL must
        ' already end where a file name can follow.
        versionLink = DownloadURL + "version.html"
        Downuri = DownloadURL + ProductFile


        ' The upper bound is 100000, so the buffer holds 100001 bytes; a longer reply is cut off
        ' without notice.
        Dim statusbuffer(100000) As Byte
        Dim AnzahlZuLesender As Integer = statusbuffer.Length
        Dim AnzahlLiegendeBytes As Integer = 0

        Try
            ' An unreachable download server ends here in the Catch, as the other failures do.
            Dim Anfrage As HttpWebRequest = HttpWebRequest.Create(versionLink.ToString())
            Dim Antwort As HttpWebResponse = Anfrage.GetResponse()
            Dim Lesen As System.IO.Stream = Antwort.GetResponseStream()

            ' Each Read appends at the current fill offset. The loop ends when the stream is
            ' exhausted (Read returns 0) or the buffer is full. For a 12-byte reply, the first
            ' Read returns 12 and the second returns 0, leaving AnzahlLiegendeBytes at 12.
            While AnzahlZuLesender > 0
                Dim Lesenberechnen As Integer = Lesen.Read(statusbuffer, AnzahlLiegendeBytes, AnzahlZuLesender)
                If Lesenberechnen = 0 Then Exit While
                AnzahlLiegendeBytes += Lesenberechnen
                AnzahlZuLesender = AnzahlZuLesender - Lesenberechnen
            End While

            ' hier wird ein Dateipfad gesucht für version.txt
            Dim VersionPfad As String = System.IO.Path.GetTempPath() + "version.txt"

            ' FileMode.Create replaces any version.txt left by an earlier check.
            Dim FileStream As New FileStream(VersionPfad, System.IO.FileMode.Create, System.IO.FileAccess.Write)

            FileStream.Write(statusbuffer, 0, AnzahlLiegendeBytes)
            Lesen.Close()
            FileStream.Close()

            'Datei einlesen & in Variable Updatecheck schreiben
            Dim VersionFile As New StreamReader(VersionPfad)

            Dim Updatecheck As String = VersionFile.ReadToEnd()
            VersionFile.Close()

            Dim VersionVorhanden As New Version(Updatecheck.Trim())
            If VersionVorhanden > New Version(Application.ProductVersion) Then
                MessageBox.Show("A new update is available for download." + Environment.NewLine + "Application version:" + Application.ProductVersion + Environment.NewLine + "Version from download portal: " + Updatecheck, "Download update", OK)

                Dim dlg As FolderBrowserDialog = New FolderBrowserDialog()
                Dim r As DialogResult = dlg.ShowDialog()

                ' Cancelling the folder dialog skips the download without any message.
                If r = DialogResult.OK Then
                    ' The download runs synchronously and blocks until the file is saved under
                    ' ProductFile in the chosen folder.
                    Client.DownloadFile(Downuri, dlg.SelectedPath.ToString() & System.IO.Path.DirectorySeparatorChar & ProductFile)
                End If

            Else
                If NotifyOnNothing = True Then
                    MessageBox.Show("There are currently no updates available." + Environment.NewLine + "Application version:" + Application.ProductVersion + Environment.NewLine + "Version from download portal: " + Updatecheck, "Download update", OK)
                End If
            End If

        Catch ex As Exception
            ' Network, file and parse failures are only logged, so the user sees nothing even when
            ' NotifyOnNothing is True.
            StoreDebugInfoFile("Sub: Check4Update - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: Check4Update - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: Check4Update - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub
End Class
