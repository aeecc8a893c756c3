Imports System.Runtime.InteropServices

''' <summary>
''' Type of a message shown to the user.
''' </summary>
<ComVisible(False)>
Public Enum MessageType
    Information
    Warning
    [Error]
End Enum
