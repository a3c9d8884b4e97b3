'URMark 网络服务(Service.asmx)的客户端代理，地址取自 My.Settings.URMark_bramenix_com_Service
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace bramenix.com

    ''' <summary>
    ''' Each method below sends its arguments by name through Invoke and casts the first returned
    ''' value to its own result type.
    ''' </summary>
    <WebServiceBinding(Name:="ServiceSoap", Namespace:="http://tempuri.org/")> _
    Public Class Service
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' The endpoint is read from the settings at construction, so changing that setting affects
        ''' only proxies created afterwards.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Url = My.Settings.URMark_bramenix_com_Service
        End Sub

        <SoapDocumentMethod("http://tempuri.org/Requisition")> _
        Public Function Requisition(ByVal ReqStr As String) As String
            ' Invoke returns the response values as an object array, and element 0 is the return
            ' value.
            Return CStr(Me.Invoke("Requisition", New Object() {ReqStr})(0))
        End Function

        <SoapDocumentMethod("http://tempuri.org/GetTime")> _
        Public Function GetTime(ByVal ReqStr As String) As Date
            Return CDate(Me.Invoke("GetTime", New Object() {ReqStr})(0))
        End Function

        <SoapDocumentMethod("http://tempuri.org/GetTable")> _
        Public Function GetTable(ByVal SqlStr As String, ByVal CheckStr As String) As DataSet
            ' The reply carries the DataSet's schema and diffgram, which the SOAP serializer turns
            ' back into a DataSet.
            Return CType(Me.Invoke("GetTable", New Object() {SqlStr, CheckStr})(0), DataSet)
        End Function

        <SoapDocumentMethod("http://tempuri.org/GetStr")> _
        Public Function GetStr(ByVal SqlStr As String, ByVal CheckStr As String) As String
            Return CStr(Me.Invoke("GetStr", New Object() {SqlStr, CheckStr})(0))
        End Function

        <SoapDocumentMethod("http://tempuri.org/GetIni")> _
        Public Function GetIni(ByVal SqlStr As String, ByVal CheckStr As String) As Integer
            Return CInt(Me.Invoke("GetIni", New Object() {SqlStr, CheckStr})(0))
        End Function

        <SoapDocumentMethod("http://tempuri.org/ExecuteNonQuery")> _
        Public Function ExecuteNonQuery(ByVal SqlStr As String, ByVal CheckStr As String) As Boolean
            ' A failing call comes back as a SOAP fault, which Invoke raises as an exception
            ' instead of returning False.
            Return CBool(Me.Invoke("ExecuteNonQuery", New Object() {SqlStr, CheckStr})(0))
        End Function
    End Class

End Namespace
