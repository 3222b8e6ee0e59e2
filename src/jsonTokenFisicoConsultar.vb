''' <summary>
''' Representación de una respuesta del WS de token
''' </summary>
Public Class jsonTokenFisicoConsultar
    Public Property CUITDespachante As String
    ''' <summary>
    ''' Token stays Nothing when the reply omits it.
    ''' </summary>
    Public Property Token As String
End Class
