' Holds the font zoom as one optional integer attribute, limited to the range MinValue through
' MaxValue.
Imports System.Configuration
Imports System.Runtime.InteropServices

''' <summary>
''' Font zoom element of the options section of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class COptionsConfigFontZoomElement
    Inherits CConfigElement

    ''' <summary>
    ''' Both constants feed the schema validator and the attribute on Value, so changing a bound
    ''' here changes it in both places.
    ''' </summary>
    Public Const MinValue As Integer = 10
    Public Const MaxValue As Integer = 200

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        ' Optional, with a default of 100, which lies inside 10..200. A value such as 5 or 250
        ' fails validation, whether it is read from the file or set through Value.
        m_Properties.Add(New ConfigurationProperty("value", GetType(Integer), 100, Nothing, New IntegerValidator(MinValue, MaxValue), ConfigurationPropertyOptions.None))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    <IntegerValidator(MinValue:=MinValue, MaxValue:=MaxValue)>
    Public Property Value() As Integer
        Get
            Return CType(Me.Item("value"), Integer)
        End Get
        Set(value As Integer)
            Me.Item("value") = value
        End Set
    End Property
End Class
