' Wraps the single value attribute that holds the file size threshold of an appender, and exposes
' it as an Int64.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' File size threshold element of an appender of the config file used by log4net.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CLoggerConfigThresholdFileSizeElement
    Inherits CConfigElement

    Public Const DEFAULT_VALUE As Int64 = 1048576

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' DEFAULT_VALUE is declared as Int64, so the boxed default has the same type the property
        ' declares. The validator rejects any negative size, and the attribute is required
        ' whenever the element is read.
        m_Properties.Add(New ConfigurationProperty("value", GetType(Int64), DEFAULT_VALUE, Nothing, New LongValidator(0, Int64.MaxValue), ConfigurationPropertyOptions.IsRequired))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    <LongValidator(MinValue:=0)>
    Public Property Value() As Int64
        Get
            Return CType(Me.Item("value"), Int64)
        End Get
        Set(value As Int64)
            Me.Item("value") = value
        End Set
    End Property
End Class
