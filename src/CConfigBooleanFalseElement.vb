Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Boolean element of the config file that defaults to False.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CConfigBooleanFalseElement
    Inherits CConfigElement

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' When the element or attribute is absent, the value reads as False.
        m_Properties.Add(New ConfigurationProperty("value", GetType(Boolean), False, Nothing, Nothing, ConfigurationPropertyOptions.None))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    Public Property Value() As Boolean
        Get
            Return CType(Me.Item("value"), Boolean)
        End Get
        Set(value As Boolean)
            Me.Item("value") = value
        End Set
    End Property
End Class
