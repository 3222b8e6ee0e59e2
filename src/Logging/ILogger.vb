Namespace Logging
    ''' <summary>
    ''' The logging calls the program makes; LogUtils.Logger hands out the log4net one.
    ''' </summary>
    Public Interface ILogger
        Sub LogError(exception As Exception, message As String, ParamArray params() As Object)
        Sub LogDebug(message As String, ParamArray params() As Object)
        Sub LogWarning(message As String, ParamArray params() As Object)
        Sub LogInformation(message As String, ParamArray params() As Object)
    End Interface
End Namespace
