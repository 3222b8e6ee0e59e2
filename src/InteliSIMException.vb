''' <summary>
''' Source carries the message code so handlers can tell codes apart. The parameterless constructor
''' leaves Source unset, so that exception carries no code.
''' </summary>
Public Class InteliSIMException : Inherits Exception

    ''' <summary>
    ''' No catalogue entry exists for this code, so a lookup returns "999" itself.
    ''' </summary>
    Public Const codErrorNotExpected As String = "999"

    ''' <remarks>
    ''' El Codigo se asigna a Source
    ''' </remarks>
    Public Sub New()
    End Sub

    ''' <param name="args">Pueden reemplazarse en el codMessage.</param>
    ''' <remarks>
    ''' El Codigo se asigna a Source
    ''' </remarks>
    Public Sub New(ByVal codMessage As String, ByVal ParamArray args() As Object)
        MyBase.New(MessagesCodes.ReturnMessage(codMessage, args))
        ' IsNumeric("01") is True, so Source keeps "01". Free text is not numeric, so Source
        ' becomes "999" while the message is that text unchanged.
        Me.Source = If(Not IsNumeric(codMessage), codErrorNotExpected, codMessage)
    End Sub

    ''' <param name="args">Pueden reemplazarse en el codMessage.</param>
    ''' <remarks>
    ''' El Codigo se asigna a Source
    ''' </remarks>
    Public Sub New(ByVal e As Exception, ByVal codMessage As String, ByVal ParamArray args() As Object)
        MyBase.New(MessagesCodes.ReturnMessage(codMessage, args), e)
        Me.Source = If(Not IsNumeric(codMessage), codErrorNotExpected, codMessage)
    End Sub
End Class
