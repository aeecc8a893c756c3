Imports System.Configuration
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports SAPConsBase.Configuration
Imports Xunit

''' <summary>
''' One test a job: each section read from a .config as a calling program reads it, and the
''' options changed and saved.
''' </summary>
<ComVisible(False)>
Public Class SectionTests
    <Fact>
    Public Sub LogonSettingsAreReadWithTheirAttributes()
        ' The first setting is a group logon, and the second is a server logon with the Snc
        ' subtype.
        Dim config = Open(Write("<logonSection><logonSettings>" &
            "<logonSetting title=""PRD"" type=""Group"" id=""P1"" user=""ANNA"" client=""100"" group=""PUBLIC"" server=""ms"" SAProuter=""/H/r/"" />" &
            "<logonSetting title=""QAS"" type=""Server"" subtype=""Snc"" id=""Q1"" server=""app"" number=""01"" sncname=""p:CN=Q"" />" &
            "</logonSettings></logonSection>"))

        ' Cast is needed because the collection enumerates as plain objects; ToList fixes file
        ' order for the indexed checks.
        Dim logons = CLogonConfigSection.GetSection(config).LogonSettings.Cast(Of CLogonConfigElement)().ToList()

        Assert.Equal({"PRD", "QAS"}, logons.Select(Function(l) l.Title))
        Assert.Equal(LogonType.Group, logons(0).LogonType)
        Assert.Equal(LogonSubtype.None, logons(0).LogonSubtype)
        ' The trailing empty string is Number, which is absent from the first setting and is
        ' expected to read as empty text rather than Nothing.
        Assert.Equal({"P1", "ANNA", "100", "PUBLIC", "ms", "/H/r/", ""}, {logons(0).Id, logons(0).User, logons(0).Client, logons(0).Group, logons(0).Server, logons(0).SAProuter, logons(0).Number})
        Assert.Equal(LogonType.Server, logons(1).LogonType)
        Assert.Equal(LogonSubtype.Snc, logons(1).LogonSubtype)
        ' Client is absent from the second setting, so it is expected to read as empty text.
        Assert.Equal({"Q1", "app", "01", "p:CN=Q", ""}, {logons(1).Id, logons(1).Server, logons(1).Number, logons(1).SNCName, logons(1).Client})
    End Sub

    <Fact>
    Public Sub BackendFunctionsAreRead()
        ' Entry A sets three functions and entry B sets one; every other function attribute is
        ' absent.
        Dim config = Open(Write("<r3Section><r3ConfigCollection>" &
            "<r3Config name=""A"" getDataFunction=""Z_GET"" setDataFunction=""Z_SET"" postDataFunction=""Z_POST"" />" &
            "<r3Config name=""B"" programTextsFunction=""Y_TEXTS"" />" &
            "</r3ConfigCollection></r3Section>"))

        Dim backends = CR3ConfigSection.GetSection(config).R3BackendCollection.Cast(Of CR3BackendConfigElement)().ToList()

        Assert.Equal({"A", "B"}, backends.Select(Function(b) b.Name))
        ' The absent ProgramTextsFunction of A is expected to read as empty text.
        Assert.Equal({"Z_GET", "Z_SET", "Z_POST", ""}, {backends(0).GetDataFunction, backends(0).SetDataFunction, backends(0).PostDataFunction, backends(0).ProgramTextsFunction})
        Assert.Equal({"Y_TEXTS", ""}, {backends(1).ProgramTextsFunction, backends(1).PostDataFunction})
    End Sub

    <Fact>
    Public Sub OptionsAreReadAndAbsentOnesGiveTheirDefaults()
        ' The font size 9.75 is not a whole number, so reading it back checks that the fraction
        ' survives.
        Dim config = Open(Write("<optionsSection>" &
            "<fixedFont name=""DejaVu Sans Mono"" size=""9.75"" style=""Bold"" />" &
            "<fontZoom value=""150"" /><spaceText value=""-"" /><maxListLength value=""500"" />" &
            "<canPresetReferences value=""true"" /><isRequestImportOfData value=""false"" />" &
            "<requestImportMessageType value=""Error"" />" &
            "</optionsSection>"))

        Dim options = COptionsConfigSection.GetSection(config)

        ' Each read of Value is disposed with Using, as FontText does in the example program.
        Using font = options.FixedFont.Value
            Assert.Equal(("DejaVu Sans Mono", 9.75F, FontStyle.Bold), (font.Name, font.Size, font.Style))
        End Using
        ' FontZoom 150 comes from the file, as does MaxListLength 500.
        Assert.Equal((150, "-", 500), (options.FontZoom.Value, options.SpaceText.Value, options.MaxListLength.Value))
        Assert.Equal({True, False}, {options.CanPresetReferences.Value, options.IsRequestImportOfData.Value})
        Assert.Equal(MessageType.Error, options.RequestImportMessageType.Value)

        ' An empty section gives the defaults. VariableFont reads as Nothing, FontZoom as 100,
        ' SpaceText as empty and MaxListLength as 0.
        Dim defaults = COptionsConfigSection.GetSection(Open(Write("<optionsSection />")))
        Assert.Null(defaults.VariableFont.Value)
        Assert.Equal((100, "", 0), (defaults.FontZoom.Value, defaults.SpaceText.Value, defaults.MaxListLength.Value))
        ' The flags have mixed defaults: IsRefreshDisabled and CanDoFullUpgrade default to False,
        ' while IsRequestImportOfData and IsCheckEmptyDataArea default to True.
        Assert.Equal({False, False, True, True}, {defaults.IsRefreshDisabled.Value, defaults.CanDoFullUpgrade.Value, defaults.IsRequestImportOfData.Value, defaults.IsCheckEmptyDataArea.Value})
        Assert.Equal(MessageType.Warning, defaults.CheckEmptyDataAreaMessageType.Value)
    End Sub

    <Fact>
    Public Sub ChangedOptionsAreSavedAndReadBack()
        ' spaceText is not changed below, so reading it back checks that a full save keeps values
        ' the code never touched.
        Dim path = Write("<optionsSection><fontZoom value=""120"" /><spaceText value=""-"" /></optionsSection>")
        Dim config = Open(path)
        Dim options = COptionsConfigSection.GetSection(config)
        options.VariableFont.Value = New Font("DejaVu Sans", 12, FontStyle.Italic)
        options.FontZoom.Value = 80
        options.CanDoFullUpgrade.Value = True
        ' Save writes to the path the configuration was opened from; reopening that path reads the
        ' result back from disk.
        config.Save(ConfigurationSaveMode.Full)

        Dim saved = COptionsConfigSection.GetSection(Open(path))

        Using font = saved.VariableFont.Value
            ' The integer 12 given to the Font constructor is expected back as 12.0F.
            Assert.Equal(("DejaVu Sans", 12.0F, FontStyle.Italic), (font.Name, font.Size, font.Style))
        End Using
        Assert.Equal((80, True, "-"), (saved.FontZoom.Value, saved.CanDoFullUpgrade.Value, saved.SpaceText.Value))
    End Sub

    <Fact>
    Public Sub TextsAreReadByKey()
        ' The third entry has no text attribute and is expected to read as empty text.
        Dim config = Open(Write("<textSection><textSettings>" &
            "<textSetting key=""welcome"" text=""Hello"" /><textSetting key=""saved"" text=""Saved."" /><textSetting key=""blank"" />" &
            "</textSettings></textSection>"))

        ' ToDictionary throws on duplicate keys; the three keys here are distinct.
        Dim texts = CTextConfigSection.GetSection(config).TextSettings.Cast(Of CTextConfigElement)().ToDictionary(Function(t) t.Key, Function(t) t.Text)

        Assert.Equal(New Dictionary(Of String, String) From {{"welcome", "Hello"}, {"saved", "Saved."}, {"blank", ""}}, texts)
    End Sub

    <Fact>
    Public Sub GetAppenderFindsAnAppenderByItsExactName()
        ' The Trace appender sets only file, leaving thresholdFileSize and maxSizeRollBackups to
        ' their defaults.
        Dim config = Open(Write("<loggerSection><appenders>" &
            "<appender name=""Rolling"" type=""RollingFileAppender""><file value=""a.log"" /><thresholdFileSize value=""2048"" /><maxSizeRollBackups value=""2"" /></appender>" &
            "<appender name=""Trace"" type=""TraceAppender""><file value=""t.log"" /></appender>" &
            "</appenders></loggerSection>"))
        Dim appenders = CLoggerConfigSection.GetSection(config).Appenders

        Dim rolling = appenders.GetAppender("Rolling")
        Dim trace = appenders.GetAppender("Trace")

        ' ThresholdFileSize is compared as a Long (2048L), while MaxSizeRollBackups is compared as
        ' an Integer.
        Assert.Equal(("RollingFileAppender", "a.log", 2048L, 2), (rolling.Type, rolling.File.Value, rolling.ThresholdFileSize.Value, rolling.MaxSizeRollBackups.Value))
        ' The defaults for the absent elements are expected to be 1048576 and 5.
        Assert.Equal(("t.log", 1048576L, 5), (trace.File.Value, trace.ThresholdFileSize.Value, trace.MaxSizeRollBackups.Value))
        ' The lookup is case-sensitive, and an unknown name returns Nothing instead of throwing.
        Assert.Null(appenders.GetAppender("rolling"))
        Assert.Null(appenders.GetAppender("Console"))
    End Sub
End Class
