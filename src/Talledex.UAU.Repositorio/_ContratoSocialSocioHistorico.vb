' Maps the ContratoSocialSocioHistorico table onto the SqlClientEntity base class. It supplies
' typed and string property accessors over the current row, ADO parameter definitions, the INSERT,
' UPDATE and DELETE command builders, and the primary key CodPes_cssh, Empresa_cssh and
' NumHist_cssh. QuerySource, set in the constructor, gives the table name to the SQL text and to
' where parameters. The nested Where, Aggregate and Joins clauses are created lazily and register
' column parameters with the entity's Query as their properties are read; their reset methods
' clear both the cached objects and the Query's lists. ColumnNames and
' ContratoSocialSocioHistoricoColumnNames expose the same column names, as constants for .NET code
' and as properties for COM clients.
#If Not SCRIPTS Then
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text

Partial Public MustInherit Class _ContratoSocialSocioHistorico
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed and string property passes its slot to GetField
	''' together with the column name, so this object and the ColumnNames constants must stay in
	''' step column by column.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region "ContratoSocialSocioHistoricoHistoricoDE Constructors"

	Public Sub New() 
		' QuerySource is the table name placed into LoadAll, LoadByPrimaryKey, the INSERT and
		' DELETE text, and every where parameter. Changing it here changes all of them together.
		Me.QuerySource = "ContratoSocialSocioHistorico"
	End Sub

#End Region

#Region "Cursor operations"

''' <summary>
''' Adds a new row to the dataset.
''' *** Default value is set on the database table.
''' </summary>
Public Overrides Sub AddNew()
' Only forwards to the base class, so a new row gets no values here; defaults come from the
' database table, as the summary notes.
MyBase.AddNew()
End Sub
#End Region

#Region "Move Cursor"

Public Function LoadAll() As Boolean
	Dim parameters As ListDictionary = Nothing
	' No filter and no parameters, so every row of the table is loaded. The Boolean returned by
	' LoadFromSql is passed through unchanged.
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)		
End Function

''' <summary>
''' Loads a row from the database table matching the PrimaryKey.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal CodPes_cssh As Integer, ByVal Empresa_cssh As Short, ByVal NumHist_cssh As Integer) As Boolean

	' The three key values are added in the order CodPes, Empresa, NumHist, which matches
	' GetPrimaryKeyFields. The same list is given to LoadFromSql along with the text built from
	' it.
	Dim paramList As ListDictionary = New ListDictionary()
	Dim whereClausule As String = "" 
	paramList.Add(Parameters.CodPes_cssh, CodPes_cssh)
	paramList.Add(Parameters.Empresa_cssh, Empresa_cssh)
	paramList.Add(Parameters.NumHist_cssh, NumHist_cssh)
	' The text returned by CriaDeclaracaoParametros for the parameter list starts the command,
	' ahead of the SELECT.
	Dim sqlcmd As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
	' whereClausule is still empty at this point, so the text ends with "WHERE ". The key
	' condition is supplied only by the GetWherePrimaryKey result appended in the LoadFromSql
	' call.
	sqlcmd &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClausule
	whereClausule = MyBase.GetWherePrimaryKey()
	Return MyBase.LoadFromSql(sqlcmd + whereClausule, paramList, CommandTypeEnum.adCmdText)

End Function

#End Region

#Region "ColumnNames"

	''' <summary>
	''' Cache for the late-bound name holder. It is created once per entity by ColumnNamesCOM and
	''' reused afterwards.
	''' </summary>
	Private mk As ContratoSocialSocioHistoricoColumnNames

	''' <summary>
	''' Retorna instância da classe ContratoSocialSocioHistoricoColumnNames
	''' Pode ser usada expressão como:
	''' UmRepositorio.ColumnNamesCOM().UMCAMPO
	''' </summary>
	Public Function ColumnNamesCOM() As ContratoSocialSocioHistoricoColumnNames

		' Lazy creation means repeated calls return the same instance instead of building a new
		' object each time.
		If (mk Is Nothing ) Then
		  mk = New ContratoSocialSocioHistoricoColumnNames()
		End If
		
		Return mk 
	End Function


#End Region

#Region "Properties" 

''' <summary>
''' Each typed property reads or writes the current row through the base class's typed getter or
''' setter, using the Field slot from fields and the ColumnNames constant. These properties do no
''' null handling of their own; the s_ properties below add it.
''' </summary>
Public Overridable Property NumHist_cssh As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumHist_cssh, ColumnNames.NumHist_cssh))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumHist_cssh, ColumnNames.NumHist_cssh), Value)
	End Set
End Property

Public Overridable Property CodPes_cssh As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_cssh, ColumnNames.CodPes_cssh))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.CodPes_cssh, ColumnNames.CodPes_cssh), Value)
	End Set
End Property

''' <summary>
''' Double columns go through GetDouble and SetDouble. The matching parameters in Parameters use
''' adDouble.
''' </summary>
Public Overridable Property PorcCota_cssh As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.PorcCota_cssh, ColumnNames.PorcCota_cssh))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(fields.PorcCota_cssh, ColumnNames.PorcCota_cssh), Value)
	End Set
End Property

Public Overridable Property ValCota_cssh As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.ValCota_cssh, ColumnNames.ValCota_cssh))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(fields.ValCota_cssh, ColumnNames.ValCota_cssh), Value)
	End Set
End Property

