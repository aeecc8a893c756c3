' Collects logon setting entries under the logonSetting tag and keys each by its title, so the
' title, not the id, is what identifies an entry in the collection.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Logon settings element of the config file.
''' </summary>
<ComVisible(False)>
<ConfigurationCollection(GetType(CLogonConfigElement), AddItemName:="logonSetting")>
Public NotInheritable Class CLogonConfigCollectionElement
    Inherits CConfigCollectionElement(Of CLogonConfigElement)

    ''' <inheritdoc />
    Protected Overrides Function GetElementKey(aElement As ConfigurationElement) As Object
        Return CType(aElement, CLogonConfigElement).Title
    End Function

    Protected Overrides ReadOnly Property ElementName() As String
        Get
            Return "logonSetting"
        End Get
    End Property
End Class
