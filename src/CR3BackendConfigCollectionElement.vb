' Collects backend function entries under the r3Config tag and keys each by its Name, so that name
' identifies an entry within the collection.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Backend function settings collection element of the config file.
''' </summary>
<ComVisible(False)>
<ConfigurationCollection(GetType(CR3BackendConfigElement), AddItemName:="r3Config")>
Public NotInheritable Class CR3BackendConfigCollectionElement
    Inherits CConfigCollectionElement(Of CR3BackendConfigElement)

    ''' <inheritdoc />
    Protected Overrides Function GetElementKey(aElement As ConfigurationElement) As Object
        ' The cast fails for any element that is not a CR3BackendConfigElement.
        Return CType(aElement, CR3BackendConfigElement).Name
    End Function

    Protected Overrides ReadOnly Property ElementName() As String
        Get
            Return "r3Config"
        End Get
    End Property
End Class
