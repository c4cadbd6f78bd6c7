Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AVMMRadio

    ''' <summary>
    ''' Client of the internet radio web service: the list of providers (channels) and, page by
    ''' page, the tracks a provider plays.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="RadioStationsSoap", [Namespace]:="http://www.vendor.example/avmmradio/")> _
    Public Class RadioStations
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            Me.Url = My.MySettings.Default.AV_Mix_Master_3_AVMMRadio_RadioStations
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/avmmradio/GetProviders", RequestNamespace:="http://www.vendor.example/avmmradio/", ResponseNamespace:="http://www.vendor.example/avmmradio/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetProviders() As String()
            Dim results() As Object = Me.Invoke("GetProviders", New Object(-1) {})
            Return CType(results(0), String())
        End Function

        ''' <summary>
        ''' One page of the tracks a provider plays. Page 0 is the first; the reply's NextPage is
        ''' the page to ask for next time, 0 after the last page.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/avmmradio/GetChannelTracks", RequestNamespace:="http://www.vendor.example/avmmradio/", ResponseNamespace:="http://www.vendor.example/avmmradio/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetChannelTracks(ByVal Provider As String, ByVal Page As Integer) As ChannelPage
            Dim results() As Object = Me.Invoke("GetChannelTracks", New Object() {Provider, Page})
            Return CType(results(0), ChannelPage)
        End Function
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/avmmradio/")> _
    Public Class ChannelPage
        Public NextPage As Integer
        Public Tracks() As RadioTrack
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/avmmradio/")> _
    Public Class RadioTrack
        Public Artist As String
        Public Title As String
    End Class
End Namespace
