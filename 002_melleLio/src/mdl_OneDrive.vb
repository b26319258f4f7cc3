' Copies a prepared file into a OneDrive folder the same way mdl_Nextcloud does, with one entry
' point and no upload flag. The file must pass the size check against LogFileUploadLimit. It is
' then copied under the same name through the Windows copy dialogs, the progress bar is set from 0
' to 100, and True is returned. A refused size shows a localized status and logs it, and any
' exception is written to the debug file and gives False.
Imports System.Globalization
Imports System.IO
Imports System.Web

Imports melleLio.mdl_Selfmade
Imports melleLio.mdl_Logging
Imports btEncryptionClassLibrary
Imports btLogging.FileLogger
Imports btLogging.EventLogger

Module mdl_OneDrive
    Function UploadFile_OneDrive(ByVal fileToUpload As String, ByVal targetFile As String, ByVal oneDriveFolder As String, ByVal pb As ToolStripProgressBar) As Boolean
        Try
            Dim ci As cls_CultureInfoDisplayItem = CType(frm_LogFileAnonymizer.cmbLanguage.SelectedItem, cls_CultureInfoDisplayItem)
            Dim OperationBool As Boolean = False

            ' The source is fileToUpload\targetFile; a missing file throws here and ends in False.
            Dim FilesizeDouble As Double = My.Computer.FileSystem.GetFileInfo(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile).Length

            Dim ofh As New FileHelper
            Dim isFsizeOK As Boolean = ofh.CheckFileSizeLimit(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile, LogFileUploadLimit)

            If isFsizeOK Then
                pb.Minimum = 0
                pb.Maximum = 100
                pb.Value = 0

                ' With ThrowException, a cancel in the Windows copy dialogs throws, so the Catch
                ' returns False.
                My.Computer.FileSystem.CopyFile(
                        fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile,
                        oneDriveFolder & System.IO.Path.DirectorySeparatorChar & targetFile,
                        Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
                        Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)

                pb.Value = 100
                FA_DoEvents()

                OperationBool = True
                Return OperationBool
            Else
                ' Message44 comes in the culture selected in the language box of
                ' frm_LogFileAnonymizer.
                msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message44", ci.CultureInfo)
                WriteStatus(msg, False)  ' Status that the file is too large for the upload
                StoreDebugInfoFile("Sub: UploadFile_OneDrive - Message   : ", msg)

                OperationBool = False
                Return OperationBool
            End If

        Catch ex As Exception
            StoreDebugInfoFile("Function: UploadFile_OneDrive - Message   : ", ex.Message)
            StoreDebugInfoFile("Function: UploadFile_OneDrive - Source    : ", ex.Source)
            StoreDebugInfoFile("Function: UploadFile_OneDrive - StackTrace: ", ex.StackTrace)
            Return False
        End Try
    End Function
End Module
