' Carries seven values for one record in private fields behind Overridable get/set properties: two
' Bytes, a Double, three Strings and a Date. Data arrives through the full constructor or the
' setters and leaves through the getters unchanged, with no conversion or rounding. No field is
' Nullable, so a fresh object from New() reads 0, 0, 0.0, Nothing and 1 January 0001. ColumnNames
' lazily creates and caches a helper per instance.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Namespace Global.Talledex.UAU.Repositorio

''' <summary>
''' Exposes the public members to COM through an automatically generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigCategTributacaoInfo
    Inherits Talledex.UAU.DAL.Info

    #Region "Private Members"
    Private _CodTipoTrib_cctrib As Byte 
	Private _TipoImposto_cctrib As Byte 
	''' <summary>
	''' Double is binary floating point, so a decimal rate such as 0.1 is stored approximately.
	''' Equality comparisons can differ in the last digits; for example, 0.1 + 0.2 is not equal to
	''' 0.3.
	''' </summary>
	Private _AliqImposto_cctrib As Double 
	Private _CodCatViab_cctrib As String 
	Private _CodigoTv_cctrib As String 
	Private _UsrAlt_cctrib As String 
	Private _DataAlt_cctrib As Date 
    #End Region

    #Region "Constructors"
    public Sub New()
    End Sub

    ''' <summary>
    ''' Stores every argument via its property in order, so a subclass overriding the
    ''' AliqImposto_cctrib setter sees both Byte values already assigned.
    ''' </summary>
    public Sub New( _
        ByVal CodTipoTrib_cctrib As Byte _
        , ByVal TipoImposto_cctrib As Byte _
        , ByVal AliqImposto_cctrib As Double _
        , ByVal CodCatViab_cctrib As String _
        , ByVal CodigoTv_cctrib As String _
        , ByVal UsrAlt_cctrib As String _
        , ByVal DataAlt_cctrib As Date _
        )
	MyBase.New()
		Me.CodTipoTrib_cctrib = CodTipoTrib_cctrib
		Me.TipoImposto_cctrib = TipoImposto_cctrib
		Me.AliqImposto_cctrib = AliqImposto_cctrib
		Me.CodCatViab_cctrib = CodCatViab_cctrib
		Me.CodigoTv_cctrib = CodigoTv_cctrib
		Me.UsrAlt_cctrib = UsrAlt_cctrib
		Me.DataAlt_cctrib = DataAlt_cctrib
    End Sub
    #End Region

    #Region "Public Properties"
    public Overridable Property CodTipoTrib_cctrib As Byte
		Get
			Return Me._CodTipoTrib_cctrib
		End Get
		Set(Value As Byte)
			Me._CodTipoTrib_cctrib = Value
		End Set
	End Property
	
    public Overridable Property TipoImposto_cctrib As Byte
		Get
			Return Me._TipoImposto_cctrib
		End Get
		Set(Value As Byte)
			Me._TipoImposto_cctrib = Value
		End Set
	End Property
	
    public Overridable Property AliqImposto_cctrib As Double
		Get
			Return Me._AliqImposto_cctrib
		End Get
		Set(Value As Double)
			Me._AliqImposto_cctrib = Value
		End Set
	End Property
	
    public Overridable Property CodCatViab_cctrib As String
		Get
			Return Me._CodCatViab_cctrib
		End Get
		Set(Value As String)
			Me._CodCatViab_cctrib = Value
		End Set
	End Property
	
    public Overridable Property CodigoTv_cctrib As String
		Get
			Return Me._CodigoTv_cctrib
		End Get
		Set(Value As String)
			Me._CodigoTv_cctrib = Value
		End Set
	End Property
	
    public Overridable Property UsrAlt_cctrib As String
		Get
			Return Me._UsrAlt_cctrib
		End Get
		Set(Value As String)
			Me._UsrAlt_cctrib = Value
		End Set
	End Property
	
    ''' <summary>
    ''' Left unset, it holds Date's default of 1 January 0001, which cannot be told apart from an
    ''' explicitly stored minimum date.
    ''' </summary>
    public Overridable Property DataAlt_cctrib As Date
		Get
			Return Me._DataAlt_cctrib
		End Get
		Set(Value As Date)
			Me._DataAlt_cctrib = Value
		End Set
	End Property
    #End Region

    #Region "Query"
    private _columnNames As Talledex.UAU.Repositorio._ConfigCategTributacao.ConfigCategTributacaoColumnNames
    Public Overloads Function ColumnNames() As Talledex.UAU.Repositorio._ConfigCategTributacao.ConfigCategTributacaoColumnNames
        ' Builds the helper on first call and returns that same instance afterwards.
        If (_columnNames Is Nothing) Then
            _columnNames = New Talledex.UAU.Repositorio._ConfigCategTributacao.ConfigCategTributacaoColumnNames()
        End If
        Return _columnNames
    End Function
    #End Region

End Class

End Namespace
