' Holds one parcel record as sixteen typed fields, each behind an Overridable property with a
' plain getter and setter, plus a column-name object from the DAL that is created on first use and
' then cached. Callers either use New() and set properties one at a time, or pass all sixteen
' values to the full constructor, which writes them through the same properties. EmpresaProc_ctp
' and NumProc_ctp are Nullable fields whose getters unwrap with .Value, so each must be assigned
' before it is read.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual COM class interface from the public members, so
''' adding, removing or reordering members changes the interface that early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContaTributoParcelaInfo
    Inherits Info
    Private _TipoCt_ctp As Byte
    Private _NumCt_ctp As Integer
    ''' <summary>
    ''' The year is kept as a Double, so the constructor and property carry it as 2024.0 rather than
    ''' as an integer type.
    ''' </summary>
    Private _AnoExercicio_ctp As Double
    ''' <summary>
    ''' Byte limits the parcel number to 0–255; converting a value such as 300 to Byte raises
    ''' OverflowException before it reaches this field.
    ''' </summary>
    Private _Parcela_ctp As Byte
    Private _Vencimento_ctp As DateTime
    Private _Valor_ctp As Double
    Private _Situacao_ctp As Byte
    Private _TotalParc_ctp As Double
    Private _UsrCad_ctp As String
    Private _DataCad_ctp As DateTime
    Private _Responsavel_ctp As Byte
    Private _GerarProc_ctp As Boolean
    Private _Pagador_ctp As Byte
    ''' <summary>
    ''' Nullable, so the value can be absent; it stays Nothing until assigned, and New() never
    ''' assigns it.
    ''' </summary>
    Private _EmpresaProc_ctp As Nullable(Of Short)
    Private _ObraProc_ctp As String
    Private _NumProc_ctp As Nullable(Of Integer)
#Region "Construtores"
    ''' <summary>
    ''' Leaves every field at its type default: 0 for numbers, False for GerarProc_ctp, Nothing for
    ''' strings, DateTime.MinValue for dates and no value for the two Nullable fields.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' EmpresaProc_ctp and NumProc_ctp arrive as plain Short and Integer, so any object built here
    ''' has values for both; to leave them empty, use New() and skip those setters. The base
    ''' parameterless constructor runs implicitly before the assignments.
    ''' </summary>
    Public Sub New(ByVal TipoCt_ctp As Byte, _
           ByVal NumCt_ctp As Integer, _
           ByVal AnoExercicio_ctp As Double, _
           ByVal Parcela_ctp As Byte, _
           ByVal Vencimento_ctp As DateTime, _
           ByVal Valor_ctp As Double, _
           ByVal Situacao_ctp As Byte, _
           ByVal TotalParc_ctp As Double, _
           ByVal UsrCad_ctp As String, _
           ByVal DataCad_ctp As DateTime, _
           ByVal Responsavel_ctp As Byte, _
           ByVal GerarProc_ctp As Boolean, _
           ByVal Pagador_ctp As Byte, _
           ByVal EmpresaProc_ctp As Short, _
           ByVal ObraProc_ctp As String, _
           ByVal NumProc_ctp As Integer)

        ' Assigns through the Overridable properties rather than the fields, so a subclass
        ' override of any setter runs during construction, before the subclass constructor body.
        Me.TipoCt_ctp = TipoCt_ctp
        Me.NumCt_ctp = NumCt_ctp
        Me.AnoExercicio_ctp = AnoExercicio_ctp
        Me.Parcela_ctp = Parcela_ctp
        Me.Vencimento_ctp = Vencimento_ctp
        Me.Valor_ctp = Valor_ctp
        Me.Situacao_ctp = Situacao_ctp
        Me.TotalParc_ctp = TotalParc_ctp
        Me.UsrCad_ctp = UsrCad_ctp
        Me.DataCad_ctp = DataCad_ctp
        Me.Responsavel_ctp = Responsavel_ctp
        Me.GerarProc_ctp = GerarProc_ctp
        Me.Pagador_ctp = Pagador_ctp
        Me.EmpresaProc_ctp = EmpresaProc_ctp
        Me.ObraProc_ctp = ObraProc_ctp
        Me.NumProc_ctp = NumProc_ctp

    End Sub
#End Region

#Region "Propriedades "

    Public Overridable Property TipoCt_ctp() As Byte
        Get
            Return _TipoCt_ctp
        End Get
        Set(ByVal Value As Byte)
            _TipoCt_ctp = Value
        End Set
    End Property

    Public Overridable Property NumCt_ctp() As Integer
        Get
            Return _NumCt_ctp
        End Get
        Set(ByVal Value As Integer)
            _NumCt_ctp = Value
        End Set
    End Property

    Public Overridable Property AnoExercicio_ctp() As Double
        Get
            Return _AnoExercicio_ctp
        End Get
        Set(ByVal Value As Double)
            _AnoExercicio_ctp = Value
        End Set
    End Property

    Public Overridable Property Parcela_ctp() As Byte
        Get
            Return _Parcela_ctp
        End Get
        Set(ByVal Value As Byte)
            _Parcela_ctp = Value
        End Set
    End Property

    Public Overridable Property Vencimento_ctp() As DateTime
        Get
            Return _Vencimento_ctp
        End Get
        Set(ByVal Value As DateTime)
            _Vencimento_ctp = Value
        End Set
    End Property

    Public Overridable Property Valor_ctp() As Double
        Get
            Return _Valor_ctp
        End Get
        Set(ByVal Value As Double)
            _Valor_ctp = Value
        End Set
    End Property

    Public Overridable Property Situacao_ctp() As Byte
        Get
            Return _Situacao_ctp
        End Get
        Set(ByVal Value As Byte)
            _Situacao_ctp = Value
        End Set
    End Property

    Public Overridable Property TotalParc_ctp() As Double
        Get
            Return _TotalParc_ctp
        End Get
        Set(ByVal Value As Double)
            _TotalParc_ctp = Value
        End Set
    End Property

    Public Overridable Property UsrCad_ctp() As String
        Get
            Return _UsrCad_ctp
        End Get
        Set(ByVal Value As String)
            _UsrCad_ctp = Value
        End Set
    End Property

    Public Overridable Property DataCad_ctp() As DateTime
        Get
            Return _DataCad_ctp
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_ctp = Value
        End Set
    End Property

    Public Overridable Property Responsavel_ctp() As Byte
        Get
            Return _Responsavel_ctp
        End Get
        Set(ByVal Value As Byte)
            _Responsavel_ctp = Value
        End Set
    End Property

    Public Overridable Property GerarProc_ctp() As Boolean
        Get
            Return _GerarProc_ctp
        End Get
        Set(ByVal Value As Boolean)
            _GerarProc_ctp = Value
        End Set
    End Property

    Public Overridable Property Pagador_ctp() As Byte
        Get
            Return _Pagador_ctp
        End Get
        Set(ByVal Value As Byte)
            _Pagador_ctp = Value
        End Set
    End Property

    Public Overridable Property EmpresaProc_ctp() As Short
        Get
            ' .Value throws InvalidOperationException when the field holds no value, for example
            ' on an object made with New() whose setter was never called.
            Return _EmpresaProc_ctp.Value
        End Get
        Set(ByVal Value As Short)
            _EmpresaProc_ctp = Value
        End Set
    End Property

    Public Overridable Property ObraProc_ctp() As String
        Get
            Return _ObraProc_ctp
        End Get
        Set(ByVal Value As String)
            _ObraProc_ctp = Value
        End Set
    End Property

    Public Overridable Property NumProc_ctp() As Integer
        Get
            ' Same rule as EmpresaProc_ctp: reading before any assignment throws
            ' InvalidOperationException.
            Return _NumProc_ctp.Value
        End Get
        Set(ByVal Value As Integer)
            _NumProc_ctp = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Column-name object for this instance; it is Nothing until the first ColumnNames call and is
    ''' kept for the object's lifetime.
    ''' </summary>
    Private _colunas As _ContaTributoParcela.ContaTributoParcelaColumnNames
    Public Function ColumnNames() As _ContaTributoParcela.ContaTributoParcelaColumnNames
        ' The first call builds the object, and every later call on the same instance returns that
        ' same reference.
        If _colunas Is Nothing Then
            _colunas = New _ContaTributoParcela.ContaTributoParcelaColumnNames
        End If
        Return _colunas
    End Function
End Class
