' Stand-in for the framework's System.Management (WMI), which Mono does not implement. It serves the
' synchronization service's class MIIS_ManagementAgent of the namespace
' root\MicrosoftIdentityIntegrationServer from the stand-in service's Data\ManagementAgents.xml, in
' the install folder that the registry value Path names. Only the members that the program calls.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml

Public Class ManagementObjectSearcher
    Private Const REGPATH As String = _
        "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\FIMSynchronizationService\Parameters"

    Private ReadOnly Scope As String
    Private ReadOnly Query As String

    Public Sub New(scope As String, queryString As String)
        Me.Scope = scope
        Query = queryString
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        If Not String.Equals(Scope, "root\MicrosoftIdentityIntegrationServer", StringComparison.OrdinalIgnoreCase) Then
            Throw New Exception("Invalid namespace ")
        End If

        ' SELECT * FROM <class>, with an optional WHERE Name = '<value>' whose \ and ' come escaped
        Dim Parsed As Match = Regex.Match(Query, _
            "^\s*SELECT\s+\*\s+FROM\s+(\w+)(\s+WHERE\s+Name\s*=\s*'((?:[^'\\]|\\.)*)')?\s*$", RegexOptions.IgnoreCase)
        If Not Parsed.Success Then Throw New Exception("Invalid query ")
        If Not String.Equals(Parsed.Groups(1).Value, "MIIS_ManagementAgent", StringComparison.OrdinalIgnoreCase) Then
            Throw New Exception("Invalid class ")
        End If
        Dim Name As String = Regex.Replace(Parsed.Groups(3).Value, "\\(.)", "$1")

        Dim Agents As New XmlDocument
        Agents.Load(Path.Combine(CStr(Microsoft.Win32.Registry.GetValue(REGPATH, "Path", "")), "Data", "ManagementAgents.xml"))

        Dim Results As New ManagementObjectCollection
        For Each Agent As XmlElement In Agents.DocumentElement.SelectNodes("agent")
            If Not Parsed.Groups(2).Success OrElse String.Equals(Agent.GetAttribute("Name"), Name, StringComparison.OrdinalIgnoreCase) Then
                Results.Add(New ManagementObject(Agent))
            End If
        Next
        Return Results
    End Function
End Class

Public Class ManagementObjectCollection
    Inherits List(Of ManagementObject)
End Class

' One instance: its properties and the results of its methods are the attributes of its element.
Public Class ManagementObject
    Public ReadOnly Properties As PropertyDataCollection

    Public Sub New(instance As XmlElement)
        Properties = New PropertyDataCollection(instance)
    End Sub

    Public Function InvokeMethod(methodName As String, args As Object()) As Object
        Return Properties.Instance.GetAttribute(methodName)
    End Function
End Class

Public Class PropertyDataCollection
    Friend ReadOnly Instance As XmlElement

    Public Sub New(instance As XmlElement)
        Me.Instance = instance
    End Sub

    Default Public ReadOnly Property Item(propertyName As String) As PropertyData
        Get
            Return New PropertyData With {.Value = Instance.GetAttribute(propertyName)}
        End Get
    End Property
End Class

Public Class PropertyData
    Public Value As Object
End Class
