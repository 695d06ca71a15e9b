''' <summary>
''' Checks the key=value file helpers against a scratch .ini in the temp folder. Reading a missing
''' key gives an empty string, saving replaces an existing key in place and appends new ones after
''' it, and passing True as the fourth argument removes the key's line.
''' </summary>
Public Class ConfigTests
    Private ReadOnly my_File As String = IO.Path.Combine(IO.Path.GetTempPath(), "FreeMessageEncrypter.Tests.ini")

    '################################################################################
    <Fact>
    Public Sub ConfigSave_CreatesReplacesAddsAndRemovesKeys()
        IO.File.Delete(my_File)
        Assert.Equal("", Config_Read("PWD", my_File))
        Config_Save("showHelp", "Y", my_File)
        Config_Save("checkUpdate", "Y", my_File)
        Config_Save("showHelp", "N", my_File)
        Assert.Equal("showHelp=N" & vbNewLine & "checkUpdate=Y" & vbNewLine, IO.File.ReadAllText(my_File))
        Assert.Equal("", Config_Read("PWD", my_File))

        Config_Save("showHelp", "", my_File, True)
        Assert.Equal("checkUpdate=Y" & vbNewLine, IO.File.ReadAllText(my_File))
        IO.File.Delete(my_File)
    End Sub
End Class
