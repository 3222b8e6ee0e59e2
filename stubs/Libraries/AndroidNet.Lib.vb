' Stand-in for AndroidNet.Lib, which no registry here serves. The program declares a field of
' DeviceCapture and calls none of its members.
Namespace AndroidNet.Lib
    Public Class DeviceCapture
    End Class
End Namespace
