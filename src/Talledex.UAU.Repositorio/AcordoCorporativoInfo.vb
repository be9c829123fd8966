' Carries twenty-one values of one record as a mutable, COM-visible object, each behind an
' Overridable property, with a column-name object cached per instance. The fields are Protected,
' so a derived class can read or write them directly and bypass any property override. The full
' constructor, by contrast, always goes through the properties. Most fields are plain value types
' that read as 0, Date.MinValue or Nothing after the parameterless constructor. The five Nullable
' fields instead stay empty until assigned, and reading one while it is empty throws.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members as a generated dual COM interface, so changes to member
''' order or signatures reach COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AcordoCorporativoInfo
	Inherits Info

#Region "Atributos"

    Protected _Num_ac as integer
    Protected _CodForn_ac as integer
    ''' <summary>
    ''' A non-nullable Date field reads as Date.MinValue when it was never set, so a caller cannot
    ''' tell an unset date from that value.
    ''' </summary>
    Protected _DataInicio_ac as Date
    Protected _DataTermino_ac as Date
    Protected _UFEntrega_ac as String
    ''' <summary>
    ''' This is a Nullable Double behind a Double property. It is empty after the parameterless
    ''' constructor, and in that state the getter's conversion throws InvalidOperationException
    ''' instead of yielding 0.
    ''' </summary>
    Protected _ValorMinPedCIF_ac as System.Nullable(of Double)
    ''' <summary>
    ''' A short holds -32768 to 32767, so a value such as 40000 converted into DiasPagamento_ac
    ''' throws OverflowException.
    ''' </summary>
    Protected _DiasPagamento_ac as short
    ''' <summary>
    ''' The byte fields (RegraDiasPgto_ac, AtInat_ac, Confirmado_ac, TipoAcordo_ac) accept only 0 to
    ''' 255 and read as 0 when never set.
    ''' </summary>
    Protected _RegraDiasPgto_ac as byte
    Protected _Contato_ac as String
    Protected _Email_ac as String
    Protected _AtInat_ac as byte
    Protected _UsrCad_ac as String
    Protected _DataCad_ac as Date
    Protected _Confirmado_ac as byte
    Protected _CodServFrete_ac as String
    Protected _Anexos_ac as System.Nullable(of byte)
    Protected _ControlaEst_ac as System.Nullable(of byte)
    Protected _AcompEntrega_ac as System.Nullable(of byte)
    Protected _ValorMinPedFOB_ac as System.Nullable(of Double)
    Protected _Objeto_ac as String
    Protected _TipoAcordo_ac as byte

