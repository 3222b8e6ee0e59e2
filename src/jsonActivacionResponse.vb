' Models the activation web service reply. The constructor pre-sets Result to "ERR" and all three
' flags to False, so an instance not otherwise filled reads as a failed, non-premium reply.
Imports System.Collections.Generic
''' <summary>
''' Representación de una respuesta del WS de activación
''' </summary>
Public Class jsonActivacionResponse

    Public Sub New()
        Result = "ERR"
        IsPremium = False
        PreMaria = False
        Reflex = False
    End Sub

    Public Property Result As String
    Public Property IsPremium As Boolean
    Public Property PreMaria As Boolean
    Public Property Reflex As Boolean
    Public Property TokenA As String
    Public Property TokenB As String
    Public Property TokenC As String
    Public Property TokenAA As String
    Public Property TokenAB As String
    Public Property TokenAC As String
    Public Property errorMessage As String
    Public Property ServerDate As Date
    Public Property NroCliente As Integer
    ''' <summary>
    ''' Stays Nothing unless assigned, since the constructor does not create the list.
    ''' </summary>
    Public Property applications As List(Of ComexApplication)

End Class

Public Class ComexApplication
    Public Property Code As String
End Class
