''' <summary>
''' Request body for product activation. Newtonsoft uses the property names as JSON keys, so
''' renaming a property changes what the server receives. Unset properties are sent as null.
''' </summary>
Public Class ActivacionRegistrar

#Region "-----CLASS PARAMETERS-----"

    Private _Producto As String
    ''' <summary>
    ''' Nombre del producto sin espacios y con solo Mayúsculas (Ej: ROBOTIK)
    ''' </summary>
    Public Property Producto As String
        Get
            Return _Producto
        End Get
        Set
            _Producto = Value
        End Set
    End Property

    Private _Version As String
    ''' <summary>
    ''' Versión del producto (Máximo 50 caracteres)
    ''' </summary>
    Public Property Version As String
        Get
            Return _Version
        End Get
        Set
            _Version = Value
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

    Private _InformacionExtra As String
    ''' <summary>
    ''' Información Extra que se desee registrar
    ''' </summary>
    Public Property InformacionExtra As String
        Get
            Return _InformacionExtra
        End Get
        Set
            _InformacionExtra = Value
        End Set
    End Property

#End Region

End Class
