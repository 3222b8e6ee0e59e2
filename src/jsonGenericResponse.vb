''' <summary>
''' Representación de una respuesta genérica del WS
''' </summary>
Public Class jsonGenericResponse
    ''' <summary>
    ''' Maps only Result; Newtonsoft ignores extra reply fields by default.
    ''' </summary>
    Public Property Result As String
End Class
