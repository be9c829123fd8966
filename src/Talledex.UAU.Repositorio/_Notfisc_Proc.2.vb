' Maps rows of the Notfisc_Proc table onto an entity whose base class holds the loaded row set.
' The constructor fixes QuerySource, which LoadByPrimaryKey uses as the bracketed table name, and
' the load methods fill the set through the base LoadFromSql. The typed properties hand GetField
' both their MyFields slot and their column name, then read or write through the base typed
' accessors. The s_ properties add string conversion and null handling on top of the typed
' properties. Parameters, ColumnNames and Notfisc_ProcColumnNames supply the per-column parameter
' objects and column names that the rest of the class builds queries and commands from.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Data
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _Notfisc_Proc

''' <summary>
''' One MyFields per instance, so each entity keeps its own Field slots for the six columns.
''' </summary>
Private fields As MyFields = New MyFields
''' <summary>
''' Stays Nothing until ColumnNamesCOM is first called.
''' </summary>
Private _ColumnNamesCOM As Notfisc_ProcColumnNames

#Region "Construtor"

       Public Sub New()
           MyBase.New()
           ' QuerySource has to be set here, because LoadByPrimaryKey and the insert and delete
           ' commands put it into SQL text as the bracketed table name.
           Me.QuerySource = "Notfisc_Proc"
       End Sub

#End Region

#Region "LoadAll"
   ''' <summary>Carrega todos os dados da tabela.</summary>
   Public Function LoadAll() As Boolean
       Dim where As System.Collections.Specialized.ListDictionary = Nothing

       ' No parameter list is passed, so the rows loaded are whatever the base SelectSQL returns,
       ' with no filter added here.
       Return MyBase.LoadFromSql(MyBase.SelectSQL)

   End Function
#End Region

#Region "LoadByPrimaryKey"
   ''' <summary>Carrega os dados pela PrimaryKey(s).</summary>
   Public Overridable Function LoadByPrimaryKey( _
               ByVal Empresa_proc As Short, _
               ByVal NumNfe_Proc As Int32, _
               ByVal NumParc_Proc As Short, _
               ByVal Num_Proc As Int32, _
               ByVal Obra_Proc As String _
       ) As Boolean
       ' The dictionary is keyed by parameter objects taken from Parameters, with each argument as
       ' the value, and LoadFromSql receives it together with the query text.
       Dim where As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
       Dim whereClause As String = ""
	
	where.Add(_Notfisc_Proc.Parameters.Empresa_proc, Empresa_proc)
	where.Add(_Notfisc_Proc.Parameters.Num_Proc, Num_Proc)
	where.Add(_Notfisc_Proc.Parameters.NumParc_Proc, NumParc_Proc)
	where.Add(_Notfisc_Proc.Parameters.Obra_Proc, Obra_Proc)
	where.Add(_Notfisc_Proc.Parameters.NumNfe_Proc, NumNfe_Proc)
	' The query text starts with whatever CriaDeclaracaoParametros builds from the dictionary, and
	' only then the SELECT. For arguments (1, 10, 2, 5, "AB"), that prefix is followed by SELECT *
	' FROM [Notfisc_Proc] WHERE and the base primary-key condition.
	Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(where) 
	query &= "SELECT * FROM [" & Me.QuerySource & "] WHERE "
	' The WHERE text comes from the base class; GetPrimaryKeyFields in this class lists the same
	' five key columns that were added to the dictionary above.
	whereClause = MyBase.GetWherePrimaryKey()
	query &= whereClause
       Return MyBase.LoadFromSql(query, where)
   End Function

#End Region

#Region "ColumnNames"
   Public Function ColumnNamesCOM() As Notfisc_ProcColumnNames
	' Created on the first call and reused after that, so every caller on this instance shares one
	' Notfisc_ProcColumnNames.
	If _ColumnNamesCOM Is Nothing Then
		_ColumnNamesCOM = New Notfisc_ProcColumnNames
	End If			
	Return _ColumnNamesCOM
End Function
#End Region

#Region "Access Properties ou Campos"
   ''' <summary>Referência a coluna Empresa_proc	</summary>	
 	Public Overridable Property Empresa_proc() As Short 
	Get
		' Reads through the base GetShort on the field that GetField resolves from the MyFields
		' slot and the column name; the setter writes back through SetShort with the same two
		' arguments.
		Return MyBase.GetShort(Me.GetField(fields.Empresa_proc, ColumnNames.Empresa_proc))
	End Get	

	Set(ByVal Value As Short)		
		MyBase.SetShort(Me.GetField(fields.Empresa_proc, ColumnNames.Empresa_proc), Value)
	End Set		
End Property

   ''' <summary>Referência a coluna Num_Proc	</summary>	
 	Public Overridable Property Num_Proc() As Int32 
	Get
		Return MyBase.GetInteger(Me.GetField(fields.Num_Proc, ColumnNames.Num_Proc))
	End Get	

	Set(ByVal Value As Int32)		
		MyBase.SetInteger(Me.GetField(fields.Num_Proc, ColumnNames.Num_Proc), Value)
	End Set		
