' Describes one appender entry of the logging configuration as a ConfigurationElement whose schema
' is built in code rather than from attributes. The shared constructor fills one property
' collection, and Properties hands it to the framework. The accessors then read and write through
' the base Item indexer, addressed by attribute name. Each entry is made of two string attributes
' and three nested elements. The name is the key the appenders collection uses to tell entries
' apart.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Appender element of the config file used by log4net.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CLoggerConfigAppenderElement
    Inherits CConfigElement

    ''' <summary>
    ''' Runs once before the type is first used, so every instance shares this schema. The name
    ''' attribute is the collection key and must be at least one character long. Name, type and file
    ''' must be present in the file, while the size threshold and backup count elements may be left
    ''' out.
    ''' </summary>
    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        m_Properties.Add(New ConfigurationProperty("name", GetType(String), Nothing, Nothing, New StringValidator(1), ConfigurationPropertyOptions.IsKey Or ConfigurationPropertyOptions.IsRequired))
        m_Properties.Add(New ConfigurationProperty("type", GetType(String), Nothing, Nothing, Nothing, ConfigurationPropertyOptions.IsRequired))
        m_Properties.Add(New ConfigurationProperty("file", GetType(CLoggerConfigFileElement), Nothing, Nothing, Nothing, ConfigurationPropertyOptions.IsRequired))
        m_Properties.Add(New ConfigurationProperty("thresholdFileSize", GetType(CLoggerConfigThresholdFileSizeElement), Nothing, Nothing, Nothing, ConfigurationPropertyOptions.None))
        m_Properties.Add(New ConfigurationProperty("maxSizeRollBackups", GetType(CLoggerConfigMaxSizeRollBackupsElement), Nothing, Nothing, Nothing, ConfigurationPropertyOptions.None))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    <StringValidator(MinLength:=1)>
    Public Property Name() As String
        Get
            Return CType(Me.Item("name"), String)
        End Get
        Set(value As String)
            Me.Item("name") = value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return CType(Me.Item("type"), String)
        End Get
        Set(value As String)
            Me.Item("type") = value
        End Set
    End Property

    Public ReadOnly Property File() As CLoggerConfigFileElement
        Get
            Return CType(Me.Item("file"), CLoggerConfigFileElement)
        End Get
    End Property

    Public ReadOnly Property ThresholdFileSize() As CLoggerConfigThresholdFileSizeElement
        Get
            Return CType(Me.Item("thresholdFileSize"), CLoggerConfigThresholdFileSizeElement)
        End Get
    End Property

    Public ReadOnly Property MaxSizeRollBackups() As CLoggerConfigMaxSizeRollBackupsElement
        Get
            Return CType(Me.Item("maxSizeRollBackups"), CLoggerConfigMaxSizeRollBackupsElement)
        End Get
    End Property

End Class
