' Stand-in for the synchronization service's export tool Bin\svrexport.exe: svrexport "<folder>" writes
' the service's configuration (MV.XML and one MA-{GUID}.xml per agent) from the stand-in service's
' Data folder, in the install folder that the service's registry value Path names, into that folder.
Imports System.IO

Module Program
    Function Main(args As String()) As Integer
        Dim Source As String = Path.Combine(CStr(Microsoft.Win32.Registry.GetValue( _
            "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\FIMSynchronizationService\Parameters", "Path", "")), "Data")
        If args.Length < 1 OrElse Not Directory.Exists(args(0)) Then
            Console.WriteLine("Usage: svrexport <existing folder>")
            Return 1
        End If

        If Not File.Exists(Path.Combine(Source, "MV.XML")) Then
            Console.WriteLine("No configuration to export in " & Source)
            Return 2
        End If

        For Each Item As String In Directory.GetFiles(Source, "MA-*.xml").Concat({Path.Combine(Source, "MV.XML")})
            File.Copy(Item, Path.Combine(args(0), Path.GetFileName(Item)), True)
            Console.WriteLine("Exported " & Item)
        Next
        Console.WriteLine("Successfully exported the configuration to " & args(0))
        Return 0
    End Function
End Module
