' Wraps a set of SOAP operations on a remote web service as methods of a client proxy that gets
' its HTTP and SOAP handling from SoapHttpClientProtocol. Each operation comes as a blocking
' function that calls Invoke and casts the first result, plus a pair of async overloads: the short
' one forwards with a Nothing userState to the long one, which starts InvokeAsync. The long
' overload stores a callback delegate in a per-operation field the first time it runs. When the
' call finishes, that callback turns the framework's InvokeCompletedEventArgs into the operation's
' own completed-event args and raises the matching event. Every request carries the web service
' key, user name and password, and most also carry a language number.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selriRia
    
    Partial Public Class selriRia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub getDMSAttachStatus_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal msgGUID As System.Guid, ByVal userState As Object)
            ' The delegate is created only when the field is still Nothing, so every later call
            ' skips this branch and reuses the same callback instead of allocating a new one.
            If (Me.getDMSAttachStatus_O365OperationCompleted Is Nothing) Then
                Me.getDMSAttachStatus_O365OperationCompleted = AddressOf Me.OngetDMSAttachStatus_O365OperationCompleted
            End If
            ' InvokeAsync returns at once and reports completion through the delegate above. The
            ' object array is matched by position to the parameters of the service method named by
            ' the string, so msgGUID must stay fifth. userState comes back unchanged in the event
            ' args, which lets a caller tell concurrent calls apart and is also what CancelAsync
            ' uses to identify a pending call.
            Me.InvokeAsync("getDMSAttachStatus_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, msgGUID}, Me.getDMSAttachStatus_O365OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an async getDMSAttachStatus_O365 call ends, whether it succeeded, failed or
        ''' was cancelled. arg is the InvokeCompletedEventArgs built by the base class.
        ''' </summary>
        Private Sub OngetDMSAttachStatus_O365OperationCompleted(ByVal arg As Object)
            ' getDMSAttachStatus_O365CompletedEvent is the hidden backing field VB creates for the
            ' event. It is Nothing when no handler is attached, and then the outcome is dropped
            ' without building any event args.
            If (Not (Me.getDMSAttachStatus_O365CompletedEvent) Is Nothing) Then
                ' The cast is needed because the callback delegate receives its argument typed as
                ' Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. An exception
                ' from the remote call arrives in Error rather than being thrown on this path.
                RaiseEvent getDMSAttachStatus_O365Completed(Me, New getDMSAttachStatus_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getEmailSignature_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getEmailSignature_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer) As String
            ' Invoke blocks until the response arrives. It looks up the SOAP action and namespaces
            ' from the SoapDocumentMethodAttribute of the proxy method whose name equals the first
            ' argument, so that string must stay identical to this function's name. A SOAP fault
            ' or transport error surfaces as an exception thrown from here.
            Dim results() As Object = Me.Invoke("getEmailSignature_O365", New Object() {webserviceKey, userName, userPassword, userLanguage})
            ' results holds the return value first, followed by any out parameters. This operation
            ' has none, so only element 0 is read, and a null string in the reply comes back as
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getEmailSignature_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer)
            ' Because userState is Nothing, the completed event's UserState is Nothing too.
            ' Callers that start several signature requests at once cannot tell the replies apart
            ' through this overload.
            Me.getEmailSignature_O365Async(webserviceKey, userName, userPassword, userLanguage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getEmailSignature_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal userState As Object)
            ' The field is filled on the first call and points at the private handler below, which
            ' raises getEmailSignature_O365Completed.
            If (Me.getEmailSignature_O365OperationCompleted Is Nothing) Then
                Me.getEmailSignature_O365OperationCompleted = AddressOf Me.OngetEmailSignature_O365OperationCompleted
            End If
            ' Sends the same four arguments, in the same order, as the synchronous
            ' getEmailSignature_O365, since both name the same service method.
            Me.InvokeAsync("getEmailSignature_O365", New Object() {webserviceKey, userName, userPassword, userLanguage}, Me.getEmailSignature_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OngetEmailSignature_O365OperationCompleted(ByVal arg As Object)
            ' Checking the backing field first avoids creating event args that no handler would
            ' read.
            If (Not (Me.getEmailSignature_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args get the raw Results array, so the signature string sits in
                ' element 0, exactly as in the synchronous call.
                RaiseEvent getEmailSignature_O365Completed(Me, New getEmailSignature_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/removeElbeTro_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeElbeTro_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String) As String
            ' fileId is sent as the fifth wire parameter. The reply is read as a string and
            ' returned without any interpretation of its contents.
            Dim results() As Object = Me.Invoke("removeElbeTro_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub removeElbeTro_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String)
            ' Forwards with Nothing as userState to the overload below, so this form cannot be
            ' cancelled or told apart by state.
            Me.removeElbeTro_O365Async(webserviceKey, userName, userPassword, userLanguage, fileId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub removeElbeTro_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String, ByVal userState As Object)
            ' As in the other operations, the delegate is created once and then reused by every
            ' later removeElbeTro_O365Async call on this proxy instance.
            If (Me.removeElbeTro_O365OperationCompleted Is Nothing) Then
                Me.removeElbeTro_O365OperationCompleted = AddressOf Me.OnremoveElbeTro_O365OperationCompleted
            End If
            ' The array must keep the same five values in the same order as the synchronous
            ' removeElbeTro_O365, because both target the service method named by this string.
            Me.InvokeAsync("removeElbeTro_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId}, Me.removeElbeTro_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OnremoveElbeTro_O365OperationCompleted(ByVal arg As Object)
            ' If no handler is attached to removeElbeTro_O365Completed, the finished call is
            ' silently discarded, including any error it carried.
            If (Not (Me.removeElbeTro_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result, if any, is reached through the Results array wrapped by
                ' removeElbeTro_O365CompletedEventArgs.
                RaiseEvent removeElbeTro_O365Completed(Me, New removeElbeTro_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/removeCLIMail_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeCLIMail_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String) As String
            ' Same parameter layout as removeElbeTro_O365 but a separate SOAP action. Only the
            ' method-name string and the attribute select which server operation runs.
            Dim results() As Object = Me.Invoke("removeCLIMail_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId})
            ' Element 0 is the return value; Nothing is passed through if the server sent no
            ' string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub removeCLIMail_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String)
            ' Supplies Nothing as userState and forwards to the full overload.
            Me.removeCLIMail_O365Async(webserviceKey, userName, userPassword, userLanguage, fileId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub removeCLIMail_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String, ByVal userState As Object)
            ' Lazy setup of the removeCLIMail_O365 completion callback, paired with
            ' OnremoveCLIMail_O365OperationCompleted.
            If (Me.removeCLIMail_O365OperationCompleted Is Nothing) Then
                Me.removeCLIMail_O365OperationCompleted = AddressOf Me.OnremoveCLIMail_O365OperationCompleted
            End If
            ' fileId is the fifth element, matching the synchronous call's order.
            Me.InvokeAsync("removeCLIMail_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId}, Me.removeCLIMail_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OnremoveCLIMail_O365OperationCompleted(ByVal arg As Object)
            ' The event's backing field is Nothing when no handler is attached, in which case
            ' nothing is raised.
            If (Not (Me.removeCLIMail_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled must be checked by the handler, since a failed call still
                ' reaches this line.
                RaiseEvent removeCLIMail_O365Completed(Me, New removeCLIMail_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/removeCLIExcel_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeCLIExcel_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String) As String
            ' removeCLIExcel_O365 mirrors removeCLIMail_O365 argument for argument. The string
            ' passed to Invoke alone decides which server operation is called, so it must match
            ' this function's name.
            Dim results() As Object = Me.Invoke("removeCLIExcel_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId})
            ' The reply is returned as a plain string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub removeCLIExcel_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String)
            ' Forwards with a Nothing userState.
            Me.removeCLIExcel_O365Async(webserviceKey, userName, userPassword, userLanguage, fileId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub removeCLIExcel_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal fileId As String, ByVal userState As Object)
            ' Creates the removeCLIExcel_O365 callback delegate only once per proxy instance.
            If (Me.removeCLIExcel_O365OperationCompleted Is Nothing) Then
                Me.removeCLIExcel_O365OperationCompleted = AddressOf Me.OnremoveCLIExcel_O365OperationCompleted
            End If
            ' The five arguments mirror the synchronous removeCLIExcel_O365 in order.
            Me.InvokeAsync("removeCLIExcel_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, fileId}, Me.removeCLIExcel_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OnremoveCLIExcel_O365OperationCompleted(ByVal arg As Object)
            ' The handler is skipped entirely when nobody subscribes to
            ' removeCLIExcel_O365Completed.
            If (Not (Me.removeCLIExcel_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are wrapped unchanged.
                RaiseEvent removeCLIExcel_O365Completed(Me, New removeCLIExcel_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCLIMailMatterIdByTag_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCLIMailMatterIdByTag_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosTag As String) As String
            ' dosTag is passed through exactly as given. The matter id comes back as a string
            ' rather than a number, so any numeric use has to parse it.
            Dim results() As Object = Me.Invoke("getCLIMailMatterIdByTag_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, dosTag})
            ' A missing id in the reply gives Nothing here rather than an exception.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCLIMailMatterIdByTag_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosTag As String)
            ' Forwards with Nothing as userState.
            Me.getCLIMailMatterIdByTag_O365Async(webserviceKey, userName, userPassword, userLanguage, dosTag, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCLIMailMatterIdByTag_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal dosTag As String, ByVal userState As Object)
            ' One delegate per operation: this field serves only
            ' getCICLIMailMatterIdByTag_O365Async calls.
            If (Me.getCLIMailMatterIdByTag_O365OperationCompleted Is Nothing) Then
                Me.getCLIMailMatterIdByTag_O365OperationCompleted = AddressOf Me.OngetCLIMailMatterIdByTag_O365OperationCompleted
            End If
            ' dosTag travels in the fifth position, as in the synchronous call.
            Me.InvokeAsync("getCLIMailMatterIdByTag_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, dosTag}, Me.getCLIMailMatterIdByTag_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OngetCLIMailMatterIdByTag_O365OperationCompleted(ByVal arg As Object)
            ' Skips building event args when getCLIMailMatterIdByTag_O365Completed has no handler.
            If (Not (Me.getCLIMailMatterIdByTag_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The matter id string is carried inside the Results array of the new event args.
                RaiseEvent getCLIMailMatterIdByTag_O365Completed(Me, New getCLIMailMatterIdByTag_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/deleteAgendaByExchangeId_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteAgendaByExchangeId_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String) As String
            ' exchangeId is the only item-specific argument. The reply string is returned as
            ' received.
            Dim results() As Object = Me.Invoke("deleteAgendaByExchangeId_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId})
            ' Nothing is returned as-is when the server sends no string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteAgendaByExchangeId_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String)
            ' Forwards with Nothing as userState.
            Me.deleteAgendaByExchangeId_O365Async(webserviceKey, userName, userPassword, userLanguage, exchangeId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteAgendaByExchangeId_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal userState As Object)
            ' Lazily binds the completion callback for deleteAgendaByExchangeId_O365.
            If (Me.deleteAgendaByExchangeId_O365OperationCompleted Is Nothing) Then
                Me.deleteAgendaByExchangeId_O365OperationCompleted = AddressOf Me.OndeleteAgendaByExchangeId_O365OperationCompleted
            End If
            ' exchangeId must stay fifth so it lines up with the service method's parameter list.
            Me.InvokeAsync("deleteAgendaByExchangeId_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId}, Me.deleteAgendaByExchangeId_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteAgendaByExchangeId_O365OperationCompleted(ByVal arg As Object)
            ' When there is no subscriber, the outcome of the delete is discarded.
            If (Not (Me.deleteAgendaByExchangeId_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Any failure is visible to handlers only through the Error property passed here.
                RaiseEvent deleteAgendaByExchangeId_O365Completed(Me, New deleteAgendaByExchangeId_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateAgendaByExchangeId_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateAgendaByExchangeId_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer) As String
            ' Ten arguments go out in declaration order. startDate and endDate are written by
            ' XmlSerializer as dateTime values, so their DateTimeKind decides whether a time
            ' offset is included. itemType, taskStatus and taskPrio travel as plain integers with
            ' no range check on this side.
            Dim results() As Object = Me.Invoke("updateAgendaByExchangeId_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio})
            ' The reply string is returned without inspection.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateAgendaByExchangeId_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer)
            ' Forwards all ten arguments plus a Nothing userState.
            Me.updateAgendaByExchangeId_O365Async(webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateAgendaByExchangeId_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal userState As Object)
            ' Creates the updateAgendaByExchangeId_O365 callback the first time an async update is
            ' started.
            If (Me.updateAgendaByExchangeId_O365OperationCompleted Is Nothing) Then
                Me.updateAgendaByExchangeId_O365OperationCompleted = AddressOf Me.OnupdateAgendaByExchangeId_O365OperationCompleted
            End If
            ' The array order must match the synchronous call exactly: exchangeId, startDate,
            ' endDate, itemType, taskStatus, taskPrio after the four common values.
            Me.InvokeAsync("updateAgendaByExchangeId_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio}, Me.updateAgendaByExchangeId_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateAgendaByExchangeId_O365OperationCompleted(ByVal arg As Object)
            ' No handler attached means no event args are built for this update.
            If (Not (Me.updateAgendaByExchangeId_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the framework's outcome through in
                ' updateAgendaByExchangeId_O365CompletedEventArgs.
                RaiseEvent updateAgendaByExchangeId_O365Completed(Me, New updateAgendaByExchangeId_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateAgendaByExchangeIdV2_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateAgendaByExchangeIdV2_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String) As String
            ' Identical to updateAgendaByExchangeId_O365 with location added as an eleventh
            ' argument and sent to its own SOAP action. Because location comes last, the first ten
            ' positions match the older operation.
            Dim results() As Object = Me.Invoke("updateAgendaByExchangeIdV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location})
            ' The reply string is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateAgendaByExchangeIdV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String)
            ' Forwards eleven arguments plus a Nothing userState.
            Me.updateAgendaByExchangeIdV2_O365Async(webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateAgendaByExchangeIdV2_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal userState As Object)
            ' Separate delegate field for the V2 update, so V2 completions never reach the V1
            ' handler.
            If (Me.updateAgendaByExchangeIdV2_O365OperationCompleted Is Nothing) Then
                Me.updateAgendaByExchangeIdV2_O365OperationCompleted = AddressOf Me.OnupdateAgendaByExchangeIdV2_O365OperationCompleted
            End If
            ' location is the last element before the callback and userState, matching the
            ' synchronous V2 call.
            Me.InvokeAsync("updateAgendaByExchangeIdV2_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location}, Me.updateAgendaByExchangeIdV2_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateAgendaByExchangeIdV2_O365OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler subscribes to updateAgendaByExchangeIdV2_O365Completed.
            If (Not (Me.updateAgendaByExchangeIdV2_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome in the V2-specific event args.
                RaiseEvent updateAgendaByExchangeIdV2_O365Completed(Me, New updateAgendaByExchangeIdV2_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/updateAgendaByExchangeIdV3_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateAgendaByExchangeIdV3_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal timeZone As Integer) As String
            ' Adds timeZone as an integer after location, making twelve arguments. The three
            ' update operations differ only in these trailing parameters and their action names.
            Dim results() As Object = Me.Invoke("updateAgendaByExchangeIdV3_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, timeZone})
            ' Element 0 is read as a string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateAgendaByExchangeIdV3_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal timeZone As Integer)
            ' Forwards all twelve arguments with a Nothing userState.
            Me.updateAgendaByExchangeIdV3_O365Async(webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, timeZone, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateAgendaByExchangeIdV3_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal exchangeId As String, ByVal startDate As Date, ByVal endDate As Date, ByVal itemType As Integer, ByVal taskStatus As Integer, ByVal taskPrio As Integer, ByVal location As String, ByVal timeZone As Integer, ByVal userState As Object)
            ' Lazily creates the V3 completion delegate.
            If (Me.updateAgendaByExchangeIdV3_O365OperationCompleted Is Nothing) Then
                Me.updateAgendaByExchangeIdV3_O365OperationCompleted = AddressOf Me.OnupdateAgendaByExchangeIdV3_O365OperationCompleted
            End If
            ' timeZone is the twelfth and final element; moving it would misalign it with the
            ' service method's parameters.
            Me.InvokeAsync("updateAgendaByExchangeIdV3_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, exchangeId, startDate, endDate, itemType, taskStatus, taskPrio, location, timeZone}, Me.updateAgendaByExchangeIdV3_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateAgendaByExchangeIdV3_O365OperationCompleted(ByVal arg As Object)
            ' The V3 event is raised only when a handler is attached.
            If (Not (Me.updateAgendaByExchangeIdV3_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState into the V3 event args.
                RaiseEvent updateAgendaByExchangeIdV3_O365Completed(Me, New updateAgendaByExchangeIdV3_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/checkLogin_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkLogin_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String) As String
            ' checkLogin_O365 sends only three values and no userLanguage, so its array has three
            ' elements, unlike the other operations.
            Dim results() As Object = Me.Invoke("checkLogin_O365", New Object() {webserviceKey, userName, userPassword})
            ' The login check result is a string; this code does not interpret it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkLogin_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String)
            ' Forwards the three credentials with a Nothing userState.
            Me.checkLogin_O365Async(webserviceKey, userName, userPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub checkLogin_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userState As Object)
            ' Creates the login callback once and reuses it on later checks.
            If (Me.checkLogin_O365OperationCompleted Is Nothing) Then
                Me.checkLogin_O365OperationCompleted = AddressOf Me.OncheckLogin_O365OperationCompleted
            End If
            ' The three-element array must match the three parameters of the synchronous
            ' checkLogin_O365.
            Me.InvokeAsync("checkLogin_O365", New Object() {webserviceKey, userName, userPassword}, Me.checkLogin_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OncheckLogin_O365OperationCompleted(ByVal arg As Object)
            ' When nothing listens to checkLogin_O365Completed, the login outcome is dropped.
            If (Not (Me.checkLogin_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers see an authentication or transport failure only through Error.
                RaiseEvent checkLogin_O365Completed(Me, New checkLogin_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getCICUserId_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCICUserId_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer) As Integer
            ' This is the only operation in this group whose result is read as an Integer.
            Dim results() As Object = Me.Invoke("getCICUserId_O365", New Object() {webserviceKey, userName, userPassword, userLanguage})
            ' CType unboxes the value. If element 0 were Nothing, VB's conversion would yield 0,
            ' so a missing value and an id of 0 look the same to callers.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCICUserId_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer)
            ' Forwards with Nothing as userState.
            Me.getCICUserId_O365Async(webserviceKey, userName, userPassword, userLanguage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCICUserId_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal userState As Object)
            ' Lazily binds the callback that raises getCICUserId_O365Completed.
            If (Me.getCICUserId_O365OperationCompleted Is Nothing) Then
                Me.getCICUserId_O365OperationCompleted = AddressOf Me.OngetCICUserId_O365OperationCompleted
            End If
            ' Four arguments, as in the synchronous call.
            Me.InvokeAsync("getCICUserId_O365", New Object() {webserviceKey, userName, userPassword, userLanguage}, Me.getCICUserId_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OngetCICUserId_O365OperationCompleted(ByVal arg As Object)
            ' Skips raising when the event has no subscribers.
            If (Not (Me.getCICUserId_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The boxed integer stays in Results until the event args read it.
                RaiseEvent getCICUserId_O365Completed(Me, New getCICUserId_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/getElbeTroTaskLog_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getElbeTroTaskLog_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer) As System.Data.DataSet
            ' Returns a DataSet deserialized from the response. type is forwarded unchanged as the
            ' fifth argument.
            Dim results() As Object = Me.Invoke("getElbeTroTaskLog_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, type})
            ' This is a reference conversion, so a Nothing result stays Nothing; callers must
            ' check it before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getElbeTroTaskLog_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer)
            ' Forwards with Nothing as userState.
            Me.getElbeTroTaskLog_O365Async(webserviceKey, userName, userPassword, userLanguage, type, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getElbeTroTaskLog_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal type As Integer, ByVal userState As Object)
            ' Creates the task-log callback delegate once per proxy instance.
            If (Me.getElbeTroTaskLog_O365OperationCompleted Is Nothing) Then
                Me.getElbeTroTaskLog_O365OperationCompleted = AddressOf Me.OngetElbeTroTaskLog_O365OperationCompleted
            End If
            ' type stays fifth, matching the synchronous getElbeTroTaskLog_O365.
            Me.InvokeAsync("getElbeTroTaskLog_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, type}, Me.getElbeTroTaskLog_O365OperationCompleted, userState)
        End Sub
        
        Private Sub OngetElbeTroTaskLog_O365OperationCompleted(ByVal arg As Object)
            ' Without a handler, the returned DataSet is discarded.
            If (Not (Me.getElbeTroTaskLog_O365CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet travels in the Results array of the new event args.
                RaiseEvent getElbeTroTaskLog_O365Completed(Me, New getElbeTroTaskLog_O365CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ciceroweb.org/deleteElbeTroTaskLogItem_O365", RequestNamespace:="http://ciceroweb.org/", ResponseNamespace:="http://ciceroweb.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteElbeTroTaskLogItem_O365(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal taskLogId As Integer) As Boolean
            ' The result is read as a Boolean. A Nothing element would convert to False under VB's
            ' CType rules, which cannot be told apart from a False reply.
            Dim results() As Object = Me.Invoke("deleteElbeTroTaskLogItem_O365", New Object() {webserviceKey, userName, userPassword, userLanguage, taskLogId})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteElbeTroTaskLogItem_O365Async(ByVal webserviceKey As String, ByVal userName As String, ByVal userPassword As String, ByVal userLanguage As Integer, ByVal taskLogId As Integer)
            ' Forwards with Nothing as userState to the overload that takes one, so the matching
            ' completed event reports UserState as Nothing.
            Me.deleteElbeTroTaskLogItem_O365Async(webserviceKey, userName, userPassword, userLanguage, taskLogId, Nothing)
        End Sub
        
    End Class
    
End Namespace
