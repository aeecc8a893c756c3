Imports System.Configuration
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Writes a .config with the five sections registered and opens it as a calling program does.
''' </summary>
<ComVisible(False)>
Module ConfigFile
    Private Const Header As String =
        "<?xml version=""1.0"" encoding=""utf-8""?><configuration><configSections>" &
        "<section name=""logonSection"" type=""SAPConsBase.Configuration.CLogonConfigSection, SAPConsBaseConfiguration"" />" &
        "<section name=""r3Section"" type=""SAPConsBase.Configuration.CR3ConfigSection, SAPConsBaseConfiguration"" />" &
        "<section name=""optionsSection"" type=""SAPConsBase.Configuration.COptionsConfigSection, SAPConsBaseConfiguration"" />" &
        "<section name=""textSection"" type=""SAPConsBase.Configuration.CTextConfigSection, SAPConsBaseConfiguration"" />" &
        "<section name=""loggerSection"" type=""SAPConsBase.Configuration.CLoggerConfigSection, SAPConsBaseConfiguration"" />" &
        "</configSections>"

    ''' <summary>
    ''' Writes the sections to a new file in the temp folder and returns its path.
    ''' </summary>
    Function Write(sections As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")
        File.WriteAllText(path, Header & sections & "</configuration>")
        Return path
    End Function

    Function Open(path As String) As Configuration
        Return ConfigurationManager.OpenMappedExeConfiguration(New ExeConfigurationFileMap With {.ExeConfigFilename = path}, ConfigurationUserLevel.None)
    End Function
End Module
