' Collects text entries under the textSetting tag and keys each by its Key attribute, so that key
' is what tells entries apart.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Text settings element of the config file.
''' </summary>
<ComVisible(False)>
<ConfigurationCollection(GetType(CTextConfigElement), AddItemName:="textSetting")>
Public NotInheritable Class CTextConfigCollectionElement
    Inherits CConfigCollectionElement(Of CTextConfigElement)

    ''' <inheritdoc />
    Protected Overrides Function GetElementKey(aElement As ConfigurationElement) As Object
        Return CType(aElement, CTextConfigElement).Key
    End Function

    Protected Overrides ReadOnly Property ElementName() As String
        Get
            Return "textSetting"
        End Get
    End Property
End Class
