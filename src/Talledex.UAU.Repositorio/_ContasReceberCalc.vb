' Wraps one table's rows in a typed entity on top of SqlClientEntity. A load fills the base
' recordset, the typed and s_ properties read and write the current row, and GetInfoData,
' AddNew(info), Insert, Alter and Delete move whole rows to and from ContasReceberCalcInfo
' objects. Filters and aggregates are built through Where and Aggregate, which register parameters
' on the entity's Query. INSERT, UPDATE and DELETE commands come from one ordered list in
' CreateParameters, and that order decides which value binds to which column, while QuerySource
' must hold the table name before any load or command.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB


''' <summary>
''' Base class for the ContasReceberCalc entity. Every column appears in ColumnNames,
''' ContasReceberCalcColumnNames, MyFields, WhereClause, AggregateClause, Parameters,
''' CreateParameters and the typed properties, and the name must be spelled identically in all
''' of them.
''' </summary>
Public MustInherit Class _ContasReceberCalc
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, always handed to GetField together with the matching
	''' column name.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Only QuerySource is set here. The MyFields slots begin as Nothing, and the Where, Aggregate
	''' and ColumnNamesCOM objects are created lazily on first use, so constructing an entity
	''' touches no recordset and registers nothing on its Query. Code that loads rows or builds
	''' commands relies on QuerySource already holding the table name.
	''' </summary>
	Public Sub New() 
		' QuerySource is the table name used by LoadAll, by the INSERT and DELETE texts, and
		' by every where registration.
		Me.QuerySource = "ContasReceberCalc"
		
	End Sub

	''' <summary>
	''' This override only forwards. AddNew(info) below calls MyBase.AddNew directly, so code
	''' added here would not run for that overload.
	''' </summary>
	Public Overrides Sub AddNew()
		' Calling the base AddNew keeps the base class's row creation. The typed setters write to
		' whichever row is current, so values assigned right after this call go into the row it
		' adds.
		MyBase.AddNew()			
	End Sub
	
	''' <summary>
	''' Loads every row with no filter. The parameter list is Nothing because the SQL text has
	''' no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
		' adCmdText tells the command that the string is an SQL statement. The Boolean result is
		' passed straight through from LoadFromSql, with no check of RowCount here, so callers
		' decide what an empty table means.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Backing field for ColumnNamesCOM. It is assigned only inside that method, so once created,
	''' the same instance is returned to every later caller on this entity.
	''' </summary>
	Private _columnNamesCom As ContasReceberCalcColumnNames

	''' <summary>
	''' Created on first use and then reused. It exists next to ColumnNames because that class
	''' is hidden from COM and holds constants, whereas this one exposes the names as properties
	''' on a ComClass.
	''' </summary>
	Public Function ColumnNamesCOM() As ContasReceberCalcColumnNames
		' ContasReceberCalcColumnNames keeps no state of its own, only getters that return
		' literals, so one shared instance per entity is enough and repeated COM calls do not
		' allocate again.
		If _columnNamesCom Is Nothing Then
			_columnNamesCom = New ContasReceberCalcColumnNames()
		End If
		Return _columnNamesCom
	End Function
	
	''' <summary>
	''' Backing field for Where. The builder it holds keeps a reference to this entity, so filters
	''' registered through it land on this entity's Query and on no other.
	''' </summary>
	Dim _whereClause As WhereClause = Nothing

	''' <summary>
	''' Created on first read and then kept, so the filters added through it accumulate on this
	''' entity's Query until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' Me is passed so the builder can reach Query and QuerySource. The tear-off
				' registers conditions under that QuerySource, which the constructor set to the
				' table name.
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Backing field for Aggregate. It is kept apart from the where builder so the two lists can be
	''' reset independently through their own reset methods.
	''' </summary>
	Dim _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Created on first read and then kept, so the aggregates accumulate on this entity's Query
	''' until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Me is passed for the same reason as in Where: aggregate parameters are added to
				' this entity's Query through the reference the builder stores.
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	
	
	''' <summary>
	''' Hidden from COM because it holds only Const members. The typed properties, the s_ properties
	''' and the IsColumnNull and SetColumnNull calls use these constants, so each value must be the
	''' exact database column name. The INSERT, by contrast, takes its column names from the
	''' Parameters entries.
	''' </summary>
	<ComVisible(False)>
	Public class ColumnNames
		
           Public Const Empresa_crc As String = "Empresa_crc"
           Public Const Obra_crc As String = "Obra_crc"
           Public Const NumVend_crc As String = "NumVend_crc"
           Public Const NumParc_crc As String = "NumParc_crc"
           Public Const Tipo_crc As String = "Tipo_crc"
           Public Const NumParcGer_crc As String = "NumParcGer_crc"
           ''' <summary>
           ''' DataCalc_crc is the only date column. It has a DateTime typed property, a
           ''' SqlDbType.DateTime parameter, and it is the one value ValidaDadosNotNull compares
           ''' against a literal.
           ''' </summary>
           Public Const DataCalc_crc As String = "DataCalc_crc"
           ''' <summary>
           ''' ValParcela_crc through ValCorrecaoAntec_crc are the sixteen Double columns. All of
           ''' them use the adDouble parameter overload with 18 and 2.
           ''' </summary>
           Public Const ValParcela_crc As String = "ValParcela_crc"
           Public Const ValPrincipal_crc As String = "ValPrincipal_crc"
           Public Const ValPrincipalPrice_crc As String = "ValPrincipalPrice_crc"
           Public Const ValJurosComp_crc As String = "ValJurosComp_crc"
           Public Const ValJurosCompPrice_crc As String = "ValJurosCompPrice_crc"
           Public Const ValCorrecao_crc As String = "ValCorrecao_crc"
           Public Const ValJuroAtraso_crc As String = "ValJuroAtraso_crc"
           Public Const ValMultaAtraso_crc As String = "ValMultaAtraso_crc"
           Public Const ValCorrecaoAtraso_crc As String = "ValCorrecaoAtraso_crc"
           Public Const ValDescontoCusta_crc As String = "ValDescontoCusta_crc"
           Public Const ValDescontoImposto_crc As String = "ValDescontoImposto_crc"
           Public Const ValTaxaBol_crc As String = "ValTaxaBol_crc"
           ''' <summary>
           ''' ValParcelaAntec_crc and the six columns after it are the seven that AddNew(info) and
           ''' GetInfoData copy behind a null check. Their null state therefore survives a round
           ''' trip through ContasReceberCalcInfo.
           ''' </summary>
           Public Const ValParcelaAntec_crc As String = "ValParcelaAntec_crc"
           Public Const ValJurosCompAntec_crc As String = "ValJurosCompAntec_crc"
           Public Const ValJurosCompPriceAntec_crc As String = "ValJurosCompPriceAntec_crc"
           Public Const ValCorrecaoAntec_crc As String = "ValCorrecaoAntec_crc"
           ''' <summary>
           ''' CapJuros_crc, CapCorrecao_crc and Cap_crc are the three String columns that
           ''' Parameters declares as VarChar with size 30.
           ''' </summary>
           Public Const CapJuros_crc As String = "CapJuros_crc"
           Public Const CapCorrecao_crc As String = "CapCorrecao_crc"
           Public Const Cap_crc As String = "Cap_crc"


	End Class
	
	''' <summary>
	''' Same names as ColumnNames, exposed as read-only properties for COM. The two lists must
	''' change together.
	''' </summary>
	<ComClass()>	
	Public Class	ContasReceberCalcColumnNames
	
		''' <summary>
		''' Each getter returns its own literal instead of reading the ColumnNames constant, so
		''' renaming a column means editing both places. If they drift apart, COM callers get a name
		''' the entity's own properties do not use.
		''' </summary>
		Public ReadOnly Property Empresa_crc As String 
			Get 
				Return "Empresa_crc"
			End Get
		End Property
   
		Public ReadOnly Property Obra_crc As String 
			Get 
				Return "Obra_crc"
			End Get
		End Property
   
		Public ReadOnly Property NumVend_crc As String 
			Get 
				Return "NumVend_crc"
			End Get
		End Property
   
		Public ReadOnly Property NumParc_crc As String 
			Get 
				Return "NumParc_crc"
			End Get
		End Property
   
		Public ReadOnly Property Tipo_crc As String 
			Get 
				Return "Tipo_crc"
			End Get
		End Property
   
		Public ReadOnly Property NumParcGer_crc As String 
			Get 
				Return "NumParcGer_crc"
			End Get
		End Property
   
		Public ReadOnly Property DataCalc_crc As String 
			Get 
				Return "DataCalc_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValParcela_crc As String 
			Get 
				Return "ValParcela_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValPrincipal_crc As String 
			Get 
				Return "ValPrincipal_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValPrincipalPrice_crc As String 
			Get 
				Return "ValPrincipalPrice_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValJurosComp_crc As String 
			Get 
				Return "ValJurosComp_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValJurosCompPrice_crc As String 
			Get 
				Return "ValJurosCompPrice_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValCorrecao_crc As String 
			Get 
				Return "ValCorrecao_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValJuroAtraso_crc As String 
			Get 
				Return "ValJuroAtraso_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValMultaAtraso_crc As String 
			Get 
				Return "ValMultaAtraso_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValCorrecaoAtraso_crc As String 
			Get 
				Return "ValCorrecaoAtraso_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValDescontoCusta_crc As String 
			Get 
				Return "ValDescontoCusta_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValDescontoImposto_crc As String 
			Get 
				Return "ValDescontoImposto_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValTaxaBol_crc As String 
			Get 
				Return "ValTaxaBol_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValParcelaAntec_crc As String 
			Get 
				Return "ValParcelaAntec_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValJurosCompAntec_crc As String 
			Get 
				Return "ValJurosCompAntec_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValJurosCompPriceAntec_crc As String 
			Get 
				Return "ValJurosCompPriceAntec_crc"
			End Get
		End Property
   
		Public ReadOnly Property ValCorrecaoAntec_crc As String 
			Get 
				Return "ValCorrecaoAntec_crc"
			End Get
		End Property
   
		Public ReadOnly Property CapJuros_crc As String 
			Get 
				Return "CapJuros_crc"
			End Get
		End Property
   
		Public ReadOnly Property CapCorrecao_crc As String 
			Get 
				Return "CapCorrecao_crc"
			End Get
		End Property
   
		''' <summary>
		''' Cap_crc closes the list at twenty-six properties. That matches the twenty-six
		''' ColumnNames constants and the twenty-six parameters CreateParameters appends.
		''' </summary>
		Public ReadOnly Property Cap_crc As String 
			Get 
				Return "Cap_crc"
			End Get
		End Property
   
	End Class

	''' <summary>
	''' Per-column Field slots used only by the typed properties. Each property is a plain
	''' get/set pair over its private field.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' The twenty-six slots follow the ColumnNames order. Each starts as Nothing when the
		''' private fields instance is created along with the entity.
		''' </summary>
		Private _Empresa_crc As UAUADODB.Field
		Private _Obra_crc As UAUADODB.Field
		Private _NumVend_crc As UAUADODB.Field
		Private _NumParc_crc As UAUADODB.Field
		Private _Tipo_crc As UAUADODB.Field
		Private _NumParcGer_crc As UAUADODB.Field
		Private _DataCalc_crc As UAUADODB.Field
		Private _ValParcela_crc As UAUADODB.Field
		Private _ValPrincipal_crc As UAUADODB.Field
		Private _ValPrincipalPrice_crc As UAUADODB.Field
		Private _ValJurosComp_crc As UAUADODB.Field
		Private _ValJurosCompPrice_crc As UAUADODB.Field
		Private _ValCorrecao_crc As UAUADODB.Field
		Private _ValJuroAtraso_crc As UAUADODB.Field
		Private _ValMultaAtraso_crc As UAUADODB.Field
		Private _ValCorrecaoAtraso_crc As UAUADODB.Field
		Private _ValDescontoCusta_crc As UAUADODB.Field
		Private _ValDescontoImposto_crc As UAUADODB.Field
		Private _ValTaxaBol_crc As UAUADODB.Field
		Private _ValParcelaAntec_crc As UAUADODB.Field
		Private _ValJurosCompAntec_crc As UAUADODB.Field
		Private _ValJurosCompPriceAntec_crc As UAUADODB.Field
		Private _ValCorrecaoAntec_crc As UAUADODB.Field
		Private _CapJuros_crc As UAUADODB.Field
		Private _CapCorrecao_crc As UAUADODB.Field
		Private _Cap_crc As UAUADODB.Field

		''' <summary>
		''' Because these are properties, passing fields.Empresa_crc to a ByRef parameter makes VB
		''' copy the value in through Get and, after the call returns, back out through Set.
		''' </summary>
		Public Property Empresa_crc As UAUADODB.Field
			Get
				Return _Empresa_crc
			End Get
			Set(value As UAUADODB.Field)
				_Empresa_crc = value
			End Set
		End Property

		Public Property Obra_crc As UAUADODB.Field
			Get
				Return _Obra_crc
			End Get
			Set(value As UAUADODB.Field)
				_Obra_crc = value
			End Set
		End Property

		Public Property NumVend_crc As UAUADODB.Field
			Get
				Return _NumVend_crc
			End Get
			Set(value As UAUADODB.Field)
				_NumVend_crc = value
			End Set
		End Property

		Public Property NumParc_crc As UAUADODB.Field
			Get
				Return _NumParc_crc
			End Get
			Set(value As UAUADODB.Field)
				_NumParc_crc = value
			End Set
		End Property

		Public Property Tipo_crc As UAUADODB.Field
			Get
				Return _Tipo_crc
			End Get
			Set(value As UAUADODB.Field)
				_Tipo_crc = value
			End Set
		End Property

		Public Property NumParcGer_crc As UAUADODB.Field
			Get
				Return _NumParcGer_crc
			End Get
			Set(value As UAUADODB.Field)
				_NumParcGer_crc = value
			End Set
		End Property

		Public Property DataCalc_crc As UAUADODB.Field
			Get
				Return _DataCalc_crc
			End Get
			Set(value As UAUADODB.Field)
				_DataCalc_crc = value
			End Set
		End Property

		Public Property ValParcela_crc As UAUADODB.Field
			Get
				Return _ValParcela_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValParcela_crc = value
			End Set
		End Property

		Public Property ValPrincipal_crc As UAUADODB.Field
			Get
				Return _ValPrincipal_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValPrincipal_crc = value
			End Set
		End Property

		Public Property ValPrincipalPrice_crc As UAUADODB.Field
			Get
				Return _ValPrincipalPrice_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValPrincipalPrice_crc = value
			End Set
		End Property

		Public Property ValJurosComp_crc As UAUADODB.Field
			Get
				Return _ValJurosComp_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValJurosComp_crc = value
			End Set
		End Property

		Public Property ValJurosCompPrice_crc As UAUADODB.Field
			Get
				Return _ValJurosCompPrice_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValJurosCompPrice_crc = value
			End Set
		End Property

		Public Property ValCorrecao_crc As UAUADODB.Field
			Get
				Return _ValCorrecao_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValCorrecao_crc = value
			End Set
		End Property

		Public Property ValJuroAtraso_crc As UAUADODB.Field
			Get
				Return _ValJuroAtraso_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValJuroAtraso_crc = value
			End Set
		End Property

		Public Property ValMultaAtraso_crc As UAUADODB.Field
			Get
				Return _ValMultaAtraso_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValMultaAtraso_crc = value
			End Set
		End Property

		Public Property ValCorrecaoAtraso_crc As UAUADODB.Field
			Get
				Return _ValCorrecaoAtraso_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValCorrecaoAtraso_crc = value
			End Set
		End Property

		Public Property ValDescontoCusta_crc As UAUADODB.Field
			Get
				Return _ValDescontoCusta_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValDescontoCusta_crc = value
			End Set
		End Property

		Public Property ValDescontoImposto_crc As UAUADODB.Field
			Get
				Return _ValDescontoImposto_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValDescontoImposto_crc = value
			End Set
		End Property

		Public Property ValTaxaBol_crc As UAUADODB.Field
			Get
				Return _ValTaxaBol_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValTaxaBol_crc = value
			End Set
		End Property

		Public Property ValParcelaAntec_crc As UAUADODB.Field
			Get
				Return _ValParcelaAntec_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValParcelaAntec_crc = value
			End Set
		End Property

		Public Property ValJurosCompAntec_crc As UAUADODB.Field
			Get
				Return _ValJurosCompAntec_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValJurosCompAntec_crc = value
			End Set
		End Property

		Public Property ValJurosCompPriceAntec_crc As UAUADODB.Field
			Get
				Return _ValJurosCompPriceAntec_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValJurosCompPriceAntec_crc = value
			End Set
		End Property

		Public Property ValCorrecaoAntec_crc As UAUADODB.Field
			Get
				Return _ValCorrecaoAntec_crc
			End Get
			Set(value As UAUADODB.Field)
				_ValCorrecaoAntec_crc = value
			End Set
		End Property

		Public Property CapJuros_crc As UAUADODB.Field
			Get
				Return _CapJuros_crc
			End Get
			Set(value As UAUADODB.Field)
				_CapJuros_crc = value
			End Set
		End Property

		Public Property CapCorrecao_crc As UAUADODB.Field
			Get
				Return _CapCorrecao_crc
			End Get
			Set(value As UAUADODB.Field)
				_CapCorrecao_crc = value
			End Set
		End Property

		Public Property Cap_crc As UAUADODB.Field
			Get
				Return _Cap_crc
			End Get
			Set(value As UAUADODB.Field)
				_Cap_crc = value
			End Set
		End Property

	End Class

	''' <summary>
	''' Conditions can be added in two ways. The cached column properties below register at most one
	''' condition per column until WhereClauseReset. TearOff registers a new condition on every
	''' property read.
	''' </summary>
	<ComVisible(False)>
	Public class WhereClause
	
		''' <summary>
		''' Only Query and QuerySource are used through the stored entity, which is why a plain
		''' BusinessEntity is enough here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off object is created once and reused, but nothing else is cached with
				' it. Its properties still build and register a fresh parameter on each read.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Every property read here registers a condition, so reading TearOff.Obra_crc twice puts
		''' two Obra_crc conditions on the Query. Use it directly when one column needs more than
		''' one condition, and use the cached properties otherwise.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter
	
			''' <summary>
			''' Back reference to the owning clause. In VB a nested class may read the private
			''' members of its containing class, which is how _clause._entity is reachable.
			''' </summary>
			Private _clause As WhereClause

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_crc() As WhereParameter
				Get
					' The parameter object comes from _ContasReceberCalc.Parameters, so the
					' filter uses the same type and size as the INSERT and UPDATE commands.
					Dim param As WhereParameter = New WhereParameter("Empresa_crc", _ContasReceberCalc.Parameters.Empresa_crc, WhereParameter.Operand.Equal)
					' The condition is added under QuerySource, the table name set by the entity's
					' constructor, and is created with Operand.Equal. Nothing else about it is set
					' here.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Obra_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("Obra_crc", _ContasReceberCalc.Parameters.Obra_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumVend_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("NumVend_crc", _ContasReceberCalc.Parameters.NumVend_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumParc_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("NumParc_crc", _ContasReceberCalc.Parameters.NumParc_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Tipo_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("Tipo_crc", _ContasReceberCalc.Parameters.Tipo_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumParcGer_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("NumParcGer_crc", _ContasReceberCalc.Parameters.NumParcGer_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCalc_crc() As WhereParameter
				Get
					' The date column is registered with Operand.Equal, the same as the other
					' twenty-five columns.
					Dim param As WhereParameter = New WhereParameter("DataCalc_crc", _ContasReceberCalc.Parameters.DataCalc_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValParcela_crc() As WhereParameter
				Get
					' Monetary columns get the same Equal operand. The parameter carries the
					' adDouble type from Parameters, so the comparison value is declared as a
					' Double.
					Dim param As WhereParameter = New WhereParameter("ValParcela_crc", _ContasReceberCalc.Parameters.ValParcela_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValPrincipal_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValPrincipal_crc", _ContasReceberCalc.Parameters.ValPrincipal_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValPrincipalPrice_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValPrincipalPrice_crc", _ContasReceberCalc.Parameters.ValPrincipalPrice_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJurosComp_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValJurosComp_crc", _ContasReceberCalc.Parameters.ValJurosComp_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJurosCompPrice_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValJurosCompPrice_crc", _ContasReceberCalc.Parameters.ValJurosCompPrice_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValCorrecao_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValCorrecao_crc", _ContasReceberCalc.Parameters.ValCorrecao_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJuroAtraso_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValJuroAtraso_crc", _ContasReceberCalc.Parameters.ValJuroAtraso_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValMultaAtraso_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValMultaAtraso_crc", _ContasReceberCalc.Parameters.ValMultaAtraso_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValCorrecaoAtraso_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValCorrecaoAtraso_crc", _ContasReceberCalc.Parameters.ValCorrecaoAtraso_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValDescontoCusta_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValDescontoCusta_crc", _ContasReceberCalc.Parameters.ValDescontoCusta_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValDescontoImposto_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValDescontoImposto_crc", _ContasReceberCalc.Parameters.ValDescontoImposto_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValTaxaBol_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValTaxaBol_crc", _ContasReceberCalc.Parameters.ValTaxaBol_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValParcelaAntec_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValParcelaAntec_crc", _ContasReceberCalc.Parameters.ValParcelaAntec_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJurosCompAntec_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValJurosCompAntec_crc", _ContasReceberCalc.Parameters.ValJurosCompAntec_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJurosCompPriceAntec_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValJurosCompPriceAntec_crc", _ContasReceberCalc.Parameters.ValJurosCompPriceAntec_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValCorrecaoAntec_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("ValCorrecaoAntec_crc", _ContasReceberCalc.Parameters.ValCorrecaoAntec_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CapJuros_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("CapJuros_crc", _ContasReceberCalc.Parameters.CapJuros_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_crc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter("CapCorrecao_crc", _ContasReceberCalc.Parameters.CapCorrecao_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Cap_crc() As WhereParameter
				Get
					' Cap_crc is the last of the twenty-six tear-off properties. A column added to
					' CreateParameters also needs one here, and a cached property in WhereClause,
					' before it can be filtered on.
					Dim param As WhereParameter = New WhereParameter("Cap_crc", _ContasReceberCalc.Parameters.Cap_crc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property
	
		End Class

		''' <summary>
		''' Created on the first TearOff read and kept for the lifetime of the clause.
		''' WhereClauseReset leaves it in place because it holds no conditions of its own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' The cached parameters and the query's where list are cleared together. Clearing only
		''' the cache would leave the old conditions in the query. Flushing only would leave
		''' cached objects that are no longer part of the query, so values set on them would
		''' have no effect.
		''' </summary>
		Public Sub WhereClauseReset()

				' Dropping each cached parameter makes the next read of that column property go
				' through TearOff again and register a fresh condition. A cache field left out of
				' this list would survive the reset.
				_Empresa_crc_W = Nothing
				_Obra_crc_W = Nothing
				_NumVend_crc_W = Nothing
				_NumParc_crc_W = Nothing
				_Tipo_crc_W = Nothing
				_NumParcGer_crc_W = Nothing
				_DataCalc_crc_W = Nothing
				_ValParcela_crc_W = Nothing
				_ValPrincipal_crc_W = Nothing
				_ValPrincipalPrice_crc_W = Nothing
				_ValJurosComp_crc_W = Nothing
				_ValJurosCompPrice_crc_W = Nothing
				_ValCorrecao_crc_W = Nothing
				_ValJuroAtraso_crc_W = Nothing
				_ValMultaAtraso_crc_W = Nothing
				_ValCorrecaoAtraso_crc_W = Nothing
				_ValDescontoCusta_crc_W = Nothing
				_ValDescontoImposto_crc_W = Nothing
				_ValTaxaBol_crc_W = Nothing
				_ValParcelaAntec_crc_W = Nothing
				_ValJurosCompAntec_crc_W = Nothing
				_ValJurosCompPriceAntec_crc_W = Nothing
				_ValCorrecaoAntec_crc_W = Nothing
				_CapJuros_crc_W = Nothing
				_CapCorrecao_crc_W = Nothing
				_Cap_crc_W = Nothing
			' Conditions added directly through TearOff have no cache field here, so clearing the
			' fields alone could never reach them.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Nothing means no Empresa_crc condition has been registered through this property since
		''' construction or since the last reset.
		''' </summary>
		Dim _Empresa_crc_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_crc() As WhereParameter 
			Get
				' The first read registers the condition through TearOff. Later reads return
				' the same object, so setting its value again does not add a second condition.
				If _Empresa_crc_W Is Nothing Then
					_Empresa_crc_W = TearOff.Empresa_crc
				End If
				Return _Empresa_crc_W
			End Get
		End Property

		Dim _Obra_crc_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_crc() As WhereParameter 
			Get
				If _Obra_crc_W Is Nothing Then
					_Obra_crc_W = TearOff.Obra_crc
				End If
				Return _Obra_crc_W
			End Get
		End Property

		Dim _NumVend_crc_W As WhereParameter = Nothing
		Public ReadOnly Property NumVend_crc() As WhereParameter 
			Get
				If _NumVend_crc_W Is Nothing Then
					_NumVend_crc_W = TearOff.NumVend_crc
				End If
				Return _NumVend_crc_W
			End Get
		End Property

		Dim _NumParc_crc_W As WhereParameter = Nothing
		Public ReadOnly Property NumParc_crc() As WhereParameter 
			Get
				If _NumParc_crc_W Is Nothing Then
					_NumParc_crc_W = TearOff.NumParc_crc
				End If
				Return _NumParc_crc_W
			End Get
		End Property

		Dim _Tipo_crc_W As WhereParameter = Nothing
		Public ReadOnly Property Tipo_crc() As WhereParameter 
			Get
				If _Tipo_crc_W Is Nothing Then
					_Tipo_crc_W = TearOff.Tipo_crc
				End If
				Return _Tipo_crc_W
			End Get
		End Property

		Dim _NumParcGer_crc_W As WhereParameter = Nothing
		Public ReadOnly Property NumParcGer_crc() As WhereParameter 
			Get
				If _NumParcGer_crc_W Is Nothing Then
					_NumParcGer_crc_W = TearOff.NumParcGer_crc
				End If
				Return _NumParcGer_crc_W
			End Get
		End Property

		''' <summary>
		''' The DataCalc_crc cache works like the others: the first read after a reset registers one
		''' equality condition on the date column.
		''' </summary>
		Dim _DataCalc_crc_W As WhereParameter = Nothing
		Public ReadOnly Property DataCalc_crc() As WhereParameter 
			Get
				If _DataCalc_crc_W Is Nothing Then
					_DataCalc_crc_W = TearOff.DataCalc_crc
				End If
				Return _DataCalc_crc_W
			End Get
		End Property

		Dim _ValParcela_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValParcela_crc() As WhereParameter 
			Get
				If _ValParcela_crc_W Is Nothing Then
					_ValParcela_crc_W = TearOff.ValParcela_crc
				End If
				Return _ValParcela_crc_W
			End Get
		End Property

		Dim _ValPrincipal_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValPrincipal_crc() As WhereParameter 
			Get
				If _ValPrincipal_crc_W Is Nothing Then
					_ValPrincipal_crc_W = TearOff.ValPrincipal_crc
				End If
				Return _ValPrincipal_crc_W
			End Get
		End Property

		Dim _ValPrincipalPrice_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValPrincipalPrice_crc() As WhereParameter 
			Get
				If _ValPrincipalPrice_crc_W Is Nothing Then
					_ValPrincipalPrice_crc_W = TearOff.ValPrincipalPrice_crc
				End If
				Return _ValPrincipalPrice_crc_W
			End Get
		End Property

		Dim _ValJurosComp_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValJurosComp_crc() As WhereParameter 
			Get
				If _ValJurosComp_crc_W Is Nothing Then
					_ValJurosComp_crc_W = TearOff.ValJurosComp_crc
				End If
				Return _ValJurosComp_crc_W
			End Get
		End Property

		Dim _ValJurosCompPrice_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValJurosCompPrice_crc() As WhereParameter 
			Get
				If _ValJurosCompPrice_crc_W Is Nothing Then
					_ValJurosCompPrice_crc_W = TearOff.ValJurosCompPrice_crc
				End If
				Return _ValJurosCompPrice_crc_W
			End Get
		End Property

		Dim _ValCorrecao_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValCorrecao_crc() As WhereParameter 
			Get
				If _ValCorrecao_crc_W Is Nothing Then
					_ValCorrecao_crc_W = TearOff.ValCorrecao_crc
				End If
				Return _ValCorrecao_crc_W
			End Get
		End Property

		Dim _ValJuroAtraso_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValJuroAtraso_crc() As WhereParameter 
			Get
				If _ValJuroAtraso_crc_W Is Nothing Then
					_ValJuroAtraso_crc_W = TearOff.ValJuroAtraso_crc
				End If
				Return _ValJuroAtraso_crc_W
			End Get
		End Property

		Dim _ValMultaAtraso_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValMultaAtraso_crc() As WhereParameter 
			Get
				If _ValMultaAtraso_crc_W Is Nothing Then
					_ValMultaAtraso_crc_W = TearOff.ValMultaAtraso_crc
				End If
				Return _ValMultaAtraso_crc_W
			End Get
		End Property

		Dim _ValCorrecaoAtraso_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValCorrecaoAtraso_crc() As WhereParameter 
			Get
				If _ValCorrecaoAtraso_crc_W Is Nothing Then
					_ValCorrecaoAtraso_crc_W = TearOff.ValCorrecaoAtraso_crc
				End If
				Return _ValCorrecaoAtraso_crc_W
			End Get
		End Property

		Dim _ValDescontoCusta_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValDescontoCusta_crc() As WhereParameter 
			Get
				If _ValDescontoCusta_crc_W Is Nothing Then
					_ValDescontoCusta_crc_W = TearOff.ValDescontoCusta_crc
				End If
				Return _ValDescontoCusta_crc_W
			End Get
		End Property

		Dim _ValDescontoImposto_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValDescontoImposto_crc() As WhereParameter 
			Get
				If _ValDescontoImposto_crc_W Is Nothing Then
					_ValDescontoImposto_crc_W = TearOff.ValDescontoImposto_crc
				End If
				Return _ValDescontoImposto_crc_W
			End Get
		End Property

		Dim _ValTaxaBol_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValTaxaBol_crc() As WhereParameter 
			Get
				If _ValTaxaBol_crc_W Is Nothing Then
					_ValTaxaBol_crc_W = TearOff.ValTaxaBol_crc
				End If
				Return _ValTaxaBol_crc_W
			End Get
		End Property

		Dim _ValParcelaAntec_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValParcelaAntec_crc() As WhereParameter 
			Get
				If _ValParcelaAntec_crc_W Is Nothing Then
					_ValParcelaAntec_crc_W = TearOff.ValParcelaAntec_crc
				End If
				Return _ValParcelaAntec_crc_W
			End Get
		End Property

		Dim _ValJurosCompAntec_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValJurosCompAntec_crc() As WhereParameter 
			Get
				If _ValJurosCompAntec_crc_W Is Nothing Then
					_ValJurosCompAntec_crc_W = TearOff.ValJurosCompAntec_crc
				End If
				Return _ValJurosCompAntec_crc_W
			End Get
		End Property

		Dim _ValJurosCompPriceAntec_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValJurosCompPriceAntec_crc() As WhereParameter 
			Get
				If _ValJurosCompPriceAntec_crc_W Is Nothing Then
					_ValJurosCompPriceAntec_crc_W = TearOff.ValJurosCompPriceAntec_crc
				End If
				Return _ValJurosCompPriceAntec_crc_W
			End Get
		End Property

		Dim _ValCorrecaoAntec_crc_W As WhereParameter = Nothing
		Public ReadOnly Property ValCorrecaoAntec_crc() As WhereParameter 
			Get
				If _ValCorrecaoAntec_crc_W Is Nothing Then
					_ValCorrecaoAntec_crc_W = TearOff.ValCorrecaoAntec_crc
				End If
				Return _ValCorrecaoAntec_crc_W
			End Get
		End Property

		Dim _CapJuros_crc_W As WhereParameter = Nothing
		Public ReadOnly Property CapJuros_crc() As WhereParameter 
			Get
				If _CapJuros_crc_W Is Nothing Then
					_CapJuros_crc_W = TearOff.CapJuros_crc
				End If
				Return _CapJuros_crc_W
			End Get
		End Property

		Dim _CapCorrecao_crc_W As WhereParameter = Nothing
		Public ReadOnly Property CapCorrecao_crc() As WhereParameter 
			Get
				If _CapCorrecao_crc_W Is Nothing Then
					_CapCorrecao_crc_W = TearOff.CapCorrecao_crc
				End If
				Return _CapCorrecao_crc_W
			End Get
		End Property

		''' <summary>
		''' Last of the twenty-six cache fields. Any field added here must also be set to Nothing in
		''' WhereClauseReset.
		''' </summary>
		Dim _Cap_crc_W As WhereParameter = Nothing
		Public ReadOnly Property Cap_crc() As WhereParameter 
			Get
				If _Cap_crc_W Is Nothing Then
					_Cap_crc_W = TearOff.Cap_crc
				End If
				Return _Cap_crc_W
			End Get
		End Property

		''' <summary>
		''' Assigned only by the constructor, so every condition this clause registers goes to the
		''' one entity it was created for.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Mirrors WhereClause, with AggregateParameter in place of WhereParameter. Aggregates are
	''' added through AddAggregateParameter and carry neither an operand nor the table name.
	''' </summary>
	<ComVisible(False)> 	
	Public class AggregateClause
	
		''' <summary>
		''' Same contract as the WhereClause constructor: the entity is stored and used only for its
		''' Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' As in WhereClause, only the tear-off object is cached. The aggregate
					' parameters it yields are new on every read.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property read adds one more aggregate to the Query, so reading
		''' TearOff.ValParcela_crc twice yields two aggregates on that column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				' The clause is stored so that each property can reach _clause._entity.Query,
				' which belongs to the same entity the outer AggregateClause was built with.
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_crc() As AggregateParameter
				Get
					' Unlike the where registration, no QuerySource is passed, so the aggregate is
					' identified by the column name and the parameter object alone.
					Dim param As AggregateParameter = New AggregateParameter("Empresa_crc", _ContasReceberCalc.Parameters.Empresa_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Obra_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("Obra_crc", _ContasReceberCalc.Parameters.Obra_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumVend_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("NumVend_crc", _ContasReceberCalc.Parameters.NumVend_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumParc_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("NumParc_crc", _ContasReceberCalc.Parameters.NumParc_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Tipo_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("Tipo_crc", _ContasReceberCalc.Parameters.Tipo_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumParcGer_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("NumParcGer_crc", _ContasReceberCalc.Parameters.NumParcGer_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCalc_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("DataCalc_crc", _ContasReceberCalc.Parameters.DataCalc_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValParcela_crc() As AggregateParameter
				Get
					' The Double parameter from Parameters becomes the aggregate's parameter, so
					' its declared type follows the column's type.
					Dim param As AggregateParameter = New AggregateParameter("ValParcela_crc", _ContasReceberCalc.Parameters.ValParcela_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValPrincipal_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValPrincipal_crc", _ContasReceberCalc.Parameters.ValPrincipal_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValPrincipalPrice_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValPrincipalPrice_crc", _ContasReceberCalc.Parameters.ValPrincipalPrice_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJurosComp_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValJurosComp_crc", _ContasReceberCalc.Parameters.ValJurosComp_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJurosCompPrice_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValJurosCompPrice_crc", _ContasReceberCalc.Parameters.ValJurosCompPrice_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValCorrecao_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValCorrecao_crc", _ContasReceberCalc.Parameters.ValCorrecao_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJuroAtraso_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValJuroAtraso_crc", _ContasReceberCalc.Parameters.ValJuroAtraso_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValMultaAtraso_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValMultaAtraso_crc", _ContasReceberCalc.Parameters.ValMultaAtraso_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValCorrecaoAtraso_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValCorrecaoAtraso_crc", _ContasReceberCalc.Parameters.ValCorrecaoAtraso_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValDescontoCusta_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValDescontoCusta_crc", _ContasReceberCalc.Parameters.ValDescontoCusta_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValDescontoImposto_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValDescontoImposto_crc", _ContasReceberCalc.Parameters.ValDescontoImposto_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValTaxaBol_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValTaxaBol_crc", _ContasReceberCalc.Parameters.ValTaxaBol_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValParcelaAntec_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValParcelaAntec_crc", _ContasReceberCalc.Parameters.ValParcelaAntec_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJurosCompAntec_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValJurosCompAntec_crc", _ContasReceberCalc.Parameters.ValJurosCompAntec_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValJurosCompPriceAntec_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValJurosCompPriceAntec_crc", _ContasReceberCalc.Parameters.ValJurosCompPriceAntec_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValCorrecaoAntec_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("ValCorrecaoAntec_crc", _ContasReceberCalc.Parameters.ValCorrecaoAntec_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CapJuros_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("CapJuros_crc", _ContasReceberCalc.Parameters.CapJuros_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("CapCorrecao_crc", _ContasReceberCalc.Parameters.CapCorrecao_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Cap_crc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter("Cap_crc", _ContasReceberCalc.Parameters.Cap_crc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property
	
		End Class

		''' <summary>
		''' Created once, on the first TearOff read. AggregateClauseReset does not clear it.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Clears the cache and flushes the query's aggregate list together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			' These cache fields use the same _W suffix as WhereClause's but hold
			' AggregateParameter objects. Setting each to Nothing makes the next read of that
			' column register a new aggregate.
			_Empresa_crc_W = Nothing
			_Obra_crc_W = Nothing
			_NumVend_crc_W = Nothing
			_NumParc_crc_W = Nothing
			_Tipo_crc_W = Nothing
			_NumParcGer_crc_W = Nothing
			_DataCalc_crc_W = Nothing
			_ValParcela_crc_W = Nothing
			_ValPrincipal_crc_W = Nothing
			_ValPrincipalPrice_crc_W = Nothing
			_ValJurosComp_crc_W = Nothing
			_ValJurosCompPrice_crc_W = Nothing
			_ValCorrecao_crc_W = Nothing
			_ValJuroAtraso_crc_W = Nothing
			_ValMultaAtraso_crc_W = Nothing
			_ValCorrecaoAtraso_crc_W = Nothing
			_ValDescontoCusta_crc_W = Nothing
			_ValDescontoImposto_crc_W = Nothing
			_ValTaxaBol_crc_W = Nothing
			_ValParcelaAntec_crc_W = Nothing
			_ValJurosCompAntec_crc_W = Nothing
			_ValJurosCompPriceAntec_crc_W = Nothing
			_ValCorrecaoAntec_crc_W = Nothing
			_CapJuros_crc_W = Nothing
			_CapCorrecao_crc_W = Nothing
			_Cap_crc_W = Nothing
			' Aggregates added directly through TearOff have no cache field, so only this call on
			' the Query can reach them.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Nothing until the first Empresa_crc read after construction or after
		''' AggregateClauseReset.
		''' </summary>
		Dim _Empresa_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_crc() As AggregateParameter 
			Get
				' The first read registers the aggregate through TearOff, and later reads
				' reuse it until AggregateClauseReset.
				If _Empresa_crc_W Is Nothing Then
					_Empresa_crc_W = TearOff.Empresa_crc
				End If
				Return _Empresa_crc_W
			End Get
		End Property

		Dim _Obra_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_crc() As AggregateParameter 
			Get
				If _Obra_crc_W Is Nothing Then
					_Obra_crc_W = TearOff.Obra_crc
				End If
				Return _Obra_crc_W
			End Get
		End Property

		Dim _NumVend_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property NumVend_crc() As AggregateParameter 
			Get
				If _NumVend_crc_W Is Nothing Then
					_NumVend_crc_W = TearOff.NumVend_crc
				End If
				Return _NumVend_crc_W
			End Get
		End Property

		Dim _NumParc_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property NumParc_crc() As AggregateParameter 
			Get
				If _NumParc_crc_W Is Nothing Then
					_NumParc_crc_W = TearOff.NumParc_crc
				End If
				Return _NumParc_crc_W
			End Get
		End Property

		Dim _Tipo_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property Tipo_crc() As AggregateParameter 
			Get
				If _Tipo_crc_W Is Nothing Then
					_Tipo_crc_W = TearOff.Tipo_crc
				End If
				Return _Tipo_crc_W
			End Get
		End Property

		Dim _NumParcGer_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property NumParcGer_crc() As AggregateParameter 
			Get
				If _NumParcGer_crc_W Is Nothing Then
					_NumParcGer_crc_W = TearOff.NumParcGer_crc
				End If
				Return _NumParcGer_crc_W
			End Get
		End Property

		Dim _DataCalc_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property DataCalc_crc() As AggregateParameter 
			Get
				If _DataCalc_crc_W Is Nothing Then
					_DataCalc_crc_W = TearOff.DataCalc_crc
				End If
				Return _DataCalc_crc_W
			End Get
		End Property

		Dim _ValParcela_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValParcela_crc() As AggregateParameter 
			Get
				If _ValParcela_crc_W Is Nothing Then
					_ValParcela_crc_W = TearOff.ValParcela_crc
				End If
				Return _ValParcela_crc_W
			End Get
		End Property

		Dim _ValPrincipal_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValPrincipal_crc() As AggregateParameter 
			Get
				If _ValPrincipal_crc_W Is Nothing Then
					_ValPrincipal_crc_W = TearOff.ValPrincipal_crc
				End If
				Return _ValPrincipal_crc_W
			End Get
		End Property

		Dim _ValPrincipalPrice_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValPrincipalPrice_crc() As AggregateParameter 
			Get
				If _ValPrincipalPrice_crc_W Is Nothing Then
					_ValPrincipalPrice_crc_W = TearOff.ValPrincipalPrice_crc
				End If
				Return _ValPrincipalPrice_crc_W
			End Get
		End Property

		Dim _ValJurosComp_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValJurosComp_crc() As AggregateParameter 
			Get
				If _ValJurosComp_crc_W Is Nothing Then
					_ValJurosComp_crc_W = TearOff.ValJurosComp_crc
				End If
				Return _ValJurosComp_crc_W
			End Get
		End Property

		Dim _ValJurosCompPrice_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValJurosCompPrice_crc() As AggregateParameter 
			Get
				If _ValJurosCompPrice_crc_W Is Nothing Then
					_ValJurosCompPrice_crc_W = TearOff.ValJurosCompPrice_crc
				End If
				Return _ValJurosCompPrice_crc_W
			End Get
		End Property

		Dim _ValCorrecao_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValCorrecao_crc() As AggregateParameter 
			Get
				If _ValCorrecao_crc_W Is Nothing Then
					_ValCorrecao_crc_W = TearOff.ValCorrecao_crc
				End If
				Return _ValCorrecao_crc_W
			End Get
		End Property

		Dim _ValJuroAtraso_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValJuroAtraso_crc() As AggregateParameter 
			Get
				If _ValJuroAtraso_crc_W Is Nothing Then
					_ValJuroAtraso_crc_W = TearOff.ValJuroAtraso_crc
				End If
				Return _ValJuroAtraso_crc_W
			End Get
		End Property

		Dim _ValMultaAtraso_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValMultaAtraso_crc() As AggregateParameter 
			Get
				If _ValMultaAtraso_crc_W Is Nothing Then
					_ValMultaAtraso_crc_W = TearOff.ValMultaAtraso_crc
				End If
				Return _ValMultaAtraso_crc_W
			End Get
		End Property

		Dim _ValCorrecaoAtraso_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValCorrecaoAtraso_crc() As AggregateParameter 
			Get
				If _ValCorrecaoAtraso_crc_W Is Nothing Then
					_ValCorrecaoAtraso_crc_W = TearOff.ValCorrecaoAtraso_crc
				End If
				Return _ValCorrecaoAtraso_crc_W
			End Get
		End Property

		Dim _ValDescontoCusta_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValDescontoCusta_crc() As AggregateParameter 
			Get
				If _ValDescontoCusta_crc_W Is Nothing Then
					_ValDescontoCusta_crc_W = TearOff.ValDescontoCusta_crc
				End If
				Return _ValDescontoCusta_crc_W
			End Get
		End Property

		Dim _ValDescontoImposto_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValDescontoImposto_crc() As AggregateParameter 
			Get
				If _ValDescontoImposto_crc_W Is Nothing Then
					_ValDescontoImposto_crc_W = TearOff.ValDescontoImposto_crc
				End If
				Return _ValDescontoImposto_crc_W
			End Get
		End Property

		Dim _ValTaxaBol_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValTaxaBol_crc() As AggregateParameter 
			Get
				If _ValTaxaBol_crc_W Is Nothing Then
					_ValTaxaBol_crc_W = TearOff.ValTaxaBol_crc
				End If
				Return _ValTaxaBol_crc_W
			End Get
		End Property

		Dim _ValParcelaAntec_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValParcelaAntec_crc() As AggregateParameter 
			Get
				If _ValParcelaAntec_crc_W Is Nothing Then
					_ValParcelaAntec_crc_W = TearOff.ValParcelaAntec_crc
				End If
				Return _ValParcelaAntec_crc_W
			End Get
		End Property

		Dim _ValJurosCompAntec_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValJurosCompAntec_crc() As AggregateParameter 
			Get
				If _ValJurosCompAntec_crc_W Is Nothing Then
					_ValJurosCompAntec_crc_W = TearOff.ValJurosCompAntec_crc
				End If
				Return _ValJurosCompAntec_crc_W
			End Get
		End Property

		Dim _ValJurosCompPriceAntec_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValJurosCompPriceAntec_crc() As AggregateParameter 
			Get
				If _ValJurosCompPriceAntec_crc_W Is Nothing Then
					_ValJurosCompPriceAntec_crc_W = TearOff.ValJurosCompPriceAntec_crc
				End If
				Return _ValJurosCompPriceAntec_crc_W
			End Get
		End Property

		Dim _ValCorrecaoAntec_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property ValCorrecaoAntec_crc() As AggregateParameter 
			Get
				If _ValCorrecaoAntec_crc_W Is Nothing Then
					_ValCorrecaoAntec_crc_W = TearOff.ValCorrecaoAntec_crc
				End If
				Return _ValCorrecaoAntec_crc_W
			End Get
		End Property

		Dim _CapJuros_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property CapJuros_crc() As AggregateParameter 
			Get
				If _CapJuros_crc_W Is Nothing Then
					_CapJuros_crc_W = TearOff.CapJuros_crc
				End If
				Return _CapJuros_crc_W
			End Get
		End Property

		Dim _CapCorrecao_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property CapCorrecao_crc() As AggregateParameter 
			Get
				If _CapCorrecao_crc_W Is Nothing Then
					_CapCorrecao_crc_W = TearOff.CapCorrecao_crc
				End If
				Return _CapCorrecao_crc_W
			End Get
		End Property

		''' <summary>
		''' Last cache field. A new one must also be added to AggregateClauseReset.
		''' </summary>
		Dim _Cap_crc_W As AggregateParameter = Nothing
		Public ReadOnly Property Cap_crc() As AggregateParameter 
			Get
				If _Cap_crc_W Is Nothing Then
					_Cap_crc_W = TearOff.Cap_crc
				End If
				Return _Cap_crc_W
			End Get
		End Property

		''' <summary>
		''' Assigned only in the constructor, so every aggregate goes to this entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
	End Class		
	
	#Region "Parameters"
	''' <summary>
	''' Shared read-only properties with no backing state. Each name is "@" followed by the exact
	''' column name, because GetInsertCommand strips the "@" to build its column list and takes the
	''' parameter order from CreateParameters.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 

		''' <summary>
		''' Size 0 is passed for the fixed-size types SmallInt, Int and DateTime. Only the VarChar
		''' columns pass a length.
		''' </summary>
		Public Shared ReadOnly Property Empresa_crc As Parameter
			Get
				' Each read builds a new Parameter object, so every command gets its own
				' instances. Appending Parameters to several commands never puts one object
				' into two collections.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_crc", System.Data.SqlDbType.SmallInt, 0)	
			End Get
		End Property
           Public Shared ReadOnly Property Obra_crc As Parameter
			Get
				' Parameter types must agree with the typed properties: SmallInt with Short,
				' Int with Integer, DateTime with DateTime, VarChar with String, and adDouble
				' with Double.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_crc", System.Data.SqlDbType.VarChar, 5)	
			End Get
		End Property
           Public Shared ReadOnly Property NumVend_crc As Parameter
			Get
				' NumVend_crc, NumParc_crc and NumParcGer_crc are the three Int columns, matching
				' the Integer typed properties.
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_crc", System.Data.SqlDbType.Int, 0)	
			End Get
		End Property
           Public Shared ReadOnly Property NumParc_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_crc", System.Data.SqlDbType.Int, 0)	
			End Get
		End Property
           Public Shared ReadOnly Property Tipo_crc As Parameter
			Get
				' Tipo_crc is sent with size 3 and Obra_crc with size 5. Change these together
				' with the column definitions.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_crc", System.Data.SqlDbType.VarChar, 3)	
			End Get
		End Property
           Public Shared ReadOnly Property NumParcGer_crc As Parameter
			Get
				' NumParcGer_crc is Int like NumVend_crc and NumParc_crc. AddNew(info) and
				' GetInfoData copy it without a null check.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_crc", System.Data.SqlDbType.Int, 0)	
			End Get
		End Property
           Public Shared ReadOnly Property DataCalc_crc As Parameter
			Get
				' DataCalc_crc is sent as SqlDbType.DateTime with size 0 and read back through
				' GetDateTime.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCalc_crc", System.Data.SqlDbType.DateTime, 0)	
			End Get
		End Property
           Public Shared ReadOnly Property ValParcela_crc As Parameter
			Get
				' The monetary columns use the DataTypeEnum.adDouble overload with 18 and 2 as
				' the last two arguments. The other columns use SqlDbType with a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@ValParcela_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValPrincipal_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValPrincipal_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValPrincipalPrice_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValPrincipalPrice_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValJurosComp_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValJurosComp_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValJurosCompPrice_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValJurosCompPrice_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValCorrecao_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCorrecao_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValJuroAtraso_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValJuroAtraso_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValMultaAtraso_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValMultaAtraso_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValCorrecaoAtraso_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCorrecaoAtraso_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValDescontoCusta_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCusta_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValDescontoImposto_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValTaxaBol_crc As Parameter
			Get
				' ValTaxaBol_crc is the last Double column that AddNew(info) and GetInfoData copy
				' without a null check. The four Antec columns after it are copied behind one.
				Return UAUADODBUtil.CriaADODBAParameter("@ValTaxaBol_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValParcelaAntec_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValParcelaAntec_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValJurosCompAntec_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValJurosCompAntec_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValJurosCompPriceAntec_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValJurosCompPriceAntec_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property ValCorrecaoAntec_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCorrecaoAntec_crc", DataTypeEnum.adDouble, 18, 2)	
			End Get
		End Property
           Public Shared ReadOnly Property CapJuros_crc As Parameter
			Get
				' The three Cap columns share the same VarChar size of 30.
				Return UAUADODBUtil.CriaADODBAParameter("@CapJuros_crc", System.Data.SqlDbType.VarChar, 30)	
			End Get
		End Property
           Public Shared ReadOnly Property CapCorrecao_crc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_crc", System.Data.SqlDbType.VarChar, 30)	
			End Get
		End Property
           Public Shared ReadOnly Property Cap_crc As Parameter
			Get
				' Cap_crc is appended last in CreateParameters, so its "?" is the last placeholder
				' in the INSERT.
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_crc", System.Data.SqlDbType.VarChar, 30)	
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	
	#End Region	

	#Region "Properties" 
	''' <summary>
	''' The typed properties read and write the current row, resolving the column by passing
	''' both the MyFields slot and the ColumnNames constant to GetField.
	''' </summary>
	Public Overridable Property Empresa_crc As Short
		Get
			' GetField resolves the column from the slot and the name, and GetShort converts the
			' field. To tell a null column from a stored value, use IsColumnNull, as s_Empresa_crc
			' does, rather than this getter.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_crc, ColumnNames.Empresa_crc))
		End Get
		Set
			' The setter goes through the same GetField pair as the getter, so the value lands in
			' the current row of the loaded recordset.
			MyBase.SetShort(MyBase.GetField(fields.Empresa_crc, ColumnNames.Empresa_crc), Value)
		End Set
	End Property

	Public Overridable Property Obra_crc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_crc, ColumnNames.Obra_crc))
		End Get
		Set
			' No length check happens here. Parameters declares Obra_crc as VarChar with size 5.
			MyBase.SetString(MyBase.GetField(fields.Obra_crc, ColumnNames.Obra_crc), Value)
		End Set
	End Property

	Public Overridable Property NumVend_crc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_crc, ColumnNames.NumVend_crc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_crc, ColumnNames.NumVend_crc), Value)
		End Set
	End Property

	Public Overridable Property NumParc_crc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_crc, ColumnNames.NumParc_crc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_crc, ColumnNames.NumParc_crc), Value)
		End Set
	End Property

	Public Overridable Property Tipo_crc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_crc, ColumnNames.Tipo_crc))
		End Get
		Set
			' As with Obra_crc, there is no length check here, while Parameters declares Tipo_crc
			' as VarChar with size 3.
			MyBase.SetString(MyBase.GetField(fields.Tipo_crc, ColumnNames.Tipo_crc), Value)
		End Set
	End Property

	Public Overridable Property NumParcGer_crc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_crc, ColumnNames.NumParcGer_crc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_crc, ColumnNames.NumParcGer_crc), Value)
		End Set
	End Property

	Public Overridable Property DataCalc_crc As DateTime
		Get
			' DataCalc_crc is the only property that goes through GetDateTime and SetDateTime.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCalc_crc, ColumnNames.DataCalc_crc))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCalc_crc, ColumnNames.DataCalc_crc), Value)
		End Set
	End Property

	Public Overridable Property ValParcela_crc As Double
		Get
			' Monetary values are held as Double here, and the parameter for this column is built
			' with the adDouble overload.
			Return MyBase.GetDouble(MyBase.GetField(fields.ValParcela_crc, ColumnNames.ValParcela_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValParcela_crc, ColumnNames.ValParcela_crc), Value)
		End Set
	End Property

	Public Overridable Property ValPrincipal_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValPrincipal_crc, ColumnNames.ValPrincipal_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValPrincipal_crc, ColumnNames.ValPrincipal_crc), Value)
		End Set
	End Property

	Public Overridable Property ValPrincipalPrice_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValPrincipalPrice_crc, ColumnNames.ValPrincipalPrice_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValPrincipalPrice_crc, ColumnNames.ValPrincipalPrice_crc), Value)
		End Set
	End Property

	Public Overridable Property ValJurosComp_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValJurosComp_crc, ColumnNames.ValJurosComp_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValJurosComp_crc, ColumnNames.ValJurosComp_crc), Value)
		End Set
	End Property

	Public Overridable Property ValJurosCompPrice_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValJurosCompPrice_crc, ColumnNames.ValJurosCompPrice_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValJurosCompPrice_crc, ColumnNames.ValJurosCompPrice_crc), Value)
		End Set
	End Property

	Public Overridable Property ValCorrecao_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCorrecao_crc, ColumnNames.ValCorrecao_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValCorrecao_crc, ColumnNames.ValCorrecao_crc), Value)
		End Set
	End Property

	Public Overridable Property ValJuroAtraso_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValJuroAtraso_crc, ColumnNames.ValJuroAtraso_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValJuroAtraso_crc, ColumnNames.ValJuroAtraso_crc), Value)
		End Set
	End Property

	Public Overridable Property ValMultaAtraso_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValMultaAtraso_crc, ColumnNames.ValMultaAtraso_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValMultaAtraso_crc, ColumnNames.ValMultaAtraso_crc), Value)
		End Set
	End Property

	Public Overridable Property ValCorrecaoAtraso_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCorrecaoAtraso_crc, ColumnNames.ValCorrecaoAtraso_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValCorrecaoAtraso_crc, ColumnNames.ValCorrecaoAtraso_crc), Value)
		End Set
	End Property

	Public Overridable Property ValDescontoCusta_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoCusta_crc, ColumnNames.ValDescontoCusta_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDescontoCusta_crc, ColumnNames.ValDescontoCusta_crc), Value)
		End Set
	End Property

	Public Overridable Property ValDescontoImposto_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoImposto_crc, ColumnNames.ValDescontoImposto_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValDescontoImposto_crc, ColumnNames.ValDescontoImposto_crc), Value)
		End Set
	End Property

	Public Overridable Property ValTaxaBol_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTaxaBol_crc, ColumnNames.ValTaxaBol_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTaxaBol_crc, ColumnNames.ValTaxaBol_crc), Value)
		End Set
	End Property

	Public Overridable Property ValParcelaAntec_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValParcelaAntec_crc, ColumnNames.ValParcelaAntec_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValParcelaAntec_crc, ColumnNames.ValParcelaAntec_crc), Value)
		End Set
	End Property

	Public Overridable Property ValJurosCompAntec_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValJurosCompAntec_crc, ColumnNames.ValJurosCompAntec_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValJurosCompAntec_crc, ColumnNames.ValJurosCompAntec_crc), Value)
		End Set
	End Property

	Public Overridable Property ValJurosCompPriceAntec_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValJurosCompPriceAntec_crc, ColumnNames.ValJurosCompPriceAntec_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValJurosCompPriceAntec_crc, ColumnNames.ValJurosCompPriceAntec_crc), Value)
		End Set
	End Property

	Public Overridable Property ValCorrecaoAntec_crc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCorrecaoAntec_crc, ColumnNames.ValCorrecaoAntec_crc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValCorrecaoAntec_crc, ColumnNames.ValCorrecaoAntec_crc), Value)
		End Set
	End Property

	Public Overridable Property CapJuros_crc As String
		Get
			' CapJuros_crc is one of the three string columns that AddNew(info) writes only when
			' the Info's column is not null.
			Return MyBase.GetString(MyBase.GetField(fields.CapJuros_crc, ColumnNames.CapJuros_crc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapJuros_crc, ColumnNames.CapJuros_crc), Value)
		End Set
	End Property

	Public Overridable Property CapCorrecao_crc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCorrecao_crc, ColumnNames.CapCorrecao_crc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapCorrecao_crc, ColumnNames.CapCorrecao_crc), Value)
		End Set
	End Property

	Public Overridable Property Cap_crc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_crc, ColumnNames.Cap_crc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Cap_crc, ColumnNames.Cap_crc), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties use String.Empty for NULL in both directions. Reading a null column
	''' gives "", and writing "" sets the column to NULL instead of converting it. For string
	''' columns, an empty string cannot be told apart from NULL through these properties.
	''' </summary>
	Public Overridable Property s_Empresa_crc() As String
		Get
			' IsColumnNull is checked by name before GetField runs, so a null column never reaches
			' GetShortAsString.
			If MyBase.IsColumnNull([ColumnNames].Empresa_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_crc, [ColumnNames].Empresa_crc))
			End If
		End Get
		Set
			' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing here
			' also sets the column to NULL.
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.Empresa_crc)
			Else
				' Non-empty text goes through SetShortAsString and then the typed setter, so
				' it follows the same field path as Empresa_crc.
				Empresa_crc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_crc() As String
		Get
			' Obra_crc is the first string column among the s_ properties. It still goes through
			' GetStringAsString, keeping the same shape as the numeric s_ properties.
			If MyBase.IsColumnNull([ColumnNames].Obra_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_crc, [ColumnNames].Obra_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.Obra_crc)
			Else
				' Because "" means NULL, an empty Obra_crc written here ends up null rather
				' than as an empty string.
				Obra_crc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVend_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].NumVend_crc) Then
				Return String.Empty
			Else
				' Example: a stored 42 comes back as the text produced by GetIntegerAsString,
				' while a null comes back as "" and never reaches that call.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_crc, [ColumnNames].NumVend_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.NumVend_crc)
			Else
				' Example: "42" goes through SetIntegerAsString and then the NumVend_crc setter,
				' while "" nulls the column without calling either.
				NumVend_crc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].NumParc_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_crc, [ColumnNames].NumParc_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.NumParc_crc)
			Else
				NumParc_crc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].Tipo_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_crc, [ColumnNames].Tipo_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.Tipo_crc)
			Else
				Tipo_crc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcGer_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].NumParcGer_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_crc, [ColumnNames].NumParcGer_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.NumParcGer_crc)
			Else
				NumParcGer_crc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCalc_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].DataCalc_crc) Then
				Return String.Empty
			Else
				' The text format is chosen by GetDateTimeAsString, and the setter parses through
				' SetDateTimeAsString, so a read-then-write round trip depends on the two
				' agreeing.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCalc_crc, [ColumnNames].DataCalc_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.DataCalc_crc)
			Else
				' Non-empty text is turned into a date by SetDateTimeAsString before it
				' reaches DataCalc_crc.
				DataCalc_crc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValParcela_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValParcela_crc) Then
				Return String.Empty
			Else
				' A stored 0 comes back as text from GetDoubleAsString, not as "", so only a null
				' column reads as empty.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValParcela_crc, [ColumnNames].ValParcela_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValParcela_crc)
			Else
				' Non-empty text is turned into a Double by SetDoubleAsString, and an empty
				' string clears the column instead of storing 0.
				ValParcela_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValPrincipal_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValPrincipal_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPrincipal_crc, [ColumnNames].ValPrincipal_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValPrincipal_crc)
			Else
				ValPrincipal_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValPrincipalPrice_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValPrincipalPrice_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPrincipalPrice_crc, [ColumnNames].ValPrincipalPrice_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValPrincipalPrice_crc)
			Else
				ValPrincipalPrice_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValJurosComp_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValJurosComp_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValJurosComp_crc, [ColumnNames].ValJurosComp_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValJurosComp_crc)
			Else
				ValJurosComp_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValJurosCompPrice_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValJurosCompPrice_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValJurosCompPrice_crc, [ColumnNames].ValJurosCompPrice_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValJurosCompPrice_crc)
			Else
				ValJurosCompPrice_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCorrecao_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValCorrecao_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCorrecao_crc, [ColumnNames].ValCorrecao_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValCorrecao_crc)
			Else
				ValCorrecao_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValJuroAtraso_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValJuroAtraso_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValJuroAtraso_crc, [ColumnNames].ValJuroAtraso_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValJuroAtraso_crc)
			Else
				ValJuroAtraso_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValMultaAtraso_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValMultaAtraso_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValMultaAtraso_crc, [ColumnNames].ValMultaAtraso_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValMultaAtraso_crc)
			Else
				ValMultaAtraso_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCorrecaoAtraso_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValCorrecaoAtraso_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCorrecaoAtraso_crc, [ColumnNames].ValCorrecaoAtraso_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValCorrecaoAtraso_crc)
			Else
				ValCorrecaoAtraso_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValDescontoCusta_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValDescontoCusta_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoCusta_crc, [ColumnNames].ValDescontoCusta_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValDescontoCusta_crc)
			Else
				ValDescontoCusta_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValDescontoImposto_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValDescontoImposto_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoImposto_crc, [ColumnNames].ValDescontoImposto_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValDescontoImposto_crc)
			Else
				ValDescontoImposto_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValTaxaBol_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValTaxaBol_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTaxaBol_crc, [ColumnNames].ValTaxaBol_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValTaxaBol_crc)
			Else
				ValTaxaBol_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValParcelaAntec_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValParcelaAntec_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValParcelaAntec_crc, [ColumnNames].ValParcelaAntec_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValParcelaAntec_crc)
			Else
				ValParcelaAntec_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValJurosCompAntec_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValJurosCompAntec_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValJurosCompAntec_crc, [ColumnNames].ValJurosCompAntec_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValJurosCompAntec_crc)
			Else
				ValJurosCompAntec_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValJurosCompPriceAntec_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValJurosCompPriceAntec_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValJurosCompPriceAntec_crc, [ColumnNames].ValJurosCompPriceAntec_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValJurosCompPriceAntec_crc)
			Else
				ValJurosCompPriceAntec_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCorrecaoAntec_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].ValCorrecaoAntec_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCorrecaoAntec_crc, [ColumnNames].ValCorrecaoAntec_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.ValCorrecaoAntec_crc)
			Else
				ValCorrecaoAntec_crc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapJuros_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].CapJuros_crc) Then
				Return String.Empty
			Else
				' For string columns the s_ getter differs from the typed one only on null, where
				' it returns "" after the IsColumnNull check.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CapJuros_crc, [ColumnNames].CapJuros_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.CapJuros_crc)
			Else
				CapJuros_crc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapCorrecao_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].CapCorrecao_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CapCorrecao_crc, [ColumnNames].CapCorrecao_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.CapCorrecao_crc)
			Else
				CapCorrecao_crc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cap_crc() As String
		Get
			If MyBase.IsColumnNull([ColumnNames].Cap_crc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_crc, [ColumnNames].Cap_crc))
			End If
		End Get
		Set
			If Value = String.Empty Then
				MyBase.SetColumnNull(ColumnNames.Cap_crc)
			Else
				' Cap_crc is Overridable, so this assignment calls the setter of the runtime type.
				' A derived class that overrides Cap_crc therefore also sees writes made through
				' s_Cap_crc.
				Cap_crc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	#End Region  

	#Region "String Properties" 

	#End Region  	

	''' <summary>
	''' Builds the INSERT from the parameter collection rather than from ColumnNames, so the columns
	''' listed are exactly those CreateParameters appends, in the same order.
	''' </summary>
	Protected overrides Function GetInsertCommand() As UAUADODB.Command	
		
		' One StringBuilder collects the bracketed column names and the other collects the
		' matching "?" markers, with a comma after each item.
		Dim cmdAux As UAUADODB.Command = New UAUADODB.CommandClass(), sbFieldNames As System.Text.StringBuilder, sbFieldValues As System.Text.StringBuilder
		sbFieldNames = New StringBuilder()
		sbFieldValues = New StringBuilder()

		' adCmdText marks CommandText as an SQL statement for the provider.
		cmdAux.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Parameters are appended before the text is built, because the loop below reads them back
		' to produce the column names.
		CreateParameters(cmdAux)
		
		Dim parameter As UAUADODB.Parameter
		
		For Each parameter In cmdAux.Parameters
			
			' Square brackets quote each name, so a column name that is a reserved word or
			' contains unusual characters still parses.
			sbFieldNames.Append("[")
			' Column names are the parameter names with every "@" removed. Each Parameters
			' entry must therefore be "@" followed by the exact column name, or the INSERT
			' names a column that does not match.
			sbFieldNames.Append(parameter.Name.Replace("@", "")) 
			sbFieldNames.Append("]")
			sbFieldNames.Append(",")
		
			sbFieldValues.Append("?")
			sbFieldValues.Append(",")
			
		Next
		
		' The column list and the placeholder list come from the same loop, so the Nth "?"
		' binds to the Nth parameter appended by CreateParameters. With only @Empresa_crc and
		' @Obra_crc, the text would be "INSERT INTO [ContasReceberCalc]
		' ([Empresa_crc],[Obra_crc]) VALUES (?,?)". ToString(0, Length - 1) drops the trailing
		' comma. It relies on CreateParameters appending at least one parameter, because an
		' empty builder would ask for a length of -1.
		cmdAux.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFieldNames.ToString(0, sbFieldNames.Length - 1), sbFieldValues.ToString(0, sbFieldValues.Length - 1))
		
		Return cmdAux
           
	End Function

	''' <summary>
	''' The SET and key texts come from GetSQLUpdate, built over the same parameter list and
	''' order as the INSERT.
	''' </summary>
	Protected overrides Function GetUpdateCommand() As UAUADODB.Command	
	
		' A new command is built on each call, with its own parameter collection.
		Dim cmdAux As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmdAux.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		' This is the same CreateParameters call as the INSERT, so GetSQLUpdate sees all
		' twenty-six parameters in the same order.
		CreateParameters(cmdAux)
		
		' GetSQLUpdate receives the collection after it is filled. Calling it before
		' CreateParameters would hand it an empty list.
		cmdAux.CommandText = MyBase.GetSQLUpdate(cmdAux.Parameters)
		
		Return cmdAux
           
	End Function
   
	Protected overrides Function GetDeleteCommand() As UAUADODB.Command		
	
		Dim cmdAux As UAUADODB.Command = New UAUADODB.CommandClass()

		' Of the two text assignments below, the first uses = and the second &=. The declaration
		' text must therefore be set first, because swapping them would let the = assignment
		' overwrite the DELETE statement.
		cmdAux.CommandType = UAUADODB.CommandTypeEnum.adCmdText
				
		' Whatever CriaDeclaracaoParametros returns is placed ahead of the DELETE in a single
		' command text; no parameters are appended to this command here.
		cmdAux.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdAux)
		
		' The key condition comes from GetWherePrimaryKey; the table name is bracketed the
		' same way as in the INSERT.
		cmdAux.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		Return cmdAux
		
	End Function
	
	''' <summary>
	''' This order is the binding order for the positional "?" markers of the INSERT, and it is
	''' also the list handed to GetSQLUpdate. Moving a line here changes which value lands in
	''' which column. A new column needs an entry here and in Parameters, ColumnNames,
	''' ContasReceberCalcColumnNames, MyFields and the typed properties, all with the same name.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
			
			' Empresa_crc is appended first, so it is the first bracketed name in the INSERT
			' column list and binds to the first "?".
			cmd.Parameters.Append(Parameters.Empresa_crc)
			cmd.Parameters.Append(Parameters.Obra_crc)
			cmd.Parameters.Append(Parameters.NumVend_crc)
			cmd.Parameters.Append(Parameters.NumParc_crc)
			cmd.Parameters.Append(Parameters.Tipo_crc)
			cmd.Parameters.Append(Parameters.NumParcGer_crc)
			cmd.Parameters.Append(Parameters.DataCalc_crc)
			cmd.Parameters.Append(Parameters.ValParcela_crc)
			cmd.Parameters.Append(Parameters.ValPrincipal_crc)
			cmd.Parameters.Append(Parameters.ValPrincipalPrice_crc)
			cmd.Parameters.Append(Parameters.ValJurosComp_crc)
			cmd.Parameters.Append(Parameters.ValJurosCompPrice_crc)
			cmd.Parameters.Append(Parameters.ValCorrecao_crc)
			cmd.Parameters.Append(Parameters.ValJuroAtraso_crc)
			cmd.Parameters.Append(Parameters.ValMultaAtraso_crc)
			cmd.Parameters.Append(Parameters.ValCorrecaoAtraso_crc)
			cmd.Parameters.Append(Parameters.ValDescontoCusta_crc)
			cmd.Parameters.Append(Parameters.ValDescontoImposto_crc)
			cmd.Parameters.Append(Parameters.ValTaxaBol_crc)
			cmd.Parameters.Append(Parameters.ValParcelaAntec_crc)
			cmd.Parameters.Append(Parameters.ValJurosCompAntec_crc)
			cmd.Parameters.Append(Parameters.ValJurosCompPriceAntec_crc)
			cmd.Parameters.Append(Parameters.ValCorrecaoAntec_crc)
			cmd.Parameters.Append(Parameters.CapJuros_crc)
			cmd.Parameters.Append(Parameters.CapCorrecao_crc)
			' Cap_crc is appended last. A column appended after it would take the last position in
			' both the INSERT column list and the placeholder list.
			cmd.Parameters.Append(Parameters.Cap_crc)
	End Sub 
	
	''' <summary>
	''' Index is zero-based. Rewind puts the cursor on the first row, and each MoveNext advances
	''' one row. With RowCount 5, Item(2) lands on the third row. Item(5) or any higher value
	''' moves four times and leaves the cursor on the last row. Zero or a negative value stays
	''' on the first row.
	''' </summary>
	Public Sub Item(ByVal [Index] As Integer)

		' Moves are always counted from the first row after Rewind, so the cursor's previous
		' position does not matter. Example: with RowCount 1, Item(3) takes this branch and
		' rewinds, and the loop from 0 to -1 runs zero times, leaving the single row current.
		If [Index] >= MyBase.RowCount  Then
			MyBase.Rewind()
			' The loop runs RowCount - 1 times, so the cursor ends on the last row.
			For z = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()  	
			Next
		ElseIf [Index] <= 0 then
			' Negative indexes are clamped to the first row rather than raising an error, so
			' Item(0) and Item(-3) both end here.
			MyBase.Rewind()
		Else
			' Here 1 <= Index <= RowCount - 1, so the Index calls to MoveNext stay within the
			' rows. With RowCount 5, Item(4) moves four times onto the last row.
			MyBase.Rewind()

			' Steps are counted from the first row; Item(1) gives the second row.
			For z = 0 To [Index] - 1
					MyBase.MoveNext()  	
			Next
	
		End If	
		
	End Sub
	
	
	''' <summary>
	''' Only the not-null checks run. Insert, Alter and AddNew(info) call this before touching
	''' the recordset or the base class, so an Info that fails never creates or changes a row.
	''' </summary>
	Private Sub ValidaDados(objContasReceberCalcInfo As ContasReceberCalcInfo)
	
		Try					
			ValidaDadosNotNull(objContasReceberCalcInfo)
		Catch ex As Exception
			' A bare Throw rethrows the same exception with its original stack trace; this Try
			' only passes errors through.
			Throw
		End Try		
	End Sub
	
	''' <summary>
	''' Only Obra_crc and Tipo_crc are tested against Nothing. Both are strings, so an empty string
	''' passes this check even though s_Obra_crc would treat it as NULL.
	''' </summary>
	Private Sub ValidaDadosNotNull(objContasReceberCalcInfo As ContasReceberCalcInfo)
	
		' Missing names accumulate as "Obra_crc,Tipo_crc," with the trailing comma kept. One
		' exception then reports every gap at once instead of stopping at the first.
		Dim erros As String = ""			
		Try			
			If objContasReceberCalcInfo.Obra_crc Is Nothing Then
				erros = erros & "Obra_crc,"
			End If
			If objContasReceberCalcInfo.Tipo_crc Is Nothing Then
				erros = erros & "Tipo_crc,"
			End If
			' DataCalc_crc is compared with the literal below rather than with Nothing, and
			' only a match counts as missing. Empresa_crc, NumVend_crc, NumParc_crc,
			' NumParcGer_crc and the monetary fields are not checked here.
			If objContasReceberCalcInfo.DataCalc_crc = "#12:00:00 AM#" Then
				erros = erros & "DataCalc_crc,"
			End If
			If erros <> "" Then
				' The collected names go in the second argument. For example, an Info with
				' Obra_crc set to Nothing and the matching DataCalc_crc value yields
				' "Obra_crc,DataCalc_crc,".
				Throw New ExceptionValoresInvalidos( "",erros)
			End If			
		Catch ex As Exception
			Throw
		End Try		
	End Sub
	
	''' <summary>
	''' Validates the Info, then either reuses the loaded row whose key matches it or adds a new
	''' one, and copies every column of the Info into that row.
	''' </summary>
	Public Overloads Sub AddNew(objContasReceberCalcInfo As ContasReceberCalcInfo)
	
		Try			
			' Validation runs before any row is added or located, so a rejected Info leaves
			' the recordset and the cursor as they were.
			ValidaDados(objContasReceberCalcInfo)
			
			' When rows are loaded, the key lookup decides between overwriting and adding. If
			' DefaultView ends at EOF, no row with that key is loaded and a new one is
			' appended. Otherwise, the assignments below are written into the row the lookup
			' left current. When no rows are loaded, a new row is always added with no lookup.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the DefaultView cursor. EOF afterwards is the only
				' not-found signal used here.
				MyBase.FindByPrimaryKey(objContasReceberCalcInfo)				
				' DefaultView must be a UAUADODB.RecordsetClass; any other type makes CType
				' throw InvalidCastException.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then					
					MyBase.AddNew()
				End If					
			Else
				MyBase.AddNew()		
			End If	
				
    			' These nineteen columns are always written through the typed setters, so a
    			' value is stored even when the Info holds none for them.
    			Me.Empresa_crc = objContasReceberCalcInfo.Empresa_crc   
    			' Obra_crc and Tipo_crc have just passed ValidaDados, so these two string writes
    			' never receive Nothing.
    			Me.Obra_crc = objContasReceberCalcInfo.Obra_crc   
    			Me.NumVend_crc = objContasReceberCalcInfo.NumVend_crc   
    			Me.NumParc_crc = objContasReceberCalcInfo.NumParc_crc   
    			Me.Tipo_crc = objContasReceberCalcInfo.Tipo_crc   
    			Me.NumParcGer_crc = objContasReceberCalcInfo.NumParcGer_crc   
    			' ValidaDados has already rejected the one DataCalc_crc value it compares against,
    			' so any other date is written unchanged.
    			Me.DataCalc_crc = objContasReceberCalcInfo.DataCalc_crc   
    			Me.ValParcela_crc = objContasReceberCalcInfo.ValParcela_crc   
    			Me.ValPrincipal_crc = objContasReceberCalcInfo.ValPrincipal_crc   
    			Me.ValPrincipalPrice_crc = objContasReceberCalcInfo.ValPrincipalPrice_crc   
    			Me.ValJurosComp_crc = objContasReceberCalcInfo.ValJurosComp_crc   
    			Me.ValJurosCompPrice_crc = objContasReceberCalcInfo.ValJurosCompPrice_crc   
    			Me.ValCorrecao_crc = objContasReceberCalcInfo.ValCorrecao_crc   
    			Me.ValJuroAtraso_crc = objContasReceberCalcInfo.ValJuroAtraso_crc   
    			Me.ValMultaAtraso_crc = objContasReceberCalcInfo.ValMultaAtraso_crc   
    			Me.ValCorrecaoAtraso_crc = objContasReceberCalcInfo.ValCorrecaoAtraso_crc   
    			Me.ValDescontoCusta_crc = objContasReceberCalcInfo.ValDescontoCusta_crc   
    			Me.ValDescontoImposto_crc = objContasReceberCalcInfo.ValDescontoImposto_crc   
    			Me.ValTaxaBol_crc = objContasReceberCalcInfo.ValTaxaBol_crc   
				' From here on, each column carries over the null state of the Info. A null
				' there becomes a null column instead of whatever default value the Info
				' property returns.
				If objContasReceberCalcInfo.IsColumnNull(objContasReceberCalcInfo.ColumnNames().ValParcelaAntec_crc) Then
					' The column name comes from the Info's ColumnNames() rather than from this
					' class's constant. Both must spell the same name for SetColumnNull to find
					' the column.
					MyBase.SetColumnNull(objContasReceberCalcInfo.ColumnNames().ValParcelaAntec_crc)
				Else
					Me.ValParcelaAntec_crc = objContasReceberCalcInfo.ValParcelaAntec_crc
				End If
				
				If objContasReceberCalcInfo.IsColumnNull(objContasReceberCalcInfo.ColumnNames().ValJurosCompAntec_crc) Then
					MyBase.SetColumnNull(objContasReceberCalcInfo.ColumnNames().ValJurosCompAntec_crc)
				Else
					Me.ValJurosCompAntec_crc = objContasReceberCalcInfo.ValJurosCompAntec_crc
				End If
				
				If objContasReceberCalcInfo.IsColumnNull(objContasReceberCalcInfo.ColumnNames().ValJurosCompPriceAntec_crc) Then
					MyBase.SetColumnNull(objContasReceberCalcInfo.ColumnNames().ValJurosCompPriceAntec_crc)
				Else
					Me.ValJurosCompPriceAntec_crc = objContasReceberCalcInfo.ValJurosCompPriceAntec_crc
				End If
				
				If objContasReceberCalcInfo.IsColumnNull(objContasReceberCalcInfo.ColumnNames().ValCorrecaoAntec_crc) Then
					MyBase.SetColumnNull(objContasReceberCalcInfo.ColumnNames().ValCorrecaoAntec_crc)
				Else
					Me.ValCorrecaoAntec_crc = objContasReceberCalcInfo.ValCorrecaoAntec_crc
				End If
				
				If objContasReceberCalcInfo.IsColumnNull(objContasReceberCalcInfo.ColumnNames().CapJuros_crc) Then
					MyBase.SetColumnNull(objContasReceberCalcInfo.ColumnNames().CapJuros_crc)
				Else
					' String columns get the same null test, so a null CapJuros_crc on the Info
					' stays null here instead of becoming an empty string.
					Me.CapJuros_crc = objContasReceberCalcInfo.CapJuros_crc
				End If
				
				If objContasReceberCalcInfo.IsColumnNull(objContasReceberCalcInfo.ColumnNames().CapCorrecao_crc) Then
					MyBase.SetColumnNull(objContasReceberCalcInfo.ColumnNames().CapCorrecao_crc)
				Else
					Me.CapCorrecao_crc = objContasReceberCalcInfo.CapCorrecao_crc
				End If
				
				If objContasReceberCalcInfo.IsColumnNull(objContasReceberCalcInfo.ColumnNames().Cap_crc) Then
					MyBase.SetColumnNull(objContasReceberCalcInfo.ColumnNames().Cap_crc)
				Else
					Me.Cap_crc = objContasReceberCalcInfo.Cap_crc
				End If
				
		Catch ex As Exception
			Throw
		End Try
			
	End Sub
	
	''' <summary>
	''' Validation happens before the base Insert, so an Info missing Obra_crc, Tipo_crc or
	''' DataCalc_crc never reaches it.
	''' </summary>
	Public  Sub Insert(objContasReceberCalcInfo As ContasReceberCalcInfo)
	
		Try			
			ValidaDados(objContasReceberCalcInfo)
			' The check above is the only validation this class adds. MyBase.Insert receives the
			' whole Info.
			MyBase.Insert(objContasReceberCalcInfo)				
		Catch ex As Exception
			Throw
		End Try			
	End Sub	
	
	'Changes 
	Public  Sub Alter(objContasReceberCalcInfo As ContasReceberCalcInfo)
	
		Try			
			' Same rule as Insert: the checks run first, and the base Alter is reached only if
			' they pass.
			ValidaDados(objContasReceberCalcInfo)
			' MyBase.Alter receives the same Info object that passed the checks.
			MyBase.Alter(objContasReceberCalcInfo)				
		Catch ex As Exception
			Throw
		End Try		
	End Sub
	
	''' <summary>
	''' With no current row, GetInfoData returns a default Info, and Delete(info) receives that
	''' default as the row to delete.
	''' </summary>
	Public Overloads Sub Delete()
		Try			
			' Forwards to Delete(info) with a snapshot of the current row.
			Dim objContasReceberCalcInfo As ContasReceberCalcInfo = GetInfoData()				
			Delete(objContasReceberCalcInfo)
		Catch ex As Exception
			Throw
		End Try			
	End Sub	
	''' <summary>
	''' Deletes by the key in the Info, first through the base class and then from the loaded rows
	''' if a matching row is there.
	''' </summary>
	Public Overloads Sub Delete(objContasReceberCalcInfo As ContasReceberCalcInfo)
	
		Dim objDelete As New ContasReceberCalc()
		
		Try			
			' The base Delete runs first. The block below then removes the matching row from
			' the loaded recordset too, so the in-memory rows do not keep a deleted entry.
			MyBase.Delete(objContasReceberCalcInfo)			
			' Skipped entirely when no rows are loaded.
			If MyBase.RowCount <> 0 Then
			
				' Position and filter are saved before the lookup moves the cursor and
				' restored after it, so a caller walking the rows keeps its place.
				MyBase.ArmazenarPosicaoEFiltro()
				
				Dim objContasReceberCalcInfoTemp As ContasReceberCalcInfo = objContasReceberCalcInfo
				
				MyBase.FindByPrimaryKey(objContasReceberCalcInfoTemp)				
				' EOF after the lookup means the loaded rows do not hold the key. In that case
				' only the base delete has happened, and the in-memory rows are left as they were.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Both the Delete and AcceptChanges use adAffectCurrent, so only the row
					' the lookup left current is touched.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				
				' Reached on the normal path after the lookup. With no Finally block, an exception
				' raised after ArmazenarPosicaoEFiltro propagates without this call.
				MyBase.RestaurarPosicaoFiltro()
			
			End If				
		Catch ex As Exception
			Throw
		End Try			
	End Sub

	''' <summary>
	''' Returns a detached snapshot of the current row; changing it does not change this entity
	''' until it is passed back to Insert, Alter or AddNew.
	''' </summary>
	Public Function GetInfoData() As ContasReceberCalcInfo
	
		' A new Info is created on each call, so two calls give two separate snapshots.
		Dim objContasReceberCalcInfo As New ContasReceberCalcInfo() 
		' The copy is skipped when there is no current row, where BOF or EOF is true. In that
		' case a default ContasReceberCalcInfo is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
		
			' Values are read through the typed getters from whichever row is current.
			objContasReceberCalcInfo.Empresa_crc = Me.Empresa_crc
    		' Empresa_crc through ValTaxaBol_crc are copied without a null check, so a null column
    		' arrives as whatever its typed getter returns.
    		objContasReceberCalcInfo.Obra_crc = Me.Obra_crc
    		objContasReceberCalcInfo.NumVend_crc = Me.NumVend_crc
    		objContasReceberCalcInfo.NumParc_crc = Me.NumParc_crc
    		objContasReceberCalcInfo.Tipo_crc = Me.Tipo_crc
    		objContasReceberCalcInfo.NumParcGer_crc = Me.NumParcGer_crc
    		objContasReceberCalcInfo.DataCalc_crc = Me.DataCalc_crc
    		objContasReceberCalcInfo.ValParcela_crc = Me.ValParcela_crc
    		objContasReceberCalcInfo.ValPrincipal_crc = Me.ValPrincipal_crc
    		objContasReceberCalcInfo.ValPrincipalPrice_crc = Me.ValPrincipalPrice_crc
    		objContasReceberCalcInfo.ValJurosComp_crc = Me.ValJurosComp_crc
    		objContasReceberCalcInfo.ValJurosCompPrice_crc = Me.ValJurosCompPrice_crc
    		objContasReceberCalcInfo.ValCorrecao_crc = Me.ValCorrecao_crc
    		objContasReceberCalcInfo.ValJuroAtraso_crc = Me.ValJuroAtraso_crc
    		objContasReceberCalcInfo.ValMultaAtraso_crc = Me.ValMultaAtraso_crc
    		objContasReceberCalcInfo.ValCorrecaoAtraso_crc = Me.ValCorrecaoAtraso_crc
    		objContasReceberCalcInfo.ValDescontoCusta_crc = Me.ValDescontoCusta_crc
    		objContasReceberCalcInfo.ValDescontoImposto_crc = Me.ValDescontoImposto_crc
    		objContasReceberCalcInfo.ValTaxaBol_crc = Me.ValTaxaBol_crc
					' For the last seven columns, a null leaves the Info field at its
					' constructed default.
					If Not MyBase.IsColumnNull("ValParcelaAntec_crc") Then
						' The literal column name is used here instead of ColumnNames, so it must
						' match the constant.
						objContasReceberCalcInfo.ValParcelaAntec_crc = Me.ValParcelaAntec_crc
					End If
       				
					If Not MyBase.IsColumnNull("ValJurosCompAntec_crc") Then
						objContasReceberCalcInfo.ValJurosCompAntec_crc = Me.ValJurosCompAntec_crc
					End If
       				
					If Not MyBase.IsColumnNull("ValJurosCompPriceAntec_crc") Then
						objContasReceberCalcInfo.ValJurosCompPriceAntec_crc = Me.ValJurosCompPriceAntec_crc
					End If
       				
					If Not MyBase.IsColumnNull("ValCorrecaoAntec_crc") Then
						objContasReceberCalcInfo.ValCorrecaoAntec_crc = Me.ValCorrecaoAntec_crc
					End If
       				
					If Not MyBase.IsColumnNull("CapJuros_crc") Then
						objContasReceberCalcInfo.CapJuros_crc = Me.CapJuros_crc
					End If
       				
					If Not MyBase.IsColumnNull("CapCorrecao_crc") Then
						objContasReceberCalcInfo.CapCorrecao_crc = Me.CapCorrecao_crc
					End If
       				
					If Not MyBase.IsColumnNull("Cap_crc") Then
						objContasReceberCalcInfo.Cap_crc = Me.Cap_crc
					End If
       				        									
		End If	
		' Returned in both cases, so a caller cannot tell a default snapshot from a real row by
		' looking at the Info alone.
		Return objContasReceberCalcInfo        				        										
	End Function
	
End Class
