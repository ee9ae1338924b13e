Imports System.IO
Imports System.Xml
Imports Microsoft.BizTalk.BTSComponentsLib
Imports Microsoft.CommerceServer.Interop
Imports Microsoft.CommerceServer.Runtime
Imports Xunit

''' <summary>
''' The components as the messaging server calls them, through their interfaces.
''' </summary>
Public Class ComponentTests
    ''' <summary>
    ''' Passes the shipped instance file's path with True and checks two things: the code page comes
    ''' back unchanged, and the returned data carries the new POHeader attributes.
    ''' </summary>
    <Fact>
    Public Sub CustPreProcessorVB_sets_the_order_header()
        Dim process As IBTSCustomProcess = New CustPreProcessorVB.CustPreProcessorVB()
        Dim codePage As Object = Nothing, data As Object = Nothing
        process.Execute(Instance("CommonPO_Instance.xml"), 1252, True, codePage, data)
        Assert.Equal(1252, codePage)
        Dim doc As New XmlDocument()
        doc.LoadXml(data)
        Dim header = CType(doc.SelectSingleNode("CommonPO/POHeader"), XmlElement)
        ' The four attributes are joined with "|" so that one assertion checks them all;
        ' CreationDate must be today's date in yyyy-MM-dd form.
        Assert.Equal("XX|YY|ZZ|" & DateTime.Now.ToString("yyyy-MM-dd"),
            String.Join("|", header.GetAttribute("Purpose"), header.GetAttribute("Type"), header.GetAttribute("Number"), header.GetAttribute("CreationDate")))
    End Sub

    <Fact>
    Public Sub CustPreProcessorVB_sets_the_header_of_data_that_is_no_file_path_and_wraps_a_missing_attribute()
        Dim process As IBTSCustomProcess = New CustPreProcessorVB.CustPreProcessorVB()
        Dim codePage As Object = Nothing, data As Object = Nothing
        ' Here the data is literal XML text passed with False, unlike the path and True above, and
        ' the code page 65001 is expected back unchanged.
        process.Execute("<CommonPO><POHeader Purpose=""P"" Type=""T"" Number=""1"" CreationDate=""2026-01-01""/></CommonPO>", 65001, False, codePage, data)
        Assert.Equal(65001, codePage)
        Assert.StartsWith("<CommonPO><POHeader Purpose=""XX"" Type=""YY"" Number=""ZZ""", data)

        Dim file = Path.GetTempFileName()
        System.IO.File.WriteAllText(file, "<CommonPO><POHeader Purpose=""P"" Type=""T"" CreationDate=""2026-01-01""/></CommonPO>")
        ' Output captures anything Execute writes to the console. Assert.Throws matches only the
        ' exact type Exception, and the file's POHeader has no Number attribute.
        Dim e = Assert.Throws(Of Exception)(Sub() Output(Sub() process.Execute(file, 1252, True, codePage, data)))
        ' The NullReferenceException sits two InnerException levels down, so it was wrapped twice
        ' on its way out.
        Assert.IsType(Of NullReferenceException)(e.InnerException.InnerException)
    End Sub

    <Fact>
    Public Sub AICBTSAppIntVB_saves_and_returns_the_changed_header()
        Dim aic As IBTSAppIntegration = New AppIntVB.AICBTSAppIntVB()
        ' Temp creates the C:\Temp folder before the call, because ProcessMessage saves its result
        ' to C:\Temp\Output.xml.
        Dim saved = Temp("Output.xml")
        Dim result As New XmlDocument()
        result.LoadXml(aic.ProcessMessage(System.IO.File.ReadAllText(Instance("CommonPO_Instance.xml"))))
        Assert.Equal("Message from Visual Basic .NET AIC", result.SelectSingleNode("CommonPO/POHeader").InnerText)
        Dim file As New XmlDocument()
        file.Load(saved)
        ' Comparing OuterXml shows that the file on disk and the returned string hold the same
        ' document.
        Assert.Equal(result.OuterXml, file.OuterXml)
    End Sub

    <Fact>
    Public Sub AICBTSAppIntVB_refuses_a_message_without_an_order_header()
        Dim aic As IBTSAppIntegration = New AppIntVB.AICBTSAppIntVB()
        ' "<CommonPayment/>" has no CommonPO/POHeader, so setting InnerText on the missing node
        ' throws, and ProcessMessage's Catch wraps that error once.
        Dim e = Assert.Throws(Of Exception)(Function() aic.ProcessMessage("<CommonPayment/>"))
        Assert.IsType(Of NullReferenceException)(e.InnerException)
    End Sub

    <Fact>
    Public Sub AICPipeCompVB_logs_the_routing_and_writes_the_working_data()
        Dim component As Object = New PipeCompVB.AICPipeCompVB()
        Dim dataFile = Path.GetTempFileName(), logFile = Path.GetTempFileName()
        Dim config As IDictionary = New DictionaryClass()
        config("File_Location") = dataFile
        config("LogFile_Location") = logFile
        ' SetConfigData has to run before Execute, or both writer paths are Nothing.
        CType(component, IPipelineComponentAdmin).SetConfigData(config)

        Dim order As IDictionary = New DictionaryClass()
        ' Each value is its key with "!" added, for example "Tracking_ID!", so every log line
        ' shows which field it came from.
        For Each key In {"Src_ID_Type", "Src_ID_Value", "Dest_ID_Type", "Dest_ID_Value", "Document_Name", "Tracking_ID"}
            order(key) = key & "!"
        Next
        order("working_data") = "<CommonPO/>"
        CType(component, IPipelineComponent).Execute(order, Nothing, 0)

        Assert.Equal("<CommonPO/>", System.IO.File.ReadAllText(dataFile).Trim())
        ' There are eight lines because Execute writes the Src_ID pair twice before writing the
        ' Dest_ID fields.
        Assert.Equal({"Src_ID_Type!", "Src_ID_Value!", "Src_ID_Type!", "Src_ID_Value!", "Dest_ID_Type!", "Dest_ID_Value!", "Document_Name!", "Tracking_ID!"},
            System.IO.File.ReadAllLines(logFile))
        Dim reported As IDictionary = CType(component, IPipelineComponentAdmin).GetConfigData()
        Assert.Equal(dataFile, reported("File_Location"))
        Assert.Equal(logFile, reported("LogFile_Location"))
    End Sub

    <Fact>
    Public Sub AICPipeCompVB_falls_back_to_its_defaults_for_missing_and_empty_locations()
        ' File_Location is left out of the config and LogFile_Location is empty, so this covers
        ' both the missing case and the empty-string case.
        Dim admin As IPipelineComponentAdmin = New PipeCompVB.AICPipeCompVB()
        Dim config As IDictionary = New DictionaryClass()
        config("LogFile_Location") = ""
        admin.SetConfigData(config)
        Dim reported As IDictionary = admin.GetConfigData()
        Assert.Equal("c:\Temp\BTSoutVB.txt", reported("File_Location"))
        Assert.Equal("c:\Temp\BTSLogVB.txt", reported("LogFile_Location"))
    End Sub
End Class
