Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Base of the collection elements of the config file. Each entry is read as a new T under the
''' child name that the derived class gives in ElementName.
''' </summary>
<ComVisible(False)>
Public MustInherit Class CConfigCollectionElement(Of T As {ConfigurationElement, New})
    Inherits ConfigurationElementCollection

    ''' <summary>
    ''' BasicMap makes the collection read and write its entries under ElementName.
    ''' </summary>
    Public Overrides ReadOnly Property CollectionType() As ConfigurationElementCollectionType
        Get
            Return ConfigurationElementCollectionType.BasicMap
        End Get
    End Property

    ''' <inheritdoc />
    Protected Overrides Function CreateNewElement() As ConfigurationElement
        Return New T
    End Function
End Class
