' Carries one error entry as two strings, codice then descrizione, which XmlSerializer maps to
' unqualified child elements in that order under the namespace set on the class. Setting either
' property stores the value and then raises PropertyChanged with that property's name, even when
' the value is unchanged.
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
Public Class dettaglioEsitoNegativo
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private codiceField As String
    
    Private descrizioneField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property codice() As String
        Get
            Return Me.codiceField
        End Get
        Set
            Me.codiceField = value
            Me.RaisePropertyChanged("codice")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set
            Me.descrizioneField = value
            Me.RaisePropertyChanged("descrizione")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' The handler list is read once into a local, so the delegate tested against Nothing is the
    ''' same one called; when no handler is attached the method does nothing.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

End Namespace
