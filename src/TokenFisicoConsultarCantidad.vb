''' <summary>
''' Groups two string properties, CUITDespachante and Cliente, with no logic.
''' </summary>
Public Class TokenFisicoConsultarCantidad
    Public Property CUITDespachante As String
    Public Property Cliente As String

End Class
