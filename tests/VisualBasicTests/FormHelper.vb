' Test helpers: run a job inside a form's own message loop, find its controls by name, and answer
' the message boxes a job shows.
Imports System.Diagnostics
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module FormHelper

    ''' <summary>Shows the form in a message loop of its own, runs the job once it is shown, then closes it.</summary>
    Public Sub RunForm(form As Form, job As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        AddHandler form.Shown, Sub() form.BeginInvoke(Sub()
                                                          Try
                                                              job()
                                                          Catch ex As Exception
                                                              failure = ExceptionDispatchInfo.Capture(ex)
                                                          Finally
                                                              form.Close()
                                                          End Try
                                                      End Sub)
        Application.Run(form)
        failure?.Throw()
    End Sub

    ''' <summary>Starts a built program under this display and clicks its control with the given text (the newest
    ''' window of that name; or at the given shares of that window's width and height), as a user's mouse does,
    ''' until the program ends or a minute has passed.</summary>
    Public Function StartAndClick(exe As String, controlText As String, Optional shareX As Double = 0, Optional shareY As Double = 0) As Process
        Dim program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        For attempt = 1 To 30
            Dim ids = Xdotool("search --onlyvisible --name ""^" & controlText & "$""").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            If ids.Length > 0 Then
                Dim window = ids.Max(Function(id) CLng(id)), at = " 10 10"
                If shareX > 0 Then
                    Dim geometry = Xdotool("getwindowgeometry --shell " & window)
                    Dim size = Function(key As String) CInt(Text.RegularExpressions.Regex.Match(geometry, key & "=(\d+)").Groups(1).Value)
                    at = " " & CInt(size("WIDTH") * shareX) & " " & CInt(size("HEIGHT") * shareY)
                End If
                Xdotool("mousemove --window " & window & at & " click 1")
            End If
            If program.WaitForExit(2000) Then Exit For
        Next
        Return program
    End Function

    ''' <summary>Runs xdotool on this display (the X server's own mouse and windows) to its end; returns what it prints.</summary>
    Public Function Xdotool(args As String) As String
        Return Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
    End Function

    Private Declare Function mono_runtime_set_main_args Lib "__Internal" (argc As Integer, argv As String()) As Integer

    ''' <summary>Sets this process's command line, as if the program had been started so (Mono lets a test do it): the
    ''' programs take HOME (the folder above bin of Application.StartupPath) and their switches from it.</summary>
    Public Sub SetCommandLine(ParamArray argv As String())
        mono_runtime_set_main_args(argv.Length, argv)
    End Sub

    Public Function Ctl(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks a button as a user does: it takes the focus first.</summary>
    Public Sub Click(button As Control)
        button.Focus()
        CType(button, IButtonControl).PerformClick()
    End Sub

    ''' <summary>Clicks a button while a timer answers each message box with the given result; returns the texts shown.</summary>
    Public Function ClickAnswering(button As Button, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        Return Answering(Sub() Click(button), answer)
    End Function

    ''' <summary>Clicks the button while a timer answers the file dialog it opens with the file.</summary>
    Public Sub ClickChoosing(button As Button, file As String)
        AnsweringForms("DialogForm", Sub() Click(button), Sub(dialog)
                                                  dialog.ActiveControl.Text = file
                                                  CType(dialog.AcceptButton, Button).PerformClick()
                                              End Sub)
    End Sub

    ''' <summary>Clicks the button while a timer answers the folder dialog it opens with the folder, or with Cancel (Nothing).</summary>
    Public Sub ClickChoosingFolder(button As Button, folder As String)
        ChoosingFolder(Sub() Click(button), folder)
    End Sub

    ''' <summary>Runs the job while a timer answers each folder dialog it opens with the folder, or with Cancel (Nothing).</summary>
    Public Sub ChoosingFolder(job As Action, folder As String)
        AnsweringForms("DialogForm", job, Sub(dialog)
                                                  If folder IsNot Nothing Then CType(dialog.GetType().GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dialog), FolderBrowserDialog).SelectedPath = folder
                                                  dialog.DialogResult = If(folder Is Nothing, DialogResult.Cancel, DialogResult.OK)
                                              End Sub)
    End Sub

    ''' <summary>Runs the job while a timer hands each open form of the given kind (a dialog it opens) to answer.</summary>
    Private Sub AnsweringForms(kind As String, job As Action, answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.GetType().Name = kind).ToList()
                                       answer(f)
                                   Next
                               End Sub
        timer.Start()
        Try
            job()
        Finally
            timer.Dispose()
        End Try
    End Sub

    Public Function Answering(job As Action, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim shown As New List(Of String)
        AnsweringForms("MessageBoxForm", job, Sub(f)
                                                  shown.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                                  f.DialogResult = answer
                                              End Sub)
        Return shown
    End Function
End Module
