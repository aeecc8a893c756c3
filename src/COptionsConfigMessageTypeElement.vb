' Holds one optional MessageType attribute. The options section uses it for each setting that
' names the kind of message to show.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Message type element of the options section of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class COptionsConfigMessageTypeElement
    Inherits CConfigElement

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' Has no validator and no options, so a missing attribute reads as MessageType.Warning.
        m_Properties.Add(New ConfigurationProperty("value", GetType(MessageType), MessageType.Warning))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    Public Property Value() As MessageType
        Get
            ' DirectCast is enough here because the schema types the property as MessageType, so
            ' the stored value is that enumeration boxed.
            Return DirectCast(Me.Item("value"), MessageType)
        End Get
        Set(value As MessageType)
            Me.Item("value") = value
        End Set
    End Property

End Class
