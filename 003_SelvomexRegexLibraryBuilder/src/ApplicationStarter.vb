' Runs the builder form on a single-threaded apartment message loop.
Imports System.Windows.Forms

Public Class ApplicationStarter

    <STAThread()>
    Private Shared Sub Main()
        Application.Run(New frm_RegexLibraryBuilder())
    End Sub
End Class
