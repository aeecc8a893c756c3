Imports System.Runtime.InteropServices

''' <summary>
''' How a logon setting reaches its system: a single server with its number, or a logon group
''' on a server.
''' </summary>
<ComVisible(False)>
Public Enum LogonType
    Server
    Group
End Enum
