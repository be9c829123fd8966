' Carries five amount strings for XmlSerializer, each with its own Specified flag marked
' XmlIgnore. The flag decides whether the element is written, and the serializer sets it when
' reading the element back. Unlike TgCBS in this document, this class holds no rate and no nested
' groups, only flat values. It does no arithmetic or validation, so any totals in it must be
' computed and formatted by the code that fills it.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    
    <Global.System.Runtime.InteropServices.ComVisible(False)>
    Public Class TgCBSTot
        
        Private _vDif As String
        
        Private _vDifSpecified As Boolean
        
        Private _vDevTrib As String
        
        Private _vDevTribSpecified As Boolean
        
        Private _vCBS As String
        
        Private _vCBSSpecified As Boolean
        
        Private _vCredPres As String
        
        Private _vCredPresSpecified As Boolean
        
        Private _vCredPresCondSus As String
        
        Private _vCredPresCondSusSpecified As Boolean
        
        ''' <summary>
        ''' All five flags start False. A value assigned without raising its flag is silently left
        ''' out of the XML; for example, vCBS = "10.00" with vCBSSpecified still False produces no
        ''' vCBS element.
        ''' </summary>
        Public Sub New()
            Me.vDifSpecified = false
            Me.vDevTribSpecified = false
            Me.vCBSSpecified = false
            Me.vCredPresSpecified = false
            Me.vCredPresCondSusSpecified = false
        End Sub
        
        ''' <summary>
        ''' The string is emitted exactly as stored, including leading zeros, the separator and the
        ''' number of decimal places.
        ''' </summary>
        Public Property vDif() As String
            Get
                Return _vDif
            End Get
            Set
                _vDif = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vDifSpecified() As Boolean
            Get
                Return _vDifSpecified
            End Get
            Set
                _vDifSpecified = value
            End Set
        End Property
        
        Public Property vDevTrib() As String
            Get
                Return _vDevTrib
            End Get
            Set
                _vDevTrib = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vDevTribSpecified() As Boolean
            Get
                Return _vDevTribSpecified
            End Get
            Set
                _vDevTribSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no Order attributes, the serializer follows declaration order, so moving these
        ''' properties changes the element order in the output.
        ''' </summary>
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
        
        ''' <summary>
        ''' vCredPres and vCredPresCondSus form independent pairs. Setting one flag has no effect on
        ''' the other, so either, both or neither may appear.
        ''' </summary>
        Public Property vCredPres() As String
            Get
                Return _vCredPres
            End Get
            Set
                _vCredPres = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vCredPresSpecified() As Boolean
            Get
                Return _vCredPresSpecified
            End Get
            Set
                _vCredPresSpecified = value
            End Set
        End Property
        
        Public Property vCredPresCondSus() As String
            Get
                Return _vCredPresCondSus
            End Get
            Set
                _vCredPresCondSus = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vCredPresCondSusSpecified() As Boolean
            Get
                Return _vCredPresCondSusSpecified
            End Get
            Set
                _vCredPresCondSusSpecified = value
            End Set
        End Property
    End Class
End Namespace
