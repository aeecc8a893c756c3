' Holds the appender entries of the logging configuration, writes each item under the appender tag
' and keys it by the entry's name, and lets GetAppender find one entry by that name.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Appenders collection element of the config file used by log4net.
''' </summary>
<ComVisible(False)>
<ConfigurationCollection(GetType(CLoggerConfigAppenderElement), AddItemName:="appender")>
Public NotInheritable Class CLoggerConfigAppendersElement
    Inherits CConfigCollectionElement(Of CLoggerConfigAppenderElement)

    ''' <inheritdoc />
    Protected Overrides Function GetElementKey(aElement As ConfigurationElement) As Object
        Return CType(aElement, CLoggerConfigAppenderElement).Name
    End Function

    Protected Overrides ReadOnly Property ElementName() As String
        Get
            Return "appender"
        End Get
    End Property

    ''' <summary>
    ''' Scans the entries in order and returns the first whose name equals aAppenderName under a
    ''' case-sensitive invariant-culture comparison. It returns Nothing when none matches, so
    ''' callers must check the result.
    ''' </summary>
    Public Function GetAppender(aAppenderName As String) As CLoggerConfigAppenderElement
        Dim appender As CLoggerConfigAppenderElement = Nothing

        For Each current As CLoggerConfigAppenderElement In Me
            If String.Compare(current.Name, aAppenderName, StringComparison.InvariantCulture) = 0 Then
                appender = current
                Exit For
            End If
        Next

        Return appender
    End Function
End Class
