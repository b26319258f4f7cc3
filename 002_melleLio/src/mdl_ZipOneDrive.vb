' Hands a finished file on for sending, in one of two ways: UploadFile_Dropbox copies it into a
' synced folder, and UploadFile_Email queues its path in the attachment list on
' frm_LogFileAnonymizer. Both build the source path by joining fileToUpload (a folder) with
' targetFile, and check that path against fnc_SyncOLrecords.LogFileUploadLimit before acting. Both
' drive the given ToolStripProgressBar from 0 to 100. Both return True only after acting, and
' False for an oversized file or any exception. Oversized files get a localized status message;
' exceptions are logged with StoreDebugInfoFile.
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.WindowsAPICodePack.Shell
Imports btEncryptionClassLibrary
Imports System.Globalization

Module mdl_Dropbox

    ''' <summary>
    ''' The copy keeps targetFile as the file name inside dropboxFolder, so a file called a.log in
    ''' fileToUpload lands as dropboxFolder\a.log.
    ''' </summary>
    Public Function UploadFile_Dropbox(ByVal fileToUpload As String, ByVal targetFile As String, dropboxFolder As String, pb As ToolStripProgressBar) As Boolean
        Try
            Dim myCultureInfoDisplayItem As cls_CultureInfoDisplayItem
            ' The culture is read first but only used for the too-big message; if the selected
            ' item is not a cls_CultureInfoDisplayItem, the cast throws and the Catch returns
            ' False.
            myCultureInfoDisplayItem = CType(frm_LogFileAnonymizer.cmbLanguage.SelectedItem(), cls_CultureInfoDisplayItem)

            UploadFile_Dropbox = False

            Dim dFileSize As Double = My.Computer.FileSystem.GetFileInfo(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile).Length()

            Dim myFileHelper As New FileHelper

            ' check the upload size limit
            Dim b As Boolean = myFileHelper.CheckFileSizeLimit(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile, fnc_SyncOLrecords.LogFileUploadLimit)
            ' Nothing is copied unless the file is within the limit; otherwise control goes
            ' straight to the Else branch.
            If b = True Then
                ' The bar has no intermediate steps because CopyFile is one blocking call; it
                ' jumps from 0 to 100 once that call returns.
                pb.Minimum = 0
                pb.Maximum = 100
                pb.Value = 0
                ' AllDialogs lets the shell show its own progress and overwrite prompts. With
                ' ThrowException, a cancel there raises an exception, so the Catch returns False.
                My.Computer.FileSystem.CopyFile(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile, dropboxFolder & System.IO.Path.DirectorySeparatorChar & targetFile, _
                                      Global.Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, _
                                      Global.Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                pb.Value = 100
                FA_DoEvents()

                UploadFile_Dropbox = True
            Else
                ' file is too big!!
                fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message44", myCultureInfoDisplayItem.CultureInfo)
                WriteStatus(fnc_SyncOLrecords.msg, False)
                StoreDebugInfoFile("Sub: UploadFile_Dropbox - Message   : ", fnc_SyncOLrecords.msg, "", "", "", "")

                UploadFile_Dropbox = False
            End If

        Catch ex As Exception
            ' Failures such as a missing source, a denied target or a cancelled copy are logged,
            ' not rethrown, so callers only see False.
            StoreDebugInfoFile("Function: UploadFile_Dropbox - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Function: UploadFile_Dropbox - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Function: UploadFile_Dropbox - StackTrace: ", ex.StackTrace, "", "", "", "")

            UploadFile_Dropbox = False
        End Try

    End Function
End Module

Module mdl_Email
    ''' <summary>
    ''' Nothing is sent here; a file passing the size check is only added to the attachment list for
    ''' a later step to use.
    ''' </summary>
    Public Function UploadFile_Email(ByVal fileToUpload As String, ByVal targetFile As String, oneDriveFolder As String, pb As ToolStripProgressBar) As Boolean
        Try
            Dim myCultureInfoDisplayItem As cls_CultureInfoDisplayItem
            myCultureInfoDisplayItem = CType(frm_LogFileAnonymizer.cmbLanguage.SelectedItem(), cls_CultureInfoDisplayItem)

            UploadFile_Email = False

            Dim dFileSize As Double = My.Computer.FileSystem.GetFileInfo(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile).Length()

            Dim myFileHelper As New FileHelper

            ' check the upload size limit
            Dim b As Boolean = myFileHelper.CheckFileSizeLimit(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile, fnc_SyncOLrecords.LogFileUploadLimit)
            If b = True Then
                pb.Minimum = 0
                pb.Maximum = 100
                pb.Value = 0
                ' The list is not checked for duplicates, so calling this twice for the same file
                ' adds the path twice.
                frm_LogFileAnonymizer.lstEmailAnlage.Items.Add(fileToUpload & System.IO.Path.DirectorySeparatorChar & targetFile)
                pb.Value = 100
                FA_DoEvents()

                UploadFile_Email = True
            Else
                ' file is too big!!
                fnc_SyncOLrecords.msg = cls_FormLanguageSwitchSingleton.Instance.GetMessageInfo(frm_LogFileAnonymizer, "Message44", myCultureInfoDisplayItem.CultureInfo)
                ' This too-big branch matches the Dropbox one: a localized status line and a debug
                ' entry, then False.
                WriteStatus(fnc_SyncOLrecords.msg, False)
                StoreDebugInfoFile("Sub: UploadFile_Email - Message   : ", fnc_SyncOLrecords.msg, "", "", "", "")

                UploadFile_Email = False
            End If

        Catch ex As Exception
            StoreDebugInfoFile("Function: UploadFile_OneDrive - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Function: UploadFile_OneDrive - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Function: UploadFile_OneDrive - StackTrace: ", ex.StackTrace, "", "", "", "")

            UploadFile_Email = False
        End Try

    End Function
End Module
