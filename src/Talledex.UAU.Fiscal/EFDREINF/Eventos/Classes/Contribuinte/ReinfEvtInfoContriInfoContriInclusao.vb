' Holds the XML data for an inclusion block, for use with XmlSerializer, with each value paired to
' an XmlIgnore flag that XmlSerializer checks before writing the element. The outer class carries
' an idePeriodo of type Tipos.TIdePeriodo and an infoCadastro sub-block, each gated separately. A
' further class holds an iniValid/fimValid string pair. All constructors start with every flag
' off, so callers set a value and its flag together.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.Contribuinte
    ''' <summary>
    ''' The two children are gated independently. Setting only infoCadastroSpecified writes
    ''' infoCadastro without any idePeriodo element.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriInclusao

        Private _idePeriodo As Tipos.TIdePeriodo

        Private _idePeriodoSpecified As Boolean

        Private _infoCadastro As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro

        Private _infoCadastroSpecified As Boolean

        ''' <summary>
        ''' Both flags start off, so a new instance serializes with no children until the caller
        ''' sets them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.idePeriodoSpecified = False
            Me.infoCadastroSpecified = False
        End Sub
        Public Property idePeriodo() As Tipos.TIdePeriodo
            Get
                Return Me._idePeriodo
            End Get
            Set
                Me._idePeriodo = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me._idePeriodoSpecified
            End Get
            Set
                Me._idePeriodoSpecified = Value
            End Set
        End Property
        ''' <summary>
        ''' A Nothing value writes no element even when infoCadastroSpecified is True. On reading,
        ''' the flag is set to True when the element is found.
        ''' </summary>
        Public Property infoCadastro() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastro
            Get
                Return Me._infoCadastro
            End Get
            Set
                Me._infoCadastro = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property infoCadastroSpecified() As Boolean
            Get
                Return Me._infoCadastroSpecified
            End Get
            Set
                Me._infoCadastroSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a validity pair as two optional strings. Since they are strings and not dates, the
    ''' caller supplies the exact text written.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriInclusaoIdePeriodo

        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub
        ''' <summary>
        ''' Left out of the XML unless iniValidSpecified is True, regardless of whether text has
        ''' been assigned.
        ''' </summary>
        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set
                Me._iniValid = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set
                Me._iniValidSpecified = Value
            End Set
        End Property
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set
                Me._fimValid = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set
                Me._fimValidSpecified = Value
            End Set
        End Property
    End Class

End Namespace
