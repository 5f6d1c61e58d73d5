Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports Microsoft.Win32
Imports Xunit

' The program's jobs as its menu items run them, against the stand-in service that stubs/env.sh
' registers. One class, so that no two tests change the registry or the data folder at once.
Public Class JobTests
    ''' <summary>
    ''' The key path without its hive: the tests open it under Registry.LocalMachine, while both
    ''' stubs read the same key by its full HKEY_LOCAL_MACHINE name.
    ''' </summary>
    Private Const REGKEY As String = "SYSTEM\CurrentControlSet\Services\FIMSynchronizationService\Parameters"

    ' Runs the action with the service's registry value Path set to the given folder (Nothing: no
    ' value), then puts the value back. Flush writes the value where the export tool's process reads it.
    Private Shared Sub WithServicePath(folder As String, action As Action)
        Dim Key As RegistryKey = Registry.LocalMachine.OpenSubKey(REGKEY, True)
        ' Read before any change so that the Finally block can write it back even when the action
        ' throws.
        Dim Saved As Object = Key.GetValue("Path")
        Try
            ' Nothing removes the value rather than blanking it, the case in which ExportData is
            ' expected to fail with its registry message.
            If folder Is Nothing Then Key.DeleteValue("Path") Else Key.SetValue("Path", folder)
            Key.Flush()
            action()
        Finally
            Key.SetValue("Path", Saved)
            ' The second Flush makes the restored path visible to export tool processes that later
            ' tests start.
            Key.Flush()
        End Try
    End Sub

    <Fact>
    Public Sub StartOpensTheMainWindowWithItsMenus()
        ' The form's default instance; closing it in Finally lets a later access through My.Forms
        ' create a fresh window.
        Dim Window As Form1 = DirSyncToolbox.My.Forms.Form1
        Window.Show()
        Try
            Assert.True(Window.Visible)
            Assert.Equal("DirSync Toolbox", Window.Text)
            ' The sequences are compared item by item, so the menu strip must have exactly these
            ' two top-level items in this order.
            Assert.Equal({"Get Statistics", "Configuration"}, _
                         From Item In Window.MainMenuStrip.Items.Cast(Of ToolStripItem)() Select Item.Text)
        Finally
            Window.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GetStatisticsShowsTheAgentsOwnCounters()
        Dim Page As String = GetMaStats("Active Directory Connector")

        Assert.Contains(">Active Directory Connector</td>", Page)
        Assert.Contains(">Count</td><td style=""padding-left:5px;"">1284</td>", Page)
        Assert.Contains(">Status</td><td style=""padding-left:5px;"">success</td>", Page)
        ' An unknown name makes the searcher's WHERE clause match no agent element, and the page
        ' is then empty.
        Assert.Equal("", GetMaStats("No Such Connector"))
    End Sub

    <Fact>
    Public Sub GetStatisticsFindsANameWithQuoteAndBackslash()
        ' The trailing slash is needed because the paths below are built by concatenation, not by
        ' Path.Combine.
        Dim Service As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "/"
        Directory.CreateDirectory(Service & "Data")
        ' The name holds a quote and a backslash, the two characters that the searcher's query
        ' pattern accepts only escaped and unescapes before comparing.
        File.WriteAllText(Service & "Data/ManagementAgents.xml", _
            "<MIIS_ManagementAgent><agent Name=""Partner's \ Connector"" NumCSObjects=""7"" /></MIIS_ManagementAgent>")

        WithServicePath(Service, Sub() Assert.Contains(">Partner's \ Connector</td>", GetMaStats("Partner's \ Connector")))
    End Sub

    <Fact>
    Public Sub MetaversePageShowsTheObjectTypesAndAttributes()
        ExportData()
        Dim MVXML As New XmlDocument
        MVXML.Load(GetMVFilePath())
        Dim Page As String = Transform("ActiveMetaverseDesign.XSLT", MVXML, "")

        Assert.Matches("person</td>(\s*<[^>]+>)*Attribute<", Page)
        Assert.Matches("<td>member</td>\s*<td>Reference</td>\s*<td>Multi-valued</td>\s*<td>No</td>", Page)
        Assert.Matches("<td>accountName</td>\s*<td>String</td>\s*<td>Single-valued</td>\s*<td>Yes</td>", Page)

        ' A service with many agents, whose export lists more than the output pipe holds.
        Dim Service As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "/"
        Directory.CreateDirectory(Service & "Bin")
        Directory.CreateDirectory(Service & "Data")
        ' The real export tool and metaverse file are copied from the installed service, so only
        ' the number of agent files differs; the value must end in a separator for these
        ' concatenations.
        Dim Installed As String = CStr(Registry.LocalMachine.OpenSubKey(REGKEY).GetValue("Path"))
        File.Copy(Installed & "Bin/svrexport.exe", Service & "Bin/svrexport.exe")
        File.Copy(Installed & "Data/MV.XML", Service & "Data/MV.XML")
        ' Each of the 1000 files makes the tool print one Exported line, far more output than the
        ' pipe buffer holds.
        For Agent As Integer = 1 To 1000
            File.WriteAllText(Service & "Data/MA-{" & Guid.NewGuid().ToString() & "}.xml", "<ma-data/>")
        Next
        ' Task.Run lets the 60-second Wait turn a blocked export into a test failure instead of a
        ' hang.
        WithServicePath(Service, Sub() Assert.True(Task.Run(AddressOf ExportData).Wait(60000), "The export did not finish"))
        Directory.Delete(Service, True)
    End Sub

    <Fact>
    Public Sub AttributeFlowPageShowsImportAndExportFlowsWithTheirAgents()
        ' The export refreshes the MA-*.xml files that GetMaConfig then reads into MaData.
        ExportData()
        Dim MAXml As New XmlDocument
        MAXml.LoadXml("<mv-population><mv-object-types/></mv-population>")
        Dim MaData As XmlElement = MAXml.CreateElement("ma-data")
        MAXml.DocumentElement.AppendChild(MaData)
        GetMaConfig(MAXml, MaData)
        GetImportFlows(MAXml)
        GetExportFlows(MAXml)
        Dim Page As String = Transform("AttributeFlows.XSLT", MAXml, "")

        Assert.Matches("<td>accountName</td>\s*<td>import</td>\s*<td>Active Directory Connector</td>\s*<td>user</td>\s*<td>\s*sAMAccountName\s*</td>\s*<td>direct-mapping</td>", Page)
        Assert.Matches("<td>mail</td>\s*<td>export</td>\s*<td>Windows Azure Active Directory Connector</td>\s*<td>user</td>\s*<td>\s*mail\s*</td>", Page)
        ' The export flows join the flow-sets and flows that the import flows made for the same names.
        Assert.Equal(1, MAXml.SelectNodes("//flow-set[@mv-object-type='person']").Count)
        ' A count of one shows that the mail flow was not added twice.
        Assert.Equal(1, MAXml.SelectNodes("//flow-set[@mv-object-type='person']/flows[@mv-attribute='mail']").Count)
    End Sub

    <Fact>
    Public Sub ConfigurationJobsFailWithTheirMessages()
        ' ThrowsAny accepts any exception type, so only the message is checked.
        Assert.Equal("XSLT file not found: Missing.XSLT", _
                     Assert.ThrowsAny(Of Exception)(Function() Transform("Missing.XSLT", New XmlDocument, "")).Message)
        WithServicePath(Nothing, Sub() Assert.Equal("Failed to read path value from registry", _
                                                     Assert.ThrowsAny(Of Exception)(AddressOf ExportData).Message))
    End Sub
End Class
