''' <summary>
''' Groups three string properties, CUITDespachante, IdentPuestoUso and Cliente, with no behavior.
''' </summary>
Public Class TokenFisicoConsultar
    Public Property CUITDespachante As String
    Public Property IdentPuestoUso As String
    Public Property Cliente As String

End Class
