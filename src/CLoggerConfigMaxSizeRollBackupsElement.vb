' Wraps the single value attribute that holds the number of backup files kept for a size-rolled
' log, and exposes it as an Integer.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Maximum number of Backup files to keep in the rolling file logs.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CLoggerConfigMaxSizeRollBackupsElement
    Inherits CConfigElement

    Public Const DEFAULT_VALUE As Integer = 5

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' The validator accepts 0 through Int32.MaxValue inclusive, so a negative count fails. The
        ' attribute is required whenever the element is read from the file; otherwise Value
        ' returns DEFAULT_VALUE, which is 5.
        m_Properties.Add(New ConfigurationProperty("value", GetType(Integer), DEFAULT_VALUE, Nothing, New IntegerValidator(0, Int32.MaxValue), ConfigurationPropertyOptions.IsRequired))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    <IntegerValidator(MinValue:=0)>
    Public Property Value() As Integer
        Get
            Return CType(Me.Item("value"), Integer)
        End Get
        Set(value As Integer)
            Me.Item("value") = value
        End Set
    End Property
End Class
