Imports System.IO
Imports System.Net.Http

Public Class InfoService

    ''' <summary>
    ''' Base address for the information service; RegistrarInformacionAsync appends the action name
    ''' "RegisterInfo" by plain concatenation, so the address must keep its trailing slash.
    ''' </summary>
    Private Shared URL_API As String = "https://api.example/InteliSIMCoreEncrypt7/Informacion/"

    ''' <summary>
    ''' Joins folder and name with a backslash and returns the file's version resource string, or
    ''' Nothing when the file is absent, so a missing component leaves its field empty instead of
    ''' failing.
    ''' </summary>
    Private Shared Function GetVersion(path As String, fileName As String) As String
        Dim fichero As String = String.Format("{0}\{1}", path, fileName)
        If Not File.Exists(fichero) Then
            Return Nothing
        Else
            Return FileVersionInfo.GetVersionInfo(fichero).FileVersion
        End If
    End Function

    ''' <summary>
    ''' Uses the same path rule as GetVersion and returns the last write time as a nullable Date, or
    ''' Nothing when the file does not exist.
    ''' </summary>
    Private Shared Function GetLastModification(path As String, fileName As String) As Date?
        Dim fichero As String = String.Format("{0}\{1}", path, fileName)
        If Not File.Exists(fichero) Then
            Return Nothing
        Else
            Return File.GetLastWriteTime(fichero)
        End If
    End Function

    ''' <summary>
    ''' Gathers machine and component details and posts them to the service; the Try has an empty
    ''' Catch, so any exception is discarded and the caller gets no indication of whether the post
    ''' succeeded.
    ''' </summary>
    Public Shared Async Function RegistrarInformacionAsync() As Task

        Try

        Dim systemFolder = Environment.GetFolderPath(Environment.SpecialFolder.System)
        ' On a 64-bit OS, the three components are looked up in the 32-bit system folder instead
        ' of the native one.
        If Environment.Is64BitOperatingSystem Then systemFolder = Environment.GetFolderPath(Environment.SpecialFolder.SystemX86)

            Dim informacion As New InformationRegistrar() With {
                .IdentPuesto = GetKitID.GetKITID(),
                .NroClienteSIF = Various.CODIGO,
                .VersionOS = Various.GetOSName(),
                .VersionInteliSIM = My.Application.Info.Version.ToString(),
            .VersionArancel = GetVersion(systemFolder, "Arancel.ocx"),
            .VersionSifTrjM = GetVersion(systemFolder, "IxrevioTrjM.ocx"),
            .VersionKSPObj = GetVersion(systemFolder, "KSPObj.dll"),
            .NombreEquipo = Environment.MachineName,
            .FechaUltimaModificacionArancel = GetLastModification(systemFolder, "Arancel.ocx"),
            .FechaUltimaModificacionSifTrjM = GetLastModification(systemFolder, "IxrevioTrjM.ocx"),
            .FechaUltimaModificacionKSPObj = GetLastModification(systemFolder, "KSPObj.dll")
            }

            ' Posts the record as JSON; the response is awaited, but its content is never
            ' examined.
            Await WebRequestEncrypted.WSpostJsonAsync(Of InformationRegistrar, jsonGenericResponse)(URL_API + "RegisterInfo", informacion, 300000)

        Catch

            End Try



    End Function

End Class
