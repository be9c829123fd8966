' Names the columns of a Pix charge transaction record and gives typed handles for them on top of
' SqlClientEntity. ColumnNames turns each column into a string constant, MyFields keeps one
' UAUADODB.Field slot per column behind plain get/set properties, and WhereClause hands out one
' WhereParameter per column. Inside WhereClause, every column property goes through the TearOff
' property, so a single TearOffWhereParameter is built on first use and shared by all of them.
' Each column's WhereParameter is fetched once and cached in its own _W field, so repeated reads
' return the same object.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PixTransacaoCob
	Inherits SqlClientEntity

	Partial Public Class PixTransacaoCobColumnNames
	End Class

	''' <summary>
	''' Holds 32 constants whose values match their own names character for character, so code that
	''' looks up a column by name can use ColumnNames.X instead of a literal. Renaming a column
	''' means changing both the identifier and the string, since nothing ties them together at
	''' compile time.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Id_Ptc starts the list. The same column order is kept by the fields in MyFields and by
		''' the _W cache fields in WhereClause, which makes a missing or extra column easy to spot
		''' when the three lists are compared.
		''' </summary>
		Public Const Id_Ptc As string = "Id_Ptc"
		Public Const Txid_Ptc As string = "Txid_Ptc"
		Public Const NumRevisao_Ptc As string = "NumRevisao_Ptc"
		''' <summary>
		''' The six constants from EmpresaPixEmissor_ptc through DataCriacao_ptc end in lowercase
		''' _ptc, while the rest end in _Ptc. The strings keep that exact casing, so any
		''' case-sensitive name lookup must use it as written, e.g. DataCriacao_ptc, not
		''' DataCriacao_Ptc.
		''' </summary>
		Public Const EmpresaPixEmissor_ptc As string = "EmpresaPixEmissor_ptc"
		Public Const BancoPixEmissor_ptc As string = "BancoPixEmissor_ptc"
		Public Const ContaPixEmissor_ptc As string = "ContaPixEmissor_ptc"
		Public Const ChavePixEmissor_ptc As string = "ChavePixEmissor_ptc"
		Public Const UsrCad_ptc As string = "UsrCad_ptc"
		Public Const DataCriacao_ptc As string = "DataCriacao_ptc"
		Public Const StatusPixCob_Ptc As string = "StatusPixCob_Ptc"
		Public Const UrlPayloadLocation_Ptc As string = "UrlPayloadLocation_Ptc"
		Public Const JsonRegistro_Ptc As string = "JsonRegistro_Ptc"
		Public Const Endtoendid_Ptc As string = "Endtoendid_Ptc"
		Public Const ValorPago_Ptc As string = "ValorPago_Ptc"
		Public Const DataHoraPagamento_Ptc As string = "DataHoraPagamento_Ptc"
		Public Const InfoPagador_Ptc As string = "InfoPagador_Ptc"
		Public Const CpfCnpjPagador_Ptc As string = "CpfCnpjPagador_Ptc"
		Public Const NomePagador_Ptc As string = "NomePagador_Ptc"
		Public Const DataCancelamento_Ptc As string = "DataCancelamento_Ptc"
		Public Const UsrCancelamento_Ptc As string = "UsrCancelamento_Ptc"
		Public Const DataVencimento_Ptc As string = "DataVencimento_Ptc"
		Public Const ExpiracaoSegundos_Ptc As string = "ExpiracaoSegundos_Ptc"
		Public Const ClienteVen_Ptc As string = "ClienteVen_Ptc"
		''' <summary>
		''' DataCriacaoShort_Ptc is its own column name, separate from DataCriacao_ptc; nothing here
		''' derives one from the other.
		''' </summary>
		Public Const DataCriacaoShort_Ptc As string = "DataCriacaoShort_Ptc"
		Public Const QRCodeBase64_Ptc As string = "QRCodeBase64_Ptc"
		Public Const ValorTotalCob_Ptc As string = "ValorTotalCob_Ptc"
		Public Const NumPadraoCob_Ptc As string = "NumPadraoCob_Ptc"
		Public Const DescricaoInfoAdicionais_Ptc As string = "DescricaoInfoAdicionais_Ptc"
		Public Const PixCopiaCola_Ptc As string = "PixCopiaCola_Ptc"
		Public Const JsonRetornoPagamento_Ptc As string = "JsonRetornoPagamento_Ptc"
		Public Const DataCalculo_Ptc As string = "DataCalculo_Ptc"
		Public Const TipoTransacao_Ptc As string = "TipoTransacao_Ptc"
	End Class


	''' <summary>
	''' Stores one UAUADODB.Field reference per column, in the same order and with the same names as
	''' ColumnNames. Every property is a bare pass-through with no check or conversion, so a slot
	''' reads as Nothing until a caller assigns it, and assigning Nothing simply clears it. Because
	''' the class is Private and nested, it can only be used from inside _PixTransacaoCob.
	''' </summary>
	Private class MyFields
        Private _Id_Ptc As UAUADODB.Field
        Private _Txid_Ptc As UAUADODB.Field
        Private _NumRevisao_Ptc As UAUADODB.Field
        Private _EmpresaPixEmissor_ptc As UAUADODB.Field
        Private _BancoPixEmissor_ptc As UAUADODB.Field
        Private _ContaPixEmissor_ptc As UAUADODB.Field
        Private _ChavePixEmissor_ptc As UAUADODB.Field
        Private _UsrCad_ptc As UAUADODB.Field
        Private _DataCriacao_ptc As UAUADODB.Field
        Private _StatusPixCob_Ptc As UAUADODB.Field
        Private _UrlPayloadLocation_Ptc As UAUADODB.Field
        Private _JsonRegistro_Ptc As UAUADODB.Field
        Private _Endtoendid_Ptc As UAUADODB.Field
        Private _ValorPago_Ptc As UAUADODB.Field
        Private _DataHoraPagamento_Ptc As UAUADODB.Field
        Private _InfoPagador_Ptc As UAUADODB.Field
        Private _CpfCnpjPagador_Ptc As UAUADODB.Field
        Private _NomePagador_Ptc As UAUADODB.Field
        Private _DataCancelamento_Ptc As UAUADODB.Field
        Private _UsrCancelamento_Ptc As UAUADODB.Field
        Private _DataVencimento_Ptc As UAUADODB.Field
        Private _ExpiracaoSegundos_Ptc As UAUADODB.Field
        Private _ClienteVen_Ptc As UAUADODB.Field
        Private _DataCriacaoShort_Ptc As UAUADODB.Field
        Private _QRCodeBase64_Ptc As UAUADODB.Field
        Private _ValorTotalCob_Ptc As UAUADODB.Field
        Private _NumPadraoCob_Ptc As UAUADODB.Field
        Private _DescricaoInfoAdicionais_Ptc As UAUADODB.Field
        Private _PixCopiaCola_Ptc As UAUADODB.Field
        Private _JsonRetornoPagamento_Ptc As UAUADODB.Field
        Private _DataCalculo_Ptc As UAUADODB.Field
        Private _TipoTransacao_Ptc As UAUADODB.Field
		
		''' <summary>
		''' Returns or replaces the stored Field reference as given. The same pattern repeats for
		''' each column below, and each property touches only its own backing field, so changing one
		''' property's behaviour does not affect the others.
		''' </summary>
		Public Property Id_Ptc As UAUADODB.Field
			Get
				Return Me._Id_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._Id_Ptc = value
			End Set
		End Property

		Public Property Txid_Ptc As UAUADODB.Field
			Get
				Return Me._Txid_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._Txid_Ptc = value
			End Set
		End Property

		Public Property NumRevisao_Ptc As UAUADODB.Field
			Get
				Return Me._NumRevisao_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._NumRevisao_Ptc = value
			End Set
		End Property

		Public Property EmpresaPixEmissor_ptc As UAUADODB.Field
			Get
				Return Me._EmpresaPixEmissor_ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._EmpresaPixEmissor_ptc = value
			End Set
		End Property

		Public Property BancoPixEmissor_ptc As UAUADODB.Field
			Get
				Return Me._BancoPixEmissor_ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._BancoPixEmissor_ptc = value
			End Set
		End Property

		Public Property ContaPixEmissor_ptc As UAUADODB.Field
			Get
				Return Me._ContaPixEmissor_ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._ContaPixEmissor_ptc = value
			End Set
		End Property

		Public Property ChavePixEmissor_ptc As UAUADODB.Field
			Get
				Return Me._ChavePixEmissor_ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._ChavePixEmissor_ptc = value
			End Set
		End Property

		Public Property UsrCad_ptc As UAUADODB.Field
			Get
				Return Me._UsrCad_ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._UsrCad_ptc = value
			End Set
		End Property

		Public Property DataCriacao_ptc As UAUADODB.Field
			Get
				Return Me._DataCriacao_ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._DataCriacao_ptc = value
			End Set
		End Property

		Public Property StatusPixCob_Ptc As UAUADODB.Field
			Get
				Return Me._StatusPixCob_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._StatusPixCob_Ptc = value
			End Set
		End Property

		Public Property UrlPayloadLocation_Ptc As UAUADODB.Field
			Get
				Return Me._UrlPayloadLocation_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._UrlPayloadLocation_Ptc = value
			End Set
		End Property

		Public Property JsonRegistro_Ptc As UAUADODB.Field
			Get
				Return Me._JsonRegistro_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._JsonRegistro_Ptc = value
			End Set
		End Property

		Public Property Endtoendid_Ptc As UAUADODB.Field
			Get
				Return Me._Endtoendid_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._Endtoendid_Ptc = value
			End Set
		End Property

		Public Property ValorPago_Ptc As UAUADODB.Field
			Get
				Return Me._ValorPago_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._ValorPago_Ptc = value
			End Set
		End Property

		Public Property DataHoraPagamento_Ptc As UAUADODB.Field
			Get
				Return Me._DataHoraPagamento_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._DataHoraPagamento_Ptc = value
			End Set
		End Property

		Public Property InfoPagador_Ptc As UAUADODB.Field
			Get
				Return Me._InfoPagador_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._InfoPagador_Ptc = value
			End Set
		End Property

		Public Property CpfCnpjPagador_Ptc As UAUADODB.Field
			Get
				Return Me._CpfCnpjPagador_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._CpfCnpjPagador_Ptc = value
			End Set
		End Property

		Public Property NomePagador_Ptc As UAUADODB.Field
			Get
				Return Me._NomePagador_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._NomePagador_Ptc = value
			End Set
		End Property

		Public Property DataCancelamento_Ptc As UAUADODB.Field
			Get
				Return Me._DataCancelamento_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._DataCancelamento_Ptc = value
			End Set
		End Property

		Public Property UsrCancelamento_Ptc As UAUADODB.Field
			Get
				Return Me._UsrCancelamento_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._UsrCancelamento_Ptc = value
			End Set
		End Property

		Public Property DataVencimento_Ptc As UAUADODB.Field
			Get
				Return Me._DataVencimento_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._DataVencimento_Ptc = value
			End Set
		End Property

		''' <summary>
		''' Stored like every other slot. Nothing here interprets or converts the Field's value, so
		''' any unit or format handling has to happen wherever the Field is read.
		''' </summary>
		Public Property ExpiracaoSegundos_Ptc As UAUADODB.Field
			Get
				Return Me._ExpiracaoSegundos_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._ExpiracaoSegundos_Ptc = value
			End Set
		End Property

		Public Property ClienteVen_Ptc As UAUADODB.Field
			Get
				Return Me._ClienteVen_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._ClienteVen_Ptc = value
			End Set
		End Property

		Public Property DataCriacaoShort_Ptc As UAUADODB.Field
			Get
				Return Me._DataCriacaoShort_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._DataCriacaoShort_Ptc = value
			End Set
		End Property

		Public Property QRCodeBase64_Ptc As UAUADODB.Field
			Get
				Return Me._QRCodeBase64_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._QRCodeBase64_Ptc = value
			End Set
		End Property

		Public Property ValorTotalCob_Ptc As UAUADODB.Field
			Get
				Return Me._ValorTotalCob_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._ValorTotalCob_Ptc = value
			End Set
		End Property

		Public Property NumPadraoCob_Ptc As UAUADODB.Field
			Get
				Return Me._NumPadraoCob_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._NumPadraoCob_Ptc = value
			End Set
		End Property

		Public Property DescricaoInfoAdicionais_Ptc As UAUADODB.Field
			Get
				Return Me._DescricaoInfoAdicionais_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._DescricaoInfoAdicionais_Ptc = value
			End Set
		End Property

		Public Property PixCopiaCola_Ptc As UAUADODB.Field
			Get
				Return Me._PixCopiaCola_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._PixCopiaCola_Ptc = value
			End Set
		End Property

		Public Property JsonRetornoPagamento_Ptc As UAUADODB.Field
			Get
				Return Me._JsonRetornoPagamento_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._JsonRetornoPagamento_Ptc = value
			End Set
		End Property

		Public Property DataCalculo_Ptc As UAUADODB.Field
			Get
				Return Me._DataCalculo_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._DataCalculo_Ptc = value
			End Set
		End Property

		''' <summary>
		''' Last of the 32 slots. A new column needs a matching constant in ColumnNames, a backing
		''' field and a property like this one here, and a _W cache field in WhereClause.
		''' </summary>
		Public Property TipoTransacao_Ptc As UAUADODB.Field
			Get
				Return Me._TipoTransacao_Ptc
			End Get
			Set(value As UAUADODB.Field)
				Me._TipoTransacao_Ptc = value
			End Set
		End Property
	End Class

	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Partial Public Class WhereClause
		''' <summary>
		''' Keeps the entity that the clause belongs to. There is no Nothing check, so a Nothing
		''' entity is stored and the clause is still built.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates the TearOffWhereParameter on the first read, passing this WhereClause to it, and
		''' returns that same instance on every later read. Every column property below reads
		''' through here, so they all share that one object.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Assigned only inside the TearOff getter and never reset, so once it is set it stays the
		''' same for the life of this WhereClause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Worked trace: on the first read _Id_Ptc_W is Nothing, so TearOff is read, building the
		''' shared TearOffWhereParameter if needed, and its Id_Ptc is cached. A second read finds
		''' the cache filled and returns that same WhereParameter without touching TearOff. If
		''' TearOff.Id_Ptc gives Nothing, the cache stays empty and the next read asks again.
		''' </summary>
		Public ReadOnly Property Id_Ptc() As WhereParameter 
			Get
				If _Id_Ptc_W Is Nothing Then
					_Id_Ptc_W = TearOff.Id_Ptc
				End If
				Return _Id_Ptc_W
			End Get
		End Property

		''' <summary>
		''' Cache read and filled only by the Id_Ptc property above. It starts as Nothing so that
		''' the first read fetches from TearOff.
		''' </summary>
		Private _Id_Ptc_W As WhereParameter = Nothing
		Public ReadOnly Property Txid_Ptc() As WhereParameter 
			Get
				If _Txid_Ptc_W Is Nothing Then
					_Txid_Ptc_W = TearOff.Txid_Ptc
				End If
				Return _Txid_Ptc_W
			End Get
		End Property

		Private _Txid_Ptc_W As WhereParameter = Nothing
		''' <summary>
		''' Same fetch-once pattern. The value comes from the shared TearOff, so this and every
		''' other column's WhereParameter on this clause originate from one TearOffWhereParameter
		''' instance.
		''' </summary>
		Public ReadOnly Property NumRevisao_Ptc() As WhereParameter 
			Get
				If _NumRevisao_Ptc_W Is Nothing Then
					_NumRevisao_Ptc_W = TearOff.NumRevisao_Ptc
				End If
				Return _NumRevisao_Ptc_W
			End Get
		End Property

		Private _NumRevisao_Ptc_W As WhereParameter = Nothing
		Public ReadOnly Property EmpresaPixEmissor_ptc() As WhereParameter 
			Get
				If _EmpresaPixEmissor_ptc_W Is Nothing Then
					_EmpresaPixEmissor_ptc_W = TearOff.EmpresaPixEmissor_ptc
				End If
				Return _EmpresaPixEmissor_ptc_W
			End Get
		End Property

		Private _EmpresaPixEmissor_ptc_W As WhereParameter = Nothing
		Public ReadOnly Property BancoPixEmissor_ptc() As WhereParameter 
			Get
				If _BancoPixEmissor_ptc_W Is Nothing Then
					_BancoPixEmissor_ptc_W = TearOff.BancoPixEmissor_ptc
				End If
				Return _BancoPixEmissor_ptc_W
			End Get
		End Property

		Private _BancoPixEmissor_ptc_W As WhereParameter = Nothing
		Public ReadOnly Property ContaPixEmissor_ptc() As WhereParameter 
			Get
				If _ContaPixEmissor_ptc_W Is Nothing Then
					_ContaPixEmissor_ptc_W = TearOff.ContaPixEmissor_ptc
				End If
				Return _ContaPixEmissor_ptc_W
			End Get
		End Property

		Private _ContaPixEmissor_ptc_W As WhereParameter = Nothing
		Public ReadOnly Property ChavePixEmissor_ptc() As WhereParameter 
			Get
				If _ChavePixEmissor_ptc_W Is Nothing Then
					_ChavePixEmissor_ptc_W = TearOff.ChavePixEmissor_ptc
				End If
				Return _ChavePixEmissor_ptc_W
			End Get
		End Property

		Private _ChavePixEmissor_ptc_W As WhereParameter = Nothing
		Public ReadOnly Property UsrCad_ptc() As WhereParameter 
			Get
				If _UsrCad_ptc_W Is Nothing Then
					_UsrCad_ptc_W = TearOff.UsrCad_ptc
				End If
				Return _UsrCad_ptc_W
			End Get
		End Property

		Private _UsrCad_ptc_W As WhereParameter = Nothing
		Public ReadOnly Property DataCriacao_ptc() As WhereParameter 
			Get
				If _DataCriacao_ptc_W Is Nothing Then
					_DataCriacao_ptc_W = TearOff.DataCriacao_ptc
				End If
				Return _DataCriacao_ptc_W
			End Get
		End Property

		Private _DataCriacao_ptc_W As WhereParameter = Nothing
		''' <summary>
		''' Each getter checks only its own cache field, so reading StatusPixCob_Ptc never fills or
		''' clears the cache of any other column.
		''' </summary>
		Public ReadOnly Property StatusPixCob_Ptc() As WhereParameter 
			Get
				If _StatusPixCob_Ptc_W Is Nothing Then
					_StatusPixCob_Ptc_W = TearOff.StatusPixCob_Ptc
				End If
				Return _StatusPixCob_Ptc_W
			End Get
		End Property

		Private _StatusPixCob_Ptc_W As WhereParameter = Nothing
		''' <summary>
		''' UrlPayloadLocation_Ptc follows the same pattern: one TearOff read on first access, then
		''' the cached object on every later access.
		''' </summary>
		Public ReadOnly Property UrlPayloadLocation_Ptc() As WhereParameter 
			Get
				If _UrlPayloadLocation_Ptc_W Is Nothing Then
					_UrlPayloadLocation_Ptc_W = TearOff.UrlPayloadLocation_Ptc
				End If
				Return _UrlPayloadLocation_Ptc_W
			End Get
		End Property

		Private _UrlPayloadLocation_Ptc_W As WhereParameter = Nothing
		''' <summary>
		''' Cache fields for the remaining 21 columns, each named after its ColumnNames entry with a
		''' _W suffix and each starting as Nothing.
		''' </summary>
		Private _JsonRegistro_Ptc_W As WhereParameter = Nothing
		Private _Endtoendid_Ptc_W As WhereParameter = Nothing
		Private _ValorPago_Ptc_W As WhereParameter = Nothing
		Private _DataHoraPagamento_Ptc_W As WhereParameter = Nothing
		Private _InfoPagador_Ptc_W As WhereParameter = Nothing
		Private _CpfCnpjPagador_Ptc_W As WhereParameter = Nothing
		Private _NomePagador_Ptc_W As WhereParameter = Nothing
		Private _DataCancelamento_Ptc_W As WhereParameter = Nothing
		Private _UsrCancelamento_Ptc_W As WhereParameter = Nothing
		Private _DataVencimento_Ptc_W As WhereParameter = Nothing
		Private _ExpiracaoSegundos_Ptc_W As WhereParameter = Nothing
		Private _ClienteVen_Ptc_W As WhereParameter = Nothing
		Private _DataCriacaoShort_Ptc_W As WhereParameter = Nothing
		Private _QRCodeBase64_Ptc_W As WhereParameter = Nothing
		Private _ValorTotalCob_Ptc_W As WhereParameter = Nothing
		Private _NumPadraoCob_Ptc_W As WhereParameter = Nothing
		Private _DescricaoInfoAdicionais_Ptc_W As WhereParameter = Nothing
		Private _PixCopiaCola_Ptc_W As WhereParameter = Nothing
		Private _JsonRetornoPagamento_Ptc_W As WhereParameter = Nothing
		Private _DataCalculo_Ptc_W As WhereParameter = Nothing
		Private _TipoTransacao_Ptc_W As WhereParameter = Nothing
    ''' <summary>
    ''' The owning entity, set only by the constructor. It has no setter, so it cannot be swapped
    ''' after the WhereClause is built.
    ''' </summary>
    Private _entity as BusinessEntity
	
	End Class
End Class
