Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Base of every element class of the config file. Each derived element registers its own
''' attributes in a shared m_Properties collection and returns it from its Properties override.
''' </summary>
<ComVisible(False)>
Public MustInherit Class CConfigElement
    Inherits ConfigurationElement
End Class
