''' <summary>
''' Token reply data whose optional Long Vigencia is Nothing when no value is set.
''' </summary>
Public Class jsonTokenVirtualConsultar
    Public Property Cliente As String
    Public Property CUITDespachante As String
    Public Property Token As String
    Public Property Vigencia As Long?
End Class
