Imports System.Runtime.InteropServices
Imports System.EnterpriseServices
Imports System.IO
Imports System.Xml
Imports Microsoft.BizTalk.BTSComponentsLib

'============================================================================
'CustPreProcessorVB - A custom BizTalk Server 2004 BTSComponent for doing
' a TWEAK operation.  Tweak operation:
'    Hard coded information is written into the header of the incoming XML
'    message, for values the message itself does not carry.
'============================================================================
<GuidAttribute("5D2B17A4-9771-46a8-8766-CECD294A377B")> _
Public Class CustPreProcessorVB
Inherits ServicedComponent
 Implements IBTSCustomProcess

    'for sample purposes, we'll add hard coded values to these element attributes
    Public Sub Execute(ByVal vDataIn As Object, ByVal nCodePageIn As Integer, _
            ByVal bIsFilePath As Boolean, ByRef nCodePageOut As Object, _
            ByRef vDataOut As Object) Implements IBTSCustomProcess.Execute
        'must set output character set to input character set
        nCodePageOut = nCodePageIn
        Try
            ' vDataIn is a file path, or the data itself when bIsFilePath is False; a file is
            ' opened for reading, others may still read and write it
            Dim fs As FileStream = Nothing
            If bIsFilePath Then fs = New FileStream(CType(vDataIn, String), _
                FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Try
                ' load XML document stream
                Dim objXML As New XmlDocument
                ' Prevents the loader from fetching external DTDs or entities the file
                ' references.
                objXML.XmlResolver = Nothing
                If bIsFilePath Then objXML.Load(fs) Else objXML.LoadXml(CType(vDataIn, String))
                ' CommonPO must be the root element and POHeader must already carry each
                ' attribute; otherwise this throws.
                objXML.SelectSingleNode("CommonPO/POHeader").Attributes.GetNamedItem("Purpose").Value = "XX"
                objXML.SelectSingleNode("CommonPO/POHeader").Attributes.GetNamedItem("Type").Value = "YY"
                objXML.SelectSingleNode("CommonPO/POHeader").Attributes.GetNamedItem("Number").Value = "ZZ"
                ' Uses local time, written as four-digit year, month and day.
                objXML.SelectSingleNode("CommonPO/POHeader").Attributes.GetNamedItem("CreationDate").Value = DateTime.Now.ToString("yyyy-MM-dd")
                ' pass back the XML
                vDataOut = objXML.OuterXml
            Catch e As Exception
                Console.WriteLine(e.Message)
                ' Wraps the error with the same message and keeps the original as the inner
                ' exception.
                Throw New Exception(e.Message, e)
            Finally
                If fs IsNot Nothing Then fs.Close()
            End Try
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ' Also catches errors rethrown by the inner handler, so those are logged and
            ' wrapped twice.
            Throw New Exception(ex.Message, ex)
        End Try
    End Sub

    Public Sub SetContext(ByVal pCtx As IBTSCustomProcessContext) Implements IBTSCustomProcess.SetContext
    End Sub 'SetContext

End Class 'CustPreProcessorVB
