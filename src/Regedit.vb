' Reads and writes string values in a current-user registry branch selected per application. Both
' public methods get their key from GetBranchByApplication, which appends an optional suffix to a
' resource path; writing creates the branch first and opens it writable, while reading opens it
' read-only.
#Region "Imports directives"

Imports Microsoft.Win32
#End Region

Friend Module Regedit

#Region "Enumerations"

    Public Enum APL As Integer
        INTELISIM = 0
    End Enum

#End Region

#Region "Public methods"

    Public Function RegGetString(application As APL, key As String, Optional addPath As String = Nothing) As String

        RegGetString = Nothing

        Using regKey As RegistryKey = GetBranchByApplication(application, addPath:=addPath)
            ' Returns Nothing when either the branch or the named value does not exist.
            RegGetString = regKey?.GetValue(key, Nothing)
        End Using

    End Function

    Public Sub RegSetString(application As APL, key As String, valor As String)
        Using regKey As RegistryKey = GetBranchByApplication(application, True)
            regKey.SetValue(key, valor)
        End Using
    End Sub

#End Region

#Region "Private methods"

    Private Function GetBranchByApplication(application As APL, Optional create As Boolean = False, Optional addPath As String = Nothing) As RegistryKey
        Dim ruta As String
        Dim clave As RegistryKey = Nothing

        Select Case application
            Case APL.INTELISIM
                ruta = My.Resources.RegInteliSIM + addPath
                ' Creating and immediately closing the branch ensures the following writable open
                ' finds it.
                If (create) Then My.Computer.Registry.CurrentUser.CreateSubKey(ruta).Close()
                clave = Registry.CurrentUser.OpenSubKey(ruta, create)
        End Select

        GetBranchByApplication = clave
    End Function

#End Region

End Module
