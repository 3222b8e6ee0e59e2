Imports System

''' <summary>
''' Representación de una respuesta del WS de token
''' </summary>
Public Class jsonSesionesActivas
    ''' <summary>
    ''' Decimal here, while jsonActivacionResponse types NroCliente as Integer.
    ''' </summary>
    Public Property NroCliente As Decimal
    Public Property CUITDespachante As String
    Public Property IdentPuesto As String
    Public Property TipoSesion As String
    Public Property FechaUltimoUso As Date?
End Class