''' <summary>
''' Short matches the SmallInt parameter type declared for Empresa_cssh in Parameters.
''' </summary>
Public Overridable Property Empresa_cssh As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cssh, ColumnNames.Empresa_cssh))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(fields.Empresa_cssh, ColumnNames.Empresa_cssh), Value)
	End Set
End Property

Public Overridable Property PorcCotaVotante_cssh As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.PorcCotaVotante_cssh, ColumnNames.PorcCotaVotante_cssh))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(fields.PorcCotaVotante_cssh, ColumnNames.PorcCotaVotante_cssh), Value)
	End Set
End Property

Public Overridable Property CodPesRepLegal_cssh As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.CodPesRepLegal_cssh, ColumnNames.CodPesRepLegal_cssh))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.CodPesRepLegal_cssh, ColumnNames.CodPesRepLegal_cssh), Value)
	End Set
End Property

''' <summary>
''' String columns. The parameter sizes declared in Parameters, from 5 to 20, apply to this and the
''' other VarChar columns.
''' </summary>
Public Overridable Property QualificacaoPesSped_cssh As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.QualificacaoPesSped_cssh, ColumnNames.QualificacaoPesSped_cssh))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.QualificacaoPesSped_cssh, ColumnNames.QualificacaoPesSped_cssh), Value)
	End Set
End Property

Public Overridable Property ObraInsumo_cssh As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.ObraInsumo_cssh, ColumnNames.ObraInsumo_cssh))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.ObraInsumo_cssh, ColumnNames.ObraInsumo_cssh), Value)
	End Set
End Property

Public Overridable Property ItemProcesso_cssh As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.ItemProcesso_cssh, ColumnNames.ItemProcesso_cssh))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.ItemProcesso_cssh, ColumnNames.ItemProcesso_cssh), Value)
	End Set
End Property

Public Overridable Property InsumoPlanejado_cssh As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.InsumoPlanejado_cssh, ColumnNames.InsumoPlanejado_cssh))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.InsumoPlanejado_cssh, ColumnNames.InsumoPlanejado_cssh), Value)
	End Set
End Property

Public Overridable Property Produto_cssh As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Produto_cssh, ColumnNames.Produto_cssh))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.Produto_cssh, ColumnNames.Produto_cssh), Value)
	End Set
End Property

Public Overridable Property Contrato_cssh As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_cssh, ColumnNames.Contrato_cssh))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.Contrato_cssh, ColumnNames.Contrato_cssh), Value)
	End Set
End Property

Public Overridable Property Item_cssh As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Item_cssh, ColumnNames.Item_cssh))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Item_cssh, ColumnNames.Item_cssh), Value)
	End Set
End Property

Public Overridable Property Comp_cssh As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Comp_cssh, ColumnNames.Comp_cssh))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Comp_cssh, ColumnNames.Comp_cssh), Value)
	End Set
End Property


#End Region

#Region "String Properties" 

''' <summary>
''' String view of each column. A NULL column reads as an empty string, and assigning an empty
''' string writes NULL. Any other text is converted by the base class's matching SetXAsString and
''' then stored through the typed property.
''' </summary>
Public Overridable Property s_NumHist_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.NumHist_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHist_cssh, ColumnNames.NumHist_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		' In Visual Basic, comparing Nothing with String.Empty using = gives True, so assigning
		' Nothing also makes the column NULL.
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.NumHist_cssh)
		Else
			' Going through the typed property keeps a single write path through GetField. A
			' worked case: s_NumHist_cssh = "12" converts "12" and assigns it to NumHist_cssh.
			NumHist_cssh = MyBase.SetIntegerAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_CodPes_cssh As String

	Get
		' Checking for NULL before conversion makes the getter return "" rather than converting a
		' NULL value.
		If MyBase.IsColumnNull(ColumnNames.CodPes_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_cssh, ColumnNames.CodPes_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodPes_cssh)
		Else
			CodPes_cssh = MyBase.SetIntegerAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_PorcCota_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.PorcCota_cssh) Then
			Return String.Empty
		Else
			' Double values are turned into text by GetDoubleAsString, so the text format is
			' decided in the base class, not here.
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcCota_cssh, ColumnNames.PorcCota_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.PorcCota_cssh)
		Else
			PorcCota_cssh = MyBase.SetDoubleAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_ValCota_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.ValCota_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCota_cssh, ColumnNames.ValCota_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.ValCota_cssh)
		Else
			ValCota_cssh = MyBase.SetDoubleAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_Empresa_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.Empresa_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cssh, ColumnNames.Empresa_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Empresa_cssh)
		Else
			' The converted text lands in a Short, matching the SmallInt column.
			Empresa_cssh = MyBase.SetShortAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_PorcCotaVotante_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.PorcCotaVotante_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcCotaVotante_cssh, ColumnNames.PorcCotaVotante_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.PorcCotaVotante_cssh)
		Else
			PorcCotaVotante_cssh = MyBase.SetDoubleAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_CodPesRepLegal_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.CodPesRepLegal_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesRepLegal_cssh, ColumnNames.CodPesRepLegal_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodPesRepLegal_cssh)
		Else
			CodPesRepLegal_cssh = MyBase.SetIntegerAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_QualificacaoPesSped_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.QualificacaoPesSped_cssh) Then
			Return String.Empty
		Else
			' For string columns the value still passes through GetStringAsString and
			' SetStringAsString, so they follow the same path as the numeric columns.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.QualificacaoPesSped_cssh, ColumnNames.QualificacaoPesSped_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.QualificacaoPesSped_cssh)
		Else
			QualificacaoPesSped_cssh = MyBase.SetStringAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_ObraInsumo_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.ObraInsumo_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraInsumo_cssh, ColumnNames.ObraInsumo_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.ObraInsumo_cssh)
		Else
			ObraInsumo_cssh = MyBase.SetStringAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_ItemProcesso_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.ItemProcesso_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ItemProcesso_cssh, ColumnNames.ItemProcesso_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.ItemProcesso_cssh)
		Else
			ItemProcesso_cssh = MyBase.SetStringAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_InsumoPlanejado_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.InsumoPlanejado_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoPlanejado_cssh, ColumnNames.InsumoPlanejado_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.InsumoPlanejado_cssh)
		Else
			InsumoPlanejado_cssh = MyBase.SetStringAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_Produto_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.Produto_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Produto_cssh, ColumnNames.Produto_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Produto_cssh)
		Else
			' Same pattern for an Integer column: "" writes NULL, and other text goes through
			' SetIntegerAsString.
			Produto_cssh = MyBase.SetIntegerAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_Contrato_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.Contrato_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_cssh, ColumnNames.Contrato_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Contrato_cssh)
		Else
			Contrato_cssh = MyBase.SetIntegerAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_Item_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.Item_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_cssh, ColumnNames.Item_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Item_cssh)
		Else
			Item_cssh = MyBase.SetStringAsString(Value)
		End If
	End Set

End Property

Public Overridable Property s_Comp_cssh As String

	Get
		If MyBase.IsColumnNull(ColumnNames.Comp_cssh) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_cssh, ColumnNames.Comp_cssh))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Comp_cssh)
		Else
			' Last string property. Every column in the typed section has an s_ counterpart in
			' this section.
			Comp_cssh = MyBase.SetStringAsString(Value)
		End If
	End Set

End Property


#End Region	

