' Holds the column names of the _ParametroCobranca entity and hands out filter parameters for
' building queries against those columns. The ColumnNames constants give the string for each
' column. The private MyFields class has one Field slot per column, in the same order. A read of a
' WhereClause column property goes to a lazily created TearOffWhereParameter, which supplies the
' WhereParameter. The WhereClause then keeps that parameter so later reads reuse it. The class is
' abstract and partial and inherits its data-access behaviour from SqlClientEntity.
Imports Talledex.UAU.DAL

Imports UAUADODB

	
Partial Public MustInherit Class _ParametroCobranca
	Inherits SqlClientEntity

	Partial Public Class ParametroCobrancaColumnNames
	End Class
			
	#Region "ColumnNames"
	''' <summary>
	''' ComVisible(false) leaves this nested type out of the COM type library, so COM clients of the
	''' assembly cannot see it even if the rest of the assembly is exposed to COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class ColumnNames
		
		''' <summary>
		''' Each constant holds a string identical to its own identifier, and callers receive that
		''' value. If a column is renamed, the identifier and the value must both change so the two
		''' stay matched.
		''' </summary>
		Public Const Empresa_pcb As String = "Empresa_pcb"
		Public Const Num_pcb As String = "Num_pcb"
		Public Const Anexos_pcb As String = "Anexos_pcb"
		Public Const Descr_pcb As String = "Descr_pcb"
		Public Const NumeroBanco_pcb As String = "NumeroBanco_pcb"
		Public Const ContaBanco_pcb As String = "ContaBanco_pcb"
		Public Const AtInat_pcb As String = "AtInat_pcb"
		Public Const BancoCbc_pcb As String = "BancoCbc_pcb"
		Public Const TipoCobrancaCbc_pcb As String = "TipoCobrancaCbc_pcb"
		Public Const CarteiraCbc_pcb As String = "CarteiraCbc_pcb"
		Public Const UsrCad_pcb As String = "UsrCad_pcb"
		Public Const DataCad_pcb As String = "DataCad_pcb"
		Public Const CobCompartilhada_pcb As String = "CobCompartilhada_pcb"
		Public Const Config01_pcb As String = "Config01_pcb"
		Public Const Config02_pcb As String = "Config02_pcb"
		Public Const Config03_pcb As String = "Config03_pcb"
		Public Const Config04_pcb As String = "Config04_pcb"
		Public Const Config05_pcb As String = "Config05_pcb"
		Public Const Config06_pcb As String = "Config06_pcb"
		Public Const Config07_pcb As String = "Config07_pcb"
		Public Const Config08_pcb As String = "Config08_pcb"
		Public Const GeraArqAux_pcb As String = "GeraArqAux_pcb"
		Public Const ImprimirBoleto_pcb As String = "ImprimirBoleto_pcb"
		Public Const NumMensMbl_pcb As String = "NumMensMbl_pcb"
		Public Const NumMensImpMbl_pcb As String = "NumMensImpMbl_pcb"
		Public Const EmpAlterRemessa_pcb As String = "EmpAlterRemessa_pcb"
		Public Const CedenteRemessa_pcb As String = "CedenteRemessa_pcb"
		''' <summary>
		''' Config09_pcb to Config12_pcb come after the remessa columns rather than after
		''' Config08_pcb. MyFields and the WhereClause backing fields repeat this exact order, so a
		''' column added here should go in the same position in both.
		''' </summary>
		Public Const Config09_pcb As String = "Config09_pcb"
		Public Const Config10_pcb As String = "Config10_pcb"
		Public Const Config11_pcb As String = "Config11_pcb"
		Public Const Config12_pcb As String = "Config12_pcb"
		Public Const UsarIntermediarioDigital_pcb As String = "UsarIntermediarioDigital_pcb"
		Public Const BoletoHibrido_pcb As String = "BoletoHibrido_pcb"

    End Class
	#End Region	

	''' <summary>
	''' Private holder with one Field property for each ColumnNames constant, in the same order.
	''' Being Private, it can be used only from inside _ParametroCobranca and its nested types.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_pcb As Field
		Public Property Num_pcb As Field
		Public Property Anexos_pcb As Field
		Public Property Descr_pcb As Field
		Public Property NumeroBanco_pcb As Field
		Public Property ContaBanco_pcb As Field
		Public Property AtInat_pcb As Field
		Public Property BancoCbc_pcb As Field
		Public Property TipoCobrancaCbc_pcb As Field
		Public Property CarteiraCbc_pcb As Field
		Public Property UsrCad_pcb As Field
		Public Property DataCad_pcb As Field
		Public Property CobCompartilhada_pcb As Field
		Public Property Config01_pcb As Field
		Public Property Config02_pcb As Field
		Public Property Config03_pcb As Field
		Public Property Config04_pcb As Field
		Public Property Config05_pcb As Field
		Public Property Config06_pcb As Field
		Public Property Config07_pcb As Field
		Public Property Config08_pcb As Field
		Public Property GeraArqAux_pcb As Field
		Public Property ImprimirBoleto_pcb As Field
		Public Property NumMensMbl_pcb As Field
		Public Property NumMensImpMbl_pcb As Field
		Public Property EmpAlterRemessa_pcb As Field
		Public Property CedenteRemessa_pcb As Field
		Public Property Config09_pcb As Field
		Public Property Config10_pcb As Field
		Public Property Config11_pcb As Field
		Public Property Config12_pcb As Field
		Public Property UsarIntermediarioDigital_pcb As Field
		Public Property BoletoHibrido_pcb As Field
	End Class

	#Region "WhereClause"
	<System.Runtime.InteropServices.ComVisible(false)>
	Partial Public Class WhereClause

		''' <summary>
		''' The constructor only stores the entity and builds no parameters. Each parameter and the
		''' tear-off itself are created later, on first access.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off is created on the first read and reused afterwards, so every column
		''' property of this WhereClause draws from the same TearOffWhereParameter instance. That
		''' instance receives this WhereClause through its constructor.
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
		''' Backing field for TearOff, which stays Nothing until TearOff is first read. Code in this
		''' class should go through the TearOff property rather than this field, since the field may
		''' still be empty.
		''' </summary>
		Dim _tearOff As TearOffWhereParameter

		''' <summary>
		''' Example: on the first read, _Empresa_pcb_W is Nothing. The getter takes
		''' TearOff.Empresa_pcb, creating the tear-off if needed, and stores the result. A second
		''' read skips both steps and returns that same object, so any change one caller makes to it
		''' is seen by the next caller.
		''' </summary>
		Public ReadOnly Property Empresa_pcb() As WhereParameter 
			Get
				If _Empresa_pcb_W Is Nothing Then
					_Empresa_pcb_W = TearOff.Empresa_pcb
				End If
				Return _Empresa_pcb_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as Empresa_pcb. Only the first read goes through TearOff, and later
		''' reads return the stored object.
		''' </summary>
		Public ReadOnly Property Num_pcb() As WhereParameter 
			Get
				If _Num_pcb_W Is Nothing Then
					_Num_pcb_W = TearOff.Num_pcb
				End If
				Return _Num_pcb_W
			End Get
		End Property

		Public ReadOnly Property Anexos_pcb() As WhereParameter 
			Get
				If _Anexos_pcb_W Is Nothing Then
					_Anexos_pcb_W = TearOff.Anexos_pcb
				End If
				Return _Anexos_pcb_W
			End Get
		End Property

		Public ReadOnly Property Descr_pcb() As WhereParameter 
			Get
				If _Descr_pcb_W Is Nothing Then
					_Descr_pcb_W = TearOff.Descr_pcb
				End If
				Return _Descr_pcb_W
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_pcb() As WhereParameter 
			Get
				If _NumeroBanco_pcb_W Is Nothing Then
					_NumeroBanco_pcb_W = TearOff.NumeroBanco_pcb
				End If
				Return _NumeroBanco_pcb_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_pcb() As WhereParameter 
			Get
				If _ContaBanco_pcb_W Is Nothing Then
					_ContaBanco_pcb_W = TearOff.ContaBanco_pcb
				End If
				Return _ContaBanco_pcb_W
			End Get
		End Property

		''' <summary>
		''' AtInat_pcb keeps its own cache field, so reading it never creates or alters the
		''' parameter of any other column.
		''' </summary>
		Public ReadOnly Property AtInat_pcb() As WhereParameter 
			Get
				If _AtInat_pcb_W Is Nothing Then
					_AtInat_pcb_W = TearOff.AtInat_pcb
				End If
				Return _AtInat_pcb_W
			End Get
		End Property

		Public ReadOnly Property BancoCbc_pcb() As WhereParameter 
			Get
				If _BancoCbc_pcb_W Is Nothing Then
					_BancoCbc_pcb_W = TearOff.BancoCbc_pcb
				End If
				Return _BancoCbc_pcb_W
			End Get
		End Property

		Public ReadOnly Property TipoCobrancaCbc_pcb() As WhereParameter 
			Get
				If _TipoCobrancaCbc_pcb_W Is Nothing Then
					_TipoCobrancaCbc_pcb_W = TearOff.TipoCobrancaCbc_pcb
				End If
				Return _TipoCobrancaCbc_pcb_W
			End Get
		End Property

		Public ReadOnly Property CarteiraCbc_pcb() As WhereParameter 
			Get
				If _CarteiraCbc_pcb_W Is Nothing Then
					_CarteiraCbc_pcb_W = TearOff.CarteiraCbc_pcb
				End If
				Return _CarteiraCbc_pcb_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pcb() As WhereParameter 
			Get
				If _UsrCad_pcb_W Is Nothing Then
					_UsrCad_pcb_W = TearOff.UsrCad_pcb
				End If
				Return _UsrCad_pcb_W
			End Get
		End Property

		''' <summary>
		''' DataCad_pcb follows the same pattern. Its parameter object is created once per
		''' WhereClause, not once per query built with it.
		''' </summary>
		Public ReadOnly Property DataCad_pcb() As WhereParameter 
			Get
				If _DataCad_pcb_W Is Nothing Then
					_DataCad_pcb_W = TearOff.DataCad_pcb
				End If
				Return _DataCad_pcb_W
			End Get
		End Property

		Public ReadOnly Property CobCompartilhada_pcb() As WhereParameter 
			Get
				If _CobCompartilhada_pcb_W Is Nothing Then
					_CobCompartilhada_pcb_W = TearOff.CobCompartilhada_pcb
				End If
				Return _CobCompartilhada_pcb_W
			End Get
		End Property

		''' <summary>
		''' Config01_pcb to Config04_pcb repeat the pattern, one backing field per property. Caching
		''' one column's parameter therefore leaves the others at Nothing until they are read.
		''' </summary>
		Public ReadOnly Property Config01_pcb() As WhereParameter 
			Get
				If _Config01_pcb_W Is Nothing Then
					_Config01_pcb_W = TearOff.Config01_pcb
				End If
				Return _Config01_pcb_W
			End Get
		End Property

		Public ReadOnly Property Config02_pcb() As WhereParameter 
			Get
				If _Config02_pcb_W Is Nothing Then
					_Config02_pcb_W = TearOff.Config02_pcb
				End If
				Return _Config02_pcb_W
			End Get
		End Property

		Public ReadOnly Property Config03_pcb() As WhereParameter 
			Get
				If _Config03_pcb_W Is Nothing Then
					_Config03_pcb_W = TearOff.Config03_pcb
				End If
				Return _Config03_pcb_W
			End Get
		End Property

		Public ReadOnly Property Config04_pcb() As WhereParameter 
			Get
				If _Config04_pcb_W Is Nothing Then
					_Config04_pcb_W = TearOff.Config04_pcb
				End If
				Return _Config04_pcb_W
			End Get
		End Property

		''' <summary>
		''' Cache fields for the column parameters, all starting as Nothing. A Nothing value means
		''' that column's parameter has not been requested through this WhereClause yet.
		''' </summary>
		Private _Empresa_pcb_W As WhereParameter = Nothing
		Private _Num_pcb_W As WhereParameter = Nothing
		Private _Anexos_pcb_W As WhereParameter = Nothing
		Private _Descr_pcb_W As WhereParameter = Nothing
		Private _NumeroBanco_pcb_W As WhereParameter = Nothing
		Private _ContaBanco_pcb_W As WhereParameter = Nothing
		Private _AtInat_pcb_W As WhereParameter = Nothing
		Private _BancoCbc_pcb_W As WhereParameter = Nothing
		Private _TipoCobrancaCbc_pcb_W As WhereParameter = Nothing
		Private _CarteiraCbc_pcb_W As WhereParameter = Nothing
		Private _UsrCad_pcb_W As WhereParameter = Nothing
		Private _DataCad_pcb_W As WhereParameter = Nothing
		Private _CobCompartilhada_pcb_W As WhereParameter = Nothing
		Private _Config01_pcb_W As WhereParameter = Nothing
		Private _Config02_pcb_W As WhereParameter = Nothing
		Private _Config03_pcb_W As WhereParameter = Nothing
		Private _Config04_pcb_W As WhereParameter = Nothing
		Private _Config05_pcb_W As WhereParameter = Nothing
		Private _Config06_pcb_W As WhereParameter = Nothing
		Private _Config07_pcb_W As WhereParameter = Nothing
		Private _Config08_pcb_W As WhereParameter = Nothing
		Private _GeraArqAux_pcb_W As WhereParameter = Nothing
		Private _ImprimirBoleto_pcb_W As WhereParameter = Nothing
		Private _NumMensMbl_pcb_W As WhereParameter = Nothing
		Private _NumMensImpMbl_pcb_W As WhereParameter = Nothing
		Private _EmpAlterRemessa_pcb_W As WhereParameter = Nothing
		Private _CedenteRemessa_pcb_W As WhereParameter = Nothing
		Private _Config09_pcb_W As WhereParameter = Nothing
		Private _Config10_pcb_W As WhereParameter = Nothing
		Private _Config11_pcb_W As WhereParameter = Nothing
		Private _Config12_pcb_W As WhereParameter = Nothing
		Private _UsarIntermediarioDigital_pcb_W As WhereParameter = Nothing
		Private _BoletoHibrido_pcb_W As WhereParameter = Nothing

		''' <summary>
		''' Entity passed to the constructor. It is kept for the lifetime of this WhereClause and
		''' never replaced after construction.
		''' </summary>
		Private _entity As BusinessEntity
		
	End Class
	#End Region
	
End Class
