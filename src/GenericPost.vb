''' <summary>
''' Wraps a single string payload, meant to hold encrypted data to be sent.
''' </summary>
Public Class GenericPost

#Region "-----CLASS PARAMETERS-----"

    Private _Data As String
    ''' <summary>
    ''' Data a enviar encriptada 
    ''' </summary>
    Public Property Data As String
        Get
            Return _Data
        End Get
        Set
            _Data = Value
        End Set
    End Property

#End Region

End Class
