' Stand-in for Microsoft.WindowsAPICodePack.Taskbar (Windows 7+ taskbar, reached through COM), with only the
' members melleLio calls. There is no Windows taskbar here: IsPlatformSupported is False, so the callers
' skip the taskbar; the members do nothing.
Namespace Microsoft.WindowsAPICodePack.Taskbar

    Public Enum TaskbarProgressBarState
        NoProgress = 0
        Normal = 2
    End Enum

    Public Class TaskbarManager
        Private Shared ReadOnly _instance As New TaskbarManager

        Private Sub New()
        End Sub

        ''' <summary>False: no Windows taskbar on this machine.</summary>
        Public Shared ReadOnly Property IsPlatformSupported As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property Instance As TaskbarManager
            Get
                Return _instance
            End Get
        End Property

        Public Sub SetProgressState(state As TaskbarProgressBarState)
        End Sub

        Public Sub SetProgressValue(currentValue As Integer, maximumValue As Integer)
        End Sub

        Public Sub SetOverlayIcon(windowHandle As IntPtr, icon As Icon, accessibilityText As String)
        End Sub
    End Class

    ''' <summary>A thumbnail toolbar button; without a taskbar it is never shown nor clicked.</summary>
    Public Class ThumbnailToolbarButton
        Public Event Click As EventHandler

        Public Sub New(icon As Icon, tooltip As String)
        End Sub
    End Class

End Namespace
