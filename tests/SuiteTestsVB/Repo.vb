Imports System.IO

''' <summary>
''' Paths the tests share: the shipped instance files, and the C:\Temp folder that the components
''' write to (under MONO_IOMAP=all, a folder below the working folder).
''' </summary>
Module Repo
    Function Instance(name As String) As String
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(dir, "EnterpriseIntegration.slnx"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return Path.Combine(dir, "eProcurementSample", "Instances", name)
    End Function

    Function Temp(name As String) As String
        Directory.CreateDirectory("c:/Temp")
        Directory.CreateDirectory("C:/Temp")
        Return "C:\Temp\" & name
    End Function

    Function Output(action As Action) As String
        Dim saved = Console.Out
        Dim writer As New StringWriter()
        Console.SetOut(writer)
        Try
            action()
        Finally
            Console.SetOut(saved)
        End Try
        Return writer.ToString()
    End Function
End Module
