''' <summary>
''' Holds CUITDespachante and Cliente strings only, with no behavior or validation.
''' </summary>
Public Class TokenVirtualConsultar
    Public Property CUITDespachante As String
    Public Property Cliente As String
End Class
