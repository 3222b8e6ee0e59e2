''' <summary>
''' Plain record with string identifiers, an integer Secuencia, and nullable registration and use
''' timestamps left Nothing until assigned.
''' </summary>
Public Class TokenFisicoRegistrar
    Public Property IdentPuesto As String
    Public Property TokenCuitHabilitado As String
    Public Property Secuencia As Integer
    Public Property Token As String
    Public Property FechaHoraRegistroToken As Date?
    Public Property IndicadorUso As String
    Public Property IdentPuestoUso As String
    Public Property FechaHoraUsoToken As Date?
End Class
