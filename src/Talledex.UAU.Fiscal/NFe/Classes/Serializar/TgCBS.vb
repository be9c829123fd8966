' Models a group with a rate string, three optional nested groups and an amount string, all mapped
' by XmlSerializer. Each member has a matching Specified flag marked XmlIgnore. On output a member
' is written only when its flag is True, and on input the serializer raises the flag for each
' element it reads. Nothing here checks that a value has its flag raised, or the reverse, so
' callers must keep each pair in step.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    
    <Global.System.Runtime.InteropServices.ComVisible(False)>
    Public Class TgCBS
        
        Private _pCBS As String
        
        Private _pCBSSpecified As Boolean
        
        Private _gDif As TDif
        
        Private _gDifSpecified As Boolean
        
        Private _gDevTrib As TDevTrib
        
        Private _gDevTribSpecified As Boolean
        
        Private _gRed As TRed
        
        Private _gRedSpecified As Boolean
        
        Private _vCBS As String
        
        Private _vCBSSpecified As Boolean
        
        ''' <summary>
        ''' Every flag starts False, so an untouched instance serializes as an empty element. For
        ''' example, assigning gDif alone still emits nothing for it until gDifSpecified is also
        ''' True.
        ''' </summary>
        Public Sub New()
            Me.pCBSSpecified = false
            Me.gDifSpecified = false
            Me.gDevTribSpecified = false
            Me.gRedSpecified = false
            Me.vCBSSpecified = false
        End Sub
        
        ''' <summary>
        ''' Kept as a string, so the serializer writes the text unchanged. Number formatting and the
        ''' decimal separator must be settled by the caller before assignment.
        ''' </summary>
        Public Property pCBS() As String
            Get
                Return _pCBS
            End Get
            Set
                _pCBS = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property pCBSSpecified() As Boolean
            Get
                Return _pCBSSpecified
            End Get
            Set
                _pCBSSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds a reference to a nested group object. Assigning the object is not enough to emit
        ''' it: gDifSpecified must be True as well.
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
        
        Public Property vCBS() As String
            Get
                Return _vCBS
            End Get
            Set
                _vCBS = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vCBSSpecified() As Boolean
            Get
                Return _vCBSSpecified
            End Get
            Set
                _vCBSSpecified = value
            End Set
        End Property
    End Class
End Namespace