#End Region
#Region "Construtores"

    Public Sub New()

    End Sub

	''' <summary>
	''' Each of the twenty-one arguments is a plain value, so the five nullable fields always end up
	''' holding a value. For example, passing 0 for ValorMinPedCIF_ac stores 0, which then reads
	''' back as 0 rather than as absent.
	''' </summary>
	Public Sub New (Num_ac As integer,CodForn_ac As integer,DataInicio_ac As Date,DataTermino_ac As Date,UFEntrega_ac As String,ValorMinPedCIF_ac As Double,DiasPagamento_ac As short,RegraDiasPgto_ac As byte,Contato_ac As String,Email_ac As String,AtInat_ac As byte,UsrCad_ac As String,DataCad_ac As Date,Confirmado_ac As byte,CodServFrete_ac As String,Anexos_ac As byte,ControlaEst_ac As byte,AcompEntrega_ac As byte,ValorMinPedFOB_ac As Double,Objeto_ac As String,TipoAcordo_ac As byte)
		' Assigning through Me.Property dispatches to any derived override. That override
		' therefore runs during base construction, before the derived class's field initializers.
		Me.Num_ac = Num_ac
		Me.CodForn_ac = CodForn_ac
		Me.DataInicio_ac = DataInicio_ac
		Me.DataTermino_ac = DataTermino_ac
		Me.UFEntrega_ac = UFEntrega_ac
		Me.ValorMinPedCIF_ac = ValorMinPedCIF_ac
		Me.DiasPagamento_ac = DiasPagamento_ac
		Me.RegraDiasPgto_ac = RegraDiasPgto_ac
		Me.Contato_ac = Contato_ac
		Me.Email_ac = Email_ac
		Me.AtInat_ac = AtInat_ac
		Me.UsrCad_ac = UsrCad_ac
		Me.DataCad_ac = DataCad_ac
		Me.Confirmado_ac = Confirmado_ac
		Me.CodServFrete_ac = CodServFrete_ac
		Me.Anexos_ac = Anexos_ac
		Me.ControlaEst_ac = ControlaEst_ac
		Me.AcompEntrega_ac = AcompEntrega_ac
		Me.ValorMinPedFOB_ac = ValorMinPedFOB_ac
		Me.Objeto_ac = Objeto_ac
		Me.TipoAcordo_ac = TipoAcordo_ac
	End Sub

#End Region
#Region "Propriedades"

    ''' <summary>
    ''' This Set has no parameter list, so the implicit value takes the property's own type. It
    ''' behaves the same as an explicit Set(value As Integer).
    ''' </summary>
    Public Overridable Property Num_ac() As integer
        Get
            return _Num_ac
        End Get
        Set
            _Num_ac = value
        End Set
    End Property

    Public Overridable Property CodForn_ac() As integer
        Get
            return _CodForn_ac
        End Get
        Set
            _CodForn_ac = value
        End Set
    End Property

    Public Overridable Property DataInicio_ac() As Date
        Get
            return _DataInicio_ac
        End Get
        Set
            _DataInicio_ac = value
        End Set
    End Property

    Public Overridable Property DataTermino_ac() As Date
        Get
            return _DataTermino_ac
        End Get
        Set
            _DataTermino_ac = value
        End Set
    End Property

    Public Overridable Property UFEntrega_ac() As String
        Get
            return _UFEntrega_ac
        End Get
        Set
            _UFEntrega_ac = value
        End Set
    End Property

    Public Overridable Property ValorMinPedCIF_ac() As Double
        Get
            ' Throws InvalidOperationException if read while the field is empty, so assign through
            ' this setter or the full constructor first.
            return _ValorMinPedCIF_ac
        End Get
        Set
            _ValorMinPedCIF_ac = value
        End Set
    End Property

    Public Overridable Property DiasPagamento_ac() As short
        Get
            return _DiasPagamento_ac
        End Get
        Set
            _DiasPagamento_ac = value
        End Set
    End Property

    Public Overridable Property RegraDiasPgto_ac() As byte
        Get
            return _RegraDiasPgto_ac
        End Get
        Set
            _RegraDiasPgto_ac = value
        End Set
    End Property

    Public Overridable Property Contato_ac() As String
        Get
            return _Contato_ac
        End Get
        Set
            _Contato_ac = value
        End Set
    End Property

    Public Overridable Property Email_ac() As String
        Get
            return _Email_ac
        End Get
        Set
            _Email_ac = value
        End Set
    End Property

    Public Overridable Property AtInat_ac() As byte
        Get
            return _AtInat_ac
        End Get
        Set
            _AtInat_ac = value
        End Set
    End Property

    Public Overridable Property UsrCad_ac() As String
        Get
            return _UsrCad_ac
        End Get
        Set
            _UsrCad_ac = value
        End Set
    End Property

    ''' <summary>
    ''' DataCad_ac is stored exactly as given; nothing in this class stamps the current time.
    ''' </summary>
    Public Overridable Property DataCad_ac() As Date
        Get
            return _DataCad_ac
        End Get
        Set
            _DataCad_ac = value
        End Set
    End Property

    Public Overridable Property Confirmado_ac() As byte
        Get
            return _Confirmado_ac
        End Get
        Set
            _Confirmado_ac = value
        End Set
    End Property

    Public Overridable Property CodServFrete_ac() As String
        Get
            return _CodServFrete_ac
        End Get
        Set
            _CodServFrete_ac = value
        End Set
    End Property

    ''' <summary>
    ''' Anexos_ac, ControlaEst_ac and AcompEntrega_ac follow the same nullable-to-byte rule. An
    ''' empty field throws on read, and any set value from 0 to 255 is stored as present.
    ''' </summary>
    Public Overridable Property Anexos_ac() As byte
        Get
            return _Anexos_ac
        End Get
        Set
            _Anexos_ac = value
        End Set
    End Property

    Public Overridable Property ControlaEst_ac() As byte
        Get
            return _ControlaEst_ac
        End Get
        Set
            _ControlaEst_ac = value
        End Set
    End Property

    Public Overridable Property AcompEntrega_ac() As byte
        Get
            return _AcompEntrega_ac
        End Get
        Set
            _AcompEntrega_ac = value
        End Set
    End Property

    Public Overridable Property ValorMinPedFOB_ac() As Double
        Get
            ' The same empty-field rule as ValorMinPedCIF_ac applies: read it only after a value
            ' has been assigned.
            return _ValorMinPedFOB_ac
        End Get
        Set
            _ValorMinPedFOB_ac = value
        End Set
    End Property

    Public Overridable Property Objeto_ac() As String
        Get
            return _Objeto_ac
        End Get
        Set
            _Objeto_ac = value
        End Set
    End Property

    Public Overridable Property TipoAcordo_ac() As byte
        Get
            return _TipoAcordo_ac
        End Get
        Set
            _TipoAcordo_ac = value
        End Set
    End Property

#End Region
#Region "Metodos Públicos"

	Private _ColumnNames as _AcordoCorporativo.AcordoCorporativoColumnNames
	''' <summary>
	''' Builds the column-name object on first use and returns that same instance afterwards. Each
	''' AcordoCorporativoInfo object keeps its own.
	''' </summary>
	Public Function ColumnNames() as _AcordoCorporativo.AcordoCorporativoColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _AcordoCorporativo.AcordoCorporativoColumnNames
		End If
		Return _ColumnNames
	End Function

#End Region
End Class
