' Client-side SOAP proxy for an XML web service. Each remote operation is a blocking function that
' calls Invoke and casts the first element of the returned array, plus a pair of Async subs that
' start the same request through InvokeAsync. An async call lazily stores a callback delegate in a
' field for that operation. When the request finishes, the base class runs the private handler,
' which wraps the InvokeCompletedEventArgs in a typed event-args object and raises the matching
' Completed event. The event-args classes at the end keep the raw results array and hand out its
' first element only after RaiseExceptionIfNecessary has confirmed the call neither failed nor was
' cancelled.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub deleteElbeTroTaskLogItem_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal taskLogId As Integer, ByVal userState As Object)
            ' The callback delegate is created on the first async call of this operation on this
            ' proxy instance and reused afterwards. Every later call therefore completes through
            ' the same handler.
            If (Me.deleteElbeTroTaskLogItem_O365OperationCompleted Is Nothing) Then
                Me.deleteElbeTroTaskLogItem_O365OperationCompleted = AddressOf Me.OndeleteElbeTroTaskLogItem_O365OperationCompleted
            End If
            ' The operation name string must equal the name of the proxy method carrying the
            ' SoapDocumentMethod attribute, because the base class finds the method by that
            ' string. Array order must match that method's parameter order, since values map to
            ' SOAP elements by position. userState travels with the call for CancelAsync and comes
            ' back unchanged in the event args.
            Me.InvokeAsync("deleteElbeTroTaskLogItem_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, taskLogId}, Me.deleteElbeTroTaskLogItem_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the request ends, posted to the synchronization context captured when
        ''' InvokeAsync started, so a UI subscriber's handler runs on the thread that began the
        ''' call.
        ''' </summary>
        Private Sub OndeleteElbeTroTaskLogItem_O365OperationCompleted(ByVal arg As Object)
            ' Reads the backing field that VB creates for the Completed event. With no
            ' subscribers, no args object is built and the outcome is discarded.
            If (Not (Me.deleteElbeTroTaskLogItem_O365CompletedEvent) Is Nothing) Then
                ' The callback argument passed by InvokeAsync is an InvokeCompletedEventArgs,
                ' which carries the results array, any exception, the cancelled flag and the
                ' caller's userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded as they are. Deciding
                ' whether a value can be read is left to the typed args class.
                RaiseEvent deleteElbeTroTaskLogItem_O365Completed(Me, New deleteElbeTroTaskLogItem_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroMatters_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroMatters_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer, ByVal searchValue As String) As System.Data.DataSet
            ' Invoke blocks the calling thread until the response arrives and throws on a SOAP
            ' fault or transport failure. On success, element 0 holds the deserialized return
            ' value.
            Dim results() As Object = Me.Invoke("getElbeTroMatters_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, type, searchValue})
            ' CType leaves Nothing as Nothing when the service returns no data set, and throws
            ' InvalidCastException if element 0 holds some other type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getElbeTroMatters_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer, ByVal searchValue As String)
            ' Convenience overload that supplies Nothing for userState, so the completion args
            ' carry no caller token to tell this call apart from others.
            Me.getElbeTroMatters_O365Async(webserviceKey, userName, userPassword, userLanguage, type, searchValue, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getElbeTroMatters_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer, ByVal searchValue As String, ByVal userState As Object)
            ' Same lazy setup as the other operations: a Nothing field means no async call of this
            ' operation has yet run on this instance.
            If (Me.getElbeTroMatters_O365OperationCompleted Is Nothing) Then
                Me.getElbeTroMatters_O365OperationCompleted = AddressOf Me.OngetElbeTroMatters_O365OperationCompleted
            End If
            ' Sends the same six values in the same order as the blocking getElbeTroMatters_O365,
            ' so both paths produce an identical request.
            Me.InvokeAsync("getElbeTroMatters_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, type, searchValue}, Me.getElbeTroMatters_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the matters query. It differs from the other handlers only in the
        ''' event raised and the args type built.
        ''' </summary>
        Private Sub OngetElbeTroMatters_O365OperationCompleted(ByVal arg As Object)
            ' If no one has subscribed, a finished matters request is silently dropped, including
            ' any error it carried.
            If (Not (Me.getElbeTroMatters_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getElbeTroMatters_O365Completed(Me, New getElbeTroMatters_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroMatterFolders_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroMatterFolders_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosId As Integer, ByVal rootFolder As String, ByVal folderPath As String) As System.Data.DataSet
            ' dosId, rootFolder and folderPath follow the four leading values that most operations
            ' here share: key, user name, password and language.
            Dim results() As Object = Me.Invoke("getElbeTroMatterFolders_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, dosId, rootFolder, folderPath})
            ' Same cast rule as the other DataSet operations: Nothing passes through and any other
            ' type throws.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getElbeTroMatterFolders_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosId As Integer, ByVal rootFolder As String, ByVal folderPath As String)
            ' Forwards all seven operation values and adds Nothing as the userState.
            Me.getElbeTroMatterFolders_O365Async(webserviceKey, userName, userPassword, userLanguage, dosId, rootFolder, folderPath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getElbeTroMatterFolders_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosId As Integer, ByVal rootFolder As String, ByVal folderPath As String, ByVal userState As Object)
            ' Each operation keeps its own delegate field, so starting a folders call never
            ' replaces the handler of a matters call.
            If (Me.getElbeTroMatterFolders_O365OperationCompleted Is Nothing) Then
                Me.getElbeTroMatterFolders_O365OperationCompleted = AddressOf Me.OngetElbeTroMatterFolders_O365OperationCompleted
            End If
            ' Argument order must match the blocking getElbeTroMatterFolders_O365 exactly, with
            ' dosId before the two path strings.
            Me.InvokeAsync("getElbeTroMatterFolders_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, dosId, rootFolder, folderPath}, Me.getElbeTroMatterFolders_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds getElbeTroMatterFolders_O365CompletedEventArgs from the base-class outcome and
        ''' raises the folders event.
        ''' </summary>
        Private Sub OngetElbeTroMatterFolders_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.getElbeTroMatterFolders_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getElbeTroMatterFolders_O365Completed(Me, New getElbeTroMatterFolders_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getLocks_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getLocks_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String) As System.Data.DataSet
            ' Lock queries return a DataSet, while setLock_O365 and removeLocks_O365 below return
            ' String, so each caller needs the matching cast.
            Dim results() As Object = Me.Invoke("getLocks_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getLocks_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String)
            ' Overload without a caller token. Its completion args report Nothing as UserState.
            Me.getLocks_O365Async(webserviceKey, userName, userPassword, userLanguage, docPath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getLocks_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String, ByVal userState As Object)
            ' The handler delegate is stored once so repeated lock queries reuse it instead of
            ' allocating a new one per call.
            If (Me.getLocks_O365OperationCompleted Is Nothing) Then
                Me.getLocks_O365OperationCompleted = AddressOf Me.OngetLocks_O365OperationCompleted
            End If
            ' docPath is the only value specific to this operation, sent after the four shared
            ' leading values.
            Me.InvokeAsync("getLocks_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath}, Me.getLocks_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getLocks_O365Completed with typed args. A failure shows up only when a subscriber
        ''' reads Result or checks Error.
        ''' </summary>
        Private Sub OngetLocks_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.getLocks_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getLocks_O365Completed(Me, New getLocks_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/setLock_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function setLock_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String) As String
            ' Sends the same five values as getLocks_O365. Only the remote operation name and the
            ' String result differ.
            Dim results() As Object = Me.Invoke("setLock_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath})
            ' A Nothing reply stays Nothing after CType; it is not turned into an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setLock_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String)
            ' Delegates to the full overload with Nothing as userState.
            Me.setLock_O365Async(webserviceKey, userName, userPassword, userLanguage, docPath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setLock_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String, ByVal userState As Object)
            ' Lazily binds the setLock completion handler on first use.
            If (Me.setLock_O365OperationCompleted Is Nothing) Then
                Me.setLock_O365OperationCompleted = AddressOf Me.OnsetLock_O365OperationCompleted
            End If
            ' The request body matches the blocking setLock_O365, so server behaviour does not
            ' depend on which path is used.
            Me.InvokeAsync("setLock_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath}, Me.setLock_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises setLock_O365Completed. Reading Result there throws if the call failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OnsetLock_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.setLock_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setLock_O365Completed(Me, New setLock_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/removeLocks_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeLocks_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String) As String
            ' Same argument shape as setLock_O365 and getLocks_O365. The operation name alone
            ' decides what the server does with docPath.
            Dim results() As Object = Me.Invoke("removeLocks_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub removeLocks_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String)
            ' Overload without userState, forwarding Nothing.
            Me.removeLocks_O365Async(webserviceKey, userName, userPassword, userLanguage, docPath, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub removeLocks_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal docPath As String, ByVal userState As Object)
            ' One delegate per proxy instance for removeLocks completions, created on demand.
            If (Me.removeLocks_O365OperationCompleted Is Nothing) Then
                Me.removeLocks_O365OperationCompleted = AddressOf Me.OnremoveLocks_O365OperationCompleted
            End If
            ' Five values in signature order. Reordering them here without reordering the method
            ' parameters would send values under the wrong element names.
            Me.InvokeAsync("removeLocks_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, docPath}, Me.removeLocks_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for removeLocks_O365, raised only when the event has subscribers.
        ''' </summary>
        Private Sub OnremoveLocks_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.removeLocks_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent removeLocks_O365Completed(Me, New removeLocks_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroVersion_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroVersion_O365() As String
            ' New Object(-1) {} declares an array with upper bound -1, that is zero elements. This
            ' matches an operation that takes no parameters, not even the shared credential
            ' values.
            Dim results() As Object = Me.Invoke("getElbeTroVersion_O365", New Object(-1) {})
            ' The String reply passes through CType unchanged, Nothing included.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getElbeTroVersion_O365Async()
            ' Parameterless async overload that starts the call with Nothing as userState.
            Me.getElbeTroVersion_O365Async(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getElbeTroVersion_O365Async(ByVal userState As Object)
            ' Lazily binds the version completion handler.
            If (Me.getElbeTroVersion_O365OperationCompleted Is Nothing) Then
                Me.getElbeTroVersion_O365OperationCompleted = AddressOf Me.OngetElbeTroVersion_O365OperationCompleted
            End If
            ' A fresh zero-length array is built for each call, just as in the blocking version.
            Me.InvokeAsync("getElbeTroVersion_O365", New Object(-1) {}, Me.getElbeTroVersion_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the outcome in getElbeTroVersion_O365CompletedEventArgs and raises the version
        ''' event.
        ''' </summary>
        Private Sub OngetElbeTroVersion_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.getElbeTroVersion_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getElbeTroVersion_O365Completed(Me, New getElbeTroVersion_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCICExchangeAddress_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCICExchangeAddress_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer) As String
            ' Only the four shared leading values are sent, so the array has exactly four elements
            ' in signature order.
            Dim results() As Object = Me.Invoke("getCICExchangeAddress_O365", New Object() {webserviceKey, userName, userPassword, userLanguage})
            ' Returns the reply string, or Nothing if the server sent none. A non-string element
            ' throws InvalidCastException.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCICExchangeAddress_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer)
            ' Forwards the four values and Nothing as userState.
            Me.getCICExchangeAddress_O365Async(webserviceKey, userName, userPassword, userLanguage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCICExchangeAddress_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal userState As Object)
            ' Lazily binds the completion handler for this lookup.
            If (Me.getCICExchangeAddress_O365OperationCompleted Is Nothing) Then
                Me.getCICExchangeAddress_O365OperationCompleted = AddressOf Me.OngetCICExchangeAddress_O365OperationCompleted
            End If
            ' Same four-element array as the blocking getCICExchangeAddress_O365.
            Me.InvokeAsync("getCICExchangeAddress_O365", New Object() {webserviceKey, userName, userPassword, userLanguage}, Me.getCICExchangeAddress_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getCICExchangeAddress_O365Completed with the forwarded outcome.
        ''' </summary>
        Private Sub OngetCICExchangeAddress_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.getCICExchangeAddress_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCICExchangeAddress_O365Completed(Me, New getCICExchangeAddress_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/DoAppLog_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DoAppLog_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal prestantMailbox As String, ByVal exchangeId As String, ByVal app As String, ByVal startDate As Date, ByVal endDate As Date, ByVal ageDescription As String, ByVal ageToelichting As String, ByVal ageSynopsis As String, ByVal exception As String) As String
            ' Thirteen values in signature order, including two Date values that the XML
            ' serializer writes as xs:dateTime. Adding or reordering a parameter must change the
            ' signature and this array together.
            Dim results() As Object = Me.Invoke("DoAppLog_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, prestantMailbox, exchangeId, app, startDate, endDate, ageDescription, ageToelichting, ageSynopsis, exception})
            ' The String reply is returned as is.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DoAppLog_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal prestantMailbox As String, ByVal exchangeId As String, ByVal app As String, ByVal startDate As Date, ByVal endDate As Date, ByVal ageDescription As String, ByVal ageToelichting As String, ByVal ageSynopsis As String, ByVal exception As String)
            ' The fourteenth argument, Nothing, fills userState.
            Me.DoAppLog_O365Async(webserviceKey, userName, userPassword, userLanguage, prestantMailbox, exchangeId, app, startDate, endDate, ageDescription, ageToelichting, ageSynopsis, exception, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DoAppLog_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal prestantMailbox As String, ByVal exchangeId As String, ByVal app As String, ByVal startDate As Date, ByVal endDate As Date, ByVal ageDescription As String, ByVal ageToelichting As String, ByVal ageSynopsis As String, ByVal exception As String, ByVal userState As Object)
            ' Lazily binds the logging completion handler.
            If (Me.DoAppLog_O365OperationCompleted Is Nothing) Then
                Me.DoAppLog_O365OperationCompleted = AddressOf Me.OnDoAppLog_O365OperationCompleted
            End If
            ' The array duplicates the one in DoAppLog_O365. Any change to the parameter list has
            ' to be made in both places.
            Me.InvokeAsync("DoAppLog_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, prestantMailbox, exchangeId, app, startDate, endDate, ageDescription, ageToelichting, ageSynopsis, exception}, Me.DoAppLog_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DoAppLog_O365Completed. With no subscriber, a logging failure on the async path
        ''' is never observed.
        ''' </summary>
        Private Sub OnDoAppLog_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.DoAppLog_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DoAppLog_O365Completed(Me, New DoAppLog_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/GetDashboardNews_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDashboardNews_O365(ByVal type As Integer) As System.Data.DataSet
            ' Unlike most operations here, this one sends no credentials, only the integer type,
            ' so the array holds a single boxed Integer.
            Dim results() As Object = Me.Invoke("GetDashboardNews_O365", New Object() {type})
            ' Same DataSet cast rule as the other query operations.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDashboardNews_O365Async(ByVal type As Integer)
            ' Single-value overload that passes Nothing as userState.
            Me.GetDashboardNews_O365Async(type, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDashboardNews_O365Async(ByVal type As Integer, ByVal userState As Object)
            ' Lazily binds the news completion handler.
            If (Me.GetDashboardNews_O365OperationCompleted Is Nothing) Then
                Me.GetDashboardNews_O365OperationCompleted = AddressOf Me.OnGetDashboardNews_O365OperationCompleted
            End If
            ' Sends just type, matching the blocking GetDashboardNews_O365.
            Me.InvokeAsync("GetDashboardNews_O365", New Object() {type}, Me.GetDashboardNews_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetDashboardNews_O365Completed with the forwarded outcome.
        ''' </summary>
        Private Sub OnGetDashboardNews_O365OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDashboardNews_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDashboardNews_O365Completed(Me, New GetDashboardNews_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which cancels the pending call registered under this
            ' same userState object. That call's Completed event then reports Cancelled, and its
            ' Result getter throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local when its host is localhost, in any casing, and its port is 1024 or
        ''' higher. For example, localhost on port 8080 gives True, while an http URL with no
        ''' explicit port uses 80 and gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' The check runs before parsing because constructing a Uri from Nothing throws.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw
            ' UriFormatException, which this function does not catch.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or the scheme's default, and both conditions must hold. A
            ' remote host on a high port, or localhost on 80 or 443, returns False. String.Compare
            ' returns 0 when the host matches under ordinal, case-insensitive comparison.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeGetAppointmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results array from InvokeCompletedEventArgs. It is private so callers must go
        ''' through Result and its error check.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build one. exception and cancelled go to the
        ''' base class, where RaiseExceptionIfNecessary later acts on them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' Throws TargetInvocationException wrapping Error when the call failed, or
                ' InvalidOperationException when it was cancelled. Error is checked first, so
                ' results(0) is read only after a successful call.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is cast to DataTable, not DataSet. A reply of another type throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeGetAppointmentsExtendedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the whole array even though only element 0 is exposed.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference as passed. Its contents are read later, in Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' Same guard as the other args classes: a failed or cancelled call throws here
                ' instead of returning a value.
                Me.RaiseExceptionIfNecessary
                ' Returns the DataTable from element 0, or Nothing if the server sent none.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeCreateAppointmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results array for a call whose reply is a single string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Guard before any access, so a faulted call never reaches the index below.
                Me.RaiseExceptionIfNecessary
                ' Casts element 0 to String. Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeDeleteItemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw array kept until a subscriber asks for Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows the stored failure or reports cancellation before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' String reply of the delete call, or Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeCreateTaskCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for a call returning a string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled call throws InvalidOperationException here, even though Cancelled
                ' can be checked first to avoid it.
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 as String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeUpdateAppointmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Array captured from the base-class completion callback.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Errors surface only when Result is read, not when the args object is built.
                Me.RaiseExceptionIfNecessary
                ' String reply from element 0.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeUpdateTaskCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results array for a call returning a string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same error and cancellation guard as every args class here.
                Me.RaiseExceptionIfNecessary
                ' Element 0 as String. Any other type throws InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeCheckItemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the results array for the check call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before reading the array.
                Me.RaiseExceptionIfNecessary
                ' String reply, or Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeGetItemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result here is typed Object, so the caller must inspect or cast the returned value
        ''' itself.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object
            Get
                ' The guard runs before the untyped value is handed out.
                Me.RaiseExceptionIfNecessary
                ' CType to Object performs no conversion; element 0 is returned as deserialized.
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exchangeGetItemIDByEntryIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw array for a call returning a string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a stored error or reports cancellation first.
                Me.RaiseExceptionIfNecessary
                ' Casts element 0 to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getO365CredentialsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results array, read only through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed call throws TargetInvocationException here, with the original exception
                ' as InnerException.
                Me.RaiseExceptionIfNecessary
                ' String reply from element 0.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class saveElbeTroCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for a call returning a string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The same guard as every other args class runs before element 0 is read.
                Me.RaiseExceptionIfNecessary
                ' Element 0 cast to String. Nothing stays Nothing, and any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
