Imports System.Configuration
Imports System.Runtime.InteropServices
Imports SAPConsBase.Configuration
Imports Xunit

''' <summary>
''' The rules the sections rest on: what a .config or a caller may not set.
''' </summary>
<ComVisible(False)>
Public Class RuleTests
    <Theory>
    <InlineData("<logonSection><logonSettings><logonSetting title="""" type=""Server"" id=""P1"" /></logonSettings></logonSection>")>
    <InlineData("<logonSection><logonSettings><logonSetting title=""PRD"" type=""Server"" id="""" /></logonSettings></logonSection>")>
    <InlineData("<logonSection><logonSettings><logonSetting title=""PRD"" type=""Direct"" id=""P1"" /></logonSettings></logonSection>")>
    <InlineData("<optionsSection><fontZoom value=""201"" /></optionsSection>")>
    <InlineData("<optionsSection><showTips value=""true"" /></optionsSection>")>
    <InlineData("<loggerSection><appenders><appender name=""A"" type=""T""><file value=""a.log"" /><maxSizeRollBackups value=""-1"" /></appender></appenders></loggerSection>")>
    Public Sub InvalidFileIsRefused(sections As String)
        Dim config = Open(Write(sections))

        Assert.Throws(Of ConfigurationErrorsException)(
            Sub()
                CLogonConfigSection.GetSection(config)
                COptionsConfigSection.GetSection(config)
                CLoggerConfigSection.GetSection(config)
            End Sub)
    End Sub

    <Fact>
    Public Sub ZoomOutsideItsBoundsIsRefusedWhenSet()
        Dim options = COptionsConfigSection.GetSection(Open(Write("<optionsSection />")))

        Assert.Throws(Of ConfigurationErrorsException)(Sub() options.FontZoom.Value = 9)
    End Sub

    <Fact>
    Public Sub FontSetToNothingReadsNothing()
        Dim options = COptionsConfigSection.GetSection(Open(Write("<optionsSection><fixedFont name=""DejaVu Sans"" size=""10"" /></optionsSection>")))

        options.FixedFont.Value = Nothing

        Assert.Null(options.FixedFont.Value)
    End Sub
End Class
