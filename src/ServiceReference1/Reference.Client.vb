' Defines a SOAP client for a service offering corp and member add, update, delete and inquery
' calls plus Auth, along with a reply type and two status enums carried in its messages. Each call
' on the client class passes through ClientBase's Channel, a proxy WCF builds from the contract
' interface, so the request object is XML-serialized into a SOAP message with the Action named on
' the matching interface method. The reply is then deserialized into the response type. Every
' operation comes as a blocking method and a Task-returning Async twin sharing one Action.
' CorpAddResponse keeps the reply fields and raises PropertyChanged whenever one is set.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.ServiceModel

Namespace ServiceReference1
    
    ''' <summary>
    ''' The XmlType namespace must match the one the service writes, or XmlSerializer will not
    ''' recognize the reply elements. DesignerCategory "code" makes Visual Studio open the file in
    ''' the code editor, not a designer.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="MiratraSecureSocketLayerIntf")>  _
    Public Class CorpAddResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing when the reply has no userid element.
        ''' </summary>
        Private useridField As String
        
        ''' <summary>
        ''' Has no Nothing state: a reply without a status element leaves it at 0, which reads as
        ''' RequestStatus.success.
        ''' </summary>
        Private statusField As RequestStatus
        
        ''' <summary>
        ''' Stays Nothing when the reply has no reason element.
        ''' </summary>
        Private reasonField As String
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Order values 0, 1, 2 fix the element sequence as userid, status, reason. Once one member
        ''' sets Order, XmlSerializer requires it on every serialized member of the type, so any
        ''' added property needs an Order too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property userid() As String
            Get
                Return Me.useridField
            End Get
            Set
                ' The event fires on every assignment, including when the new value equals the old
                ' one and when XmlSerializer fills the object during deserialization.
                Me.useridField = value
                Me.RaisePropertyChanged("userid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property status() As RequestStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property reason() As String
            Get
                Return Me.reasonField
            End Get
            Set
                Me.reasonField = value
                Me.RaisePropertyChanged("reason")
            End Set
        End Property
        
        ''' <summary>
        ''' Protected so subclasses can raise the event for properties they add.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the hidden field VB creates for the event. Copying it into a
            ' local means a handler detaching on another thread between the check and the call
            ' cannot leave a null delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase builds the channel factory from a binding and an address, opens the channel, and
    ''' owns its lifetime. Close or Abort the instance when done, and replace it once it enters the
    ''' Faulted state.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class MiratraSecureSocketLayerIntfSoapClient
        Inherits System.ServiceModel.ClientBase(Of dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap)
        Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap
        
        ''' <summary>
        ''' Reads the binding and address from the application configuration entry whose contract
        ''' matches the interface's ConfigurationName. Construction throws unless exactly one such
        ''' client endpoint exists.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named client endpoint from configuration. This is needed when more than one
        ''' endpoint uses this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configuration endpoint but sends to remoteAddress
        ''' instead of the configured address. The string must be a valid absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, taking an already-built EndpointAddress that may also carry
        ''' an identity or headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration entry at all. The caller supplies both the binding and the
        ''' address in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Blocks until the reply arrives. A SOAP fault from the service surfaces as a
        ''' FaultException, and a transport failure or timeout raises a communication exception
        ''' instead of returning.
        ''' </summary>
        Public Function CorpAdd(ByVal CorpAddData As CorpAddRequest) As CorpAddResponse Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.CorpAdd
            Return MyBase.Channel.CorpAdd(CorpAddData)
        End Function
        
        ''' <summary>
        ''' Returns at once with a Task that completes with the reply or faults with the same
        ''' exceptions the blocking call would throw.
        ''' </summary>
        Public Function CorpAddAsync(ByVal CorpAddData As CorpAddRequest) As System.Threading.Tasks.Task(Of CorpAddResponse) Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.CorpAddAsync
            Return MyBase.Channel.CorpAddAsync(CorpAddData)
        End Function
        
        Public Function CorpUpdate(ByVal CorpUpdateData As CorpUpdateRequest) As CorpUpdateResponse Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.CorpUpdate
            Return MyBase.Channel.CorpUpdate(CorpUpdateData)
        End Function
        
        Public Function CorpUpdateAsync(ByVal CorpUpdateData As CorpUpdateRequest) As System.Threading.Tasks.Task(Of CorpUpdateResponse) Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.CorpUpdateAsync
            Return MyBase.Channel.CorpUpdateAsync(CorpUpdateData)
        End Function
        
        Public Function CorpDelete(ByVal CorpDeleteData As CorpDeleteRequest) As CorpDeleteResponse Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.CorpDelete
            Return MyBase.Channel.CorpDelete(CorpDeleteData)
        End Function
        
        Public Function CorpDeleteAsync(ByVal CorpDeleteData As CorpDeleteRequest) As System.Threading.Tasks.Task(Of CorpDeleteResponse) Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.CorpDeleteAsync
            Return MyBase.Channel.CorpDeleteAsync(CorpDeleteData)
        End Function
        
        Public Function CorpInquery(ByVal CorpInqueryData As CorpInqueryRequest) As CorpInqueryResponse Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.CorpInquery
            Return MyBase.Channel.CorpInquery(CorpInqueryData)
        End Function
        
        Public Function CorpInqueryAsync(ByVal CorpInqueryData As CorpInqueryRequest) As System.Threading.Tasks.Task(Of CorpInqueryResponse) Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.CorpInqueryAsync
            Return MyBase.Channel.CorpInqueryAsync(CorpInqueryData)
        End Function
        
        Public Function MemberAdd(ByVal MemberAddData As MemberAddRequest) As MemberAddResponse Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.MemberAdd
            Return MyBase.Channel.MemberAdd(MemberAddData)
        End Function
        
        Public Function MemberAddAsync(ByVal MemberAddData As MemberAddRequest) As System.Threading.Tasks.Task(Of MemberAddResponse) Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.MemberAddAsync
            Return MyBase.Channel.MemberAddAsync(MemberAddData)
        End Function
        
        Public Function MemberInquery(ByVal MemberInqueryData As MemberInqueryRequest) As MemberInqueryResponse Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.MemberInquery
            Return MyBase.Channel.MemberInquery(MemberInqueryData)
        End Function
        
        Public Function MemberInqueryAsync(ByVal MemberInqueryData As MemberInqueryRequest) As System.Threading.Tasks.Task(Of MemberInqueryResponse) Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.MemberInqueryAsync
            Return MyBase.Channel.MemberInqueryAsync(MemberInqueryData)
        End Function
        
        Public Function MemberDelete(ByVal MemberDeleteData As MemberDeleteRequest) As MemberDeleteResponse Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.MemberDelete
            Return MyBase.Channel.MemberDelete(MemberDeleteData)
        End Function
        
        Public Function MemberDeleteAsync(ByVal MemberDeleteData As MemberDeleteRequest) As System.Threading.Tasks.Task(Of MemberDeleteResponse) Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.MemberDeleteAsync
            Return MyBase.Channel.MemberDeleteAsync(MemberDeleteData)
        End Function
        
        ''' <summary>
        ''' Auth goes through the same channel as every other operation. The client keeps nothing
        ''' from the reply, so any value from it that later calls need must be carried by the
        ''' caller.
        ''' </summary>
        Public Function Auth(ByVal AuthData As AuthRequest) As AuthResponse Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.Auth
            Return MyBase.Channel.Auth(AuthData)
        End Function
        
        Public Function AuthAsync(ByVal AuthData As AuthRequest) As System.Threading.Tasks.Task(Of AuthResponse) Implements dalsaNix.ServiceReference1.MiratraSecureSocketLayerIntfSoap.AuthAsync
            Return MyBase.Channel.AuthAsync(AuthData)
        End Function
    End Class
    
    ''' <summary>
    ''' Namespace sets the XML namespace of the SOAP body elements. ConfigurationName is the value a
    ''' config endpoint's contract attribute must hold for the constructors above to find it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="MiratraSecureSocketLayerIntf", ConfigurationName:="ServiceReference1.MiratraSecureSocketLayerIntfSoap")>  _
    Public Interface MiratraSecureSocketLayerIntfSoap
        
        ''' <summary>
        ''' Action is sent as the SOAP action that the service routes on, and ReplyAction "*"
        ''' accepts a reply carrying any action. XmlSerializerFormat serializes with XmlSerializer,
        ''' which honors the Xml attributes on CorpAddResponse. SupportFaults lets a SOAP fault be
        ''' read through that serializer as well.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/CorpAdd", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CorpAdd(ByVal CorpAddData As CorpAddRequest) As CorpAddResponse
        
        ''' <summary>
        ''' WCF treats a method named XAsync that returns Task and shares X's Action as the same
        ''' operation. Both therefore send an identical message, and changing one Action without the
        ''' other breaks that pairing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/CorpAdd", ReplyAction:="*")>  _
        Function CorpAddAsync(ByVal CorpAddData As CorpAddRequest) As System.Threading.Tasks.Task(Of CorpAddResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/CorpUpdate", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CorpUpdate(ByVal CorpUpdateData As CorpUpdateRequest) As CorpUpdateResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/CorpUpdate", ReplyAction:="*")>  _
        Function CorpUpdateAsync(ByVal CorpUpdateData As CorpUpdateRequest) As System.Threading.Tasks.Task(Of CorpUpdateResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/CorpDelete", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CorpDelete(ByVal CorpDeleteData As CorpDeleteRequest) As CorpDeleteResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/CorpDelete", ReplyAction:="*")>  _
        Function CorpDeleteAsync(ByVal CorpDeleteData As CorpDeleteRequest) As System.Threading.Tasks.Task(Of CorpDeleteResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/CorpInquery", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CorpInquery(ByVal CorpInqueryData As CorpInqueryRequest) As CorpInqueryResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/CorpInquery", ReplyAction:="*")>  _
        Function CorpInqueryAsync(ByVal CorpInqueryData As CorpInqueryRequest) As System.Threading.Tasks.Task(Of CorpInqueryResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/MemberAdd", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MemberAdd(ByVal MemberAddData As MemberAddRequest) As MemberAddResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/MemberAdd", ReplyAction:="*")>  _
        Function MemberAddAsync(ByVal MemberAddData As MemberAddRequest) As System.Threading.Tasks.Task(Of MemberAddResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/MemberInquery", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MemberInquery(ByVal MemberInqueryData As MemberInqueryRequest) As MemberInqueryResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/MemberInquery", ReplyAction:="*")>  _
        Function MemberInqueryAsync(ByVal MemberInqueryData As MemberInqueryRequest) As System.Threading.Tasks.Task(Of MemberInqueryResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/MemberDelete", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MemberDelete(ByVal MemberDeleteData As MemberDeleteRequest) As MemberDeleteResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/MemberDelete", ReplyAction:="*")>  _
        Function MemberDeleteAsync(ByVal MemberDeleteData As MemberDeleteRequest) As System.Threading.Tasks.Task(Of MemberDeleteResponse)
        
        ''' <summary>
        ''' Like the other operations, Auth's request and reply are mapped by XmlSerializer under
        ''' the contract namespace.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/Auth", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Auth(ByVal AuthData As AuthRequest) As AuthResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="MiratraSecureSocketLayerIntf/Auth", ReplyAction:="*")>  _
        Function AuthAsync(ByVal AuthData As AuthRequest) As System.Threading.Tasks.Task(Of AuthResponse)
    End Interface
    
    ''' <summary>
    ''' XmlSerializer writes and reads enum members by name, not by number. Renaming a member
    ''' changes the text on the wire, and a reply holding text that matches no member makes
    ''' deserialization throw.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="MiratraSecureSocketLayerIntf")>  _
    Public Enum ProgressStatus As Integer
        
        approved = 0
        
        waitting = 1
        
        declined = 2
        
        fail = 3
        
        warning = 4
    End Enum
    
    ''' <summary>
    ''' Drives CorpAddResponse.status. Because success is 0, a reply missing the status element is
    ''' indistinguishable from a real success.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="MiratraSecureSocketLayerIntf")>  _
    Public Enum RequestStatus As Integer
        
        success = 0
        
        fail = 1
        
        warning = 2
    End Enum
End Namespace
