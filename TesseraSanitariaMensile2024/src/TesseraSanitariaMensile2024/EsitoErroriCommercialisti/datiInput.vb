' Holds five string values that XmlSerializer reads and writes as unqualified child elements in
' the fixed order pinCode, protocollo, opzionale1, opzionale2, opzionale3, under the namespace set
' on the class. Each setter first stores the value in its private field and then calls
' RaisePropertyChanged with the property's own name. Any listener on PropertyChanged, such as a
' data-bound control, therefore reads the new value when the event fires.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace TesseraSanitariaMensile2024.EsitoErroriCommercialisti

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://dettaglioerrori.p730.sanita.sogei.it/")>  _
Public Class datiInput
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' The properties return these backing fields, and no other code in the class writes them, so
    ''' assigning a field directly would skip the change notification.
    ''' </summary>
    Private pinCodeField As String
    
    Private protocolloField As String
    
    Private opzionale1Field As String
    
    Private opzionale2Field As String
    
    Private opzionale3Field As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property pinCode() As String
        Get
            Return Me.pinCodeField
        End Get
        Set
            ' The setter never compares with the old value, so assigning the same string again
            ' still raises PropertyChanged.
            Me.pinCodeField = value
            Me.RaisePropertyChanged("pinCode")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property protocollo() As String
        Get
            Return Me.protocolloField
        End Get
        Set
            Me.protocolloField = value
            Me.RaisePropertyChanged("protocollo")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
    Public Property opzionale1() As String
        Get
            Return Me.opzionale1Field
        End Get
        Set
            Me.opzionale1Field = value
            Me.RaisePropertyChanged("opzionale1")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
    Public Property opzionale2() As String
        Get
            Return Me.opzionale2Field
        End Get
        Set
            Me.opzionale2Field = value
            Me.RaisePropertyChanged("opzionale2")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
    Public Property opzionale3() As String
        Get
            Return Me.opzionale3Field
        End Get
        Set
            Me.opzionale3Field = value
            Me.RaisePropertyChanged("opzionale3")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' PropertyChangedEvent is the hidden field Visual Basic generates for the event. Copying it
    ''' into a local first means the delegate that passed the Nothing check is the one invoked, even
    ''' if a listener is removed in between. With no listeners attached, nothing is raised.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

End Namespace