#Region "Fields"
''' <summary>
''' Private per-entity container for the Field slots that the properties pass to GetField. Its slots
''' start as Nothing and are only reached through the property pairs below.
''' </summary>
Private Class MyFields

	Private _NumHist_cssh As Field
	Private _CodPes_cssh As Field
	Private _PorcCota_cssh As Field
	Private _ValCota_cssh As Field
	Private _Empresa_cssh As Field
	Private _PorcCotaVotante_cssh As Field
	Private _CodPesRepLegal_cssh As Field
	Private _QualificacaoPesSped_cssh As Field
	Private _ObraInsumo_cssh As Field
	Private _ItemProcesso_cssh As Field
	Private _InsumoPlanejado_cssh As Field
	Private _Produto_cssh As Field
	Private _Contrato_cssh As Field
	Private _Item_cssh As Field
	Private _Comp_cssh As Field

	''' <summary>
	''' Plain get and set over the backing slot. All fifteen properties in this class follow the
	''' same shape.
	''' </summary>
	Public Property NumHist_cssh() As Field
		Get
			Return _NumHist_cssh
		End Get
		Set(ByVal Value As Field)
			_NumHist_cssh = Value
		End Set
	End Property

	Public Property CodPes_cssh() As Field
		Get
			Return _CodPes_cssh
		End Get
		Set(ByVal Value As Field)
			_CodPes_cssh = Value
		End Set
	End Property

	Public Property PorcCota_cssh() As Field
		Get
			Return _PorcCota_cssh
		End Get
		Set(ByVal Value As Field)
			_PorcCota_cssh = Value
		End Set
	End Property

	Public Property ValCota_cssh() As Field
		Get
			Return _ValCota_cssh
		End Get
		Set(ByVal Value As Field)
			_ValCota_cssh = Value
		End Set
	End Property

	Public Property Empresa_cssh() As Field
		Get
			Return _Empresa_cssh
		End Get
		Set(ByVal Value As Field)
			_Empresa_cssh = Value
		End Set
	End Property

	Public Property PorcCotaVotante_cssh() As Field
		Get
			Return _PorcCotaVotante_cssh
		End Get
		Set(ByVal Value As Field)
			_PorcCotaVotante_cssh = Value
		End Set
	End Property

	Public Property CodPesRepLegal_cssh() As Field
		Get
			Return _CodPesRepLegal_cssh
		End Get
		Set(ByVal Value As Field)
			_CodPesRepLegal_cssh = Value
		End Set
	End Property

	Public Property QualificacaoPesSped_cssh() As Field
		Get
			Return _QualificacaoPesSped_cssh
		End Get
		Set(ByVal Value As Field)
			_QualificacaoPesSped_cssh = Value
		End Set
	End Property

	Public Property ObraInsumo_cssh() As Field
		Get
			Return _ObraInsumo_cssh
		End Get
		Set(ByVal Value As Field)
			_ObraInsumo_cssh = Value
		End Set
	End Property

	Public Property ItemProcesso_cssh() As Field
		Get
			Return _ItemProcesso_cssh
		End Get
		Set(ByVal Value As Field)
			_ItemProcesso_cssh = Value
		End Set
	End Property

	Public Property InsumoPlanejado_cssh() As Field
		Get
			Return _InsumoPlanejado_cssh
		End Get
		Set(ByVal Value As Field)
			_InsumoPlanejado_cssh = Value
		End Set
	End Property

	Public Property Produto_cssh() As Field
		Get
			Return _Produto_cssh
		End Get
		Set(ByVal Value As Field)
			_Produto_cssh = Value
		End Set
	End Property

	Public Property Contrato_cssh() As Field
		Get
			Return _Contrato_cssh
		End Get
		Set(ByVal Value As Field)
			_Contrato_cssh = Value
		End Set
	End Property

	Public Property Item_cssh() As Field
		Get
			Return _Item_cssh
		End Get
		Set(ByVal Value As Field)
			_Item_cssh = Value
		End Set
	End Property

	Public Property Comp_cssh() As Field
		Get
			Return _Comp_cssh
		End Get
		Set(ByVal Value As Field)
			_Comp_cssh = Value
		End Set
	End Property

End Class
#End Region

