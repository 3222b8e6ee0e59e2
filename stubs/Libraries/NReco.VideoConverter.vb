' Stand-in for NReco.VideoConverter, which no registry here serves: hands the work on to
' Debian's ffmpeg.
Imports System.Diagnostics
Imports System.Globalization

Namespace NReco.VideoConverter
    Public Class FFMpegConverter
        ''' <summary>
        ''' Writes the frame at frameTime seconds of inputFile as the JPEG outputJpegFile.
        ''' </summary>
        Public Sub GetVideoThumbnail(inputFile As String, outputJpegFile As String, frameTime As Single)
            Dim arguments As String = String.Format(CultureInfo.InvariantCulture, "-y -loglevel error -ss {0} -i ""{1}"" -frames:v 1 ""{2}""", frameTime, inputFile, outputJpegFile)
            Using ffmpeg As Process = Process.Start(New ProcessStartInfo("ffmpeg", arguments) With {.UseShellExecute = False})
                ffmpeg.WaitForExit()
            End Using
        End Sub
    End Class
End Namespace
