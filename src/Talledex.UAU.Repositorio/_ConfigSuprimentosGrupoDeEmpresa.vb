' Maps one database table, named by QuerySource, onto a row buffer inherited from SqlClientEntity.
' Typed and string-facade properties read and write the current row, and nested classes supply
' column names, parameter prototypes and builders for where, aggregate and join conditions. Rows
' are loaded through LoadAll or LoadByPrimaryKey, and Item moves between them. The Info-based
' methods validate the key before AddNew, Insert, Alter or Delete, and GetInfoData copies the
' current row back into an Info object. Insert, update and delete commands are built from one
' fixed list of sixteen parameters, whose names become column names once the leading "@" is
' removed.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Members below share a few pieces of state: QuerySource, the field slots in fields, and lazily
''' created Where, Aggregate and Joins objects. Each of those objects is built on first access and
''' then reused for the life of the instance, so conditions registered through them persist between
''' calls until the matching reset or clear method runs.
''' </summary>
Public MustInherit Class _ConfigSuprimentosGrupoDeEmpresa
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is set before any other member can run. Every SQL text in this class reads it,
	''' and so does every where registration, so this one assignment targets LoadAll,
	''' LoadByPrimaryKey and the insert, update and delete commands together.
	''' </summary>
	Public Sub New() 
     QuerySource = "ConfigSuprimentosGrupoDeEmpresa"
	End Sub

   ''' <summary>
   ''' Adds no behaviour beyond the base call. The Info overload further down is the one that
   ''' positions or creates the row and fills it.
   ''' </summary>
   Public Overrides Sub AddNew()
     MyBase.AddNew()
   End Sub

	Public Function LoadAll() As Boolean
     ' Sends the plain text "SELECT * FROM " followed by QuerySource, with no parameters and no
     ' brackets around the table name. The Boolean result comes straight from LoadFromSql.
     Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ", QuerySource))
   End Function

   ''' <summary>
   ''' Loads the rows whose key column equals CodGrpEmp_csge. The SQL is assembled in three pieces:
   ''' a parameter declaration block built from the dictionary, a SELECT ending in "WHERE ", and the
   ''' primary key predicate from GetWherePrimaryKey, which is joined on only in the return line.
   ''' </summary>
   Public Overridable Function LoadByPrimaryKey(CodGrpEmp_csge As String) As Boolean
     Dim parameters As ListDictionary = New ListDictionary
     Dim whereSql As String = String.Empty
     ' The dictionary key is the VarChar(30) parameter prototype and the value is the caller's
     ' string. The same dictionary goes to the declaration helper and to LoadFromSql, which keeps
     ' the declared name paired with its bound value.
     parameters.Add(_ConfigSuprimentosGrupoDeEmpresa.Parameters.CodGrpEmp_csge, CodGrpEmp_csge)
     Dim newSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
     ' whereSql is still String.Empty here, so this text ends with "WHERE " and the predicate is
     ' added only when newSql and whereSql are concatenated in the return line. If the
     ' GetWherePrimaryKey call were moved above this line, the predicate would appear twice in the
     ' final text.
     newSql = String.Concat(newSql, "SELECT * FROM [", QuerySource, "] WHERE ", whereSql)
     whereSql = MyBase.GetWherePrimaryKey()
     ' The final SQL is the declaration block, then SELECT * FROM
     ' [ConfigSuprimentosGrupoDeEmpresa] WHERE, then the key predicate. The parameters dictionary
     ' supplies its value.
     Return MyBase.LoadFromSql(String.Concat(newSql, whereSql), parameters)
   End Function

   ''' <summary>
   ''' Cache for the COM-facing column-name object. It stays Nothing until ColumnNamesCOM is first
   ''' called.
   ''' </summary>
   Private objColumnNamesCOM As ConfigSuprimentosGrupoDeEmpresaColumnNames

   ''' <summary>
   ''' Creates the object on the first call and returns that same instance on every later call, so
   ''' all COM callers of one entity share it.
   ''' </summary>
   Public Function ColumnNamesCOM() As ConfigSuprimentosGrupoDeEmpresaColumnNames
     If objColumnNamesCOM Is Nothing Then
       objColumnNamesCOM = New ConfigSuprimentosGrupoDeEmpresaColumnNames()
     End If
     Return objColumnNamesCOM
   End Function

   #Region "ConfigSuprimentosGrupoDeEmpresaColumnNames"

   ''' <summary>
   ''' ComClass exposes this nested class to COM clients. Its read-only properties return the same
   ''' strings as the ColumnNames constants, which are marked not COM-visible, so COM code gets
   ''' column names through this class instead.
   ''' </summary>
   <Microsoft.VisualBasic.ComClass()> _
   Public Class ConfigSuprimentosGrupoDeEmpresaColumnNames

   ''' <summary>
   ''' Each property returns its own name as a literal. ColumnNames and Parameters hold the same
   ''' names as separate literals, so a column rename has to be made in all three places.
   ''' </summary>
   Public ReadOnly Property CodGrpEmp_csge() As String
     Get
       Return "CodGrpEmp_csge"
     End Get
   End Property

   Public ReadOnly Property ApropriaSIFrete_csge() As String
     Get
       Return "ApropriaSIFrete_csge"
     End Get
   End Property

   Public ReadOnly Property ProjecaoRequisicaoCompra_csge() As String
     Get
       Return "ProjecaoRequisicaoCompra_csge"
     End Get
   End Property

   Public ReadOnly Property ImprimirEspecMapa_csge() As String
     Get
       Return "ImprimirEspecMapa_csge"
     End Get
   End Property

   Public ReadOnly Property ImprimirEspecOrdemCompra_csge() As String
     Get
       Return "ImprimirEspecOrdemCompra_csge"
     End Get
   End Property

   Public ReadOnly Property ImprimirEspecPedidoCompra_csge() As String
     Get
       Return "ImprimirEspecPedidoCompra_csge"
     End Get
   End Property

   Public ReadOnly Property ImprimirEmailUsuarioOC_csge() As String
     Get
       Return "ImprimirEmailUsuarioOC_csge"
     End Get
   End Property

   Public ReadOnly Property EmailSuprimentos_csge() As String
     Get
       Return "EmailSuprimentos_csge"
     End Get
   End Property

   Public ReadOnly Property TituloPedido_csge() As String
     Get
       Return "TituloPedido_csge"
     End Get
   End Property

   Public ReadOnly Property TituloOrdemCompra_csge() As String
     Get
       Return "TituloOrdemCompra_csge"
     End Get
   End Property

   Public ReadOnly Property TituloMapaCotacao_csge() As String
     Get
       Return "TituloMapaCotacao_csge"
     End Get
   End Property

   Public ReadOnly Property TituloOrdemServico_csge() As String
     Get
       Return "TituloOrdemServico_csge"
     End Get
   End Property

   Public ReadOnly Property ObsOrdemCompraEmpresa_csge() As String
     Get
       Return "ObsOrdemCompraEmpresa_csge"
     End Get
   End Property

   Public ReadOnly Property ObsOrdemCompraFornec_csge() As String
     Get
       Return "ObsOrdemCompraFornec_csge"
     End Get
   End Property

   Public ReadOnly Property ObsOrdemServicoEmpresa_csge() As String
     Get
       Return "ObsOrdemServicoEmpresa_csge"
     End Get
   End Property

   Public ReadOnly Property ObsOrdemServiceFornec_csge() As String
     Get
       Return "ObsOrdemServiceFornec_csge"
     End Get
   End Property


End Class

   #End Region

   #Region "Parameters"
   ''' <summary>
   ''' Each shared property calls CriaADODBAParameter on every access, passing the column name
   ''' prefixed with "@", its SqlDbType and a size. GetInsertCommand and AddJoinCondition strip the
   ''' "@" to get a column name back, so each parameter name must equal its column name after the
   ''' prefix.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class Parameters
     Public Sub New()
		End Sub
	
		Public Shared ReadOnly Property CodGrpEmp_csge() As UAUADODB.Parameter
			Get
         ' The only key parameter, declared as VarChar with size 30. LoadByPrimaryKey,
         ' GetDeleteCommand and the key where/join builders all bind through this prototype.
         Return UAUADODBUtil.CriaADODBAParameter("@CodGrpEmp_csge", SqlDbType.VarChar, 30)
       End Get
     End Property

     Public Shared ReadOnly Property ApropriaSIFrete_csge() As UAUADODB.Parameter
			Get
         ' TinyInt parameters pass Nothing as the size and leave the length to the factory. The
         ' six TinyInt columns are the ones read and written through the Byte properties and
         ' through GetByteAsString in the s_ accessors.
         Return UAUADODBUtil.CriaADODBAParameter("@ApropriaSIFrete_csge", SqlDbType.TinyInt, Nothing)
       End Get
     End Property

     Public Shared ReadOnly Property ProjecaoRequisicaoCompra_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@ProjecaoRequisicaoCompra_csge", SqlDbType.TinyInt, Nothing)
       End Get
     End Property

     Public Shared ReadOnly Property ImprimirEspecMapa_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@ImprimirEspecMapa_csge", SqlDbType.TinyInt, Nothing)
       End Get
     End Property

     Public Shared ReadOnly Property ImprimirEspecOrdemCompra_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@ImprimirEspecOrdemCompra_csge", SqlDbType.TinyInt, Nothing)
       End Get
     End Property

     Public Shared ReadOnly Property ImprimirEspecPedidoCompra_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@ImprimirEspecPedidoCompra_csge", SqlDbType.TinyInt, Nothing)
       End Get
     End Property

     Public Shared ReadOnly Property ImprimirEmailUsuarioOC_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@ImprimirEmailUsuarioOC_csge", SqlDbType.TinyInt, Nothing)
       End Get
     End Property

     Public Shared ReadOnly Property EmailSuprimentos_csge() As UAUADODB.Parameter
			Get
         ' VarChar with size 100. The Titulo parameters below use 45, 24, 40 and 24, and the four
         ' Obs parameters use 3000, so values are bound with those declared lengths.
         Return UAUADODBUtil.CriaADODBAParameter("@EmailSuprimentos_csge", SqlDbType.VarChar, 100)
       End Get
     End Property

     Public Shared ReadOnly Property TituloPedido_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@TituloPedido_csge", SqlDbType.VarChar, 45)
       End Get
     End Property

     Public Shared ReadOnly Property TituloOrdemCompra_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@TituloOrdemCompra_csge", SqlDbType.VarChar, 24)
       End Get
     End Property

     Public Shared ReadOnly Property TituloMapaCotacao_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@TituloMapaCotacao_csge", SqlDbType.VarChar, 40)
       End Get
     End Property

     Public Shared ReadOnly Property TituloOrdemServico_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@TituloOrdemServico_csge", SqlDbType.VarChar, 24)
       End Get
     End Property

     Public Shared ReadOnly Property ObsOrdemCompraEmpresa_csge() As UAUADODB.Parameter
			Get
         ' The four Obs columns all declare VarChar with size 3000, the largest length among the
         ' sixteen parameters.
         Return UAUADODBUtil.CriaADODBAParameter("@ObsOrdemCompraEmpresa_csge", SqlDbType.VarChar, 3000)
       End Get
     End Property

     Public Shared ReadOnly Property ObsOrdemCompraFornec_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@ObsOrdemCompraFornec_csge", SqlDbType.VarChar, 3000)
       End Get
     End Property

     Public Shared ReadOnly Property ObsOrdemServicoEmpresa_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@ObsOrdemServicoEmpresa_csge", SqlDbType.VarChar, 3000)
       End Get
     End Property

     Public Shared ReadOnly Property ObsOrdemServiceFornec_csge() As UAUADODB.Parameter
			Get
         Return UAUADODBUtil.CriaADODBAParameter("@ObsOrdemServiceFornec_csge", SqlDbType.VarChar, 3000)
       End Get
     End Property

   End Class
	#End Region	

	#Region "ColumnNames"
   ''' <summary>
   ''' Compile-time constants with the same text as the properties of
   ''' ConfigSuprimentosGrupoDeEmpresaColumnNames. The entity's own code uses these for property
   ''' access, null checks, the where, aggregate and join builders, and the primary key list.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class ColumnNames
     ''' <summary>
     ''' The only key column. GetPrimaryKeyFields returns it and ValidaDadosNotNull checks the
     ''' matching Info member for Nothing.
     ''' </summary>
     Public Const CodGrpEmp_csge As String = "CodGrpEmp_csge"
     Public Const ApropriaSIFrete_csge As String = "ApropriaSIFrete_csge"
     Public Const ProjecaoRequisicaoCompra_csge As String = "ProjecaoRequisicaoCompra_csge"
     Public Const ImprimirEspecMapa_csge As String = "ImprimirEspecMapa_csge"
     Public Const ImprimirEspecOrdemCompra_csge As String = "ImprimirEspecOrdemCompra_csge"
     Public Const ImprimirEspecPedidoCompra_csge As String = "ImprimirEspecPedidoCompra_csge"
     Public Const ImprimirEmailUsuarioOC_csge As String = "ImprimirEmailUsuarioOC_csge"
     Public Const EmailSuprimentos_csge As String = "EmailSuprimentos_csge"
     Public Const TituloPedido_csge As String = "TituloPedido_csge"
     Public Const TituloOrdemCompra_csge As String = "TituloOrdemCompra_csge"
     Public Const TituloMapaCotacao_csge As String = "TituloMapaCotacao_csge"
     Public Const TituloOrdemServico_csge As String = "TituloOrdemServico_csge"
     Public Const ObsOrdemCompraEmpresa_csge As String = "ObsOrdemCompraEmpresa_csge"
     Public Const ObsOrdemCompraFornec_csge As String = "ObsOrdemCompraFornec_csge"
     Public Const ObsOrdemServicoEmpresa_csge As String = "ObsOrdemServicoEmpresa_csge"
     Public Const ObsOrdemServiceFornec_csge As String = "ObsOrdemServiceFornec_csge"

   End Class
	#End Region	

	#Region "Properties" 
	''' <summary>
	''' Typed accessor for the key column. Getter and setter both give GetField the cached slot from
	''' fields plus the column name, and GetString or SetString converts the value on the current
	''' row. Every typed property below follows this pattern; they differ only in column and in the
	''' String or Byte converter.
	''' </summary>
	Public Overridable Property CodGrpEmp_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodGrpEmp_csge, ColumnNames.CodGrpEmp_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodGrpEmp_csge, ColumnNames.CodGrpEmp_csge), Value)
		End Set
	End Property
	
	''' <summary>
	''' Byte-typed because the matching parameter is TinyInt. This getter goes straight to GetByte,
	''' so null handling is left to the base class; use s_ApropriaSIFrete_csge or IsColumnNull to
	''' tell a null column from a stored value.
	''' </summary>
	Public Overridable Property ApropriaSIFrete_csge As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ApropriaSIFrete_csge, ColumnNames.ApropriaSIFrete_csge))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ApropriaSIFrete_csge, ColumnNames.ApropriaSIFrete_csge), Value)
		End Set
	End Property
	
	''' <summary>
	''' The same Byte pattern for another TinyInt column. AddNew copies it from the Info without a
	''' null check, and GetInfoData copies it back the same way.
	''' </summary>
	Public Overridable Property ProjecaoRequisicaoCompra_csge As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ProjecaoRequisicaoCompra_csge, ColumnNames.ProjecaoRequisicaoCompra_csge))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ProjecaoRequisicaoCompra_csge, ColumnNames.ProjecaoRequisicaoCompra_csge), Value)
		End Set
	End Property
	
	Public Overridable Property ImprimirEspecMapa_csge As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ImprimirEspecMapa_csge, ColumnNames.ImprimirEspecMapa_csge))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ImprimirEspecMapa_csge, ColumnNames.ImprimirEspecMapa_csge), Value)
		End Set
	End Property
	
	Public Overridable Property ImprimirEspecOrdemCompra_csge As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ImprimirEspecOrdemCompra_csge, ColumnNames.ImprimirEspecOrdemCompra_csge))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ImprimirEspecOrdemCompra_csge, ColumnNames.ImprimirEspecOrdemCompra_csge), Value)
		End Set
	End Property
	
	Public Overridable Property ImprimirEspecPedidoCompra_csge As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ImprimirEspecPedidoCompra_csge, ColumnNames.ImprimirEspecPedidoCompra_csge))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ImprimirEspecPedidoCompra_csge, ColumnNames.ImprimirEspecPedidoCompra_csge), Value)
		End Set
	End Property
	
	Public Overridable Property ImprimirEmailUsuarioOC_csge As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ImprimirEmailUsuarioOC_csge, ColumnNames.ImprimirEmailUsuarioOC_csge))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ImprimirEmailUsuarioOC_csge, ColumnNames.ImprimirEmailUsuarioOC_csge), Value)
		End Set
	End Property
	
	''' <summary>
	''' One of the nine nullable-by-handling string columns. AddNew and GetInfoData check
	''' IsColumnNull for each of them before copying, unlike the key and the Byte columns.
	''' </summary>
	Public Overridable Property EmailSuprimentos_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EmailSuprimentos_csge, ColumnNames.EmailSuprimentos_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.EmailSuprimentos_csge, ColumnNames.EmailSuprimentos_csge), Value)
		End Set
	End Property
	
	''' <summary>
	''' String column bound as VarChar(45) on insert and update. SetString receives the value as
	''' given; length limits are applied only where the parameter is bound.
	''' </summary>
	Public Overridable Property TituloPedido_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TituloPedido_csge, ColumnNames.TituloPedido_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TituloPedido_csge, ColumnNames.TituloPedido_csge), Value)
		End Set
	End Property
	
	Public Overridable Property TituloOrdemCompra_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TituloOrdemCompra_csge, ColumnNames.TituloOrdemCompra_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TituloOrdemCompra_csge, ColumnNames.TituloOrdemCompra_csge), Value)
		End Set
	End Property
	
	Public Overridable Property TituloMapaCotacao_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TituloMapaCotacao_csge, ColumnNames.TituloMapaCotacao_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TituloMapaCotacao_csge, ColumnNames.TituloMapaCotacao_csge), Value)
		End Set
	End Property
	
	Public Overridable Property TituloOrdemServico_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TituloOrdemServico_csge, ColumnNames.TituloOrdemServico_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TituloOrdemServico_csge, ColumnNames.TituloOrdemServico_csge), Value)
		End Set
	End Property
	
	''' <summary>
	''' Bound as VarChar(3000). Like the other Obs columns, it is copied to and from Info objects
	''' only when not null.
	''' </summary>
	Public Overridable Property ObsOrdemCompraEmpresa_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsOrdemCompraEmpresa_csge, ColumnNames.ObsOrdemCompraEmpresa_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsOrdemCompraEmpresa_csge, ColumnNames.ObsOrdemCompraEmpresa_csge), Value)
		End Set
	End Property
	
	Public Overridable Property ObsOrdemCompraFornec_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsOrdemCompraFornec_csge, ColumnNames.ObsOrdemCompraFornec_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsOrdemCompraFornec_csge, ColumnNames.ObsOrdemCompraFornec_csge), Value)
		End Set
	End Property
	
	Public Overridable Property ObsOrdemServicoEmpresa_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsOrdemServicoEmpresa_csge, ColumnNames.ObsOrdemServicoEmpresa_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsOrdemServicoEmpresa_csge, ColumnNames.ObsOrdemServicoEmpresa_csge), Value)
		End Set
	End Property
	
	''' <summary>
	''' Last typed property. Its order here matches its position in CreateParameters and in the
	''' insert column list.
	''' </summary>
	Public Overridable Property ObsOrdemServiceFornec_csge As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsOrdemServiceFornec_csge, ColumnNames.ObsOrdemServiceFornec_csge))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsOrdemServiceFornec_csge, ColumnNames.ObsOrdemServiceFornec_csge), Value)
		End Set
	End Property
	

		
	''' <summary>
	''' String facade over the key column. A null column reads as String.Empty, and assigning
	''' String.Empty sets the column to null instead of storing an empty string. VB string equality
	''' treats Nothing as "", so assigning Nothing also nulls the column.
	''' </summary>
	Public Overridable Property s_CodGrpEmp_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.CodGrpEmp_csge) Then
			  Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrpEmp_csge, ColumnNames.CodGrpEmp_csge))
       End If
		End Get
		Set(ByVal Value As String)
			' Any other value goes through SetStringAsString and is then assigned through the
			' typed property, so it reaches the row by the same SetString path as a direct
			' assignment.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodGrpEmp_csge)
			Else
				Me.CodGrpEmp_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same null-to-empty mapping for a TinyInt column. Reading gives GetByteAsString of the
	''' value, or "" when the column is null. Example: assigning "1" stores the byte 1 and reads
	''' back as its string form; assigning "" stores null and reads back as "".
	''' </summary>
	Public Overridable Property s_ApropriaSIFrete_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ApropriaSIFrete_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetByteAsString(MyBase.GetField(fields.ApropriaSIFrete_csge, ColumnNames.ApropriaSIFrete_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ApropriaSIFrete_csge)
			Else
				' The text is converted by SetByteAsString before the Byte property receives it,
				' so conversion of text that is not a valid byte is decided inside that base
				' method.
				Me.ApropriaSIFrete_csge = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same Byte facade. Because "" means null here, a caller who wants to store zero must pass the
	''' digit text rather than an empty string.
	''' </summary>
	Public Overridable Property s_ProjecaoRequisicaoCompra_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ProjecaoRequisicaoCompra_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetByteAsString(MyBase.GetField(fields.ProjecaoRequisicaoCompra_csge, ColumnNames.ProjecaoRequisicaoCompra_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ProjecaoRequisicaoCompra_csge)
			Else
				Me.ProjecaoRequisicaoCompra_csge = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ImprimirEspecMapa_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ImprimirEspecMapa_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetByteAsString(MyBase.GetField(fields.ImprimirEspecMapa_csge, ColumnNames.ImprimirEspecMapa_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ImprimirEspecMapa_csge)
			Else
				Me.ImprimirEspecMapa_csge = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ImprimirEspecOrdemCompra_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ImprimirEspecOrdemCompra_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetByteAsString(MyBase.GetField(fields.ImprimirEspecOrdemCompra_csge, ColumnNames.ImprimirEspecOrdemCompra_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ImprimirEspecOrdemCompra_csge)
			Else
				Me.ImprimirEspecOrdemCompra_csge = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ImprimirEspecPedidoCompra_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ImprimirEspecPedidoCompra_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetByteAsString(MyBase.GetField(fields.ImprimirEspecPedidoCompra_csge, ColumnNames.ImprimirEspecPedidoCompra_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ImprimirEspecPedidoCompra_csge)
			Else
				Me.ImprimirEspecPedidoCompra_csge = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ImprimirEmailUsuarioOC_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ImprimirEmailUsuarioOC_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetByteAsString(MyBase.GetField(fields.ImprimirEmailUsuarioOC_csge, ColumnNames.ImprimirEmailUsuarioOC_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ImprimirEmailUsuarioOC_csge)
			Else
				Me.ImprimirEmailUsuarioOC_csge = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A row holding an empty string and a null row both read as "" through this accessor. Only
	''' IsColumnNull tells them apart, and it is what AddNew and GetInfoData use.
	''' </summary>
	Public Overridable Property s_EmailSuprimentos_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.EmailSuprimentos_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.EmailSuprimentos_csge, ColumnNames.EmailSuprimentos_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EmailSuprimentos_csge)
			Else
				Me.EmailSuprimentos_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing "" stores null. Writing any other text goes through the typed property, whose value
	''' is bound later as VarChar(45).
	''' </summary>
	Public Overridable Property s_TituloPedido_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.TituloPedido_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.TituloPedido_csge, ColumnNames.TituloPedido_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TituloPedido_csge)
			Else
				Me.TituloPedido_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TituloOrdemCompra_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.TituloOrdemCompra_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.TituloOrdemCompra_csge, ColumnNames.TituloOrdemCompra_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TituloOrdemCompra_csge)
			Else
				Me.TituloOrdemCompra_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TituloMapaCotacao_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.TituloMapaCotacao_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.TituloMapaCotacao_csge, ColumnNames.TituloMapaCotacao_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TituloMapaCotacao_csge)
			Else
				Me.TituloMapaCotacao_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TituloOrdemServico_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.TituloOrdemServico_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.TituloOrdemServico_csge, ColumnNames.TituloOrdemServico_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TituloOrdemServico_csge)
			Else
				Me.TituloOrdemServico_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same facade for an Obs column. The empty-string-to-null rule applies to these long text
	''' columns just as to the short ones.
	''' </summary>
	Public Overridable Property s_ObsOrdemCompraEmpresa_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ObsOrdemCompraEmpresa_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsOrdemCompraEmpresa_csge, ColumnNames.ObsOrdemCompraEmpresa_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObsOrdemCompraEmpresa_csge)
			Else
				Me.ObsOrdemCompraEmpresa_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObsOrdemCompraFornec_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ObsOrdemCompraFornec_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsOrdemCompraFornec_csge, ColumnNames.ObsOrdemCompraFornec_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObsOrdemCompraFornec_csge)
			Else
				Me.ObsOrdemCompraFornec_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObsOrdemServicoEmpresa_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ObsOrdemServicoEmpresa_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsOrdemServicoEmpresa_csge, ColumnNames.ObsOrdemServicoEmpresa_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObsOrdemServicoEmpresa_csge)
			Else
				Me.ObsOrdemServicoEmpresa_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Last of the string facades. All sixteen columns have one, so data-binding code can treat
	''' every column as text with "" standing for null.
	''' </summary>
	Public Overridable Property s_ObsOrdemServiceFornec_csge As String
		Get
       If Me.IsColumnNull(ColumnNames.ObsOrdemServiceFornec_csge) Then
         Return String.Empty
       Else
         Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsOrdemServiceFornec_csge, ColumnNames.ObsOrdemServiceFornec_csge))
       End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObsOrdemServiceFornec_csge)
			Else
				Me.ObsOrdemServiceFornec_csge = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	#End Region  

	#Region "Where Clause"
   ''' <summary>
   ''' Each column property here returns a cached WhereParameter created through TearOff on first
   ''' use. TearOff properties create and register a new parameter on every access. Reading Where.X
   ''' twice therefore adds one condition, while reading TearOff.X twice adds two, which is how two
   ''' conditions on one column are combined.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class WhereClause

       ''' <summary>
       ''' The owning entity, passed as Me from the Where property. Its Query receives every
       ''' parameter this clause registers.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
			''' <summary>
			''' Created once per WhereClause and then reused. It only holds a back-reference to this
			''' clause, so one instance is enough.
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

			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
	
				Public ReadOnly Property CodGrpEmp_csge() As WhereParameter
					Get
						' Every where condition starts with Operand.Equal and the column's
						' parameter prototype.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpEmp_csge, Parameters.CodGrpEmp_csge, WhereParameter.Operand.Equal)
						' Registration happens inside the getter, with QuerySource as the table,
						' so merely reading this property adds a condition to the entity's query.
						' A fresh WhereParameter is made on each read.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ApropriaSIFrete_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ApropriaSIFrete_csge, Parameters.ApropriaSIFrete_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ProjecaoRequisicaoCompra_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ProjecaoRequisicaoCompra_csge, Parameters.ProjecaoRequisicaoCompra_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ImprimirEspecMapa_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ImprimirEspecMapa_csge, Parameters.ImprimirEspecMapa_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ImprimirEspecOrdemCompra_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ImprimirEspecOrdemCompra_csge, Parameters.ImprimirEspecOrdemCompra_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ImprimirEspecPedidoCompra_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ImprimirEspecPedidoCompra_csge, Parameters.ImprimirEspecPedidoCompra_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ImprimirEmailUsuarioOC_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ImprimirEmailUsuarioOC_csge, Parameters.ImprimirEmailUsuarioOC_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmailSuprimentos_csge() As WhereParameter
					Get
						' Same fresh-and-register behaviour. Reading this property to inspect it
						' also adds a condition.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmailSuprimentos_csge, Parameters.EmailSuprimentos_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TituloPedido_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TituloPedido_csge, Parameters.TituloPedido_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TituloOrdemCompra_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TituloOrdemCompra_csge, Parameters.TituloOrdemCompra_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TituloMapaCotacao_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TituloMapaCotacao_csge, Parameters.TituloMapaCotacao_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TituloOrdemServico_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TituloOrdemServico_csge, Parameters.TituloOrdemServico_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObsOrdemCompraEmpresa_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsOrdemCompraEmpresa_csge, Parameters.ObsOrdemCompraEmpresa_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObsOrdemCompraFornec_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsOrdemCompraFornec_csge, Parameters.ObsOrdemCompraFornec_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObsOrdemServicoEmpresa_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsOrdemServicoEmpresa_csge, Parameters.ObsOrdemServicoEmpresa_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObsOrdemServiceFornec_csge() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsOrdemServiceFornec_csge, Parameters.ObsOrdemServiceFornec_csge, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
	
			''' <summary>
			''' Caching wrapper. The first read calls TearOff, which registers the condition; later
			''' reads return the cached object without registering again, until WhereClauseReset
			''' clears the slot.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_csge() As WhereParameter 
				Get
					If _CodGrpEmp_csge_W Is Nothing Then
						_CodGrpEmp_csge_W = TearOff.CodGrpEmp_csge
					End If
					Return _CodGrpEmp_csge_W
				End Get
			End Property

			Public ReadOnly Property ApropriaSIFrete_csge() As WhereParameter 
				Get
					If _ApropriaSIFrete_csge_W Is Nothing Then
						_ApropriaSIFrete_csge_W = TearOff.ApropriaSIFrete_csge
					End If
					Return _ApropriaSIFrete_csge_W
				End Get
			End Property

			Public ReadOnly Property ProjecaoRequisicaoCompra_csge() As WhereParameter 
				Get
					If _ProjecaoRequisicaoCompra_csge_W Is Nothing Then
						_ProjecaoRequisicaoCompra_csge_W = TearOff.ProjecaoRequisicaoCompra_csge
					End If
					Return _ProjecaoRequisicaoCompra_csge_W
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecMapa_csge() As WhereParameter 
				Get
					If _ImprimirEspecMapa_csge_W Is Nothing Then
						_ImprimirEspecMapa_csge_W = TearOff.ImprimirEspecMapa_csge
					End If
					Return _ImprimirEspecMapa_csge_W
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecOrdemCompra_csge() As WhereParameter 
				Get
					If _ImprimirEspecOrdemCompra_csge_W Is Nothing Then
						_ImprimirEspecOrdemCompra_csge_W = TearOff.ImprimirEspecOrdemCompra_csge
					End If
					Return _ImprimirEspecOrdemCompra_csge_W
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecPedidoCompra_csge() As WhereParameter 
				Get
					If _ImprimirEspecPedidoCompra_csge_W Is Nothing Then
						_ImprimirEspecPedidoCompra_csge_W = TearOff.ImprimirEspecPedidoCompra_csge
					End If
					Return _ImprimirEspecPedidoCompra_csge_W
				End Get
			End Property

			Public ReadOnly Property ImprimirEmailUsuarioOC_csge() As WhereParameter 
				Get
					If _ImprimirEmailUsuarioOC_csge_W Is Nothing Then
						_ImprimirEmailUsuarioOC_csge_W = TearOff.ImprimirEmailUsuarioOC_csge
					End If
					Return _ImprimirEmailUsuarioOC_csge_W
				End Get
			End Property

			Public ReadOnly Property EmailSuprimentos_csge() As WhereParameter 
				Get
					If _EmailSuprimentos_csge_W Is Nothing Then
						_EmailSuprimentos_csge_W = TearOff.EmailSuprimentos_csge
					End If
					Return _EmailSuprimentos_csge_W
				End Get
			End Property

			Public ReadOnly Property TituloPedido_csge() As WhereParameter 
				Get
					If _TituloPedido_csge_W Is Nothing Then
						_TituloPedido_csge_W = TearOff.TituloPedido_csge
					End If
					Return _TituloPedido_csge_W
				End Get
			End Property

			Public ReadOnly Property TituloOrdemCompra_csge() As WhereParameter 
				Get
					If _TituloOrdemCompra_csge_W Is Nothing Then
						_TituloOrdemCompra_csge_W = TearOff.TituloOrdemCompra_csge
					End If
					Return _TituloOrdemCompra_csge_W
				End Get
			End Property

			Public ReadOnly Property TituloMapaCotacao_csge() As WhereParameter 
				Get
					If _TituloMapaCotacao_csge_W Is Nothing Then
						_TituloMapaCotacao_csge_W = TearOff.TituloMapaCotacao_csge
					End If
					Return _TituloMapaCotacao_csge_W
				End Get
			End Property

			Public ReadOnly Property TituloOrdemServico_csge() As WhereParameter 
				Get
					If _TituloOrdemServico_csge_W Is Nothing Then
						_TituloOrdemServico_csge_W = TearOff.TituloOrdemServico_csge
					End If
					Return _TituloOrdemServico_csge_W
				End Get
			End Property

			Public ReadOnly Property ObsOrdemCompraEmpresa_csge() As WhereParameter 
				Get
					If _ObsOrdemCompraEmpresa_csge_W Is Nothing Then
						_ObsOrdemCompraEmpresa_csge_W = TearOff.ObsOrdemCompraEmpresa_csge
					End If
					Return _ObsOrdemCompraEmpresa_csge_W
				End Get
			End Property

			Public ReadOnly Property ObsOrdemCompraFornec_csge() As WhereParameter 
				Get
					If _ObsOrdemCompraFornec_csge_W Is Nothing Then
						_ObsOrdemCompraFornec_csge_W = TearOff.ObsOrdemCompraFornec_csge
					End If
					Return _ObsOrdemCompraFornec_csge_W
				End Get
			End Property

			Public ReadOnly Property ObsOrdemServicoEmpresa_csge() As WhereParameter 
				Get
					If _ObsOrdemServicoEmpresa_csge_W Is Nothing Then
						_ObsOrdemServicoEmpresa_csge_W = TearOff.ObsOrdemServicoEmpresa_csge
					End If
					Return _ObsOrdemServicoEmpresa_csge_W
				End Get
			End Property

			Public ReadOnly Property ObsOrdemServiceFornec_csge() As WhereParameter 
				Get
					If _ObsOrdemServiceFornec_csge_W Is Nothing Then
						_ObsOrdemServiceFornec_csge_W = TearOff.ObsOrdemServiceFornec_csge
					End If
					Return _ObsOrdemServiceFornec_csge_W
				End Get
			End Property

		''' <summary>
		''' One cache slot per column. Each stays Nothing until its property is first read, and
		''' returns to Nothing after WhereClauseReset.
		''' </summary>
		Private _CodGrpEmp_csge_W As WhereParameter = Nothing
		Private _ApropriaSIFrete_csge_W As WhereParameter = Nothing
		Private _ProjecaoRequisicaoCompra_csge_W As WhereParameter = Nothing
		Private _ImprimirEspecMapa_csge_W As WhereParameter = Nothing
		Private _ImprimirEspecOrdemCompra_csge_W As WhereParameter = Nothing
		Private _ImprimirEspecPedidoCompra_csge_W As WhereParameter = Nothing
		Private _ImprimirEmailUsuarioOC_csge_W As WhereParameter = Nothing
		Private _EmailSuprimentos_csge_W As WhereParameter = Nothing
		Private _TituloPedido_csge_W As WhereParameter = Nothing
		Private _TituloOrdemCompra_csge_W As WhereParameter = Nothing
		Private _TituloMapaCotacao_csge_W As WhereParameter = Nothing
		Private _TituloOrdemServico_csge_W As WhereParameter = Nothing
		Private _ObsOrdemCompraEmpresa_csge_W As WhereParameter = Nothing
		Private _ObsOrdemCompraFornec_csge_W As WhereParameter = Nothing
		Private _ObsOrdemServicoEmpresa_csge_W As WhereParameter = Nothing
		Private _ObsOrdemServiceFornec_csge_W As WhereParameter = Nothing

	''' <summary>
	''' Clears every cached slot and then flushes the query's where list. The two steps belong
	''' together: clearing only the slots would let the next read register a second condition beside
	''' the old one, and flushing only the query would leave cached parameters that later reads
	''' would not register again.
	''' </summary>
	Public Sub WhereClauseReset()

	_CodGrpEmp_csge_W = Nothing

	_ApropriaSIFrete_csge_W = Nothing

	_ProjecaoRequisicaoCompra_csge_W = Nothing

	_ImprimirEspecMapa_csge_W = Nothing

	_ImprimirEspecOrdemCompra_csge_W = Nothing

	_ImprimirEspecPedidoCompra_csge_W = Nothing

	_ImprimirEmailUsuarioOC_csge_W = Nothing

	_EmailSuprimentos_csge_W = Nothing

	_TituloPedido_csge_W = Nothing

	_TituloOrdemCompra_csge_W = Nothing

	_TituloMapaCotacao_csge_W = Nothing

	_TituloOrdemServico_csge_W = Nothing

	_ObsOrdemCompraEmpresa_csge_W = Nothing

	_ObsOrdemCompraFornec_csge_W = Nothing

	_ObsOrdemServicoEmpresa_csge_W = Nothing

	_ObsOrdemServiceFornec_csge_W = Nothing

		' This flush is the step that removes the conditions from the query; the slot resets above
		' only affect what the properties return next.
		Me._entity.Query.FlushWhereParameters()

