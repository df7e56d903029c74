' Wraps a remote SOAP service as a client proxy. Each remote operation gets a blocking method, two
' asynchronous starter overloads and a private completion handler. A blocking call packs its
' arguments into an object array in parameter order, hands it to the base class Invoke with the
' operation name, and casts the first returned element to the declared result type. An
' asynchronous call sends the same array through InvokeAsync with a cached SendOrPostCallback;
' when the exchange ends, that callback wraps the outcome in a typed event argument and raises the
' matching public Completed event. The only state shared between calls is those cached callbacks
' and one flag that decides whether changing Url may switch default credentials back off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.genealogy.gov
    
    ''' <summary>
    ''' The XmlInclude entry lets the XML serializer recognise GovItem instances where the contract
    ''' only names a more general type, so such values can be read and written. The binding name and
    ''' namespace given here are the ones the SOAP requests are issued under. DebuggerStepThrough
    ''' makes the debugger step over this class's members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ComplexServicePortTypeServiceSoapBinding", [Namespace]:="http://gov.genealogy.net/ws"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GovItem))>  _
    Public Class ComplexServicePortTypeService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the asynchronous form of this operation. It stays Nothing until
        ''' the first asynchronous call and is then reused. Every other OperationCompleted field
        ''' below follows the same lazy pattern for its own operation.
        ''' </summary>
        Private getParentObjectWithTypeAtDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getChildObjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getNameAtDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchByBoundingBoxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchDescendantsByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTypeDescriptionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchDescendantsByTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchByNameAndTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchDescendantsByTypeAtDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private lookupObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private listTopLevelObjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkObjectIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchRelatedByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getObjectByExternalIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPositionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getRecordsForObjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchDescendantsByNameLanguageOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials counts as fixed. It is set to True by a caller, or
        ''' by the constructor for a non-local starting address. While it is False, the Url setter
        ''' may still switch default credentials off when the address moves away from a local one.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The initial address comes from the application settings. It is assigned through the
            ' shadowing Url property below, so that property's credential rule also applies to
            ' this first assignment.
            Me.Url = Global.GovCheck.My.MySettings.Default.GovCheck_net_genealogy_gov_ComplexServicePortTypeService
            ' A localhost address on a port of 1024 or above turns default credentials on.
            ' Example: an address on localhost port 8080 enables them. The same host on port 80,
            ' or any other host name, takes the Else branch and leaves the base setting as it was.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This line must come after the one above. Assigning through the shadowing
                ' UseDefaultCredentials property sets the flag to True, and this resets it to
                ' False. The credentials then count as automatic, so a later move to a non-local
                ' Url can undo them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any non-local starting address the flag is fixed at True, so later Url
                ' changes never touch UseDefaultCredentials on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that address changes can adjust default credentials. Because it
        ''' shadows rather than overrides, code that sets Url through a reference typed as the base
        ''' class skips this logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current address is local, credentials were turned
                ' on automatically, and the new address is not local. Example: constructed for
                ' localhost port 8080 (credentials on, flag False), then pointed at a remote host,
                ' default credentials are switched off. Pointing it at another localhost port of
                ' 1024 or above leaves them on. AndAlso means the new value is parsed only when
                ' the first two tests pass.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays False. Going
                    ' through the shadowing property would mark the credentials as set by a
                    ' caller.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base address is replaced only after the check, because the check reads the
                ' old address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the value already in effect, marks the choice as explicit. After
        ''' that, the Url setter never changes it again.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event getParentObjectWithTypeAtDateCompleted As getParentObjectWithTypeAtDateCompletedEventHandler
        
        '''<remarks/>
        Public Event getChildObjectsCompleted As getChildObjectsCompletedEventHandler
        
        '''<remarks/>
        Public Event getNameAtDateCompleted As getNameAtDateCompletedEventHandler
        
        '''<remarks/>
        Public Event getObjectCompleted As getObjectCompletedEventHandler
        
        '''<remarks/>
        Public Event searchByBoundingBoxCompleted As searchByBoundingBoxCompletedEventHandler
        
        '''<remarks/>
        Public Event searchDescendantsByNameCompleted As searchDescendantsByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event getTypeDescriptionCompleted As getTypeDescriptionCompletedEventHandler
        
        '''<remarks/>
        Public Event searchDescendantsByTypeCompleted As searchDescendantsByTypeCompletedEventHandler
        
        '''<remarks/>
        Public Event searchByNameAndTypeCompleted As searchByNameAndTypeCompletedEventHandler
        
        '''<remarks/>
        Public Event searchDescendantsByTypeAtDateCompleted As searchDescendantsByTypeAtDateCompletedEventHandler
        
        '''<remarks/>
        Public Event lookupObjectCompleted As lookupObjectCompletedEventHandler
        
        '''<remarks/>
        Public Event listTopLevelObjectsCompleted As listTopLevelObjectsCompletedEventHandler
        
        '''<remarks/>
        Public Event checkObjectIdCompleted As checkObjectIdCompletedEventHandler
        
        '''<remarks/>
        Public Event searchByNameCompleted As searchByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event searchRelatedByNameCompleted As searchRelatedByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event getObjectByExternalIdCompleted As getObjectByExternalIdCompletedEventHandler
        
        '''<remarks/>
        Public Event getSourceCompleted As getSourceCompletedEventHandler
        
        '''<remarks/>
        Public Event getPositionsCompleted As getPositionsCompletedEventHandler
        
        '''<remarks/>
        Public Event getRecordsForObjectCompleted As getRecordsForObjectCompletedEventHandler
        
        '''<remarks/>
        Public Event searchDescendantsByNameLanguageCompleted As searchDescendantsByNameLanguageCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getParentObjectWithTypeAtDate(childId As String, <System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/ws", IsNullable:=false)> ByVal interestingTypes() As Integer, julianDate As Integer) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' Invoke finds this method by name to read its SoapRpc and XML attributes. It pairs
            ' each array element with the method parameter at the same position, sends the
            ' request, and returns the response values; element 0 holds the element named out.
            ' interestingTypes is written as an integer array whose items are declared
            ' non-nullable, and julianDate is sent as a plain integer. A SOAP fault returned by
            ' the server surfaces here as an exception.
            Dim results() As Object = Me.Invoke("getParentObjectWithTypeAtDate", New Object() {childId, interestingTypes, julianDate})
            ' Only the first response value is used. Any further values Invoke returns are ignored
            ' by this method.
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getParentObjectWithTypeAtDateAsync(childId As String, interestingTypes() As Integer, julianDate As Integer)
            ' The short overload passes Nothing as userState. The completion event then reports
            ' Nothing as its UserState, so overlapping calls started this way cannot be told apart
            ' by it.
            Me.getParentObjectWithTypeAtDateAsync(childId, interestingTypes, julianDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getParentObjectWithTypeAtDateAsync(childId As String, interestingTypes() As Integer, julianDate As Integer, userState As Object)
            ' The delegate is created once per instance and cached in the field, so every later
            ' asynchronous call of this operation shares one callback.
            If (Me.getParentObjectWithTypeAtDateOperationCompleted Is Nothing) Then
                Me.getParentObjectWithTypeAtDateOperationCompleted = AddressOf Me.OngetParentObjectWithTypeAtDateOperationCompleted
            End If
            ' InvokeAsync returns at once. When the exchange finishes, the cached callback is
            ' posted with an InvokeCompletedEventArgs as its argument, which the handler below
            ' unpacks. userState travels unchanged to the completion event and is also the key
            ' CancelAsync uses to pick a pending call.
            Me.InvokeAsync("getParentObjectWithTypeAtDate", New Object() {childId, interestingTypes, julianDate}, Me.getParentObjectWithTypeAtDateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetParentObjectWithTypeAtDateOperationCompleted(arg As Object)
            ' Reads the hidden backing field that Visual Basic creates for the event. With no
            ' handler attached, nothing is raised and the outcome, including any error, is
            ' dropped.
            If (Not (Me.getParentObjectWithTypeAtDateCompletedEvent) Is Nothing) Then
                ' SendOrPostCallback types its argument as Object, so it is cast back to the
                ' InvokeCompletedEventArgs that InvokeAsync supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on as they came. The results
                ' array is the same kind of array the blocking method indexes at 0.
                RaiseEvent getParentObjectWithTypeAtDateCompleted(Me, New getParentObjectWithTypeAtDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getChildObjects(itemId As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' Same request path as the first operation, with the item identifier as the only
            ' parameter. The reply is the out array of service objects.
            Dim results() As Object = Me.Invoke("getChildObjects", New Object() {itemId})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getChildObjectsAsync(itemId As String)
            Me.getChildObjectsAsync(itemId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getChildObjectsAsync(itemId As String, userState As Object)
            If (Me.getChildObjectsOperationCompleted Is Nothing) Then
                Me.getChildObjectsOperationCompleted = AddressOf Me.OngetChildObjectsOperationCompleted
            End If
            ' The parameter array holds itemId alone, matching the blocking getChildObjects call
            ' exactly.
            Me.InvokeAsync("getChildObjects", New Object() {itemId}, Me.getChildObjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetChildObjectsOperationCompleted(arg As Object)
            If (Not (Me.getChildObjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getChildObjectsCompleted(Me, New getChildObjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getNameAtDate(itemId As String, julianDate As Integer, preferredLanguage As String) As <System.Xml.Serialization.XmlElementAttribute("out")> String
            ' itemId, julianDate and preferredLanguage are bound by position in that order. The
            ' reply is a single string taken from the out element, not an array.
            Dim results() As Object = Me.Invoke("getNameAtDate", New Object() {itemId, julianDate, preferredLanguage})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getNameAtDateAsync(itemId As String, julianDate As Integer, preferredLanguage As String)
            Me.getNameAtDateAsync(itemId, julianDate, preferredLanguage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getNameAtDateAsync(itemId As String, julianDate As Integer, preferredLanguage As String, userState As Object)
            If (Me.getNameAtDateOperationCompleted Is Nothing) Then
                Me.getNameAtDateOperationCompleted = AddressOf Me.OngetNameAtDateOperationCompleted
            End If
            Me.InvokeAsync("getNameAtDate", New Object() {itemId, julianDate, preferredLanguage}, Me.getNameAtDateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetNameAtDateOperationCompleted(arg As Object)
            If (Not (Me.getNameAtDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getNameAtDateCompleted(Me, New getNameAtDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getObject(itemId As String) As <System.Xml.Serialization.XmlElementAttribute("out")> [Object]
            ' Unlike the search operations, the reply here is one service object, so the cast
            ' targets the scalar type.
            Dim results() As Object = Me.Invoke("getObject", New Object() {itemId})
            Return CType(results(0),[Object])
        End Function
        
        '''<remarks/>
        Public Overloads Sub getObjectAsync(itemId As String)
            Me.getObjectAsync(itemId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getObjectAsync(itemId As String, userState As Object)
            If (Me.getObjectOperationCompleted Is Nothing) Then
                Me.getObjectOperationCompleted = AddressOf Me.OngetObjectOperationCompleted
            End If
            Me.InvokeAsync("getObject", New Object() {itemId}, Me.getObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OngetObjectOperationCompleted(arg As Object)
            If (Not (Me.getObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getObjectCompleted(Me, New getObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function searchByBoundingBox(latitude0 As Double, latitude1 As Double, longitude0 As Double, longitude1 As Double) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' The four coordinates go in the order latitude0, latitude1, longitude0, longitude1.
            ' Because Invoke binds by position, swapping entries in this array would send
            ' longitude values under latitude parameter names.
            Dim results() As Object = Me.Invoke("searchByBoundingBox", New Object() {latitude0, latitude1, longitude0, longitude1})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchByBoundingBoxAsync(latitude0 As Double, latitude1 As Double, longitude0 As Double, longitude1 As Double)
            Me.searchByBoundingBoxAsync(latitude0, latitude1, longitude0, longitude1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchByBoundingBoxAsync(latitude0 As Double, latitude1 As Double, longitude0 As Double, longitude1 As Double, userState As Object)
            If (Me.searchByBoundingBoxOperationCompleted Is Nothing) Then
                Me.searchByBoundingBoxOperationCompleted = AddressOf Me.OnsearchByBoundingBoxOperationCompleted
            End If
            ' The asynchronous form must keep the same coordinate order as the blocking call
            ' above.
            Me.InvokeAsync("searchByBoundingBox", New Object() {latitude0, latitude1, longitude0, longitude1}, Me.searchByBoundingBoxOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchByBoundingBoxOperationCompleted(arg As Object)
            If (Not (Me.searchByBoundingBoxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchByBoundingBoxCompleted(Me, New searchByBoundingBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function searchDescendantsByName(parentId As String, childName As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' parentId comes first and childName second; both are strings bound by position.
            Dim results() As Object = Me.Invoke("searchDescendantsByName", New Object() {parentId, childName})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchDescendantsByNameAsync(parentId As String, childName As String)
            Me.searchDescendantsByNameAsync(parentId, childName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchDescendantsByNameAsync(parentId As String, childName As String, userState As Object)
            If (Me.searchDescendantsByNameOperationCompleted Is Nothing) Then
                Me.searchDescendantsByNameOperationCompleted = AddressOf Me.OnsearchDescendantsByNameOperationCompleted
            End If
            Me.InvokeAsync("searchDescendantsByName", New Object() {parentId, childName}, Me.searchDescendantsByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchDescendantsByNameOperationCompleted(arg As Object)
            If (Not (Me.searchDescendantsByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchDescendantsByNameCompleted(Me, New searchDescendantsByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getTypeDescription(typeId As Integer, language As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute("item", [Namespace]:="http://gov.genealogy.net/ws", IsNullable:=false)> String()
            ' typeId is sent as an integer and language as a string. The reply is a string array
            ' whose items are elements named item in the service namespace, declared non-nullable,
            ' unlike the unnamed items of the object arrays.
            Dim results() As Object = Me.Invoke("getTypeDescription", New Object() {typeId, language})
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getTypeDescriptionAsync(typeId As Integer, language As String)
            Me.getTypeDescriptionAsync(typeId, language, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getTypeDescriptionAsync(typeId As Integer, language As String, userState As Object)
            If (Me.getTypeDescriptionOperationCompleted Is Nothing) Then
                Me.getTypeDescriptionOperationCompleted = AddressOf Me.OngetTypeDescriptionOperationCompleted
            End If
            Me.InvokeAsync("getTypeDescription", New Object() {typeId, language}, Me.getTypeDescriptionOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTypeDescriptionOperationCompleted(arg As Object)
            If (Not (Me.getTypeDescriptionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTypeDescriptionCompleted(Me, New getTypeDescriptionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function searchDescendantsByType(parentId As String, childTypes As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' childTypes is a single string here, whereas getParentObjectWithTypeAtDate takes its
            ' types as an integer array.
            Dim results() As Object = Me.Invoke("searchDescendantsByType", New Object() {parentId, childTypes})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchDescendantsByTypeAsync(parentId As String, childTypes As String)
            Me.searchDescendantsByTypeAsync(parentId, childTypes, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchDescendantsByTypeAsync(parentId As String, childTypes As String, userState As Object)
            If (Me.searchDescendantsByTypeOperationCompleted Is Nothing) Then
                Me.searchDescendantsByTypeOperationCompleted = AddressOf Me.OnsearchDescendantsByTypeOperationCompleted
            End If
            Me.InvokeAsync("searchDescendantsByType", New Object() {parentId, childTypes}, Me.searchDescendantsByTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchDescendantsByTypeOperationCompleted(arg As Object)
            If (Not (Me.searchDescendantsByTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchDescendantsByTypeCompleted(Me, New searchDescendantsByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function searchByNameAndType(placename As String, types As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' placename and types are both plain strings, sent in that order.
            Dim results() As Object = Me.Invoke("searchByNameAndType", New Object() {placename, types})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchByNameAndTypeAsync(placename As String, types As String)
            Me.searchByNameAndTypeAsync(placename, types, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchByNameAndTypeAsync(placename As String, types As String, userState As Object)
            If (Me.searchByNameAndTypeOperationCompleted Is Nothing) Then
                Me.searchByNameAndTypeOperationCompleted = AddressOf Me.OnsearchByNameAndTypeOperationCompleted
            End If
            Me.InvokeAsync("searchByNameAndType", New Object() {placename, types}, Me.searchByNameAndTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchByNameAndTypeOperationCompleted(arg As Object)
            If (Not (Me.searchByNameAndTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchByNameAndTypeCompleted(Me, New searchByNameAndTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function searchDescendantsByTypeAtDate(parentId As String, childTypes As String, julianDate As Integer) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' Same parameters as searchDescendantsByType, with julianDate added as a third,
            ' integer parameter.
            Dim results() As Object = Me.Invoke("searchDescendantsByTypeAtDate", New Object() {parentId, childTypes, julianDate})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchDescendantsByTypeAtDateAsync(parentId As String, childTypes As String, julianDate As Integer)
            Me.searchDescendantsByTypeAtDateAsync(parentId, childTypes, julianDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchDescendantsByTypeAtDateAsync(parentId As String, childTypes As String, julianDate As Integer, userState As Object)
            If (Me.searchDescendantsByTypeAtDateOperationCompleted Is Nothing) Then
                Me.searchDescendantsByTypeAtDateOperationCompleted = AddressOf Me.OnsearchDescendantsByTypeAtDateOperationCompleted
            End If
            Me.InvokeAsync("searchDescendantsByTypeAtDate", New Object() {parentId, childTypes, julianDate}, Me.searchDescendantsByTypeAtDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchDescendantsByTypeAtDateOperationCompleted(arg As Object)
            If (Not (Me.searchDescendantsByTypeAtDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchDescendantsByTypeAtDateCompleted(Me, New searchDescendantsByTypeAtDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function lookupObject(placename As String, postalcode As String, country As String, territory As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' The four lookup values are all strings bound by position, so their order in this
            ' array must match the parameter list.
            Dim results() As Object = Me.Invoke("lookupObject", New Object() {placename, postalcode, country, territory})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub lookupObjectAsync(placename As String, postalcode As String, country As String, territory As String)
            Me.lookupObjectAsync(placename, postalcode, country, territory, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub lookupObjectAsync(placename As String, postalcode As String, country As String, territory As String, userState As Object)
            If (Me.lookupObjectOperationCompleted Is Nothing) Then
                Me.lookupObjectOperationCompleted = AddressOf Me.OnlookupObjectOperationCompleted
            End If
            Me.InvokeAsync("lookupObject", New Object() {placename, postalcode, country, territory}, Me.lookupObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnlookupObjectOperationCompleted(arg As Object)
            If (Not (Me.lookupObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent lookupObjectCompleted(Me, New lookupObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function listTopLevelObjects() As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' The operation has no parameters, so an empty array is passed. New Object(-1) {}
            ' declares an upper bound of -1, which gives zero elements.
            Dim results() As Object = Me.Invoke("listTopLevelObjects", New Object(-1) {})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub listTopLevelObjectsAsync()
            Me.listTopLevelObjectsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub listTopLevelObjectsAsync(userState As Object)
            If (Me.listTopLevelObjectsOperationCompleted Is Nothing) Then
                Me.listTopLevelObjectsOperationCompleted = AddressOf Me.OnlistTopLevelObjectsOperationCompleted
            End If
            ' The asynchronous form sends the same empty parameter array.
            Me.InvokeAsync("listTopLevelObjects", New Object(-1) {}, Me.listTopLevelObjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnlistTopLevelObjectsOperationCompleted(arg As Object)
            If (Not (Me.listTopLevelObjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent listTopLevelObjectsCompleted(Me, New listTopLevelObjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function checkObjectId(itemId As String) As <System.Xml.Serialization.XmlElementAttribute("out")> String
            ' The reply is a single string read from the out element; its content is whatever the
            ' service returns for that identifier.
            Dim results() As Object = Me.Invoke("checkObjectId", New Object() {itemId})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkObjectIdAsync(itemId As String)
            Me.checkObjectIdAsync(itemId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub checkObjectIdAsync(itemId As String, userState As Object)
            If (Me.checkObjectIdOperationCompleted Is Nothing) Then
                Me.checkObjectIdOperationCompleted = AddressOf Me.OncheckObjectIdOperationCompleted
            End If
            Me.InvokeAsync("checkObjectId", New Object() {itemId}, Me.checkObjectIdOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckObjectIdOperationCompleted(arg As Object)
            If (Not (Me.checkObjectIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkObjectIdCompleted(Me, New checkObjectIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function searchByName(placename As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' The single-parameter name search, returning the out array of service objects.
            Dim results() As Object = Me.Invoke("searchByName", New Object() {placename})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchByNameAsync(placename As String)
            Me.searchByNameAsync(placename, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchByNameAsync(placename As String, userState As Object)
            If (Me.searchByNameOperationCompleted Is Nothing) Then
                Me.searchByNameOperationCompleted = AddressOf Me.OnsearchByNameOperationCompleted
            End If
            Me.InvokeAsync("searchByName", New Object() {placename}, Me.searchByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchByNameOperationCompleted(arg As Object)
            If (Not (Me.searchByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchByNameCompleted(Me, New searchByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function searchRelatedByName(superordinateName As String, subordinateName As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' superordinateName is first and subordinateName second. Reversing them in this array
            ' would send each value under the other parameter's name.
            Dim results() As Object = Me.Invoke("searchRelatedByName", New Object() {superordinateName, subordinateName})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchRelatedByNameAsync(superordinateName As String, subordinateName As String)
            Me.searchRelatedByNameAsync(superordinateName, subordinateName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchRelatedByNameAsync(superordinateName As String, subordinateName As String, userState As Object)
            If (Me.searchRelatedByNameOperationCompleted Is Nothing) Then
                Me.searchRelatedByNameOperationCompleted = AddressOf Me.OnsearchRelatedByNameOperationCompleted
            End If
            Me.InvokeAsync("searchRelatedByName", New Object() {superordinateName, subordinateName}, Me.searchRelatedByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchRelatedByNameOperationCompleted(arg As Object)
            If (Not (Me.searchRelatedByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchRelatedByNameCompleted(Me, New searchRelatedByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getObjectByExternalId(system As String, ref As String) As <System.Xml.Serialization.XmlElementAttribute("out")> [Object]
            ' system and ref are sent as two strings in that order. The reply is a single service
            ' object, as with getObject.
            Dim results() As Object = Me.Invoke("getObjectByExternalId", New Object() {system, ref})
            Return CType(results(0),[Object])
        End Function
        
        '''<remarks/>
        Public Overloads Sub getObjectByExternalIdAsync(system As String, ref As String)
            Me.getObjectByExternalIdAsync(system, ref, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getObjectByExternalIdAsync(system As String, ref As String, userState As Object)
            If (Me.getObjectByExternalIdOperationCompleted Is Nothing) Then
                Me.getObjectByExternalIdOperationCompleted = AddressOf Me.OngetObjectByExternalIdOperationCompleted
            End If
            Me.InvokeAsync("getObjectByExternalId", New Object() {system, ref}, Me.getObjectByExternalIdOperationCompleted, userState)
        End Sub
        
        Private Sub OngetObjectByExternalIdOperationCompleted(arg As Object)
            If (Not (Me.getObjectByExternalIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getObjectByExternalIdCompleted(Me, New getObjectByExternalIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getSource(itemId As String) As <System.Xml.Serialization.XmlElementAttribute("out")> source
            ' The reply is a single source record, not a service object, so the cast target
            ' differs from the other single-item lookups.
            Dim results() As Object = Me.Invoke("getSource", New Object() {itemId})
            Return CType(results(0),source)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getSourceAsync(itemId As String)
            Me.getSourceAsync(itemId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getSourceAsync(itemId As String, userState As Object)
            If (Me.getSourceOperationCompleted Is Nothing) Then
                Me.getSourceOperationCompleted = AddressOf Me.OngetSourceOperationCompleted
            End If
            Me.InvokeAsync("getSource", New Object() {itemId}, Me.getSourceOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSourceOperationCompleted(arg As Object)
            If (Not (Me.getSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSourceCompleted(Me, New getSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getPositions(<System.Xml.Serialization.XmlArrayItemAttribute("item", [Namespace]:="http://gov.genealogy.net/ws", IsNullable:=false)> ByVal objectIds() As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute("position", [Namespace]:="http://gov.genealogy.net/data")> Position()
            ' objectIds is wrapped as the only element of a new array so Invoke sees exactly one
            ' parameter. Passing the String array itself would, through array covariance, present
            ' each identifier as a separate parameter, and the count would no longer match the
            ' method's single parameter. Each identifier is written as an element named item, and
            ' the reply items are elements named position.
            Dim results() As Object = Me.Invoke("getPositions", New Object() {objectIds})
            ' The cast expects an array of Position values, one per returned position element.
            Return CType(results(0),Position())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getPositionsAsync(objectIds() As String)
            Me.getPositionsAsync(objectIds, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPositionsAsync(objectIds() As String, userState As Object)
            If (Me.getPositionsOperationCompleted Is Nothing) Then
                Me.getPositionsOperationCompleted = AddressOf Me.OngetPositionsOperationCompleted
            End If
            ' The asynchronous path wraps objectIds the same way, for the same reason as the
            ' blocking call.
            Me.InvokeAsync("getPositions", New Object() {objectIds}, Me.getPositionsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPositionsOperationCompleted(arg As Object)
            If (Not (Me.getPositionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPositionsCompleted(Me, New getPositionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function getRecordsForObject(itemId As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> source()
            Dim results() As Object = Me.Invoke("getRecordsForObject", New Object() {itemId})
            ' The reply is an array of source records for the item rather than service objects.
            Return CType(results(0),source())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getRecordsForObjectAsync(itemId As String)
            Me.getRecordsForObjectAsync(itemId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getRecordsForObjectAsync(itemId As String, userState As Object)
            If (Me.getRecordsForObjectOperationCompleted Is Nothing) Then
                Me.getRecordsForObjectOperationCompleted = AddressOf Me.OngetRecordsForObjectOperationCompleted
            End If
            Me.InvokeAsync("getRecordsForObject", New Object() {itemId}, Me.getRecordsForObjectOperationCompleted, userState)
        End Sub
        
        Private Sub OngetRecordsForObjectOperationCompleted(arg As Object)
            If (Not (Me.getRecordsForObjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getRecordsForObjectCompleted(Me, New getRecordsForObjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://gov.genealogy.net/ws", ResponseNamespace:="http://gov.genealogy.net/ws", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function searchDescendantsByNameLanguage(parentId As String, childName As String, language As String) As <System.Xml.Serialization.XmlArrayAttribute("out"), System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://gov.genealogy.net/data")> [Object]()
            ' Adds language as a third string parameter to the descendant name search, after
            ' parentId and childName.
            Dim results() As Object = Me.Invoke("searchDescendantsByNameLanguage", New Object() {parentId, childName, language})
            Return CType(results(0),[Object]())
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchDescendantsByNameLanguageAsync(parentId As String, childName As String, language As String)
            Me.searchDescendantsByNameLanguageAsync(parentId, childName, language, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchDescendantsByNameLanguageAsync(parentId As String, childName As String, language As String, userState As Object)
            If (Me.searchDescendantsByNameLanguageOperationCompleted Is Nothing) Then
                Me.searchDescendantsByNameLanguageOperationCompleted = AddressOf Me.OnsearchDescendantsByNameLanguageOperationCompleted
            End If
            Me.InvokeAsync("searchDescendantsByNameLanguage", New Object() {parentId, childName, language}, Me.searchDescendantsByNameLanguageOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchDescendantsByNameLanguageOperationCompleted(arg As Object)
            If (Not (Me.searchDescendantsByNameLanguageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchDescendantsByNameLanguageCompleted(Me, New searchDescendantsByNameLanguageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(userState As Object)
            ' Forwards to the base implementation, which stops the pending asynchronous call
            ' started with the same userState. Its completion handler still runs and reports
            ' Cancelled as True.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local service for the credential rules above.
        ''' Only the constructor and the Url setter call it.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(url As String) As Boolean
            ' Returns False early so that an unset address never reaches the Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws a UriFormatException for a relative or malformed string.
            ' Such an address therefore raises an exception from the constructor or the Url setter
            ' instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host must be the name localhost in any letter case, and the port must be at
            ' least 1024. Example: localhost on port 8080 gives True. An http address on localhost
            ' with no port gives False, because the scheme's default port 80 is used. A numeric
            ' loopback address also gives False, since only the host name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
