' Models two types for XmlSerializer in the MDFe namespace: evPagtoOperMDFeInfPagComp with tpComp,
' vComp and xComp, and evPagtoOperMDFeInfPagInfPrazo with nParcela, dVenc and vParcela. Neither
' class refers to the other, and neither has an XmlRoot attribute. The string values are held as
' text with no parsing. Every value has an XmlIgnore Boolean with the same name plus Specified;
' the serializer writes the value only while that flag is True and raises the flag when it reads
' the value. Both classes start with every flag False unless built with New(True).
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.Evento.Pagamento
    
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Public Class evPagtoOperMDFeInfPagComp
        
        ''' <summary>
        ''' An enum always holds some member, so tpCompSpecified alone decides whether it is
        ''' written.
        ''' </summary>
        Private _tpComp As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.evPagtoOperMDFeInfPagCompTpComp
        
        Private _tpCompSpecified As Boolean
        
        ''' <summary>
        ''' Held as text with no numeric parsing, so the written decimal format is exactly the
        ''' string the caller assigns.
        ''' </summary>
        Private _vComp As String
        
        Private _vCompSpecified As Boolean
        
        ''' <summary>
        ''' Free text with no length check in this class.
        ''' </summary>
        Private _xComp As String
        
        Private _xCompSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' A fresh instance writes none of its three fields until their flags are raised.
            MyBase.New
            Me.tpCompSpecified = false
            Me.vCompSpecified = false
            Me.xCompSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            ' One value for all three flags; lower any flag afterwards whose field should be left
            ' out.
            MyBase.New
            Me.tpCompSpecified = specified
            Me.vCompSpecified = specified
            Me.xCompSpecified = specified
        End Sub
        
        '''<remarks/>
        Public Property tpComp() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.evPagtoOperMDFeInfPagCompTpComp
            Get
                Return Me._tpComp
            End Get
            Set
                Me._tpComp = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpCompSpecified() As Boolean
            Get
                Return Me._tpCompSpecified
            End Get
            Set
                Me._tpCompSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vComp() As String
            Get
                Return Me._vComp
            End Get
            Set
                ' Assigning vComp does not raise vCompSpecified.
                Me._vComp = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vCompSpecified() As Boolean
            Get
                Return Me._vCompSpecified
            End Get
            Set
                Me._vCompSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xComp() As String
            Get
                Return Me._xComp
            End Get
            Set
                Me._xComp = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xCompSpecified() As Boolean
            Get
                Return Me._xCompSpecified
            End Get
            Set
                Me._xCompSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Public Class evPagtoOperMDFeInfPagInfPrazo
        
        ''' <summary>
        ''' Kept as text, so any leading zeros are written as given.
        ''' </summary>
        Private _nParcela As String
        
        Private _nParcelaSpecified As Boolean
        
        ''' <summary>
        ''' Stored as a plain string rather than a date, so no date format is enforced here.
        ''' </summary>
        Private _dVenc As String
        
        Private _dVencSpecified As Boolean
        
        ''' <summary>
        ''' As with vComp, held as text with no numeric parsing or rounding.
        ''' </summary>
        Private _vParcela As String
        
        Private _vParcelaSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' All three flags start False.
            MyBase.New
            Me.nParcelaSpecified = false
            Me.dVencSpecified = false
            Me.vParcelaSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            ' New(True) marks nParcela, dVenc and vParcela present together.
            MyBase.New
            Me.nParcelaSpecified = specified
            Me.dVencSpecified = specified
            Me.vParcelaSpecified = specified
        End Sub
        
        '''<remarks/>
        Public Property nParcela() As String
            Get
                Return Me._nParcela
            End Get
            Set
                Me._nParcela = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nParcelaSpecified() As Boolean
            Get
                Return Me._nParcelaSpecified
            End Get
            Set
                Me._nParcelaSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property dVenc() As String
            Get
                Return Me._dVenc
            End Get
            Set
                ' Assigning dVenc does not raise dVencSpecified.
                Me._dVenc = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dVencSpecified() As Boolean
            Get
                Return Me._dVencSpecified
            End Get
            Set
                Me._dVencSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vParcela() As String
            Get
                Return Me._vParcela
            End Get
            Set
                ' Assigning vParcela does not raise vParcelaSpecified.
                Me._vParcela = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vParcelaSpecified() As Boolean
            Get
                Return Me._vParcelaSpecified
            End Get
            Set
                ' Set by the serializer when vParcela appears in the input being read.
                Me._vParcelaSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