#Region "Where Clause"
   ''' <summary>
   ''' Builds equality conditions for queries on this entity. Each column property adds a
   ''' WhereParameter to the entity's Query under QuerySource the first time it is read.
   ''' </summary>
   <ComVisible(False)> _
   Public Class WhereClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' TearOff is created once per WhereClause. Reading one of its properties always builds and
	''' registers a new parameter, so reading TearOff.X twice adds two conditions on the same
	''' column, while the cached properties further down add one.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffWhereParameter

       <ComVisible(False)> _
       Public Class TearOffWhereParameter

           Public Sub New(ByVal clause As WhereClause)
               Me._clause = clause
           End Sub
	

		Public ReadOnly Property NumHist_cssh() As WhereParameter
			Get
				' Every condition starts with the Equal operand and a fresh Parameter from
				' Parameters. The returned object is the same one registered with the Query, so
				' changing it afterwards changes the registered condition.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHist_cssh, Parameters.NumHist_cssh, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, so merely reading the property adds a
				' condition to the query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_cssh() As WhereParameter
			Get
				' Same build-and-register pattern as NumHist_cssh, keyed by this column.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_cssh, Parameters.CodPes_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCota_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCota_cssh, Parameters.PorcCota_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCota_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCota_cssh, Parameters.ValCota_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cssh, Parameters.Empresa_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCotaVotante_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCotaVotante_cssh, Parameters.PorcCotaVotante_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesRepLegal_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesRepLegal_cssh, Parameters.CodPesRepLegal_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QualificacaoPesSped_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.QualificacaoPesSped_cssh, Parameters.QualificacaoPesSped_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraInsumo_cssh, Parameters.ObraInsumo_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemProcesso_cssh, Parameters.ItemProcesso_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPlanejado_cssh, Parameters.InsumoPlanejado_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Produto_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_cssh, Parameters.Produto_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_cssh, Parameters.Contrato_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_cssh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_cssh, Parameters.Item_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Comp_cssh() As WhereParameter
			Get
				' Last column of the TearOff; the cached properties below wrap each of these.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_cssh, Parameters.Comp_cssh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Back reference used to reach the owning entity's Query and QuerySource.
		''' </summary>
		Private _clause as WhereClause
	End Class
	
	''' <summary>
	''' The first read creates and registers the condition through TearOff. Later reads return the
	''' cached object and add nothing, until WhereClauseReset clears the cache.
	''' </summary>
	Public ReadOnly Property NumHist_cssh() As WhereParameter 
		Get
			If  _NumHist_cssh_W Is Nothing Then
				_NumHist_cssh_W = TearOff.NumHist_cssh
			End If
			Return _NumHist_cssh_W
		End Get
	End Property

	''' <summary>
	''' Same caching as NumHist_cssh for CodPes_cssh.
	''' </summary>
	Public ReadOnly Property CodPes_cssh() As WhereParameter 
		Get
			If  _CodPes_cssh_W Is Nothing Then
				_CodPes_cssh_W = TearOff.CodPes_cssh
			End If
			Return _CodPes_cssh_W
		End Get
	End Property

	Public ReadOnly Property PorcCota_cssh() As WhereParameter 
		Get
			If  _PorcCota_cssh_W Is Nothing Then
				_PorcCota_cssh_W = TearOff.PorcCota_cssh
			End If
			Return _PorcCota_cssh_W
		End Get
	End Property

	Public ReadOnly Property ValCota_cssh() As WhereParameter 
		Get
			If  _ValCota_cssh_W Is Nothing Then
				_ValCota_cssh_W = TearOff.ValCota_cssh
			End If
			Return _ValCota_cssh_W
		End Get
	End Property

	Public ReadOnly Property Empresa_cssh() As WhereParameter 
		Get
			If  _Empresa_cssh_W Is Nothing Then
				_Empresa_cssh_W = TearOff.Empresa_cssh
			End If
			Return _Empresa_cssh_W
		End Get
	End Property

	Public ReadOnly Property PorcCotaVotante_cssh() As WhereParameter 
		Get
			If  _PorcCotaVotante_cssh_W Is Nothing Then
				_PorcCotaVotante_cssh_W = TearOff.PorcCotaVotante_cssh
			End If
			Return _PorcCotaVotante_cssh_W
		End Get
	End Property

	Public ReadOnly Property CodPesRepLegal_cssh() As WhereParameter 
		Get
			If  _CodPesRepLegal_cssh_W Is Nothing Then
				_CodPesRepLegal_cssh_W = TearOff.CodPesRepLegal_cssh
			End If
			Return _CodPesRepLegal_cssh_W
		End Get
	End Property

	Public ReadOnly Property QualificacaoPesSped_cssh() As WhereParameter 
		Get
			If  _QualificacaoPesSped_cssh_W Is Nothing Then
				_QualificacaoPesSped_cssh_W = TearOff.QualificacaoPesSped_cssh
			End If
			Return _QualificacaoPesSped_cssh_W
		End Get
	End Property

	Public ReadOnly Property ObraInsumo_cssh() As WhereParameter 
		Get
			If  _ObraInsumo_cssh_W Is Nothing Then
				_ObraInsumo_cssh_W = TearOff.ObraInsumo_cssh
			End If
			Return _ObraInsumo_cssh_W
		End Get
	End Property

	Public ReadOnly Property ItemProcesso_cssh() As WhereParameter 
		Get
			If  _ItemProcesso_cssh_W Is Nothing Then
				_ItemProcesso_cssh_W = TearOff.ItemProcesso_cssh
			End If
			Return _ItemProcesso_cssh_W
		End Get
	End Property

	Public ReadOnly Property InsumoPlanejado_cssh() As WhereParameter 
		Get
			If  _InsumoPlanejado_cssh_W Is Nothing Then
				_InsumoPlanejado_cssh_W = TearOff.InsumoPlanejado_cssh
			End If
			Return _InsumoPlanejado_cssh_W
		End Get
	End Property

	Public ReadOnly Property Produto_cssh() As WhereParameter 
		Get
			If  _Produto_cssh_W Is Nothing Then
				_Produto_cssh_W = TearOff.Produto_cssh
			End If
			Return _Produto_cssh_W
		End Get
	End Property

	Public ReadOnly Property Contrato_cssh() As WhereParameter 
		Get
			If  _Contrato_cssh_W Is Nothing Then
				_Contrato_cssh_W = TearOff.Contrato_cssh
			End If
			Return _Contrato_cssh_W
		End Get
	End Property

	Public ReadOnly Property Item_cssh() As WhereParameter 
		Get
			If  _Item_cssh_W Is Nothing Then
				_Item_cssh_W = TearOff.Item_cssh
			End If
			Return _Item_cssh_W
		End Get
	End Property

	Public ReadOnly Property Comp_cssh() As WhereParameter 
		Get
			If  _Comp_cssh_W Is Nothing Then
				_Comp_cssh_W = TearOff.Comp_cssh
			End If
			Return _Comp_cssh_W
		End Get
	End Property


	''' <summary>
	''' Cached conditions, one per column, filled on first read and set back to Nothing by
	''' WhereClauseReset.
	''' </summary>
	Private _NumHist_cssh_W As WhereParameter = Nothing
	Private _CodPes_cssh_W As WhereParameter = Nothing
	Private _PorcCota_cssh_W As WhereParameter = Nothing
	Private _ValCota_cssh_W As WhereParameter = Nothing
	Private _Empresa_cssh_W As WhereParameter = Nothing
	Private _PorcCotaVotante_cssh_W As WhereParameter = Nothing
	Private _CodPesRepLegal_cssh_W As WhereParameter = Nothing
	Private _QualificacaoPesSped_cssh_W As WhereParameter = Nothing
	Private _ObraInsumo_cssh_W As WhereParameter = Nothing
	Private _ItemProcesso_cssh_W As WhereParameter = Nothing
	Private _InsumoPlanejado_cssh_W As WhereParameter = Nothing
	Private _Produto_cssh_W As WhereParameter = Nothing
	Private _Contrato_cssh_W As WhereParameter = Nothing
	Private _Item_cssh_W As WhereParameter = Nothing
	Private _Comp_cssh_W As WhereParameter = Nothing


		''' <summary>
		''' Both halves are needed. Clearing only the cache would leave the old conditions in the
		''' Query. Flushing only the Query would leave cached objects that are no longer registered,
		''' so the next read would return them without adding them back.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumHist_cssh_W = Nothing
		_CodPes_cssh_W = Nothing
		_PorcCota_cssh_W = Nothing
		_ValCota_cssh_W = Nothing
		_Empresa_cssh_W = Nothing
		_PorcCotaVotante_cssh_W = Nothing
		_CodPesRepLegal_cssh_W = Nothing
		_QualificacaoPesSped_cssh_W = Nothing
		_ObraInsumo_cssh_W = Nothing
		_ItemProcesso_cssh_W = Nothing
		_InsumoPlanejado_cssh_W = Nothing
		_Produto_cssh_W = Nothing
		_Contrato_cssh_W = Nothing
		_Item_cssh_W = Nothing
		_Comp_cssh_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

	''' <summary>
	''' The entity whose Query receives the conditions. It is set once by the constructor.
	''' </summary>
	Private _entity As BusinessEntity
   End Class

   ''' <summary>
   ''' Lazily created with Me as the entity, so every caller shares one WhereClause and its cached
   ''' conditions.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
       Get
           If _whereClause Is Nothing Then
               _whereClause = New WhereClause(Me)
           End If
           Return _whereClause
       End Get
   End Property

   Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
   ''' <summary>
   ''' Same design as WhereClause, but for aggregate parameters. These are registered through
   ''' AddAggregateParameter without a table name.
   ''' </summary>
   <ComVisible(False)> _
   Public Class AggregateClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' As with WhereClause, reading a TearOff property always builds and registers a new
	''' AggregateParameter.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter

       <ComVisible(False)> _
       Public Class TearOffAggregateParameter

           Public Sub New(ByVal clause As AggregateClause)
               Me._clause = clause
           End Sub
	

	Public ReadOnly Property NumHist_cssh() As AggregateParameter
		Get
			' Each read builds a new AggregateParameter from the column name and a fresh Parameter
			' and adds it to the Query.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_cssh, Parameters.NumHist_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodPes_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_cssh, Parameters.CodPes_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PorcCota_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCota_cssh, Parameters.PorcCota_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValCota_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCota_cssh, Parameters.ValCota_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cssh, Parameters.Empresa_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PorcCotaVotante_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCotaVotante_cssh, Parameters.PorcCotaVotante_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodPesRepLegal_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesRepLegal_cssh, Parameters.CodPesRepLegal_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property QualificacaoPesSped_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QualificacaoPesSped_cssh, Parameters.QualificacaoPesSped_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ObraInsumo_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraInsumo_cssh, Parameters.ObraInsumo_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ItemProcesso_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProcesso_cssh, Parameters.ItemProcesso_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property InsumoPlanejado_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPlanejado_cssh, Parameters.InsumoPlanejado_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Produto_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_cssh, Parameters.Produto_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Contrato_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_cssh, Parameters.Contrato_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Item_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_cssh, Parameters.Item_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Comp_cssh() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_cssh, Parameters.Comp_cssh)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
	
	''' <summary>
	''' The first read registers through TearOff, and later reads return the cached parameter until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property NumHist_cssh() As AggregateParameter 
		Get
			If _NumHist_cssh_W Is Nothing Then
				_NumHist_cssh_W = TearOff.NumHist_cssh
			End If
			Return _NumHist_cssh_W
		End Get
	End Property

	Public ReadOnly Property CodPes_cssh() As AggregateParameter 
		Get
			If _CodPes_cssh_W Is Nothing Then
				_CodPes_cssh_W = TearOff.CodPes_cssh
			End If
			Return _CodPes_cssh_W
		End Get
	End Property

	Public ReadOnly Property PorcCota_cssh() As AggregateParameter 
		Get
			If _PorcCota_cssh_W Is Nothing Then
				_PorcCota_cssh_W = TearOff.PorcCota_cssh
			End If
			Return _PorcCota_cssh_W
		End Get
	End Property

	Public ReadOnly Property ValCota_cssh() As AggregateParameter 
		Get
			If _ValCota_cssh_W Is Nothing Then
				_ValCota_cssh_W = TearOff.ValCota_cssh
			End If
			Return _ValCota_cssh_W
		End Get
	End Property

	Public ReadOnly Property Empresa_cssh() As AggregateParameter 
		Get
			If _Empresa_cssh_W Is Nothing Then
				_Empresa_cssh_W = TearOff.Empresa_cssh
			End If
			Return _Empresa_cssh_W
		End Get
	End Property

	Public ReadOnly Property PorcCotaVotante_cssh() As AggregateParameter 
		Get
			If _PorcCotaVotante_cssh_W Is Nothing Then
				_PorcCotaVotante_cssh_W = TearOff.PorcCotaVotante_cssh
			End If
			Return _PorcCotaVotante_cssh_W
		End Get
	End Property

	Public ReadOnly Property CodPesRepLegal_cssh() As AggregateParameter 
		Get
			If _CodPesRepLegal_cssh_W Is Nothing Then
				_CodPesRepLegal_cssh_W = TearOff.CodPesRepLegal_cssh
			End If
			Return _CodPesRepLegal_cssh_W
		End Get
	End Property

	Public ReadOnly Property QualificacaoPesSped_cssh() As AggregateParameter 
		Get
			If _QualificacaoPesSped_cssh_W Is Nothing Then
				_QualificacaoPesSped_cssh_W = TearOff.QualificacaoPesSped_cssh
			End If
			Return _QualificacaoPesSped_cssh_W
		End Get
	End Property

	Public ReadOnly Property ObraInsumo_cssh() As AggregateParameter 
		Get
			If _ObraInsumo_cssh_W Is Nothing Then
				_ObraInsumo_cssh_W = TearOff.ObraInsumo_cssh
			End If
			Return _ObraInsumo_cssh_W
		End Get
	End Property

	Public ReadOnly Property ItemProcesso_cssh() As AggregateParameter 
		Get
			If _ItemProcesso_cssh_W Is Nothing Then
				_ItemProcesso_cssh_W = TearOff.ItemProcesso_cssh
			End If
			Return _ItemProcesso_cssh_W
		End Get
	End Property

	Public ReadOnly Property InsumoPlanejado_cssh() As AggregateParameter 
		Get
			If _InsumoPlanejado_cssh_W Is Nothing Then
				_InsumoPlanejado_cssh_W = TearOff.InsumoPlanejado_cssh
			End If
			Return _InsumoPlanejado_cssh_W
		End Get
	End Property

	Public ReadOnly Property Produto_cssh() As AggregateParameter 
		Get
			If _Produto_cssh_W Is Nothing Then
				_Produto_cssh_W = TearOff.Produto_cssh
			End If
			Return _Produto_cssh_W
		End Get
	End Property

	Public ReadOnly Property Contrato_cssh() As AggregateParameter 
		Get
			If _Contrato_cssh_W Is Nothing Then
				_Contrato_cssh_W = TearOff.Contrato_cssh
			End If
			Return _Contrato_cssh_W
		End Get
	End Property

	Public ReadOnly Property Item_cssh() As AggregateParameter 
		Get
			If _Item_cssh_W Is Nothing Then
				_Item_cssh_W = TearOff.Item_cssh
			End If
			Return _Item_cssh_W
		End Get
	End Property

	Public ReadOnly Property Comp_cssh() As AggregateParameter 
		Get
			If _Comp_cssh_W Is Nothing Then
				_Comp_cssh_W = TearOff.Comp_cssh
			End If
			Return _Comp_cssh_W
		End Get
	End Property


	''' <summary>
	''' Cached aggregate parameters, one per column, cleared by AggregateClauseReset.
	''' </summary>
	Private _NumHist_cssh_W As AggregateParameter = Nothing
	Private _CodPes_cssh_W As AggregateParameter = Nothing
	Private _PorcCota_cssh_W As AggregateParameter = Nothing
	Private _ValCota_cssh_W As AggregateParameter = Nothing
	Private _Empresa_cssh_W As AggregateParameter = Nothing
	Private _PorcCotaVotante_cssh_W As AggregateParameter = Nothing
	Private _CodPesRepLegal_cssh_W As AggregateParameter = Nothing
	Private _QualificacaoPesSped_cssh_W As AggregateParameter = Nothing
	Private _ObraInsumo_cssh_W As AggregateParameter = Nothing
	Private _ItemProcesso_cssh_W As AggregateParameter = Nothing
	Private _InsumoPlanejado_cssh_W As AggregateParameter = Nothing
	Private _Produto_cssh_W As AggregateParameter = Nothing
	Private _Contrato_cssh_W As AggregateParameter = Nothing
	Private _Item_cssh_W As AggregateParameter = Nothing
	Private _Comp_cssh_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the cache and flushes the Query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

	_NumHist_cssh_W = Nothing
	_CodPes_cssh_W = Nothing
	_PorcCota_cssh_W = Nothing
	_ValCota_cssh_W = Nothing
	_Empresa_cssh_W = Nothing
	_PorcCotaVotante_cssh_W = Nothing
	_CodPesRepLegal_cssh_W = Nothing
	_QualificacaoPesSped_cssh_W = Nothing
	_ObraInsumo_cssh_W = Nothing
	_ItemProcesso_cssh_W = Nothing
	_InsumoPlanejado_cssh_W = Nothing
	_Produto_cssh_W = Nothing
	_Contrato_cssh_W = Nothing
	_Item_cssh_W = Nothing
	_Comp_cssh_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	Private _entity As BusinessEntity
   End Class

   ''' <summary>
   ''' Lazily created, with one shared AggregateClause per entity.
   ''' </summary>
   Public ReadOnly Property Aggregate() As AggregateClause
       Get
           If _aggregateClause Is Nothing Then
               _aggregateClause = New AggregateClause(Me)
           End If
           Return _aggregateClause
       End Get
   End Property

   Private _aggregateClause As AggregateClause = Nothing
#End Region	

''' <summary>
''' Builds the INSERT text from the parameters that CreateParameters appends. Each parameter name,
''' stripped of "@" and bracketed, becomes a column, and each adds one "?" marker, so the column
''' list and the values follow CreateParameters order.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command
	
	Dim cmd As Command = New CommandClass
	Dim params As StringBuilder = New StringBuilder
	Dim values As StringBuilder = New StringBuilder
	cmd.CommandType = CommandTypeEnum.adCmdText
	
	CreateParameters(cmd)

	' With the fifteen parameters from CreateParameters, params becomes
	' "[NumHist_cssh],[CodPes_cssh],...,[Comp_cssh]," and values becomes fifteen "?," pairs.
	For Each param As Parameter In cmd.Parameters
		params.Append("[")
		params.Append(param.Name.Replace("@",""))
		params.Append("],")
		values.Append("?,")
	Next

	' ToString(0, Length - 1) drops the trailing comma from each list. This relies on at least one
	' parameter being appended; with none, the length would be -1 and ToString would throw.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
							Me.QuerySource, _
							params.ToString(0, params.Length - 1), _
							values.ToString(0, values.Length - 1))

	return cmd
	
End Function

''' <summary>
''' Uses the same parameter set as INSERT, but the UPDATE text is produced by the base class's
''' GetSQLUpdate from those parameters.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
	Dim cmd As Command = New CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
	return cmd
