Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Text element of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CConfigStringElement
    Inherits CConfigElement

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' When the element or attribute is absent, the value reads as empty text.
        m_Properties.Add(New ConfigurationProperty("value", GetType(String), String.Empty, Nothing, Nothing, ConfigurationPropertyOptions.None))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    Public Property Value() As String
        Get
            Return CType(Me.Item("value"), String)
        End Get
        Set(value As String)
            Me.Item("value") = value
        End Set
    End Property
End Class
