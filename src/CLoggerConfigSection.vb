Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Logger section of the config file, holding the appenders used by log4net.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CLoggerConfigSection
    Inherits CConfigSection(Of CLoggerConfigSection)

    ''' <summary>
    ''' Appenders live in the appenders child of this section.
    ''' </summary>
    <ConfigurationProperty("appenders")>
    Public ReadOnly Property Appenders() As CLoggerConfigAppendersElement
        Get
            Return CType(Me.Item("appenders"), CLoggerConfigAppendersElement)
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base lookup to fix the section name to loggerSection, which must match the
    ''' name the file registers for this section.
    ''' </summary>
    Public Shared Shadows Function GetSection(aConfiguration As System.Configuration.Configuration) As CLoggerConfigSection
        Return CConfigSection(Of CLoggerConfigSection).GetSection(aConfiguration, "loggerSection")
    End Function
End Class
