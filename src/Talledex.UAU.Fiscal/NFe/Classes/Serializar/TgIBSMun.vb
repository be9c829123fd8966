' Shapes a record with a rate, three optional nested groups and a resulting amount for
' XmlSerializer, following the layout of TgIBSUF and TgCBS in this document. Every member is
' paired with a Specified flag marked XmlIgnore. The serializer writes a member only when its flag
' is True, and sets the flag when reading the element back. The class computes nothing, so vIBSMun
' is not derived from pIBSMun here, and the caller must keep the two consistent.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    
    <Global.System.Runtime.InteropServices.ComVisible(False)>
    Public Class TgIBSMun
        
        Private _pIBSMun As String
        
        Private _pIBSMunSpecified As Boolean
        
        Private _gDif As TDif
        
        Private _gDifSpecified As Boolean
        
        Private _gDevTrib As TDevTrib
        
        Private _gDevTribSpecified As Boolean
        
        Private _gRed As TRed
        
        Private _gRedSpecified As Boolean
        
        Private _vIBSMun As String
        
        Private _vIBSMunSpecified As Boolean
        
        ''' <summary>
        ''' Flags default to False. A caller that fills only pIBSMun and vIBSMun must raise just
        ''' those two flags to emit exactly those two elements.
        ''' </summary>
        Public Sub New()
            Me.pIBSMunSpecified = false
            Me.gDifSpecified = false
            Me.gDevTribSpecified = false
            Me.gRedSpecified = false
            Me.vIBSMunSpecified = false
        End Sub
        
        ''' <summary>
        ''' The rate is a string, so its text, including decimal places, is written exactly as
        ''' supplied.
        ''' </summary>
        Public Property pIBSMun() As String
            Get
                Return _pIBSMun
            End Get
            Set
                _pIBSMun = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property pIBSMunSpecified() As Boolean
            Get
                Return _pIBSMunSpecified
            End Get
            Set
                _pIBSMunSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nested group objects are held by reference. If the same instance is assigned to two
        ''' parents, it is shared, and changes show up in both.
        ''' </summary>
        Public Property gDif() As TDif
            Get
                Return _gDif
            End Get
            Set
                _gDif = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property gDifSpecified() As Boolean
            Get
                Return _gDifSpecified
            End Get
            Set
                _gDifSpecified = value
            End Set
        End Property
        
        Public Property gDevTrib() As TDevTrib
            Get
                Return _gDevTrib
            End Get
            Set
                _gDevTrib = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property gDevTribSpecified() As Boolean
            Get
                Return _gDevTribSpecified
            End Get
            Set
                _gDevTribSpecified = value
            End Set
        End Property
        
        Public Property gRed() As TRed
            Get
                Return _gRed
            End Get
            Set
                _gRed = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property gRedSpecified() As Boolean
            Get
                Return _gRedSpecified
            End Get
            Set
                _gRedSpecified = value
            End Set
        End Property
        
        Public Property vIBSMun() As String
            Get
                Return _vIBSMun
            End Get
            Set
                _vIBSMun = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vIBSMunSpecified() As Boolean
            Get
                Return _vIBSMunSpecified
            End Get
            Set
                _vIBSMunSpecified = value
            End Set
        End Property
    End Class
End Namespace
