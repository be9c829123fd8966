' Holds one row of the EmpRhEncObra table in memory as nineteen protected fields, each exposed
' through a public Overridable property with no checks. Six fields are Nullable, yet their
' properties use the plain type: the getter unwraps with Value and the setter always stores a
' present value. A row is filled either by the nineteen-argument constructor, which routes every
' value through its setter and so leaves no Nullable field empty, or by the empty constructor
' followed by property writes. ColumnNames returns a column-names object from the DAL namespace,
' created once per instance on first use.
Imports System
Imports System.Data.Common

Imports Talledex.UAU.DAL

''' <summary>
''' Objetivo:
''' Essa classe é responsável pelo relacionamento com o Banco de Dados relativo a tabela DortaRa.dbo.EmpRhEncObra
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpRhEncObraInfo
    Inherits Info
    'campos da tabela EmpRhEncObra

    'variaveis que armazenam as colunas da tabela 
    Protected _Num_Enc As Int32
    Protected _EmpProcLot_Enc As Int16
    Protected _ObraProcLot_Enc As String
    ''' <summary>
    ''' This field and the other five Nullable fields start empty only after the empty constructor.
    ''' Through the properties, the empty state can never be restored, only read, and reading it
    ''' throws.
    ''' </summary>
    Protected _EmpMesFech_Enc As Nullable(Of Int16)
    Protected _DataFolhaMesFech_Enc As Nullable(Of DateTime)
    ''' <summary>
    ''' TipoEnc_Enc, TipoFolha_Enc and TipoObra_Enc accept any Byte or Boolean. No range or code
    ''' list is enforced here.
    ''' </summary>
    Protected _TipoEnc_Enc As Byte
    Protected _TipoFolha_Enc As Byte
    Protected _TipoObra_Enc As Boolean
    Protected _ValorTotal_Enc As Double
    Protected _ValorAPagar_Enc As Double
    Protected _NumProc_Enc As Nullable(Of Int32)
    Protected _DataCad_Enc As Nullable(Of DateTime)
    Protected _UsrCad_Enc As String
    Protected _Excluido_Enc As Boolean
    Protected _DataExclusao_Enc As Nullable(Of DateTime)
    Protected _UsrExclusao_Enc As String
    Protected _EmpPagadora_Enc As Nullable(Of Int16)
    Protected _ObraPagadora_Enc As String
    Protected _Ident_Enc As String
    'propriedades que permitem ler e gravar no obj
    Public Overridable Property Num_Enc() As Int32
        Get
            Return _Num_Enc
        End Get
        Set(ByVal Value As Int32)
            _Num_Enc = Value
        End Set
    End Property

    Public Overridable Property EmpProcLot_Enc() As Int16
        Get
            Return _EmpProcLot_Enc
        End Get
        Set(ByVal Value As Int16)
            _EmpProcLot_Enc = Value
        End Set
    End Property

    Public Overridable Property ObraProcLot_Enc() As String
        Get
            Return _ObraProcLot_Enc
        End Get
        Set(ByVal Value As String)
            _ObraProcLot_Enc = Value
        End Set
    End Property

    Public Overridable Property EmpMesFech_Enc() As Int16
        Get
            ' Reading before any value was stored throws InvalidOperationException, because Value
            ' on an empty Nullable has nothing to return. A derived class can test HasValue on the
            ' field when the state is unknown.
            Return _EmpMesFech_Enc.Value
        End Get
        Set(ByVal Value As Int16)
            ' The Int16 is converted to a Nullable(Of Int16) with HasValue True, so passing 0
            ' stores a present 0, not an empty value.
            _EmpMesFech_Enc = Value
        End Set
    End Property

    Public Overridable Property DataFolhaMesFech_Enc() As DateTime
        Get
            Return _DataFolhaMesFech_Enc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataFolhaMesFech_Enc = Value
        End Set
    End Property

    Public Overridable Property TipoEnc_Enc() As Byte
        Get
            Return _TipoEnc_Enc
        End Get
        Set(ByVal Value As Byte)
            _TipoEnc_Enc = Value
        End Set
    End Property

    Public Overridable Property TipoFolha_Enc() As Byte
        Get
            Return _TipoFolha_Enc
        End Get
        Set(ByVal Value As Byte)
            _TipoFolha_Enc = Value
        End Set
    End Property

    Public Overridable Property TipoObra_Enc() As Boolean
        Get
            Return _TipoObra_Enc
        End Get
        Set(ByVal Value As Boolean)
            _TipoObra_Enc = Value
        End Set
    End Property

    Public Overridable Property ValorTotal_Enc() As Double
        Get
            Return _ValorTotal_Enc
        End Get
        Set(ByVal Value As Double)
            _ValorTotal_Enc = Value
        End Set
    End Property

    ''' <summary>
    ''' ValorAPagar_Enc is stored independently of ValorTotal_Enc. Nothing here derives one from the
    ''' other or keeps the amount to pay within the total.
    ''' </summary>
    Public Overridable Property ValorAPagar_Enc() As Double
        Get
            Return _ValorAPagar_Enc
        End Get
        Set(ByVal Value As Double)
            _ValorAPagar_Enc = Value
        End Set
    End Property

    Public Overridable Property NumProc_Enc() As Int32
        Get
            ' This getter follows the same unwrap rule as the other Nullable getters: a row from
            ' the empty constructor throws here until NumProc_Enc is assigned.
            Return _NumProc_Enc.Value
        End Get
        Set(ByVal Value As Int32)
            _NumProc_Enc = Value
        End Set
    End Property

    Public Overridable Property DataCad_Enc() As DateTime
        Get
            Return _DataCad_Enc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_Enc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_Enc() As String
        Get
            Return _UsrCad_Enc
        End Get
        Set(ByVal Value As String)
            _UsrCad_Enc = Value
        End Set
    End Property

    Public Overridable Property Excluido_Enc() As Boolean
        Get
            ' Excluido_Enc is a plain Boolean and reads False by default. DataExclusao_Enc and
            ' UsrExclusao_Enc are not kept in step with it by this class.
            Return _Excluido_Enc
        End Get
        Set(ByVal Value As Boolean)
            _Excluido_Enc = Value
        End Set
    End Property

    Public Overridable Property DataExclusao_Enc() As DateTime
        Get
            ' An exclusion date that was never set throws on read instead of returning a default.
            ' Code that reads a row which was never excluded must avoid this getter unless a date
            ' was assigned.
            Return _DataExclusao_Enc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataExclusao_Enc = Value
        End Set
    End Property

    Public Overridable Property UsrExclusao_Enc() As String
        Get
            Return _UsrExclusao_Enc
        End Get
        Set(ByVal Value As String)
            _UsrExclusao_Enc = Value
        End Set
    End Property

    Public Overridable Property EmpPagadora_Enc() As Int16
        Get
            Return _EmpPagadora_Enc.Value
        End Get
        Set(ByVal Value As Int16)
            _EmpPagadora_Enc = Value
        End Set
    End Property

    Public Overridable Property ObraPagadora_Enc() As String
        Get
            Return _ObraPagadora_Enc
        End Get
        Set(ByVal Value As String)
            _ObraPagadora_Enc = Value
        End Set
    End Property

    Public Overridable Property Ident_Enc() As String
        Get
            Return _Ident_Enc
        End Get
        Set(ByVal Value As String)
            _Ident_Enc = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the base Info member of the same name. Through an Info reference, the base
    ''' member is reached instead of this one.
    ''' </summary>
    Public Shadows Function ColumnNames() As _EmpRhEncObra.EmpRhEncObraColumnNames
        Static bo As _EmpRhEncObra.EmpRhEncObraColumnNames
        ' The Static local is kept per instance, so the object is built on this object's first
        ' call and reused on every later call.
        If bo Is Nothing Then bo = New _EmpRhEncObra.EmpRhEncObraColumnNames
        Return bo
    End Function

    ''' <summary>
    ''' The six Nullable columns take plain-typed arguments, so a caller must supply some value for
    ''' each, even when no value is meant. Every argument passes through its Overridable setter,
    ''' which marks all Nullable fields as present.
    ''' </summary>
    Public Sub New(ByVal Num_Enc As Int32, ByVal EmpProcLot_Enc As Int16, ByVal ObraProcLot_Enc As String, ByVal EmpMesFech_Enc As Int16, ByVal DataFolhaMesFech_Enc As DateTime, ByVal TipoEnc_Enc As Byte, ByVal TipoFolha_Enc As Byte, ByVal TipoObra_Enc As Boolean, ByVal ValorTotal_Enc As Double, ByVal ValorAPagar_Enc As Double, ByVal NumProc_Enc As Int32, ByVal DataCad_Enc As DateTime, ByVal UsrCad_Enc As String, ByVal Excluido_Enc As Boolean, ByVal DataExclusao_Enc As DateTime, ByVal UsrExclusao_Enc As String, ByVal EmpPagadora_Enc As Int16, ByVal ObraPagadora_Enc As String, ByVal Ident_Enc As String)
        Me.Num_Enc = Num_Enc
        Me.EmpProcLot_Enc = EmpProcLot_Enc
        Me.ObraProcLot_Enc = ObraProcLot_Enc
        Me.EmpMesFech_Enc = EmpMesFech_Enc
        Me.DataFolhaMesFech_Enc = DataFolhaMesFech_Enc
        Me.TipoEnc_Enc = TipoEnc_Enc
        Me.TipoFolha_Enc = TipoFolha_Enc
        Me.TipoObra_Enc = TipoObra_Enc
        Me.ValorTotal_Enc = ValorTotal_Enc
        Me.ValorAPagar_Enc = ValorAPagar_Enc
        Me.NumProc_Enc = NumProc_Enc
        Me.DataCad_Enc = DataCad_Enc
        Me.UsrCad_Enc = UsrCad_Enc
        Me.Excluido_Enc = Excluido_Enc
        Me.DataExclusao_Enc = DataExclusao_Enc
        Me.UsrExclusao_Enc = UsrExclusao_Enc
        Me.EmpPagadora_Enc = EmpPagadora_Enc
        Me.ObraPagadora_Enc = ObraPagadora_Enc
        Me.Ident_Enc = Ident_Enc

    End Sub

    ''' <summary>
    ''' Only this constructor leaves the six Nullable fields empty. Value fields start at 0 or
    ''' False, and strings start at Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
