Imports System.Configuration
Imports System.Xml
Imports System.Runtime.InteropServices

''' <summary>
''' Options section of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class COptionsConfigSection
    Inherits CConfigSection(Of COptionsConfigSection)

    ''' <summary>
    ''' Fixed font of user interface.
    ''' </summary>
    <ConfigurationProperty("fixedFont")>
    Public ReadOnly Property FixedFont() As COptionsConfigFontElement
        Get
            ' This section has no Properties override, so its children come from the
            ' ConfigurationProperty attributes on these members. Each attribute name is the
            ' XML element name in the file.
            Return CType(Me.Item("fixedFont"), COptionsConfigFontElement)
        End Get
    End Property

    ''' <summary>
    ''' Variable font of user interface.
    ''' </summary>
    <ConfigurationProperty("variableFont")>
    Public ReadOnly Property VariableFont() As COptionsConfigFontElement
        Get
            ' Same element type as the fixed font, so an absent element reads as no font.
            Return CType(Me.Item("variableFont"), COptionsConfigFontElement)
        End Get
    End Property

    ''' <summary>
    ''' Font zoom value.
    ''' </summary>
    <ConfigurationProperty("fontZoom")>
    Public ReadOnly Property FontZoom() As COptionsConfigFontZoomElement
        Get
            ' An absent element reads as a zoom of 100, and any stored value must lie between
            ' 10 and 200.
            Return CType(Me.Item("fontZoom"), COptionsConfigFontZoomElement)
        End Get
    End Property

    ''' <summary>
    ''' True - Empty cells are used when the cell value is calculated during aggregation.
    ''' False - Empty cells are not taken into account when the cell value is calculated during aggregation.
    ''' </summary>
    <ConfigurationProperty("canUseEmptyCellsForAggregation")>
    Public ReadOnly Property CanUseEmptyCellsForAggregation() As CConfigBooleanFalseElement
        Get
            Return CType(Me.Item("canUseEmptyCellsForAggregation"), CConfigBooleanFalseElement)
        End Get
    End Property

    ''' <summary>
    ''' Text to be placed in cell having empty value.
    ''' </summary>
    <ConfigurationProperty("spaceText")>
    Public ReadOnly Property SpaceText() As CConfigStringElement
        Get
            Return CType(Me.Item("spaceText"), CConfigStringElement)
        End Get
    End Property

    ''' <summary>
    ''' The highest possible upper limit of the selection of char values of character.
    ''' </summary>
    <ConfigurationProperty("maxListLength")>
    Public ReadOnly Property MaxListLength() As CConfigIntegerElement
        Get
            Return CType(Me.Item("maxListLength"), CConfigIntegerElement)
        End Get
    End Property

    ''' <summary>
    ''' True - Version of reference has been set before opening the package.
    ''' False - No initial version has been set.
    ''' </summary>
    <ConfigurationProperty("canPresetReferences")>
    Public ReadOnly Property CanPresetReferences() As CConfigBooleanFalseElement
        Get
            Return CType(Me.Item("canPresetReferences"), CConfigBooleanFalseElement)
        End Get
    End Property

    ''' <summary>
    ''' True - Refresh is forbidden.
    ''' False - Refresh is allowed.
    ''' </summary>
    <ConfigurationProperty("isRefreshDisabled")>
    Public ReadOnly Property IsRefreshDisabled() As CConfigBooleanFalseElement
        Get
            Return CType(Me.Item("isRefreshDisabled"), CConfigBooleanFalseElement)
        End Get
    End Property

    ''' <summary>
    ''' True - Message appears when request import of data is made.
    ''' False - No message is shown.
    ''' </summary>
    <ConfigurationProperty("isRequestImportOfData")>
    Public ReadOnly Property IsRequestImportOfData() As CConfigBooleanTrueElement
        Get
            Return CType(Me.Item("isRequestImportOfData"), CConfigBooleanTrueElement)
        End Get
    End Property

    ''' <summary>
    ''' The type of message that appears when request import of data is made.
    ''' </summary>
    <ConfigurationProperty("requestImportMessageType")>
    Public ReadOnly Property RequestImportMessageType() As COptionsConfigMessageTypeElement
        Get
            ' An absent element reads as Warning.
            Return CType(Me.Item("requestImportMessageType"), COptionsConfigMessageTypeElement)
        End Get
    End Property

    ''' <summary>
    ''' True - Check if the data area is empty.
    ''' False - Don't check if the data area is empty.
    ''' </summary>
    <ConfigurationProperty("isCheckEmptyDataArea")>
    Public ReadOnly Property IsCheckEmptyDataArea() As CConfigBooleanTrueElement
        Get
            Return CType(Me.Item("isCheckEmptyDataArea"), CConfigBooleanTrueElement)
        End Get
    End Property

    ''' <summary>
    ''' The type of message that appears when the data area is empty.
    ''' </summary>
    <ConfigurationProperty("checkEmptyDataAreaMessageType")>
    Public ReadOnly Property CheckEmptyDataAreaMessageType() As COptionsConfigMessageTypeElement
        Get
            ' An absent element reads as Warning.
            Return CType(Me.Item("checkEmptyDataAreaMessageType"), COptionsConfigMessageTypeElement)
        End Get
    End Property

    ''' <summary>
    ''' True - Full upgrade is allowed.
    ''' False - Default, full upgrade is forbidden.
    ''' </summary>
    <ConfigurationProperty("canDoFullUpgrade")>
    Public ReadOnly Property CanDoFullUpgrade() As CConfigBooleanFalseElement
        Get
            Return CType(Me.Item("canDoFullUpgrade"), CConfigBooleanFalseElement)
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base lookup to fix the section name to optionsSection, which must match the
    ''' name the file registers for this section.
    ''' </summary>
    Public Shared Shadows Function GetSection(aConfiguration As System.Configuration.Configuration) As COptionsConfigSection
        Return CConfigSection(Of COptionsConfigSection).GetSection(aConfiguration, "optionsSection")
    End Function

    ''' <inheritdoc />
    Protected Overrides Function OnDeserializeUnrecognizedElement(elementName As String, reader As XmlReader) As Boolean
        'canShowSystemMessages is obsolete, no exception for unrecognized element

        If String.Compare("canShowSystemMessages", elementName, StringComparison.InvariantCulture) = 0 Then
            ' The element is read past before True tells the framework that it was handled, so
            ' files that still carry it load without error.
            reader.Skip()
            Return True
        Else
            ' Any other unknown element goes to the base handling. The name match above is
            ' exact and case-sensitive, so other spellings of the obsolete element still reach
            ' here.
            Return MyBase.OnDeserializeUnrecognizedElement(elementName, reader)
        End If
    End Function
End Class
