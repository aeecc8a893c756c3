Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Text settings section of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class CTextConfigSection
    Inherits CConfigSection(Of CTextConfigSection)

    ''' <summary>
    ''' Text entries live in the textSettings child of this section.
    ''' </summary>
    <ConfigurationProperty("textSettings")>
    Public ReadOnly Property TextSettings() As CTextConfigCollectionElement
        Get
            Return CType(Me.Item("textSettings"), CTextConfigCollectionElement)
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base lookup to fix the section name to textSection, which must match the
    ''' name the file registers for this section.
    ''' </summary>
    Public Shared Shadows Function GetSection(aConfiguration As System.Configuration.Configuration) As CTextConfigSection
        Return CConfigSection(Of CTextConfigSection).GetSection(aConfiguration, "textSection")
    End Function
End Class
