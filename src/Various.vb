Imports System.Threading
Imports System.Security.Cryptography
Imports System.IO
Imports Microsoft.Win32
Imports AndroidNet.Lib

''' <summary>
''' Module members are shared program-wide, so each thread field and flag holds one value for the
''' whole process.
''' </summary>
Module Various

#Region "-----PROPIEDADES-----"

    ''' <summary>
    ''' Returns Nothing when the key or the value is missing. The return type is Object because
    ''' RegistryKey.GetValue returns Object.
    ''' </summary>
    Public Function GetOSName() As Object
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Microsoft\\Windows NT\\CurrentVersion")
            Return key?.GetValue("ProductName")
        End Using
    End Function
    Public threadFiles As System.Threading.Thread
    Public CODIGO As Int32
    Public CuitToken As String
    Public threadLogin As Boolean = False
    ' Intercambio de archivos para etiquetas
    Public threadValidate As System.Threading.Thread
    Public threadPrint As System.Threading.Thread
    Public threadAnimated As System.Threading.Thread
    ' Impresión
    Public threadInpputToPrint As System.Threading.Thread

    Public deviceCapture As AndroidNet.Lib.DeviceCapture

#End Region

#Region "-----FUNCTIONS-----"

    ''' <summary>
    '''   Verify if a resource file exists already in installed directory, 
    '''   then comparate if the existent file (previously installed) is identical or exactly the same 
    '''   as the one that's siting in the Assembly resources (so we know if exists an upgrade and must be taken).
    ''' </summary>
    Public Function CheckForInstalledResourceExistsAndSameExpected(resourcefileInstalled As String, applicationResource As Byte()) As Boolean
        ' Returns True only when the installed file exists and its MD5 matches the bundled bytes.
        ' False therefore covers a missing file, an unreadable file and a changed file.
        If Not File.Exists(resourcefileInstalled) Then Return False
        Try

            Dim expectedHash() As Byte
            Dim existentHash() As Byte

            ' MD5 is used only as a content fingerprint. One instance serves both calls because
            ' ComputeHash resets its state after each call.
            Dim hashAlg As HashAlgorithm = MD5.Create()
            Using reader As New FileStream(resourcefileInstalled, FileMode.Open, FileAccess.Read)
                existentHash = hashAlg.ComputeHash(reader)
            End Using
            expectedHash = hashAlg.ComputeHash(applicationResource)

            Return existentHash.SequenceEqual(expectedHash)

        Catch ex As IO.IOException
            Return False
        Catch ex As UnauthorizedAccessException
            Return False
        End Try
    End Function
#End Region

End Module
