Imports System.Windows.Forms

Module Main
    Sub associate_settings()
        ' This default value must match the key name created below, or the extension gets no type
        ' name.
        My.Computer.Registry.ClassesRoot.CreateSubKey(".DTSSettings").SetValue("", "AndroidThemeStudio.DTSSettings", Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.ClassesRoot.CreateSubKey(".DTSSettings").SetValue("Content Type", "Text/xml", Microsoft.Win32.RegistryValueKind.String)
        '.DaFile is the extension you'll use, e.g: .txt
        '"Da File" Is the file type, e.g: "Text Document"
        '"DaFile" Is the Developer File type you want to see, e.g: "FileOpener.DaFile"
        My.Computer.Registry.ClassesRoot.CreateSubKey("AndroidThemeStudio.DTSSettings\").SetValue("", "Android Theme Studio Settings File", Microsoft.Win32.RegistryValueKind.String)
        ' Windows only checks that NoOpen exists, so an empty value is enough to mark settings
        ' files as not openable.
        My.Computer.Registry.ClassesRoot.CreateSubKey("AndroidThemeStudio.DTSSettings\").SetValue("NoOpen", "", Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.ClassesRoot.CreateSubKey("AndroidThemeStudio.DTSSettings\DefaultIcon").SetValue("", "", Microsoft.Win32.RegistryValueKind.String)
    End Sub
    Sub associate_Theme()
        ' Must match the key name created below, as for settings.
        My.Computer.Registry.ClassesRoot.CreateSubKey(".DTSTheme").SetValue("", "AndroidThemeStudio.DTSTheme", Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.ClassesRoot.CreateSubKey(".DTSTheme").SetValue("Content Type", "Text/xml", Microsoft.Win32.RegistryValueKind.String)
        '.DaFile is the extension you'll use, e.g: .txt
        '"Da File" Is the file type, e.g: "Text Document"
        '"DaFile" Is the Developer File type you want to see, e.g: "FileOpener.DaFile"
        My.Computer.Registry.ClassesRoot.CreateSubKey("AndroidThemeStudio.DTSTheme\").SetValue("", "Android Theme Studio Project File", Microsoft.Win32.RegistryValueKind.String)
        ' The command uses the folder this helper runs from, so Droid Theme Studio.exe must sit
        ' beside it. "%l" passes the clicked file's long path, quoted so paths with spaces stay
        ' one argument.
        My.Computer.Registry.ClassesRoot.CreateSubKey("AndroidThemeStudio.DTSTheme\shell\open\command").SetValue("", Application.StartupPath + "\Droid Theme Studio.exe ""%l"" ", Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.ClassesRoot.CreateSubKey("AndroidThemeStudio.DTSTheme\DefaultIcon").SetValue("", "", Microsoft.Win32.RegistryValueKind.String)
    End Sub
    Sub Main()
        Call associate_settings()
        Call associate_Theme()
    End Sub
End Module
