' Holds one record of seventeen values as overridable properties, each backed by a private field.
' A caller fills it either one property at a time after the empty constructor, or all at once
' through the full constructor, which passes every value through the property setters. Four fields
' are Nullable while their properties expose plain types, so reading one of those properties
' before it has been assigned throws. ColumnNames hands out a column-name object that is built on
' the first request and reused for the life of the instance.
Option Strict On
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has the runtime generate a dual class interface for COM callers, and that interface
''' lays out the public members by position. Adding, removing or reordering public members therefore
''' changes the interface that existing COM clients were bound against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DicobWebInfo
    Inherits Info
    
    ''' <summary>
    ''' Fields that are not Nullable start at their type defaults after New(): 0 for the numbers,
    ''' Nothing for the strings and DateTime.MinValue for the dates. Their getters return those
    ''' defaults without complaint.
    ''' </summary>
    Private _Num_dcw As Integer
    Private _Empresa_dcw As Short
    Private _Obra_dcw As String
    Private _NumVen_dcw As Integer
    Private _TipoParc_dcw As String
    Private _NumParc_dcw As Integer
    Private _NumParcGer_dcw As Integer
    Private _ValParc_dcw As Double
    Private _DataEnvio_dcw As DateTime
    Private _UsrEnvio_dcw As String
    ''' <summary>
    ''' Stays empty after New() until DataBaixaOcor_dcw is assigned. The property's getter reads
    ''' .Value, so it throws InvalidOperationException while the field is empty.
    ''' </summary>
    Private _DataBaixaOcor_dcw As Nullable(Of DateTime)
    Private _UsrBaixa_dcw As String
    ''' <summary>
    ''' Empty after New(), so reading MotivoBaixaOcor_dcw before any assignment throws. A stored 0
    ''' is a real value and reads back as 0.
    ''' </summary>
    Private _MotivoBaixaOcor_dcw As Nullable(Of Byte)
    Private _DataCalculo_dcw As DateTime
    ''' <summary>
    ''' Same rule as the other Nullable fields: ValorComissao_dcw throws on read until it has been
    ''' set.
    ''' </summary>
    Private _ValorComissao_dcw As Nullable(Of Double)
    ''' <summary>
    ''' Same rule: NumRemessa_dcw throws on read until it has been set.
    ''' </summary>
    Private _NumRemessa_dcw As Nullable(Of Integer)
    Private _TipoValorEnviado_dcw As Byte

    ''' <summary>
    ''' Leaves every field at its default, so the four Nullable-backed properties cannot be read
    ''' until each has been set.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes every value as a non-nullable type, so a record built here has all four Nullable
    ''' fields filled, and no property read throws. The arguments are positional and several
    ''' neighbours share a type, for example the three DateTime parameters DataEnvio_dcw,
    ''' DataBaixaOcor_dcw and DataCalculo_dcw. Two of them swapped would still compile, which named
    ''' arguments avoid.
    ''' </summary>
    Public Sub New(
                ByVal Num_dcw As Integer,
                ByVal Empresa_dcw As Short,
                ByVal Obra_dcw As String,
                ByVal NumVen_dcw As Integer,
                ByVal TipoParc_dcw As String,
                ByVal NumParc_dcw As Integer,
                ByVal NumParcGer_dcw As Integer,
                ByVal ValParc_dcw As Double,
                ByVal DataEnvio_dcw As DateTime,
                ByVal UsrEnvio_dcw As String,
                ByVal DataBaixaOcor_dcw As DateTime,
                ByVal UsrBaixa_dcw As String,
                ByVal MotivoBaixaOcor_dcw As Byte,
                ByVal DataCalculo_dcw As DateTime,
                ByVal ValorComissao_dcw As Double,
                ByVal NumRemessa_dcw As Integer,
                ByVal TipoValorEnviado_dcw As Byte)
        ' Assigns through the Overridable properties rather than the fields. Any setter overridden
        ' in a derived class therefore runs here, before that class's own field initializers and
        ' constructor body.
        Me.Num_dcw = Num_dcw
        Me.Empresa_dcw = Empresa_dcw
        Me.Obra_dcw = Obra_dcw
        Me.NumVen_dcw = NumVen_dcw
        Me.TipoParc_dcw = TipoParc_dcw
        Me.NumParc_dcw = NumParc_dcw
        Me.NumParcGer_dcw = NumParcGer_dcw
        Me.ValParc_dcw = ValParc_dcw
        Me.DataEnvio_dcw = DataEnvio_dcw
        Me.UsrEnvio_dcw = UsrEnvio_dcw
        ' DateTime widens to Nullable(Of DateTime), which Option Strict allows, so from here on
        ' the field holds a value.
        Me.DataBaixaOcor_dcw = DataBaixaOcor_dcw
        Me.UsrBaixa_dcw = UsrBaixa_dcw
        Me.MotivoBaixaOcor_dcw = MotivoBaixaOcor_dcw
        Me.DataCalculo_dcw = DataCalculo_dcw
        Me.ValorComissao_dcw = ValorComissao_dcw
        Me.NumRemessa_dcw = NumRemessa_dcw
        Me.TipoValorEnviado_dcw = TipoValorEnviado_dcw
    End Sub
    
    Public Overridable Property Num_dcw() As Integer
        Get
            Return Me._Num_dcw
        End Get
        Set(ByVal Value As Integer)
            Me._Num_dcw = Value
        End Set
    End Property
    
    Public Overridable Property Empresa_dcw() As Short
        Get
            Return Me._Empresa_dcw
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_dcw = Value
        End Set
    End Property
    
    Public Overridable Property Obra_dcw() As String
        Get
            Return Me._Obra_dcw
        End Get
        Set(ByVal Value As String)
            Me._Obra_dcw = Value
        End Set
    End Property
    
    Public Overridable Property NumVen_dcw() As Integer
        Get
            Return Me._NumVen_dcw
        End Get
        Set(ByVal Value As Integer)
            Me._NumVen_dcw = Value
        End Set
    End Property
    
    Public Overridable Property TipoParc_dcw() As String
        Get
            Return Me._TipoParc_dcw
        End Get
        Set(ByVal Value As String)
            Me._TipoParc_dcw = Value
        End Set
    End Property
    
    Public Overridable Property NumParc_dcw() As Integer
        Get
            Return Me._NumParc_dcw
        End Get
        Set(ByVal Value As Integer)
            Me._NumParc_dcw = Value
        End Set
    End Property
    
    Public Overridable Property NumParcGer_dcw() As Integer
        Get
            Return Me._NumParcGer_dcw
        End Get
        Set(ByVal Value As Integer)
            Me._NumParcGer_dcw = Value
        End Set
    End Property
    
    Public Overridable Property ValParc_dcw() As Double
        Get
            Return Me._ValParc_dcw
        End Get
        Set(ByVal Value As Double)
            Me._ValParc_dcw = Value
        End Set
    End Property
    
    Public Overridable Property DataEnvio_dcw() As DateTime
        Get
            Return Me._DataEnvio_dcw
        End Get
        Set(ByVal Value As DateTime)
            Me._DataEnvio_dcw = Value
        End Set
    End Property
    
    Public Overridable Property UsrEnvio_dcw() As String
        Get
            Return Me._UsrEnvio_dcw
        End Get
        Set(ByVal Value As String)
            Me._UsrEnvio_dcw = Value
        End Set
    End Property
    
    Public Overridable Property DataBaixaOcor_dcw() As DateTime
        Get
            ' Reads .Value, which throws InvalidOperationException when the field is empty instead
            ' of returning a default.
            Return Me._DataBaixaOcor_dcw.Value
        End Get
        Set(ByVal Value As DateTime)
            ' Always stores a value, so once this property is set, it cannot return the field to
            ' the empty state.
            Me._DataBaixaOcor_dcw = Value
        End Set
    End Property
    
    Public Overridable Property UsrBaixa_dcw() As String
        Get
            Return Me._UsrBaixa_dcw
        End Get
        Set(ByVal Value As String)
            Me._UsrBaixa_dcw = Value
        End Set
    End Property
    
    Public Overridable Property MotivoBaixaOcor_dcw() As Byte
        Get
            ' Throws while the field is empty, the same as DataBaixaOcor_dcw.
            Return Me._MotivoBaixaOcor_dcw.Value
        End Get
        Set(ByVal Value As Byte)
            Me._MotivoBaixaOcor_dcw = Value
        End Set
    End Property
    
    Public Overridable Property DataCalculo_dcw() As DateTime
        Get
            Return Me._DataCalculo_dcw
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCalculo_dcw = Value
        End Set
    End Property
    
    Public Overridable Property ValorComissao_dcw() As Double
        Get
            ' Throws while the field is empty. A stored 0.0 is returned normally.
            Return Me._ValorComissao_dcw.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValorComissao_dcw = Value
        End Set
    End Property
    
    Public Overridable Property NumRemessa_dcw() As Integer
        Get
            ' Throws while the field is empty.
            Return Me._NumRemessa_dcw.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumRemessa_dcw = Value
        End Set
    End Property
    
    Public Overridable Property TipoValorEnviado_dcw() As Byte
        Get
            Return Me._TipoValorEnviado_dcw
        End Get
        Set(ByVal Value As Byte)
            Me._TipoValorEnviado_dcw = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Cached per instance and Nothing until the first ColumnNames call.
    ''' </summary>
    Private _ColumnNames As _
        _DicobWeb.DicobWebColumnNames
    ''' <summary>
    ''' Builds the column-name object on the first call and returns that same object on every later
    ''' call. For example, two calls on one instance return one shared object, while two instances
    ''' each build their own.
    ''' </summary>
    Public Function ColumnNames() As _
        _DicobWeb.DicobWebColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _
                _DicobWeb.DicobWebColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
