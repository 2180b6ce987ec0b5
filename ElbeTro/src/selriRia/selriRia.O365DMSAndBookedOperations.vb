' Client-side proxy methods that call remote SOAP operations over HTTP, either blocking or in the
' background. The operations upload a file's bytes together with a save path, read attachment,
' booking and status strings keyed by a message GUID, and store an office ID and URL against such
' a GUID. Each operation follows one pattern: a blocking function passes its arguments to Invoke
' and casts the first result, a short Async overload forwards with no user state, and a long Async
' overload lazily creates a callback delegate kept in a field of the class and then calls
' InvokeAsync. That callback raises the operation's Completed event with the results, the error,
' the cancellation flag and the user state. The delegate fields and events belong to the instance,
' so one handler sees every outstanding call of that operation and must tell them apart by
' UserState. Every operation takes the same first four arguments: key, user name, password and
' language code, none of which the class keeps between calls.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub updateCLIMail_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String, ByVal userState As Object)
            ' The callback delegate is created only on the first asynchronous call and is then
            ' reused. It has to exist before InvokeAsync runs, because InvokeAsync stores it as
            ' the routine to run when the response arrives.
            If (Me.updateCLIMail_O365OperationCompleted Is Nothing) Then
                Me.updateCLIMail_O365OperationCompleted = AddressOf Me.OnupdateCLIMail_O365OperationCompleted
            End If
            ' InvokeAsync finds the method with the given name on this class and builds the
            ' request from that method's SOAP attribute and parameter list. The name and the order
            ' of this array must therefore match that signature exactly: key, user, password,
            ' language, file bytes, save path. The call returns at once.
            Me.InvokeAsync("updateCLIMail_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath}, Me.updateCLIMail_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the completion data that the base class passes as a plain Object and turns it
        ''' into this operation's own event arguments.
        ''' </summary>
        Private Sub OnupdateCLIMail_O365OperationCompleted(ByVal arg As Object)
            ' The event's backing delegate is Nothing while no handler is attached. In that case
            ' nothing is raised, so a completion with nobody listening, including one that ended
            ' in an error, goes unreported.
            If (Not (Me.updateCLIMail_O365CompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this exact type to its callback, so the cast succeeds for
                ' calls started above. Any other argument would raise InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the response values in the order a blocking Invoke would return
                ' them. Error carries the exception when the call failed, and Cancelled is true
                ' after CancelAsync was called with this call's user state.
                RaiseEvent updateCLIMail_O365Completed(Me, New updateCLIMail_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateElbeTro_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateElbeTro_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal savePath As String) As String
            ' Invoke blocks until the whole response has been read, and a SOAP fault comes back as
            ' a thrown SoapException rather than as a return value. With the wrapped literal
            ' style, the body is one element named after the operation, holding one child per
            ' parameter in declared order. The byte array is written as base64 text, so a
            ' 3,000,000-byte file becomes 4,000,000 characters on the wire.
            Dim results() As Object = Me.Invoke("updateElbeTro_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath})
            ' Slot 0 holds the return value, because the operation declares no ByRef parameters.
            ' If the service sends back no value, slot 0 is Nothing and so is the returned string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateElbeTro_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String)
            ' Passes Nothing as the user state. Completions from this overload therefore report
            ' UserState as Nothing, and a handler cannot tell two overlapping calls made this way
            ' apart.
            Me.updateElbeTro_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateElbeTro_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String, ByVal userState As Object)
            ' The check and assignment are not locked. Two threads starting the first call at once
            ' may each create a delegate, but both point at the same handler method, so either one
            ' works.
            If (Me.updateElbeTro_O365OperationCompleted Is Nothing) Then
                Me.updateElbeTro_O365OperationCompleted = AddressOf Me.OnupdateElbeTro_O365OperationCompleted
            End If
            ' Passes the stored delegate so the finished call is routed to
            ' OnupdateElbeTro_O365OperationCompleted below. userState travels unchanged to the
            ' event arguments and is the token CancelAsync uses to find this call.
            Me.InvokeAsync("updateElbeTro_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath}, Me.updateElbeTro_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the background call started by updateElbeTro_O365Async finishes, whether it
        ''' succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnupdateElbeTro_O365OperationCompleted(ByVal arg As Object)
            ' Building the event arguments is skipped when no handler has subscribed to
            ' updateElbeTro_O365Completed.
            If (Not (Me.updateElbeTro_O365CompletedEvent) Is Nothing) Then
                ' The base class supplies InvokeCompletedEventArgs to every callback it was given
                ' through InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Under the event-based pattern, this callback runs on the synchronization context
                ' captured when InvokeAsync was called. A call started from a UI thread is
                ' therefore reported back on that thread.
                RaiseEvent updateElbeTro_O365Completed(Me, New updateElbeTro_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateCLIExcel_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateCLIExcel_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal savePath As String) As String
            ' Same contract as updateElbeTro_O365 but a distinct operation. Sending a spreadsheet
            ' through the document operation, or the reverse, is not checked on this side.
            Dim results() As Object = Me.Invoke("updateCLIExcel_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath})
            ' The response's single value sits in slot 0, and the cast leaves Nothing as Nothing
            ' when the service returns no text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateCLIExcel_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String)
            ' Forwards with a Nothing user state, so the completion event for this call carries no
            ' caller-supplied token.
            Me.updateCLIExcel_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateCLIExcel_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String, ByVal userState As Object)
            ' The delegate for this operation is separate from the other operations' delegates, so
            ' each Completed event only ever receives its own operation's results.
            If (Me.updateCLIExcel_O365OperationCompleted Is Nothing) Then
                Me.updateCLIExcel_O365OperationCompleted = AddressOf Me.OnupdateCLIExcel_O365OperationCompleted
            End If
            ' The operation name string selects which method's SOAP metadata shapes the request.
            ' Renaming updateCLIExcel_O365 without changing this string would break the
            ' asynchronous path.
            Me.InvokeAsync("updateCLIExcel_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath}, Me.updateCLIExcel_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class's completion data into updateCLIExcel_O365CompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnupdateCLIExcel_O365OperationCompleted(ByVal arg As Object)
            ' Nothing is raised when the event has no handler.
            If (Not (Me.updateCLIExcel_O365CompletedEvent) Is Nothing) Then
                ' The cast matches what InvokeAsync passes to its callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. An error
                ' raised by the call is reported here rather than thrown.
                RaiseEvent updateCLIExcel_O365Completed(Me, New updateCLIExcel_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDMSAttachments_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDMSAttachments_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' The GUID is a value type, so it is always present in the request. The reply is a
            ' single string whose format this proxy does not interpret.
            Dim results() As Object = Me.Invoke("getDMSAttachments_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Casts slot 0 of the response to String. An absent value gives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachments_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with a Nothing user state.
            Me.getDMSAttachments_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachments_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' The callback delegate is created once per instance for this operation and reused by
            ' later calls.
            If (Me.getDMSAttachments_O365OperationCompleted Is Nothing) Then
                Me.getDMSAttachments_O365OperationCompleted = AddressOf Me.OngetDMSAttachments_O365OperationCompleted
            End If
            ' The five-element array must follow the parameter order of getDMSAttachments_O365,
            ' since the request is built from that method's signature.
            Me.InvokeAsync("getDMSAttachments_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getDMSAttachments_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for getDMSAttachments_O365Async. It is invoked by the base class,
        ''' not by other code in this class.
        ''' </summary>
        Private Sub OngetDMSAttachments_O365OperationCompleted(ByVal arg As Object)
            ' Without subscribers the result of the background call is discarded.
            If (Not (Me.getDMSAttachments_O365CompletedEvent) Is Nothing) Then
                ' The base class's completion data arrives typed as Object and is cast back here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw results so handlers receive this operation's event-argument type.
                RaiseEvent getDMSAttachments_O365Completed(Me, New getDMSAttachments_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDMSAttachmentsV2_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDMSAttachmentsV2_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' A separate operation from getDMSAttachments_O365 with the same arguments and return
            ' type. Only the SOAP action and the element names in the request differ on this side.
            Dim results() As Object = Me.Invoke("getDMSAttachmentsV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Slot 0 is the returned string, or Nothing if the response holds none.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachmentsV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with a Nothing user state.
            Me.getDMSAttachmentsV2_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachmentsV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Lazily creates and keeps the callback delegate for this operation.
            If (Me.getDMSAttachmentsV2_O365OperationCompleted Is Nothing) Then
                Me.getDMSAttachmentsV2_O365OperationCompleted = AddressOf Me.OngetDMSAttachmentsV2_O365OperationCompleted
            End If
            ' The operation name here must equal the blocking method's name so that its attribute
            ' and parameter order are used.
            Me.InvokeAsync("getDMSAttachmentsV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getDMSAttachmentsV2_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getDMSAttachmentsV2_O365Completed once the background call ends.
        ''' </summary>
        Private Sub OngetDMSAttachmentsV2_O365OperationCompleted(ByVal arg As Object)
            ' Skips the event when nobody has subscribed.
            If (Not (Me.getDMSAttachmentsV2_O365CompletedEvent) Is Nothing) Then
                ' Recovers the typed completion data from the Object argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The user state given to getDMSAttachmentsV2_O365Async comes back here, which
                ' lets a handler match overlapping requests.
                RaiseEvent getDMSAttachmentsV2_O365Completed(Me, New getDMSAttachmentsV2_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/finishDMSAttachmentsV2_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function finishDMSAttachmentsV2_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Same arguments as getDMSAttachmentsV2_O365, sent under a distinct SOAP action. The
            ' proxy enforces no calling order between the two operations.
            Dim results() As Object = Me.Invoke("finishDMSAttachmentsV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Casts the first result to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub finishDMSAttachmentsV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with a Nothing user state.
            Me.finishDMSAttachmentsV2_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub finishDMSAttachmentsV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Creates the callback delegate on first use only.
            If (Me.finishDMSAttachmentsV2_O365OperationCompleted Is Nothing) Then
                Me.finishDMSAttachmentsV2_O365OperationCompleted = AddressOf Me.OnfinishDMSAttachmentsV2_O365OperationCompleted
            End If
            ' Sends the same five values in the order of finishDMSAttachmentsV2_O365's parameters.
            Me.InvokeAsync("finishDMSAttachmentsV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.finishDMSAttachmentsV2_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for finishDMSAttachmentsV2_O365Async.
        ''' </summary>
        Private Sub OnfinishDMSAttachmentsV2_O365OperationCompleted(ByVal arg As Object)
            ' No handler means no event and no further processing.
            If (Not (Me.finishDMSAttachmentsV2_O365CompletedEvent) Is Nothing) Then
                ' The Object argument is the base class's InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set instead of a usable result when the call failed.
                RaiseEvent finishDMSAttachmentsV2_O365Completed(Me, New finishDMSAttachmentsV2_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDMSAttachment_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDMSAttachment_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal strFile As String) As Object
            ' Adds a sixth argument, strFile, after the GUID, so the array must keep that position
            ' to match the signature.
            Dim results() As Object = Me.Invoke("getDMSAttachment_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID, strFile})
            ' No cast is applied. The value is whatever the XML serializer produced for the
            ' response element, so callers must check its runtime type before using it.
            Return results(0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachment_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal strFile As String)
            ' Forwards with a Nothing user state and passes strFile through.
            Me.getDMSAttachment_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, strFile, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachment_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal strFile As String, ByVal userState As Object)
            ' Creates the callback delegate on first use and keeps it for later calls.
            If (Me.getDMSAttachment_O365OperationCompleted Is Nothing) Then
                Me.getDMSAttachment_O365OperationCompleted = AddressOf Me.OngetDMSAttachment_O365OperationCompleted
            End If
            ' The six values follow getDMSAttachment_O365's parameter order, with strFile last.
            Me.InvokeAsync("getDMSAttachment_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID, strFile}, Me.getDMSAttachment_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for getDMSAttachment_O365Async.
        ''' </summary>
        Private Sub OngetDMSAttachment_O365OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.getDMSAttachment_O365CompletedEvent) Is Nothing) Then
                ' Casts the Object argument back to the completion data type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The untyped result travels in Results just as the blocking version returns it,
                ' without conversion.
                RaiseEvent getDMSAttachment_O365Completed(Me, New getDMSAttachment_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIMailBookedOnMatter_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIMailBookedOnMatter_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Identifies the item only by the message GUID. The reply is returned as one string.
            Dim results() As Object = Me.Invoke("getCLIMailBookedOnMatter_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Casts slot 0 to String. An absent value gives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCLIMailBookedOnMatter_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with a Nothing user state.
            Me.getCLIMailBookedOnMatter_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCLIMailBookedOnMatter_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Lazily creates the callback for this operation.
            If (Me.getCLIMailBookedOnMatter_O365OperationCompleted Is Nothing) Then
                Me.getCLIMailBookedOnMatter_O365OperationCompleted = AddressOf Me.OngetCLIMailBookedOnMatter_O365OperationCompleted
            End If
            ' The operation name ties this request to the blocking method's SOAP metadata.
            Me.InvokeAsync("getCLIMailBookedOnMatter_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getCLIMailBookedOnMatter_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for getCLIMailBookedOnMatter_O365Async.
        ''' </summary>
        Private Sub OngetCLIMailBookedOnMatter_O365OperationCompleted(ByVal arg As Object)
            ' Raises nothing when there is no subscriber.
            If (Not (Me.getCLIMailBookedOnMatter_O365CompletedEvent) Is Nothing) Then
                ' Recovers the completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands results, error, cancellation and user state to subscribers.
                RaiseEvent getCLIMailBookedOnMatter_O365Completed(Me, New getCLIMailBookedOnMatter_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIMailBookedOnMatterV2_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIMailBookedOnMatterV2_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Distinct from getCLIMailBookedOnMatter_O365 only in the SOAP action and request
            ' element name. The arguments and return type are the same.
            Dim results() As Object = Me.Invoke("getCLIMailBookedOnMatterV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Casts the reply string from slot 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCLIMailBookedOnMatterV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with a Nothing user state.
            Me.getCLIMailBookedOnMatterV2_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCLIMailBookedOnMatterV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Creates the delegate once and keeps it in the field.
            If (Me.getCLIMailBookedOnMatterV2_O365OperationCompleted Is Nothing) Then
                Me.getCLIMailBookedOnMatterV2_O365OperationCompleted = AddressOf Me.OngetCLIMailBookedOnMatterV2_O365OperationCompleted
            End If
            ' Starts the call in the background with the five arguments in signature order.
            Me.InvokeAsync("getCLIMailBookedOnMatterV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getCLIMailBookedOnMatterV2_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for getCLIMailBookedOnMatterV2_O365Async.
        ''' </summary>
        Private Sub OngetCLIMailBookedOnMatterV2_O365OperationCompleted(ByVal arg As Object)
            ' No event when there are no handlers.
            If (Not (Me.getCLIMailBookedOnMatterV2_O365CompletedEvent) Is Nothing) Then
                ' Casts the completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps it in this operation's event-argument type.
                RaiseEvent getCLIMailBookedOnMatterV2_O365Completed(Me, New getCLIMailBookedOnMatterV2_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroBookedOnMatter_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroBookedOnMatter_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Same shape as the other GUID lookups: four common arguments plus msgGUID, returning
            ' one string.
            Dim results() As Object = Me.Invoke("getElbeTroBookedOnMatter_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Casts slot 0 to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getElbeTroBookedOnMatter_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with a Nothing user state.
            Me.getElbeTroBookedOnMatter_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getElbeTroBookedOnMatter_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Lazily creates the callback delegate.
            If (Me.getElbeTroBookedOnMatter_O365OperationCompleted Is Nothing) Then
                Me.getElbeTroBookedOnMatter_O365OperationCompleted = AddressOf Me.OngetElbeTroBookedOnMatter_O365OperationCompleted
            End If
            ' The argument order must match getElbeTroBookedOnMatter_O365's parameters.
            Me.InvokeAsync("getElbeTroBookedOnMatter_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getElbeTroBookedOnMatter_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for getElbeTroBookedOnMatter_O365Async.
        ''' </summary>
        Private Sub OngetElbeTroBookedOnMatter_O365OperationCompleted(ByVal arg As Object)
            ' Skipped without subscribers.
            If (Not (Me.getElbeTroBookedOnMatter_O365CompletedEvent) Is Nothing) Then
                ' Recovers the completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the operation's Completed event.
                RaiseEvent getElbeTroBookedOnMatter_O365Completed(Me, New getElbeTroBookedOnMatter_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIExcelBookedOnMatter_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIExcelBookedOnMatter_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Same shape as the other booked-on-matter lookups, under its own SOAP action.
            Dim results() As Object = Me.Invoke("getCLIExcelBookedOnMatter_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Casts the reply string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCLIExcelBookedOnMatter_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with a Nothing user state.
            Me.getCLIExcelBookedOnMatter_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCLIExcelBookedOnMatter_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Creates the callback on first use.
            If (Me.getCLIExcelBookedOnMatter_O365OperationCompleted Is Nothing) Then
                Me.getCLIExcelBookedOnMatter_O365OperationCompleted = AddressOf Me.OngetCLIExcelBookedOnMatter_O365OperationCompleted
            End If
            ' Starts the background call.
            Me.InvokeAsync("getCLIExcelBookedOnMatter_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getCLIExcelBookedOnMatter_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for getCLIExcelBookedOnMatter_O365Async.
        ''' </summary>
        Private Sub OngetCLIExcelBookedOnMatter_O365OperationCompleted(ByVal arg As Object)
            ' Without handlers the outcome is dropped.
            If (Not (Me.getCLIExcelBookedOnMatter_O365CompletedEvent) Is Nothing) Then
                ' Casts the Object argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the outcome on to subscribers.
                RaiseEvent getCLIExcelBookedOnMatter_O365Completed(Me, New getCLIExcelBookedOnMatter_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveOfficeIDOnTask_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveOfficeIDOnTask_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal officeID As String, ByVal officeURL As String) As String
            ' Sends seven values: the four common ones, the GUID, then officeID and officeURL in
            ' that order. Swapping the last two in the array would store each in the other's
            ' place, because parameters are matched by position.
            Dim results() As Object = Me.Invoke("saveOfficeIDOnTask_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID, officeID, officeURL})
            ' Casts the reply string from slot 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub saveOfficeIDOnTask_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal officeID As String, ByVal officeURL As String)
            ' Forwards with a Nothing user state, keeping officeID and officeURL in their
            ' positions.
            Me.saveOfficeIDOnTask_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, officeID, officeURL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub saveOfficeIDOnTask_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal officeID As String, ByVal officeURL As String, ByVal userState As Object)
            ' Lazily creates the callback delegate.
            If (Me.saveOfficeIDOnTask_O365OperationCompleted Is Nothing) Then
                Me.saveOfficeIDOnTask_O365OperationCompleted = AddressOf Me.OnsaveOfficeIDOnTask_O365OperationCompleted
            End If
            ' The seven-element array must follow saveOfficeIDOnTask_O365's parameter order.
            Me.InvokeAsync("saveOfficeIDOnTask_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID, officeID, officeURL}, Me.saveOfficeIDOnTask_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for saveOfficeIDOnTask_O365Async.
        ''' </summary>
        Private Sub OnsaveOfficeIDOnTask_O365OperationCompleted(ByVal arg As Object)
            ' No event is raised when nobody listens.
            If (Not (Me.saveOfficeIDOnTask_O365CompletedEvent) Is Nothing) Then
                ' Casts the completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises saveOfficeIDOnTask_O365Completed with the outcome.
                RaiseEvent saveOfficeIDOnTask_O365Completed(Me, New saveOfficeIDOnTask_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getBookMeStoreMeStatus_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBookMeStoreMeStatus_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' A GUID-keyed status lookup that returns one string.
            Dim results() As Object = Me.Invoke("getBookMeStoreMeStatus_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Casts slot 0 to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getBookMeStoreMeStatus_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with a Nothing user state.
            Me.getBookMeStoreMeStatus_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getBookMeStoreMeStatus_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Creates the callback delegate once per instance.
            If (Me.getBookMeStoreMeStatus_O365OperationCompleted Is Nothing) Then
                Me.getBookMeStoreMeStatus_O365OperationCompleted = AddressOf Me.OngetBookMeStoreMeStatus_O365OperationCompleted
            End If
            ' Starts the background call with the five arguments in signature order.
            Me.InvokeAsync("getBookMeStoreMeStatus_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getBookMeStoreMeStatus_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for getBookMeStoreMeStatus_O365Async.
        ''' </summary>
        Private Sub OngetBookMeStoreMeStatus_O365OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.getBookMeStoreMeStatus_O365CompletedEvent) Is Nothing) Then
                ' Recovers the completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the Completed event with results, error, cancellation flag and user
                ' state.
                RaiseEvent getBookMeStoreMeStatus_O365Completed(Me, New getBookMeStoreMeStatus_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDMSAttachStatus_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDMSAttachStatus_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Another GUID-keyed status lookup with its own SOAP action. Blocks until the reply
            ' arrives.
            Dim results() As Object = Me.Invoke("getDMSAttachStatus_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Casts the reply string from slot 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachStatus_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards to the overload that takes a user state, passing Nothing, so this call's
            ' completion carries no caller token.
            Me.getDMSAttachStatus_O365Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
    End Class
    
End Namespace