End Property

   ''' <summary>Referência a coluna NumParc_Proc	</summary>	
 	Public Overridable Property NumParc_Proc() As Short 
	Get
		Return MyBase.GetShort(Me.GetField(fields.NumParc_Proc, ColumnNames.NumParc_Proc))
	End Get	

	Set(ByVal Value As Short)		
		MyBase.SetShort(Me.GetField(fields.NumParc_Proc, ColumnNames.NumParc_Proc), Value)
	End Set		
End Property

   ''' <summary>Referência a coluna Obra_Proc	</summary>	
 	Public Overridable Property Obra_Proc() As String 
	Get
		Return MyBase.GetString(Me.GetField(fields.Obra_Proc, ColumnNames.Obra_Proc))
	End Get	

	Set(ByVal Value As String)		
		MyBase.SetString(Me.GetField(fields.Obra_Proc, ColumnNames.Obra_Proc), Value)
	End Set		
End Property

   ''' <summary>Referência a coluna NumNfe_Proc	</summary>	
 	Public Overridable Property NumNfe_Proc() As Int32 
	Get
		Return MyBase.GetInteger(Me.GetField(fields.NumNfe_Proc, ColumnNames.NumNfe_Proc))
	End Get	

	Set(ByVal Value As Int32)		
		MyBase.SetInteger(Me.GetField(fields.NumNfe_Proc, ColumnNames.NumNfe_Proc), Value)
	End Set		
End Property

   ''' <summary>Referência a coluna PorcentParcela_proc	</summary>	
 	Public Overridable Property PorcentParcela_proc() As Double 
	Get
		' PorcentParcela_proc is the only one of the six columns that is not part of the primary
		' key, and the only Double.
		Return MyBase.GetDouble(Me.GetField(fields.PorcentParcela_proc, ColumnNames.PorcentParcela_proc))
	End Get	

	Set(ByVal Value As Double)		
		MyBase.SetDouble(Me.GetField(fields.PorcentParcela_proc, ColumnNames.PorcentParcela_proc), Value)
	End Set		
End Property

 	Public Overridable Property s_Empresa_proc() As String
	Get			
		' A null column is reported as an empty string, so GetShortAsString is only reached for
		' non-null values.
		If Me.IsColumnNull(ColumnNames.Empresa_proc) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_proc, ColumnNames.Empresa_proc))
		End If				
	End Get
	Set(ByVal Value As String)
		' An empty string and null are treated as the same here. Assigning "" marks the column
		' null, and any other text goes through SetShortAsString and the typed Empresa_proc
		' setter, so setting s_Empresa_proc to "" and reading it back gives "".
		If String.Empty = Value Then		
			Me.SetColumnNull(ColumnNames.Empresa_proc)
		Else
			Me.Empresa_proc = MyBase.SetShortAsString(Value)
		End If
	End Set
End Property	

 	Public Overridable Property s_Num_Proc() As String
	Get			
		If Me.IsColumnNull(ColumnNames.Num_Proc) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_Proc, ColumnNames.Num_Proc))
		End If				
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then		
			Me.SetColumnNull(ColumnNames.Num_Proc)
		Else
			Me.Num_Proc = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property	

 	Public Overridable Property s_NumParc_Proc() As String
	Get			
		If Me.IsColumnNull(ColumnNames.NumParc_Proc) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(Me.GetField(fields.NumParc_Proc, ColumnNames.NumParc_Proc))
		End If				
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then		
			Me.SetColumnNull(ColumnNames.NumParc_Proc)
		Else
			Me.NumParc_Proc = MyBase.SetShortAsString(Value)
		End If
	End Set
End Property	

 	Public Overridable Property s_Obra_Proc() As String
	Get			
		If Me.IsColumnNull(ColumnNames.Obra_Proc) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(Me.GetField(fields.Obra_Proc, ColumnNames.Obra_Proc))
		End If				
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then		
			Me.SetColumnNull(ColumnNames.Obra_Proc)
		Else
			' For Obra_Proc the round trip is string to string, but an empty value still becomes a
			' column null rather than stored empty text.
			Me.Obra_Proc = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property	

 	Public Overridable Property s_NumNfe_Proc() As String
	Get			
		If Me.IsColumnNull(ColumnNames.NumNfe_Proc) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumNfe_Proc, ColumnNames.NumNfe_Proc))
		End If				
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then		
			Me.SetColumnNull(ColumnNames.NumNfe_Proc)
		Else
			Me.NumNfe_Proc = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property	

 	Public Overridable Property s_PorcentParcela_proc() As String
	Get			
		If Me.IsColumnNull(ColumnNames.PorcentParcela_proc) Then
			Return String.Empty
		Else
			Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcentParcela_proc, ColumnNames.PorcentParcela_proc))
		End If				
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then		
			Me.SetColumnNull(ColumnNames.PorcentParcela_proc)
		Else
			' PorcentParcela_proc follows the same rule: "" marks the column null, and any other
			' text becomes a Double through SetDoubleAsString before the typed setter stores it.
			Me.PorcentParcela_proc = MyBase.SetDoubleAsString(Value)
		End If
	End Set
