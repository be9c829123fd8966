' Holds one Equipamento record as a COM-visible data object: each private field backs an
' overridable property, the full constructor fills every field through those properties, and
' ColumnNames lazily supplies a column-name object kept for the life of the instance. Seven fields
' are Nullable while their properties expose plain value types. After the parameterless
' constructor, reading any of those seven before it is set throws InvalidOperationException. A
' setter always stores a value, so no property can clear a field back to Nothing.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual generates a dual COM class interface from the public members, so COM callers can bind
''' early or late; renaming, reordering or changing the signatures of public members alters that
''' generated interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EquipamentoInfo
	Inherits Info
	
	Private _NumPat_Equ As Int32
    Private _TipoControle_Equ As Boolean
    ''' <summary>
    ''' Nullable, but DataAlt_Equ exposes a plain Date: the getter converts through the value and
    ''' throws InvalidOperationException while the field holds none, as it does after the
    ''' parameterless constructor.
    ''' </summary>
    Private _DataAlt_Equ As Nullable(Of Date)
    Private _UsrAlt_Equ As String
    Private _Anexo_Equ As Nullable(Of Byte)
    Private _AnoFab_Equ As Nullable(Of Double)
    Private _ModFab_Equ As Nullable(Of Double)
    Private _Placa_Equ As String
    Private _NumSerieChassi_Equ As String
    Private _Renavan_Equ As String
    Private _CodCatEqu_Equ As Nullable(Of Int32)
    Private _CodCorEqu_Equ As Nullable(Of Int32)
    Private _CapacTanque_Equ As Nullable(Of Double)

#Region "Constructors"
	''' <summary>
	''' Construtor Padrão de Equipamento
	''' </summary>
	Public Sub New()
	End Sub
	
	''' <summary>
    ''' Construtor com valores iniciais de Equipamento
	''' </summary>
    Public Sub New(ByVal NumPat_Equ As Int32, ByVal TipoControle_Equ As Boolean, ByVal DataAlt_Equ As Date, ByVal UsrAlt_Equ As String, ByVal Anexo_Equ As Byte, ByVal AnoFab_Equ As Double, ByVal ModFab_Equ As Double, ByVal Placa_Equ As String, ByVal NumSerieChassi_Equ As String, ByVal Renavan_Equ As String, ByVal CodCatEqu_Equ As Int32, ByVal CodCorEqu_Equ As Int32, ByVal CapacTanque_Equ As Double)
        ' Assigns through the overridable properties rather than the fields, so a derived class
        ' that overrides a setter sees these values during construction; every nullable field ends
        ' up holding a value here.
        Me.NumPat_Equ = NumPat_Equ
        Me.TipoControle_Equ = TipoControle_Equ
        Me.DataAlt_Equ = DataAlt_Equ
        Me.UsrAlt_Equ = UsrAlt_Equ
        Me.Anexo_Equ = Anexo_Equ
        Me.AnoFab_Equ = AnoFab_Equ
        Me.ModFab_Equ = ModFab_Equ
        Me.Placa_Equ = Placa_Equ
        Me.NumSerieChassi_Equ = NumSerieChassi_Equ
        Me.Renavan_Equ = Renavan_Equ
        Me.CodCatEqu_Equ = CodCatEqu_Equ
        Me.CodCorEqu_Equ = CodCorEqu_Equ
        Me.CapacTanque_Equ = CapacTanque_Equ
    End Sub

#End Region

#Region "Public Properties"
    Public Overridable Property NumPat_Equ() As Int32
		Get
			Return _NumPat_Equ
		End Get
		Set (ByVal value As Int32)
			_NumPat_Equ = value
		End Set
    End Property

    Public Overridable Property TipoControle_Equ() As Boolean
        Get
            Return _TipoControle_Equ
        End Get
        Set(ByVal value As Boolean)
            _TipoControle_Equ = value
        End Set
    End Property
	
    Public Overridable Property DataAlt_Equ() As Date
		Get
			Return _DataAlt_Equ
		End Get
		Set (ByVal value As Date)
			_DataAlt_Equ = value
		End Set
    End Property

    Public Overridable Property UsrAlt_Equ() As String
        Get
            Return _UsrAlt_Equ
        End Get
        Set(ByVal value As String)
            _UsrAlt_Equ = value
        End Set
    End Property
	
    Public Overridable Property Anexo_Equ() As Byte
		Get
			Return _Anexo_Equ
		End Get
		Set (ByVal value As Byte)
			_Anexo_Equ = value
		End Set
    End Property

    Public Overridable Property AnoFab_Equ() As Double
        Get
            Return _AnoFab_Equ
        End Get
        Set(ByVal value As Double)
            _AnoFab_Equ = value
        End Set
    End Property

    Public Overridable Property ModFab_Equ() As Double
        Get
            Return _ModFab_Equ
        End Get
        Set(ByVal value As Double)
            _ModFab_Equ = value
        End Set
    End Property

    Public Overridable Property Placa_Equ() As String
        Get
            Return _Placa_Equ
        End Get
        Set(ByVal value As String)
            _Placa_Equ = value
        End Set
    End Property

    Public Overridable Property NumSerieChassi_Equ() As String
        Get
            Return _NumSerieChassi_Equ
        End Get
        Set(ByVal value As String)
            _NumSerieChassi_Equ = value
        End Set
    End Property

    Public Overridable Property Renavan_Equ() As String
        Get
            Return _Renavan_Equ
        End Get
        Set(ByVal value As String)
            _Renavan_Equ = value
        End Set
    End Property

    Public Overridable Property CodCatEqu_Equ() As Int32
        Get
            ' The Nullable(Of Int32) field is converted to Int32 here, so this throws until
            ' CodCatEqu_Equ has been set; Anexo_Equ, AnoFab_Equ, ModFab_Equ, CodCorEqu_Equ and
            ' CapacTanque_Equ behave the same way.
            Return _CodCatEqu_Equ
        End Get
        Set(ByVal value As Int32)
            _CodCatEqu_Equ = value
        End Set
    End Property

    Public Overridable Property CodCorEqu_Equ() As Int32
        Get
            Return _CodCorEqu_Equ
        End Get
        Set(ByVal value As Int32)
            _CodCorEqu_Equ = value
        End Set
    End Property

    Public Overridable Property CapacTanque_Equ() As Double
        Get
            Return _CapacTanque_Equ
        End Get
        Set(ByVal value As Double)
            _CapacTanque_Equ = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Referencia de programação para uso com colletions em Equipamento
    ''' </summary>	
    Public Function ColumnNames() As _Equipamento.EquipamentoColumnNames
		' Creates the column-name object on the first call only; later calls return the same
		' cached instance, so all callers share one object per EquipamentoInfo.
		If Me.m_ColumnNames Is Nothing Then
			Me.m_ColumnNames = New _Equipamento.EquipamentoColumnNames()
		End If
		Return Me.m_ColumnNames
	End Function
	
	''' <summary>
	''' Stays Nothing until ColumnNames is first called; neither constructor sets it.
	''' </summary>
	Private m_ColumnNames As _Equipamento.EquipamentoColumnNames
	
End Class
