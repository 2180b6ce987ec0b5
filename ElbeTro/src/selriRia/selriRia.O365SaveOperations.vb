' Makes calls to a remote SOAP web service through a partial proxy class built on
' SoapHttpClientProtocol, with one group of members per remote operation. For most operations a
' blocking function passes the operation name and a positional argument array to Invoke and
' returns the first result. An Async pair goes with it: the shorter overload forwards Nothing as
' userState to the longer one, which creates a completion delegate once, keeps it in a field for
' that operation, and hands it to InvokeAsync. When the call ends, the matching On...Completed
' callback wraps the outcome in that operation's event args type and raises its Completed event.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts getElbeTroVersion without blocking the caller and returns at once. The result
        ''' arrives later through the getElbeTroVersionCompleted event, carrying userState back
        ''' unchanged.
        ''' </summary>
        Public Overloads Sub getElbeTroVersionAsync(ByVal userState As Object)
            ' The callback delegate is created on the first async call only and is reused by every
            ' later call, so repeated calls do not allocate a new delegate each time.
            If (Me.getElbeTroVersionOperationCompleted Is Nothing) Then
                Me.getElbeTroVersionOperationCompleted = AddressOf Me.OngetElbeTroVersionOperationCompleted
            End If
            ' New Object(-1) {} declares an array whose upper bound is -1, so it has length 0: the
            ' operation is sent with no parameters at all, only the wrapper element.
            Me.InvokeAsync("getElbeTroVersion", New Object(-1) {}, Me.getElbeTroVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this when the request finishes, fails or is cancelled. Because
        ''' InvokeAsync runs through the asynchronous operation support of System.ComponentModel,
        ''' the call is posted to the synchronization context that was current when the request
        ''' started, such as a UI thread.
        ''' </summary>
        Private Sub OngetElbeTroVersionOperationCompleted(ByVal arg As Object)
            ' In Visual Basic, getElbeTroVersionCompletedEvent is the hidden backing field of the
            ' event, and it is Nothing while no handler is attached. In that case the outcome of
            ' the call, including any error, is dropped and nothing reports it.
            If (Not (Me.getElbeTroVersionCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands this callback an InvokeCompletedEventArgs, so the cast
                ' holds for calls started through getElbeTroVersionAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed along as they are, so
                ' handlers should check Error and Cancelled before reading any result.
                RaiseEvent getElbeTroVersionCompleted(Me, New getElbeTroVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute fixes the SoapAction header, the request and response namespaces, literal
        ''' encoding and the wrapped parameter style. With Wrapped, each argument becomes a child
        ''' element named after its parameter inside an element named after the operation, so
        ''' renaming a parameter changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCICExchangeAddress", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCICExchangeAddress(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer) As String
            ' Invoke blocks until the response arrives. A SOAP fault from the server surfaces as a
            ' SoapException and a transport failure as a WebException, and nothing here catches
            ' either. The array must list the arguments in the same order as the method signature,
            ' because the base class serializes them by position against it.
            Dim results() As Object = Me.Invoke("getCICExchangeAddress", New Object() {webserviceKey, userName, userPassword, userLanguage})
            ' The wrapped response holds the return value at index 0. Since Option Strict is Off
            ' at the top of the file, this CType is checked at run time, and a Nothing result
            ' comes back as Nothing rather than throwing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with Nothing as userState, so a handler for this form of
        ''' call cannot use UserState to tell two overlapping calls apart.
        ''' </summary>
        Public Overloads Sub getCICExchangeAddressAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer)
            Me.getCICExchangeAddressAsync(webserviceKey, userName, userPassword, userLanguage, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same four arguments as getCICExchangeAddress, sent in the same order. The call
        ''' returns before the server responds.
        ''' </summary>
        Public Overloads Sub getCICExchangeAddressAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal userState As Object)
            ' The delegate is created only when the field is still Nothing, so every later call
            ' reuses the instance built here.
            If (Me.getCICExchangeAddressOperationCompleted Is Nothing) Then
                Me.getCICExchangeAddressOperationCompleted = AddressOf Me.OngetCICExchangeAddressOperationCompleted
            End If
            ' userState is held by the base class for the whole call and handed back in the
            ' completed event args, which lets a handler match a response to the request that
            ' caused it.
            Me.InvokeAsync("getCICExchangeAddress", New Object() {webserviceKey, userName, userPassword, userLanguage}, Me.getCICExchangeAddressOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The same pattern as the other completion callbacks: if no handler is attached to
        ''' getCICExchangeAddressCompleted, the result and any error are dropped here.
        ''' </summary>
        Private Sub OngetCICExchangeAddressOperationCompleted(ByVal arg As Object)
            If (Not (Me.getCICExchangeAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised on the context captured when InvokeAsync was called, so UI
                ' handlers can touch controls directly.
                RaiseEvent getCICExchangeAddressCompleted(Me, New getCICExchangeAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DoAppLog takes thirteen arguments. The two Date values go out as XML dateTime text
        ''' produced by XmlSerializer, and the string arguments become element text in the order
        ''' declared.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/DoAppLog", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DoAppLog(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal prestantMailbox As String, ByVal exchangeId As String, ByVal app As String, ByVal startDate As Date, ByVal endDate As Date, ByVal ageDescription As String, ByVal ageToelichting As String, ByVal ageSynopsis As String, ByVal exception As String) As String
            ' The thirteen-item array must keep exactly the signature order. For example, swapping
            ' startDate and endDate here would still compile but would send each value under the
            ' other element name.
            Dim results() As Object = Me.Invoke("DoAppLog", New Object() {webserviceKey, userName, userPassword, userLanguage, prestantMailbox, exchangeId, app, startDate, endDate, ageDescription, ageToelichting, ageSynopsis, exception})
            ' Index 0 is the only return value of a wrapped response, so the array has one element
            ' when the call succeeds.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that supplies Nothing as userState and otherwise passes all
        ''' thirteen arguments through in order.
        ''' </summary>
        Public Overloads Sub DoAppLogAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal prestantMailbox As String, ByVal exchangeId As String, ByVal app As String, ByVal startDate As Date, ByVal endDate As Date, ByVal ageDescription As String, ByVal ageToelichting As String, ByVal ageSynopsis As String, ByVal exception As String)
            ' Passes every argument through by position, so the order here must also match the
            ' longer overload's signature.
            Me.DoAppLogAsync(webserviceKey, userName, userPassword, userLanguage, prestantMailbox, exchangeId, app, startDate, endDate, ageDescription, ageToelichting, ageSynopsis, exception, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts DoAppLog without waiting for the server. The outcome is reported only through
        ''' DoAppLogCompleted.
        ''' </summary>
        Public Overloads Sub DoAppLogAsync(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal prestantMailbox As String, ByVal exchangeId As String, ByVal app As String, ByVal startDate As Date, ByVal endDate As Date, ByVal ageDescription As String, ByVal ageToelichting As String, ByVal ageSynopsis As String, ByVal exception As String, ByVal userState As Object)
            ' The delegate is created once and stored in the field, so later calls reuse it.
            If (Me.DoAppLogOperationCompleted Is Nothing) Then
                Me.DoAppLogOperationCompleted = AddressOf Me.OnDoAppLogOperationCompleted
            End If
            ' The argument array here must be kept in step with the one in DoAppLog, because both
            ' are serialized against the same SoapDocumentMethod signature.
            Me.InvokeAsync("DoAppLog", New Object() {webserviceKey, userName, userPassword, userLanguage, prestantMailbox, exchangeId, app, startDate, endDate, ageDescription, ageToelichting, ageSynopsis, exception}, Me.DoAppLogOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on completion, failure or cancellation of a DoAppLog request started by
        ''' DoAppLogAsync.
        ''' </summary>
        Private Sub OnDoAppLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.DoAppLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed event args from the base class's InvokeCompletedEventArgs so
                ' handlers get this operation's own argument type.
                RaiseEvent DoAppLogCompleted(Me, New DoAppLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes no credentials, only one Integer, and its wrapped response is read
        ''' back as a DataSet by XmlSerializer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/GetDashboardNews", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDashboardNews(ByVal type As Integer) As System.Data.DataSet
            ' The Integer is boxed into a one-element array; the order matters less here, but the
            ' same by-position rule holds.
            Dim results() As Object = Me.Invoke("GetDashboardNews", New Object() {type})
            ' The cast is checked at run time, so a response that does not deserialize to a
            ' DataSet raises an InvalidCastException here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing as userState and forwards the single argument.
        ''' </summary>
        Public Overloads Sub GetDashboardNewsAsync(ByVal type As Integer)
            Me.GetDashboardNewsAsync(type, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetDashboardNews without blocking. Its DataSet result is delivered through
        ''' GetDashboardNewsCompleted.
        ''' </summary>
        Public Overloads Sub GetDashboardNewsAsync(ByVal type As Integer, ByVal userState As Object)
            If (Me.GetDashboardNewsOperationCompleted Is Nothing) Then
                Me.GetDashboardNewsOperationCompleted = AddressOf Me.OnGetDashboardNewsOperationCompleted
            End If
            ' userState comes back unchanged in the completed event so the handler can match
            ' responses to requests.
            Me.InvokeAsync("GetDashboardNews", New Object() {type}, Me.GetDashboardNewsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of a GetDashboardNews request; with no handler attached, the outcome
        ''' is dropped.
        ''' </summary>
        Private Sub OnGetDashboardNewsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDashboardNewsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Error along unchanged, so a failed request still raises the event and the
                ' handler must check Error.
                RaiseEvent GetDashboardNewsCompleted(Me, New GetDashboardNewsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three string arguments and a String result. Unlike most operations here, no userLanguage
        ''' value is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getO365Credentials_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getO365Credentials_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String) As String
            ' The argument array holds three items in signature order.
            Dim results() As Object = Me.Invoke("getO365Credentials_O365", New Object() {webserviceKey, userName, userPassword})
            ' Returns whatever string the server put at index 0; an empty or missing value is
            ' passed on as it arrives.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub getO365Credentials_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String)
            Me.getO365Credentials_O365Async(webserviceKey, userName, userPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts getO365Credentials_O365 without waiting. The string result arrives through
        ''' getO365Credentials_O365Completed.
        ''' </summary>
        Public Overloads Sub getO365Credentials_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userState As Object)
            If (Me.getO365Credentials_O365OperationCompleted Is Nothing) Then
                Me.getO365Credentials_O365OperationCompleted = AddressOf Me.OngetO365Credentials_O365OperationCompleted
            End If
            ' The three arguments here must match the order used by the blocking function.
            Me.InvokeAsync("getO365Credentials_O365", New Object() {webserviceKey, userName, userPassword}, Me.getO365Credentials_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for getO365Credentials_O365; it raises the event only when a handler
        ''' is attached.
        ''' </summary>
        Private Sub OngetO365Credentials_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.getO365Credentials_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through to the typed args
                ' unchanged.
                RaiseEvent getO365Credentials_O365Completed(Me, New getO365Credentials_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlElement attribute on CLIFile sends the byte array as base64 text, which adds
        ''' about a third to its size: for example, 3,000 bytes become 4,000 characters in the
        ''' request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveElbeTro_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveElbeTro_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte) As String
            ' CLIFile is the fifth argument, and the whole array goes out in a single request.
            Dim results() As Object = Me.Invoke("saveElbeTro_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile})
            ' The string at index 0 is the only value returned; its meaning is left to callers.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub saveElbeTro_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte)
            Me.saveElbeTro_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts saveElbeTro_O365 without blocking. The whole file goes out in one request body.
        ''' </summary>
        Public Overloads Sub saveElbeTro_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal userState As Object)
            ' The delegate is created once and reused by later calls.
            If (Me.saveElbeTro_O365OperationCompleted Is Nothing) Then
                Me.saveElbeTro_O365OperationCompleted = AddressOf Me.OnsaveElbeTro_O365OperationCompleted
            End If
            ' The same five arguments in the same order as the blocking function.
            Me.InvokeAsync("saveElbeTro_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile}, Me.saveElbeTro_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for saveElbeTro_O365.
        ''' </summary>
        Private Sub OnsaveElbeTro_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.saveElbeTro_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured context with the result, error and cancellation state.
                RaiseEvent saveElbeTro_O365Completed(Me, New saveElbeTro_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveCLIExcel_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveCLIExcel_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte) As String
            ' This operation has the same shape as saveElbeTro_O365, and only the operation name
            ' and SoapAction differ. Keep the two signatures in step if either one changes.
            Dim results() As Object = Me.Invoke("saveCLIExcel_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile})
            ' The returned string at index 0 is passed back as it is, with no checking.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub saveCLIExcel_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte)
            Me.saveCLIExcel_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts saveCLIExcel_O365 asynchronously; it sends the same five arguments as
        ''' saveElbeTro_O365Async.
        ''' </summary>
        Public Overloads Sub saveCLIExcel_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal userState As Object)
            ' The delegate is created once and reused by later calls.
            If (Me.saveCLIExcel_O365OperationCompleted Is Nothing) Then
                Me.saveCLIExcel_O365OperationCompleted = AddressOf Me.OnsaveCLIExcel_O365OperationCompleted
            End If
            ' The argument order must match saveCLIExcel_O365's signature for the base class to
            ' serialize it correctly.
            Me.InvokeAsync("saveCLIExcel_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile}, Me.saveCLIExcel_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for saveCLIExcel_O365; without a handler the result is dropped.
        ''' </summary>
        Private Sub OnsaveCLIExcel_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.saveCLIExcel_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw Results array and the error, cancellation and
                ' state values.
                RaiseEvent saveCLIExcel_O365Completed(Me, New saveCLIExcel_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The proxy does no slicing of its own: each call sends whatever CLIFile bytes and slice
        ''' numbers the caller passes. identifier, amountOfSlices and currentSlice go out as plain
        ''' values with no range check, so a caller sending a file in three parts makes three calls
        ''' with amountOfSlices set to 3.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveElbeTroV2_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveElbeTroV2_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer) As String
            ' Eight arguments, with the slice values at the end in the order identifier,
            ' amountOfSlices, currentSlice.
            Dim results() As Object = Me.Invoke("saveElbeTroV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice})
            ' Each slice call returns its own string at index 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so overlapping slice calls made through this
        ''' overload cannot be told apart in the completed handler.
        ''' </summary>
        Public Overloads Sub saveElbeTroV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer)
            Me.saveElbeTroV2_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts one slice of saveElbeTroV2_O365. The call returns before the server has received
        ''' it, so the order in which slices arrive depends on when the caller starts each one.
        ''' </summary>
        Public Overloads Sub saveElbeTroV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer, ByVal userState As Object)
            ' The delegate is created once and shared by every slice call.
            If (Me.saveElbeTroV2_O365OperationCompleted Is Nothing) Then
                Me.saveElbeTroV2_O365OperationCompleted = AddressOf Me.OnsaveElbeTroV2_O365OperationCompleted
            End If
            ' The slice arguments sit in positions six to eight and must match the signature of
            ' saveElbeTroV2_O365. An overlapping slice call needs its own non-null userState, or
            ' none at all.
            Me.InvokeAsync("saveElbeTroV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice}, Me.saveElbeTroV2_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for each saveElbeTroV2_O365 slice; one event is raised per slice.
        ''' </summary>
        Private Sub OnsaveElbeTroV2_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.saveElbeTroV2_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers can use UserState to tell which slice finished, provided one was
                ' passed.
                RaiseEvent saveElbeTroV2_O365Completed(Me, New saveElbeTroV2_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the Excel counterpart of saveElbeTroV2_O365, with identical parameters and slice
        ''' handling. Only the operation name differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveCLIExcelV2_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveCLIExcelV2_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer) As String
            ' Uses the same eight-argument layout as saveElbeTroV2_O365, so the slice values keep
            ' positions six to eight.
            Dim results() As Object = Me.Invoke("saveCLIExcelV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice})
            ' Returns the server's string for this slice, read from index 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub saveCLIExcelV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer)
            ' Passes all eight arguments through by position.
            Me.saveCLIExcelV2_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts one slice of saveCLIExcelV2_O365 without blocking.
        ''' </summary>
        Public Overloads Sub saveCLIExcelV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal identifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer, ByVal userState As Object)
            ' The delegate is created once and reused for every slice.
            If (Me.saveCLIExcelV2_O365OperationCompleted Is Nothing) Then
                Me.saveCLIExcelV2_O365OperationCompleted = AddressOf Me.OnsaveCLIExcelV2_O365OperationCompleted
            End If
            ' The array order must match the blocking function and its SoapDocumentMethod
            ' signature.
            Me.InvokeAsync("saveCLIExcelV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, identifier, amountOfSlices, currentSlice}, Me.saveCLIExcelV2_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for each saveCLIExcelV2_O365 slice.
        ''' </summary>
        Private Sub OnsaveCLIExcelV2_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.saveCLIExcelV2_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises one event per finished slice, including failed or cancelled ones.
                RaiseEvent saveCLIExcelV2_O365Completed(Me, New saveCLIExcelV2_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same five-argument shape as the other single-request saves, with CLIFile sent as
        ''' base64 text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveCLIMail_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveCLIMail_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte) As String
            ' The whole file is sent in one request under this operation's name.
            Dim results() As Object = Me.Invoke("saveCLIMail_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile})
            ' Returns the string at index 0 as the server sent it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub saveCLIMail_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte)
            Me.saveCLIMail_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts saveCLIMail_O365 asynchronously. The result comes through
        ''' saveCLIMail_O365Completed.
        ''' </summary>
        Public Overloads Sub saveCLIMail_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal userState As Object)
            ' The delegate is created once and reused by later calls.
            If (Me.saveCLIMail_O365OperationCompleted Is Nothing) Then
                Me.saveCLIMail_O365OperationCompleted = AddressOf Me.OnsaveCLIMail_O365OperationCompleted
            End If
            ' The same five arguments in signature order.
            Me.InvokeAsync("saveCLIMail_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile}, Me.saveCLIMail_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for saveCLIMail_O365.
        ''' </summary>
        Private Sub OnsaveCLIMail_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.saveCLIMail_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the result, error, cancellation flag and state to the typed args.
                RaiseEvent saveCLIMail_O365Completed(Me, New saveCLIMail_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds dosSaveLocation, itemSaveName and dosId after CLIFile. These are sent as element
        ''' text and an integer without any checks here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/saveCLIMailDirect_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function saveCLIMailDirect_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal dosSaveLocation As String, ByVal itemSaveName As String, ByVal dosId As Integer) As String
            ' The eight-item array places dosSaveLocation, itemSaveName and dosId in positions six
            ' to eight, matching the signature.
            Dim results() As Object = Me.Invoke("saveCLIMailDirect_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, dosSaveLocation, itemSaveName, dosId})
            ' Returns the server's string from index 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub saveCLIMailDirect_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal dosSaveLocation As String, ByVal itemSaveName As String, ByVal dosId As Integer)
            ' Passes all eight arguments through by position.
            Me.saveCLIMailDirect_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, dosSaveLocation, itemSaveName, dosId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts saveCLIMailDirect_O365 without waiting for the server.
        ''' </summary>
        Public Overloads Sub saveCLIMailDirect_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal dosSaveLocation As String, ByVal itemSaveName As String, ByVal dosId As Integer, ByVal userState As Object)
            ' The delegate is created once and reused by later calls.
            If (Me.saveCLIMailDirect_O365OperationCompleted Is Nothing) Then
                Me.saveCLIMailDirect_O365OperationCompleted = AddressOf Me.OnsaveCLIMailDirect_O365OperationCompleted
            End If
            ' The order must match the blocking function's array, since both are serialized
            ' against one signature.
            Me.InvokeAsync("saveCLIMailDirect_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, dosSaveLocation, itemSaveName, dosId}, Me.saveCLIMailDirect_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for saveCLIMailDirect_O365; the outcome is dropped when no handler
        ''' is attached.
        ''' </summary>
        Private Sub OnsaveCLIMailDirect_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.saveCLIMailDirect_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry Results, Error, Cancelled and UserState unchanged.
                RaiseEvent saveCLIMailDirect_O365Completed(Me, New saveCLIMailDirect_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same layout as the V2 save calls, but sharepointIdentifier takes the sixth slot, and the
        ''' slice values are again passed as given with no checks.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/syncDocumentWord_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function syncDocumentWord_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer) As String
            ' Eight arguments in signature order, with the slice values last.
            Dim results() As Object = Me.Invoke("syncDocumentWord_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice})
            ' Each call returns its own string at index 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub syncDocumentWord_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer)
            Me.syncDocumentWord_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts one syncDocumentWord_O365 call; with slices, the caller makes one call per slice.
        ''' </summary>
        Public Overloads Sub syncDocumentWord_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer, ByVal userState As Object)
            ' The delegate is created once and reused by later calls.
            If (Me.syncDocumentWord_O365OperationCompleted Is Nothing) Then
                Me.syncDocumentWord_O365OperationCompleted = AddressOf Me.OnsyncDocumentWord_O365OperationCompleted
            End If
            ' The array order must stay in step with syncDocumentWord_O365's signature.
            Me.InvokeAsync("syncDocumentWord_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice}, Me.syncDocumentWord_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for syncDocumentWord_O365, raised once per call.
        ''' </summary>
        Private Sub OnsyncDocumentWord_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.syncDocumentWord_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the result and status of this call to the typed args.
                RaiseEvent syncDocumentWord_O365Completed(Me, New syncDocumentWord_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same eight-argument layout as syncDocumentWord_O365; only the operation name and
        ''' SoapAction differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/syncDocumentExcel_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function syncDocumentExcel_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer) As String
            ' Eight arguments in signature order, with sharepointIdentifier sixth.
            Dim results() As Object = Me.Invoke("syncDocumentExcel_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice})
            ' Returns the string from index 0 for this call.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub syncDocumentExcel_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer)
            Me.syncDocumentExcel_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts one syncDocumentExcel_O365 call without blocking.
        ''' </summary>
        Public Overloads Sub syncDocumentExcel_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal sharepointIdentifier As String, ByVal amountOfSlices As Integer, ByVal currentSlice As Integer, ByVal userState As Object)
            ' The delegate is created once and reused by later calls.
            If (Me.syncDocumentExcel_O365OperationCompleted Is Nothing) Then
                Me.syncDocumentExcel_O365OperationCompleted = AddressOf Me.OnsyncDocumentExcel_O365OperationCompleted
            End If
            ' The array order must match the blocking function's signature.
            Me.InvokeAsync("syncDocumentExcel_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, sharepointIdentifier, amountOfSlices, currentSlice}, Me.syncDocumentExcel_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for syncDocumentExcel_O365.
        ''' </summary>
        Private Sub OnsyncDocumentExcel_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.syncDocumentExcel_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event with the result, error, cancellation flag and state.
                RaiseEvent syncDocumentExcel_O365Completed(Me, New syncDocumentExcel_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CLIFile as base64 text together with savePath as the sixth argument, and returns a
        ''' String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateCLIMail_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateCLIMail_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal CLIFile() As Byte, ByVal savePath As String) As String
            ' Six arguments in signature order, with savePath last.
            Dim results() As Object = Me.Invoke("updateCLIMail_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath})
            ' Returns the server's string from index 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub updateCLIMail_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal CLIFile() As Byte, ByVal savePath As String)
            ' Forwards all six arguments by position, followed by Nothing as userState.
            Me.updateCLIMail_O365Async(webserviceKey, userName, userPassword, userLanguage, CLIFile, savePath, Nothing)
        End Sub
        
    End Class
    
End Namespace
