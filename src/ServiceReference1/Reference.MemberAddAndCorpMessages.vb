' Holds the XML message classes exchanged with a remote service for adding a member and for
' inquiring about, deleting and updating a record keyed by hospitalid. Each request class carries
' a Hdr object as its first element, followed by the fields for that operation. Each response
' class returns userid, a status value and a reason. XmlSerializer reads and writes the elements
' in the sequence fixed by their Order values, and every class sits in the same XML namespace
' through its XmlType attribute. Every property setter first stores the value and then raises
' PropertyChanged, so observers see each assignment as it happens.
Namespace ServiceReference1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class MemberAddResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for userid. It stays Nothing until a value is assigned. While it is
        ''' Nothing, XmlSerializer leaves the element out of the output, because the XmlElement
        ''' attribute does not set IsNullable.
        ''' </summary>
        Private useridField As String
        
        ''' <summary>
        ''' Holds the RequestStatus result. The MemberAdd, CorpDelete and CorpUpdate responses use
        ''' RequestStatus, while CorpInqueryResponse uses ProgressStatus. Code that handles these
        ''' responses generically must therefore branch on the type.
        ''' </summary>
        Private statusField As RequestStatus
        
        ''' <summary>
        ''' Backing field for reason. It accompanies status in the response and is read and written
        ''' as plain text with no checks in this class.
        ''' </summary>
        Private reasonField As String
        
        ''' <summary>
        ''' Every serialized member here has an explicit Order. XmlSerializer requires that once any
        ''' member uses Order, all serialized members of the class do. The values 0, 1 and 2 fix the
        ''' element sequence userid, status, reason.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property userid() As String
            Get
                Return Me.useridField
            End Get
            Set
                Me.useridField = value
                ' The event is raised after the field is written, so a handler that reads userid
                ' sees the new value. It fires on every assignment, even when the value has not
                ' changed.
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
                ' The name passed must match the property name exactly, including case, or bound
                ' observers will not find the property.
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
                ' If reason is set to Nothing, the event is still raised. The element is then
                ' dropped the next time the object is serialized.
                Me.RaisePropertyChanged("reason")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers are attached with AddHandler. Visual Basic keeps them in the hidden
        ''' PropertyChangedEvent field, which RaisePropertyChanged reads below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first. A handler removed on another thread between
            ' the check and the call then cannot cause a NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing. A property assignment then only stores
            ' the value and does nothing else.
            If (Not (propertyChanged) Is Nothing) Then
                ' Sender is this instance and the argument carries the property name as a string,
                ' for example "status" in lower case, as the setter passed it.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class MemberAddRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Header object written as the first child element. Its own fields are serialized as
        ''' nested elements, using the rules of the Hdr type.
        ''' </summary>
        Private requestHeaderField As Hdr
        
        ''' <summary>
        ''' Backing field for Userdn. The string is passed through to the XML unchanged, with no
        ''' format checks.
        ''' </summary>
        Private userdnField As String
        
        ''' <summary>
        ''' Backing field for Getr, serialized as the element at Order 2.
        ''' </summary>
        Private getrField As String
        
        ''' <summary>
        ''' Backing field for ValidForm. It is a String rather than a date type, so no parsing or
        ''' formatting happens here. The caller must supply text in whatever form the service
        ''' expects.
        ''' </summary>
        Private validFormField As String
        
        ''' <summary>
        ''' Backing field for ValidTo. Like ValidForm, it is free text, and nothing here checks it
        ''' against ValidForm or against any range.
        ''' </summary>
        Private validToField As String
        
        ''' <summary>
        ''' RequestHeader has Order 0, so it precedes every operation field in the serialized
        ''' request. The other request classes follow the same layout.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property RequestHeader() As Hdr
            Get
                Return Me.requestHeaderField
            End Get
            Set
                Me.requestHeaderField = value
                ' The raised name "RequestHeader" keeps the capitalization of this class. The
                ' CorpInquery, CorpDelete and CorpUpdate requests use lower-case names such as
                ' "hospitalid" for their other properties.
                Me.RaisePropertyChanged("RequestHeader")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Userdn() As String
            Get
                Return Me.userdnField
            End Get
            Set
                Me.userdnField = value
                ' The setter raises the event after storing the value, as every setter in this
                ' file does.
                Me.RaisePropertyChanged("Userdn")
            End Set
        End Property
        
        ''' <summary>
        ''' The XML element name comes from the property name as written. Renaming Getr therefore
        ''' changes the wire format the service receives.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Getr() As String
            Get
                Return Me.getrField
            End Get
            Set
                Me.getrField = value
                Me.RaisePropertyChanged("Getr")
            End Set
        End Property
        
        ''' <summary>
        ''' The serialized element is named ValidForm, taken directly from this property. Renaming
        ''' the property to anything else would break compatibility with the service schema.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ValidForm() As String
            Get
                Return Me.validFormField
            End Get
            Set
                Me.validFormField = value
                Me.RaisePropertyChanged("ValidForm")
            End Set
        End Property
        
        ''' <summary>
        ''' ValidTo has Order 4, the last element. A new element added to this request needs Order 5
        ''' or higher to keep the existing sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ValidTo() As String
            Get
                Return Me.validToField
            End Get
            Set
                Me.validToField = value
                Me.RaisePropertyChanged("ValidTo")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event and RaisePropertyChanged, because they all inherit
        ''' directly from Object and share no base class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the thread that set the property, before the
                ' setter returns.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class CorpInqueryResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for userid. The response returns it at Order 0, the same position as in
        ''' the other response classes.
        ''' </summary>
        Private useridField As String
        
        ''' <summary>
        ''' The status type here is ProgressStatus, not RequestStatus. An inquiry response is
        ''' therefore read differently from the add, delete and update responses.
        ''' </summary>
        Private statusField As ProgressStatus
        
        ''' <summary>
        ''' Backing field for reason, the last element of the inquiry response.
        ''' </summary>
        Private reasonField As String
        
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
        
        ''' <summary>
        ''' Changing the type of status would change how the element text is read, so it must stay
        ''' in line with the service schema.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property status() As ProgressStatus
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The same pattern as above: a local copy, a null check, then a synchronous call.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class CorpInqueryRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Header object for the inquiry request, serialized before hospitalid.
        ''' </summary>
        Private requestHeaderField As Hdr
        
        ''' <summary>
        ''' hospitalid is the only operation field in this request. An inquiry names its target with
        ''' this single string.
        ''' </summary>
        Private hospitalidField As String
        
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
        
        ''' <summary>
        ''' Order 1 places hospitalid right after the header. The CorpDeleteRequest below has the
        ''' identical two-element layout.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property hospitalid() As String
            Get
                Return Me.hospitalidField
            End Get
            Set
                Me.hospitalidField = value
                Me.RaisePropertyChanged("hospitalid")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Raised once per assignment; no batching or suppression happens here.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class CorpDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for userid in the delete response.
        ''' </summary>
        Private useridField As String
        
        ''' <summary>
        ''' Delete results use RequestStatus, like the add and update results.
        ''' </summary>
        Private statusField As RequestStatus
        
        ''' <summary>
        ''' Backing field for reason, serialized last at Order 2.
        ''' </summary>
        Private reasonField As String
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property status() As RequestStatus
            Get
                Return Me.statusField
            End Get
            Set
                ' The value is stored first and the event raised afterwards, keeping the order
                ' used throughout the file.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class CorpDeleteRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Header object for the delete request, written first.
        ''' </summary>
        Private requestHeaderField As Hdr
        
        ''' <summary>
        ''' The record to delete is named only by this hospitalid string. Nothing here checks
        ''' whether it is empty or Nothing; a Nothing value simply leaves the element out.
        ''' </summary>
        Private hospitalidField As String
        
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
        
        ''' <summary>
        ''' hospitalid has Order 1, matching the position it takes in CorpInqueryRequest and
        ''' CorpUpdateRequest.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property hospitalid() As String
            Get
                Return Me.hospitalidField
            End Get
            Set
                Me.hospitalidField = value
                Me.RaisePropertyChanged("hospitalid")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers get this instance as sender, so one handler can serve several message
                ' objects.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class CorpUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for userid in the update response.
        ''' </summary>
        Private useridField As String
        
        ''' <summary>
        ''' Update results use RequestStatus.
        ''' </summary>
        Private statusField As RequestStatus
        
        ''' <summary>
        ''' Backing field for reason in the update response.
        ''' </summary>
        Private reasonField As String
        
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The same event helper is repeated in each class, since there is no shared base type.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="MiratraSecureSocketLayerIntf")>  _
    Partial Public Class CorpUpdateRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The update request carries eighteen elements, the header plus seventeen record fields,
        ''' in Order 0 through 17.
        ''' </summary>
        Private requestHeaderField As Hdr
        
        ''' <summary>
        ''' hospitalid selects the record to update, at Order 1 as in the inquiry and delete
        ''' requests.
        ''' </summary>
        Private hospitalidField As String
        
        Private hospitalnameField As String
        
        Private presidentnameField As String
        
        Private contacterField As String
        
        ''' <summary>
        ''' jumin1 and jumin2 are sent as two separate elements, at Order 5 and 6. Callers must fill
        ''' them separately, since nothing here joins or splits them.
        ''' </summary>
        Private jumin1Field As String
        
        Private jumin2Field As String
        
        ''' <summary>
        ''' The zip code also travels as two elements, zipcode1 and zipcode2, at Order 7 and 8.
        ''' </summary>
        Private zipcode1Field As String
        
        Private zipcode2Field As String
        
        ''' <summary>
        ''' address1 and address2 are separate elements, at Order 9 and 10. Each is free text with
        ''' no length check here.
        ''' </summary>
        Private address1Field As String
        
        Private address2Field As String
        
        ''' <summary>
        ''' The phone-type fields officetel, cellphone and faxtel are plain strings, sent as given.
        ''' </summary>
        Private officetelField As String
        
        Private cellphoneField As String
        
        Private faxtelField As String
        
        ''' <summary>
        ''' email is not checked for format in this class.
        ''' </summary>
        Private emailField As String
        
        ''' <summary>
        ''' Backing field for emrcode, serialized at Order 15.
        ''' </summary>
        Private emrcodeField As String
        
        Private remarkField As String
        
        ''' <summary>
        ''' newpassword is stored as a String and written as ordinary element text. This class
        ''' applies no transformation to it.
        ''' </summary>
        Private newpasswordField As String
        
        ''' <summary>
        ''' Header at Order 0, followed by hospitalid and then the seventeen record fields in order.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property hospitalid() As String
            Get
                Return Me.hospitalidField
            End Get
            Set
                Me.hospitalidField = value
                Me.RaisePropertyChanged("hospitalid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property hospitalname() As String
            Get
                Return Me.hospitalnameField
            End Get
            Set
                Me.hospitalnameField = value
                Me.RaisePropertyChanged("hospitalname")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' The XML element name is jumin1, exactly as the property is spelled.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property jumin1() As String
            Get
                Return Me.jumin1Field
            End Get
            Set
                Me.jumin1Field = value
                Me.RaisePropertyChanged("jumin1")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' zipcode1 has Order 7. Reordering these properties in source does not change the XML,
        ''' because only the Order values decide the sequence.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
                Me.RaisePropertyChanged("address1")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' officetel has Order 11. The Order values run without gaps from 0 to 17, and each value
        ''' is used only once.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property cellphone() As String
            Get
                Return Me.cellphoneField
            End Get
            Set
                Me.cellphoneField = value
                Me.RaisePropertyChanged("cellphone")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' emrcode has Order 15. Like every field here, when it is Nothing its element is omitted
        ''' from the request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property emrcode() As String
            Get
                Return Me.emrcodeField
            End Get
            Set
                Me.emrcodeField = value
                Me.RaisePropertyChanged("emrcode")
            End Set
        End Property
        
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
        ''' newpassword has Order 17, the last element. Any new field must take 18 or higher to keep
        ''' the sequence the service expects.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property newpassword() As String
            Get
                Return Me.newpasswordField
            End Get
            Set
                Me.newpasswordField = value
                ' Assigning newpassword raises PropertyChanged, so any attached handler receives
                ' this object and can read the value.
                Me.RaisePropertyChanged("newpassword")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' When there are no subscribers, this helper does nothing beyond the null check, so
        ''' setters stay cheap.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
