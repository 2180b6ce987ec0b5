' Makes client-side SOAP calls for a group of booking, status, metadata, signature, tag lookup and
' removal operations, each offered as a blocking function plus a pair of Async overloads. Each
' blocking function passes its operation name and an argument array to the inherited Invoke, which
' reads that method's SoapDocumentMethod attribute to build the request and returns the reply
' values; element 0 is cast to the declared return type. Each Async pair funnels into its second
' overload, which creates one completion delegate per operation, starts the call with InvokeAsync,
' and later routes the outcome through a private handler that raises the matching Completed event.
' One instance's delegate fields and events are shared by every call of the same operation, and
' the userState object is what tells overlapping calls apart.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The action URI and request namespace must match the service contract exactly. With
        ''' Literal use and Wrapped style, the arguments are sent as child elements of a
        ''' getElbeTroBookedOnMatter wrapper element, and each element is named after its parameter.
        ''' Renaming a parameter here therefore changes what the server receives, even though
        ''' callers still compile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroBookedOnMatter", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroBookedOnMatter(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Invoke finds this method by the name string and pairs the array with its parameters
            ' by position, so the array order must follow the signature exactly. The call blocks
            ' the calling thread until the reply arrives, and a SOAP fault surfaces as an
            ' exception rather than as a returned string.
            Dim results() As Object = Me.Invoke("getElbeTroBookedOnMatter", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Element 0 of the reply array holds the operation's return value, and no ByRef or out
            ' values follow it here. If that element is Nothing, CType passes it through as
            ' Nothing, so callers should not assume a non-null string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short form of the async call. It passes Nothing as userState, so the Completed event
        ''' reports UserState as Nothing, and overlapping calls started this way cannot be told
        ''' apart by their state.
        ''' </summary>
        Public Overloads Sub getElbeTroBookedOnMatterAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            Me.getElbeTroBookedOnMatterAsync(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns as soon as the request is started. The reply arrives only through
        ''' getElbeTroBookedOnMatterCompleted, and the handler checks for subscribers when the call
        ''' finishes, so a handler attached after that point never sees the result.
        ''' </summary>
        Public Overloads Sub getElbeTroBookedOnMatterAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' The delegate is built on the first async call and then reused, so every later async
            ' call of this operation on the same instance lands in the same private handler.
            If (Me.getElbeTroBookedOnMatterOperationCompleted Is Nothing) Then
                Me.getElbeTroBookedOnMatterOperationCompleted = AddressOf Me.OngetElbeTroBookedOnMatterOperationCompleted
            End If
            ' InvokeAsync takes the SOAP settings from the attribute on the synchronous
            ' getElbeTroBookedOnMatter, found by this name string. This overload has no attribute
            ' of its own, so its argument array must match the synchronous signature too.
            Me.InvokeAsync("getElbeTroBookedOnMatter", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getElbeTroBookedOnMatterOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives an Object because InvokeAsync takes a SendOrPostCallback. The argument is the
        ''' completion data InvokeAsync produced for this call.
        ''' </summary>
        Private Sub OngetElbeTroBookedOnMatterOperationCompleted(ByVal arg As Object)
            ' getElbeTroBookedOnMatterCompletedEvent is the hidden backing field VB creates for
            ' the event. When no handler is attached, the outcome is dropped without building any
            ' event arguments.
            If (Not (Me.getElbeTroBookedOnMatterCompletedEvent) Is Nothing) Then
                ' The completion data carries Results, Error, Cancelled and UserState. Results
                ' holds a usable reply only when Error is Nothing and Cancelled is False.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are copied into the operation-specific arguments. The sender is
                ' Me, so one handler can serve several proxy instances and still tell them apart.
                RaiseEvent getElbeTroBookedOnMatterCompleted(Me, New getElbeTroBookedOnMatterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same contract as getElbeTroBookedOnMatter, but a separate operation with its own action
        ''' URI. The wrapper element is named getCLIExcelBookedOnMatter, so the two cannot be
        ''' swapped by changing only the method name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIExcelBookedOnMatter", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIExcelBookedOnMatter(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Sends the same five values in the same order as the ElbeTro booking call: key, user,
            ' password, language code and message Guid. Only the name string decides which
            ' operation's attribute is used.
            Dim results() As Object = Me.Invoke("getCLIExcelBookedOnMatter", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' The reply text is returned as-is. The proxy does no parsing or status checking, so
            ' any success or error convention inside the string is left to the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getCLIExcelBookedOnMatterAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            Me.getCLIExcelBookedOnMatterAsync(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' An async call of this operation reports only through getCLIExcelBookedOnMatterCompleted.
        ''' Handlers attached to the ElbeTro event never see it.
        ''' </summary>
        Public Overloads Sub getCLIExcelBookedOnMatterAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Uses the same lazy one-time delegate creation as the other operations, with its own
            ' field, so this operation's completions never pass through another operation's
            ' handler.
            If (Me.getCLIExcelBookedOnMatterOperationCompleted Is Nothing) Then
                Me.getCLIExcelBookedOnMatterOperationCompleted = AddressOf Me.OngetCLIExcelBookedOnMatterOperationCompleted
            End If
            ' The name string here must match the synchronous getCLIExcelBookedOnMatter, whose
            ' attribute supplies the action URI and wrapper element for the async request.
            Me.InvokeAsync("getCLIExcelBookedOnMatter", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getCLIExcelBookedOnMatterOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCLIExcelBookedOnMatterOperationCompleted(ByVal arg As Object)
            ' The outcome is discarded when nothing subscribes to
            ' getCLIExcelBookedOnMatterCompleted.
            If (Not (Me.getCLIExcelBookedOnMatterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards error, cancellation and the caller's state unchanged, so a failed call
                ' still raises the event and reports the failure through it.
                RaiseEvent getCLIExcelBookedOnMatterCompleted(Me, New getCLIExcelBookedOnMatterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Keyed by a document path instead of a message Guid, and returns a DataSet, so the reply
        ''' is read into tables rather than into a single string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDocumentMetaData", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDocumentMetaData(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String) As System.Data.DataSet
            ' docPath goes in the fifth slot, where the booking calls put msgGUID. Invoke pairs
            ' values with parameters by index, so the slot must follow the signature.
            Dim results() As Object = Me.Invoke("getDocumentMetaData", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath})
            ' Nothing passes through this cast unchanged, so callers should check the result
            ' before reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState; the DataSet still comes back only through
        ''' getDocumentMetaDataCompleted.
        ''' </summary>
        Public Overloads Sub getDocumentMetaDataAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String)
            Me.getDocumentMetaDataAsync(webserviceKey, userName, userPassword, userLanguage, docPath, Nothing)
        End Sub
        
        Public Overloads Sub getDocumentMetaDataAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String, ByVal userState As Object)
            If (Me.getDocumentMetaDataOperationCompleted Is Nothing) Then
                Me.getDocumentMetaDataOperationCompleted = AddressOf Me.OngetDocumentMetaDataOperationCompleted
            End If
            ' The Sub itself returns nothing. The DataSet reply travels through the completion
            ' handler and its event arguments.
            Me.InvokeAsync("getDocumentMetaData", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath}, Me.getDocumentMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OngetDocumentMetaDataOperationCompleted(ByVal arg As Object)
            ' Skips the work when no handler is attached to getDocumentMetaDataCompleted.
            If (Not (Me.getDocumentMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is passed along, so a failed metadata request still raises the event, and
                ' the handler must check it before using the result.
                RaiseEvent getDocumentMetaDataCompleted(Me, New getDocumentMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A separate V2 operation with its own action URI and wrapper element, sharing the
        ''' signature of getElbeTroBookedOnMatter. Calling one never calls the other.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroBookedOnMatterV2", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroBookedOnMatterV2(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Must name getElbeTroBookedOnMatterV2 exactly; a copy of the V1 string here would send
            ' the V1 request.
            Dim results() As Object = Me.Invoke("getElbeTroBookedOnMatterV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Cast the same way as in the V1 call. The proxy treats both replies as opaque strings
            ' and does not compare them.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short form; passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub getElbeTroBookedOnMatterV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            Me.getElbeTroBookedOnMatterV2Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        Public Overloads Sub getElbeTroBookedOnMatterV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' V2 completions get their own delegate, so one instance can have a V1 and a V2 call
            ' pending and each result reaches its own handler.
            If (Me.getElbeTroBookedOnMatterV2OperationCompleted Is Nothing) Then
                Me.getElbeTroBookedOnMatterV2OperationCompleted = AddressOf Me.OngetElbeTroBookedOnMatterV2OperationCompleted
            End If
            ' The name must be the V2 string here as well, since InvokeAsync also looks up the
            ' synchronous method by this name.
            Me.InvokeAsync("getElbeTroBookedOnMatterV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getElbeTroBookedOnMatterV2OperationCompleted, userState)
        End Sub
        
        Private Sub OngetElbeTroBookedOnMatterV2OperationCompleted(ByVal arg As Object)
            ' Checks the V2 event only; handlers attached to the V1 event are not called.
            If (Not (Me.getElbeTroBookedOnMatterV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands back error, cancellation and userState unchanged.
                RaiseEvent getElbeTroBookedOnMatterV2Completed(Me, New getElbeTroBookedOnMatterV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another booking-style operation with the five-argument shape. Its action URI ends in V2
        ''' and is sent in the SOAPAction header of each request, which is what keeps it distinct
        ''' from getCLIExcelBookedOnMatter on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIExcelBookedOnMatterV2", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIExcelBookedOnMatterV2(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' The argument array has the same order as the other booking calls; only the operation
            ' name differs.
            Dim results() As Object = Me.Invoke("getCLIExcelBookedOnMatterV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Element 0 is the operation's return string; no other reply values are read.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getCLIExcelBookedOnMatterV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            Me.getCLIExcelBookedOnMatterV2Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking and reports through
        ''' getCLIExcelBookedOnMatterV2Completed.
        ''' </summary>
        Public Overloads Sub getCLIExcelBookedOnMatterV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' The delegate is created once and reused for later calls on this instance.
            If (Me.getCLIExcelBookedOnMatterV2OperationCompleted Is Nothing) Then
                Me.getCLIExcelBookedOnMatterV2OperationCompleted = AddressOf Me.OngetCLIExcelBookedOnMatterV2OperationCompleted
            End If
            ' The name string must match the synchronous V2 function so InvokeAsync picks up its
            ' attribute.
            Me.InvokeAsync("getCLIExcelBookedOnMatterV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getCLIExcelBookedOnMatterV2OperationCompleted, userState)
        End Sub
        
        Private Sub OngetCLIExcelBookedOnMatterV2OperationCompleted(ByVal arg As Object)
            ' The backing field is Nothing when no handler is attached, and then nothing is
            ' raised.
            If (Not (Me.getCLIExcelBookedOnMatterV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The state object passed to the Async call comes back here unchanged as
                ' UserState.
                RaiseEvent getCLIExcelBookedOnMatterV2Completed(Me, New getCLIExcelBookedOnMatterV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only call here with seven arguments: officeID and officeURL follow msgGUID, and the
        ''' reply is a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveOfficeIDOnTask", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveOfficeIDOnTask(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal officeID As String, ByVal officeURL As String) As String
            ' officeID must stay before officeURL. Both are strings, so swapping them still
            ' compiles and sends each value under the other's element name.
            Dim results() As Object = Me.Invoke("saveOfficeIDOnTask", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID, officeID, officeURL})
            ' The reply string is returned without interpretation.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short form with the same seven values; it adds Nothing as userState, the eighth argument
        ''' of the full overload.
        ''' </summary>
        Public Overloads Sub saveOfficeIDOnTaskAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal officeID As String, ByVal officeURL As String)
            Me.saveOfficeIDOnTaskAsync(webserviceKey, userName, userPassword, userLanguage, msgGUID, officeID, officeURL, Nothing)
        End Sub
        
        Public Overloads Sub saveOfficeIDOnTaskAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal officeID As String, ByVal officeURL As String, ByVal userState As Object)
            ' The delegate is created once per instance and shared by every async save.
            If (Me.saveOfficeIDOnTaskOperationCompleted Is Nothing) Then
                Me.saveOfficeIDOnTaskOperationCompleted = AddressOf Me.OnsaveOfficeIDOnTaskOperationCompleted
            End If
            ' The seven-element array must match the synchronous saveOfficeIDOnTask in count and
            ' order, because InvokeAsync serializes it against that method's parameters.
            Me.InvokeAsync("saveOfficeIDOnTask", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID, officeID, officeURL}, Me.saveOfficeIDOnTaskOperationCompleted, userState)
        End Sub
        
        Private Sub OnsaveOfficeIDOnTaskOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the save's completion is dropped, and the caller learns nothing
            ' of success or failure.
            If (Not (Me.saveOfficeIDOnTaskCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is passed through, so a failed save is visible only to code that checks it
                ' in the handler.
                RaiseEvent saveOfficeIDOnTaskCompleted(Me, New saveOfficeIDOnTaskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same five-argument shape as the booking calls and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getBookMeStoreMeStatus", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBookMeStoreMeStatus(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Blocks until the server answers; faults are raised as exceptions.
            Dim results() As Object = Me.Invoke("getBookMeStoreMeStatus", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' A Nothing reply element stays Nothing after the cast.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getBookMeStoreMeStatusAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            Me.getBookMeStoreMeStatusAsync(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here is returned as UserState in getBookMeStoreMeStatusCompleted,
        ''' which lets the caller match replies to overlapping requests.
        ''' </summary>
        Public Overloads Sub getBookMeStoreMeStatusAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Creates the delegate once and reuses it afterwards.
            If (Me.getBookMeStoreMeStatusOperationCompleted Is Nothing) Then
                Me.getBookMeStoreMeStatusOperationCompleted = AddressOf Me.OngetBookMeStoreMeStatusOperationCompleted
            End If
            ' The name string must match the synchronous method exactly.
            Me.InvokeAsync("getBookMeStoreMeStatus", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getBookMeStoreMeStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBookMeStoreMeStatusOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments when no handler is attached.
            If (Not (Me.getBookMeStoreMeStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards all four completion values unchanged.
                RaiseEvent getBookMeStoreMeStatusCompleted(Me, New getBookMeStoreMeStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another five-argument status query keyed by the message Guid, returning a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDMSAttachStatus", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDMSAttachStatus(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' The argument order is the same as in the other Guid-keyed calls.
            Dim results() As Object = Me.Invoke("getDMSAttachStatus", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' The returned text is passed through without checks.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getDMSAttachStatusAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Short form; the status arrives only through getDMSAttachStatusCompleted.
            Me.getDMSAttachStatusAsync(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        Public Overloads Sub getDMSAttachStatusAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' The delegate is shared by all async status queries on this instance.
            If (Me.getDMSAttachStatusOperationCompleted Is Nothing) Then
                Me.getDMSAttachStatusOperationCompleted = AddressOf Me.OngetDMSAttachStatusOperationCompleted
            End If
            ' The name string ties this async call to the synchronous getDMSAttachStatus
            ' attribute.
            Me.InvokeAsync("getDMSAttachStatus", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getDMSAttachStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OngetDMSAttachStatusOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when the event has no subscribers.
            If (Not (Me.getDMSAttachStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The caller's state is passed through unchanged for matching.
                RaiseEvent getDMSAttachStatusCompleted(Me, New getDMSAttachStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here with four arguments: it takes no message Guid or other key
        ''' beyond the user's credentials and language code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getEmailSignature", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getEmailSignature(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer) As String
            ' The array has four elements, and a fifth would need a matching parameter because
            ' Invoke pairs them by position.
            Dim results() As Object = Me.Invoke("getEmailSignature", New Object() {webserviceKey, userName, userPassword, userLanguage})
            ' The signature text is returned as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getEmailSignatureAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer)
            ' The Nothing here fills the userState slot of the full overload, not a data argument.
            Me.getEmailSignatureAsync(webserviceKey, userName, userPassword, userLanguage, Nothing)
        End Sub
        
        Public Overloads Sub getEmailSignatureAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.getEmailSignatureOperationCompleted Is Nothing) Then
                Me.getEmailSignatureOperationCompleted = AddressOf Me.OngetEmailSignatureOperationCompleted
            End If
            ' InvokeAsync serializes the four values against the synchronous getEmailSignature
            ' parameters.
            Me.InvokeAsync("getEmailSignature", New Object() {webserviceKey, userName, userPassword, userLanguage}, Me.getEmailSignatureOperationCompleted, userState)
        End Sub
        
        Private Sub OngetEmailSignatureOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the signature reply is discarded.
            If (Not (Me.getEmailSignatureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four completion values are forwarded unchanged.
                RaiseEvent getEmailSignatureCompleted(Me, New getEmailSignatureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' removeElbeTro, removeCLIMail and removeCLIExcel share one signature. A fileId sent
        ''' through the wrong one reaches a different operation, because the proxy does not check
        ''' what kind of item the id belongs to.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/removeElbeTro", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeElbeTro(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String) As String
            ' Sends fileId in the fifth slot and returns the server's reply string.
            Dim results() As Object = Me.Invoke("removeElbeTro", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId})
            ' Any outcome text is returned unparsed, and a fault arrives as an exception instead.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub removeElbeTroAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String)
            ' Short form; passes Nothing as userState.
            Me.removeElbeTroAsync(webserviceKey, userName, userPassword, userLanguage, fileId, Nothing)
        End Sub
        
        Public Overloads Sub removeElbeTroAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String, ByVal userState As Object)
            ' The delegate is created once and reused for later async removals.
            If (Me.removeElbeTroOperationCompleted Is Nothing) Then
                Me.removeElbeTroOperationCompleted = AddressOf Me.OnremoveElbeTroOperationCompleted
            End If
            ' The name string selects removeElbeTro's attribute, and with it the action URI that
            ' separates it from the mail and Excel removals.
            Me.InvokeAsync("removeElbeTro", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId}, Me.removeElbeTroOperationCompleted, userState)
        End Sub
        
        Private Sub OnremoveElbeTroOperationCompleted(ByVal arg As Object)
            ' Without a handler, the removal result is dropped.
            If (Not (Me.removeElbeTroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded, so handlers can tell a failed removal from a
                ' completed one.
                RaiseEvent removeElbeTroCompleted(Me, New removeElbeTroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Mail counterpart of removeElbeTro, with its own action URI and wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/removeCLIMail", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeCLIMail(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String) As String
            ' Same argument array as removeElbeTro; only the name string sends it to a different
            ' operation.
            Dim results() As Object = Me.Invoke("removeCLIMail", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId})
            ' The reply string is returned as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub removeCLIMailAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String)
            Me.removeCLIMailAsync(webserviceKey, userName, userPassword, userLanguage, fileId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async mail removal reports only through removeCLIMailCompleted.
        ''' </summary>
        Public Overloads Sub removeCLIMailAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String, ByVal userState As Object)
            If (Me.removeCLIMailOperationCompleted Is Nothing) Then
                Me.removeCLIMailOperationCompleted = AddressOf Me.OnremoveCLIMailOperationCompleted
            End If
            ' The name string must match the synchronous removeCLIMail.
            Me.InvokeAsync("removeCLIMail", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId}, Me.removeCLIMailOperationCompleted, userState)
        End Sub
        
        Private Sub OnremoveCLIMailOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when there are no subscribers.
            If (Not (Me.removeCLIMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The state object comes back unchanged as UserState.
                RaiseEvent removeCLIMailCompleted(Me, New removeCLIMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Excel counterpart of removeElbeTro, with its own action URI and wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/removeCLIExcel", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeCLIExcel(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String) As String
            ' The fileId goes in the fifth slot as in the other removals; the name string picks
            ' the operation.
            Dim results() As Object = Me.Invoke("removeCLIExcel", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId})
            ' Element 0 is the only reply value read.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub removeCLIExcelAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String)
            Me.removeCLIExcelAsync(webserviceKey, userName, userPassword, userLanguage, fileId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported through removeCLIExcelCompleted only.
        ''' </summary>
        Public Overloads Sub removeCLIExcelAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String, ByVal userState As Object)
            If (Me.removeCLIExcelOperationCompleted Is Nothing) Then
                Me.removeCLIExcelOperationCompleted = AddressOf Me.OnremoveCLIExcelOperationCompleted
            End If
            ' The array is serialized against the synchronous removeCLIExcel parameters.
            Me.InvokeAsync("removeCLIExcel", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId}, Me.removeCLIExcelOperationCompleted, userState)
        End Sub
        
        Private Sub OnremoveCLIExcelOperationCompleted(ByVal arg As Object)
            If (Not (Me.removeCLIExcelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards error, cancellation and state unchanged.
                RaiseEvent removeCLIExcelCompleted(Me, New removeCLIExcelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up by a dosTag string and returns the result as a string. The proxy does not
        ''' validate the tag's format.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIMailMatterIdByTag", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIMailMatterIdByTag(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosTag As String) As String
            ' dosTag sits in the fifth slot after the language code.
            Dim results() As Object = Me.Invoke("getCLIMailMatterIdByTag", New Object() {webserviceKey, userName, userPassword, userLanguage, dosTag})
            ' Nothing stays Nothing after the cast.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getCLIMailMatterIdByTagAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosTag As String)
            Me.getCLIMailMatterIdByTagAsync(webserviceKey, userName, userPassword, userLanguage, dosTag, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState is returned in getCLIMailMatterIdByTagCompleted, so callers can match
        ''' lookups that overlap.
        ''' </summary>
        Public Overloads Sub getCLIMailMatterIdByTagAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosTag As String, ByVal userState As Object)
            If (Me.getCLIMailMatterIdByTagOperationCompleted Is Nothing) Then
                Me.getCLIMailMatterIdByTagOperationCompleted = AddressOf Me.OngetCLIMailMatterIdByTagOperationCompleted
            End If
            ' The name string must match the synchronous lookup.
            Me.InvokeAsync("getCLIMailMatterIdByTag", New Object() {webserviceKey, userName, userPassword, userLanguage, dosTag}, Me.getCLIMailMatterIdByTagOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCLIMailMatterIdByTagOperationCompleted(ByVal arg As Object)
            ' The result is dropped when no handler is attached.
            If (Not (Me.getCLIMailMatterIdByTagCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four completion values are forwarded unchanged.
                RaiseEvent getCLIMailMatterIdByTagCompleted(Me, New getCLIMailMatterIdByTagCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes an exchangeId in the fifth slot and returns the server's reply string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/deleteAgendaByExchangeId", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteAgendaByExchangeId(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String) As String
            ' Blocks until the server answers; a fault becomes an exception.
            Dim results() As Object = Me.Invoke("deleteAgendaByExchangeId", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId})
            ' The reply is returned uninterpreted.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub deleteAgendaByExchangeIdAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String)
            ' Short form; passes Nothing as userState.
            Me.deleteAgendaByExchangeIdAsync(webserviceKey, userName, userPassword, userLanguage, exchangeId, Nothing)
        End Sub
        
        Public Overloads Sub deleteAgendaByExchangeIdAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal userState As Object)
            ' Uses the same lazy one-time delegate creation as the other operations, with this
            ' operation's own field.
            If (Me.deleteAgendaByExchangeIdOperationCompleted Is Nothing) Then
                Me.deleteAgendaByExchangeIdOperationCompleted = AddressOf Me.OndeleteAgendaByExchangeIdOperationCompleted
            End If
            ' Returns before the server acts; the delete's outcome reaches the caller only through
            ' the completion delegate set above.
            Me.InvokeAsync("deleteAgendaByExchangeId", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId}, Me.deleteAgendaByExchangeIdOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
