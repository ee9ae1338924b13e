Imports System.EnterpriseServices

Imports System.IO

Imports System.Runtime.InteropServices

Imports System.Xml

''' <summary>
''' Applicaiton Integration Component for BizTalk Server 2004
''' </summary>
<GuidAttribute("0831D9E5-D499-44ef-82CA-EFB84A0C4317")> _
Public Class AICBTSAppIntVB
	Inherits System.EnterpriseServices.ServicedComponent
	Implements Microsoft.BizTalk.BTSComponentsLib.IBTSAppIntegration

	''' <summary>
	''' COM+ activation needs this public parameterless constructor.
	''' </summary>
	Public Sub New()
		MyBase.new()
	End Sub 

	''' <summary>
	''' Interface Function from IBTSAppIntgeration interface that gets called by BizTalk.  You MUST implement this function.
	''' </summary>
	''' <param name="strDocument">Message get passed to the AIC as a String</param>
	''' <returns>The String returned from this function will be put back on the data path</returns>
	Public Function ProcessMessage(ByVal strDocument As String) As String Implements Microsoft.BizTalk.BTSComponentsLib.IBTSAppIntegration.ProcessMessage

		' SelectSingleNode returns Nothing when the document lacks CommonPO/POHeader, so the
		' InnerText assignment then throws. Setting InnerText replaces every child element of
		' POHeader with one text node.
		Try
			'Load doc into XML DOM
			Dim xmlDoc As New XmlDocument()
			' Empty or malformed text makes LoadXml throw, so no later step runs.
			xmlDoc.LoadXml(strDocument)

			'Make some modifications to the doc
			xmlDoc.SelectSingleNode("CommonPO/POHeader").InnerText = "Message from Visual Basic .NET AIC"

			'Example of writing to a file on disk
			xmlDoc.Save("C:\Temp\Output.xml")

			'Return your modified document in a string
			Return xmlDoc.OuterXml
		Catch e As Exception
			' The caller gets the error, with the original as inner exception.
			Throw New Exception(e.Message, e)
		End Try

	End Function 
   End Class
