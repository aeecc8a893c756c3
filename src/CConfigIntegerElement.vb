Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Integer element of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CConfigIntegerElement
    Inherits CConfigElement

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' When the element or attribute is absent, the value reads as 0.
        m_Properties.Add(New ConfigurationProperty("value", GetType(Integer), 0, Nothing, Nothing, ConfigurationPropertyOptions.None))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    Public Property Value() As Integer
        Get
            Return CType(Me.Item("value"), Integer)
        End Get
        Set(value As Integer)
            Me.Item("value") = value
        End Set
    End Property
End Class
