' Holds ten values of one record in a mutable, COM-visible object, with Overridable properties
' over Protected fields and a column-name object cached per instance. Only QtdeMinima_acs and
' Multiplo_acs are nullable. Those two stay empty after the parameterless constructor and throw on
' read until assigned, while the other fields default to 0 or Nothing.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AcordoCorporativoServicosInfo
	Inherits Info

#Region "Atributos"

    Protected _Num_acs as integer
    Protected _NumAc_acs as integer
    Protected _CodServ_acs as String
    ''' <summary>
    ''' Preco_acs is a plain Double and reads 0 when never set.
    ''' </summary>
    Protected _Preco_acs as Double
    Protected _DiasEntrega_acs as integer
    ''' <summary>
    ''' QtdeMinima_acs and Multiplo_acs are stored independently; nothing in this class checks one
    ''' against the other.
    ''' </summary>
    Protected _QtdeMinima_acs as System.Nullable(of Double)
    ''' <summary>
    ''' TipoFrete_acs is a byte and holds only 0 to 255.
    ''' </summary>
    Protected _TipoFrete_acs as byte
    Protected _Observacao_acs as String
    Protected _Unid_acs as String
    Protected _Multiplo_acs as System.Nullable(of Double)

#End Region
#Region "Construtores"

    Public Sub New()

    End Sub

	''' <summary>
	''' All ten arguments are plain values, so both nullable fields end up filled. For example, a
	''' Multiplo_acs of 0 reads back as 0, not as empty.
	''' </summary>
	Public Sub New (Num_acs As integer,NumAc_acs As integer,CodServ_acs As String,Preco_acs As Double,DiasEntrega_acs As integer,QtdeMinima_acs As Double,TipoFrete_acs As byte,Observacao_acs As String,Unid_acs As String,Multiplo_acs As Double)
		' Assignments use the Overridable properties in parameter order, so derived overrides run
		' while the base object is being built.
		Me.Num_acs = Num_acs
		Me.NumAc_acs = NumAc_acs
		Me.CodServ_acs = CodServ_acs
		Me.Preco_acs = Preco_acs
		Me.DiasEntrega_acs = DiasEntrega_acs
		Me.QtdeMinima_acs = QtdeMinima_acs
		Me.TipoFrete_acs = TipoFrete_acs
		Me.Observacao_acs = Observacao_acs
		Me.Unid_acs = Unid_acs
		Me.Multiplo_acs = Multiplo_acs
	End Sub

#End Region
#Region "Propriedades"

    Public Overridable Property Num_acs() As integer
        Get
            return _Num_acs
        End Get
        Set
            _Num_acs = value
        End Set
    End Property

    Public Overridable Property NumAc_acs() As integer
        Get
            return _NumAc_acs
        End Get
        Set
            _NumAc_acs = value
        End Set
    End Property

    Public Overridable Property CodServ_acs() As String
        Get
            return _CodServ_acs
        End Get
        Set
            _CodServ_acs = value
        End Set
    End Property

    Public Overridable Property Preco_acs() As Double
        Get
            return _Preco_acs
        End Get
        Set
            _Preco_acs = value
        End Set
    End Property

    Public Overridable Property DiasEntrega_acs() As integer
        Get
            return _DiasEntrega_acs
        End Get
        Set
            _DiasEntrega_acs = value
        End Set
    End Property

    Public Overridable Property QtdeMinima_acs() As Double
        Get
            ' Throws InvalidOperationException when read while the field is empty.
            return _QtdeMinima_acs
        End Get
        Set
            _QtdeMinima_acs = value
        End Set
    End Property

    Public Overridable Property TipoFrete_acs() As byte
        Get
            return _TipoFrete_acs
        End Get
        Set
            _TipoFrete_acs = value
        End Set
    End Property

    Public Overridable Property Observacao_acs() As String
        Get
            return _Observacao_acs
        End Get
        Set
            _Observacao_acs = value
        End Set
    End Property

    Public Overridable Property Unid_acs() As String
        Get
            return _Unid_acs
        End Get
        Set
            _Unid_acs = value
        End Set
    End Property

    Public Overridable Property Multiplo_acs() As Double
        Get
            ' Follows the same rule as QtdeMinima_acs: assign before reading.
            return _Multiplo_acs
        End Get
        Set
            _Multiplo_acs = value
        End Set
    End Property

#End Region
#Region "Metodos Públicos"

	Private _ColumnNames as _AcordoCorporativoServicos.AcordoCorporativoServicosColumnNames
	''' <summary>
	''' Caches the column-name object on first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNames() as _AcordoCorporativoServicos.AcordoCorporativoServicosColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _AcordoCorporativoServicos.AcordoCorporativoServicosColumnNames
		End If
		Return _ColumnNames
	End Function

#End Region
End Class
