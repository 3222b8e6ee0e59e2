' The shared constructor runs once before the first Logger call: it configures log4net from the
' application config and prints nulls as empty text. Logger then wraps a per-type ILog.
Imports log4net
Imports log4net.Config
Imports log4net.Util

Namespace Logging
    Public Class LogUtils
        Shared Sub New()
            XmlConfigurator.Configure()
            SystemInfo.NullText = String.Empty
        End Sub

        Public Shared Function Logger(type As Type) As ILogger
            Return New Log4NetLogger(LogManager.GetLogger(type))
        End Function
    End Class
End Namespace
