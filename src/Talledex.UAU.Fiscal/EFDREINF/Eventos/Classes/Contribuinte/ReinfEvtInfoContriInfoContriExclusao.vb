' Holds the XML data for a removal block, for use with XmlSerializer, using the same
' value-plus-Specified-flag pattern. The outer class wraps a single idePeriodo element whose type
' is Tipos.TIdePeriodo. A second class holds an iniValid/fimValid string pair, each gated by its
' own flag. Constructors clear every flag, so nothing is written until the caller sets one.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.Contribuinte
    ''' <summary>
    ''' Its only child, idePeriodo, is written just when idePeriodoSpecified is True. A new instance
    ''' therefore serializes to an empty element.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriExclusao

        Private _idePeriodo As Tipos.TIdePeriodo

        Private _idePeriodoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.idePeriodoSpecified = False
        End Sub

        ''' <summary>
        ''' A Nothing value writes no element even when the flag is on. Reading XML back sets the
        ''' flag to True whenever the element is present.
        ''' </summary>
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
    End Class

    ''' <summary>
    ''' Both strings are written as given, with no date conversion. They are independent, so either
    ''' one can appear alone.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtInfoContriInfoContriExclusaoIdePeriodo

        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub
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
