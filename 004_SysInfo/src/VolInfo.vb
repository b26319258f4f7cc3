' Reads the serial number of the volume that holds the application's startup folder, and derives a
' home folder from that startup path. VolSerialNo takes the drive root from GetStartupPath, asks
' GetVolumeInformation for the serial and returns its absolute value as text.
Option Strict Off
Option Explicit On

Public Class VolInfo
    Private Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
    Public Function VolSerialNo() As String
        Dim lpVolumeNameBuffer As String
        Dim nVolumeNameSize As Integer
        Dim lpMaximumComponentLength As Integer
        Dim lpFileSystemFlags As Integer

        Dim lpFileSystemNameBuffer As String
        Dim nFileSystemNameSize As Integer
        Dim lpVolumeSerialNumber As Integer
        Dim res As Integer
        Dim lpRootPathName As String
        lpVolumeNameBuffer = Space(256)
        nVolumeNameSize = Len(lpVolumeNameBuffer)
        lpFileSystemNameBuffer = Space(256)
        nFileSystemNameSize = Len(lpFileSystemNameBuffer)
        ' The first three characters form the drive root, e.g. "C:\" from "C:\APP\BIN".
        lpRootPathName = Left(GetStartupPath, 3)
        res = GetVolumeInformation(lpRootPathName, lpVolumeNameBuffer, nVolumeNameSize, lpVolumeSerialNumber, lpMaximumComponentLength, lpFileSystemFlags, lpFileSystemNameBuffer, nFileSystemNameSize)
        ' A serial with its high bit set comes back negative as an Integer; Abs turns it positive
        ' before it is converted to a string.
        VolSerialNo = System.Math.Abs(lpVolumeSerialNumber)
    End Function


    Public Function GetStartupPath() As String
        Dim homepath As String
        ' Upper-casing lets GetHOMEPath match "\BIN" whatever case the folder has on disk.
        homepath = UCase(System.Windows.Forms.Application.StartupPath)
        GetStartupPath = homepath
    End Function
    Public Function GetHOMEPath() As String
        On Error Resume Next
        Dim homestr As String
        ' Keeps everything before the first "\BIN", e.g. "C:\APP\BIN\DEBUG" gives "C:\APP".
        homestr = Left(GetStartupPath, InStr(GetStartupPath, "\BIN") - 1)
        GetHOMEPath = homestr
    End Function
End Class
