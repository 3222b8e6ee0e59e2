Imports System.IO
Imports System.Text
Imports System.Web
Imports Newtonsoft.Json

Public Class HelperTests

    <Fact>
    Public Sub EncryptionRoundTripsAndRefusesAKeyOfTheWrongLength()
        ' The key is 16 bytes, which gives AES-128. The 5-byte "corta" key below is refused with
        ' ArgumentException.
        Dim key As Byte() = Encoding.UTF8.GetBytes("0123456789abcdef")
        Dim first As String = Encryption.AesEncrypt("2026-12-15 10:00:00", key)

        ' Two encryptions of the same text differ, yet each one still decrypts, so every call must
        ' add something random that travels with the ciphertext.
        Assert.NotEqual(first, Encryption.AesEncrypt("2026-12-15 10:00:00", key))
        Assert.Equal("2026-12-15 10:00:00", Encryption.AesDecrypt(first, key))
        Assert.Throws(Of ArgumentException)(Function() Encryption.AesEncrypt("texto", Encoding.UTF8.GetBytes("corta")))

        ' The default output is URL-encoded, since it is meant for the query string. It has to be
        ' URL-decoded before AesDecrypt with the default key can read it; the POST path passes
        ' False.
        Dim sent As String = HttpUtility.UrlDecode(Encryption.EncryptSerializedObject(New TokenVirtualConsultar With {.CUITDespachante = "20111111112"}))
        Assert.Equal("20111111112", JsonConvert.DeserializeObject(Of TokenVirtualConsultar)(Encryption.AesDecrypt(sent)).CUITDespachante)
    End Sub

    <Fact>
    Public Sub MessagesAreFilledByCodeAndUnknownCodesReturnAsText()
        ' Code 96 is looked up and its placeholder filled with the argument.
        Assert.Equal("El cuit despachante '123' informado es inválido.", MessagesCodes.ReturnMessage("96", "123"))
        ' An unknown code comes back unchanged, placeholder included.
        Assert.Equal("Texto libre {0}", MessagesCodes.ReturnMessage("Texto libre {0}", "x"))

        ' Source carries the code. An exception built from free text gets codErrorNotExpected
        ' instead.
        Assert.Equal("96", New InteliSIMException("96", "1").Source)
        Dim free As New InteliSIMException(New IOException(), "Sin conexión")
        Assert.Equal(InteliSIMException.codErrorNotExpected, free.Source)
        Assert.Equal("Sin conexión", free.Message)
    End Sub

    <Fact>
    Public Sub RegistryValuesRoundTripUnderTheProgramsBranch()
        Regedit.RegSetString(Regedit.APL.INTELISIM, "Prueba", "valor")

        Assert.Equal("valor", Regedit.RegGetString(Regedit.APL.INTELISIM, "Prueba"))
        Assert.Null(Regedit.RegGetString(Regedit.APL.INTELISIM, "Ausente"))
        ' The third argument names a subkey. A subkey that does not exist gives Nothing rather
        ' than an exception.
        Assert.Null(Regedit.RegGetString(Regedit.APL.INTELISIM, "Prueba", "\Ausente"))
    End Sub

    <Fact>
    Public Sub CommandsKeepTheirFirstLineOrAllTheirOutput()
        ' The command runs through a shell, so ";" chains two commands. By default only the first
        ' line is kept, with no line end; True keeps all output with its line feeds.
        Assert.Equal("uno", CMD.cmdexecute("echo uno; echo dos").Mesage)
        Assert.Equal("uno" & vbLf & "dos" & vbLf, CMD.cmdexecute("echo uno; echo dos", True).Mesage)

        ' With output only on stderr, the result is ERR and the message is the stderr text.
        Dim failed As CMDResult = CMD.cmdexecute("echo falla 1>&2")
        Assert.Equal(CMDResult.Resultado.ERR, failed.Result)
        Assert.Equal("falla" & vbLf, failed.Mesage)

        ' More output than a pipe holds, on either stream, must not block the command.
        Dim longOutput = Task.Run(Function() CMD.cmdexecute("seq 100000"))
        Assert.True(longOutput.Wait(20000))
        Assert.Equal("1", longOutput.Result.Mesage)
        Dim longError = Task.Run(Function() CMD.cmdexecute("seq 100000 1>&2; echo fin", True))
        Assert.True(longError.Wait(20000))
        ' Here stdout's "fin" is the message even though stderr was flooded.
        Assert.Equal("fin" & vbLf, longError.Result.Mesage)
    End Sub

    <Fact>
    Public Sub InstalledResourceMatchesOnlyWhenItHoldsTheSameBytes()
        Dim installed As String = Path.GetTempFileName()
        File.WriteAllBytes(installed, {1, 2, 3})

        ' The comparison is byte by byte. Once the file is deleted the check gives False instead
        ' of throwing.
        Assert.True(Various.CheckForInstalledResourceExistsAndSameExpected(installed, {1, 2, 3}))
        Assert.False(Various.CheckForInstalledResourceExistsAndSameExpected(installed, {1, 2, 4}))
        File.Delete(installed)
        Assert.False(Various.CheckForInstalledResourceExistsAndSameExpected(installed, {1, 2, 3}))
    End Sub

End Class
