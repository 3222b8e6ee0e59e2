''' <summary>
''' Representación de una respuesta del WS de token
''' </summary>
Public Class jsonErrorResponse
    ''' <summary>
    ''' Error text comes in ErrorDescription, not errorMessage as in jsonActivacionResponse.
    ''' </summary>
    Public Property ErrorDescription As String
    Public Property Result As String
End Class
