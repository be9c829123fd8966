' Gives code a fixed set of column names and the per-column objects that go with them. ColumnNames
' supplies the name strings. MyFields stores a UAUADODB.Field per column. WhereClause wraps a
' BusinessEntity and exposes a WhereParameter per column. WhereClause creates one
' TearOffWhereParameter on the first read of TearOff, and each column property pulls its parameter
' from that shared instance on first read and then keeps it. That tear-off is the only state the
' column properties share, so no call order is needed: whichever property runs first creates it.
' Nothing in this file opens a connection or runs a query.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ParcProcIntegracao
	Inherits SqlClientEntity

		#Region "ParcProcIntegracao Column Names"

		Partial Public Class ParcProcIntegracaoColumnNames
		End Class

		''' <summary>
		''' ComVisible(False) keeps this class out of what the assembly exposes to COM clients.
		''' </summary>
		<ComVisible(False)> _
		Public Class ColumnNames

			''' <summary>
			''' Each constant's value is the exact column name, so any lookup by these strings
			''' depends on this spelling. Changing a value changes which column is addressed, not
			''' just the name used in code.
			''' </summary>
			Public Const Empresa_Proc As String = "Empresa_Proc"
			''' <summary>
			''' Because these are Const, the string is embedded in each calling assembly when it
			''' compiles, so a changed value reaches other assemblies only after they are rebuilt
			''' against this one.
			''' </summary>
			Public Const Num_Proc As String = "Num_Proc"
			Public Const Obra_Proc As String = "Obra_Proc"
			Public Const NumParc_Proc As String = "NumParc_Proc"
			Public Const DtVencParc_Proc As String = "DtVencParc_Proc"
			Public Const DtPagParc_Proc As String = "DtPagParc_Proc"
			Public Const ValorParc_Proc As String = "ValorParc_Proc"
			Public Const ProvParc_Proc As String = "ProvParc_Proc"
			Public Const ChqNome_Proc As String = "ChqNome_Proc"
			Public Const AcrescParc_Proc As String = "AcrescParc_Proc"
			Public Const DescParc_Proc As String = "DescParc_Proc"
			Public Const ObsPag_Proc As String = "ObsPag_Proc"
			Public Const ObsEntreg_Proc As String = "ObsEntreg_Proc"
			Public Const ObraFisc_Proc As String = "ObraFisc_Proc"
			Public Const EndEntr_Proc As String = "EndEntr_Proc"
			Public Const EndPag_Proc As String = "EndPag_Proc"
			Public Const HistLanc_Proc As String = "HistLanc_Proc"
			Public Const CategMovFin_Proc As String = "CategMovFin_Proc"
			Public Const HistLancPago_Proc As String = "HistLancPago_Proc"
			Public Const UsrConfDt_Proc As String = "UsrConfDt_Proc"
			Public Const UsrConfVl_Proc As String = "UsrConfVl_Proc"
			Public Const UsrConfQdade_Proc As String = "UsrConfQdade_Proc"
			''' <summary>
			''' ColumnNames is a public class nested in the MustInherit entity, so callers outside
			''' it write the qualified form, for example _ParcProcIntegracao.ColumnNames.Banco_Proc,
			''' and never need an instance.
			''' </summary>
			Public Const Banco_Proc As String = "Banco_Proc"
			Public Const Conta_Proc As String = "Conta_Proc"
			Public Const TipoChq_Proc As String = "TipoChq_Proc"
			''' <summary>
			''' These names end in a lowercase "_proc", unlike the ones above. The value matches the
			''' constant name, so keep both as they are when referencing these columns.
			''' </summary>
			Public Const EspecieDoc_proc As String = "EspecieDoc_proc"
			Public Const FormaPgto_proc As String = "FormaPgto_proc"
			Public Const TipoPgto_proc As String = "TipoPgto_proc"
			Public Const CodigoBarra_proc As String = "CodigoBarra_proc"
			''' <summary>
			''' ConvenioConta_Proc keeps an uppercase "_Proc" ending even though it sits among the
			''' lowercase ones; as with the others, the string is identical to the constant name,
			''' character for character.
			''' </summary>
			Public Const ConvenioConta_Proc As String = "ConvenioConta_Proc"
			Public Const CodPesNovoBeneficiario_proc As String = "CodPesNovoBeneficiario_proc"
			Public Const PixCopiaCola_proc As String = "PixCopiaCola_proc"
			''' <summary>
			''' The constant names and their string values are kept identical throughout, so a
			''' column can be found in code by searching for either form.
			''' </summary>
			Public Const PixTxid_proc As String = "PixTxid_proc"

		End Class
		#End Region

		#Region "MyGeneration Properties"
		''' <summary>
		''' Holds one ADODB field reference per column, in the same order as ColumnNames. The
		''' properties only store and return the reference, so each field stays Nothing until it is
		''' assigned.
		''' </summary>
		Private Class MyFields
				''' <summary>
				''' MyFields has no constructor, so every one of these starts as Nothing, the
				''' default for an unassigned reference field, until a setter stores a value.
				''' </summary>
				Private _Empresa_Proc As UAUADODB.Field
				Private _Num_Proc As UAUADODB.Field
				Private _Obra_Proc As UAUADODB.Field
				Private _NumParc_Proc As UAUADODB.Field
				Private _DtVencParc_Proc As UAUADODB.Field
				Private _DtPagParc_Proc As UAUADODB.Field
				Private _ValorParc_Proc As UAUADODB.Field
				Private _ProvParc_Proc As UAUADODB.Field
				Private _ChqNome_Proc As UAUADODB.Field
				Private _AcrescParc_Proc As UAUADODB.Field
				Private _DescParc_Proc As UAUADODB.Field
				Private _ObsPag_Proc As UAUADODB.Field
				Private _ObsEntreg_Proc As UAUADODB.Field
				Private _ObraFisc_Proc As UAUADODB.Field
				Private _EndEntr_Proc As UAUADODB.Field
				Private _EndPag_Proc As UAUADODB.Field
				Private _HistLanc_Proc As UAUADODB.Field
				Private _CategMovFin_Proc As UAUADODB.Field
				Private _HistLancPago_Proc As UAUADODB.Field
				Private _UsrConfDt_Proc As UAUADODB.Field
				Private _UsrConfVl_Proc As UAUADODB.Field
				Private _UsrConfQdade_Proc As UAUADODB.Field
				Private _Banco_Proc As UAUADODB.Field
				Private _Conta_Proc As UAUADODB.Field
				Private _TipoChq_Proc As UAUADODB.Field
				''' <summary>
				''' The lowercase "_proc" backing fields mirror the casing of the matching
				''' ColumnNames constants, which keeps the field, the property and the column name
				''' visibly paired.
				''' </summary>
				Private _EspecieDoc_proc As UAUADODB.Field
				Private _FormaPgto_proc As UAUADODB.Field
				Private _TipoPgto_proc As UAUADODB.Field
				Private _CodigoBarra_proc As UAUADODB.Field
				Private _ConvenioConta_Proc As UAUADODB.Field
				Private _CodPesNovoBeneficiario_proc As UAUADODB.Field
				Private _PixCopiaCola_proc As UAUADODB.Field
				''' <summary>
				''' MyFields is Private, so only code inside _ParcProcIntegracao can create it or
				''' read these fields; no outside caller can reach a stored Field through it.
				''' </summary>
				Private _PixTxid_proc As UAUADODB.Field

				''' <summary>
				''' A plain pass-through with no validation; assigning Nothing is accepted and
				''' returned unchanged. The properties below all follow this pattern.
				''' </summary>
				Public Property Empresa_Proc() As UAUADODB.Field
					Get
						Return _Empresa_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						' A second assignment simply overwrites the earlier reference; nothing
						' records that a value was replaced or what it was.
						_Empresa_Proc = value
					End Set
				End Property

				Public Property Num_Proc() As UAUADODB.Field
					Get
						Return _Num_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_Num_Proc = value
					End Set
				End Property

				Public Property Obra_Proc() As UAUADODB.Field
					Get
						Return _Obra_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_Obra_Proc = value
					End Set
				End Property

				Public Property NumParc_Proc() As UAUADODB.Field
					Get
						Return _NumParc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_NumParc_Proc = value
					End Set
				End Property

				Public Property DtVencParc_Proc() As UAUADODB.Field
					Get
						Return _DtVencParc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_DtVencParc_Proc = value
					End Set
				End Property

				Public Property DtPagParc_Proc() As UAUADODB.Field
					Get
						Return _DtPagParc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_DtPagParc_Proc = value
					End Set
				End Property

				''' <summary>
				''' The value column behaves like every other field here: the getter does no
				''' conversion or rounding, and whatever Field was stored is what comes back.
				''' </summary>
				Public Property ValorParc_Proc() As UAUADODB.Field
					Get
						Return _ValorParc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_ValorParc_Proc = value
					End Set
				End Property

				Public Property ProvParc_Proc() As UAUADODB.Field
					Get
						Return _ProvParc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_ProvParc_Proc = value
					End Set
				End Property

				Public Property ChqNome_Proc() As UAUADODB.Field
					Get
						Return _ChqNome_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_ChqNome_Proc = value
					End Set
				End Property

				Public Property AcrescParc_Proc() As UAUADODB.Field
					Get
						Return _AcrescParc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_AcrescParc_Proc = value
					End Set
				End Property

				Public Property DescParc_Proc() As UAUADODB.Field
					Get
						Return _DescParc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_DescParc_Proc = value
					End Set
				End Property

				Public Property ObsPag_Proc() As UAUADODB.Field
					Get
						Return _ObsPag_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_ObsPag_Proc = value
					End Set
				End Property

				Public Property ObsEntreg_Proc() As UAUADODB.Field
					Get
						Return _ObsEntreg_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_ObsEntreg_Proc = value
					End Set
				End Property

				Public Property ObraFisc_Proc() As UAUADODB.Field
					Get
						Return _ObraFisc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_ObraFisc_Proc = value
					End Set
				End Property

				Public Property EndEntr_Proc() As UAUADODB.Field
					Get
						Return _EndEntr_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_EndEntr_Proc = value
					End Set
				End Property

				Public Property EndPag_Proc() As UAUADODB.Field
					Get
						Return _EndPag_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_EndPag_Proc = value
					End Set
				End Property

				Public Property HistLanc_Proc() As UAUADODB.Field
					Get
						Return _HistLanc_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_HistLanc_Proc = value
					End Set
				End Property

				Public Property CategMovFin_Proc() As UAUADODB.Field
					Get
						Return _CategMovFin_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_CategMovFin_Proc = value
					End Set
				End Property

				Public Property HistLancPago_Proc() As UAUADODB.Field
					Get
						Return _HistLancPago_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_HistLancPago_Proc = value
					End Set
				End Property

				Public Property UsrConfDt_Proc() As UAUADODB.Field
					Get
						Return _UsrConfDt_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_UsrConfDt_Proc = value
					End Set
				End Property

				Public Property UsrConfVl_Proc() As UAUADODB.Field
					Get
						Return _UsrConfVl_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_UsrConfVl_Proc = value
					End Set
				End Property

				''' <summary>
				''' Same pass-through; reading before any assignment returns Nothing rather than
				''' raising an error, so callers must handle Nothing themselves.
				''' </summary>
				Public Property UsrConfQdade_Proc() As UAUADODB.Field
					Get
						Return _UsrConfQdade_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_UsrConfQdade_Proc = value
					End Set
				End Property

				Public Property Banco_Proc() As UAUADODB.Field
					Get
						Return _Banco_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_Banco_Proc = value
					End Set
				End Property

				Public Property Conta_Proc() As UAUADODB.Field
					Get
						Return _Conta_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_Conta_Proc = value
					End Set
				End Property

				Public Property TipoChq_Proc() As UAUADODB.Field
					Get
						Return _TipoChq_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_TipoChq_Proc = value
					End Set
				End Property

				Public Property EspecieDoc_proc() As UAUADODB.Field
					Get
						Return _EspecieDoc_proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_EspecieDoc_proc = value
					End Set
				End Property

				Public Property FormaPgto_proc() As UAUADODB.Field
					Get
						Return _FormaPgto_proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_FormaPgto_proc = value
					End Set
				End Property

				Public Property TipoPgto_proc() As UAUADODB.Field
					Get
						Return _TipoPgto_proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_TipoPgto_proc = value
					End Set
				End Property

				Public Property CodigoBarra_proc() As UAUADODB.Field
					Get
						Return _CodigoBarra_proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_CodigoBarra_proc = value
					End Set
				End Property

				Public Property ConvenioConta_Proc() As UAUADODB.Field
					Get
						Return _ConvenioConta_Proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_ConvenioConta_Proc = value
					End Set
				End Property

				Public Property CodPesNovoBeneficiario_proc() As UAUADODB.Field
					Get
						Return _CodPesNovoBeneficiario_proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_CodPesNovoBeneficiario_proc = value
					End Set
				End Property

				Public Property PixCopiaCola_proc() As UAUADODB.Field
					Get
						Return _PixCopiaCola_proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_PixCopiaCola_proc = value
					End Set
				End Property

				Public Property PixTxid_proc() As UAUADODB.Field
					Get
						Return _PixTxid_proc
					End Get
					Set(ByVal value As UAUADODB.Field)
						_PixTxid_proc = value
					End Set
				End Property
		End Class
		#End Region

		#Region "WhereParameter TearOff's"
		<ComVisible(False)> _
		Partial Public Class WhereClause

			''' <summary>
			''' The entity is only stored here; it is not checked for Nothing.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub

			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					' Only one TearOffWhereParameter is ever created per WhereClause, on first
					' use, and it is handed this WhereClause. Every cached column parameter comes
					' from that single instance.
					If _tearOff Is Nothing Then
						' Passing Me, not the stored entity, gives the new TearOffWhereParameter a
						' reference back to this WhereClause.
						_tearOff = New TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

		''' <summary>
		''' The parameter is fetched from TearOff only on the first read and then kept, so every
		''' later read of Empresa_Proc on this WhereClause returns that same instance, and any value
		''' or operator set on it is still there. Each column property below works the same way,
		''' with its own backing field.
		''' </summary>
		Public ReadOnly Property Empresa_Proc() As WhereParameter
			Get
				' Worked trace: on the first read _Empresa_Proc_W is Nothing, so TearOff is read;
				' if no other column was touched yet, this also creates the tear-off, and its
				' Empresa_Proc is stored. On the second read the field is already set, so TearOff
				' is not consulted at all.
				If _Empresa_Proc_W Is Nothing Then
					' If TearOff.Empresa_Proc ever returned Nothing, the field would stay Nothing
					' and this branch would ask the tear-off again on every later read.
					_Empresa_Proc_W = TearOff.Empresa_Proc
				End If
				Return _Empresa_Proc_W
			End Get
		End Property

		Public ReadOnly Property Num_Proc() As WhereParameter
			Get
				If _Num_Proc_W Is Nothing Then
					_Num_Proc_W = TearOff.Num_Proc
				End If
				Return _Num_Proc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As WhereParameter
			Get
				If _Obra_Proc_W Is Nothing Then
					_Obra_Proc_W = TearOff.Obra_Proc
				End If
				Return _Obra_Proc_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Proc() As WhereParameter
			Get
				If _NumParc_Proc_W Is Nothing Then
					_NumParc_Proc_W = TearOff.NumParc_Proc
				End If
				Return _NumParc_Proc_W
			End Get
		End Property

		''' <summary>
		''' Reading one column never fills another: after reading only Num_Proc, _DtVencParc_Proc_W
		''' is still Nothing until this property is read.
		''' </summary>
		Public ReadOnly Property DtVencParc_Proc() As WhereParameter
			Get
				If _DtVencParc_Proc_W Is Nothing Then
					_DtVencParc_Proc_W = TearOff.DtVencParc_Proc
				End If
				Return _DtVencParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property DtPagParc_Proc() As WhereParameter
			Get
				If _DtPagParc_Proc_W Is Nothing Then
					_DtPagParc_Proc_W = TearOff.DtPagParc_Proc
				End If
				Return _DtPagParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_Proc() As WhereParameter
			Get
				If _ValorParc_Proc_W Is Nothing Then
					_ValorParc_Proc_W = TearOff.ValorParc_Proc
				End If
				Return _ValorParc_Proc_W
			End Get
		End Property

		''' <summary>
		''' Because the cached parameter is returned rather than a fresh one, two pieces of code
		''' that read ProvParc_Proc on the same WhereClause share one object, and a change made by
		''' either is seen by both.
		''' </summary>
		Public ReadOnly Property ProvParc_Proc() As WhereParameter
			Get
				If _ProvParc_Proc_W Is Nothing Then
					_ProvParc_Proc_W = TearOff.ProvParc_Proc
				End If
				Return _ProvParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property ChqNome_Proc() As WhereParameter
			Get
				If _ChqNome_Proc_W Is Nothing Then
					_ChqNome_Proc_W = TearOff.ChqNome_Proc
				End If
				Return _ChqNome_Proc_W
			End Get
		End Property

		Public ReadOnly Property AcrescParc_Proc() As WhereParameter
			Get
				If _AcrescParc_Proc_W Is Nothing Then
					_AcrescParc_Proc_W = TearOff.AcrescParc_Proc
				End If
				Return _AcrescParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property DescParc_Proc() As WhereParameter
			Get
				If _DescParc_Proc_W Is Nothing Then
					_DescParc_Proc_W = TearOff.DescParc_Proc
				End If
				Return _DescParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property ObsPag_Proc() As WhereParameter
			Get
				If _ObsPag_Proc_W Is Nothing Then
					_ObsPag_Proc_W = TearOff.ObsPag_Proc
				End If
				Return _ObsPag_Proc_W
			End Get
		End Property

		Public ReadOnly Property ObsEntreg_Proc() As WhereParameter
			Get
				If _ObsEntreg_Proc_W Is Nothing Then
					_ObsEntreg_Proc_W = TearOff.ObsEntreg_Proc
				End If
				Return _ObsEntreg_Proc_W
			End Get
		End Property

		Public ReadOnly Property ObraFisc_Proc() As WhereParameter
			Get
				If _ObraFisc_Proc_W Is Nothing Then
					_ObraFisc_Proc_W = TearOff.ObraFisc_Proc
				End If
				Return _ObraFisc_Proc_W
			End Get
		End Property

		Public ReadOnly Property EndEntr_Proc() As WhereParameter
			Get
				If _EndEntr_Proc_W Is Nothing Then
					_EndEntr_Proc_W = TearOff.EndEntr_Proc
				End If
				Return _EndEntr_Proc_W
			End Get
		End Property

		Public ReadOnly Property EndPag_Proc() As WhereParameter
			Get
				If _EndPag_Proc_W Is Nothing Then
					_EndPag_Proc_W = TearOff.EndPag_Proc
				End If
				Return _EndPag_Proc_W
			End Get
		End Property

		''' <summary>
		''' Same pattern: the tear-off is reached only when the cache is empty, so after the first
		''' read this property costs one Nothing check.
		''' </summary>
		Public ReadOnly Property HistLanc_Proc() As WhereParameter
			Get
				If _HistLanc_Proc_W Is Nothing Then
					_HistLanc_Proc_W = TearOff.HistLanc_Proc
				End If
				Return _HistLanc_Proc_W
			End Get
		End Property

			''' <summary>
			''' Each backing field starts as Nothing and is filled by its property on first read. A
			''' field that is still Nothing means that column was never reached through this
			''' WhereClause.
			''' </summary>
			Private _Empresa_Proc_W As WhereParameter = Nothing
			''' <summary>
			''' Each backing field is named as the column plus "_W", so _Num_Proc_W caches the
			''' parameter returned by Num_Proc; keep that pairing when adding a column, or a getter
			''' will fill the wrong cache.
			''' </summary>
			Private _Num_Proc_W As WhereParameter = Nothing
			Private _Obra_Proc_W As WhereParameter = Nothing
			Private _NumParc_Proc_W As WhereParameter = Nothing
			Private _DtVencParc_Proc_W As WhereParameter = Nothing
			Private _DtPagParc_Proc_W As WhereParameter = Nothing
			Private _ValorParc_Proc_W As WhereParameter = Nothing
			Private _ProvParc_Proc_W As WhereParameter = Nothing
			Private _ChqNome_Proc_W As WhereParameter = Nothing
			Private _AcrescParc_Proc_W As WhereParameter = Nothing
			Private _DescParc_Proc_W As WhereParameter = Nothing
			Private _ObsPag_Proc_W As WhereParameter = Nothing
			Private _ObsEntreg_Proc_W As WhereParameter = Nothing
			Private _ObraFisc_Proc_W As WhereParameter = Nothing
			Private _EndEntr_Proc_W As WhereParameter = Nothing
			Private _EndPag_Proc_W As WhereParameter = Nothing
			Private _HistLanc_Proc_W As WhereParameter = Nothing
			''' <summary>
			''' These follow the same naming and also start as Nothing, so each one holds a
			''' parameter only after something assigns it.
			''' </summary>
			Private _CategMovFin_Proc_W As WhereParameter = Nothing
			Private _HistLancPago_Proc_W As WhereParameter = Nothing
			Private _UsrConfDt_Proc_W As WhereParameter = Nothing
			Private _UsrConfVl_Proc_W As WhereParameter = Nothing
			Private _UsrConfQdade_Proc_W As WhereParameter = Nothing
			Private _Banco_Proc_W As WhereParameter = Nothing
			Private _Conta_Proc_W As WhereParameter = Nothing
			Private _TipoChq_Proc_W As WhereParameter = Nothing
			''' <summary>
			''' The lowercase "_proc" fields keep the casing of their column names, matching the
			''' constants and the MyFields members above.
			''' </summary>
			Private _EspecieDoc_proc_W As WhereParameter = Nothing
			Private _FormaPgto_proc_W As WhereParameter = Nothing
			Private _TipoPgto_proc_W As WhereParameter = Nothing
			Private _CodigoBarra_proc_W As WhereParameter = Nothing
			Private _ConvenioConta_Proc_W As WhereParameter = Nothing
			Private _CodPesNovoBeneficiario_proc_W As WhereParameter = Nothing
			Private _PixCopiaCola_proc_W As WhereParameter = Nothing
			''' <summary>
			''' The caches live on the WhereClause instance, so a new WhereClause starts with all of
			''' them empty and a fresh tear-off, sharing nothing with any earlier one.
			''' </summary>
			Private _PixTxid_proc_W As WhereParameter = Nothing

			''' <summary>
			''' Set only in the constructor and never reassigned in this class.
			''' </summary>
			Private _entity As Talledex.UAU.DAL.BusinessEntity
			''' <summary>
			''' Stays Nothing until the TearOff property is first read.
			''' </summary>
			Private _tearOff As TearOffWhereParameter
		End Class
		#End Region

End Class
