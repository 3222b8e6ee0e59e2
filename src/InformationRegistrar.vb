''' <summary>
''' Holds one workstation record as plain settable properties: version strings for several
''' components, a decimal client number, the machine name, optional last-modified dates for four
''' components, and a non-nullable last-update timestamp that keeps Date's default value when never
''' assigned.
''' </summary>
Public Class InformationRegistrar
    Public Property IdentPuesto As String
    Public Property NroClienteSIF As Decimal
    Public Property VersionOS As String
    Public Property VersionInteliSIM As String
    Public Property VersionArancel As String
    Public Property VersionRobotik As String
    Public Property VersionKSPObj As String
    Public Property VersionSifTrjM As String
    Public Property VPNUsuario As String
    Public Property VersionDatabase As String
    Public Property NombreEquipo As String
    Public Property FechaUltimaModificacionArancel As Date?
    Public Property FechaUltimaModificacionSifTrjM As Date?
    Public Property FechaUltimaModificacionRobotik As Date?
    Public Property FechaUltimaModificacionKSPObj As Date?
    Public Property FechaHoraUltimaActualizacion As Date
    Public Property VersionSIM As String
End Class