End Property	


#End Region	

#Region "Parameters"
   ''' <summary>Corresponde a estrutura do banco de dados com TAMANHO.</summary>
   <ComVisible(False)>
   Public Class Parameters
		
	''' <summary>
	''' Each read calls CriaADODBAParameter again rather than returning a stored object.
	''' </summary>
	Public Shared ReadOnly Property Empresa_proc() As UAUADODB.Parameter
		Get       		
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_proc", SqlDbType.SmallInt, 0)
		End Get	
	End Property
	
	Public Shared ReadOnly Property Num_Proc() As UAUADODB.Parameter
		Get       		
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Proc", SqlDbType.Int, 0)
		End Get	
	End Property
	
	Public Shared ReadOnly Property NumParc_Proc() As UAUADODB.Parameter
		Get       		
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Proc", SqlDbType.SmallInt, 0)
		End Get	
	End Property
	
	Public Shared ReadOnly Property Obra_Proc() As UAUADODB.Parameter
		Get       		
				' Obra_Proc is the only SqlDbType parameter given a non-zero size, 5, matching its
				' VarChar type; the integer parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Proc", SqlDbType.VarChar, 5)
		End Get	
	End Property
	
	Public Shared ReadOnly Property NumNfe_Proc() As UAUADODB.Parameter
		Get       		
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_Proc", SqlDbType.Int, 0)
		End Get	
	End Property
	
	Public Shared ReadOnly Property PorcentParcela_proc() As UAUADODB.Parameter
		Get       		
				' Unlike the other parameters, this call passes an ADO DataTypeEnum and two
				' further arguments instead of a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentParcela_proc", UAUADODB.DataTypeEnum.adDouble, 18, CShort(15))
		End Get	
	End Property

   End Class

   ''' <summary>Corresponde ao nome das colunas do banco de dados.</summary>
   <ComClass()> _
   Public Class Notfisc_ProcColumnNames

	''' <summary>
	''' Returns the same text as the matching ColumnNames constant. This class is exposed to COM
	''' through ComClass as an instance, while ColumnNames is hidden from COM and holds constants.
	''' </summary>
	Public ReadOnly Property Empresa_proc() As String
		Get
			Return "Empresa_proc"
		End Get
	End Property

	Public ReadOnly Property Num_Proc() As String
		Get
			Return "Num_Proc"
		End Get
	End Property

	Public ReadOnly Property NumParc_Proc() As String
		Get
			Return "NumParc_Proc"
		End Get
	End Property

	Public ReadOnly Property Obra_Proc() As String
		Get
			Return "Obra_Proc"
		End Get
	End Property

	Public ReadOnly Property NumNfe_Proc() As String
		Get
			Return "NumNfe_Proc"
		End Get
	End Property

	Public ReadOnly Property PorcentParcela_proc() As String
		Get
			Return "PorcentParcela_proc"
		End Get
	End Property

   End Class

   ''' <summary>Corresponde ao nome das colunas do banco de dados.</summary>
<ComVisible(False)>
   Public Class ColumnNames
       ''' <summary>Nome do objeto no Banco de Dados (SQL) Empresa_proc</summary>	 	
   	Public Const Empresa_proc As String = "Empresa_proc"	
       ''' <summary>Nome do objeto no Banco de Dados (SQL) Num_Proc</summary>	 	
   	Public Const Num_Proc As String = "Num_Proc"	
       ''' <summary>Nome do objeto no Banco de Dados (SQL) NumParc_Proc</summary>	 	
   	Public Const NumParc_Proc As String = "NumParc_Proc"	
       ''' <summary>Nome do objeto no Banco de Dados (SQL) Obra_Proc</summary>	 	
   	Public Const Obra_Proc As String = "Obra_Proc"	
       ''' <summary>Nome do objeto no Banco de Dados (SQL) NumNfe_Proc</summary>	 	
   	Public Const NumNfe_Proc As String = "NumNfe_Proc"	
       ''' <summary>Nome do objeto no Banco de Dados (SQL) PorcentParcela_proc</summary>	 	
   	Public Const PorcentParcela_proc As String = "PorcentParcela_proc"	
   End Class 

   ''' <summary>
   ''' Holds one Field slot per column, passed to GetField by the typed properties; because the
   ''' class is private, only this entity touches the slots.
   ''' </summary>
   Private Class MyFields
	Public Property Empresa_proc As UAUADODB.Field
	Public Property Num_Proc As UAUADODB.Field
	Public Property NumParc_Proc As UAUADODB.Field
	Public Property Obra_Proc As UAUADODB.Field
	Public Property NumNfe_Proc As UAUADODB.Field
	Public Property PorcentParcela_proc As UAUADODB.Field
   End Class

#End Region

End Class	
