' Exposes the logon section, whose logonSettings child holds the logon entries.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Logon connection settings section of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CLogonConfigSection
    Inherits CConfigSection(Of CLogonConfigSection)

    <ConfigurationProperty("logonSettings")>
    Public ReadOnly Property LogonSettings() As CLogonConfigCollectionElement
        Get
            Return CType(Me.Item("logonSettings"), CLogonConfigCollectionElement)
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base lookup so callers pass only the configuration. The section is always
    ''' fetched under the name logonSection, which the file must declare.
    ''' </summary>
    Public Shared Shadows Function GetSection(aConfiguration As System.Configuration.Configuration) As CLogonConfigSection
        Return CConfigSection(Of CLogonConfigSection).GetSection(aConfiguration, "logonSection")
    End Function
End Class
