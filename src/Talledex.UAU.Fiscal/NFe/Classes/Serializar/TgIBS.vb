' Combines two nested total groups, TgIBSUFTot and TgIBSMunTot from this document, with three
' amount strings under one XmlSerializer element. As in the other classes, each member has a
' Specified flag marked XmlIgnore that gates output and is set on input when the element is
' present. Output flows downward from here: the serializer writes this element, then each nested
' group whose flag is True. Each nested group in turn writes its own flagged values.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    
    <Global.System.Runtime.InteropServices.ComVisible(False)>
    Public Class TgIBS
        
        Private _gIBSUF As TgIBSUFTot
        
        Private _gIBSUFSpecified As Boolean
        
        Private _gIBSMun As TgIBSMunTot
        
        Private _gIBSMunSpecified As Boolean
        
        Private _vIBS As String
        
        Private _vIBSSpecified As Boolean
        
        Private _vCredPres As String
        
        Private _vCredPresSpecified As Boolean
        
        Private _vCredPresCondSus As String
        
        Private _vCredPresCondSusSpecified As Boolean
        
        ''' <summary>
        ''' The five flags start False, including those for the nested groups. A nested group
        ''' appears only when both its object and its flag are set.
        ''' </summary>
        Public Sub New()
            Me.gIBSUFSpecified = false
            Me.gIBSMunSpecified = false
            Me.vIBSSpecified = false
            Me.vCredPresSpecified = false
            Me.vCredPresCondSusSpecified = false
        End Sub
        
        ''' <summary>
        ''' Its type is the totals class, not TgIBSUF, so only vDif, vDevTrib and vIBSUF can appear
        ''' inside this element.
        ''' </summary>
        Public Property gIBSUF() As TgIBSUFTot
            Get
                Return _gIBSUF
            End Get
            Set
                _gIBSUF = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property gIBSUFSpecified() As Boolean
            Get
                Return _gIBSUFSpecified
            End Get
            Set
                _gIBSUFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also typed as a totals class, TgIBSMunTot. gIBSMunSpecified gates this element
        ''' independently of any flags inside the nested object.
        ''' </summary>
        Public Property gIBSMun() As TgIBSMunTot
            Get
                Return _gIBSMun
            End Get
            Set
                _gIBSMun = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property gIBSMunSpecified() As Boolean
            Get
                Return _gIBSMunSpecified
            End Get
            Set
                _gIBSMunSpecified = value
            End Set
        End Property
        
        Public Property vIBS() As String
            Get
                Return _vIBS
            End Get
            Set
                _vIBS = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vIBSSpecified() As Boolean
            Get
                Return _vIBSSpecified
            End Get
            Set
                _vIBSSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The same pair of credit amounts as in TgCBSTot, each gated by its own flag.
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
