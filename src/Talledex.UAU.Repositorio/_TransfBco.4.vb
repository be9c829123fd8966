' Names the 34 columns of one table and gives typed access to them, for a data entity built on
' SqlClientEntity. ColumnNames holds each column name as a string constant. MyFields holds one
' Field object per column. WhereClause hands out one WhereParameter per column. WhereClause
' creates its TearOffWhereParameter only on first use, then takes each column's WhereParameter
' from it once and caches it, so repeated reads of a column return the same object. Nothing here
' runs a query; the types only keep names and object references.
Imports Talledex.UAU.DAL
Imports System
Imports UAUADODB

Partial Public MustInherit Class _TransfBco
	Inherits Talledex.UAU.DAL.SqlClientEntity
	#Region "Properties Methods"

		#Region "TransfBcoColumnNames"

		Partial Public Class TransfBcoColumnNames
		End Class

		''' <summary>
		''' ComVisible(False) hides this nested class from COM clients. The constants are
		''' compile-time strings, so code that uses them gets the literal baked in, and renaming a
		''' column means changing both the identifier and its value here.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class ColumnNames
		
			''' <summary>
			''' Each constant's value is spelled exactly like its identifier. Code that looks
			''' columns up by these strings depends on that spelling.
			''' </summary>
			Public Const [Empresa_tb] As String = "Empresa_tb"
			Public Const [NumDoc_tb] As String = "NumDoc_tb"
			Public Const [Data_tb] As String = "Data_tb"
			Public Const [BcoDeb_tb] As String = "BcoDeb_tb"
			Public Const [ContaDeb_tb] As String = "ContaDeb_tb"
			Public Const [BcoCred_tb] As String = "BcoCred_tb"
			Public Const [ContaCred_tb] As String = "ContaCred_tb"
			Public Const [Valor_tb] As String = "Valor_tb"
			Public Const [UsrAlt_tb] As String = "UsrAlt_tb"
			Public Const [Obs_tb] As String = "Obs_tb"
			Public Const [Tipo_tb] As String = "Tipo_tb"
			Public Const [Status_tb] As String = "Status_tb"
			Public Const [HistLanc_tb] As String = "HistLanc_tb"
			Public Const [CategMovFin_tb] As String = "CategMovFin_tb"
			''' <summary>
			''' This is the only name that ends in a capital "Tb" instead of "tb". The identifier
			''' and the string agree, so keep that casing when matching against these constants.
			''' </summary>
			Public Const [Anexos_Tb] As String = "Anexos_Tb"
			Public Const [UsrCad_tb] As String = "UsrCad_tb"
			Public Const [DataCad_tb] As String = "DataCad_tb"
			Public Const [DataAlt_tb] As String = "DataAlt_tb"
			Public Const [NossoNumero_tb] As String = "NossoNumero_tb"
			Public Const [FormaPgto_tb] As String = "FormaPgto_tb"
			Public Const [TipoPgto_tb] As String = "TipoPgto_tb"
			Public Const [CapDebito_tb] As String = "CapDebito_tb"
			Public Const [CapCredito_tb] As String = "CapCredito_tb"
			Public Const [EmpresaCred_tb] As String = "EmpresaCred_tb"
			Public Const [HistLancCred_tb] As String = "HistLancCred_tb"
			Public Const [TipoTransf_tb] As String = "TipoTransf_tb"
			Public Const [Externa_tb] As String = "Externa_tb"
			Public Const [ObraDeb_tb] As String = "ObraDeb_tb"
			Public Const [ObraCred_tb] As String = "ObraCred_tb"
			Public Const [ConvenioConta_tb] As String = "ConvenioConta_tb"
			Public Const [CategMovFinDebito_tb] As String = "CategMovFinDebito_tb"
			Public Const [DataExtratoAud_tb] As String = "DataExtratoAud_tb"
			Public Const [EnviarSPEDReinf_tb] As String = "EnviarSPEDReinf_tb"
			''' <summary>
			''' Last of the 34 constants. MyFields below declares one Field slot for each of these
			''' names, in the same order.
			''' </summary>
			Public Const [CodigoTnrr_tb] As String = "CodigoTnrr_tb"

		End Class

		#End Region	

        ''' <summary>
        ''' A private per-column holder of Field objects. Every slot starts as Nothing and stays
        ''' that way until something assigns it, because the class has no constructor or
        ''' initializer.
        ''' </summary>
        Private Class MyFields
            ''' <summary>
            ''' Each backing field is reachable only through the property of the same name below.
            ''' There is no other access path inside the class.
            ''' </summary>
            Private _Empresa_tb As Field
            Private _NumDoc_tb As Field
            Private _Data_tb As Field
            Private _BcoDeb_tb As Field
            Private _ContaDeb_tb As Field
            Private _BcoCred_tb As Field
            Private _ContaCred_tb As Field
            Private _Valor_tb As Field
            Private _UsrAlt_tb As Field
            Private _Obs_tb As Field
            Private _Tipo_tb As Field
            Private _Status_tb As Field
            Private _HistLanc_tb As Field
            Private _CategMovFin_tb As Field
            Private _Anexos_Tb As Field
            Private _UsrCad_tb As Field
            Private _DataCad_tb As Field
            Private _DataAlt_tb As Field
            Private _NossoNumero_tb As Field
            Private _FormaPgto_tb As Field
            Private _TipoPgto_tb As Field
            Private _CapDebito_tb As Field
            Private _CapCredito_tb As Field
            Private _EmpresaCred_tb As Field
            Private _HistLancCred_tb As Field
            Private _TipoTransf_tb As Field
            Private _Externa_tb As Field
            Private _ObraDeb_tb As Field
            Private _ObraCred_tb As Field
            Private _ConvenioConta_tb As Field
            Private _CategMovFinDebito_tb As Field
            Private _DataExtratoAud_tb As Field
            Private _EnviarSPEDReinf_tb As Field
            Private _CodigoTnrr_tb As Field
			''' <summary>
			''' These accessors only pass the reference through, with no validation or copying.
			''' Setting a property replaces the stored Field object, and reading one before any
			''' assignment returns Nothing.
			''' </summary>
			Public Property Empresa_tb As Field
				Get
					Return _Empresa_tb
				End Get
				Set
					_Empresa_tb = value
				End Set
			End Property
			Public Property NumDoc_tb As Field
				Get
					Return _NumDoc_tb
				End Get
				Set
					_NumDoc_tb = value
				End Set
			End Property
			Public Property Data_tb As Field
				Get
					Return _Data_tb
				End Get
				Set
					_Data_tb = value
				End Set
			End Property
			Public Property BcoDeb_tb As Field
				Get
					Return _BcoDeb_tb
				End Get
				Set
					_BcoDeb_tb = value
				End Set
			End Property
			Public Property ContaDeb_tb As Field
				Get
					Return _ContaDeb_tb
				End Get
				Set
					_ContaDeb_tb = value
				End Set
			End Property
			Public Property BcoCred_tb As Field
				Get
					Return _BcoCred_tb
				End Get
				Set
					_BcoCred_tb = value
				End Set
			End Property
			Public Property ContaCred_tb As Field
				Get
					Return _ContaCred_tb
				End Get
				Set
					_ContaCred_tb = value
				End Set
			End Property
			''' <summary>
			''' Like the other slots, Valor_tb accepts any Field reference, including Nothing. Any
			''' check on the value's type or range has to happen where the Field is produced or
			''' consumed.
			''' </summary>
			Public Property Valor_tb As Field
				Get
					Return _Valor_tb
				End Get
				Set
					_Valor_tb = value
				End Set
			End Property
			Public Property UsrAlt_tb As Field
				Get
					Return _UsrAlt_tb
				End Get
				Set
					_UsrAlt_tb = value
				End Set
			End Property
			Public Property Obs_tb As Field
				Get
					Return _Obs_tb
				End Get
				Set
					_Obs_tb = value
				End Set
			End Property
			Public Property Tipo_tb As Field
				Get
					Return _Tipo_tb
				End Get
				Set
					_Tipo_tb = value
				End Set
			End Property
			Public Property Status_tb As Field
				Get
					Return _Status_tb
				End Get
				Set
					_Status_tb = value
				End Set
			End Property
			Public Property HistLanc_tb As Field
				Get
					Return _HistLanc_tb
				End Get
				Set
					_HistLanc_tb = value
				End Set
			End Property
			Public Property CategMovFin_tb As Field
				Get
					Return _CategMovFin_tb
				End Get
				Set
					_CategMovFin_tb = value
				End Set
			End Property
			Public Property Anexos_Tb As Field
				Get
					Return _Anexos_Tb
				End Get
				Set
					_Anexos_Tb = value
				End Set
			End Property
			Public Property UsrCad_tb As Field
				Get
					Return _UsrCad_tb
				End Get
				Set
					_UsrCad_tb = value
				End Set
			End Property
			Public Property DataCad_tb As Field
				Get
					Return _DataCad_tb
				End Get
				Set
					_DataCad_tb = value
				End Set
			End Property
			Public Property DataAlt_tb As Field
				Get
					Return _DataAlt_tb
				End Get
				Set
					_DataAlt_tb = value
				End Set
			End Property
			''' <summary>
			''' Accessors from NossoNumero_tb onward follow the same plain get/set pattern. Adding a
			''' column here means adding a backing field, a property and a matching ColumnNames
			''' constant.
			''' </summary>
			Public Property NossoNumero_tb As Field
				Get
					Return _NossoNumero_tb
				End Get
				Set
					_NossoNumero_tb = value
				End Set
			End Property
			Public Property FormaPgto_tb As Field
				Get
					Return _FormaPgto_tb
				End Get
				Set
					_FormaPgto_tb = value
				End Set
			End Property
			Public Property TipoPgto_tb As Field
				Get
					Return _TipoPgto_tb
				End Get
				Set
					_TipoPgto_tb = value
				End Set
			End Property
			Public Property CapDebito_tb As Field
				Get
					Return _CapDebito_tb
				End Get
				Set
					_CapDebito_tb = value
				End Set
			End Property
			Public Property CapCredito_tb As Field
				Get
					Return _CapCredito_tb
				End Get
				Set
					_CapCredito_tb = value
				End Set
			End Property
			Public Property EmpresaCred_tb As Field
				Get
					Return _EmpresaCred_tb
				End Get
				Set
					_EmpresaCred_tb = value
				End Set
			End Property
			Public Property HistLancCred_tb As Field
				Get
					Return _HistLancCred_tb
				End Get
				Set
					_HistLancCred_tb = value
				End Set
			End Property
			Public Property TipoTransf_tb As Field
				Get
					Return _TipoTransf_tb
				End Get
				Set
					_TipoTransf_tb = value
				End Set
			End Property
			Public Property Externa_tb As Field
				Get
					Return _Externa_tb
				End Get
				Set
					_Externa_tb = value
				End Set
			End Property
			Public Property ObraDeb_tb As Field
				Get
					Return _ObraDeb_tb
				End Get
				Set
					_ObraDeb_tb = value
				End Set
			End Property
			Public Property ObraCred_tb As Field
				Get
					Return _ObraCred_tb
				End Get
				Set
					_ObraCred_tb = value
				End Set
			End Property
			Public Property ConvenioConta_tb As Field
				Get
					Return _ConvenioConta_tb
				End Get
				Set
					_ConvenioConta_tb = value
				End Set
			End Property
			Public Property CategMovFinDebito_tb As Field
				Get
					Return _CategMovFinDebito_tb
				End Get
				Set
					_CategMovFinDebito_tb = value
				End Set
			End Property
			Public Property DataExtratoAud_tb As Field
				Get
					Return _DataExtratoAud_tb
				End Get
				Set
					_DataExtratoAud_tb = value
				End Set
			End Property
			Public Property EnviarSPEDReinf_tb As Field
				Get
					Return _EnviarSPEDReinf_tb
				End Get
				Set
					_EnviarSPEDReinf_tb = value
				End Set
			End Property
			''' <summary>
			''' Last accessor. Its slot, like all the others, is independent, so assigning one
			''' column never touches another.
			''' </summary>
			Public Property CodigoTnrr_tb As Field
				Get
					Return _CodigoTnrr_tb
				End Get
				Set
					_CodigoTnrr_tb = value
				End Set
			End Property
        End Class

		#Region "WhereClause"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class WhereClause
			''' <summary>
			''' Keeps the entity passed in. No check is made, so a Nothing entity is stored as is.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
				
			''' <summary>
			''' Built lazily on first access, so a WhereClause that is never filtered never creates
			''' a TearOffWhereParameter. The same instance is reused afterwards, and Me is passed in
			''' so it is tied to this WhereClause.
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
			''' Stays Nothing until TearOff is first read. After that it always holds the single
			''' instance created there.
			''' </summary>
			Private _tearOff As TearOffWhereParameter

			''' <summary>
			''' First read: _Empresa_tb_W is Nothing, so TearOff is read (creating it if needed) and
			''' its Empresa_tb result is stored. Second read: the stored object is returned without
			''' calling TearOff again. Settings a caller puts on the returned parameter therefore
			''' stay visible on later reads through this property.
			''' </summary>
			Public ReadOnly Property [Empresa_tb]() As WhereParameter
				Get
					If _Empresa_tb_W Is Nothing Then
						_Empresa_tb_W = TearOff.[Empresa_tb]
					End If
					Return _Empresa_tb_W
				End Get
			End Property

			''' <summary>
			''' Each column has its own cache slot. Reading NumDoc_tb creates only NumDoc_tb's
			''' parameter and leaves the other columns' slots at Nothing.
			''' </summary>
			Public ReadOnly Property [NumDoc_tb]() As WhereParameter
				Get
					If _NumDoc_tb_W Is Nothing Then
						_NumDoc_tb_W = TearOff.[NumDoc_tb]
					End If
					Return _NumDoc_tb_W
				End Get
			End Property

			Public ReadOnly Property [Data_tb]() As WhereParameter
				Get
					If _Data_tb_W Is Nothing Then
						_Data_tb_W = TearOff.[Data_tb]
					End If
					Return _Data_tb_W
				End Get
			End Property

			Public ReadOnly Property [BcoDeb_tb]() As WhereParameter
				Get
					If _BcoDeb_tb_W Is Nothing Then
						_BcoDeb_tb_W = TearOff.[BcoDeb_tb]
					End If
					Return _BcoDeb_tb_W
				End Get
			End Property

			Public ReadOnly Property [ContaDeb_tb]() As WhereParameter
				Get
					If _ContaDeb_tb_W Is Nothing Then
						_ContaDeb_tb_W = TearOff.[ContaDeb_tb]
					End If
					Return _ContaDeb_tb_W
				End Get
			End Property

			Public ReadOnly Property [BcoCred_tb]() As WhereParameter
				Get
					If _BcoCred_tb_W Is Nothing Then
						_BcoCred_tb_W = TearOff.[BcoCred_tb]
					End If
					Return _BcoCred_tb_W
				End Get
			End Property

			Public ReadOnly Property [ContaCred_tb]() As WhereParameter
				Get
					If _ContaCred_tb_W Is Nothing Then
						_ContaCred_tb_W = TearOff.[ContaCred_tb]
					End If
					Return _ContaCred_tb_W
				End Get
			End Property

			''' <summary>
			''' Same cache-once pattern. After the first read, Valor_tb keeps returning the object
			''' that TearOff gave at that moment, even if TearOff would hand out a new one later.
			''' </summary>
			Public ReadOnly Property [Valor_tb]() As WhereParameter
				Get
					If _Valor_tb_W Is Nothing Then
						_Valor_tb_W = TearOff.[Valor_tb]
					End If
					Return _Valor_tb_W
				End Get
			End Property

			Public ReadOnly Property [UsrAlt_tb]() As WhereParameter
				Get
					If _UsrAlt_tb_W Is Nothing Then
						_UsrAlt_tb_W = TearOff.[UsrAlt_tb]
					End If
					Return _UsrAlt_tb_W
				End Get
			End Property

			Public ReadOnly Property [Obs_tb]() As WhereParameter
				Get
					If _Obs_tb_W Is Nothing Then
						_Obs_tb_W = TearOff.[Obs_tb]
					End If
					Return _Obs_tb_W
				End Get
			End Property

			Public ReadOnly Property [Tipo_tb]() As WhereParameter
				Get
					If _Tipo_tb_W Is Nothing Then
						_Tipo_tb_W = TearOff.[Tipo_tb]
					End If
					Return _Tipo_tb_W
				End Get
			End Property

			Public ReadOnly Property [Status_tb]() As WhereParameter
				Get
					If _Status_tb_W Is Nothing Then
						_Status_tb_W = TearOff.[Status_tb]
					End If
					Return _Status_tb_W
				End Get
			End Property

			Public ReadOnly Property [HistLanc_tb]() As WhereParameter
				Get
					If _HistLanc_tb_W Is Nothing Then
						_HistLanc_tb_W = TearOff.[HistLanc_tb]
					End If
					Return _HistLanc_tb_W
				End Get
			End Property

			Public ReadOnly Property [CategMovFin_tb]() As WhereParameter
				Get
					If _CategMovFin_tb_W Is Nothing Then
						_CategMovFin_tb_W = TearOff.[CategMovFin_tb]
					End If
					Return _CategMovFin_tb_W
				End Get
			End Property

			''' <summary>
			''' Named with the capital "Tb" to match the ColumnNames constant, and it reads
			''' TearOff's member of the same name.
			''' </summary>
			Public ReadOnly Property [Anexos_Tb]() As WhereParameter
				Get
					If _Anexos_Tb_W Is Nothing Then
						_Anexos_Tb_W = TearOff.[Anexos_Tb]
					End If
					Return _Anexos_Tb_W
				End Get
			End Property

			Public ReadOnly Property [UsrCad_tb]() As WhereParameter
				Get
					If _UsrCad_tb_W Is Nothing Then
						_UsrCad_tb_W = TearOff.[UsrCad_tb]
					End If
					Return _UsrCad_tb_W
				End Get
			End Property

			Public ReadOnly Property [DataCad_tb]() As WhereParameter
				Get
					If _DataCad_tb_W Is Nothing Then
						_DataCad_tb_W = TearOff.[DataCad_tb]
					End If
					Return _DataCad_tb_W
				End Get
			End Property

			''' <summary>
			''' Last column property. Its getter, like the ones above, only reads and fills the
			''' private cache field and calls nothing but TearOff.
			''' </summary>
			Public ReadOnly Property [DataAlt_tb]() As WhereParameter
				Get
					If _DataAlt_tb_W Is Nothing Then
						_DataAlt_tb_W = TearOff.[DataAlt_tb]
					End If
					Return _DataAlt_tb_W
				End Get
			End Property

			''' <summary>
			''' Cache slots start as Nothing. A slot becomes non-Nothing only when its property
			''' getter runs for the first time, and then keeps that reference for the life of the
			''' WhereClause.
			''' </summary>
			Private _Empresa_tb_W As WhereParameter = Nothing
			Private _NumDoc_tb_W As WhereParameter = Nothing
			Private _Data_tb_W As WhereParameter = Nothing
			Private _BcoDeb_tb_W As WhereParameter = Nothing
			Private _ContaDeb_tb_W As WhereParameter = Nothing
			Private _BcoCred_tb_W As WhereParameter = Nothing
			Private _ContaCred_tb_W As WhereParameter = Nothing
			Private _Valor_tb_W As WhereParameter = Nothing
			Private _UsrAlt_tb_W As WhereParameter = Nothing
			Private _Obs_tb_W As WhereParameter = Nothing
			Private _Tipo_tb_W As WhereParameter = Nothing
			Private _Status_tb_W As WhereParameter = Nothing
			Private _HistLanc_tb_W As WhereParameter = Nothing
			Private _CategMovFin_tb_W As WhereParameter = Nothing
			Private _Anexos_Tb_W As WhereParameter = Nothing
			Private _UsrCad_tb_W As WhereParameter = Nothing
			Private _DataCad_tb_W As WhereParameter = Nothing
			Private _DataAlt_tb_W As WhereParameter = Nothing
			Private _NossoNumero_tb_W As WhereParameter = Nothing
			Private _FormaPgto_tb_W As WhereParameter = Nothing
			Private _TipoPgto_tb_W As WhereParameter = Nothing
			Private _CapDebito_tb_W As WhereParameter = Nothing
			Private _CapCredito_tb_W As WhereParameter = Nothing
			Private _EmpresaCred_tb_W As WhereParameter = Nothing
			Private _HistLancCred_tb_W As WhereParameter = Nothing
			Private _TipoTransf_tb_W As WhereParameter = Nothing
			Private _Externa_tb_W As WhereParameter = Nothing
			Private _ObraDeb_tb_W As WhereParameter = Nothing
			Private _ObraCred_tb_W As WhereParameter = Nothing
			Private _ConvenioConta_tb_W As WhereParameter = Nothing
			Private _CategMovFinDebito_tb_W As WhereParameter = Nothing
			Private _DataExtratoAud_tb_W As WhereParameter = Nothing
			Private _EnviarSPEDReinf_tb_W As WhereParameter = Nothing
			Private _CodigoTnrr_tb_W As WhereParameter = Nothing

			''' <summary>
			''' Holds the entity given to the constructor. It is set once there and never reassigned
			''' within this class.
			''' </summary>
			Private _entity As BusinessEntity
		End Class
		#End Region	

	#End Region	

	
End Class
