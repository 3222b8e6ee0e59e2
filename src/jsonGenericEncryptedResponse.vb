''' <summary>
''' Representación de una respuesta genérica del WS 'encriptada'
''' </summary>
Public Class jsonGenericEncryptedResponse
    ''' <summary>
    ''' Holds the entire reply body as one string under the data key.
    ''' </summary>
    Public Property data As String
End Class
