' Defines the data objects and the request message exchanged with a remote service through the WCF
' data contract serializer. Each data class keeps its values in private fields and exposes them
' through properties whose setters store a value and raise PropertyChanged only when the check
' finds it different from the current one. Elements the class does not recognise are kept in
' ExtensionData, so reading and then re-sending an object writes them back. DataMember attributes
' set the element order and decide whether an element must appear or may be left out.
' HelloWorldRequest places an empty body object as the only element of an outgoing message.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

Namespace PrintRelayService
    
    ''' <summary>
    ''' Carries a description and an identifier, both strings; with EmitDefaultValue off, a property
    ''' left Nothing is omitted from the XML instead of being written as nil.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PrintRelayCheckout", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class PrintRelayCheckout
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized makes binary serialization skip this field; the data contract serializer
        ''' fills it through the ExtensionData property while reading.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization accept a stream that lacks this field, leaving
        ''' it Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CheckoutIdField As String
        
        ''' <summary>
        ''' Hidden from property grids; holds the unrecognised elements from the last read so they
        ''' are emitted again on the next write.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no Order set it is written before CheckoutId, whose Order is 1.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Description() As String
            Get
                Return Me.DescriptionField
            End Get
            Set
                ' ReferenceEquals compares identity, not text: assigning a different String
                ' instance with the same characters still stores it and raises the event, while
                ' assigning the same instance, or Nothing over Nothing, does nothing.
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property CheckoutId() As String
            Get
                Return Me.CheckoutIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CheckoutIdField, value) <> true) Then
                    Me.CheckoutIdField = value
                    Me.RaisePropertyChanged("CheckoutId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers receive the changed property's name; the setters raise it only when their check
        ''' finds the value differs.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived classes can raise the event; with no handlers attached RaiseEvent
        ''' does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Pairs a required integer identifier with an optional description.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PrintRelayPrintType", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class PrintRelayPrintType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Unlike DescriptionField it has no OptionalField mark, so binary deserialization expects
        ''' it in the stream.
        ''' </summary>
        Private PrintTypeIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired makes reading fail when the PrintTypeId element is absent, and the value is
        ''' always written, even when it is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property PrintTypeId() As Integer
            Get
                Return Me.PrintTypeIdField
            End Get
            Set
                ' Integer Equals compares values: assigning 5 over 5 raises nothing, while
                ' assigning 5 over 0 stores it and raises PrintTypeId.
                If (Me.PrintTypeIdField.Equals(value) <> true) Then
                    Me.PrintTypeIdField = value
                    Me.RaisePropertyChanged("PrintTypeId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places it after PrintTypeId; it is dropped from the XML while Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Description() As String
            Get
                Return Me.DescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds a single Printers value as one string, so any structure inside it is left to the code
    ''' that fills and reads it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SetUpObject", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class SetUpObject
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrintersField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Printers() As String
            Get
                Return Me.PrintersField
            End Get
            Set
                ' Same identity check as the other string setters, so each new String instance
                ' counts as a change.
                If (Object.ReferenceEquals(Me.PrintersField, value) <> true) Then
                    Me.PrintersField = value
                    Me.RaisePropertyChanged("Printers")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Describes one document with an integer type, an optional checkout reference, an integer
    ''' identifier and a Url string.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PrintRelayDocument", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class PrintRelayDocument
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private DocumentTypeIdField As Integer
        
        ''' <summary>
        ''' Nullable so a document can have no checkout; Nothing stays distinct from 0.
        ''' </summary>
        Private CheckoutIdField As System.Nullable(Of Integer)
        
        Private RelayPrintDocumentIdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UrlField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property DocumentTypeId() As Integer
            Get
                Return Me.DocumentTypeIdField
            End Get
            Set
                If (Me.DocumentTypeIdField.Equals(value) <> true) Then
                    Me.DocumentTypeIdField = value
                    Me.RaisePropertyChanged("DocumentTypeId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required although nullable: the element must be present when read, and since
        ''' EmitDefaultValue keeps its default, a Nothing value is written as a nil element rather
        ''' than left out.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=1)>  _
        Public Property CheckoutId() As System.Nullable(Of Integer)
            Get
                Return Me.CheckoutIdField
            End Get
            Set
                ' Nullable Equals compares presence and then value: Nothing over Nothing raises
                ' nothing, while Nothing to 3 or 3 to Nothing each raise CheckoutId.
                If (Me.CheckoutIdField.Equals(value) <> true) Then
                    Me.CheckoutIdField = value
                    Me.RaisePropertyChanged("CheckoutId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 2 gives the write order DocumentTypeId, CheckoutId, RelayPrintDocumentId, Url.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property RelayPrintDocumentId() As Integer
            Get
                Return Me.RelayPrintDocumentIdField
            End Get
            Set
                If (Me.RelayPrintDocumentIdField.Equals(value) <> true) Then
                    Me.RelayPrintDocumentIdField = value
                    Me.RaisePropertyChanged("RelayPrintDocumentId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The only optional member here: omitted while Nothing, and OptionalField lets binary
        ''' reads tolerate its absence.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property Url() As String
            Get
                Return Me.UrlField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UrlField, value) <> true) Then
                    Me.UrlField = value
                    Me.RaisePropertyChanged("Url")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' IsWrapped False means no extra wrapper element surrounds the body, so the single body member
    ''' becomes the outermost element of the message body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class HelloWorldRequest
        
        ''' <summary>
        ''' Written as an element named HelloWorld in the contract namespace, with its content taken
        ''' from HelloWorldRequestBody.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="HelloWorld", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As HelloWorldRequestBody
        
        ''' <summary>
        ''' Parameterless constructor for the message formatter; Body stays Nothing until it is
        ''' assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a caller build the message and set its body in one step.
        ''' </summary>
        Public Sub New(ByVal Body As HelloWorldRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Has no data members, so the HelloWorld element is written with no child elements and the
    ''' call carries no arguments.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute()>  _
    Public Class HelloWorldRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
End Namespace
