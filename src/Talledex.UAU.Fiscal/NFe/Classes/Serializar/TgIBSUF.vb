' Describes one element with a rate string, three optional nested groups and an amount string,
' laid out like TgIBSMun but with UF-named members. XmlSerializer writes each member only when its
' Specified flag, marked XmlIgnore, is True. It raises that flag when the element is read. The
' flags are plain fields with no link to the values, so setting a value never makes its element
' appear on its own.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    
    <Global.System.Runtime.InteropServices.ComVisible(False)>
    Public Class TgIBSUF
        
        Private _pIBSUF As String
        
        Private _pIBSUFSpecified As Boolean
        
        Private _gDif As TDif
        
        Private _gDifSpecified As Boolean
        
        Private _gDevTrib As TDevTrib
        
        Private _gDevTribSpecified As Boolean
        
        Private _gRed As TRed
        
        Private _gRedSpecified As Boolean
        
        Private _vIBSUF As String
        
        Private _vIBSUFSpecified As Boolean
        
        ''' <summary>
        ''' Starting every flag at False means a default instance contributes no child elements
        ''' until the caller opts in member by member.
        ''' </summary>
        Public Sub New()
            Me.pIBSUFSpecified = false
            Me.gDifSpecified = false
            Me.gDevTribSpecified = false
            Me.gRedSpecified = false
            Me.vIBSUFSpecified = false
        End Sub
        
        ''' <summary>
        ''' Stored as text, so the serializer neither rounds nor validates the rate.
        ''' </summary>
        Public Property pIBSUF() As String
            Get
                Return _pIBSUF
            End Get
            Set
                _pIBSUF = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property pIBSUFSpecified() As Boolean
            Get
                Return _pIBSUFSpecified
            End Get
            Set
                _pIBSUFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each nested group is gated only by its own flag, so gDif, gDevTrib and gRed may appear
        ''' in any combination, from none to all three.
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
        
        ''' <summary>
        ''' When raised together with the nested groups, this amount comes after them, because with
        ''' no Order given the serializer emits elements in declaration order.
        ''' </summary>
        Public Property vIBSUF() As String
            Get
                Return _vIBSUF
            End Get
            Set
                _vIBSUF = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vIBSUFSpecified() As Boolean
            Get
                Return _vIBSUFSpecified
            End Get
            Set
                _vIBSUFSpecified = value
            End Set
        End Property
    End Class
End Namespace
