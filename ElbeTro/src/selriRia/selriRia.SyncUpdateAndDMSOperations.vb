' Calls remote SOAP operations over HTTP, offering each operation in a blocking form and an
' event-based asynchronous form. A blocking call packs its arguments into an object array in
' parameter order, passes it to the inherited Invoke, and casts element 0 of the reply to the
' return type. An asynchronous call caches a completion delegate in a per-operation field on first
' use and passes it to InvokeAsync. When the reply or failure arrives, the matching private
' handler wraps it in typed event args and raises that operation's Completed event, so callers
' must subscribe before starting the call. Every operation sends webserviceKey, userName,
' userPassword and userLanguage as its first four values.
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
        Private Sub OnsaveElbeTroV2OperationCompleted(ByVal arg As Object)
            ' This reads the hidden backing field that VB creates for the saveElbeTroV2Completed
            ' event. With no handler attached, the cast and the allocation of the event args are
            ' skipped. RaiseEvent alone would also do nothing in that case.
            If (Not (Me.saveElbeTroV2CompletedEvent) Is Nothing) Then
                ' The callback parameter is typed Object, but InvokeAsync posts an
                ' InvokeCompletedEventArgs to it, and the cast depends on that. Results, Error,
                ' Cancelled and UserState are then copied into the operation-specific args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed as the whole array, and the typed args class reads the return
                ' value from it. When the call failed or was cancelled, Error or Cancelled tells
                ' the subscriber so, and Results may hold nothing usable.
                RaiseEvent saveElbeTroV2Completed(Me, New saveElbeTroV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveCLIExcelV2", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveCLIExcelV2(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer) As String
            ' Invoke finds the SOAP metadata by this name string, so the string must match the
            ' name of the method that carries the SoapDocumentMethodAttribute. Renaming one
            ' without the other fails at run time, not at compile time. Array positions must
            ' follow the parameter list, from webserviceKey first to currentSlice last. CLIFile
            ' goes out as base64 text because of the attribute on that parameter. A server fault
            ' is thrown here as SoapException, and a transport failure or a timeout past the
            ' proxy's Timeout is thrown as WebException.
            Dim results() As Object = Me.Invoke("saveCLIExcelV2", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice})
            ' With Wrapped style and no ByRef parameters, Invoke returns a one-element array
            ' holding the return value. If the reply omits the result element, results(0) is
            ' Nothing and the method returns Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub saveCLIExcelV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer)
            ' Forwards with Nothing as userState. The Completed event then cannot tell concurrent
            ' saveCLIExcelV2 calls apart, so use the other overload when several slices are in
            ' flight at once.
            Me.saveCLIExcelV2Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub saveCLIExcelV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer, ByVal userState As Object)
            ' The delegate is built only when the field is still Nothing, so every later call
            ' reuses the same SendOrPostCallback instead of allocating a new one.
            If (Me.saveCLIExcelV2OperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the completion raises the event on the same
                ' proxy object that started the call.
                Me.saveCLIExcelV2OperationCompleted = AddressOf Me.OnsaveCLIExcelV2OperationCompleted
            End If
            ' Returns at once, before the request finishes. The callback is posted through the
            ' synchronization context captured here, so in a Windows Forms or WPF application the
            ' Completed event runs on the thread that made this call. The base64 encoding declared
            ' on the blocking method's CLIFile parameter also applies here, because InvokeAsync
            ' looks up its serialization metadata by the operation name.
            Me.InvokeAsync("saveCLIExcelV2", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice}, Me.saveCLIExcelV2OperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnsaveCLIExcelV2OperationCompleted(ByVal arg As Object)
            ' Runs on the context captured when saveCLIExcelV2Async started, not on a network
            ' thread, so a UI handler can touch controls directly.
            If (Not (Me.saveCLIExcelV2CompletedEvent) Is Nothing) Then
                ' A failed upload does not throw at this point. The exception travels inside
                ' invokeArgs.Error and reaches the subscriber only through the event args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState comes back unchanged. Passing the slice number as userState lets one
                ' handler see which slice finished, since concurrent requests can complete in any
                ' order.
                RaiseEvent saveCLIExcelV2Completed(Me, New saveCLIExcelV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveCLIMailDirect", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveCLIMailDirect(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal dosSaveLocation As String, ByVal itemSaveName As String, ByVal dosId As Integer) As String
            ' After CLIFile come dosSaveLocation, itemSaveName and dosId, with no slice values, so
            ' the whole file travels in this one request. Values are mapped to XML element names
            ' by array position. Swapping dosSaveLocation and itemSaveName here would still
            ' compile but would send each value under the other's element name.
            Dim results() As Object = Me.Invoke("saveCLIMailDirect", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, dosSaveLocation, itemSaveName, dosId})
            ' The string is returned as received, and reading any status inside it is left to the
            ' caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub saveCLIMailDirectAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal dosSaveLocation As String, ByVal itemSaveName As String, ByVal dosId As Integer)
            ' Nothing is a valid user state. It only leaves UserState empty in the completion
            ' args.
            Me.saveCLIMailDirectAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, dosSaveLocation, itemSaveName, dosId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub saveCLIMailDirectAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal dosSaveLocation As String, ByVal itemSaveName As String, ByVal dosId As Integer, ByVal userState As Object)
            ' This field belongs to saveCLIMailDirect alone, so its completions can never be
            ' routed to another operation's handler.
            If (Me.saveCLIMailDirectOperationCompleted Is Nothing) Then
                Me.saveCLIMailDirectOperationCompleted = AddressOf Me.OnsaveCLIMailDirectOperationCompleted
            End If
            ' The arguments mirror the blocking method's eight parameters in the same order. A
            ' server or network failure is not thrown from here but arrives later as Error in
            ' saveCLIMailDirectCompleted.
            Me.InvokeAsync("saveCLIMailDirect", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, dosSaveLocation, itemSaveName, dosId}, Me.saveCLIMailDirectOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnsaveCLIMailDirectOperationCompleted(ByVal arg As Object)
            ' Reached once per saveCLIMailDirectAsync call, whether that call succeeded, failed or
            ' was cancelled.
            If (Not (Me.saveCLIMailDirectCompletedEvent) Is Nothing) Then
                ' Cancelled is True when HttpWebClientProtocol.CancelAsync was called with this
                ' call's userState. A subscriber should check both Cancelled and Error before
                ' reading the result.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender is this proxy, so one handler attached to several proxy instances can
                ' still tell which proxy finished.
                RaiseEvent saveCLIMailDirectCompleted(Me, New saveCLIMailDirectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/syncDocumentWord", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function syncDocumentWord(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer) As String
            ' The shape matches saveCLIExcelV2, except that the sixth value is sent under the
            ' element name sharepointIdentifier instead of identifier. amountOfSlices and
            ' currentSlice pass through as given, with no range check on this side.
            Dim results() As Object = Me.Invoke("syncDocumentWord", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice})
            ' Only the first slot is read, because this operation has no ByRef parameters whose
            ' values would fill later slots.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub syncDocumentWordAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer)
            ' With userState Nothing, a handler that serves several pending syncDocumentWord calls
            ' has no value in UserState to tell them apart.
            Me.syncDocumentWordAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub syncDocumentWordAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer, ByVal userState As Object)
            ' The field stays Nothing until the first asynchronous syncDocumentWord call. After
            ' that this test is False and the stored delegate is reused.
            If (Me.syncDocumentWordOperationCompleted Is Nothing) Then
                Me.syncDocumentWordOperationCompleted = AddressOf Me.OnsyncDocumentWordOperationCompleted
            End If
            ' Each slice of a split document is a separate call. For example, a document sent as 4
            ' slices needs 4 calls that differ only in currentSlice and CLIFile, and each can pass
            ' its slice number as userState to identify its completion.
            Me.InvokeAsync("syncDocumentWord", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice}, Me.syncDocumentWordOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnsyncDocumentWordOperationCompleted(ByVal arg As Object)
            ' If nothing is subscribed, the result of this call, including any error, is discarded
            ' without notice.
            If (Not (Me.syncDocumentWordCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this callback an InvokeCompletedEventArgs, which is what the
                ' CType relies on.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The subscriber gets the same four values the base class recorded, now typed for
                ' syncDocumentWord.
                RaiseEvent syncDocumentWordCompleted(Me, New syncDocumentWordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/syncDocumentExcel", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function syncDocumentExcel(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer) As String
            ' The parameters are identical to syncDocumentWord. On the wire the two differ only in
            ' operation name, which sets both the SOAP action and the wrapper element name.
            Dim results() As Object = Me.Invoke("syncDocumentExcel", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice})
            ' An empty result element yields an empty string and an absent one yields Nothing, so
            ' a caller testing the reply should handle both.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub syncDocumentExcelAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer)
            ' Forwards with Nothing as userState, like the other short overloads.
            Me.syncDocumentExcelAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub syncDocumentExcelAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer, ByVal userState As Object)
            ' The test runs on every call, but assignment happens only on the first.
            If (Me.syncDocumentExcelOperationCompleted Is Nothing) Then
                Me.syncDocumentExcelOperationCompleted = AddressOf Me.OnsyncDocumentExcelOperationCompleted
            End If
            ' Returns before the request completes. Failures such as an unreachable server are
            ' reported later through Error in syncDocumentExcelCompleted, not as an exception
            ' here.
            Me.InvokeAsync("syncDocumentExcel", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice}, Me.syncDocumentExcelOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnsyncDocumentExcelOperationCompleted(ByVal arg As Object)
            ' Runs through the synchronization context of the thread that started the call.
            If (Not (Me.syncDocumentExcelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed as the base class recorded them, so a handler
                ' sees the same failure information a blocking call would have thrown.
                RaiseEvent syncDocumentExcelCompleted(Me, New syncDocumentExcelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateCLIMail", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateCLIMail(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal savePath As String) As String
            ' Sends the whole file in one request together with savePath. Unlike the slice-based
            ' operations, there is no identifier tying several calls together.
            Dim results() As Object = Me.Invoke("updateCLIMail", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath})
            ' Option Strict is Off, but CType still converts explicitly here. The reply's result
            ' element is deserialized as a string because the method is declared As String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateCLIMailAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String)
            ' Forwards with Nothing as userState.
            Me.updateCLIMailAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateCLIMailAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String, ByVal userState As Object)
            ' updateCLIMail and updateElbeTro keep separate callback fields, so their completions
            ' raise separate events even when both are pending.
            If (Me.updateCLIMailOperationCompleted Is Nothing) Then
                Me.updateCLIMailOperationCompleted = AddressOf Me.OnupdateCLIMailOperationCompleted
            End If
            ' Same six values in the same order as the blocking updateCLIMail.
            Me.InvokeAsync("updateCLIMail", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath}, Me.updateCLIMailOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnupdateCLIMailOperationCompleted(ByVal arg As Object)
            ' With no subscriber, a finished update goes unreported, whether it succeeded or
            ' failed.
            If (Not (Me.updateCLIMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive this proxy as sender and the update's outcome in the typed
                ' args.
                RaiseEvent updateCLIMailCompleted(Me, New updateCLIMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateElbeTro", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateElbeTro(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal savePath As String) As String
            ' Takes the same six parameters as updateCLIMail, in the same order. Invoke blocks the
            ' calling thread until the reply arrives or Timeout elapses, and a timeout throws
            ' WebException.
            Dim results() As Object = Me.Invoke("updateElbeTro", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath})
            ' Returns Nothing if the reply carries no result element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateElbeTroAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String)
            ' Forwards with Nothing as userState.
            Me.updateElbeTroAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateElbeTroAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String, ByVal userState As Object)
            ' Lazily creates and caches the updateElbeTro completion delegate.
            If (Me.updateElbeTroOperationCompleted Is Nothing) Then
                Me.updateElbeTroOperationCompleted = AddressOf Me.OnupdateElbeTroOperationCompleted
            End If
            ' The callback posts back on the captured synchronization context, where the handler
            ' below raises updateElbeTroCompleted.
            Me.InvokeAsync("updateElbeTro", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath}, Me.updateElbeTroOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnupdateElbeTroOperationCompleted(ByVal arg As Object)
            ' Skips the work entirely when no one listens for updateElbeTroCompleted.
            If (Not (Me.updateElbeTroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged.
                RaiseEvent updateElbeTroCompleted(Me, New updateElbeTroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateCLIExcel", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateCLIExcel(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal savePath As String) As String
            ' The shape is the same as updateElbeTro. The only difference on the wire is the SOAP
            ' action and the element names taken from this method name.
            Dim results() As Object = Me.Invoke("updateCLIExcel", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath})
            ' Read the same way as updateElbeTro: the single return value at index 0, cast to
            ' String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateCLIExcelAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String)
            ' Forwards with Nothing as userState.
            Me.updateCLIExcelAsync(webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateCLIExcelAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String, ByVal userState As Object)
            ' The updateCLIExcel delegate is created once and then reused.
            If (Me.updateCLIExcelOperationCompleted Is Nothing) Then
                Me.updateCLIExcelOperationCompleted = AddressOf Me.OnupdateCLIExcelOperationCompleted
            End If
            ' Argument order must stay aligned with the blocking updateCLIExcel, since values map
            ' to element names by position.
            Me.InvokeAsync("updateCLIExcel", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath}, Me.updateCLIExcelOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnupdateCLIExcelOperationCompleted(ByVal arg As Object)
            ' No subscriber means no notification and no allocation.
            If (Not (Me.updateCLIExcelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args give handlers the string result, or the Error when the call
                ' failed.
                RaiseEvent updateCLIExcelCompleted(Me, New updateCLIExcelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDMSAttachments", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDMSAttachments(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' No file is sent here. The message is named by msgGUID, which XmlSerializer writes as
            ' standard GUID text of 32 hex digits in 8-4-4-4-12 groups. Guid is a value type, so
            ' this argument can never be Nothing.
            Dim results() As Object = Me.Invoke("getDMSAttachments", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' The reply is a single string in slot 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachmentsAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with Nothing as userState.
            Me.getDMSAttachmentsAsync(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachmentsAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Lazily creates and caches the getDMSAttachments callback.
            If (Me.getDMSAttachmentsOperationCompleted Is Nothing) Then
                Me.getDMSAttachmentsOperationCompleted = AddressOf Me.OngetDMSAttachmentsOperationCompleted
            End If
            ' The Guid is boxed into the object array and serialized the same way as in the
            ' blocking call.
            Me.InvokeAsync("getDMSAttachments", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getDMSAttachmentsOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetDMSAttachmentsOperationCompleted(ByVal arg As Object)
            ' Reached when getDMSAttachments completes.
            If (Not (Me.getDMSAttachmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the string reply, or the failure, from
                ' getDMSAttachmentsCompletedEventArgs.
                RaiseEvent getDMSAttachmentsCompleted(Me, New getDMSAttachmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDMSAttachmentsV2", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDMSAttachmentsV2(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Takes the same five arguments as getDMSAttachments, so the same msgGUID can be sent
            ' to either operation. Only the operation name differs on the wire.
            Dim results() As Object = Me.Invoke("getDMSAttachmentsV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Cast to String like the non-V2 operation.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachmentsV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with Nothing as userState.
            Me.getDMSAttachmentsV2Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachmentsV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Has its own callback field, separate from the one used by getDMSAttachments.
            If (Me.getDMSAttachmentsV2OperationCompleted Is Nothing) Then
                Me.getDMSAttachmentsV2OperationCompleted = AddressOf Me.OngetDMSAttachmentsV2OperationCompleted
            End If
            ' Completion arrives through OngetDMSAttachmentsV2OperationCompleted on the captured
            ' context.
            Me.InvokeAsync("getDMSAttachmentsV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getDMSAttachmentsV2OperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetDMSAttachmentsV2OperationCompleted(ByVal arg As Object)
            ' Skipped when getDMSAttachmentsV2Completed has no subscriber.
            If (Not (Me.getDMSAttachmentsV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is returned so the handler can match the reply to the msgGUID call
                ' that caused it.
                RaiseEvent getDMSAttachmentsV2Completed(Me, New getDMSAttachmentsV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/finishDMSAttachmentsV2", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function finishDMSAttachmentsV2(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Same five arguments as getDMSAttachmentsV2, keyed by the same msgGUID.
            Dim results() As Object = Me.Invoke("finishDMSAttachmentsV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Returns the string reply from slot 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub finishDMSAttachmentsV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with Nothing as userState.
            Me.finishDMSAttachmentsV2Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub finishDMSAttachmentsV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Creates the finishDMSAttachmentsV2 callback on first use.
            If (Me.finishDMSAttachmentsV2OperationCompleted Is Nothing) Then
                Me.finishDMSAttachmentsV2OperationCompleted = AddressOf Me.OnfinishDMSAttachmentsV2OperationCompleted
            End If
            ' A failure arrives as Error in finishDMSAttachmentsV2Completed rather than as an
            ' exception from this call.
            Me.InvokeAsync("finishDMSAttachmentsV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.finishDMSAttachmentsV2OperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnfinishDMSAttachmentsV2OperationCompleted(ByVal arg As Object)
            ' Reached once per finishDMSAttachmentsV2Async call.
            If (Not (Me.finishDMSAttachmentsV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome in typed args.
                RaiseEvent finishDMSAttachmentsV2Completed(Me, New finishDMSAttachmentsV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getDMSAttachment", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDMSAttachment(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal strFile As String) As Object
            ' Adds strFile as a sixth value after msgGUID, in that order.
            Dim results() As Object = Me.Invoke("getDMSAttachment", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID, strFile})
            ' Unlike every other operation here, the reply is returned uncast as Object. Its
            ' run-time type is whatever the XML deserializer built from the reply, so callers must
            ' test that type before using it.
            Return results(0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachmentAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal strFile As String)
            ' Forwards with Nothing as userState.
            Me.getDMSAttachmentAsync(webserviceKey, userName, userPassword, userLanguage, msgGUID, strFile, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachmentAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal strFile As String, ByVal userState As Object)
            ' Caches the getDMSAttachment callback on first use.
            If (Me.getDMSAttachmentOperationCompleted Is Nothing) Then
                Me.getDMSAttachmentOperationCompleted = AddressOf Me.OngetDMSAttachmentOperationCompleted
            End If
            ' The six values go in the same order as the blocking getDMSAttachment, strFile last.
            Me.InvokeAsync("getDMSAttachment", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID, strFile}, Me.getDMSAttachmentOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetDMSAttachmentOperationCompleted(ByVal arg As Object)
            ' Reached when getDMSAttachment completes.
            If (Not (Me.getDMSAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the same untyped Results array, so the handler faces the
                ' same run-time type check as a blocking caller.
                RaiseEvent getDMSAttachmentCompleted(Me, New getDMSAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIMailBookedOnMatter", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIMailBookedOnMatter(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Sends the four common values plus msgGUID, the same shape as getDMSAttachments,
            ' under its own operation name.
            Dim results() As Object = Me.Invoke("getCLIMailBookedOnMatter", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' Returns Nothing if the reply has no result element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCLIMailBookedOnMatterAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with Nothing as userState.
            Me.getCLIMailBookedOnMatterAsync(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCLIMailBookedOnMatterAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Creates the getCLIMailBookedOnMatter callback once and reuses it afterward.
            If (Me.getCLIMailBookedOnMatterOperationCompleted Is Nothing) Then
                Me.getCLIMailBookedOnMatterOperationCompleted = AddressOf Me.OngetCLIMailBookedOnMatterOperationCompleted
            End If
            ' Returns immediately. The reply is delivered through
            ' getCLIMailBookedOnMatterCompleted.
            Me.InvokeAsync("getCLIMailBookedOnMatter", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getCLIMailBookedOnMatterOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetCLIMailBookedOnMatterOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the reply is dropped.
            If (Not (Me.getCLIMailBookedOnMatterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the string reply or the error.
                RaiseEvent getCLIMailBookedOnMatterCompleted(Me, New getCLIMailBookedOnMatterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIMailBookedOnMatterV2", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIMailBookedOnMatterV2(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid) As String
            ' Same arguments as getCLIMailBookedOnMatter. Only the operation name, and therefore
            ' the wrapper element and SOAP action, differs.
            Dim results() As Object = Me.Invoke("getCLIMailBookedOnMatterV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID})
            ' The string reply is read from slot 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCLIMailBookedOnMatterV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid)
            ' Forwards with Nothing as userState.
            Me.getCLIMailBookedOnMatterV2Async(webserviceKey, userName, userPassword, userLanguage, msgGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCLIMailBookedOnMatterV2Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' Keeps its own callback field, separate from the non-V2 operation.
            If (Me.getCLIMailBookedOnMatterV2OperationCompleted Is Nothing) Then
                Me.getCLIMailBookedOnMatterV2OperationCompleted = AddressOf Me.OngetCLIMailBookedOnMatterV2OperationCompleted
            End If
            ' Completion is posted back on the context captured here.
            Me.InvokeAsync("getCLIMailBookedOnMatterV2", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getCLIMailBookedOnMatterV2OperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OngetCLIMailBookedOnMatterV2OperationCompleted(ByVal arg As Object)
            ' Reached once per getCLIMailBookedOnMatterV2Async call.
            If (Not (Me.getCLIMailBookedOnMatterV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets one handler match replies to calls when several message lookups
                ' are pending.
                RaiseEvent getCLIMailBookedOnMatterV2Completed(Me, New getCLIMailBookedOnMatterV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
