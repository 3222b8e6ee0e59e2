''' <summary>
''' Holds a single workstation identifier string, with no logic beyond storing it and returning it
''' unchanged.
''' </summary>
Public Class AFIPConsultarLogin

#Region "-----CLASS PARAMETERS-----"

    Private _IdentPuesto As String
    ''' <summary>
    ''' Identificador del puesto
    ''' </summary>
    Public Property IdentPuesto As String
        Get
            Return _IdentPuesto
        End Get
        Set
            _IdentPuesto = Value
        End Set
    End Property

#End Region

End Class
