' Stand-in for AutomationLib, which no registry here serves. The customs Kit is a host program
' these machines lack, so its workstation identifier is derived from this machine; the WinAPI
' calls that drag a window by its title bar are done with Windows Forms under Mono.
Namespace AutomationLib

    Public Module GetKitID
        ''' <summary>
        ''' The workstation identifier: this machine's name.
        ''' </summary>
        Public Function GetKITID() As String
            Return Environment.MachineName.ToUpperInvariant()
        End Function
    End Module

    Public NotInheritable Class WinAPI
        Private Const WM_SYSCOMMAND As Integer = &H112
        Private Const SC_MOVE As Integer = &HF010

        ''' <summary>
        ''' Nothing is let go: SendMessage's move loop follows the pointer itself, and the capture
        ''' the pressed control holds keeps the button's release arriving here.
        ''' </summary>
        Public Shared Function ReleaseCapture() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' WM_SYSCOMMAND with SC_MOVE (any hit-test in the low bits) moves the form that owns hWnd
        ''' with the mouse while the left button is held. Other messages are not handled.
        ''' </summary>
        Public Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As Integer, lParam As Integer) As Integer
            Dim form As Form = Control.FromHandle(hWnd)?.FindForm()
            If form Is Nothing OrElse msg <> WM_SYSCOMMAND OrElse (wParam And &HFFF0) <> SC_MOVE Then Return 0

            Dim start As Point = Cursor.Position
            Dim origin As Point = form.Location
            While (Control.MouseButtons And MouseButtons.Left) = MouseButtons.Left
                form.Location = New Point(origin.X + Cursor.Position.X - start.X, origin.Y + Cursor.Position.Y - start.Y)
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
            Return 0
        End Function
    End Class

End Namespace
