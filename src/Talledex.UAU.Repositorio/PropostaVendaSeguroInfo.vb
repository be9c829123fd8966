' Holds one record's values in memory as plain fields behind overridable properties, with no
' validation or conversion on get or set. The full constructor first runs the parameterless one,
' which runs the Info base constructor, and then copies each argument in through its property
' setter. ColumnNames gives out one _PropostaVendaSeguro.PropostaVendaSeguroColumnNames object per
' instance: it is built on the first request and reused after that.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual makes COM interop generate a class interface from the public members, so adding,
''' removing or reordering public members changes the interface that COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PropostaVendaSeguroInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so a subclass that overrides a setter
    ''' also sees the constructor's values. Passing Nothing for either string argument stores
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal NumProp_pvseg As Integer, ByVal Tipo_pvseg As Byte, ByVal PorTaxa_pvseg As Boolean, ByVal Valor_pvseg As Double, ByVal UsrCad_pvseg As String, ByVal DataCad_pvseg As Date, ByVal Cap_pvseg As String)
        Me.New()
        Me.NumProp_pvseg = NumProp_pvseg
        Me.Tipo_pvseg = Tipo_pvseg
        Me.PorTaxa_pvseg = PorTaxa_pvseg
        Me.Valor_pvseg = Valor_pvseg
        Me.UsrCad_pvseg = UsrCad_pvseg
        Me.DataCad_pvseg = DataCad_pvseg
        Me.Cap_pvseg = Cap_pvseg
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property NumProp_pvseg() As Integer
        Get
            Return _NumProp_pvseg
        End Get
        Set(ByVal Value As Integer)
            _NumProp_pvseg = Value
        End Set
    End Property
    Public Overridable Property Tipo_pvseg() As Byte
        Get
            Return _Tipo_pvseg
        End Get
        Set(ByVal Value As Byte)
            _Tipo_pvseg = Value
        End Set
    End Property
    Public Overridable Property PorTaxa_pvseg() As Boolean
        Get
            Return _PorTaxa_pvseg
        End Get
        Set(ByVal Value As Boolean)
            _PorTaxa_pvseg = Value
        End Set
    End Property
    Public Overridable Property Valor_pvseg() As Double
        Get
            Return _Valor_pvseg
        End Get
        Set(ByVal Value As Double)
            _Valor_pvseg = Value
        End Set
    End Property
    Public Overridable Property UsrCad_pvseg() As String
        Get
            Return _UsrCad_pvseg
        End Get
        Set(ByVal Value As String)
            _UsrCad_pvseg = Value
        End Set
    End Property
    Public Overridable Property DataCad_pvseg() As Date
        Get
            Return _DataCad_pvseg
        End Get
        Set(ByVal Value As Date)
            _DataCad_pvseg = Value
        End Set
    End Property
    Public Overridable Property Cap_pvseg() As String
        Get
            Return _Cap_pvseg
        End Get
        Set(ByVal Value As String)
            _Cap_pvseg = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Until something assigns them, these hold the type defaults: 0, False, 0.0, Nothing for the
    ''' strings and Date.MinValue for _DataCad_pvseg.
    ''' </summary>
    Private _NumProp_pvseg As Integer
    Private _Tipo_pvseg As Byte
    Private _PorTaxa_pvseg As Boolean
    Private _Valor_pvseg As Double
    Private _UsrCad_pvseg As String
    Private _DataCad_pvseg As Date
    Private _Cap_pvseg As String
    Private _ColumnNames As _PropostaVendaSeguro.PropostaVendaSeguroColumnNames

    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on every
    ''' later call for this object.
    ''' </summary>
    Public Function ColumnNames() As _PropostaVendaSeguro.PropostaVendaSeguroColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _PropostaVendaSeguro.PropostaVendaSeguroColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
