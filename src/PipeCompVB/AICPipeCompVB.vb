' Copies an order dictionary's "working_data" value into one file and writes its routing and
' tracking fields to a separate log file, as a pipeline component. SetConfigData picks the two
' file paths from a configuration dictionary and falls back to fixed defaults. GetConfigData hands
' those paths back in a new dictionary. Execute writes to those paths, so configuration must be
' set before it runs.
Imports System
Imports PipeCompLib
Imports Microsoft.CommerceServer.Runtime
Imports Microsoft.CommerceServer.Runtime.Orders
Imports System.EnterpriseServices
Imports System.IO

Public Class AICPipeCompVB : Inherits System.EnterpriseServices.ServicedComponent
    Implements IPipelineComponent, IPipelineComponentAdmin

    ' Declare member variables for configuration data values.
    Dim m_strFileLocation As String
    Dim m_strLogFileLocation As String

    Public Function Execute(ByVal dispOrder As Object, ByVal dispContext As Object, ByVal Flag As Integer) As Integer Implements IPipelineComponent.Execute
        Dim Writer As StreamWriter
        Dim LogWriter As StreamWriter = Nothing

        ' This is opened before the Try, so if the constructor throws there is nothing to close;
        ' each call recreates the file rather than appending to it.
        Writer = New StreamWriter(m_strFileLocation)
        Try
            ' This is opened inside the Try, so Finally still closes the output writer if the log
            ' file cannot be opened.
            LogWriter = New StreamWriter(m_strLogFileLocation)
            Dim DispOrderDic As IDictionary
            DispOrderDic = dispOrder
            LogWriter.WriteLine(CStr(DispOrderDic.Value("Src_ID_Type")))
            LogWriter.WriteLine(CStr(DispOrderDic.Value("Src_ID_Value")))
            LogWriter.WriteLine(CStr(DispOrderDic.Value("Src_ID_Type")))
            LogWriter.WriteLine(CStr(DispOrderDic.Value("Src_ID_Value")))
            LogWriter.WriteLine(CStr(DispOrderDic.Value("Dest_ID_Type")))
            LogWriter.WriteLine(CStr(DispOrderDic.Value("Dest_ID_Value")))
            LogWriter.WriteLine(CStr(DispOrderDic.Value("Document_Name")))
            LogWriter.WriteLine(CStr(DispOrderDic.Value("Tracking_ID")))
            ' No return value is set, so a completed call returns 0; exceptions propagate after
            ' Finally closes the writers.
            Writer.WriteLine(CStr(DispOrderDic.Value("working_data")))
        Finally
            Writer.Close()
            ' The Nothing check covers a failed log writer constructor.
            If LogWriter IsNot Nothing Then LogWriter.Close()
        End Try
    End Function

    Public Function GetConfigData() As Object Implements IPipelineComponentAdmin.GetConfigData
        ' These keys match the ones SetConfigData reads, so a saved configuration round-trips.
        Dim pcbConfigDict = New DictionaryClass()
        pcbConfigDict.Value("File_Location") = m_strFileLocation
        pcbConfigDict.Value("LogFile_Location") = m_strLogFileLocation
        Return pcbConfigDict
    End Function

    Public Sub SetConfigData(ByVal ConfigDictionary As Object) Implements IPipelineComponentAdmin.SetConfigData
        Dim dctConfigDict As IDictionary

        ' Convert the object to its proper type before using it.
        dctConfigDict = ConfigDictionary

        ' Get configured values and assign to member variables.  

        If IsDBNull(dctConfigDict.Value("File_Location")) Then
            m_strFileLocation = "c:\Temp\BTSoutVB.txt"
        Else
            ' Both DBNull and an empty value fall back to the default, so "" gives
            ' c:\Temp\BTSoutVB.txt; any other value is used as given.
            If dctConfigDict.Value("File_Location") = "" Then
                m_strFileLocation = "c:\Temp\BTSoutVB.txt"
            Else
                m_strFileLocation = dctConfigDict.Value("File_Location")
            End If
        End If
        ' Get the log file location
        If IsDBNull(dctConfigDict.Value("LogFile_Location")) Then
            m_strLogFileLocation = "c:\Temp\BTSLogVB.txt"
        Else
            ' The log path follows the same fallback rule.
            If dctConfigDict.Value("LogFile_Location") = "" Then
                m_strLogFileLocation = "c:\Temp\BTSLogVB.txt"
            Else
                m_strLogFileLocation = dctConfigDict.Value("LogFile_Location")
            End If
        End If
    End Sub

    Public Sub EnableDesign(ByVal Enable As Integer) Implements IPipelineComponent.EnableDesign
    End Sub

End Class
