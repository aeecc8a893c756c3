' Pairs a key with a text as one configuration entry. The schema is built once in the shared
' constructor, and values are read and written through the base Item indexer.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Text setting element of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CTextConfigElement
    Inherits CConfigElement

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' The key is required, must be non-empty, and serves as the collection key. The text is
        ' optional and reads as an empty string when left out.
        m_Properties.Add(New ConfigurationProperty("key", GetType(String), Nothing, Nothing, New StringValidator(1), ConfigurationPropertyOptions.IsKey Or ConfigurationPropertyOptions.IsRequired))
        m_Properties.Add(New ConfigurationProperty("text", GetType(String), String.Empty, Nothing, Nothing, ConfigurationPropertyOptions.None))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    <StringValidator(MinLength:=1)>
    Public Property Key() As String
        Get
            Return CType(Me.Item("key"), String)
        End Get
        Set(value As String)
            Me.Item("key") = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return CType(Me.Item("text"), String)
        End Get
        Set(value As String)
            Me.Item("text") = value
        End Set
    End Property
End Class
