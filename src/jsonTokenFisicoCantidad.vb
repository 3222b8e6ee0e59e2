''' <summary>
''' Representación de una respuesta del WS de token
''' </summary>
Public Class jsonTokenFisicoCantidad
    Public Property CUITDespachante As String
    ''' <summary>
    ''' Integer, so a reply without Cantidad deserializes as zero.
    ''' </summary>
    Public Property Cantidad As Integer
End Class
