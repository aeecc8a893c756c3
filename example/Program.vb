Imports System.Configuration
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports SAPConsBase.Configuration

''' <summary>
''' Prints what each section of the .config named on the command line holds.
''' </summary>
<ComVisible(False)>
Module Program
    ''' <summary>
    ''' Main takes the path of the .config as its first argument; run without one, args(0) throws
    ''' IndexOutOfRangeException before anything is printed.
    ''' </summary>
    Sub Main(args As String())
        ' Mapping the path as the exe config makes the tool read that file rather than the running
        ' program's own config, and ConfigurationUserLevel.None merges in no per-user file.
        Dim fileMap As New ExeConfigurationFileMap With {.ExeConfigFilename = args(0)}
        Dim config As Configuration = ConfigurationManager.OpenMappedExeConfiguration(fileMap, ConfigurationUserLevel.None)

        Console.WriteLine("Logon settings:")
        For Each logon As CLogonConfigElement In CLogonConfigSection.GetSection(config).LogonSettings
            ' The placeholders are positional, so the order of the arguments must follow the order
            ' of the labels in the format string.
            Console.WriteLine("  {0}: type={1} subtype={2} id={3} user={4} language={5} codepage={6} client={7} group={8} server={9} number={10} gwhost={11} gwservice={12} sncname={13} SAProuter={14}",
                              logon.Title, logon.LogonType, logon.LogonSubtype, logon.Id, logon.User, logon.Language, logon.Codepage, logon.Client,
                              logon.Group, logon.Server, logon.Number, logon.GWHost, logon.GWService, logon.SNCName, logon.SAProuter)
        Next

        Console.WriteLine("Backend functions:")
        ' Each backend entry names one function per operation; SectionTests expects a function
        ' attribute that is absent from the file to read as empty text.
        For Each backend As CR3BackendConfigElement In CR3ConfigSection.GetSection(config).R3BackendCollection
            Console.WriteLine("  {0}: aspectDefinition={1} attributeValue={2} charAttribute={3} charHierarchies={4} charSets={5} charValues={6} consolidationAspects={7} getData={8} hierarchyValues={9} getMassData={10} programTexts={11} getSetValues={12} getUpdateable={13} setData={14} postData={15}",
                              backend.Name, backend.AspectDefinitionFunction, backend.AttributeValueFunction, backend.CharAttributeFunction,
                              backend.CharHierarchiesFunction, backend.CharSetsFunction, backend.CharValuesFunction, backend.ConsolidationAspectsFunction,
                              backend.GetDataFunction, backend.HierarchyValuesFunction, backend.GetMassDataFunction, backend.ProgramTextsFunction,
                              backend.GetSetValuesFunction, backend.GetUpdateableFunction, backend.SetDataFunction, backend.PostDataFunction)
        Next

        ' The options section is fetched once and reused for every option line below.
        Dim options As COptionsConfigSection = COptionsConfigSection.GetSection(config)
        Console.WriteLine("Options:")
        ' FontText is needed because an absent font element reads as Nothing, as SectionTests
        ' expects for variableFont on an empty section.
        Console.WriteLine("  fixedFont: {0}", FontText(options.FixedFont.Value))
        Console.WriteLine("  variableFont: {0}", FontText(options.VariableFont.Value))
        ' Absent options print their defaults; for an empty options section, SectionTests expects
        ' fontZoom to read as 100.
        Console.WriteLine("  fontZoom: {0}", options.FontZoom.Value)
        Console.WriteLine("  canUseEmptyCellsForAggregation: {0}", options.CanUseEmptyCellsForAggregation.Value)
        Console.WriteLine("  spaceText: {0}", options.SpaceText.Value)
        Console.WriteLine("  maxListLength: {0}", options.MaxListLength.Value)
        Console.WriteLine("  canPresetReferences: {0}", options.CanPresetReferences.Value)
        Console.WriteLine("  isRefreshDisabled: {0}", options.IsRefreshDisabled.Value)
        Console.WriteLine("  isRequestImportOfData: {0}", options.IsRequestImportOfData.Value)
        Console.WriteLine("  requestImportMessageType: {0}", options.RequestImportMessageType.Value)
        Console.WriteLine("  isCheckEmptyDataArea: {0}", options.IsCheckEmptyDataArea.Value)
        Console.WriteLine("  checkEmptyDataAreaMessageType: {0}", options.CheckEmptyDataAreaMessageType.Value)
        Console.WriteLine("  canDoFullUpgrade: {0}", options.CanDoFullUpgrade.Value)

        Console.WriteLine("Texts:")
        For Each text As CTextConfigElement In CTextConfigSection.GetSection(config).TextSettings
            Console.WriteLine("  {0}: {1}", text.Key, text.Text)
        Next

        ' GetAppender matches the exact name; the tests expect Nothing for any other spelling or
        ' case, so the file must hold an appender named exactly RollingFile before the next
        ' statement reads its members.
        Dim appender As CLoggerConfigAppenderElement = CLoggerConfigSection.GetSection(config).Appenders.GetAppender("RollingFile")
        ' When thresholdFileSize or maxSizeRollBackups is absent, SectionTests expects 1048576 and
        ' 5.
        Console.WriteLine("Appender {0}: type={1} file={2} thresholdFileSize={3} maxSizeRollBackups={4}",
                          appender.Name, appender.Type, appender.File.Value, appender.ThresholdFileSize.Value, appender.MaxSizeRollBackups.Value)
    End Sub

    ''' <summary>
    ''' Returns "none" for Nothing; otherwise it returns name, size and style joined by commas, for
    ''' example a 9.75-point bold font gives "name, 9.75, Bold".
    ''' </summary>
    Private Function FontText(aFont As Font) As String
        If aFont Is Nothing Then
            Return "none"
        End If
        ' The font is disposed once it has been formatted, so a caller must not use the Font it
        ' passed in afterwards; Main passes each one straight from Value and does not use it
        ' again.
        Using aFont
            ' InvariantCulture keeps a dot as the decimal mark, so 9.75 prints as 9.75 even where
            ' the current culture would write 9,75.
            Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0}, {1}, {2}", aFont.Name, aFont.Size, aFont.Style)
        End Using
    End Function
End Module
