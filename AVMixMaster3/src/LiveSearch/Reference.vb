Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace LiveSearch

    ''' <summary>
    ''' Client of the image search web service that the album-art finder queries.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="MSNSearchPortBinding", [Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Class MSNSearchService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            Me.Url = My.MySettings.Default.AV_Mix_Master_3_LiveSearch_MSNSearchService
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.search.live.com/webservices/Search", RequestNamespace:="http://soap.search.live.com/webservices/", ResponseNamespace:="http://soap.search.live.com/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Search(ByVal Request As SearchRequest) As <System.Xml.Serialization.XmlElementAttribute("Response")> SearchResponse
            Dim results() As Object = Me.Invoke("Search", New Object() {Request})
            Return CType(results(0), SearchResponse)
        End Function
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Class SearchRequest
        Public AppID As String
        Public Query As String
        Public CultureInfo As String
        Public Requests() As SourceRequest
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Class SourceRequest
        Public Source As SourceType
        Public Count As Integer
        Public ResultFields As ResultFieldMask
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Enum SourceType
        Image
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Enum ResultFieldMask
        Image
    End Enum

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Class SearchResponse
        Public Responses() As SourceResponse
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Class SourceResponse
        Public Source As SourceType
        Public Total As Integer
        Public Results() As Result
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Class Result
        Public Image As ImageResult
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.search.live.com/webservices/")> _
    Public Class ImageResult
        Public ImageURL As String
        Public ThumbnailURL As String
    End Class
End Namespace
