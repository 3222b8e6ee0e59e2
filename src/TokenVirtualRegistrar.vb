''' <summary>
''' Four string properties, including NombreEquipo, and no nullable fields.
''' </summary>
Public Class TokenVirtualRegistrar
    Public Property IdentPuesto As String
    Public Property TokenCuitHabilitado As String
    Public Property Token As String
    Public Property NombreEquipo As String
End Class
