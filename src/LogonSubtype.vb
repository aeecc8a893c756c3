Imports System.Runtime.InteropServices

''' <summary>
''' Secure variant of a logon setting: none, or a secure network connection to sncname.
''' </summary>
<ComVisible(False)>
Public Enum LogonSubtype
    None
    Snc
End Enum
