' Holds sixteen values of one record in a mutable, COM-visible object, each behind an Overridable
' property over a Protected field, plus a column-name object cached per instance. Eight fields are
' Nullable Double exposed as Double: they are empty until the full constructor or a setter fills
' them, and they throw on read while empty. Percentages and amounts are stored independently; no
' member here computes or checks one from another.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AcordoCorporativoInsumosInfo
	Inherits Info

#Region "Atributos"

    Protected _Num_aci as integer
    Protected _NumAc_aci as integer
    Protected _CodIns_aci as String
    ''' <summary>
    ''' Preco_aci is a plain Double, so it reads 0 when never assigned, unlike the nullable
    ''' quantities and tax values that follow.
    ''' </summary>
    Protected _Preco_aci as Double
    Protected _DiasEntrega_aci as integer
    Protected _QtdeMinima_aci as System.Nullable(of Double)
    Protected _TipoFrete_aci as byte
    Protected _Observacao_aci as String
    Protected _Unid_aci as String
    Protected _Multiplo_aci as System.Nullable(of Double)
    ''' <summary>
    ''' PorcIPI_aci and ValorIPI_aci, like the ICMS pairs below, are separate fields. For example,
    ''' setting PorcIPI_aci to 10 with Preco_aci at 200 leaves ValorIPI_aci unchanged rather than
    ''' making it 20.
    ''' </summary>
    Protected _PorcIPI_aci as System.Nullable(of Double)
    Protected _ValorIPI_aci as System.Nullable(of Double)
    Protected _PorcICMS_aci as System.Nullable(of Double)
    Protected _ValorICMS_aci as System.Nullable(of Double)
    Protected _PorcDifICMS_aci as System.Nullable(of Double)
    Protected _ValorDifICMS_aci as System.Nullable(of Double)

#End Region
#Region "Construtores"

    Public Sub New()

    End Sub

	''' <summary>
	''' Every argument is a plain Double or other value, so all eight nullable fields are filled and
	''' none reads as empty afterwards. To leave one empty, use the parameterless constructor and
	''' set only the others.
	''' </summary>
	Public Sub New (Num_aci As integer,NumAc_aci As integer,CodIns_aci As String,Preco_aci As Double,DiasEntrega_aci As integer,QtdeMinima_aci As Double,TipoFrete_aci As byte,Observacao_aci As String,Unid_aci As String,Multiplo_aci As Double,PorcIPI_aci As Double,ValorIPI_aci As Double,PorcICMS_aci As Double,ValorICMS_aci As Double,PorcDifICMS_aci As Double,ValorDifICMS_aci As Double)
		' Assigns through the Overridable properties in parameter order, so derived overrides run
		' during construction.
		Me.Num_aci = Num_aci
		Me.NumAc_aci = NumAc_aci
		Me.CodIns_aci = CodIns_aci
		Me.Preco_aci = Preco_aci
		Me.DiasEntrega_aci = DiasEntrega_aci
		Me.QtdeMinima_aci = QtdeMinima_aci
		Me.TipoFrete_aci = TipoFrete_aci
		Me.Observacao_aci = Observacao_aci
		Me.Unid_aci = Unid_aci
		Me.Multiplo_aci = Multiplo_aci
		Me.PorcIPI_aci = PorcIPI_aci
		Me.ValorIPI_aci = ValorIPI_aci
		Me.PorcICMS_aci = PorcICMS_aci
		Me.ValorICMS_aci = ValorICMS_aci
		Me.PorcDifICMS_aci = PorcDifICMS_aci
		Me.ValorDifICMS_aci = ValorDifICMS_aci
	End Sub

#End Region
#Region "Propriedades"

    Public Overridable Property Num_aci() As integer
        Get
            return _Num_aci
        End Get
        Set
            _Num_aci = value
        End Set
    End Property

    Public Overridable Property NumAc_aci() As integer
        Get
            return _NumAc_aci
        End Get
        Set
            _NumAc_aci = value
        End Set
    End Property

    Public Overridable Property CodIns_aci() As String
        Get
            return _CodIns_aci
        End Get
        Set
            _CodIns_aci = value
        End Set
    End Property

    Public Overridable Property Preco_aci() As Double
        Get
            return _Preco_aci
        End Get
        Set
            _Preco_aci = value
        End Set
    End Property

    Public Overridable Property DiasEntrega_aci() As integer
        Get
            return _DiasEntrega_aci
        End Get
        Set
            _DiasEntrega_aci = value
        End Set
    End Property

    ''' <summary>
    ''' Reading this while the field is empty throws InvalidOperationException; the conversion never
    ''' returns 0 for a missing value.
    ''' </summary>
    Public Overridable Property QtdeMinima_aci() As Double
        Get
            return _QtdeMinima_aci
        End Get
        Set
            _QtdeMinima_aci = value
        End Set
    End Property

    ''' <summary>
    ''' TipoFrete_aci is a byte, so values above 255 overflow when converted and are not stored.
    ''' </summary>
    Public Overridable Property TipoFrete_aci() As byte
        Get
            return _TipoFrete_aci
        End Get
        Set
            _TipoFrete_aci = value
        End Set
    End Property

    Public Overridable Property Observacao_aci() As String
        Get
            return _Observacao_aci
        End Get
        Set
            _Observacao_aci = value
        End Set
    End Property

    Public Overridable Property Unid_aci() As String
        Get
            return _Unid_aci
        End Get
        Set
            _Unid_aci = value
        End Set
    End Property

    Public Overridable Property Multiplo_aci() As Double
        Get
            return _Multiplo_aci
        End Get
        Set
            _Multiplo_aci = value
        End Set
    End Property

    ''' <summary>
    ''' The tax percentage setters store whatever Double is given, including negatives or values
    ''' above 100. There is no range check in this class.
    ''' </summary>
    Public Overridable Property PorcIPI_aci() As Double
        Get
            return _PorcIPI_aci
        End Get
        Set
            _PorcIPI_aci = value
        End Set
    End Property

    Public Overridable Property ValorIPI_aci() As Double
        Get
            return _ValorIPI_aci
        End Get
        Set
            _ValorIPI_aci = value
        End Set
    End Property

    Public Overridable Property PorcICMS_aci() As Double
        Get
            return _PorcICMS_aci
        End Get
        Set
            _PorcICMS_aci = value
        End Set
    End Property

    Public Overridable Property ValorICMS_aci() As Double
        Get
            return _ValorICMS_aci
        End Get
        Set
            _ValorICMS_aci = value
        End Set
    End Property

    Public Overridable Property PorcDifICMS_aci() As Double
        Get
            return _PorcDifICMS_aci
        End Get
        Set
            _PorcDifICMS_aci = value
        End Set
    End Property

    Public Overridable Property ValorDifICMS_aci() As Double
        Get
            return _ValorDifICMS_aci
        End Get
        Set
            _ValorDifICMS_aci = value
        End Set
    End Property

#End Region
#Region "Metodos Públicos"

	Private _ColumnNames as _AcordoCorporativoInsumos.AcordoCorporativoInsumosColumnNames
	''' <summary>
	''' Lazily creates the column-name object and caches it for this instance only.
	''' </summary>
	Public Function ColumnNames() as _AcordoCorporativoInsumos.AcordoCorporativoInsumosColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _AcordoCorporativoInsumos.AcordoCorporativoInsumosColumnNames
		End If
		Return _ColumnNames
	End Function

#End Region
End Class