End Function
 
''' <summary>
''' Appends only the key parameters, in the order CodPes, Empresa, NumHist, which matches
''' GetPrimaryKeyFields and LoadByPrimaryKey.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command
	Dim whereClausule As StringBuilder = new StringBuilder
	Dim cmd As Command = New CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText
	cmd.Parameters.Append(Parameters.CodPes_cssh)
	cmd.Parameters.Append(Parameters.Empresa_cssh)
	cmd.Parameters.Append(Parameters.NumHist_cssh)
	' The parameter declarations for the command come first, then the DELETE filtered by the base
	' class's primary-key condition.
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
	Return cmd
	 
End Function

''' <summary>
''' The order of these appends sets the column order of the INSERT and the order of its "?" markers.
''' Adding or moving a column here changes both.
''' </summary>
Private Sub CreateParameters(ByVal cmd as Command ) 

	cmd.Parameters.Append(Parameters.NumHist_cssh)

	cmd.Parameters.Append(Parameters.CodPes_cssh)

	cmd.Parameters.Append(Parameters.PorcCota_cssh)

	cmd.Parameters.Append(Parameters.ValCota_cssh)

	cmd.Parameters.Append(Parameters.Empresa_cssh)

	cmd.Parameters.Append(Parameters.PorcCotaVotante_cssh)

	cmd.Parameters.Append(Parameters.CodPesRepLegal_cssh)

	cmd.Parameters.Append(Parameters.QualificacaoPesSped_cssh)

	cmd.Parameters.Append(Parameters.ObraInsumo_cssh)

	cmd.Parameters.Append(Parameters.ItemProcesso_cssh)

	cmd.Parameters.Append(Parameters.InsumoPlanejado_cssh)

	cmd.Parameters.Append(Parameters.Produto_cssh)

	cmd.Parameters.Append(Parameters.Contrato_cssh)

	cmd.Parameters.Append(Parameters.Item_cssh)

	cmd.Parameters.Append(Parameters.Comp_cssh)


End Sub

''' <summary>
 ''' Gets the name of the Primary Key fields
 ''' </summary>
 ''' <returns>string array of the Primary Key fields</returns>
Protected Overrides Function GetPrimaryKeyFields() As String()
	' The key columns in this order are matched by the appends in LoadByPrimaryKey and
	' GetDeleteCommand.
	return New String() {"CodPes_cssh", "Empresa_cssh", "NumHist_cssh"}
End Function

#Region "Parameters"
	''' <summary>
	''' Each shared property builds a new Parameter on every read, so two commands or clauses never
	''' hold the same Parameter object.
	''' </summary>
	<ComVisible(False)> _
 Public class Parameters 
 
		Public Shared ReadOnly Property NumHist_cssh() As Parameter
			Get
				' Integer columns are declared with SqlDbType and size 0, while the Double columns
				' use DataTypeEnum.adDouble with two extra numeric arguments, so two
				' CriaADODBAParameter overloads are in use.
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumHist_cssh", SqlDbType.Int, 0)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@CodPes_cssh", SqlDbType.Int, 0)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property PorcCota_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@PorcCota_cssh", DataTypeEnum.adDouble, 18, 15)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property ValCota_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValCota_cssh", DataTypeEnum.adDouble, 18, 6)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Empresa_cssh", SqlDbType.SmallInt, 0)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property PorcCotaVotante_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@PorcCotaVotante_cssh", DataTypeEnum.adDouble, 18, 15)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property CodPesRepLegal_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@CodPesRepLegal_cssh", SqlDbType.Int, 0)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property QualificacaoPesSped_cssh() As Parameter
			Get
				' VarChar parameters carry their column length: 5 here and for ObraInsumo_cssh, 10
				' for ItemProcesso_cssh and InsumoPlanejado_cssh, 20 for Item_cssh and Comp_cssh.
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@QualificacaoPesSped_cssh", SqlDbType.VarChar, 5)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property ObraInsumo_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@ObraInsumo_cssh", SqlDbType.VarChar, 5)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property ItemProcesso_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@ItemProcesso_cssh", SqlDbType.VarChar, 10)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property InsumoPlanejado_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@InsumoPlanejado_cssh", SqlDbType.VarChar, 10)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property Produto_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Produto_cssh", SqlDbType.Int, 0)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Contrato_cssh", SqlDbType.Int, 0)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property Item_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Item_cssh", SqlDbType.VarChar, 20)			
				return param
			End Get
		End Property

		Public Shared ReadOnly Property Comp_cssh() As Parameter
			Get
				Dim param As Parameter = UAUADODBUtil.CriaADODBAParameter("@Comp_cssh", SqlDbType.VarChar, 20)			
				return param
			End Get
		End Property

End Class

#End Region	

#Region "ColumnNames  class (early bound)"
	''' <summary>
	''' Compile-time constants used by the typed properties, the s_ properties, and the where,
	''' aggregate and join clauses. Renaming a column means changing it here and in
	''' ContratoSocialSocioHistoricoColumnNames.
	''' </summary>
	<ComVisible(False)> _
