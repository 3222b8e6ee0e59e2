' Runs shell commands through cmd.exe and turns their output into a CMDResult, and grabs one still
' image from a phone screen. For the image, scrcpy, expected in the temp folder, records a short
' mp4, a console Ctrl+C stops it, and FFMpegConverter cuts a JPEG frame whose bytes are returned.
' The two CMD methods share no state: each call starts its own process and builds temp file names
' from the current time. ScreenUtils wraps MsgBox so every dialog carries the application
' description as its title.
Imports System.ComponentModel.DataAnnotations
Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices
Imports NReco.VideoConverter
Imports System.Security.Cryptography
Imports System.Threading

Public Class CMD

    <DllImport("kernel32.dll")>
    Private Shared Function GenerateConsoleCtrlEvent(ByVal dwCtrlEvent As UInteger, ByVal dwProcessGroupId As UInteger) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function AttachConsole(ByVal dwProcessId As UInteger) As Boolean
    End Function

    <DllImport("kernel32.dll", ExactSpelling:=True, SetLastError:=True)>
    Private Shared Function FreeConsole() As Boolean
    End Function

    Private Delegate Function ConsoleCtrlDelegate(ByVal CtrlType As UInteger) As Boolean

    <DllImport("kernel32.dll")>
    Private Shared Function SetConsoleCtrlHandler(ByVal HandlerRoutine As ConsoleCtrlDelegate, ByVal Add As Boolean) As Boolean
    End Function

    Private Const CTRL_C_EVENT As Integer = 0
    ''' <summary>
    ''' With plinetoend False, only the first stdout line is returned, or Nothing when there is no
    ''' output.
    ''' </summary>
    Public Shared Function cmdexecute(pArgument As String, Optional plinetoend As Boolean = False) As CMDResult

        Dim psal As New CMDResult
        Dim retorno As String
        Dim err As String
        Using cmdProcess As New Process
            With cmdProcess.StartInfo
                .FileName = "cmd.exe"
                .Arguments = "/c " & pArgument
                .CreateNoWindow = True
                .UseShellExecute = False
                .RedirectStandardOutput = True
                .RedirectStandardError = True
            End With
            cmdProcess.Start()
            ' Standard error is read alongside, and the lines after the first are read and dropped,
            ' so the command never waits on a full pipe.
            Dim errRead As Task(Of String) = cmdProcess.StandardError.ReadToEndAsync()
            If Not plinetoend Then
                retorno = cmdProcess.StandardOutput.ReadLine()
                cmdProcess.StandardOutput.ReadToEnd()
            Else
                retorno = cmdProcess.StandardOutput.ReadToEnd()
            End If
            ' Blocks until cmd.exe closes stderr, which happens when it exits.
            err = errRead.Result
            cmdProcess.Close()
        End Using

        ' Stdout is checked after stderr, so stdout text "x" with stderr "warn" yields OK with
        ' "x". With both empty, Result stays OK (the enum's zero value) and Mesage stays Nothing.
        If Not String.IsNullOrEmpty(err) Then
            psal.Result = CMDResult.Resultado.ERR
            psal.Mesage = err
        End If

        If Not String.IsNullOrEmpty(retorno) Then
            psal.Result = CMDResult.Resultado.OK
            psal.Mesage = retorno
        End If

        Return psal
    End Function

    Public Shared Function TakeAPictureFromPhone() As Byte()
        ' Any process named scrcpy is killed first, whatever started it.
        For Each psp As Process In Process.GetProcessesByName("scrcpy")
            psp.Kill()
        Next

        ' Names are stamped to the second, so two calls within the same second target the same
        ' file.
        Dim psalidammp As String = $"{My.Computer.FileSystem.SpecialDirectories.Temp}\tkn_{Date.Now.ToString("yyMMddTHHmmss")}.mp4"

        Using scrcpyProcess As New Process
            With scrcpyProcess.StartInfo
                .FileName = $"""{My.Computer.FileSystem.SpecialDirectories.Temp}\scrcpy.exe"""
                ' Tells scrcpy to cap size at 1024, bitrate at 2M and frame rate at 15 fps, show
                ' no window, and record to the mp4 path.
                .Arguments = $"-m 1024 -b 2M --max-fps 15 -Nr ""{psalidammp}"""
                .CreateNoWindow = True
                .UseShellExecute = False
                .RedirectStandardOutput = True
                .RedirectStandardError = True
                .Verb = "runas"
            End With

            scrcpyProcess.Start()
            Dim sw As New Stopwatch
            sw.Start()
            ' The file appearing is taken as the sign that recording has begun. It polls every 500
            ' ms, and after more than 10 s it kills scrcpy and puts scrcpy's stdout, joined onto
            ' one line, in the exception.
            While Not File.Exists(psalidammp)
                Thread.Sleep(500)
                If 10000 < sw.ElapsedMilliseconds Then
                    For Each psp As Process In Process.GetProcessesByName("scrcpy")
                        psp.Kill()
                    Next
                    Dim errsal As String = scrcpyProcess.StandardOutput.ReadToEnd().Replace(vbCrLf, " ")
                    Throw New ApplicationException($"No se pudo generar el archivo con la imagen ({errsal})")
                End If
            End While
            sw.Stop()
            ' Recording runs two more seconds, and the thumbnail below is taken at second 1, so
            ' the video has to run past that point.
            Thread.Sleep(2000)
            ' Attaching to scrcpy's console lets Ctrl+C be sent to it. Process group 0 reaches
            ' every process on that console, so a null handler is added first to make this process
            ' ignore the signal. If attaching fails, no signal is sent and the process is closed
            ' without waiting.
            If AttachConsole(scrcpyProcess.Id) Then
                SetConsoleCtrlHandler(Nothing, True)
                Try
                    ' If the event cannot be sent, an empty array is returned at once, and the
                    ' Finally block still detaches.
                    If Not GenerateConsoleCtrlEvent(CTRL_C_EVENT, 0) Then
                        Return {}
                    End If
                    scrcpyProcess.WaitForExit()
                Finally
                    ' Detaches from the console before restoring normal Ctrl+C handling.
                    FreeConsole()
                    SetConsoleCtrlHandler(Nothing, False)
                End Try
            End If
            scrcpyProcess.Close()
        End Using

        If File.Exists(psalidammp) Then
            ' A fresh timestamp is taken, so the jpg name may differ from the mp4's.
            Dim psalidapic As String = $"{My.Computer.FileSystem.SpecialDirectories.Temp}\tkn_{Date.Now.ToString("yyMMddTHHmmss")}.jpg"
            Dim ffMpeg = New FFMpegConverter()
            ffMpeg.GetVideoThumbnail(psalidammp, psalidapic, 1)
            File.Delete(psalidammp)
            If File.Exists(psalidapic) Then
                Dim fileStream = File.OpenRead(psalidapic)
                ' VB array bounds are upper indices, so Length - 1 gives a buffer of exactly
                ' Length bytes.
                Dim arrayBytes As Byte() = New Byte(fileStream.Length - 1) {}
                fileStream.Read(arrayBytes, 0, arrayBytes.Length)
                fileStream.Close()
                If File.Exists(psalidapic) Then
                    File.Delete(psalidapic)
                End If
                Return arrayBytes
            End If
        End If
        ' Returns an empty array when the video or the frame file is missing.
        Return {}
    End Function
End Class
'------------------------------------------------------------------------------
Public Class CMDResult
    ''' <summary>
    ''' OK is zero, so a new CMDResult reads OK until Result is set.
    ''' </summary>
    Public Enum Resultado
        OK
        ERR
    End Enum

    Public Property Result As Resultado
    Public Property Mesage As String
End Class
'------------------------------------------------------------------------------
Public Class ScreenUtils

    ''' <summary>
    ''' ex.Message is passed as format argument 0 of the generalException resource.
    ''' </summary>
    Public Shared Sub ShowCriticalError(ex As Exception)
        MsgBox(String.Format(My.Resources.generalException, ex.Message), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Description)
    End Sub

    Public Shared Function ShowMessageQuestion(text As String) As MsgBoxResult
        Return MsgBox(text, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Description)
    End Function

    Public Shared Function ShowMessageInfo(text As String)
        Return MsgBox(text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Description)
    End Function

    Public Shared Sub ShowMessageError(text As String)
        MsgBox(text, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Description)
    End Sub
End Class
