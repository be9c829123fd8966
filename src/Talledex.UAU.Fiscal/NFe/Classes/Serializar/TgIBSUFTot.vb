' Holds three amount strings for a totals element and mirrors TgIBSMunTot. TgIBS in this document
' uses it as the type of its gIBSUF member. Each value has a Specified flag marked XmlIgnore; the
' flag decides whether XmlSerializer writes the value, and the serializer sets it when reading.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    
    <Global.System.Runtime.InteropServices.ComVisible(False)>
    Public Class TgIBSUFTot
        
        Private _vDif As String
        
        Private _vDifSpecified As Boolean
        
        Private _vDevTrib As String
        
        Private _vDevTribSpecified As Boolean
        
        Private _vIBSUF As String
        
        Private _vIBSUFSpecified As Boolean
        
        ''' <summary>
        ''' Flags start False. For example, setting vIBSUF and vIBSUFSpecified alone yields an
        ''' element with a single vIBSUF child.
        ''' </summary>
        Public Sub New()
            Me.vDifSpecified = false
            Me.vDevTribSpecified = false
            Me.vIBSUFSpecified = false
        End Sub
        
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
        ''' Unlike TgIBSUF, this class has no rate and no nested groups, so only these three values
        ''' can appear.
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
