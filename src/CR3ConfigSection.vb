' Exposes the backend function section, whose r3ConfigCollection child holds the backend entries.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Backend function settings section of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CR3ConfigSection
    Inherits CConfigSection(Of CR3ConfigSection)

    <ConfigurationProperty("r3ConfigCollection")>
    Public ReadOnly Property R3BackendCollection() As CR3BackendConfigCollectionElement
        Get
            Return CType(Me.Item("r3ConfigCollection"), CR3BackendConfigCollectionElement)
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base lookup, so the configuration is searched only for the section named
    ''' r3Section.
    ''' </summary>
    Public Shared Shadows Function GetSection(aConfiguration As System.Configuration.Configuration) As CR3ConfigSection
        Return CConfigSection(Of CR3ConfigSection).GetSection(aConfiguration, "r3Section")
    End Function
End Class
