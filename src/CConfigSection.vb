Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Base of the sections of the config file.
''' </summary>
<ComVisible(False)>
Public MustInherit Class CConfigSection(Of T As ConfigurationSection)
    Inherits ConfigurationSection

    ''' <summary>
    ''' Returns the section registered under sectionName in aConfiguration, or Nothing when the
    ''' file has no such section.
    ''' </summary>
    Public Shared Function GetSection(aConfiguration As System.Configuration.Configuration, sectionName As String) As T
        Return CType(aConfiguration.GetSection(sectionName), T)
    End Function
End Class
