' Wraps a remote SOAP order-handling service so client code can call its operations as ordinary
' methods. Each synchronous method packs its arguments into an Object array and passes it, with
' the operation name, to the inherited Invoke. Invoke serializes the arguments as the method's
' SoapDocumentMethod attribute describes, posts them to Url, and returns an array: the return
' value at index 0, then every ByRef parameter in declaration order. Most calls then overwrite the
' caller's AuthInfo with the instance the server sent back, so that same variable is what the next
' call should pass. Begin/End pairs split a call: Begin starts it through BeginInvoke, and End
' waits in EndInvoke and unpacks the reply the same way.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Configuration


''' <summary>
''' DesignerCategory "code" makes Visual Studio open the class as code rather than in a designer.
''' The binding name and namespace must match the service's WSDL binding, or the SOAP requests will
''' not match what the service expects.
''' </summary>
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="AuftragsabwicklungSoap", [Namespace]:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS")>  _
Public Class ClientWSProxy
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' The service address comes from the appSettings key "CyriVikClientWS". The local address
    ''' below is used only when that key is absent.
    ''' </summary>
    Public Sub New()
        ' Only a missing key reaches the fallback, because AppSettings returns Nothing for an
        ' absent key. Any value that is present, whatever its content, becomes the Url unchanged.
        MyBase.New
        
        'Proxy entsprechend einstellen (insb. für Relase-Version)
        Dim configUrl As String = ConfigurationManager.AppSettings.Item("CyriVikClientWS")
        If configUrl IsNot Nothing Then
            Me.Url = configUrl & ""
        Else
            Me.Url = "http://localhost/Pridarix.CyriVik.WS/ClientWS.asmx"
        End If
    End Sub
    
    ''' <summary>
    ''' Skips configuration completely: the given address is used as it is and is never checked
    ''' against appSettings.
    ''' </summary>
    Public Sub New(ByVal url As String)
        MyBase.New
        Me.Url = url
    End Sub
    
    ''' <summary>
    ''' The action URI and the request and response namespaces must match the service's operation.
    ''' Literal/Wrapped puts all parameters inside one element named after the operation.
    ''' CompressionExtension(True) attaches that SOAP extension to this method's messages. The
    ''' Begin/End methods below carry no attributes. They get this metadata by passing the same
    ''' operation name string, so renaming this method breaks them.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/HoleAuftragsstati_V2", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function HoleAuftragsstati_V2(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> PRIDARIX.CyriVik.Common.AuftragsStatus_V2()
        ' "a" is the only ByRef parameter, so the reply has two slots. Index 0 holds the status
        ' array and index 1 holds the AuthInfo the server returns.
        Dim results() As Object = Me.Invoke("HoleAuftragsstati_V2", New Object() {a})
        ' The caller's variable now refers to the deserialized server copy, not the object it
        ' passed in.
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.Common.AuftragsStatus_V2())
    End Function
    
    ''' <summary>
    ''' Takes "a" ByVal because nothing can be written back before the call finishes. The updated
    ''' AuthInfo is handed out by EndHoleAuftragsstati_V2 instead.
    ''' </summary>
    Public Function BeginHoleAuftragsstati_V2(ByVal a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("HoleAuftragsstati_V2", New Object() {a}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' EndInvoke blocks until the request started by BeginHoleAuftragsstati_V2 finishes. It
    ''' rethrows any fault from that request, then returns the same two-slot array as the
    ''' synchronous call.
    ''' </summary>
    Public Function EndHoleAuftragsstati_V2(ByVal asyncResult As System.IAsyncResult, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As PRIDARIX.CyriVik.Common.AuftragsStatus_V2()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.Common.AuftragsStatus_V2())
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/HoleUpdateInfos", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function HoleUpdateInfos(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal productVersion As String, ByVal databaseVersion As String) As PRIDARIX.CyriVik.DataAccessLayer.dsFileInfo
        ' productVersion and databaseVersion are ByVal, so they go only into the request. The
        ' reply has two slots: the dsFileInfo at 0 and AuthInfo at 1.
        Dim results() As Object = Me.Invoke("HoleUpdateInfos", New Object() {a, productVersion, databaseVersion})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.DataAccessLayer.dsFileInfo)
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/HoleUpdateInfos2", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function HoleUpdateInfos2(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As PRIDARIX.CyriVik.DataAccessLayer.dsFileInfo
        ' Sends only the AuthInfo, with no version strings. The reply layout is the same as for
        ' HoleUpdateInfos.
        Dim results() As Object = Me.Invoke("HoleUpdateInfos2", New Object() {a})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.DataAccessLayer.dsFileInfo)
    End Function
    
    ''' <summary>
    ''' Sends the same three values as HoleUpdateInfos. The operation name string links this call to
    ''' that method's SOAP metadata.
    ''' </summary>
    Public Function BeginHoleUpdateInfos(ByVal a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal productVersion As String, ByVal databaseVersion As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("HoleUpdateInfos", New Object() {a, productVersion, databaseVersion}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Reads the reply of the request started by BeginHoleUpdateInfos, with index 0 as the dataset
    ''' and index 1 as the AuthInfo.
    ''' </summary>
    Public Function EndHoleUpdateInfos(ByVal asyncResult As System.IAsyncResult, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As PRIDARIX.CyriVik.DataAccessLayer.dsFileInfo
        Dim results() As Object = Me.EndInvoke(asyncResult)
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.DataAccessLayer.dsFileInfo)
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/HoleDatei", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function HoleDatei(ByVal id As Integer, ByVal datei As String, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' id and datei are ByVal, so "a" is the only ByRef value returned. It is at index 1, even
        ' though it is the third argument in the request.
        Dim results() As Object = Me.Invoke("HoleDatei", New Object() {id, datei, a})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        ' The XmlElement DataType base64Binary on the return value means the bytes travel as
        ' base64 text and arrive here already decoded into a Byte array.
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' Takes "a" ByVal. EndHoleDatei delivers the AuthInfo that comes back with the reply.
    ''' </summary>
    Public Function BeginHoleDatei(ByVal id As Integer, ByVal datei As String, ByVal a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("HoleDatei", New Object() {id, datei, a}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Unpacks the reply of BeginHoleDatei with the same index layout as HoleDatei.
    ''' </summary>
    Public Function EndHoleDatei(ByVal asyncResult As System.IAsyncResult, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Byte())
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/HoleDatei2", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function HoleDatei2(ByVal fileHash As String, ByVal datei As String, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' Works like HoleDatei, but names the file by the fileHash string instead of the Integer
        ' id. AuthInfo is again at index 1, after the byte array.
        Dim results() As Object = Me.Invoke("HoleDatei2", New Object() {fileHash, datei, a})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Byte())
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/PruefeDatenUpdate", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function PruefeDatenUpdate(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal databaseVersion As String, ByVal dataVersion As Integer) As Boolean
        ' The two version values are ByVal. The reply holds the Boolean at 0 and AuthInfo at 1.
        Dim results() As Object = Me.Invoke("PruefeDatenUpdate", New Object() {a, databaseVersion, dataVersion})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Declares "a" ByRef but only reads it. The updated AuthInfo reaches the caller only through
    ''' EndPruefeDatenUpdate.
    ''' </summary>
    Public Function BeginPruefeDatenUpdate(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal databaseVersion As String, ByVal dataVersion As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("PruefeDatenUpdate", New Object() {a, databaseVersion, dataVersion}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Waits for the request from BeginPruefeDatenUpdate and unpacks the Boolean and AuthInfo.
    ''' </summary>
    Public Function EndPruefeDatenUpdate(ByVal asyncResult As System.IAsyncResult, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Boolean)
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/HoleDatenUpdate", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function HoleDatenUpdate(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal databaseVersion As String, ByVal dataVersion As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' Takes the same arguments as PruefeDatenUpdate, but the result is a base64-decoded byte
        ' array instead of a Boolean.
        Dim results() As Object = Me.Invoke("HoleDatenUpdate", New Object() {a, databaseVersion, dataVersion})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Byte())
    End Function
    
    ''' <summary>
    ''' As with BeginPruefeDatenUpdate, "a" is only read here, and EndHoleDatenUpdate returns the
    ''' updated AuthInfo.
    ''' </summary>
    Public Function BeginHoleDatenUpdate(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal databaseVersion As String, ByVal dataVersion As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("HoleDatenUpdate", New Object() {a, databaseVersion, dataVersion}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Unpacks the byte array at 0 and AuthInfo at 1 from the finished request.
    ''' </summary>
    Public Function EndHoleDatenUpdate(ByVal asyncResult As System.IAsyncResult, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As Byte()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Byte())
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/AuftragSenden", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function AuftragSenden(ByVal auftrag As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As PRIDARIX.CyriVik.Common.SendeStatus
        ' The DsAuftrag dataset is serialized into the request but, being ByVal, is not returned.
        ' The reply is the SendeStatus at 0 and AuthInfo at 1.
        Dim results() As Object = Me.Invoke("AuftragSenden", New Object() {auftrag, a})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.Common.SendeStatus)
    End Function
    
    ''' <summary>
    ''' Sends the dataset and AuthInfo. EndAuftragSenden returns the status.
    ''' </summary>
    Public Function BeginAuftragSenden(ByVal auftrag As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag, ByVal a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("AuftragSenden", New Object() {auftrag, a}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Waits for the request from BeginAuftragSenden and unpacks the SendeStatus and AuthInfo.
    ''' </summary>
    Public Function EndAuftragSenden(ByVal asyncResult As System.IAsyncResult, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As PRIDARIX.CyriVik.Common.SendeStatus
        Dim results() As Object = Me.EndInvoke(asyncResult)
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.Common.SendeStatus)
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/SchliessplaeneHolen", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function SchliessplaeneHolen(ByRef abgelaufeneAnforderungen() As String, ByRef fehlerhafteAnforderungen() As String, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag()
        ' All three parameters are ByRef, so each is sent and comes back. The reply has four
        ' slots: the DsAuftrag array at 0, the two string arrays at 1 and 2, and AuthInfo at 3.
        Dim results() As Object = Me.Invoke("SchliessplaeneHolen", New Object() {abgelaufeneAnforderungen, fehlerhafteAnforderungen, a})
        ' Both string arrays are replaced by the server's arrays, so whatever the caller passed in
        ' is lost after the call.
        abgelaufeneAnforderungen = CType(results(1),String())
        fehlerhafteAnforderungen = CType(results(2),String())
        a = CType(results(3),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag())
    End Function
    
    ''' <summary>
    ''' Takes the arrays ByVal. EndSchliessplaeneHolen hands back the server's versions.
    ''' </summary>
    Public Function BeginSchliessplaeneHolen(ByVal abgelaufeneAnforderungen() As String, ByVal fehlerhafteAnforderungen() As String, ByVal a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("SchliessplaeneHolen", New Object() {abgelaufeneAnforderungen, fehlerhafteAnforderungen, a}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Unpacks the same four-slot reply as SchliessplaeneHolen. It needs its own ByRef array
    ''' parameters to return the two string arrays.
    ''' </summary>
    Public Function EndSchliessplaeneHolen(ByVal asyncResult As System.IAsyncResult, ByRef abgelaufeneAnforderungen() As String, ByRef fehlerhafteAnforderungen() As String, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        abgelaufeneAnforderungen = CType(results(1),String())
        fehlerhafteAnforderungen = CType(results(2),String())
        a = CType(results(3),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag())
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/SchliessplanLoeschen", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function SchliessplanLoeschen(ByVal auftragsID As System.Guid, ByVal anlagenNr As String, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As Boolean
        ' The Guid and the anlagenNr string are sent as they are. Only the Boolean and AuthInfo
        ' come back.
        Dim results() As Object = Me.Invoke("SchliessplanLoeschen", New Object() {auftragsID, anlagenNr, a})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Starts the delete request. EndSchliessplanLoeschen reports its Boolean result.
    ''' </summary>
    Public Function BeginSchliessplanLoeschen(ByVal auftragsID As System.Guid, ByVal anlagenNr As String, ByVal a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("SchliessplanLoeschen", New Object() {auftragsID, anlagenNr, a}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Waits for the request from BeginSchliessplanLoeschen and unpacks the Boolean and AuthInfo.
    ''' </summary>
    Public Function EndSchliessplanLoeschen(ByVal asyncResult As System.IAsyncResult, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Boolean)
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/HoleOrderTrackingInfos", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function HoleOrderTrackingInfos(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As PRIDARIX.CyriVik.DataAccessLayer.dsOrderTracking
        ' Sends only AuthInfo. The reply is the order-tracking dataset at 0 and AuthInfo at 1.
        Dim results() As Object = Me.Invoke("HoleOrderTrackingInfos", New Object() {a})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),PRIDARIX.CyriVik.DataAccessLayer.dsOrderTracking)
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/SchliessplanAnzahlHolen", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function SchliessplanAnzahlHolen(ByRef abgelaufeneAnforderungen() As String, ByRef fehlerhafteAnforderungen() As String, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As Integer
        ' Has the same argument layout as SchliessplaeneHolen, a four-slot reply with the arrays
        ' at 1 and 2 and AuthInfo at 3. Index 0 is an Integer instead of the dataset array.
        Dim results() As Object = Me.Invoke("SchliessplanAnzahlHolen", New Object() {abgelaufeneAnforderungen, fehlerhafteAnforderungen, a})
        abgelaufeneAnforderungen = CType(results(1),String())
        fehlerhafteAnforderungen = CType(results(2),String())
        a = CType(results(3),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Integer)
    End Function
    
    ''' <summary>
    ''' Takes the arrays ByVal. The server's arrays come back through EndSchliessplanAnzahlHolen.
    ''' </summary>
    Public Function BeginSchliessplanAnzahlHolen(ByVal abgelaufeneAnforderungen() As String, ByVal fehlerhafteAnforderungen() As String, ByVal a As PRIDARIX.CyriVik.Common.AuthInfo, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("SchliessplanAnzahlHolen", New Object() {abgelaufeneAnforderungen, fehlerhafteAnforderungen, a}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Unpacks the Integer and the three returned values from the finished request.
    ''' </summary>
    Public Function EndSchliessplanAnzahlHolen(ByVal asyncResult As System.IAsyncResult, ByRef abgelaufeneAnforderungen() As String, ByRef fehlerhafteAnforderungen() As String, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As Integer
        Dim results() As Object = Me.EndInvoke(asyncResult)
        abgelaufeneAnforderungen = CType(results(1),String())
        fehlerhafteAnforderungen = CType(results(2),String())
        a = CType(results(3),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Integer)
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/GetAnlagennummerBySchlNr", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function GetAnlagennummerBySchlNr(ByRef SchlNr As String, ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As String()
        ' SchlNr is declared ByRef, so it also comes back in the reply at index 1. That pushes
        ' AuthInfo to index 2. Changing SchlNr to ByVal would move AuthInfo back to index 1.
        Dim results() As Object = Me.Invoke("GetAnlagennummerBySchlNr", New Object() {SchlNr, a})
        a = CType(results(2),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),String())
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/HoleProgrammInfo", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function HoleProgrammInfo(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As String()
        ' Sends only AuthInfo. The reply is a string array at 0 and AuthInfo at 1.
        Dim results() As Object = Me.Invoke("HoleProgrammInfo", New Object() {a})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),String())
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/GetMatrixShareForCustomer", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function GetMatrixShareForCustomer(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo) As Integer()
        ' Same layout as HoleProgrammInfo, but index 0 is an Integer array.
        Dim results() As Object = Me.Invoke("GetMatrixShareForCustomer", New Object() {a})
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Integer())
    End Function
    
    'Logging von Client-Exceptions
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/LogClientException", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>  _
    Public Function LogClientException(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, ByRef osfullname As String, ByRef message As String, ByRef source As String, ByRef stacktrace As String) As Boolean
        ' The server's Boolean at index 0 is returned and AuthInfo at index 1 replaces the
        ' caller's instance. A server fault surfaces as an exception from Invoke.
        Dim results() As Object = Me.Invoke("LogClientException", New Object() {a, osfullname, message, source, stacktrace})
        ' osfullname, message, source and stacktrace are ByRef as well, so the reply also carries
        ' them after AuthInfo, at indices 2 to 5. Only indices 0 and 1 are read here.
        a = CType(results(1),PRIDARIX.CyriVik.Common.AuthInfo)
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Passes Nothing as callback and as state, so completion can only be seen through the returned
    ''' IAsyncResult.
    ''' </summary>
    Public Function BeginLogClientException(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, ByRef osfullname As String, ByRef message As String, ByRef source As String, ByRef stacktrace As String) As System.IAsyncResult
        Return Me.BeginInvoke("LogClientException", New Object() {a, osfullname, message, source, stacktrace}, Nothing, Nothing)
    End Function
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/GetNextLfdNummer", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped), _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>
    Public Function GetNextLfdNummer(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, anmeldename As String, ByRef ebene As PRIDARIX.CyriVik.Common.NutzerEbene) As Integer
        ' ebene is ByRef and so also comes back in the reply. Only index 0, the Integer result, is
        ' read here.
        Dim results() As Object = Me.Invoke("GetNextLfdNummer", New Object() {a, anmeldename, ebene})
        Return CType(results(0), Integer)
    End Function

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS/SetNextLfdNummer", RequestNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", ResponseNamespace:="http://www.pridarix.example/CyriVik/CyriVikClientWS/ClientWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped), _
     PRIDARIX.CyriVik.WS.Compression.CompressionExtension(True)>
    Public Function SetNextLfdNummer(ByRef a As PRIDARIX.CyriVik.Common.AuthInfo, anmeldename As String, ByRef ebene As String, nextNumber As Integer) As Boolean
        ' ebene is sent here as a String, while GetNextLfdNummer sends it as a NutzerEbene value.
        ' Only the Boolean at index 0 is read from the reply.
        Dim results() As Object = Me.Invoke("SetNextLfdNummer", New Object() {a, anmeldename, ebene, nextNumber})
        Return CType(results(0), Boolean)
    End Function

End Class
