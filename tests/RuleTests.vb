Imports System.Configuration
Imports System.Runtime.InteropServices
Imports SAPConsBase.Configuration
Imports Xunit

''' <summary>
''' The rules the sections rest on: what a .config or a caller may not set.
''' </summary>
<ComVisible(False)>
Public Class RuleTests
    ''' <summary>
    ''' Each case breaks one rule: an empty title, an empty id, a type outside the enum, fontZoom
    ''' 201, an element the options section does not define, or a negative maxSizeRollBackups.
    ''' </summary>
    <Theory>
    <InlineData("<logonSection><logonSettings><logonSetting title="""" type=""Server"" id=""P1"" /></logonSettings></logonSection>")>
    <InlineData("<logonSection><logonSettings><logonSetting title=""PRD"" type=""Server"" id="""" /></logonSettings></logonSection>")>
    <InlineData("<logonSection><logonSettings><logonSetting title=""PRD"" type=""Direct"" id=""P1"" /></logonSettings></logonSection>")>
    <InlineData("<optionsSection><fontZoom value=""201"" /></optionsSection>")>
    <InlineData("<optionsSection><showTips value=""true"" /></optionsSection>")>
    <InlineData("<loggerSection><appenders><appender name=""A"" type=""T""><file value=""a.log"" /><maxSizeRollBackups value=""-1"" /></appender></appenders></loggerSection>")>
    Public Sub InvalidFileIsRefused(sections As String)
        ' Opening the file is not expected to fail; the error is expected only when a section is
        ' read.
        Dim config = Open(Write(sections))

        ' All three reads sit in one lambda, so the assertion passes as soon as any of them throws
        ' ConfigurationErrorsException; each case's file holds only the section with the fault.
        Assert.Throws(Of ConfigurationErrorsException)(
            Sub()
                CLogonConfigSection.GetSection(config)
                COptionsConfigSection.GetSection(config)
                CLoggerConfigSection.GetSection(config)
            End Sub)
    End Sub

    <Fact>
    Public Sub ZoomOutsideItsBoundsIsRefusedWhenSet()
        ' The bound is expected to be checked at assignment, not only on load or save; elsewhere
        ' 80, 120 and 150 are accepted, while 9 and 201 are refused.
        Dim options = COptionsConfigSection.GetSection(Open(Write("<optionsSection />")))

        Assert.Throws(Of ConfigurationErrorsException)(Sub() options.FontZoom.Value = 9)
    End Sub

    <Fact>
    Public Sub FontSetToNothingReadsNothing()
        ' The file's font is cleared in memory; reading it back must give Nothing, not the font
        ' from the file.
        Dim options = COptionsConfigSection.GetSection(Open(Write("<optionsSection><fixedFont name=""DejaVu Sans"" size=""10"" /></optionsSection>")))

        options.FixedFont.Value = Nothing

        Assert.Null(options.FixedFont.Value)
    End Sub

    <Fact>
    Public Sub ObsoleteOptionIsSkippedAndFalseFlagReadsFalse()
        Dim config = Open(Write("<optionsSection><canShowSystemMessages value=""true"" />" &
            "<canUseEmptyCellsForAggregation value=""false"" /><spaceText value=""-"" /></optionsSection>"))

        ' Loading runs on a task with a 20-second wait, so a load that hangs fails the test
        ' instead of blocking the run.
        Dim loading = Task.Run(Function() COptionsConfigSection.GetSection(config))

        Assert.True(loading.Wait(TimeSpan.FromSeconds(20)), "optionsSection did not finish loading")
        Assert.False(loading.Result.CanUseEmptyCellsForAggregation.Value)
        Assert.Equal("-", loading.Result.SpaceText.Value)
    End Sub

    <Fact>
    Public Sub FontSetUnderCommaDecimalCultureReadsBack()
        Dim options = COptionsConfigSection.GetSection(Open(Write("<optionsSection />")))
        ' The culture is saved here and restored in Finally, so later tests on this thread keep
        ' their own culture.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ' Under de-DE, 10.5 formats as 10,5; the round trip must still give 10.5 points.
            options.FixedFont.Value = New Drawing.Font("DejaVu Sans", 10.5F, Drawing.FontStyle.Bold)

            Using font = options.FixedFont.Value
                Assert.Equal(("DejaVu Sans", 10.5F, Drawing.FontStyle.Bold), (font.Name, font.Size, font.Style))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub LogonSettingWithoutSubtypeIsSavedAndLoadsAgain()
        Dim path = Write("<logonSection><logonSettings><logonSetting title=""DEV"" type=""Server"" id=""D1"" user=""ANNA"" /></logonSettings></logonSection>")
        Dim config = Open(path)
        CLogonConfigSection.GetSection(config).LogonSettings.Cast(Of CLogonConfigElement)().Single().User = "BERT"
        ' A full save writes every property, including the defaulted subtype, so reloading tests
        ' that the written value parses back as None.
        config.Save(ConfigurationSaveMode.Full)

        Dim saved = CLogonConfigSection.GetSection(Open(path)).LogonSettings.Cast(Of CLogonConfigElement)().Single()

        Assert.Equal(("BERT", LogonSubtype.None), (saved.User, saved.LogonSubtype))
    End Sub
End Class
