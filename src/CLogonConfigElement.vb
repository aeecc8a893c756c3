' Describes one logon entry as a ConfigurationElement whose schema is built once in the shared
' constructor and returned to the framework by Properties. Each public property is a typed
' read/write view on the base Item indexer, addressed by the same attribute name used in that
' schema. Renaming an attribute therefore means changing it in both places. The title is the key
' that the enclosing collection uses, and the other attributes carry the connection details of the
' entry.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Logon setting element of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CLogonConfigElement
    Inherits CConfigElement

    ''' <summary>
    ''' Shared by all instances, and runs once before the type is first used.
    ''' </summary>
    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' The title is both the key and required, and the validator rejects an empty string, so
        ' every entry needs a non-empty title.
        m_Properties.Add(New ConfigurationProperty("title", GetType(String), Nothing, Nothing, New StringValidator(1), ConfigurationPropertyOptions.IsKey Or ConfigurationPropertyOptions.IsRequired))
        ' Required, and typed as the LogonType enumeration, so the framework converts the
        ' attribute text into a member of it.
        m_Properties.Add(New ConfigurationProperty("type", GetType(LogonType), Nothing, Nothing, Nothing, ConfigurationPropertyOptions.IsRequired))
        ' Optional. When the attribute is left out, LogonSubtype returns LogonSubtype.None.
        m_Properties.Add(New ConfigurationProperty("subtype", GetType(LogonSubtype), LogonSubtype.None, Nothing, Nothing, ConfigurationPropertyOptions.None))
        m_Properties.Add(New ConfigurationProperty("user", GetType(String), Nothing, Nothing, Nothing, ConfigurationPropertyOptions.None))
        ' The id is required and must be non-empty like the title, but it is not part of the key,
        ' so two entries may carry the same id.
        m_Properties.Add(New ConfigurationProperty("id", GetType(String), Nothing, Nothing, New StringValidator(1), ConfigurationPropertyOptions.IsRequired))
        ' These attributes are optional and unvalidated. The three-argument constructor leaves the
        ' options at None, and a missing attribute reads as an empty string.
        m_Properties.Add(New ConfigurationProperty("language", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("codepage", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("client", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("group", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("server", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("number", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("gwhost", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("gwservice", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("sncname", GetType(String), String.Empty))
        ' XML attribute names are matched by exact case, so this one must appear in the file as
        ' SAProuter, unlike the all-lowercase names above it.
        m_Properties.Add(New ConfigurationProperty("SAProuter", GetType(String), String.Empty))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    <StringValidator(MinLength:=1)>
    Public Property Title() As String
        Get
            Return CType(Me.Item("title"), String)
        End Get
        Set(value As String)
            Me.Item("title") = value
        End Set
    End Property

    ''' <summary>
    ''' The property shares its name with the enumeration it returns. The getter casts back the
    ''' boxed enumeration value stored under the type attribute.
    ''' </summary>
    Public Property LogonType() As LogonType
        Get
            Return CType(Me.Item("type"), LogonType)
        End Get
        Set(value As LogonType)
            Me.Item("type") = value
        End Set
    End Property

    Public Property LogonSubtype() As LogonSubtype
        Get
            Return CType(Me.Item("subtype"), LogonSubtype)
        End Get
        Set(value As LogonSubtype)
            Me.Item("subtype") = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return CType(Me.Item("user"), String)
        End Get
        Set(value As String)
            Me.Item("user") = value
        End Set
    End Property

    <StringValidator(MinLength:=1)>
    Public Property Id() As String
        Get
            Return CType(Me.Item("id"), String)
        End Get
        Set(value As String)
            Me.Item("id") = value
        End Set
    End Property

    Public Property Language() As String
        Get
            Return CType(Me.Item("language"), String)
        End Get
        Set(value As String)
            Me.Item("language") = value
        End Set
    End Property

    Public Property Codepage() As String
        Get
            Return CType(Me.Item("codepage"), String)
        End Get
        Set(value As String)
            Me.Item("codepage") = value
        End Set
    End Property

    Public Property Client() As String
        Get
            Return CType(Me.Item("client"), String)
        End Get
        Set(value As String)
            Me.Item("client") = value
        End Set
    End Property

    Public Property Group() As String
        Get
            Return CType(Me.Item("group"), String)
        End Get
        Set(value As String)
            Me.Item("group") = value
        End Set
    End Property

    Public Property Server() As String
        Get
            Return CType(Me.Item("server"), String)
        End Get
        Set(value As String)
            Me.Item("server") = value
        End Set
    End Property

    Public Property Number() As String
        Get
            Return CType(Me.Item("number"), String)
        End Get
        Set(value As String)
            Me.Item("number") = value
        End Set
    End Property

    Public Property GWHost() As String
        Get
            Return CType(Me.Item("gwhost"), String)
        End Get
        Set(value As String)
            Me.Item("gwhost") = value
        End Set
    End Property

    Public Property GWService() As String
        Get
            Return CType(Me.Item("gwservice"), String)
        End Get
        Set(value As String)
            Me.Item("gwservice") = value
        End Set
    End Property

    Public Property SNCName() As String
        Get
            Return CType(Me.Item("sncname"), String)
        End Get
        Set(value As String)
            Me.Item("sncname") = value
        End Set
    End Property

    Public Property SAProuter() As String
        Get
            Return CType(Me.Item("SAProuter"), String)
        End Get
        Set(value As String)
            Me.Item("SAProuter") = value
        End Set
    End Property
End Class
