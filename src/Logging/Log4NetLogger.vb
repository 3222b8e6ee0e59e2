' Adapts a log4net ILog to the application's ILogger interface. Each method fills the message with
' String.Format using params, then forwards it to the matching log4net level. Formatting happens
' before log4net checks whether that level is enabled, so it runs on every call. Braces in the
' message that match no argument throw FormatException.
Imports log4net

Namespace Logging
    Public Class Log4NetLogger
        Implements ILogger

        Private logger As ILog

        Public Sub New(logger As ILog)
            Me.logger = logger
        End Sub

        Public Sub LogError(exception As Exception, message As String, ParamArray params() As Object) Implements ILogger.LogError
            logger.Error(String.Format(message, params), exception)
        End Sub

        Public Sub LogDebug(message As String, ParamArray params() As Object) Implements ILogger.LogDebug
            logger.Debug(String.Format(message, params))
        End Sub

        Public Sub LogWarning(message As String, ParamArray params() As Object) Implements ILogger.LogWarning
            logger.Warn(String.Format(message, params))
        End Sub


        Public Sub LogInformation(message As String, ParamArray params() As Object) Implements ILogger.LogInformation
            logger.Info(String.Format(message, params))
        End Sub

    End Class
End Namespace
