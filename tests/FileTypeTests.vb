' Starts the built program as its users do, in a new process over an empty registry store,
' and reads back what it wrote under HKEY_CLASSES_ROOT.
Public Class FileTypeTests
    ''' <summary>
    ''' Tests expect the built program in the working directory, and the expected open command below
    ''' is built from it too.
    ''' </summary>
    Private Shared ReadOnly ProgramFolder As String = Environment.CurrentDirectory

    Shared Sub New()
        ' A fresh random folder gives each run an empty registry store.
        Dim store = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(store)
        ' Set before the program starts, so the child process inherits it.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", store)
        Using program = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(ProgramFolder, "AndroidThemeMaker.exe") & """") With {.UseShellExecute = False})
            ' The class constructor runs once before any test, so every test reads a finished
            ' registration.
            program.WaitForExit()
            Assert.Equal(0, program.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsFilesAreRegisteredAsNotOpenable()
        Assert.Equal("AndroidThemeStudio.DTSSettings", Registry.ClassesRoot.OpenSubKey(".DTSSettings").GetValue(""))
        Dim type = Registry.ClassesRoot.OpenSubKey("AndroidThemeStudio.DTSSettings")
        Assert.Equal("Android Theme Studio Settings File", type.GetValue(""))
        ' The NoOpen value only has to exist, with empty data.
        Assert.Equal("", type.GetValue("NoOpen"))
    End Sub

    <Fact>
    Public Sub ThemeFilesOpenInTheEditorBesideTheProgram()
        Assert.Equal("AndroidThemeStudio.DTSTheme", Registry.ClassesRoot.OpenSubKey(".DTSTheme").GetValue(""))
        Assert.Equal("Android Theme Studio Project File", Registry.ClassesRoot.OpenSubKey("AndroidThemeStudio.DTSTheme").GetValue(""))
        ' Exact match, including the backslash, quoted %l and trailing space.
        Assert.Equal(ProgramFolder & "\Droid Theme Studio.exe ""%l"" ", Registry.ClassesRoot.OpenSubKey("AndroidThemeStudio.DTSTheme\shell\open\command").GetValue(""))
        ' Only the icon key's presence is checked, not its value.
        Assert.NotNull(Registry.ClassesRoot.OpenSubKey("AndroidThemeStudio.DTSTheme\DefaultIcon"))
    End Sub
End Class
