' Data classes describing the XML messages of a remote service: each request pairs a Hdr holding
' userid and password with its payload strings, and each response returns userid, a status and a
' reason text, with the member inquiry adding an array of MemList rows. Every setter stores its
' value in a private field and then raises PropertyChanged with the property's name. XmlSerializer
' writes and reads elements in the sequence fixed by the Order values, so properties may be
' assigned in any order. A Hdr is held by reference, so one header given to several requests is
' shared by all of them.
Option Strict On
Option Explicit On


Namespace ServiceReference1
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class CorpAddRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the header object by reference and stays Nothing until RequestHeader is assigned.
        ''' XmlSerializer leaves a Nothing header out of the message instead of writing an empty
        ''' element.
        ''' </summary>
        Private requestHeaderField As Hdr
        
        ''' <summary>
        ''' Example: a CorpAddRequest with only RequestHeader and hospitalid set serializes as a
        ''' RequestHeader element holding userid and password, followed by hospitalid. The other 15
        ''' string properties are still Nothing, so they produce no elements, and each of the two
        ''' assignments fires PropertyChanged once.
        ''' </summary>
        Private hospitalidField As String
        
        Private hospitalnameField As String
        
        Private presidentnameField As String
        
        Private contacterField As String
        
        ''' <summary>
        ''' jumin1 and jumin2 are two separate strings written as adjacent elements at Order 5 and
        ''' 6. Nothing here joins, splits or checks them.
        ''' </summary>
        Private jumin1Field As String
        
        Private jumin2Field As String
        
        ''' <summary>
        ''' zipcode1 and zipcode2 go out as two elements at Order 7 and 8. No format or length check
        ''' is made, so any string, including Nothing, is accepted.
        ''' </summary>
        Private zipcode1Field As String
        
        Private zipcode2Field As String
        
        ''' <summary>
        ''' address1 and address2 follow at Order 9 and 10. Like every payload field in this class,
        ''' each is passed through exactly as assigned.
        ''' </summary>
        Private address1Field As String
        
        Private address2Field As String
        
        Private officetelField As String
        
        Private cellphoneField As String
        
        Private faxtelField As String
        
        Private emailField As String
        
        Private emrcodeField As String
        
        ''' <summary>
        ''' remark is the last element, at Order 16. Once any member carries an Order value,
        ''' XmlSerializer requires one on every serialized member, so a property added after this
        ''' needs its own Order, for example 17.
        ''' </summary>
        Private remarkField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property RequestHeader() As Hdr
            Get
                ' Returns the same Hdr instance that was stored. Changing its userid or password
                ' later alters this request's header as well, and that change raises
                ' PropertyChanged on the Hdr, not on this request.
                Return Me.requestHeaderField
            End Get
            Set
                Me.requestHeaderField = value
                ' The event fires after the field is written, so a handler that reads
                ' RequestHeader sees the new value. It fires even when the new value equals the
                ' old one, because no comparison is made.
                Me.RaisePropertyChanged("RequestHeader")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property hospitalid() As String
            Get
                ' Plain pass-through getter. The value is read from the field with no trimming or
                ' defaulting, so Nothing comes back if it was never set.
                Return Me.hospitalidField
            End Get
            Set
                Me.hospitalidField = value
                ' The string passed here must match the property name exactly. Otherwise listeners
                ' are told about a property that does not exist and do not refresh hospitalid.
                Me.RaisePropertyChanged("hospitalid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property hospitalname() As String
            Get
                Return Me.hospitalnameField
            End Get
            Set
                Me.hospitalnameField = value
                ' Each setter in this class follows the same two steps: write the field, then
                ' notify. Renaming a property therefore also means changing its name string here.
                Me.RaisePropertyChanged("hospitalname")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property presidentname() As String
            Get
                Return Me.presidentnameField
            End Get
            Set
                Me.presidentnameField = value
                Me.RaisePropertyChanged("presidentname")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property contacter() As String
            Get
                Return Me.contacterField
            End Get
            Set
                Me.contacterField = value
                Me.RaisePropertyChanged("contacter")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property jumin1() As String
            Get
                Return Me.jumin1Field
            End Get
            Set
                Me.jumin1Field = value
                ' Notifies with "jumin1" in lower case, matching the property name as declared.
                Me.RaisePropertyChanged("jumin1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property jumin2() As String
            Get
                Return Me.jumin2Field
            End Get
            Set
                Me.jumin2Field = value
                Me.RaisePropertyChanged("jumin2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property zipcode1() As String
            Get
                Return Me.zipcode1Field
            End Get
            Set
                Me.zipcode1Field = value
                Me.RaisePropertyChanged("zipcode1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property zipcode2() As String
            Get
                Return Me.zipcode2Field
            End Get
            Set
                Me.zipcode2Field = value
                Me.RaisePropertyChanged("zipcode2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
                ' Assigning the same address twice raises the event twice, since the setter does
                ' not check whether the value changed.
                Me.RaisePropertyChanged("address1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property address2() As String
            Get
                Return Me.address2Field
            End Get
            Set
                Me.address2Field = value
                Me.RaisePropertyChanged("address2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property officetel() As String
            Get
                Return Me.officetelField
            End Get
            Set
                Me.officetelField = value
                Me.RaisePropertyChanged("officetel")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property cellphone() As String
            Get
                Return Me.cellphoneField
            End Get
            Set
                Me.cellphoneField = value
                ' cellphone, officetel and faxtel are unvalidated strings, so any text a caller
                ' assigns is serialized as is.
                Me.RaisePropertyChanged("cellphone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property faxtel() As String
            Get
                Return Me.faxtelField
            End Get
            Set
                Me.faxtelField = value
                Me.RaisePropertyChanged("faxtel")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property emrcode() As String
            Get
                Return Me.emrcodeField
            End Get
            Set
                Me.emrcodeField = value
                ' emrcode is sent at Order 15, after email and before remark.
                Me.RaisePropertyChanged("emrcode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event because each derives only from Object. Handlers
        ''' receive this object as sender and the changed property's name in the event arguments.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters behave the same with
            ' or without listeners. A new PropertyChangedEventArgs is allocated on every call.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class Hdr
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' userid is written first (Order 0) and password second (Order 1), inside whichever
        ''' RequestHeader element holds this Hdr. Every class here uses the same XML type namespace,
        ''' so a namespace change has to be made on all of them together.
        ''' </summary>
        Private useridField As String
        
        ''' <summary>
        ''' The password is held and serialized as an ordinary string. It is written into every
        ''' request that carries this header object.
        ''' </summary>
        Private passwordField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property userid() As String
            Get
                Return Me.useridField
            End Get
            Set
                Me.useridField = value
                ' Raises PropertyChanged on this Hdr only. A request holding the Hdr raises
                ' nothing, so listeners on the request do not see header edits.
                Me.RaisePropertyChanged("userid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
                ' Same write-then-notify order as userid, so a handler reading password sees the
                ' new value.
                Me.RaisePropertyChanged("password")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is this Hdr, so a handler shared between several Hdr objects can tell them
            ' apart by the sender argument.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class AuthResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Response fields are filled by XmlSerializer when a reply is read. It assigns each
        ''' present element through the property setter, so the event fires, although no handler can
        ''' be attached to the freshly created object yet.
        ''' </summary>
        Private useridField As String
        
        ''' <summary>
        ''' status is the second element (Order 1). If a reply lacks it, the field keeps its type's
        ''' default value.
        ''' </summary>
        Private statusField As RequestStatus
        
        ''' <summary>
        ''' reason is free text returned beside status. Nothing in this class ties its content to
        ''' the status value.
        ''' </summary>
        Private reasonField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property userid() As String
            Get
                Return Me.useridField
            End Get
            Set
                Me.useridField = value
                Me.RaisePropertyChanged("userid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property status() As RequestStatus
            Get
                ' Returns whatever status was last assigned or read from the reply, with no
                ' mapping or conversion.
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        '''<remarks/>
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same notification pattern as the request classes. Sender is this response object.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class AuthRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same header role as in CorpAddRequest: the object is shared by reference, and a Nothing
        ''' header is omitted from the message.
        ''' </summary>
        Private requestHeaderField As Hdr
        
        ''' <summary>
        ''' Getr is this request's only payload and is sent as the second element. The element name
        ''' is taken from the property name Getr exactly as written.
        ''' </summary>
        Private getrField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property RequestHeader() As Hdr
            Get
                Return Me.requestHeaderField
            End Get
            Set
                Me.requestHeaderField = value
                Me.RaisePropertyChanged("RequestHeader")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Getr() As String
            Get
                Return Me.getrField
            End Get
            Set
                Me.getrField = value
                ' Notifies with "Getr" starting with a capital G, matching the property. Listeners
                ' bound by name must use the same spelling.
                Me.RaisePropertyChanged("Getr")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is this AuthRequest, not its Hdr, so header edits never arrive here.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class MemberDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same three-element shape as AuthResponse. The two types are not related by inheritance,
        ''' though, so one cannot be passed where the other is expected.
        ''' </summary>
        Private useridField As String
        
        ''' <summary>
        ''' status sits at Order 1, as in the other responses, so code reading status can follow the
        ''' same steps for each response type.
        ''' </summary>
        Private statusField As RequestStatus
        
        ''' <summary>
        ''' reason is unconstrained text, and it is Nothing when the reply has no reason element.
        ''' </summary>
        Private reasonField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property userid() As String
            Get
                Return Me.useridField
            End Get
            Set
                Me.useridField = value
                Me.RaisePropertyChanged("userid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property status() As RequestStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                ' The setter notifies even when the same status is assigned again.
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        '''<remarks/>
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is this MemberDeleteResponse.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class MemberDeleteRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same header-plus-Getr layout as AuthRequest. Because the type is distinct, the
        ''' serializer maps it under its own type name.
        ''' </summary>
        Private requestHeaderField As Hdr
        
        ''' <summary>
        ''' Getr is the only payload, sent at Order 1 after the header.
        ''' </summary>
        Private getrField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property RequestHeader() As Hdr
            Get
                Return Me.requestHeaderField
            End Get
            Set
                Me.requestHeaderField = value
                Me.RaisePropertyChanged("RequestHeader")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Getr() As String
            Get
                Return Me.getrField
            End Get
            Set
                Me.getrField = value
                ' Name string "Getr" must stay in step with the property name if either is
                ' renamed.
                Me.RaisePropertyChanged("Getr")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class MemList
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' One row of an inquiry result. It carries no header and no status, only five strings in
        ''' Order 0 to 4.
        ''' </summary>
        Private userdnField As String
        
        ''' <summary>
        ''' Getr appears here as a per-row value, with the same element name used by the Getr
        ''' payload of AuthRequest and MemberDeleteRequest.
        ''' </summary>
        Private getrField As String
        
        ''' <summary>
        ''' ValidFrom, ValidTo and RegDate are raw strings. Nothing here parses or compares them, so
        ''' a caller needing dates must parse them, and text that does not parse is kept unchanged.
        ''' </summary>
        Private validFromField As String
        
        Private validToField As String
        
        Private regDateField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Userdn() As String
            Get
                Return Me.userdnField
            End Get
            Set
                Me.userdnField = value
                ' Notifies with "Userdn", matching the property's capitalization rather than the
                ' lower-case field name.
                Me.RaisePropertyChanged("Userdn")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Getr() As String
            Get
                Return Me.getrField
            End Get
            Set
                Me.getrField = value
                Me.RaisePropertyChanged("Getr")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ValidFrom() As String
            Get
                Return Me.validFromField
            End Get
            Set
                Me.validFromField = value
                Me.RaisePropertyChanged("ValidFrom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ValidTo() As String
            Get
                Return Me.validToField
            End Get
            Set
                Me.validToField = value
                Me.RaisePropertyChanged("ValidTo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property RegDate() As String
            Get
                Return Me.regDateField
            End Get
            Set
                Me.regDateField = value
                ' Like the other date-named properties, RegDate is stored and notified without any
                ' conversion.
                Me.RaisePropertyChanged("RegDate")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is this MemList row, so a handler listening on many rows can tell which one
            ' changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class MemberInqueryResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' userid, status and reason repeat the shared response shape. Only MemberList is
        ''' particular to this type.
        ''' </summary>
        Private useridField As String
        
        Private statusField As RequestStatus
        
        Private reasonField As String
        
        ''' <summary>
        ''' With XmlArray, the rows sit inside one MemberList wrapper element, each row written as a
        ''' MemList element. A reply with two rows yields an array of length 2, an empty wrapper
        ''' yields length 0, and a missing wrapper leaves this field Nothing, so check for Nothing
        ''' before reading Length.
        ''' </summary>
        Private memberListField() As MemList
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property userid() As String
            Get
                Return Me.useridField
            End Get
            Set
                Me.useridField = value
                Me.RaisePropertyChanged("userid")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=3)>  _
        Public Property MemberList() As MemList()
            Get
                ' Returns the stored array itself. Editing its elements changes this response's
                ' data without raising PropertyChanged here, and only assigning a whole new array
                ' through the setter notifies.
                Return Me.memberListField
            End Get
            Set
                Me.memberListField = value
                ' Fires once per array assignment, regardless of how many rows the array holds.
                Me.RaisePropertyChanged("MemberList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is this MemberInqueryResponse.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class MemberInqueryRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Header held by reference, as in every request class. A Nothing header is left out of the
        ''' message.
        ''' </summary>
        Private requestHeaderField As Hdr
        
        ''' <summary>
        ''' hospitalid is the only payload, written at Order 1 under the same element name that
        ''' CorpAddRequest uses at its Order 1.
        ''' </summary>
        Private hospitalidField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property RequestHeader() As Hdr
            Get
                Return Me.requestHeaderField
            End Get
            Set
                Me.requestHeaderField = value
                Me.RaisePropertyChanged("RequestHeader")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property hospitalid() As String
            Get
                Return Me.hospitalidField
            End Get
            Set
                Me.hospitalidField = value
                ' The string is stored unchanged, and any notification follows the write.
                Me.RaisePropertyChanged("hospitalid")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is this MemberInqueryRequest, and the argument carries the changed property's
            ' name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
