' Supplies the column-level plumbing for the campaign-discount entity: a WhereClause that hands
' out one WhereParameter per column, string constants holding each column name, and a private
' holder for one UAUADODB.Field per column. A caller builds WhereClause with an entity and then
' reads a column property. On first read, that property asks the shared TearOffWhereParameter for
' the matching member and caches the result in its own field. The TearOffWhereParameter is itself
' created lazily on first use and kept for the life of the clause. The only required order is
' construction first; after that, properties can be read in any order and any number of times.
#Region " Imports "

Imports System
Imports System.Data

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

#End Region

Partial Public MustInherit Class _CampanhaDesconto
	Inherits SqlClientEntity

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(false)>
	Partial Public Class WhereClause

		''' <summary>
		''' Only stores the entity. The tear-off and every column parameter stay Nothing until a
		''' property is first read, so constructing a clause costs nothing per column.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Every column property below goes through this getter, so all of them share one
		''' TearOffWhereParameter per WhereClause. Passing Me gives the tear-off a reference back to
		''' this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The Nothing test is the only guard, so the tear-off is built once on the first
				' read and reused on every later read.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

			''' <summary>
			''' Each column property follows the same lazy pattern. On the first read it copies
			''' TearOff.Num_cd into _Num_cd_W, and later reads return that same object without
			''' touching TearOff again. Anything set on the returned parameter therefore persists
			''' across reads. If TearOff.Num_cd returns Nothing, the cache stays empty and the next
			''' read asks the tear-off again.
			''' </summary>
			Public ReadOnly Property Num_cd() As WhereParameter 
				Get
					' This test decides between fetching and reusing. With no cache, a fresh
					' object could come back on every read, and conditions set on an earlier one
					' would be lost.
					If _Num_cd_W Is Nothing Then
						_Num_cd_W = TearOff.Num_cd
					End If
					Return _Num_cd_W
				End Get
			End Property

			''' <summary>
			''' Same caching as Num_cd, backed by _Descr_cd_W and TearOff.Descr_cd.
			''' </summary>
			Public ReadOnly Property Descr_cd() As WhereParameter 
				Get
					If _Descr_cd_W Is Nothing Then
						_Descr_cd_W = TearOff.Descr_cd
					End If
					Return _Descr_cd_W
				End Get
			End Property

			''' <summary>
			''' Lazily cached from TearOff.ConfiguracaoPorEmpresa_dc. This name ends in _dc, unlike
			''' the _cd suffix of the other columns, and the field, tear-off member and column
			''' constant all use that same spelling.
			''' </summary>
			Public ReadOnly Property ConfiguracaoPorEmpresa_dc() As WhereParameter 
				Get
					If _ConfiguracaoPorEmpresa_dc_W Is Nothing Then
						_ConfiguracaoPorEmpresa_dc_W = TearOff.ConfiguracaoPorEmpresa_dc
					End If
					Return _ConfiguracaoPorEmpresa_dc_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.DataInicio_cd on first read. It is independent of
			''' DataTermino_cd, so constraining one does not touch the other.
			''' </summary>
			Public ReadOnly Property DataInicio_cd() As WhereParameter 
				Get
					If _DataInicio_cd_W Is Nothing Then
						_DataInicio_cd_W = TearOff.DataInicio_cd
					End If
					Return _DataInicio_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.DataTermino_cd. Any relation to DataInicio_cd is left to the
			''' caller, because nothing here checks one against the other.
			''' </summary>
			Public ReadOnly Property DataTermino_cd() As WhereParameter 
				Get
					If _DataTermino_cd_W Is Nothing Then
						_DataTermino_cd_W = TearOff.DataTermino_cd
					End If
					Return _DataTermino_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.DataCad_cd into _DataCad_cd_W on first read.
			''' </summary>
			Public ReadOnly Property DataCad_cd() As WhereParameter 
				Get
					If _DataCad_cd_W Is Nothing Then
						_DataCad_cd_W = TearOff.DataCad_cd
					End If
					Return _DataCad_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.UsrCad_cd into _UsrCad_cd_W on first read.
			''' </summary>
			Public ReadOnly Property UsrCad_cd() As WhereParameter 
				Get
					If _UsrCad_cd_W Is Nothing Then
						_UsrCad_cd_W = TearOff.UsrCad_cd
					End If
					Return _UsrCad_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.AtInat_cd into _AtInat_cd_W on first read.
			''' </summary>
			Public ReadOnly Property AtInat_cd() As WhereParameter 
				Get
					If _AtInat_cd_W Is Nothing Then
						_AtInat_cd_W = TearOff.AtInat_cd
					End If
					Return _AtInat_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.TipoDesconto_cd into _TipoDesconto_cd_W on first read.
			''' </summary>
			Public ReadOnly Property TipoDesconto_cd() As WhereParameter 
				Get
					If _TipoDesconto_cd_W Is Nothing Then
						_TipoDesconto_cd_W = TearOff.TipoDesconto_cd
					End If
					Return _TipoDesconto_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.QtdeParcelasSemAtraso_cd into _QtdeParcelasSemAtraso_cd_W on
			''' first read.
			''' </summary>
			Public ReadOnly Property QtdeParcelasSemAtraso_cd() As WhereParameter 
				Get
					If _QtdeParcelasSemAtraso_cd_W Is Nothing Then
						_QtdeParcelasSemAtraso_cd_W = TearOff.QtdeParcelasSemAtraso_cd
					End If
					Return _QtdeParcelasSemAtraso_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.Anexos_cd into _Anexos_cd_W on first read.
			''' </summary>
			Public ReadOnly Property Anexos_cd() As WhereParameter 
				Get
					If _Anexos_cd_W Is Nothing Then
						_Anexos_cd_W = TearOff.Anexos_cd
					End If
					Return _Anexos_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.DataInicioVenda_cd. It is a separate parameter from
			''' DataInicio_cd, so filtering one leaves the other untouched.
			''' </summary>
			Public ReadOnly Property DataInicioVenda_cd() As WhereParameter 
				Get
					If _DataInicioVenda_cd_W Is Nothing Then
						_DataInicioVenda_cd_W = TearOff.DataInicioVenda_cd
					End If
					Return _DataInicioVenda_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.DataTerminoVenda_cd. It is separate from DataTermino_cd.
			''' </summary>
			Public ReadOnly Property DataTerminoVenda_cd() As WhereParameter 
				Get
					If _DataTerminoVenda_cd_W Is Nothing Then
						_DataTerminoVenda_cd_W = TearOff.DataTerminoVenda_cd
					End If
					Return _DataTerminoVenda_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.QtdeParcelasRec_cd into _QtdeParcelasRec_cd_W on first read.
			''' </summary>
			Public ReadOnly Property QtdeParcelasRec_cd() As WhereParameter 
				Get
					If _QtdeParcelasRec_cd_W Is Nothing Then
						_QtdeParcelasRec_cd_W = TearOff.QtdeParcelasRec_cd
					End If
					Return _QtdeParcelasRec_cd_W
				End Get
			End Property

			''' <summary>
			''' Cached from TearOff.ValMinimoRecebimento_cd. This is the last column with a public
			''' property in this part of the class.
			''' </summary>
			Public ReadOnly Property ValMinimoRecebimento_cd() As WhereParameter 
				Get
					If _ValMinimoRecebimento_cd_W Is Nothing Then
						_ValMinimoRecebimento_cd_W = TearOff.ValMinimoRecebimento_cd
					End If
					Return _ValMinimoRecebimento_cd_W
				End Get
			End Property

		''' <summary>
		''' Each _X_W field holds the cached parameter for the column X. A field is Nothing until
		''' its property is first read, and after that it keeps the instance returned by the
		''' tear-off.
		''' </summary>
		Private _Num_cd_W As WhereParameter = Nothing
		Private _Descr_cd_W As WhereParameter = Nothing
		Private _ConfiguracaoPorEmpresa_dc_W As WhereParameter = Nothing
		Private _DataInicio_cd_W As WhereParameter = Nothing
		Private _DataTermino_cd_W As WhereParameter = Nothing
		Private _DataCad_cd_W As WhereParameter = Nothing
		Private _UsrCad_cd_W As WhereParameter = Nothing
		Private _AtInat_cd_W As WhereParameter = Nothing
		Private _TipoDesconto_cd_W As WhereParameter = Nothing
		Private _QtdeParcelasSemAtraso_cd_W As WhereParameter = Nothing
		Private _Anexos_cd_W As WhereParameter = Nothing
		Private _DataInicioVenda_cd_W As WhereParameter = Nothing
		Private _DataTerminoVenda_cd_W As WhereParameter = Nothing
		Private _QtdeParcelasRec_cd_W As WhereParameter = Nothing
		Private _ValMinimoRecebimento_cd_W As WhereParameter = Nothing
		Private _InadimplenciaInicial_cd_W As WhereParameter = Nothing
		Private _InadimplenciaFinal_cd_W As WhereParameter = Nothing
		Private _TipoFaixa_cd_W As WhereParameter = Nothing
		Private _PontuaSemAntecipacao_cd_W As WhereParameter = Nothing
		Private _PontuaAtrasadas_cd_W As WhereParameter = Nothing
		Private _PorcentagemDesconto_cd_W As WhereParameter = Nothing
		Private _DescontarQualParcela_cd_W As WhereParameter = Nothing
		Private _VencimentoParcelaInicio_cd_W As WhereParameter = Nothing
		Private _VencimentoParcelaFim_cd_W As WhereParameter = Nothing
		Private _DiasDeAdimplenciaInicio_cd_W As WhereParameter = Nothing
		Private _DiasDeAdimplenciaFim_cd_W As WhereParameter = Nothing
		Private _AdimplenciaSoEmParcDaCampanha_cd_W As WhereParameter = Nothing
		Private _QtdParcInadimplenteInicio_cd_W As WhereParameter = Nothing
		Private _QtdParcInadimplenteFim_cd_W As WhereParameter = Nothing
		Private _InadimplenciaSoEmParcDaCampanha_cd_W As WhereParameter = Nothing
		Private _PendAprov_cd_W As WhereParameter = Nothing
		''' <summary>
		''' Holds the entity received by the constructor and is not reassigned afterwards.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Filled only by the TearOff getter and reused by every column property. Setting it back
		''' to Nothing would make the next read build a new tear-off.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region

	Public Partial Class CampanhaDescontoColumnNames
	End Class

		''' <summary>
		''' Each constant's value is the same text as its identifier; for example,
		''' ColumnNames.PorcentagemDesconto_cd yields "PorcentagemDesconto_cd". Because the values
		''' are compile-time constants, callers embed the text when they compile. A renamed column
		''' therefore needs both the identifier and the string changed, and then dependent code
		''' rebuilt.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class ColumnNames
			
			''' <summary>
			''' Column names start here, in the same order as the WhereClause fields and the
			''' MyFields members.
			''' </summary>
			Public Const Num_cd As String = "Num_cd"
			Public Const Descr_cd As String = "Descr_cd"
			''' <summary>
			''' The only name spelled with the _dc suffix, matching the WhereClause property and
			''' MyFields member of the same name.
			''' </summary>
			Public Const ConfiguracaoPorEmpresa_dc As String = "ConfiguracaoPorEmpresa_dc"
			Public Const DataInicio_cd As String = "DataInicio_cd"
			Public Const DataTermino_cd As String = "DataTermino_cd"
			Public Const DataCad_cd As String = "DataCad_cd"
			Public Const UsrCad_cd As String = "UsrCad_cd"
			Public Const AtInat_cd As String = "AtInat_cd"
			Public Const TipoDesconto_cd As String = "TipoDesconto_cd"
			Public Const QtdeParcelasSemAtraso_cd As String = "QtdeParcelasSemAtraso_cd"
			Public Const Anexos_cd As String = "Anexos_cd"
			Public Const DataInicioVenda_cd As String = "DataInicioVenda_cd"
			Public Const DataTerminoVenda_cd As String = "DataTerminoVenda_cd"
			Public Const QtdeParcelasRec_cd As String = "QtdeParcelasRec_cd"
			Public Const ValMinimoRecebimento_cd As String = "ValMinimoRecebimento_cd"
			Public Const InadimplenciaInicial_cd As String = "InadimplenciaInicial_cd"
			Public Const InadimplenciaFinal_cd As String = "InadimplenciaFinal_cd"
			Public Const TipoFaixa_cd As String = "TipoFaixa_cd"
			Public Const PontuaSemAntecipacao_cd As String = "PontuaSemAntecipacao_cd"
			Public Const PontuaAtrasadas_cd As String = "PontuaAtrasadas_cd"
			Public Const PorcentagemDesconto_cd As String = "PorcentagemDesconto_cd"
			Public Const DescontarQualParcela_cd As String = "DescontarQualParcela_cd"
			Public Const VencimentoParcelaInicio_cd As String = "VencimentoParcelaInicio_cd"
			Public Const VencimentoParcelaFim_cd As String = "VencimentoParcelaFim_cd"
			Public Const DiasDeAdimplenciaInicio_cd As String = "DiasDeAdimplenciaInicio_cd"
			Public Const DiasDeAdimplenciaFim_cd As String = "DiasDeAdimplenciaFim_cd"
			Public Const AdimplenciaSoEmParcDaCampanha_cd As String = "AdimplenciaSoEmParcDaCampanha_cd"
			Public Const QtdParcInadimplenteInicio_cd As String = "QtdParcInadimplenteInicio_cd"
			Public Const QtdParcInadimplenteFim_cd As String = "QtdParcInadimplenteFim_cd"
			Public Const InadimplenciaSoEmParcDaCampanha_cd As String = "InadimplenciaSoEmParcDaCampanha_cd"
			''' <summary>
			''' The last column, also last in WhereClause and MyFields.
			''' </summary>
			Public Const PendAprov_cd As String = "PendAprov_cd"

		End Class

		#Region "MyFields class"
		''' <summary>
		''' Holds one UAUADODB.Field reference per column. Being Private, it can only be used from
		''' inside _CampanhaDesconto. The properties are plain storage, with no validation,
		''' conversion or lazy creation, so a reference read back is exactly the last one assigned.
		''' </summary>
		Private Class MyFields
			
			''' <summary>
			''' Like every property in this class, the getter returns the stored reference and the
			''' setter replaces it. Assigning Nothing clears the slot, and a read before any
			''' assignment returns Nothing.
			''' </summary>
			Public Property Num_cd() As UAUADODB.Field
				Get
					Return _Num_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_Num_cd = value
				End Set
			End Property
		   
			Public Property Descr_cd() As UAUADODB.Field
				Get
					Return _Descr_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_Descr_cd = value
				End Set
			End Property
		   
			Public Property ConfiguracaoPorEmpresa_dc() As UAUADODB.Field
				Get
					Return _ConfiguracaoPorEmpresa_dc
				End Get
				Set(ByVal value As UAUADODB.Field)
					_ConfiguracaoPorEmpresa_dc = value
				End Set
			End Property
		   
			Public Property DataInicio_cd() As UAUADODB.Field
				Get
					Return _DataInicio_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataInicio_cd = value
				End Set
			End Property
		   
			Public Property DataTermino_cd() As UAUADODB.Field
				Get
					Return _DataTermino_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataTermino_cd = value
				End Set
			End Property
		   
			Public Property DataCad_cd() As UAUADODB.Field
				Get
					Return _DataCad_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataCad_cd = value
				End Set
			End Property
		   
			Public Property UsrCad_cd() As UAUADODB.Field
				Get
					Return _UsrCad_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_UsrCad_cd = value
				End Set
			End Property
		   
			Public Property AtInat_cd() As UAUADODB.Field
				Get
					Return _AtInat_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_AtInat_cd = value
				End Set
			End Property
		   
			Public Property TipoDesconto_cd() As UAUADODB.Field
				Get
					Return _TipoDesconto_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_TipoDesconto_cd = value
				End Set
			End Property
		   
			Public Property QtdeParcelasSemAtraso_cd() As UAUADODB.Field
				Get
					Return _QtdeParcelasSemAtraso_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_QtdeParcelasSemAtraso_cd = value
				End Set
			End Property
		   
			Public Property Anexos_cd() As UAUADODB.Field
				Get
					Return _Anexos_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_Anexos_cd = value
				End Set
			End Property
		   
			Public Property DataInicioVenda_cd() As UAUADODB.Field
				Get
					Return _DataInicioVenda_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataInicioVenda_cd = value
				End Set
			End Property
		   
			Public Property DataTerminoVenda_cd() As UAUADODB.Field
				Get
					Return _DataTerminoVenda_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DataTerminoVenda_cd = value
				End Set
			End Property
		   
			Public Property QtdeParcelasRec_cd() As UAUADODB.Field
				Get
					Return _QtdeParcelasRec_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_QtdeParcelasRec_cd = value
				End Set
			End Property
		   
			Public Property ValMinimoRecebimento_cd() As UAUADODB.Field
				Get
					Return _ValMinimoRecebimento_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_ValMinimoRecebimento_cd = value
				End Set
			End Property
		   
			''' <summary>
			''' These accessors follow the same plain get/set pattern for the columns after
			''' ValMinimoRecebimento_cd, each with its own backing field.
			''' </summary>
			Public Property InadimplenciaInicial_cd() As UAUADODB.Field
				Get
					Return _InadimplenciaInicial_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_InadimplenciaInicial_cd = value
				End Set
			End Property
		   
			Public Property InadimplenciaFinal_cd() As UAUADODB.Field
				Get
					Return _InadimplenciaFinal_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_InadimplenciaFinal_cd = value
				End Set
			End Property
		   
			Public Property TipoFaixa_cd() As UAUADODB.Field
				Get
					Return _TipoFaixa_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_TipoFaixa_cd = value
				End Set
			End Property
		   
			Public Property PontuaSemAntecipacao_cd() As UAUADODB.Field
				Get
					Return _PontuaSemAntecipacao_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_PontuaSemAntecipacao_cd = value
				End Set
			End Property
		   
			Public Property PontuaAtrasadas_cd() As UAUADODB.Field
				Get
					Return _PontuaAtrasadas_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_PontuaAtrasadas_cd = value
				End Set
			End Property
		   
			Public Property PorcentagemDesconto_cd() As UAUADODB.Field
				Get
					Return _PorcentagemDesconto_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_PorcentagemDesconto_cd = value
				End Set
			End Property
		   
			Public Property DescontarQualParcela_cd() As UAUADODB.Field
				Get
					Return _DescontarQualParcela_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DescontarQualParcela_cd = value
				End Set
			End Property
		   
			Public Property VencimentoParcelaInicio_cd() As UAUADODB.Field
				Get
					Return _VencimentoParcelaInicio_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_VencimentoParcelaInicio_cd = value
				End Set
			End Property
		   
			Public Property VencimentoParcelaFim_cd() As UAUADODB.Field
				Get
					Return _VencimentoParcelaFim_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_VencimentoParcelaFim_cd = value
				End Set
			End Property
		   
			Public Property DiasDeAdimplenciaInicio_cd() As UAUADODB.Field
				Get
					Return _DiasDeAdimplenciaInicio_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DiasDeAdimplenciaInicio_cd = value
				End Set
			End Property
		   
			Public Property DiasDeAdimplenciaFim_cd() As UAUADODB.Field
				Get
					Return _DiasDeAdimplenciaFim_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_DiasDeAdimplenciaFim_cd = value
				End Set
			End Property
		   
			Public Property AdimplenciaSoEmParcDaCampanha_cd() As UAUADODB.Field
				Get
					Return _AdimplenciaSoEmParcDaCampanha_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_AdimplenciaSoEmParcDaCampanha_cd = value
				End Set
			End Property
		   
			Public Property QtdParcInadimplenteInicio_cd() As UAUADODB.Field
				Get
					Return _QtdParcInadimplenteInicio_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_QtdParcInadimplenteInicio_cd = value
				End Set
			End Property
		   
			Public Property QtdParcInadimplenteFim_cd() As UAUADODB.Field
				Get
					Return _QtdParcInadimplenteFim_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_QtdParcInadimplenteFim_cd = value
				End Set
			End Property
		   
			Public Property InadimplenciaSoEmParcDaCampanha_cd() As UAUADODB.Field
				Get
					Return _InadimplenciaSoEmParcDaCampanha_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_InadimplenciaSoEmParcDaCampanha_cd = value
				End Set
			End Property
		   
			''' <summary>
			''' The final accessor; PendAprov_cd completes the same column list that ColumnNames
			''' declares.
			''' </summary>
			Public Property PendAprov_cd() As UAUADODB.Field
				Get
					Return _PendAprov_cd
				End Get
				Set(ByVal value As UAUADODB.Field)
					_PendAprov_cd = value
				End Set
			End Property
		   
			''' <summary>
			''' The backing fields start as Nothing and change only through the matching property
			''' setter.
			''' </summary>
			Private _Num_cd As UAUADODB.Field
			Private _Descr_cd As UAUADODB.Field
			Private _ConfiguracaoPorEmpresa_dc As UAUADODB.Field
			Private _DataInicio_cd As UAUADODB.Field
			Private _DataTermino_cd As UAUADODB.Field
			Private _DataCad_cd As UAUADODB.Field
			Private _UsrCad_cd As UAUADODB.Field
			Private _AtInat_cd As UAUADODB.Field
			Private _TipoDesconto_cd As UAUADODB.Field
			Private _QtdeParcelasSemAtraso_cd As UAUADODB.Field
			Private _Anexos_cd As UAUADODB.Field
			Private _DataInicioVenda_cd As UAUADODB.Field
			Private _DataTerminoVenda_cd As UAUADODB.Field
			Private _QtdeParcelasRec_cd As UAUADODB.Field
			Private _ValMinimoRecebimento_cd As UAUADODB.Field
			Private _InadimplenciaInicial_cd As UAUADODB.Field
			Private _InadimplenciaFinal_cd As UAUADODB.Field
			Private _TipoFaixa_cd As UAUADODB.Field
			Private _PontuaSemAntecipacao_cd As UAUADODB.Field
			Private _PontuaAtrasadas_cd As UAUADODB.Field
			Private _PorcentagemDesconto_cd As UAUADODB.Field
			Private _DescontarQualParcela_cd As UAUADODB.Field
			Private _VencimentoParcelaInicio_cd As UAUADODB.Field
			Private _VencimentoParcelaFim_cd As UAUADODB.Field
			Private _DiasDeAdimplenciaInicio_cd As UAUADODB.Field
			Private _DiasDeAdimplenciaFim_cd As UAUADODB.Field
			Private _AdimplenciaSoEmParcDaCampanha_cd As UAUADODB.Field
			Private _QtdParcInadimplenteInicio_cd As UAUADODB.Field
			Private _QtdParcInadimplenteFim_cd As UAUADODB.Field
			Private _InadimplenciaSoEmParcDaCampanha_cd As UAUADODB.Field
			Private _PendAprov_cd As UAUADODB.Field
		End Class
		#End Region	
	End Class
