' Copies a prepared file from a source folder into a Nextcloud folder after checking it against
' the upload size limit. UploadFile_Nextcloud picks the path from UploadFlag. NexcloudNative does
' the size check, the copy through the Windows copy dialogs and the progress bar update. Failures
' caught in the Try blocks end in False, with the details written to the debug file through
' StoreDebugInfoFile.
Imports System.Globalization
Imports System.IO
Imports System.Web

Imports melleLio.mdl_Selfmade
Imports melleLio.mdl_Logging
Imports btEncryptionClassLibrary
Imports btLogging.FileLogger
Imports btLogging.EventLogger
Imports melleLio.mdl_OneDrive

Module mdl_Nextcloud
    Function UploadFile_Nextcloud(ByVal UploadFlag As Integer, ByVal fileToUpload As String, ByVal targetFile As String, ByVal NextcloudFolder As String, ByVal pb As ToolStripProgressBar) As Boolean
        Dim ci As cls_CultureInfoDisplayItem = CType(frm_LogFileAnonymizer.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
        Dim OperationBool As Boolean = False

        Try
            ' Here only checks for a Nextcloud Package, that is either a "synced Nextcloud" directory OR the native Nextcloud package
            If UploadFlag = 1 Then
                ' Flags 1 and 2 both take the same copy path; any other value leaves OperationBool
                ' False, so nothing is copied.
                OperationBool = NexcloudNative(fileToUpload, targetFile, NextcloudFolder, pb)
            ElseIf UploadFlag = 2 Then
                OperationBool = NexcloudNative(fileToUpload, targetFile, NextcloudFolder, pb)
            End If
            Return OperationBool

        Catch ex As Exception
            ' Each StoreDebugInfoFile call writes a full banner block, so one exception gives
            ' three blocks.
            StoreDebugInfoFile("Function: UploadFile_Nextcloud - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: UploadFile_Nextcloud - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: UploadFile_Nextcloud - StackTrace: ", ex.StackTrace)
            Return False
        End Try
    End Function

    Function NexcloudNative(ByVal fileToUpload As String, ByVal targetFile As String, ByVal NextcloudFolder As String, ByVal pb As ToolStripProgressBar) As Boolean
        Try
            Dim ci As cls_CultureInfoDisplayItem = CType(frm_LogFileAnonymizer.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
            Dim OperationBool As Boolean = False

            ' fileToUpload is a folder: the source is fileToUpload\targetFile, and the target
            ' keeps the same name, e.g. C:\out and log.zip copy to NextcloudFolder\log.zip. A
            ' missing source makes FileInfo.Length throw, which the Catch turns into False.
            Dim FilesizeDouble As Double = My.Computer.FileSystem.GetFileInfo(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile).Length

            Dim ofh As New FileHelper
            ' The copy runs only when CheckFileSizeLimit accepts the file against
            ' LogFileUploadLimit.
            Dim isFsizeOK As Boolean = ofh.CheckFileSizeLimit(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile, LogFileUploadLimit)

            If isFsizeOK Then
                ' The bar has no steps in between: it is set to 0 here and to 100 once CopyFile
                ' returns.
                pb.Minimum = 0
                pb.Maximum = 100
                pb.Value = 0

                ' AllDialogs shows the Windows progress, error and replace dialogs. With
                ' ThrowException, a cancel in them throws, so the lines below do not run.
                My.Computer.FileSystem.CopyFile(
                        fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile,
                        NextcloudFolder & System.IO.Path.DirectorySeparatorChar & targetFile,
                        Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
                        Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)

                pb.Value = 100
                FA_DoEvents()

                OperationBool = True
                Return OperationBool
            Else
                ' Message44 is looked up in the culture chosen in the language box of
                ' frm_LogFileAnonymizer and stored in the shared msg variable.
                msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message44", ci.CultureInfo)
                WriteStatus(msg, False)  ' Status that the file is too large for the upload
                StoreDebugInfoFile("Sub: NexcloudNative - Message   : ", msg)

                OperationBool = False
                Return OperationBool
            End If

        Catch ex As Exception
            StoreDebugInfoFile("Function: NexcloudNative - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: NexcloudNative - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: NexcloudNative - StackTrace: ", ex.StackTrace)
            Return False
        End Try
    End Function

End Module