End Sub

     Private _entity As BusinessEntity
   End Class

   ''' <summary>
   ''' Lazily creates one WhereClause bound to this entity and returns it on every later read. Its
   ''' cached conditions therefore persist across calls until WhereClauseReset runs.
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
   ''' Mirrors WhereClause for aggregate parameters: cached column properties in front, a TearOff
   ''' that registers a new AggregateParameter on every access, and a paired reset.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class AggregateClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffAggregateParameter

			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
	
					Public ReadOnly Property CodGrpEmp_csge() As AggregateParameter
						Get
							' Unlike the where builders, this constructor takes no operand, and
							' registration passes no table name. The parameter is appended to the
							' query's aggregate list each time this getter runs.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpEmp_csge, Parameters.CodGrpEmp_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ApropriaSIFrete_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ApropriaSIFrete_csge, Parameters.ApropriaSIFrete_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ProjecaoRequisicaoCompra_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProjecaoRequisicaoCompra_csge, Parameters.ProjecaoRequisicaoCompra_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ImprimirEspecMapa_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ImprimirEspecMapa_csge, Parameters.ImprimirEspecMapa_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ImprimirEspecOrdemCompra_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ImprimirEspecOrdemCompra_csge, Parameters.ImprimirEspecOrdemCompra_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ImprimirEspecPedidoCompra_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ImprimirEspecPedidoCompra_csge, Parameters.ImprimirEspecPedidoCompra_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ImprimirEmailUsuarioOC_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ImprimirEmailUsuarioOC_csge, Parameters.ImprimirEmailUsuarioOC_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmailSuprimentos_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmailSuprimentos_csge, Parameters.EmailSuprimentos_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property TituloPedido_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TituloPedido_csge, Parameters.TituloPedido_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property TituloOrdemCompra_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TituloOrdemCompra_csge, Parameters.TituloOrdemCompra_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property TituloMapaCotacao_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TituloMapaCotacao_csge, Parameters.TituloMapaCotacao_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property TituloOrdemServico_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TituloOrdemServico_csge, Parameters.TituloOrdemServico_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObsOrdemCompraEmpresa_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsOrdemCompraEmpresa_csge, Parameters.ObsOrdemCompraEmpresa_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObsOrdemCompraFornec_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsOrdemCompraFornec_csge, Parameters.ObsOrdemCompraFornec_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObsOrdemServicoEmpresa_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsOrdemServicoEmpresa_csge, Parameters.ObsOrdemServicoEmpresa_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObsOrdemServiceFornec_csge() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsOrdemServiceFornec_csge, Parameters.ObsOrdemServiceFornec_csge)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property


				Private _clause as AggregateClause
			End Class
	
			''' <summary>
			''' Cached like the where wrappers. AggregateClauseReset clears this slot and flushes
			''' the aggregate list, after which the next read registers a new parameter.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_csge() As AggregateParameter
				Get
					If _CodGrpEmp_csge_W Is Nothing Then
						_CodGrpEmp_csge_W = TearOff.CodGrpEmp_csge
					End If
					Return _CodGrpEmp_csge_W
				End Get
			End Property

			Public ReadOnly Property ApropriaSIFrete_csge() As AggregateParameter
				Get
					If _ApropriaSIFrete_csge_W Is Nothing Then
						_ApropriaSIFrete_csge_W = TearOff.ApropriaSIFrete_csge
					End If
					Return _ApropriaSIFrete_csge_W
				End Get
			End Property

			Public ReadOnly Property ProjecaoRequisicaoCompra_csge() As AggregateParameter
				Get
					If _ProjecaoRequisicaoCompra_csge_W Is Nothing Then
						_ProjecaoRequisicaoCompra_csge_W = TearOff.ProjecaoRequisicaoCompra_csge
					End If
					Return _ProjecaoRequisicaoCompra_csge_W
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecMapa_csge() As AggregateParameter
				Get
					If _ImprimirEspecMapa_csge_W Is Nothing Then
						_ImprimirEspecMapa_csge_W = TearOff.ImprimirEspecMapa_csge
					End If
					Return _ImprimirEspecMapa_csge_W
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecOrdemCompra_csge() As AggregateParameter
				Get
					If _ImprimirEspecOrdemCompra_csge_W Is Nothing Then
						_ImprimirEspecOrdemCompra_csge_W = TearOff.ImprimirEspecOrdemCompra_csge
					End If
					Return _ImprimirEspecOrdemCompra_csge_W
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecPedidoCompra_csge() As AggregateParameter
				Get
					If _ImprimirEspecPedidoCompra_csge_W Is Nothing Then
						_ImprimirEspecPedidoCompra_csge_W = TearOff.ImprimirEspecPedidoCompra_csge
					End If
					Return _ImprimirEspecPedidoCompra_csge_W
				End Get
			End Property

			Public ReadOnly Property ImprimirEmailUsuarioOC_csge() As AggregateParameter
				Get
					If _ImprimirEmailUsuarioOC_csge_W Is Nothing Then
						_ImprimirEmailUsuarioOC_csge_W = TearOff.ImprimirEmailUsuarioOC_csge
					End If
					Return _ImprimirEmailUsuarioOC_csge_W
				End Get
			End Property

			Public ReadOnly Property EmailSuprimentos_csge() As AggregateParameter
				Get
					If _EmailSuprimentos_csge_W Is Nothing Then
						_EmailSuprimentos_csge_W = TearOff.EmailSuprimentos_csge
					End If
					Return _EmailSuprimentos_csge_W
				End Get
			End Property

			Public ReadOnly Property TituloPedido_csge() As AggregateParameter
				Get
					If _TituloPedido_csge_W Is Nothing Then
						_TituloPedido_csge_W = TearOff.TituloPedido_csge
					End If
					Return _TituloPedido_csge_W
				End Get
			End Property

			Public ReadOnly Property TituloOrdemCompra_csge() As AggregateParameter
				Get
					If _TituloOrdemCompra_csge_W Is Nothing Then
						_TituloOrdemCompra_csge_W = TearOff.TituloOrdemCompra_csge
					End If
					Return _TituloOrdemCompra_csge_W
				End Get
			End Property

			Public ReadOnly Property TituloMapaCotacao_csge() As AggregateParameter
				Get
					If _TituloMapaCotacao_csge_W Is Nothing Then
						_TituloMapaCotacao_csge_W = TearOff.TituloMapaCotacao_csge
					End If
					Return _TituloMapaCotacao_csge_W
				End Get
			End Property

			Public ReadOnly Property TituloOrdemServico_csge() As AggregateParameter
				Get
					If _TituloOrdemServico_csge_W Is Nothing Then
						_TituloOrdemServico_csge_W = TearOff.TituloOrdemServico_csge
					End If
					Return _TituloOrdemServico_csge_W
				End Get
			End Property

			Public ReadOnly Property ObsOrdemCompraEmpresa_csge() As AggregateParameter
				Get
					If _ObsOrdemCompraEmpresa_csge_W Is Nothing Then
						_ObsOrdemCompraEmpresa_csge_W = TearOff.ObsOrdemCompraEmpresa_csge
					End If
					Return _ObsOrdemCompraEmpresa_csge_W
				End Get
			End Property

			Public ReadOnly Property ObsOrdemCompraFornec_csge() As AggregateParameter
				Get
					If _ObsOrdemCompraFornec_csge_W Is Nothing Then
						_ObsOrdemCompraFornec_csge_W = TearOff.ObsOrdemCompraFornec_csge
					End If
					Return _ObsOrdemCompraFornec_csge_W
				End Get
			End Property

			Public ReadOnly Property ObsOrdemServicoEmpresa_csge() As AggregateParameter
				Get
					If _ObsOrdemServicoEmpresa_csge_W Is Nothing Then
						_ObsOrdemServicoEmpresa_csge_W = TearOff.ObsOrdemServicoEmpresa_csge
					End If
					Return _ObsOrdemServicoEmpresa_csge_W
				End Get
			End Property

			Public ReadOnly Property ObsOrdemServiceFornec_csge() As AggregateParameter
				Get
					If _ObsOrdemServiceFornec_csge_W Is Nothing Then
						_ObsOrdemServiceFornec_csge_W = TearOff.ObsOrdemServiceFornec_csge
					End If
					Return _ObsOrdemServiceFornec_csge_W
				End Get
			End Property
	
		Private _CodGrpEmp_csge_W As AggregateParameter = Nothing
		Private _ApropriaSIFrete_csge_W As AggregateParameter = Nothing
		Private _ProjecaoRequisicaoCompra_csge_W As AggregateParameter = Nothing
		Private _ImprimirEspecMapa_csge_W As AggregateParameter = Nothing
		Private _ImprimirEspecOrdemCompra_csge_W As AggregateParameter = Nothing
		Private _ImprimirEspecPedidoCompra_csge_W As AggregateParameter = Nothing
		Private _ImprimirEmailUsuarioOC_csge_W As AggregateParameter = Nothing
		Private _EmailSuprimentos_csge_W As AggregateParameter = Nothing
		Private _TituloPedido_csge_W As AggregateParameter = Nothing
		Private _TituloOrdemCompra_csge_W As AggregateParameter = Nothing
		Private _TituloMapaCotacao_csge_W As AggregateParameter = Nothing
		Private _TituloOrdemServico_csge_W As AggregateParameter = Nothing
		Private _ObsOrdemCompraEmpresa_csge_W As AggregateParameter = Nothing
		Private _ObsOrdemCompraFornec_csge_W As AggregateParameter = Nothing
		Private _ObsOrdemServicoEmpresa_csge_W As AggregateParameter = Nothing
		Private _ObsOrdemServiceFornec_csge_W As AggregateParameter = Nothing

	''' <summary>
	''' The same paired reset as WhereClauseReset, ending in FlushAggregateParameters so the cache
	''' slots and the query's list are emptied together.
	''' </summary>
	Public Sub AggregateClauseReset()
	
	_CodGrpEmp_csge_W = Nothing
	_ApropriaSIFrete_csge_W = Nothing
	_ProjecaoRequisicaoCompra_csge_W = Nothing
	_ImprimirEspecMapa_csge_W = Nothing
	_ImprimirEspecOrdemCompra_csge_W = Nothing
	_ImprimirEspecPedidoCompra_csge_W = Nothing
	_ImprimirEmailUsuarioOC_csge_W = Nothing
	_EmailSuprimentos_csge_W = Nothing
	_TituloPedido_csge_W = Nothing
	_TituloOrdemCompra_csge_W = Nothing
	_TituloMapaCotacao_csge_W = Nothing
	_TituloOrdemServico_csge_W = Nothing
	_ObsOrdemCompraEmpresa_csge_W = Nothing
	_ObsOrdemCompraFornec_csge_W = Nothing
	_ObsOrdemServicoEmpresa_csge_W = Nothing
	_ObsOrdemServiceFornec_csge_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

     Private _entity As BusinessEntity
   End Class

   ''' <summary>
   ''' The same lazy single instance as Where. Cached aggregate parameters therefore last for the
   ''' life of the entity unless reset.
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

	#Region "Join Clause"
   ''' <summary>
   ''' Wraps one JoinParameter taken from the Joins collection. Conditions and result columns go
   ''' into that JoinParameter, while the _J fields only cache what TearOff returned.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class JoinClause
		Private _joinparameter As JoinParameter
       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter
       End Sub
	
			''' <summary>
			''' The tear-off is built from the JoinParameter rather than from this wrapper, so its
			''' conditions land directly in JoinParameter.JoinConditions.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

		''' <summary>
		''' Forwards the name to the joined table's result-column list. No check against ColumnNames
		''' happens here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Empties the joined table's result-column list; join conditions are left untouched.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only a derived class can call it. It empties the JoinConditions dictionary
		''' and every _J slot together; clearing only the dictionary would leave cached conditions
		''' that the join no longer contains and that later reads would not add back.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodGrpEmp_csge_J = Nothing
			_ApropriaSIFrete_csge_J = Nothing
			_ProjecaoRequisicaoCompra_csge_J = Nothing
			_ImprimirEspecMapa_csge_J = Nothing
			_ImprimirEspecOrdemCompra_csge_J = Nothing
			_ImprimirEspecPedidoCompra_csge_J = Nothing
			_ImprimirEmailUsuarioOC_csge_J = Nothing
			_EmailSuprimentos_csge_J = Nothing
			_TituloPedido_csge_J = Nothing
			_TituloOrdemCompra_csge_J = Nothing
			_TituloMapaCotacao_csge_J = Nothing
			_TituloOrdemServico_csge_J = Nothing
			_ObsOrdemCompraEmpresa_csge_J = Nothing
			_ObsOrdemCompraFornec_csge_J = Nothing
			_ObsOrdemServicoEmpresa_csge_J = Nothing
			_ObsOrdemServiceFornec_csge_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

			Dim sqlColumnName As String

			If FromJoinClause Is Nothing Then
					' A bare key equals the ColumnNames text that TearOffJoinParameter uses, so
					' AddJoinCondition(Nothing, Parameters.X) and TearOff.X find each other's
					' entry in the same dictionary.
					sqlColumnName  = ColumnParameter.Name.Replace("@", "")
			Else
					sqlColumnName  = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim condition As JoinCondition = Nothing

			' An existing key returns the stored condition unchanged, so the Operand of a repeated
			' call is ignored. Only the first call for a key decides its operand.
			If _joinparameter.JoinConditions.ContainsKey(sqlColumnName) Then
					condition = _joinparameter.JoinConditions.Item(sqlColumnName)
			Else
					' Compared with the TearOff conditions, this one passes the caller's operand
					' and Nothing as its last argument, where TearOff passes
					' "ConfigSuprimentosGrupoDeEmpresa".
					condition = New JoinCondition(sqlColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(condition)
			End If

			Return condition

		End Function
			''' <summary>
			''' The first read goes through TearOff, and later reads return the cached condition.
			''' JoinsProxy builds a new JoinClause on each lookup, so this cache lasts only as long
			''' as the caller keeps this wrapper; the dictionary inside JoinParameter still stops a
			''' duplicate entry.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_csge() As JoinCondition
				Get
					If _CodGrpEmp_csge_J Is Nothing Then
						_CodGrpEmp_csge_J = TearOff.CodGrpEmp_csge
					End If

					Return _CodGrpEmp_csge_J
				End Get
			End Property

			Public ReadOnly Property ApropriaSIFrete_csge() As JoinCondition
				Get
					If _ApropriaSIFrete_csge_J Is Nothing Then
						_ApropriaSIFrete_csge_J = TearOff.ApropriaSIFrete_csge
					End If

					Return _ApropriaSIFrete_csge_J
				End Get
			End Property

			Public ReadOnly Property ProjecaoRequisicaoCompra_csge() As JoinCondition
				Get
					If _ProjecaoRequisicaoCompra_csge_J Is Nothing Then
						_ProjecaoRequisicaoCompra_csge_J = TearOff.ProjecaoRequisicaoCompra_csge
					End If

					Return _ProjecaoRequisicaoCompra_csge_J
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecMapa_csge() As JoinCondition
				Get
					If _ImprimirEspecMapa_csge_J Is Nothing Then
						_ImprimirEspecMapa_csge_J = TearOff.ImprimirEspecMapa_csge
					End If

					Return _ImprimirEspecMapa_csge_J
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecOrdemCompra_csge() As JoinCondition
				Get
					If _ImprimirEspecOrdemCompra_csge_J Is Nothing Then
						_ImprimirEspecOrdemCompra_csge_J = TearOff.ImprimirEspecOrdemCompra_csge
					End If

					Return _ImprimirEspecOrdemCompra_csge_J
				End Get
			End Property

			Public ReadOnly Property ImprimirEspecPedidoCompra_csge() As JoinCondition
				Get
					If _ImprimirEspecPedidoCompra_csge_J Is Nothing Then
						_ImprimirEspecPedidoCompra_csge_J = TearOff.ImprimirEspecPedidoCompra_csge
					End If

					Return _ImprimirEspecPedidoCompra_csge_J
				End Get
			End Property

			Public ReadOnly Property ImprimirEmailUsuarioOC_csge() As JoinCondition
				Get
					If _ImprimirEmailUsuarioOC_csge_J Is Nothing Then
						_ImprimirEmailUsuarioOC_csge_J = TearOff.ImprimirEmailUsuarioOC_csge
					End If

					Return _ImprimirEmailUsuarioOC_csge_J
				End Get
			End Property

			Public ReadOnly Property EmailSuprimentos_csge() As JoinCondition
				Get
					If _EmailSuprimentos_csge_J Is Nothing Then
						_EmailSuprimentos_csge_J = TearOff.EmailSuprimentos_csge
					End If

					Return _EmailSuprimentos_csge_J
				End Get
			End Property

			Public ReadOnly Property TituloPedido_csge() As JoinCondition
				Get
					If _TituloPedido_csge_J Is Nothing Then
						_TituloPedido_csge_J = TearOff.TituloPedido_csge
					End If

					Return _TituloPedido_csge_J
				End Get
			End Property

			Public ReadOnly Property TituloOrdemCompra_csge() As JoinCondition
				Get
					If _TituloOrdemCompra_csge_J Is Nothing Then
						_TituloOrdemCompra_csge_J = TearOff.TituloOrdemCompra_csge
					End If

					Return _TituloOrdemCompra_csge_J
				End Get
			End Property

			Public ReadOnly Property TituloMapaCotacao_csge() As JoinCondition
				Get
					If _TituloMapaCotacao_csge_J Is Nothing Then
						_TituloMapaCotacao_csge_J = TearOff.TituloMapaCotacao_csge
					End If

					Return _TituloMapaCotacao_csge_J
				End Get
			End Property

			Public ReadOnly Property TituloOrdemServico_csge() As JoinCondition
				Get
					If _TituloOrdemServico_csge_J Is Nothing Then
						_TituloOrdemServico_csge_J = TearOff.TituloOrdemServico_csge
					End If

					Return _TituloOrdemServico_csge_J
				End Get
			End Property

			Public ReadOnly Property ObsOrdemCompraEmpresa_csge() As JoinCondition
				Get
					If _ObsOrdemCompraEmpresa_csge_J Is Nothing Then
						_ObsOrdemCompraEmpresa_csge_J = TearOff.ObsOrdemCompraEmpresa_csge
					End If

					Return _ObsOrdemCompraEmpresa_csge_J
				End Get
			End Property

			Public ReadOnly Property ObsOrdemCompraFornec_csge() As JoinCondition
				Get
					If _ObsOrdemCompraFornec_csge_J Is Nothing Then
						_ObsOrdemCompraFornec_csge_J = TearOff.ObsOrdemCompraFornec_csge
					End If

					Return _ObsOrdemCompraFornec_csge_J
				End Get
			End Property

			Public ReadOnly Property ObsOrdemServicoEmpresa_csge() As JoinCondition
				Get
					If _ObsOrdemServicoEmpresa_csge_J Is Nothing Then
						_ObsOrdemServicoEmpresa_csge_J = TearOff.ObsOrdemServicoEmpresa_csge
					End If

					Return _ObsOrdemServicoEmpresa_csge_J
				End Get
			End Property

			''' <summary>
			''' Last cached join property. Like the others, it is reset only by ClearJoinConditions.
			''' </summary>
			Public ReadOnly Property ObsOrdemServiceFornec_csge() As JoinCondition
				Get
					If _ObsOrdemServiceFornec_csge_J Is Nothing Then
						_ObsOrdemServiceFornec_csge_J = TearOff.ObsOrdemServiceFornec_csge
					End If

					Return _ObsOrdemServiceFornec_csge_J
				End Get
			End Property


		''' <summary>
		''' One cache slot per column, filled on first property read and cleared only by
		''' ClearJoinConditions.
		''' </summary>
		Private _CodGrpEmp_csge_J As JoinCondition = Nothing
		Private _ApropriaSIFrete_csge_J As JoinCondition = Nothing
		Private _ProjecaoRequisicaoCompra_csge_J As JoinCondition = Nothing
		Private _ImprimirEspecMapa_csge_J As JoinCondition = Nothing
		Private _ImprimirEspecOrdemCompra_csge_J As JoinCondition = Nothing
		Private _ImprimirEspecPedidoCompra_csge_J As JoinCondition = Nothing
		Private _ImprimirEmailUsuarioOC_csge_J As JoinCondition = Nothing
		Private _EmailSuprimentos_csge_J As JoinCondition = Nothing
		Private _TituloPedido_csge_J As JoinCondition = Nothing
		Private _TituloOrdemCompra_csge_J As JoinCondition = Nothing
		Private _TituloMapaCotacao_csge_J As JoinCondition = Nothing
		Private _TituloOrdemServico_csge_J As JoinCondition = Nothing
		Private _ObsOrdemCompraEmpresa_csge_J As JoinCondition = Nothing
		Private _ObsOrdemCompraFornec_csge_J As JoinCondition = Nothing
		Private _ObsOrdemServicoEmpresa_csge_J As JoinCondition = Nothing
		Private _ObsOrdemServiceFornec_csge_J As JoinCondition = Nothing

	 	''' <summary>
	 	''' Created on first TearOff access, then reused for this wrapper's lifetime.
	 	''' </summary>
	 	Private _tearOff As TearOffJoinParameter

			''' <summary>
			''' Looks up each column's condition in the JoinParameter by its ColumnNames key and
			''' creates one only when absent. Repeated reads therefore return the same condition
			''' object, even across different JoinClause wrappers for the same alias.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
	
		
					Public ReadOnly Property CodGrpEmp_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.CodGrpEmp_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.CodGrpEmp_csge)
							Else 
								' New conditions get Operand.Equal and the table name. If
								' AddJoinCondition(Nothing, ...) created an entry under the same
								' key earlier, that entry is returned as it is.
								where = New JoinCondition(ColumnNames.CodGrpEmp_csge, Parameters.CodGrpEmp_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ApropriaSIFrete_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ApropriaSIFrete_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ApropriaSIFrete_csge)
							Else 
								where = New JoinCondition(ColumnNames.ApropriaSIFrete_csge, Parameters.ApropriaSIFrete_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ProjecaoRequisicaoCompra_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ProjecaoRequisicaoCompra_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ProjecaoRequisicaoCompra_csge)
							Else 
								where = New JoinCondition(ColumnNames.ProjecaoRequisicaoCompra_csge, Parameters.ProjecaoRequisicaoCompra_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ImprimirEspecMapa_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ImprimirEspecMapa_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ImprimirEspecMapa_csge)
							Else 
								where = New JoinCondition(ColumnNames.ImprimirEspecMapa_csge, Parameters.ImprimirEspecMapa_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ImprimirEspecOrdemCompra_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ImprimirEspecOrdemCompra_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ImprimirEspecOrdemCompra_csge)
							Else 
								where = New JoinCondition(ColumnNames.ImprimirEspecOrdemCompra_csge, Parameters.ImprimirEspecOrdemCompra_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ImprimirEspecPedidoCompra_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ImprimirEspecPedidoCompra_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ImprimirEspecPedidoCompra_csge)
							Else 
								where = New JoinCondition(ColumnNames.ImprimirEspecPedidoCompra_csge, Parameters.ImprimirEspecPedidoCompra_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ImprimirEmailUsuarioOC_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ImprimirEmailUsuarioOC_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ImprimirEmailUsuarioOC_csge)
							Else 
								where = New JoinCondition(ColumnNames.ImprimirEmailUsuarioOC_csge, Parameters.ImprimirEmailUsuarioOC_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property EmailSuprimentos_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.EmailSuprimentos_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.EmailSuprimentos_csge)
							Else 
								where = New JoinCondition(ColumnNames.EmailSuprimentos_csge, Parameters.EmailSuprimentos_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property TituloPedido_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.TituloPedido_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.TituloPedido_csge)
							Else 
								where = New JoinCondition(ColumnNames.TituloPedido_csge, Parameters.TituloPedido_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property TituloOrdemCompra_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.TituloOrdemCompra_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.TituloOrdemCompra_csge)
							Else 
								where = New JoinCondition(ColumnNames.TituloOrdemCompra_csge, Parameters.TituloOrdemCompra_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property TituloMapaCotacao_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.TituloMapaCotacao_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.TituloMapaCotacao_csge)
							Else 
								where = New JoinCondition(ColumnNames.TituloMapaCotacao_csge, Parameters.TituloMapaCotacao_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property TituloOrdemServico_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.TituloOrdemServico_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.TituloOrdemServico_csge)
							Else 
								where = New JoinCondition(ColumnNames.TituloOrdemServico_csge, Parameters.TituloOrdemServico_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ObsOrdemCompraEmpresa_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ObsOrdemCompraEmpresa_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ObsOrdemCompraEmpresa_csge)
							Else 
								where = New JoinCondition(ColumnNames.ObsOrdemCompraEmpresa_csge, Parameters.ObsOrdemCompraEmpresa_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ObsOrdemCompraFornec_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ObsOrdemCompraFornec_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ObsOrdemCompraFornec_csge)
							Else 
								where = New JoinCondition(ColumnNames.ObsOrdemCompraFornec_csge, Parameters.ObsOrdemCompraFornec_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ObsOrdemServicoEmpresa_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ObsOrdemServicoEmpresa_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ObsOrdemServicoEmpresa_csge)
							Else 
								where = New JoinCondition(ColumnNames.ObsOrdemServicoEmpresa_csge, Parameters.ObsOrdemServicoEmpresa_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property

		
					Public ReadOnly Property ObsOrdemServiceFornec_csge() As JoinCondition
						Get 
							Dim where As JoinCondition = Nothing

							If _clause.JoinConditions.ContainsKey(ColumnNames.ObsOrdemServiceFornec_csge) Then
								where = _clause.JoinConditions.Item(ColumnNames.ObsOrdemServiceFornec_csge)
							Else 
								where = New JoinCondition(ColumnNames.ObsOrdemServiceFornec_csge, Parameters.ObsOrdemServiceFornec_csge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGrupoDeEmpresa")
								' Adding goes through the JoinParameter, which owns the dictionary
								' checked on the lines above.
								Me._clause.AddJoinCondition(where)
							End If

							Return where
						End Get
					End Property


			Private _clause as JoinParameter
			End Class
	
End Class



   ''' <summary>
   ''' Indexer over the joins list by alias, registered with the query through the Joins property.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class JoinsProxy
     Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
     ''' <summary>
     ''' Returns a new JoinClause around the stored JoinParameter on every lookup, or Nothing for an
     ''' alias not in the list. Callers must check for Nothing before use, and must keep the
     ''' returned wrapper if they rely on its _J caches.
     ''' </summary>
     Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
       Get
         If MyBase.Contains(JoinedAlias) Then
           Return (New JoinClause(MyBase.Item(JoinedAlias)))
         Else
           Return Nothing
         End If
       End Get
     End Property
   End Class
	#End Region

	#Region "Fields Collection"
   ''' <summary>
   ''' Private holder with one Field slot per column. The typed properties pass these slots to
   ''' GetField alongside the column name.
   ''' </summary>
   Private Class MyFields
		Private _CodGrpEmp_csge As UAUADODB.Field
	  Public Property CodGrpEmp_csge() As UAUADODB.Field
			Get
				Return _CodGrpEmp_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodGrpEmp_csge = value
			End Set
     End Property
		Private _ApropriaSIFrete_csge As UAUADODB.Field
	  Public Property ApropriaSIFrete_csge() As UAUADODB.Field
			Get
				Return _ApropriaSIFrete_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ApropriaSIFrete_csge = value
			End Set
     End Property
		Private _ProjecaoRequisicaoCompra_csge As UAUADODB.Field
	  Public Property ProjecaoRequisicaoCompra_csge() As UAUADODB.Field
			Get
				Return _ProjecaoRequisicaoCompra_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ProjecaoRequisicaoCompra_csge = value
			End Set
     End Property
		Private _ImprimirEspecMapa_csge As UAUADODB.Field
	  Public Property ImprimirEspecMapa_csge() As UAUADODB.Field
			Get
				Return _ImprimirEspecMapa_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ImprimirEspecMapa_csge = value
			End Set
     End Property
		Private _ImprimirEspecOrdemCompra_csge As UAUADODB.Field
	  Public Property ImprimirEspecOrdemCompra_csge() As UAUADODB.Field
			Get
				Return _ImprimirEspecOrdemCompra_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ImprimirEspecOrdemCompra_csge = value
			End Set
     End Property
		Private _ImprimirEspecPedidoCompra_csge As UAUADODB.Field
	  Public Property ImprimirEspecPedidoCompra_csge() As UAUADODB.Field
			Get
				Return _ImprimirEspecPedidoCompra_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ImprimirEspecPedidoCompra_csge = value
			End Set
     End Property
		Private _ImprimirEmailUsuarioOC_csge As UAUADODB.Field
	  Public Property ImprimirEmailUsuarioOC_csge() As UAUADODB.Field
			Get
				Return _ImprimirEmailUsuarioOC_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ImprimirEmailUsuarioOC_csge = value
			End Set
     End Property
		Private _EmailSuprimentos_csge As UAUADODB.Field
	  Public Property EmailSuprimentos_csge() As UAUADODB.Field
			Get
				Return _EmailSuprimentos_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmailSuprimentos_csge = value
			End Set
     End Property
		Private _TituloPedido_csge As UAUADODB.Field
	  Public Property TituloPedido_csge() As UAUADODB.Field
			Get
				Return _TituloPedido_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TituloPedido_csge = value
			End Set
     End Property
		Private _TituloOrdemCompra_csge As UAUADODB.Field
	  Public Property TituloOrdemCompra_csge() As UAUADODB.Field
			Get
				Return _TituloOrdemCompra_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TituloOrdemCompra_csge = value
			End Set
     End Property
		Private _TituloMapaCotacao_csge As UAUADODB.Field
	  Public Property TituloMapaCotacao_csge() As UAUADODB.Field
			Get
				Return _TituloMapaCotacao_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TituloMapaCotacao_csge = value
			End Set
     End Property
		Private _TituloOrdemServico_csge As UAUADODB.Field
	  Public Property TituloOrdemServico_csge() As UAUADODB.Field
			Get
				Return _TituloOrdemServico_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TituloOrdemServico_csge = value
			End Set
     End Property
		Private _ObsOrdemCompraEmpresa_csge As UAUADODB.Field
	  Public Property ObsOrdemCompraEmpresa_csge() As UAUADODB.Field
			Get
				Return _ObsOrdemCompraEmpresa_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsOrdemCompraEmpresa_csge = value
			End Set
     End Property
		Private _ObsOrdemCompraFornec_csge As UAUADODB.Field
	  Public Property ObsOrdemCompraFornec_csge() As UAUADODB.Field
			Get
				Return _ObsOrdemCompraFornec_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsOrdemCompraFornec_csge = value
			End Set
     End Property
		Private _ObsOrdemServicoEmpresa_csge As UAUADODB.Field
	  Public Property ObsOrdemServicoEmpresa_csge() As UAUADODB.Field
			Get
				Return _ObsOrdemServicoEmpresa_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsOrdemServicoEmpresa_csge = value
			End Set
     End Property
		Private _ObsOrdemServiceFornec_csge As UAUADODB.Field
	  Public Property ObsOrdemServiceFornec_csge() As UAUADODB.Field
			Get
				Return _ObsOrdemServiceFornec_csge
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsOrdemServiceFornec_csge = value
			End Set
     End Property
   End Class


	''' <summary>
	''' Created together with the entity, so every slot starts as Nothing.
	''' </summary>
	Private fields As MyFields = New MyFields()
	#End Region




   ''' <summary>
   ''' Builds the INSERT text from the parameter list itself, so the column list and placeholders
   ''' always match CreateParameters in count and order.
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As UAUADODB.Command
     Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
     Dim csvFieldList As StringBuilder = New StringBuilder()
     Dim csvFieldValueList As StringBuilder = New StringBuilder()

     cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
     ' Parameters are appended first because the loop below walks cmd.Parameters to produce the
     ' names and placeholders. The order in CreateParameters therefore fixes both the column order
     ' and the "?" positions, which ADO binds by position.
     CreateParameters(cmd)

     For Each p As UAUADODB.Parameter In cmd.Parameters
       csvFieldList.Append("[")
       ' Example: "@ApropriaSIFrete_csge" is appended as "[ApropriaSIFrete_csge],".
       csvFieldList.Append(p.Name.Replace("@", ""))
       csvFieldList.Append("],")
       csvFieldValueList.Append("?,")
     Next

     ' Length - 1 drops the trailing comma from each list: "[A],[B]," becomes "[A],[B]" and "?,?,"
     ' becomes "?,?". CreateParameters always appends sixteen parameters, so neither builder is
     ' empty, and the text gets sixteen columns and sixteen placeholders.
     cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, csvFieldList.ToString(0, (csvFieldList.Length - 1)), csvFieldValueList.ToString(0, (csvFieldValueList.Length - 1)))
     Return cmd

   End Function


   ''' <summary>
   ''' The UPDATE text comes from GetSQLUpdate, given the full sixteen-parameter list; which columns
   ''' go into SET and which into WHERE is decided there.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
     Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
     cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
     CreateParameters(cmd)
     cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
     Return cmd
   End Function


   Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
     Dim whereParamList As StringBuilder = New StringBuilder
     Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
     cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

     ' Only the key parameter is bound, since the DELETE filters on the primary key alone.
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.CodGrpEmp_csge)

     ' The declaration block is written first and the DELETE is appended to it with +=, the same
     ' declare-then-statement layout that LoadByPrimaryKey uses.
     cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

     Return cmd
   End Function


   ''' <summary>
   ''' The single source of column order for insert and update. Adding a column means adding it here
   ''' and in Parameters, ColumnNames, the typed and s_ properties, AddNew and GetInfoData, because
   ''' none of these lists is derived from another.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.CodGrpEmp_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ApropriaSIFrete_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ProjecaoRequisicaoCompra_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ImprimirEspecMapa_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ImprimirEspecOrdemCompra_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ImprimirEspecPedidoCompra_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ImprimirEmailUsuarioOC_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.EmailSuprimentos_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.TituloPedido_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.TituloOrdemCompra_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.TituloMapaCotacao_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.TituloOrdemServico_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ObsOrdemCompraEmpresa_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ObsOrdemCompraFornec_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ObsOrdemServicoEmpresa_csge)
     cmd.Parameters.Append(_ConfigSuprimentosGrupoDeEmpresa.Parameters.ObsOrdemServiceFornec_csge)
   
   End Sub

   ''' <summary>
   ''' Dim pkFields(0) declares an upper bound of 0, so the array holds exactly one element, the key
   ''' column name.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
     Dim pkFields(0) As String
     pkFields(0) = ColumnNames.CodGrpEmp_csge
     Return pkFields
   End Function

   ''' <summary>
   ''' Moves the cursor to a zero-based row. With RowCount 3: Index 0 or any negative value rewinds
   ''' to the first row. Index 2 rewinds and moves twice, landing on the third row. Index 3 or more
   ''' moves twice, to the last row. Every call starts from Rewind, so the cost grows with the
   ''' index.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)
     Dim i As Integer
     ' With RowCount 0, an Index of 0 takes this branch: Rewind runs and the loop from 0 to -2
     ' makes no moves.
     If (Index >= MyBase.RowCount) Then
       MyBase.Rewind()
       ' With RowCount 1 the loop runs from 0 to -1, so any Index of 1 or more stays on the only
       ' row.
       For i = 0 To (MyBase.RowCount - 2)
         MyBase.MoveNext()
       Next
     Else
       If (Index <= 0) Then
         MyBase.Rewind()
       Else
         MyBase.Rewind()
         ' Example: Index 1 runs the loop once, from 0 to 0, and lands on the second row.
         For i = 0 To (Index - 1)
           MyBase.MoveNext()
         Next
       End If
     End If
   End Sub

   ''' <summary>
   ''' Built once and registered with Query.SetJoins in the same step, so the query and this
   ''' property always refer to the same collection.
   ''' </summary>
   Public ReadOnly Property Joins() As JoinsProxy
     Get
       If _joins Is Nothing Then
         _joins = New JoinsProxy()
         MyBase.Query.SetJoins(_joins)
       End If
       Return _joins
     End Get
   End Property

   Private _joins As JoinsProxy = Nothing

   #Region "Métodos de Validação Automática"
   ''' <summary>
   ''' Runs only the not-null check. The bare Throw rethrows the original exception with its stack
   ''' trace, so callers receive ExceptionValoresInvalidos unchanged.
   ''' </summary>
   Private Sub ValidaDados(ByVal objConfigSuprimentosGrupoDeEmpresaInfo As ConfigSuprimentosGrupoDeEmpresaInfo)

     Try
       ValidaDadosNotNull(objConfigSuprimentosGrupoDeEmpresaInfo)
     Catch ex As Exception
       Throw
     End Try

   End Sub

   Private Sub ValidaDELETE(ByVal CodGrpEmp_csge As String)


   End Sub

   ''' <summary>
   ''' Collects the names of missing required members into a comma-terminated list and throws once
   ''' at the end. With CodGrpEmp_csge set to Nothing the list is "CodGrpEmp_csge,", and
   ''' ExceptionValoresInvalidos receives "" and that list.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objConfigSuprimentosGrupoDeEmpresaInfo As ConfigSuprimentosGrupoDeEmpresaInfo)

     Dim strValoresInvalidos As String = ""

     Try

       If objConfigSuprimentosGrupoDeEmpresaInfo.CodGrpEmp_csge Is Nothing Then
         strValoresInvalidos += "CodGrpEmp_csge,"
       End If


       ' Throwing only after every check lets one exception report all missing members at once;
       ' here the key is the only member checked.
       If strValoresInvalidos <> "" Then
         Throw New ExceptionValoresInvalidos("", strValoresInvalidos)
       End If

     Catch ex As Exception
       Throw

     End Try
   End Sub

   #End Region

   ''' <summary>
   ''' Validates the Info, then positions on a matching row or appends a new one, then copies every
   ''' column onto that row. The same call can therefore either add a row or overwrite an existing
   ''' one in the buffer.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objConfigSuprimentosGrupoDeEmpresaInfo As ConfigSuprimentosGrupoDeEmpresaInfo)
     Try
       ValidaDados(objConfigSuprimentosGrupoDeEmpresaInfo)

       ' RowCount is converted from Integer to Boolean, so any nonzero count takes this branch.
       ' FindByPrimaryKey positions the view on the row matching the Info's key, and only when
       ' nothing matches (EOF) is a row added; otherwise the assignments below overwrite the found
       ' row. With no rows loaded, a new row is always added.
       If MyBase.RowCount Then
       
				MyBase.FindByPrimaryKey(objConfigSuprimentosGrupoDeEmpresaInfo)
         If Me.DefaultView.EOF Then _
           MyBase.AddNew()        
       else
         MyBase.AddNew()        
       End If

         ' The key and the six Byte columns are copied unconditionally. The string columns after
         ' them are copied only when not null in the Info; otherwise they are set to null on the
         ' row, so a value from an overwritten row does not survive.
         Me.CodGrpEmp_csge = objConfigSuprimentosGrupoDeEmpresaInfo.CodGrpEmp_csge
         Me.ApropriaSIFrete_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ApropriaSIFrete_csge
         Me.ProjecaoRequisicaoCompra_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ProjecaoRequisicaoCompra_csge
         Me.ImprimirEspecMapa_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ImprimirEspecMapa_csge
         Me.ImprimirEspecOrdemCompra_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ImprimirEspecOrdemCompra_csge
         Me.ImprimirEspecPedidoCompra_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ImprimirEspecPedidoCompra_csge
         Me.ImprimirEmailUsuarioOC_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ImprimirEmailUsuarioOC_csge
         ' The null check reads the Info's own ColumnNames, which the code treats as using the
         ' same text as this entity's column names.
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.EmailSuprimentos_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.EmailSuprimentos_csge)
         Else
           Me.EmailSuprimentos_csge = objConfigSuprimentosGrupoDeEmpresaInfo.EmailSuprimentos_csge
         End If
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.TituloPedido_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.TituloPedido_csge)
         Else
           Me.TituloPedido_csge = objConfigSuprimentosGrupoDeEmpresaInfo.TituloPedido_csge
         End If
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.TituloOrdemCompra_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.TituloOrdemCompra_csge)
         Else
           Me.TituloOrdemCompra_csge = objConfigSuprimentosGrupoDeEmpresaInfo.TituloOrdemCompra_csge
         End If
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.TituloMapaCotacao_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.TituloMapaCotacao_csge)
         Else
           Me.TituloMapaCotacao_csge = objConfigSuprimentosGrupoDeEmpresaInfo.TituloMapaCotacao_csge
         End If
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.TituloOrdemServico_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.TituloOrdemServico_csge)
         Else
           Me.TituloOrdemServico_csge = objConfigSuprimentosGrupoDeEmpresaInfo.TituloOrdemServico_csge
         End If
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.ObsOrdemCompraEmpresa_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.ObsOrdemCompraEmpresa_csge)
         Else
           Me.ObsOrdemCompraEmpresa_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ObsOrdemCompraEmpresa_csge
         End If
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.ObsOrdemCompraFornec_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.ObsOrdemCompraFornec_csge)
         Else
           Me.ObsOrdemCompraFornec_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ObsOrdemCompraFornec_csge
         End If
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.ObsOrdemServicoEmpresa_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.ObsOrdemServicoEmpresa_csge)
         Else
           Me.ObsOrdemServicoEmpresa_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ObsOrdemServicoEmpresa_csge
         End If
         If objConfigSuprimentosGrupoDeEmpresaInfo.IsColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.ObsOrdemServiceFornec_csge) Then
           Me.SetColumnNull(objConfigSuprimentosGrupoDeEmpresaInfo.ColumnNames.ObsOrdemServiceFornec_csge)
         Else
           Me.ObsOrdemServiceFornec_csge = objConfigSuprimentosGrupoDeEmpresaInfo.ObsOrdemServiceFornec_csge
         End If					

		Catch ex As Exception
			Throw
		End Try
	End Sub

   ''' <summary>
   ''' Validates the key, then hands the whole Info to the base Insert. The sixteen-parameter
   ''' command from GetInsertCommand is the one available for that base step.
   ''' </summary>
   Public Sub Insert(ByVal objConfigSuprimentosGrupoDeEmpresaInfo As ConfigSuprimentosGrupoDeEmpresaInfo)

     Try

       ValidaDados(objConfigSuprimentosGrupoDeEmpresaInfo)

       MyBase.Insert(objConfigSuprimentosGrupoDeEmpresaInfo)

     Catch ex As Exception
       Throw
     End Try
   End Sub

   ''' <summary>
   ''' The same validate-then-delegate order as Insert, using the base Alter.
   ''' </summary>
   Public Sub Alter(ByVal objConfigSuprimentosGrupoDeEmpresaInfo As ConfigSuprimentosGrupoDeEmpresaInfo)

     Try

       ValidaDados(objConfigSuprimentosGrupoDeEmpresaInfo)

       MyBase.Alter(objConfigSuprimentosGrupoDeEmpresaInfo)

     Catch ex As Exception
       Throw
     End Try

   End Sub

   ''' <summary>
   ''' Builds an Info with only the key set and calls the Info overload. ValidaDELETE therefore runs
   ''' here and again inside that overload.
   ''' </summary>
   Public Sub Delete(CodGrpEmp_csge As String)

     Try

       ValidaDELETE(CodGrpEmp_csge)

         Dim objConfigSuprimentosGrupoDeEmpresaInfo As New ConfigSuprimentosGrupoDeEmpresaInfo

         objConfigSuprimentosGrupoDeEmpresaInfo.CodGrpEmp_csge = CodGrpEmp_csge

				Delete(objConfigSuprimentosGrupoDeEmpresaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
  
	''' <summary>
	''' Deletes through the base class, then removes the same row from the loaded rows if it is
	''' there, keeping the caller's position and filter.
	''' </summary>
	Public Sub Delete(ByVal objConfigSuprimentosGrupoDeEmpresaInfo As ConfigSuprimentosGrupoDeEmpresaInfo)
     Dim objConfigSuprimentosGrupoDeEmpresa As New ConfigSuprimentosGrupoDeEmpresa

     Try
       ValidaDELETE(objConfigSuprimentosGrupoDeEmpresaInfo.CodGrpEmp_csge)          
       MyBase.Delete(objConfigSuprimentosGrupoDeEmpresaInfo)
       ' Skipped when no rows are loaded, because there is no local copy to remove.
       If MyBase.RowCount Then
         ' Position and filter are saved before FindByPrimaryKey moves the cursor and are restored
         ' afterwards, so the caller's current row and filter outlast the lookup.
         MyBase.ArmazenarPosicaoEFiltro()
         ' A fresh Info carrying only the key is used for the lookup, so other members of the
         ' caller's Info play no part in finding the row.
         Dim pkInfo As ConfigSuprimentosGrupoDeEmpresaInfo = New ConfigSuprimentosGrupoDeEmpresaInfo()          
         pkInfo.CodGrpEmp_csge = objConfigSuprimentosGrupoDeEmpresaInfo.CodGrpEmp_csge          
         MyBase.FindByPrimaryKey(pkInfo)
         If Me.DefaultView.EOF = False Then
           ' Removes only the current row that FindByPrimaryKey found, then applies AcceptChanges
           ' to that row alone, leaving other pending row changes as they were.
           Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
           Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
         End If
         ' Runs whether or not a matching row was found, so the stored position and filter are
         ' always put back.
         MyBase.RestaurarPosicaoFiltro()
       End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As ConfigSuprimentosGrupoDeEmpresaInfo
     Dim objConfigSuprimentosGrupoDeEmpresaInfo As New ConfigSuprimentosGrupoDeEmpresaInfo

     ' The body is skipped when EOF or BOF is set, where there is no current row. In that case
     ' the returned info keeps all its defaults.
     If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

       ' The key and the Byte columns are copied without a null check, through the typed getters.
       objConfigSuprimentosGrupoDeEmpresaInfo.CodGrpEmp_csge = CodGrpEmp_csge
       objConfigSuprimentosGrupoDeEmpresaInfo.ApropriaSIFrete_csge = ApropriaSIFrete_csge
       objConfigSuprimentosGrupoDeEmpresaInfo.ProjecaoRequisicaoCompra_csge = ProjecaoRequisicaoCompra_csge
       objConfigSuprimentosGrupoDeEmpresaInfo.ImprimirEspecMapa_csge = ImprimirEspecMapa_csge
       objConfigSuprimentosGrupoDeEmpresaInfo.ImprimirEspecOrdemCompra_csge = ImprimirEspecOrdemCompra_csge
       objConfigSuprimentosGrupoDeEmpresaInfo.ImprimirEspecPedidoCompra_csge = ImprimirEspecPedidoCompra_csge
       objConfigSuprimentosGrupoDeEmpresaInfo.ImprimirEmailUsuarioOC_csge = ImprimirEmailUsuarioOC_csge
       ' A null column is left unassigned in the result, so the info keeps its own default for
       ' that member.
       If Not Me.IsColumnNull(ColumnNames.EmailSuprimentos_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.EmailSuprimentos_csge = EmailSuprimentos_csge
       End If
       If Not Me.IsColumnNull(ColumnNames.TituloPedido_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.TituloPedido_csge = TituloPedido_csge
       End If
       If Not Me.IsColumnNull(ColumnNames.TituloOrdemCompra_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.TituloOrdemCompra_csge = TituloOrdemCompra_csge
       End If
       If Not Me.IsColumnNull(ColumnNames.TituloMapaCotacao_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.TituloMapaCotacao_csge = TituloMapaCotacao_csge
       End If
       If Not Me.IsColumnNull(ColumnNames.TituloOrdemServico_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.TituloOrdemServico_csge = TituloOrdemServico_csge
       End If
       If Not Me.IsColumnNull(ColumnNames.ObsOrdemCompraEmpresa_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.ObsOrdemCompraEmpresa_csge = ObsOrdemCompraEmpresa_csge
       End If
       If Not Me.IsColumnNull(ColumnNames.ObsOrdemCompraFornec_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.ObsOrdemCompraFornec_csge = ObsOrdemCompraFornec_csge
       End If
       If Not Me.IsColumnNull(ColumnNames.ObsOrdemServicoEmpresa_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.ObsOrdemServicoEmpresa_csge = ObsOrdemServicoEmpresa_csge
       End If
       If Not Me.IsColumnNull(ColumnNames.ObsOrdemServiceFornec_csge) Then
       objConfigSuprimentosGrupoDeEmpresaInfo.ObsOrdemServiceFornec_csge = ObsOrdemServiceFornec_csge
       End If					
     End If
     ' Returned in both cases: filled from the current row, or with defaults when the view has no
     ' current row.
     Return objConfigSuprimentosGrupoDeEmpresaInfo
   End Function

 End Class
