' Holds one record's worth of values as a plain property bag: eighteen typed private fields, each
' exposed through an overridable property whose getter returns the field and whose setter assigns
' it, with no checks. Callers either use the empty constructor and assign properties one at a
' time, or pass every value to the full constructor, which routes them through those same setters.
' Six fields are nullable, but their properties use the plain value type, so Option Strict Off
' lets getters unwrap and setters wrap without casts. ColumnNames builds a column-name object on
' first call and keeps it for the life of the instance.
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual generates a COM dual interface from the public members in declaration order, so adding,
''' removing or reordering members changes the layout that early-bound COM clients rely on.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeEmpreendInfo
    Inherits Info
    Private _CodTipoUnid_UnE As String
    Private _NumBloco_UnE As Int32
    Private _QtdeUn_UnE As Int32
    Private _Area_UnE As Double
    Private _ValorCusto_UnE As Double
    Private _ValorVenda_UnE As Double
    ''' <summary>
    ''' The nullable fields here and below stay empty only on an instance made with the empty
    ''' constructor; any setter call or the full constructor gives them a value.
    ''' </summary>
    Private _Anexos_UnE As Nullable(Of Byte)
    Private _NumMven_UnE As Nullable(Of Int32)
    Private _UsrCad_UnE As String
    ''' <summary>
    ''' Non-nullable fields such as this one hold the type's default (Nothing for strings, the
    ''' default DateTime, zero for numbers) until assigned.
    ''' </summary>
    Private _DataCad_UnE As DateTime
    Private _UsrAlt_UnE As String
    Private _DataAlt_UnE As Nullable(Of DateTime)
    Private _QtdePerm_UnE As Int32
    Private _Tipo_UnE As Byte
    Private _NumCatSetR_UnE As Nullable(Of Int32)
    Private _NumCatSetD_UnE As Nullable(Of Int32)
    Private _NumMesesAluguel_UnE As Byte
    Private _RotatividadeEst_UnE As Nullable(Of Byte)

    ''' <summary>
    ''' Leaves every field at its default and every nullable field empty, so nullable-backed
    ''' properties must be set before they are read.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes plain values even for the nullable fields, so after this constructor none of them is
    ''' empty; a caller cannot express "no value" through it.
    ''' </summary>
    Public Sub New(ByVal CodTipoUnid_UnE As String,
                   ByVal NumBloco_UnE As Int32,
                   ByVal QtdeUn_UnE As Int32,
                   ByVal Area_UnE As Double,
                   ByVal ValorCusto_UnE As Double,
                   ByVal ValorVenda_UnE As Double,
                   ByVal Anexos_UnE As Byte,
                   ByVal NumMven_UnE As Int32,
                   ByVal UsrCad_UnE As String,
                   ByVal DataCad_UnE As DateTime,
                   ByVal UsrAlt_UnE As String,
                   ByVal DataAlt_UnE As DateTime,
                   ByVal QtdePerm_UnE As Int32,
                   ByVal Tipo_UnE As Byte,
                   ByVal NumCatSetR_UnE As Int32,
                   ByVal NumCatSetD_UnE As Int32,
                   ByVal NumMesesAluguel_UnE As Byte,
                   ByVal RotatividadeEst_UnE As Byte)

        ' Assigning through Me.Property rather than the fields means an override of any setter
        ' runs during construction, before a subclass's own constructor body.
        Me.CodTipoUnid_UnE = CodTipoUnid_UnE
        Me.NumBloco_UnE = NumBloco_UnE
        Me.QtdeUn_UnE = QtdeUn_UnE
        Me.Area_UnE = Area_UnE
        Me.ValorCusto_UnE = ValorCusto_UnE
        Me.ValorVenda_UnE = ValorVenda_UnE
        Me.Anexos_UnE = Anexos_UnE
        Me.NumMven_UnE = NumMven_UnE
        Me.UsrCad_UnE = UsrCad_UnE
        Me.DataCad_UnE = DataCad_UnE
        Me.UsrAlt_UnE = UsrAlt_UnE
        Me.DataAlt_UnE = DataAlt_UnE
        Me.QtdePerm_UnE = QtdePerm_UnE
        Me.Tipo_UnE = Tipo_UnE
        Me.NumCatSetR_UnE = NumCatSetR_UnE
        Me.NumCatSetD_UnE = NumCatSetD_UnE
        Me.NumMesesAluguel_UnE = NumMesesAluguel_UnE
        Me.RotatividadeEst_UnE = RotatividadeEst_UnE
    End Sub

    Overridable Property CodTipoUnid_UnE() As String
        Get
            Return _CodTipoUnid_UnE
        End Get
        Set(ByVal Value As String)
            _CodTipoUnid_UnE = Value
        End Set
    End Property

    Overridable Property NumBloco_UnE() As Int32
        Get
            Return _NumBloco_UnE
        End Get
        Set(ByVal Value As Int32)
            _NumBloco_UnE = Value
        End Set
    End Property

    Overridable Property QtdeUn_UnE() As Int32
        Get
            Return _QtdeUn_UnE
        End Get
        Set(ByVal Value As Int32)
            _QtdeUn_UnE = Value
        End Set
    End Property

    Overridable Property Area_UnE() As Double
        Get
            Return _Area_UnE
        End Get
        Set(ByVal Value As Double)
            _Area_UnE = Value
        End Set
    End Property

    Overridable Property ValorCusto_UnE() As Double
        Get
            Return _ValorCusto_UnE
        End Get
        Set(ByVal Value As Double)
            _ValorCusto_UnE = Value
        End Set
    End Property

    Overridable Property ValorVenda_UnE() As Double
        Get
            Return _ValorVenda_UnE
        End Get
        Set(ByVal Value As Double)
            _ValorVenda_UnE = Value
        End Set
    End Property

    ''' <summary>
    ''' With Option Strict Off this returns the nullable field converted to Byte; if the field is
    ''' empty the conversion raises InvalidOperationException, as it does for the other
    ''' nullable-backed getters.
    ''' </summary>
    Overridable Property Anexos_UnE() As Byte
        Get
            Return _Anexos_UnE
        End Get
        Set(ByVal Value As Byte)
            _Anexos_UnE = Value
        End Set
    End Property

    Overridable Property NumMven_UnE() As Int32
        Get
            Return _NumMven_UnE
        End Get
        Set(ByVal Value As Int32)
            _NumMven_UnE = Value
        End Set
    End Property

    Overridable Property UsrCad_UnE() As String
        Get
            Return _UsrCad_UnE
        End Get
        Set(ByVal Value As String)
            _UsrCad_UnE = Value
        End Set
    End Property

    Overridable Property DataCad_UnE() As DateTime
        Get
            Return _DataCad_UnE
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_UnE = Value
        End Set
    End Property

    Overridable Property UsrAlt_UnE() As String
        Get
            Return _UsrAlt_UnE
        End Get
        Set(ByVal Value As String)
            _UsrAlt_UnE = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores any DateTime, so once written this property cannot be set back to empty
    ''' through the class.
    ''' </summary>
    Overridable Property DataAlt_UnE() As DateTime
        Get
            Return _DataAlt_UnE
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_UnE = Value
        End Set
    End Property

    Overridable Property QtdePerm_UnE() As Int32
        Get
            Return _QtdePerm_UnE
        End Get
        Set(ByVal Value As Int32)
            _QtdePerm_UnE = Value
        End Set
    End Property

    Overridable Property Tipo_UnE() As Byte
        Get
            Return _Tipo_UnE
        End Get
        Set(ByVal Value As Byte)
            _Tipo_UnE = Value
        End Set
    End Property

    Overridable Property NumCatSetR_UnE() As Int32
        Get
            Return _NumCatSetR_UnE
        End Get
        Set(ByVal Value As Int32)
            _NumCatSetR_UnE = Value
        End Set
    End Property

    Overridable Property NumCatSetD_UnE() As Int32
        Get
            Return _NumCatSetD_UnE
        End Get
        Set(ByVal Value As Int32)
            _NumCatSetD_UnE = Value
        End Set
    End Property

    Overridable Property NumMesesAluguel_UnE() As Byte
        Get
            Return _NumMesesAluguel_UnE
        End Get
        Set(ByVal Value As Byte)
            _NumMesesAluguel_UnE = Value
        End Set
    End Property

    Overridable Property RotatividadeEst_UnE() As Byte
        Get
            Return _RotatividadeEst_UnE
        End Get
        Set(ByVal Value As Byte)
            _RotatividadeEst_UnE = Value
        End Set
    End Property

    ''' <summary>
    ''' Cache for the object ColumnNames returns; Nothing until the first call.
    ''' </summary>
    Private crm As _UnidadeEmpreend.UnidadeEmpreendColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call; the check and assignment are not locked.
    ''' </summary>
    Public Function ColumnNames() As _UnidadeEmpreend.UnidadeEmpreendColumnNames
        If crm Is Nothing Then
            crm = New _UnidadeEmpreend.UnidadeEmpreendColumnNames()
        End If
        Return crm
    End Function

End Class
