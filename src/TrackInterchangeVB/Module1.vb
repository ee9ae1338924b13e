' Loads the XML file named on the command line, submits its text to BizTalk and prints that
' submission's tracking data. The ID returned by Submit is the key for all three tracking queries,
' so they must run after it.
Imports System.Xml
Imports Microsoft.BizTalk
Imports Microsoft.BizTalk.BTSInterchangeLib

Module Module1
    Sub Main(ByVal args() As String)
        ' Without an argument there is no file path for args(0), so the program stops here.
        If args.Length = 0 Then
            Console.WriteLine("Please specify XML document to submit to BizTalk.")
            Exit Sub
        End If

        Try
            ' create XML document and load from file
            Dim doc As New XmlDocument
            doc.Load(args(0))

            ' create Interchange object & submit docs
            Dim xchg As BTSInterchange
            xchg = New BTSInterchange(BIZTALK_OPENNESS_TYPE.BIZTALK_OPENNESS_TYPE_NOTOPEN, "", "", "", "", "", "BTSSamples_Channel_VBInterchange", "", "", 0)
            Dim xchgID As String
            xchgID = xchg.Submit(doc.OuterXml)
            Console.WriteLine("Document submitted. SubmissionID is {0}", xchgID)
            ' Waits five seconds before querying, giving the submission time to appear in
            ' tracking.
            Threading.Thread.Sleep(5000)

            Dim trackdata As BizTalkTrackData
            trackdata = New BizTalkTrackData()
            ' This empty DataSet is replaced by each query's result.
            Dim retds As New DataSet

            retds = trackdata.GetInterchanges(xchgID)
            Console.WriteLine(retds.GetXml())

            retds = trackdata.GetInDocDetails(xchgID)
            Console.WriteLine(retds.GetXml())

            retds = trackdata.GetOutDocDetails(xchgID)
            Console.WriteLine(retds.GetXml())

        Catch ex As Exception
            ' Any failure, such as an unreadable file, invalid XML or an error from the submit or
            ' query calls, prints only its message.
            Console.WriteLine(ex.Message)
        End Try
    End Sub
End Module
