Option Strict On
Option Explicit On


Namespace srvFileTransfer
    
    ''' <summary>
    ''' SOAP client for the file-exchange service. Each public method maps to one service operation
    ''' with wrapped literal parameters, so parameter names, order and namespace must match the
    ''' service contract exactly. Renaming or reordering them breaks serialization without any
    ''' compile error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FileTransferV1Binding", [Namespace]:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/")>  _
    Public Class FileTransferV1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks are created on the first async call of each operation and reused
        ''' for every later call of that operation.
        ''' </summary>
        Private checkProcessesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Pairs with OncheckUploadOperationCompleted. Each of these five fields must point at its
        ''' own operation's handler, or completions would raise the wrong operation's event.
        ''' </summary>
        Private checkUploadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays Nothing until downloadAsync is called for the first time on this instance.
        ''' </summary>
        Private downloadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set only inside getFilesForDownloadAsync, so the synchronous getFilesForDownload never
        ''' reads or writes it.
        ''' </summary>
        Private getFilesForDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set only inside uploadAsync. The delegate is bound to this instance, so two clients
        ''' never share one.
        ''' </summary>
        Private uploadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor switched on default credentials by itself for a local
        ''' endpoint. Any assignment through UseDefaultCredentials sets it to True.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The address comes from application settings. A local endpoint (host localhost, port 1024
        ''' or above) gets the current Windows credentials automatically and is marked as not
        ''' explicit, so the Url setter can withdraw them later.
        ''' </summary>
        Public Sub New()
            ' Runs the base SoapHttpClientProtocol constructor first, so the base Url and
            ' credential properties are ready before the configured address is assigned below.
            MyBase.New
            ' Assigns through the shadowed Url setter further down, so its local-to-remote check
            ' already runs here, while useDefaultCredentialsSetExplicitly still holds its default
            ' False.
            Me.Url = My.MySettings.Default.Cyrania_CDRom_Cuestionarios_Negocio_srvFileTransfer_FileTransferV1
            ' New Uri inside this check throws UriFormatException if the configured address is not
            ' an absolute URI, so a malformed setting fails here at construction.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Goes through the shadowed UseDefaultCredentials setter, which also sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local address leaves UseDefaultCredentials at the base value. Marking it
                ' explicit keeps later Url changes from touching credentials at all.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving from a local endpoint to a non-local one drops
        ''' credentials that were granted automatically. Credentials set explicitly by the caller
        ''' are left untouched.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the flag stays False. Credentials are
                    ' not switched back on if the address later returns to a local one, since this
                    ' setter only ever turns them off.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Must stay after the check, because the check reads the old address through
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, marks the choice as explicit, and the Url
        ''' setter will never reset it afterwards.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Assigning False counts as explicit too, so from here on neither the constructor
                ' rule nor the Url setter affects credentials.
                MyBase.UseDefaultCredentials = value
                ' Only the constructor writes False to this flag. Once it is True, nothing in this
                ' class clears it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' InvokeAsync posts completions through an AsyncOperation, so where a synchronization
        ''' context exists, such as a Windows Forms UI, handlers run on the thread that started the
        ''' call.
        ''' </summary>
        Public Event checkProcessesCompleted As checkProcessesCompletedEventHandler
        
        ''' <summary>
        ''' Handlers get the Boolean result plus the description and notificationType values that
        ''' the synchronous checkUpload returns through ByRef parameters.
        ''' </summary>
        Public Event checkUploadCompleted As checkUploadCompletedEventHandler
        
        ''' <summary>
        ''' Handlers get the file bytes in e.Result, and the fileName and reference outputs as
        ''' separate properties.
        ''' </summary>
        Public Event downloadCompleted As downloadCompletedEventHandler
        
        ''' <summary>
        ''' Handlers get the fileInfo array in e.Result. This operation has no further output
        ''' values.
        ''' </summary>
        Public Event getFilesForDownloadCompleted As getFilesForDownloadCompletedEventHandler
        
        ''' <summary>
        ''' Handlers get the reference string in e.Result and the description output separately.
        ''' </summary>
        Public Event uploadCompleted As uploadCompletedEventHandler
        
        ''' <summary>
        ''' The empty first argument sends an empty SOAPAction. Wrapped style puts the request
        ''' inside an element named checkProcesses in the request namespace, so the method name
        ''' itself is part of the contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", ResponseNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkProcesses() As <System.Xml.Serialization.XmlElementAttribute("processes", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)> String()
            ' No request parameters. results(0) is the "processes" array, which is nullable, so
            ' callers must allow for Nothing.
            Dim results() As Object = Me.Invoke("checkProcesses", New Object(-1) {})
            ' Reached only when Invoke returned normally. A SOAP fault from the service is thrown
            ' by Invoke as a SoapException instead.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so calls made through this overload cannot be told apart by
        ''' e.UserState.
        ''' </summary>
        Public Overloads Sub checkProcessesAsync()
            Me.checkProcessesAsync(Nothing)
        End Sub
        
        Public Overloads Sub checkProcessesAsync(ByVal userState As Object)
            If (Me.checkProcessesOperationCompleted Is Nothing) Then
                Me.checkProcessesOperationCompleted = AddressOf Me.OncheckProcessesOperationCompleted
            End If
            ' Returns at once. The processes array reaches the caller only through
            ' checkProcessesCompleted, with userState handed back as e.UserState.
            Me.InvokeAsync("checkProcesses", New Object(-1) {}, Me.checkProcessesOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckProcessesOperationCompleted(ByVal arg As Object)
            ' With no handler subscribed, the completion is discarded, including any error or
            ' cancellation.
            If (Not (Me.checkProcessesCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this callback an InvokeCompletedEventArgs, so the cast holds.
                ' Its Results array is passed on whole, so the event args read the same positions
                ' as the synchronous method.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes this client as sender, so one handler can serve several FileTransferV1
                ' instances and still tell them apart.
                RaiseEvent checkProcessesCompleted(Me, New checkProcessesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Each parameter element is Unqualified, so process and locale are written without a
        ''' namespace inside the namespaced checkUpload wrapper. Changing Form changes the XML the
        ''' service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", ResponseNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkUpload(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal process As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal locale As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef description As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef notificationType As String) As <System.Xml.Serialization.XmlElementAttribute("result", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Boolean
            ' The argument array must follow the service's parameter order. The ByRef values are
            ' output only: what the caller passes in is never sent, and they are filled from
            ' results(1) and results(2) in declared order.
            Dim results() As Object = Me.Invoke("checkUpload", New Object() {process, locale})
            ' Positions follow the response elements result, description and notificationType.
            ' Example: a response of true, "d", "n" gives results = {True, "d", "n"}, so
            ' description becomes "d" and notificationType becomes "n".
            description = CType(results(1),String)
            notificationType = CType(results(2),String)
            ' If results(0) were Nothing, VB's CType would turn it into False rather than throw.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same as the overload below, with userState Nothing.
        ''' </summary>
        Public Overloads Sub checkUploadAsync(ByVal process As String, ByVal locale As String)
            Me.checkUploadAsync(process, locale, Nothing)
        End Sub
        
        Public Overloads Sub checkUploadAsync(ByVal process As String, ByVal locale As String, ByVal userState As Object)
            If (Me.checkUploadOperationCompleted Is Nothing) Then
                Me.checkUploadOperationCompleted = AddressOf Me.OncheckUploadOperationCompleted
            End If
            ' Sends only process and locale. description and notificationType come back later
            ' through the checkUploadCompleted event args, not through arguments.
            Me.InvokeAsync("checkUpload", New Object() {process, locale}, Me.checkUploadOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckUploadOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkUploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds result, description and notificationType in that order, and
                ' checkUploadCompletedEventArgs reads them by index.
                RaiseEvent checkUploadCompleted(Me, New checkUploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' fileData is declared base64Binary, so XmlSerializer decodes the base64 text of the
        ''' response into the Byte array returned below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", ResponseNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function download(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal process As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal identifier As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal locale As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef fileName As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef reference As String) As <System.Xml.Serialization.XmlElementAttribute("fileData", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", IsNullable:=true)> Byte()
            ' fileData is nullable, so the returned array may be Nothing. fileName and reference
            ' are filled from the response, not sent.
            Dim results() As Object = Me.Invoke("download", New Object() {process, identifier, locale})
            ' fileName and reference sit at positions 1 and 2. Swapping the two indexes would
            ' still compile and would silently exchange the values.
            fileName = CType(results(1),String)
            reference = CType(results(2),String)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Same as the overload below, with userState Nothing.
        ''' </summary>
        Public Overloads Sub downloadAsync(ByVal process As String, ByVal identifier As String, ByVal locale As String)
            Me.downloadAsync(process, identifier, locale, Nothing)
        End Sub
        
        Public Overloads Sub downloadAsync(ByVal process As String, ByVal identifier As String, ByVal locale As String, ByVal userState As Object)
            If (Me.downloadOperationCompleted Is Nothing) Then
                Me.downloadOperationCompleted = AddressOf Me.OndownloadOperationCompleted
            End If
            ' Sends process, identifier and locale in the service's order. The bytes, name and
            ' reference arrive only through downloadCompleted.
            Me.InvokeAsync("download", New Object() {process, identifier, locale}, Me.downloadOperationCompleted, userState)
        End Sub
        
        Private Sub OndownloadOperationCompleted(ByVal arg As Object)
            If (Not (Me.downloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results carries fileData, fileName and reference in that order, matching the
                ' indexes downloadCompletedEventArgs reads.
                RaiseEvent downloadCompleted(Me, New downloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", ResponseNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getFilesForDownload(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal process As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal locale As String) As <System.Xml.Serialization.XmlElementAttribute("files", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> fileInfo()
            ' XmlElementAttribute on an array return means each repeated files element in the
            ' response becomes one fileInfo, with no wrapper element around them.
            Dim results() As Object = Me.Invoke("getFilesForDownload", New Object() {process, locale})
            Return CType(results(0),fileInfo())
        End Function
        
        ''' <summary>
        ''' Same as the overload below, with userState Nothing.
        ''' </summary>
        Public Overloads Sub getFilesForDownloadAsync(ByVal process As String, ByVal locale As String)
            Me.getFilesForDownloadAsync(process, locale, Nothing)
        End Sub
        
        Public Overloads Sub getFilesForDownloadAsync(ByVal process As String, ByVal locale As String, ByVal userState As Object)
            If (Me.getFilesForDownloadOperationCompleted Is Nothing) Then
                Me.getFilesForDownloadOperationCompleted = AddressOf Me.OngetFilesForDownloadOperationCompleted
            End If
            ' Returns at once. The array arrives later as e.Result of
            ' getFilesForDownloadCompleted.
            Me.InvokeAsync("getFilesForDownload", New Object() {process, locale}, Me.getFilesForDownloadOperationCompleted, userState)
        End Sub
        
        Private Sub OngetFilesForDownloadOperationCompleted(ByVal arg As Object)
            If (Not (Me.getFilesForDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds only the files array at index 0.
                RaiseEvent getFilesForDownloadCompleted(Me, New getFilesForDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' fileData is marked IsNullable, so passing Nothing sends an element flagged xsi:nil
        ''' rather than leaving the element out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", ResponseNamespace:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function upload(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal process As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", IsNullable:=true)> ByVal fileData() As Byte, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal locale As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal notificationAddress As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByRef description As String) As <System.Xml.Serialization.XmlElementAttribute("reference", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' The whole file is held in memory and sent base64-encoded in the SOAP body, which
            ' grows it by a third. A 3 MB file becomes about 4 MB of request text.
            Dim results() As Object = Me.Invoke("upload", New Object() {fileName, process, fileData, locale, notificationAddress})
            ' description is output only and is filled from the response.
            description = CType(results(1),String)
            ' The returned string is the response element named reference.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Same as the overload below, with userState Nothing.
        ''' </summary>
        Public Overloads Sub uploadAsync(ByVal fileName As String, ByVal process As String, ByVal fileData() As Byte, ByVal locale As String, ByVal notificationAddress As String)
            Me.uploadAsync(fileName, process, fileData, locale, notificationAddress, Nothing)
        End Sub
        
        Public Overloads Sub uploadAsync(ByVal fileName As String, ByVal process As String, ByVal fileData() As Byte, ByVal locale As String, ByVal notificationAddress As String, ByVal userState As Object)
            If (Me.uploadOperationCompleted Is Nothing) Then
                Me.uploadOperationCompleted = AddressOf Me.OnuploadOperationCompleted
            End If
            ' The argument order must match the synchronous upload call: fileName, process,
            ' fileData, locale, notificationAddress.
            Me.InvokeAsync("upload", New Object() {fileName, process, fileData, locale, notificationAddress}, Me.uploadOperationCompleted, userState)
        End Sub
        
        Private Sub OnuploadOperationCompleted(ByVal arg As Object)
            If (Not (Me.uploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds reference, then description, read by uploadCompletedEventArgs at
                ' indexes 0 and 1.
                RaiseEvent uploadCompleted(Me, New uploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only the pending call that was started with this same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' After cancellation the completion event still fires if a handler is attached, with
            ' Cancelled set to True, so reading Result there throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Nothing returns False. Any other string must be an absolute URI, or New Uri throws.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' One entry of the getFilesForDownload result. The date is kept as the text received, and
    ''' nothing here parses or validates it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/")>  _
    Public Class fileInfo
        
        ''' <summary>
        ''' Plain storage. XmlSerializer reads and writes the public properties below, not these
        ''' private fields.
        ''' </summary>
        Private fileNameField As String
        
        Private processField As String
        
        Private dateField As String
        
        Private identifierField As String
        
        ''' <summary>
        ''' The element name is taken from the property name, so renaming fileName would leave the
        ''' value Nothing after deserialization, with no error.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property fileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unqualified like the other three properties, so the child elements carry no namespace
        ''' inside the namespaced fileInfo element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property process() As String
            Get
                Return Me.processField
            End Get
            Set
                Me.processField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the VB keyword Date. The XML element name stays date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property [date]() As String
            Get
                Return Me.dateField
            End Get
            Set
                Me.dateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as text. Nothing here checks its format.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property identifier() As String
            Get
                Return Me.identifierField
            End Get
            Set
                Me.identifierField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Signature of the checkProcessesCompleted event. sender is the FileTransferV1 that made the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub checkProcessesCompletedEventHandler(ByVal sender As Object, ByVal e As checkProcessesCompletedEventArgs)
    
    ''' <summary>
    ''' Wraps one checkProcesses completion. Error, Cancelled and UserState come from the
    ''' AsyncCompletedEventArgs base.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class checkProcessesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response values, in the same order the synchronous method reads them.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the client's completion callbacks, can
        ''' create these.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the given array itself. Result indexes into it on each read.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                ' Throws if the call failed or was cancelled: the error is wrapped in
                ' TargetInvocationException, and cancellation raises InvalidOperationException.
                ' Check Error and Cancelled first to avoid the exception.
                Me.RaiseExceptionIfNecessary
                ' The array may be Nothing even on success, because the processes element is
                ' nullable.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Signature of the checkUploadCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub checkUploadCompletedEventHandler(ByVal sender As Object, ByVal e As checkUploadCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class checkUploadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds result, description and notificationType at indexes 0 to 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' All three properties run the same check, so reading any of them after a failure
                ' throws.
                Me.RaiseExceptionIfNecessary
                ' Index 0 is the Boolean result element. A Nothing there would convert to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property description() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 is the description output of the synchronous checkUpload.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property notificationType() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 is the notificationType output.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Signature of the downloadCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub downloadCompletedEventHandler(ByVal sender As Object, ByVal e As downloadCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class downloadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds fileData, fileName and reference at indexes 0 to 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                ' The byte array may be Nothing even on success, because the response element is
                ' nullable.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte())
            End Get
        End Property
        
        Public ReadOnly Property fileName() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 matches the fileName output of the synchronous download.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property reference() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2 matches the reference output.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Signature of the getFilesForDownloadCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub getFilesForDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As getFilesForDownloadCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getFilesForDownloadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0, the files array, is ever read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As fileInfo()
            Get
                Me.RaiseExceptionIfNecessary
                ' Each element is one fileInfo, deserialized from a repeated files element.
                Return CType(Me.results(0),fileInfo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Signature of the uploadCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub uploadCompletedEventHandler(ByVal sender As Object, ByVal e As uploadCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class uploadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reference at index 0 and description at index 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Result is the reference string returned by upload. description comes from
                ' results(1).
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property description() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 is the description output of the synchronous upload.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
End Namespace
