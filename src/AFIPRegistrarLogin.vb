''' <summary>
''' Request body for a customs login. Property names are the JSON keys, and unset ones serialize as
''' null. SessionFor is meant to hold one of the names listed in its summary, but nothing here
''' checks the value.
''' </summary>
Public Class AFIPRegistrarLogin

#Region "-----CLASS PARAMETERS-----"

    Private _CUIT As String
    ''' <summary>
    ''' CUIT
    ''' </summary>
    Public Property CUIT As String
        Get
            Return _CUIT
        End Get
        Set
            _CUIT = Value
        End Set
    End Property

    Private _Cliente As String
    ''' <summary>
    ''' Nombre del cliente
    ''' </summary>
    Public Property Cliente As String
        Get
            Return _Cliente
        End Get
        Set
            _Cliente = Value
        End Set
    End Property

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

    Private _SessionFor As String
    ''' <summary>
    ''' Para que plataforma es la session (INTELISIM, ROBOTIK, INTELIVIEW, ARANCIA, WORLDX, SIM, SAIMA, ARBUR)
    ''' </summary>
    Public Property SessionFor As String
        Get
            Return _SessionFor
        End Get
        Set
            _SessionFor = Value
        End Set
    End Property

    Private _Token As String
    ''' <summary>
    ''' Token de la plataforma SIM (Inteligentes de Despachantes)
    ''' </summary>
    Public Property Token As String
        Get
            Return _Token
        End Get
        Set
            _Token = Value
        End Set
    End Property

    Private _Clave As String
    ''' <summary>
    ''' Código de acceso a la AFIP
    ''' </summary>
    Public Property Clave As String
        Get
            Return _Clave
        End Get
        Set
            _Clave = Value
        End Set
    End Property

#End Region

End Class
