' Stores a font as three attributes (name, size and style) and converts between them and a
' System.Drawing.Font in the Value property. In both directions, an empty name stands for no font.
Imports System.Configuration
Imports System.Drawing
Imports System.Runtime.InteropServices

''' <summary>
''' Font element of the options section of the config file.
''' </summary>
<ComVisible(False)>
Public NotInheritable Class COptionsConfigFontElement
    Inherits CConfigElement

    Shared Sub New()
        m_Properties = New System.Configuration.ConfigurationPropertyCollection
        m_Properties.Add(New ConfigurationProperty("name", GetType(String), String.Empty, Nothing, Nothing, ConfigurationPropertyOptions.None))
        ' CSng(0) makes the boxed default a Single, the same type the property declares.
        m_Properties.Add(New ConfigurationProperty("size", GetType(Single), CSng(0), Nothing, Nothing, ConfigurationPropertyOptions.None))
        m_Properties.Add(New ConfigurationProperty("style", GetType(FontStyle), FontStyle.Regular, Nothing, Nothing, ConfigurationPropertyOptions.None))
    End Sub

    Private Shared ReadOnly m_Properties As ConfigurationPropertyCollection

    ''' <inheritdoc />
    Protected Overrides ReadOnly Property Properties() As ConfigurationPropertyCollection
        Get
            Return m_Properties
        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new Font, so the caller owns the returned object and may dispose it.
    ''' Nothing is returned when the name is empty, whatever the size and style hold. A name paired
    ''' with the default size of 0 makes the Font constructor throw ArgumentException.
    ''' </summary>
    Public Property Value() As System.Drawing.Font
        Get
            Dim fontName As String = CType(Me.Item("name"), String)
            Dim fontSize As Single = CType(Me.Item("size"), Single)
            Dim fontStyleValue As FontStyle = CType(Me.Item("style"), FontStyle)

            If String.IsNullOrEmpty(fontName) Then
                Return Nothing
            Else
                Return New System.Drawing.Font(fontName, fontSize, fontStyleValue)
            End If
        End Get
        Set(value As System.Drawing.Font)
            ' Nothing resets all three attributes to their schema defaults, so the next read
            ' returns Nothing again.
            If value Is Nothing Then
                Me.Item("name") = String.Empty
                Me.Item("size") = CSng(0)
                Me.Item("style") = FontStyle.Regular
            Else
                Me.Item("name") = value.Name
                'size is stored as a Single, as the attribute is typed; the file gets it in invariant form
                Me.Item("size") = value.Size
                Me.Item("style") = value.Style
            End If
        End Set
    End Property
End Class
