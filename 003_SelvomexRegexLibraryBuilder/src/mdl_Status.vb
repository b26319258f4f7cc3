''' <summary>
''' The helpers of 003 that are bound to its main form: the status line and the name of a new
''' rule library.
''' </summary>
Module mdl_Status

    Public Sub WriteStatus(ByVal status As String, Optional ByVal AddNewLine As Boolean = False)
        ' Sets the status text of the main form (its default instance), or appends it after a line
        ' break, and logs it. Failures are only logged.
        Try
            With frm_RegexLibraryBuilder
                If AddNewLine Then
                    .ToolStripStatusLabel1.Text &= vbCrLf & status
                Else
                    .ToolStripStatusLabel1.Text = status
                End If
                .ToolStripStatusLabel1.Invalidate()
                .Refresh()
                StoreDebugInfoFile("Sub: WriteStatus - Message: ", .ToolStripStatusLabel1.Text)
            End With
        Catch ex As Exception
            StoreDebugInfoFile("Sub: WriteStatus - Message: ", ex.Message)
        End Try
    End Sub

End Module

Partial Public Class cls_SelfmadeClass

    ''' <summary>
    ''' Asks for the file name of a new rule library (*.dll) in the rules folder; "" when cancelled.
    ''' </summary>
    Public Function PutRuleFileName(ByVal Prompt As String, ByVal Title As String) As String
        Dim diag As New SaveFileDialog

        With diag
            .InitialDirectory = fnc_SyncOLrecords.RuleFilesFolder
            .Filter = "Regex Library (*.dll)|*.dll"
            .DefaultExt = "dll"
            .Title = Title & ": " & Prompt
            .RestoreDirectory = True
        End With
        If diag.ShowDialog() = DialogResult.OK Then
            Return diag.FileName
        End If
        Return String.Empty
    End Function

End Class
