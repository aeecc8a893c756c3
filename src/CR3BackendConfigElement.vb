Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Backend function settings element of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CR3BackendConfigElement
    Inherits CConfigElement

    ''' <summary>
    ''' Built once and shared by all instances. An attribute in the file that is not registered
    ''' here will not load.
    ''' </summary>
    Shared Sub New()
        ' The collection is filled exactly once per application domain, before the first instance
        ' is created or any shared member is used. Every element therefore reads the same sixteen
        ' registrations: name plus fifteen function attributes.
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' Name is the key. It is required and must be at least one character long.
        m_Properties.Add(New ConfigurationProperty("name", GetType(String), Nothing, Nothing, New StringValidator(1), ConfigurationPropertyOptions.IsKey Or ConfigurationPropertyOptions.IsRequired))
        ' Each function name is optional and defaults to an empty string. An omitted one
        ' therefore reads as empty text, not Nothing, so callers must test for empty before
        ' using it.
        m_Properties.Add(New ConfigurationProperty("aspectDefinitionFunction", GetType(String), String.Empty))
        ' The remaining registrations use the three-argument constructor. They carry no validator
        ' and no options, so any text is accepted, including an empty attribute value, and none of
        ' them takes part in the key.
        m_Properties.Add(New ConfigurationProperty("attributeValueFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("charAttributeFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("charHierarchiesFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("charSetsFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("charValuesFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("consolidationAspectsFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("getDataFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("hierarchyValuesFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("getMassDataFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("programTextsFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("getSetValuesFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("getUpdateableFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("setDataFunction", GetType(String), String.Empty))
        m_Properties.Add(New ConfigurationProperty("postDataFunction", GetType(String), String.Empty))
    End Sub

    ''' <summary>
    ''' The field is Shared ReadOnly with no initializer, so it can only be assigned inside the
    ''' shared constructor above, and nothing reassigns it afterwards.
    ''' </summary>
    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            ' The base class consults this property to map attributes when it reads or writes the
            ' element. Because every instance returns this one collection, any change to it after
            ' construction would affect all elements at once.
            Return m_Properties
        End Get
    End Property

    ''' <summary>
    ''' Mirrors the validator registered for name in the shared constructor. Change both
    ''' together.
    ''' </summary>
    <StringValidator(MinLength:=1)>
    Public Property Name() As String
        Get
            ' The base indexer returns the stored value or, when none was set, the registered
            ' default. For name the default is Nothing, so an instance built in code without a
            ' name reads Nothing here. An element loaded from a file cannot lack it, because the
            ' property is required.
            Return CType(Me.Item("name"), String)
        End Get
        Set(value As String)
            ' Assignment goes through the base indexer, which refuses the change when the element
            ' is read-only, as elements obtained from the running configuration are. The value is
            ' also checked against the registered validator, so an empty string is rejected.
            Me.Item("name") = value
        End Set
    End Property

    ''' <summary>
    ''' Each accessor below maps to the attribute with the same name but a lower-case first
    ''' letter. The key string used in the accessor must match the one registered in the shared
    ''' constructor.
    ''' </summary>
    Public Property AspectDefinitionFunction() As String
        Get
            ' The key is a plain string literal, so a mismatch with the registered name is not
            ' caught by the compiler and only shows up when the property is used.
            Return CType(Me.Item("aspectDefinitionFunction"), String)
        End Get
        Set(value As String)
            ' Assigning an empty string is accepted, and it reads back the same as an attribute
            ' that was never written. The two cases cannot be told apart through this accessor.
            Me.Item("aspectDefinitionFunction") = value
        End Set
    End Property

    Public Property AttributeValueFunction() As String
        Get
            ' The stored value is registered as String, so this cast only changes the static type
            ' and performs no conversion.
            Return CType(Me.Item("attributeValueFunction"), String)
        End Get
        Set(value As String)
            Me.Item("attributeValueFunction") = value
        End Set
    End Property

    Public Property CharAttributeFunction() As String
        Get
            Return CType(Me.Item("charAttributeFunction"), String)
        End Get
        Set(value As String)
            Me.Item("charAttributeFunction") = value
        End Set
    End Property

    Public Property CharHierarchiesFunction() As String
        Get
            Return CType(Me.Item("charHierarchiesFunction"), String)
        End Get
        Set(value As String)
            Me.Item("charHierarchiesFunction") = value
        End Set
    End Property

    Public Property CharSetsFunction() As String
        Get
            Return CType(Me.Item("charSetsFunction"), String)
        End Get
        Set(value As String)
            Me.Item("charSetsFunction") = value
        End Set
    End Property

    Public Property CharValuesFunction() As String
        Get
            Return CType(Me.Item("charValuesFunction"), String)
        End Get
        Set(value As String)
            Me.Item("charValuesFunction") = value
        End Set
    End Property

    Public Property ConsolidationAspectsFunction() As String
        Get
            Return CType(Me.Item("consolidationAspectsFunction"), String)
        End Get
        Set(value As String)
            Me.Item("consolidationAspectsFunction") = value
        End Set
    End Property

    ''' <summary>
    ''' GetDataFunction and GetMassDataFunction read independent attributes. Setting one does not
    ''' fill the other, and nothing here falls back between them, so a caller that wants a fallback
    ''' must test each one for empty itself.
    ''' </summary>
    Public Property GetDataFunction() As String
        Get
            Return CType(Me.Item("getDataFunction"), String)
        End Get
        Set(value As String)
            Me.Item("getDataFunction") = value
        End Set
    End Property

    Public Property HierarchyValuesFunction() As String
        Get
            Return CType(Me.Item("hierarchyValuesFunction"), String)
        End Get
        Set(value As String)
            Me.Item("hierarchyValuesFunction") = value
        End Set
    End Property

    Public Property GetMassDataFunction() As String
        Get
            Return CType(Me.Item("getMassDataFunction"), String)
        End Get
        Set(value As String)
            Me.Item("getMassDataFunction") = value
        End Set
    End Property

    Public Property ProgramTextsFunction() As String
        Get
            Return CType(Me.Item("programTextsFunction"), String)
        End Get
        Set(value As String)
            Me.Item("programTextsFunction") = value
        End Set
    End Property

    Public Property GetSetValuesFunction() As String
        Get
            Return CType(Me.Item("getSetValuesFunction"), String)
        End Get
        Set(value As String)
            Me.Item("getSetValuesFunction") = value
        End Set
    End Property

    Public Property GetUpdateableFunction() As String
        Get
            Return CType(Me.Item("getUpdateableFunction"), String)
        End Get
        Set(value As String)
            Me.Item("getUpdateableFunction") = value
        End Set
    End Property

    ''' <summary>
    ''' SetDataFunction and PostDataFunction are likewise separate attributes with separate empty
    ''' defaults. Configuring one leaves the other empty.
    ''' </summary>
    Public Property SetDataFunction() As String
        Get
            Return CType(Me.Item("setDataFunction"), String)
        End Get
        Set(value As String)
            Me.Item("setDataFunction") = value
        End Set
    End Property

    Public Property PostDataFunction() As String
        Get
            Return CType(Me.Item("postDataFunction"), String)
        End Get
        Set(value As String)
            ' Values assigned through these setters are held on this element in memory. They reach
            ' the file only if the owning configuration is saved.
            Me.Item("postDataFunction") = value
        End Set
    End Property
End Class