Public Class ColumnNames
  
	Public Const NumHist_cssh As String = "NumHist_cssh"
	Public Const CodPes_cssh As String = "CodPes_cssh"
	Public Const PorcCota_cssh As String = "PorcCota_cssh"
	Public Const ValCota_cssh As String = "ValCota_cssh"
	Public Const Empresa_cssh As String = "Empresa_cssh"
	Public Const PorcCotaVotante_cssh As String = "PorcCotaVotante_cssh"
	Public Const CodPesRepLegal_cssh As String = "CodPesRepLegal_cssh"
	Public Const QualificacaoPesSped_cssh As String = "QualificacaoPesSped_cssh"
	Public Const ObraInsumo_cssh As String = "ObraInsumo_cssh"
	Public Const ItemProcesso_cssh As String = "ItemProcesso_cssh"
	Public Const InsumoPlanejado_cssh As String = "InsumoPlanejado_cssh"
	Public Const Produto_cssh As String = "Produto_cssh"
	Public Const Contrato_cssh As String = "Contrato_cssh"
	Public Const Item_cssh As String = "Item_cssh"
	Public Const Comp_cssh As String = "Comp_cssh"

End Class
#End Region	

#Region "ColumnNames class (late bound)"
 ''' <summary>
 ''' Holds the Column Names of the Table for COM clients.
 ''' </summary>
 <ComClass()> _
 Public Class ContratoSocialSocioHistoricoColumnNames

	''' <summary>
	''' The same names as the ColumnNames constants, exposed as instance properties that COM clients
	''' reach through ColumnNamesCOM. Both lists must be kept in step.
	''' </summary>
	Public ReadOnly Property NumHist_cssh() As String
		Get
			Return "NumHist_cssh"
		End Get
	End Property

	Public ReadOnly Property CodPes_cssh() As String
		Get
			Return "CodPes_cssh"
		End Get
	End Property

	Public ReadOnly Property PorcCota_cssh() As String
		Get
			Return "PorcCota_cssh"
		End Get
	End Property

	Public ReadOnly Property ValCota_cssh() As String
		Get
			Return "ValCota_cssh"
		End Get
	End Property

	Public ReadOnly Property Empresa_cssh() As String
		Get
			Return "Empresa_cssh"
		End Get
	End Property

	Public ReadOnly Property PorcCotaVotante_cssh() As String
		Get
			Return "PorcCotaVotante_cssh"
		End Get
	End Property

	Public ReadOnly Property CodPesRepLegal_cssh() As String
		Get
			Return "CodPesRepLegal_cssh"
		End Get
	End Property

	Public ReadOnly Property QualificacaoPesSped_cssh() As String
		Get
			Return "QualificacaoPesSped_cssh"
		End Get
	End Property

	Public ReadOnly Property ObraInsumo_cssh() As String
		Get
			Return "ObraInsumo_cssh"
		End Get
	End Property

	Public ReadOnly Property ItemProcesso_cssh() As String
		Get
			Return "ItemProcesso_cssh"
		End Get
	End Property

	Public ReadOnly Property InsumoPlanejado_cssh() As String
		Get
			Return "InsumoPlanejado_cssh"
		End Get
	End Property

	Public ReadOnly Property Produto_cssh() As String
		Get
			Return "Produto_cssh"
		End Get
	End Property

	Public ReadOnly Property Contrato_cssh() As String
		Get
			Return "Contrato_cssh"
		End Get
	End Property

	Public ReadOnly Property Item_cssh() As String
		Get
			Return "Item_cssh"
		End Get
	End Property

	Public ReadOnly Property Comp_cssh() As String
		Get
			Return "Comp_cssh"
		End Get
	End Property

End Class

#End Region

#Region "Helper Methods"

''' <summary>
''' Moves the cursor to the given position.
''' </summary>
''' <param name="Index">The new position of the cursor.</param>
Public Sub Item(ByVal Index As Integer)
	Dim i As Integer		
	' An index at or past the end moves forward from the first row RowCount - 1 times,
	' which leaves the cursor on the last row. For example, with RowCount 3 and Index 5,
	' two moves are made. With no rows, Index 0 takes this branch and only rewinds.
	If Index >= MyBase.RowCount Then
		MyBase.Rewind() 
		' RowCount - 2 as the upper bound gives RowCount - 1 moves, ending on the last row.
		For i = 0 To MyBase.RowCount - 2
			MyBase.MoveNext() ' MoveTo
		Next
	ElseIf Index <= 0 Then
		' A negative index is treated like 0 and leaves the cursor on the first row.
		MyBase.Rewind() ' First
	Else
		MyBase.Rewind() ' First
		' Index moves from the first row reach the zero-based position Index. For example, with
		' Index 2 the loop runs for i = 0 and 1, landing on the third row.
		For i = 0 To Index - 1
			MyBase.MoveNext() ' MoveTo
		Next
	End If		
End Sub
	
#End Region

#Region "*** Extras ***"

	''' <summary>
	''' One JoinsProxy per entity, created by the Joins property and shared with the Query.
	''' </summary>
	Private _joins as JoinsProxy
	
	''' <summary>
	''' Returns instance of class Joins and populates Query.JoinParameters.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' On the first read the proxy is created and handed to Query.SetJoins, so the Query
			' and this property share the same list. Later reads return that same instance.
			If _joins is Nothing Then
				_joins = new JoinsProxy()
				Query.SetJoins( _joins )
			End If

			Return _joins
		End Get
	End Property	

	''' <summary>
	''' Wraps one JoinParameter, such as an entry of the joins list. It caches one JoinCondition per
	''' column and adds result columns or join conditions to the wrapped parameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Private _NumHist_cssh_J As JoinCondition = Nothing
		Private _CodPes_cssh_J As JoinCondition = Nothing
		Private _PorcCota_cssh_J As JoinCondition = Nothing
		Private _ValCota_cssh_J As JoinCondition = Nothing
		Private _Empresa_cssh_J As JoinCondition = Nothing
		Private _PorcCotaVotante_cssh_J As JoinCondition = Nothing
		Private _CodPesRepLegal_cssh_J As JoinCondition = Nothing
		Private _QualificacaoPesSped_cssh_J As JoinCondition = Nothing
		Private _ObraInsumo_cssh_J As JoinCondition = Nothing
		Private _ItemProcesso_cssh_J As JoinCondition = Nothing
		Private _InsumoPlanejado_cssh_J As JoinCondition = Nothing
		Private _Produto_cssh_J As JoinCondition = Nothing
		Private _Contrato_cssh_J As JoinCondition = Nothing
		Private _Item_cssh_J As JoinCondition = Nothing
		Private _Comp_cssh_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The wrapper keeps no state beyond its cache. The conditions themselves live in the
		''' JoinParameter's JoinConditions dictionary.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first use. It looks up or creates conditions directly in the wrapped
		''' JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears both the dictionary and the cached conditions. Leaving either one set would make
		''' the column properties return conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumHist_cssh_J = Nothing
			_CodPes_cssh_J = Nothing
			_PorcCota_cssh_J = Nothing
			_ValCota_cssh_J = Nothing
			_Empresa_cssh_J = Nothing
			_PorcCotaVotante_cssh_J = Nothing
			_CodPesRepLegal_cssh_J = Nothing
			_QualificacaoPesSped_cssh_J = Nothing
			_ObraInsumo_cssh_J = Nothing
			_ItemProcesso_cssh_J = Nothing
			_InsumoPlanejado_cssh_J = Nothing
			_Produto_cssh_J = Nothing
			_Contrato_cssh_J = Nothing
			_Item_cssh_J = Nothing
			_Comp_cssh_J = Nothing
		End Sub

		''' <summary>
		''' The key is the parameter name without "@". When FromJoinClause is given, the key is
		''' qualified by that clause's alias; for example, alias "s" with Parameters.CodPes_cssh
		''' gives "[s].[CodPes_cssh]".
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			' A key already in JoinConditions returns the existing condition, so repeated calls
			' for one column do not duplicate it. In that case the Operand argument is ignored.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				' Only a newly created condition takes the Operand passed in. It is stored in the
				' dictionary through AddJoinCondition before being returned.
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		''' <summary>
		''' Cached per wrapper. A wrapper obtained again from JoinsProxy starts with an empty cache,
		''' but TearOff will then find the condition already present in JoinConditions.
		''' </summary>
		Public ReadOnly Property NumHist_cssh() As JoinCondition
			Get
				If _NumHist_cssh_J Is Nothing Then
					_NumHist_cssh_J = TearOff.NumHist_cssh
				End If
				Return _NumHist_cssh_J
			End Get
		End Property

		Public ReadOnly Property CodPes_cssh() As JoinCondition
			Get
				If _CodPes_cssh_J Is Nothing Then
					_CodPes_cssh_J = TearOff.CodPes_cssh
				End If
				Return _CodPes_cssh_J
			End Get
		End Property

		Public ReadOnly Property PorcCota_cssh() As JoinCondition
			Get
				If _PorcCota_cssh_J Is Nothing Then
					_PorcCota_cssh_J = TearOff.PorcCota_cssh
				End If
				Return _PorcCota_cssh_J
			End Get
		End Property

		Public ReadOnly Property ValCota_cssh() As JoinCondition
			Get
				If _ValCota_cssh_J Is Nothing Then
					_ValCota_cssh_J = TearOff.ValCota_cssh
				End If
				Return _ValCota_cssh_J
			End Get
		End Property

		Public ReadOnly Property Empresa_cssh() As JoinCondition
			Get
				If _Empresa_cssh_J Is Nothing Then
					_Empresa_cssh_J = TearOff.Empresa_cssh
				End If
				Return _Empresa_cssh_J
			End Get
		End Property

		Public ReadOnly Property PorcCotaVotante_cssh() As JoinCondition
			Get
				If _PorcCotaVotante_cssh_J Is Nothing Then
					_PorcCotaVotante_cssh_J = TearOff.PorcCotaVotante_cssh
				End If
				Return _PorcCotaVotante_cssh_J
			End Get
		End Property

		Public ReadOnly Property CodPesRepLegal_cssh() As JoinCondition
			Get
				If _CodPesRepLegal_cssh_J Is Nothing Then
					_CodPesRepLegal_cssh_J = TearOff.CodPesRepLegal_cssh
				End If
				Return _CodPesRepLegal_cssh_J
			End Get
		End Property

		Public ReadOnly Property QualificacaoPesSped_cssh() As JoinCondition
			Get
				If _QualificacaoPesSped_cssh_J Is Nothing Then
					_QualificacaoPesSped_cssh_J = TearOff.QualificacaoPesSped_cssh
				End If
				Return _QualificacaoPesSped_cssh_J
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_cssh() As JoinCondition
			Get
				If _ObraInsumo_cssh_J Is Nothing Then
					_ObraInsumo_cssh_J = TearOff.ObraInsumo_cssh
				End If
				Return _ObraInsumo_cssh_J
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_cssh() As JoinCondition
			Get
				If _ItemProcesso_cssh_J Is Nothing Then
					_ItemProcesso_cssh_J = TearOff.ItemProcesso_cssh
				End If
				Return _ItemProcesso_cssh_J
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_cssh() As JoinCondition
			Get
				If _InsumoPlanejado_cssh_J Is Nothing Then
					_InsumoPlanejado_cssh_J = TearOff.InsumoPlanejado_cssh
				End If
				Return _InsumoPlanejado_cssh_J
			End Get
		End Property

		Public ReadOnly Property Produto_cssh() As JoinCondition
			Get
				If _Produto_cssh_J Is Nothing Then
					_Produto_cssh_J = TearOff.Produto_cssh
				End If
				Return _Produto_cssh_J
			End Get
		End Property

		Public ReadOnly Property Contrato_cssh() As JoinCondition
			Get
				If _Contrato_cssh_J Is Nothing Then
					_Contrato_cssh_J = TearOff.Contrato_cssh
				End If
				Return _Contrato_cssh_J
			End Get
		End Property

		Public ReadOnly Property Item_cssh() As JoinCondition
			Get
				If _Item_cssh_J Is Nothing Then
					_Item_cssh_J = TearOff.Item_cssh
				End If
				Return _Item_cssh_J
			End Get
		End Property

		Public ReadOnly Property Comp_cssh() As JoinCondition
			Get
				If _Comp_cssh_J Is Nothing Then
					_Comp_cssh_J = TearOff.Comp_cssh
				End If
				Return _Comp_cssh_J
			End Get
		End Property

		''' <summary>
		''' Looks up or creates one condition per column in the JoinParameter, keyed by the bare
		''' column name. New conditions carry the literal table name "ContratoSocialSocioHistorico"
		''' rather than QuerySource.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumHist_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					' The lookup before creation means reading the same column twice yields one
					' condition; for example, two reads of NumHist_cssh both return the entry
					' stored under "NumHist_cssh".
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumHist_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.NumHist_cssh)
					Else
						' Every new condition starts with Equal, an empty third argument and a
						' fresh Parameter, matching the defaults of AddJoinCondition.
						condition = New JoinCondition(ColumnNames.NumHist_cssh, Parameters.NumHist_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodPes_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.CodPes_cssh)
					Else
						' Same lookup-or-create step as NumHist_cssh for CodPes_cssh.
						condition = New JoinCondition(ColumnNames.CodPes_cssh, Parameters.CodPes_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property PorcCota_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcCota_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.PorcCota_cssh)
					Else
						condition = New JoinCondition(ColumnNames.PorcCota_cssh, Parameters.PorcCota_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ValCota_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValCota_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.ValCota_cssh)
					Else
						condition = New JoinCondition(ColumnNames.ValCota_cssh, Parameters.ValCota_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Empresa_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.Empresa_cssh)
					Else
						condition = New JoinCondition(ColumnNames.Empresa_cssh, Parameters.Empresa_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property PorcCotaVotante_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcCotaVotante_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.PorcCotaVotante_cssh)
					Else
						condition = New JoinCondition(ColumnNames.PorcCotaVotante_cssh, Parameters.PorcCotaVotante_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodPesRepLegal_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesRepLegal_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.CodPesRepLegal_cssh)
					Else
						condition = New JoinCondition(ColumnNames.CodPesRepLegal_cssh, Parameters.CodPesRepLegal_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property QualificacaoPesSped_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.QualificacaoPesSped_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.QualificacaoPesSped_cssh)
					Else
						condition = New JoinCondition(ColumnNames.QualificacaoPesSped_cssh, Parameters.QualificacaoPesSped_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ObraInsumo_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ObraInsumo_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.ObraInsumo_cssh)
					Else
						condition = New JoinCondition(ColumnNames.ObraInsumo_cssh, Parameters.ObraInsumo_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ItemProcesso_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ItemProcesso_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.ItemProcesso_cssh)
					Else
						condition = New JoinCondition(ColumnNames.ItemProcesso_cssh, Parameters.ItemProcesso_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property InsumoPlanejado_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.InsumoPlanejado_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.InsumoPlanejado_cssh)
					Else
						condition = New JoinCondition(ColumnNames.InsumoPlanejado_cssh, Parameters.InsumoPlanejado_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Produto_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Produto_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.Produto_cssh)
					Else
						condition = New JoinCondition(ColumnNames.Produto_cssh, Parameters.Produto_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Contrato_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.Contrato_cssh)
					Else
						condition = New JoinCondition(ColumnNames.Contrato_cssh, Parameters.Contrato_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Item_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Item_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.Item_cssh)
					Else
						condition = New JoinCondition(ColumnNames.Item_cssh, Parameters.Item_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Comp_cssh() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Comp_cssh) Then
						condition = _clause.JoinConditions(ColumnNames.Comp_cssh)
					Else
						' Last column. All fifteen TearOff properties use this same
						' lookup-or-create step.
						condition = New JoinCondition(ColumnNames.Comp_cssh, Parameters.Comp_cssh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioHistorico")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

		End Class
	End Class

	''' <summary>
	''' A list of join parameters keyed by alias. The indexer wraps the stored JoinParameter in a
	''' new JoinClause on each access.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				' An unknown alias returns Nothing rather than throwing, so callers must check the
				' result before using it.
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper on every access means JoinClause caches are not shared between
					' reads. The conditions persist in the underlying JoinParameter.
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class
#End Region

 End Class

#End If
