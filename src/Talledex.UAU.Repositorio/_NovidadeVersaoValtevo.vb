' Maps one table, named in QuerySource by the constructor, onto an abstract SqlClientEntity
' subclass. Its typed and string-form properties read and write the current row through the base
' GetField and Get/Set helpers. Filters, aggregates and join conditions are built by touching
' properties of Where, Aggregate or Joins, and each of these registers a parameter or condition in
' the entity's shared Query object. The reset methods clear the cached objects and the Query
' entries together. Insert, Alter, AddNew and Delete validate an info object before handing it on.
' The overridden command builders take their parameters from the Parameters factories.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices


#End Region

''' <summary>
''' Base entity for the NovidadeVersaoValtevo table. It provides typed access to the ten columns,
''' the Where, Aggregate and Joins helpers, and validated insert, update and delete.
''' </summary>
Public MustInherit Class _NovidadeVersaoValtevo
	Inherits SqlClientEntity
       ''' <summary>
       ''' QuerySource is set here because LoadAll, LoadByPrimaryKey, the command builders and the
       ''' Where tear-offs all read it to name the table.
       ''' </summary>
       Public Sub New() 
           Me.QuerySource = "NovidadeVersaoValtevo"
       End Sub

#Region "AddNew Method"

       ''' <summary>
       ''' This override only forwards to the base. The overload that takes an info object further
       ''' down decides between adding a row and reusing one.
       ''' </summary>
       Public Overrides Sub AddNew()
           MyBase.AddNew()
       End Sub

#End Region

#Region "LoadAll Methods"

       Public Function LoadAll() As Boolean

           ' Passing Nothing as the parameter list makes this an unfiltered read of every row in
           ' QuerySource. Unlike the key lookup, the table name here is not bracketed.
           Dim parametersArray As ListDictionary = Nothing
   
           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametersArray, CommandTypeEnum.adCmdText)
       End Function

#End Region

#Region "LoadByPrimaryKey Methods"

       ''' <summary>
       ''' Builds one command text from two pieces: first the text CriaDeclaracaoParametros returns
       ''' for the single key parameter, then a SELECT whose WHERE predicate comes from
       ''' GetWherePrimaryKey. The Boolean from LoadFromSql is returned unchanged.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(ByVal NumTarefa_nva As Integer) As Boolean

           Dim parametersArray As New ListDictionary()
           Dim whereParameterList As String = ""    
   
           ' The key value travels in the ListDictionary, keyed by the Parameter object from
           ' Parameters.NumTarefa_nva. That property builds a fresh Parameter on every read.
           parametersArray.Add(_NovidadeVersaoValtevo.Parameters.NumTarefa_nva, NumTarefa_nva)
           Dim sqlcmd As String
   
           sqlcmd = UAUADODBUtil.CriaDeclaracaoParametros(parametersArray)
   
           ' whereParameterList is still empty here, so this text ends in "WHERE ". The predicate
           ' is read from GetWherePrimaryKey on the next line and only joined on at the return.
           sqlcmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereParameterList
           whereParameterList = GetWherePrimaryKey()
   	
           Return MyBase.LoadFromSql(sqlcmd + whereParameterList, parametersArray, CommandTypeEnum.adCmdText)
       End Function

#End Region

#Region "ColumnNames"



       ''' <summary>
       ''' Plain string constants, one per column. The Where, Aggregate and Join tear-offs use them
       ''' as column names, and the join code also uses them as keys into the condition dictionary.
       ''' </summary>
       <ComVisible(False)> _
       Public Class ColumnNames
   
           Public Const NumTarefa_nva As String = "NumTarefa_nva"
           Public Const DataNovidade_nva As String = "DataNovidade_nva"
           Public Const DescricaoNovidade_nva As String = "DescricaoNovidade_nva"
           Public Const LinkEventoNovidade_nva As String = "LinkEventoNovidade_nva"
           Public Const LinkVirtUAUNovidade_nva As String = "LinkVirtUAUNovidade_nva"
           Public Const LinkVirtUAU_nva As String = "LinkVirtUAU_nva"
           Public Const LinkEAD_nva As String = "LinkEAD_nva"
           Public Const FrmNovidade_nva As String = "FrmNovidade_nva"
           Public Const LinkNovidade_nva As String = "LinkNovidade_nva"
           Public Const LinkNovidadeLancada_nva As String = "LinkNovidadeLancada_nva"


       End Class


       ''' <summary>
       ''' Exposes the same ten names as instance properties on a COM class, because the ColumnNames
       ''' class above is marked ComVisible(False). It is reached through ColumnNamesCOM.
       ''' </summary>
       <ComClass()> Public Class NovidadeVersaoValtevoColumnNames

           Public ReadOnly Property NumTarefa_nva() As String
               Get
                   Return "NumTarefa_nva"
               End Get
           End Property

           Public ReadOnly Property DataNovidade_nva() As String
               Get
                   Return "DataNovidade_nva"
               End Get
           End Property

           Public ReadOnly Property DescricaoNovidade_nva() As String
               Get
                   Return "DescricaoNovidade_nva"
               End Get
           End Property

           Public ReadOnly Property LinkEventoNovidade_nva() As String
               Get
                   Return "LinkEventoNovidade_nva"
               End Get
           End Property

           Public ReadOnly Property LinkVirtUAUNovidade_nva() As String
               Get
                   Return "LinkVirtUAUNovidade_nva"
               End Get
           End Property

           Public ReadOnly Property LinkVirtUAU_nva() As String
               Get
                   Return "LinkVirtUAU_nva"
               End Get
           End Property

           Public ReadOnly Property LinkEAD_nva() As String
               Get
                   Return "LinkEAD_nva"
               End Get
           End Property

           Public ReadOnly Property FrmNovidade_nva() As String
               Get
                   Return "FrmNovidade_nva"
               End Get
           End Property

           Public ReadOnly Property LinkNovidade_nva() As String
               Get
                   Return "LinkNovidade_nva"
               End Get
           End Property

           Public ReadOnly Property LinkNovidadeLancada_nva() As String
               Get
                   Return "LinkNovidadeLancada_nva"
               End Get
           End Property

	End Class
		
		
	''' <summary>
	''' Creates the names object on the first call and returns that same instance afterwards, so
	''' every caller on one entity shares it.
	''' </summary>
	Public Function ColumnNamesCOM() As NovidadeVersaoValtevoColumnNames
	    If _columnNamesCOM Is Nothing Then
	        _columnNamesCOM = New NovidadeVersaoValtevoColumnNames()
	    End If
	    Return _columnNamesCOM
	End Function
	
	Private _columnNamesCOM As NovidadeVersaoValtevoColumnNames

#End Region

#Region "Properties"  


	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot together with the
	''' literal column name to GetField, so a slot and its name string must stay paired when columns
	''' are renamed.
	''' </summary>
	Private fields As New MyFields()


	''' <summary>
	''' The typed properties work on the current row only and make no null check of their own. A
	''' column that may be null is tested with IsColumnNull or read through the matching s_
	''' property.
	''' </summary>
	Public Overridable Property NumTarefa_nva() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumTarefa_nva, "NumTarefa_nva"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumTarefa_nva, "NumTarefa_nva"), Value)
		End Set	
	End Property


	''' <summary>
	''' The date is passed to GetDateTime and SetDateTime as a DateTime. Text forms of it go through
	''' s_DataNovidade_nva instead.
	''' </summary>
	Public Overridable Property DataNovidade_nva() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataNovidade_nva, "DataNovidade_nva"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataNovidade_nva, "DataNovidade_nva"), Value)
		End Set	
	End Property


	Public Overridable Property DescricaoNovidade_nva() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescricaoNovidade_nva, "DescricaoNovidade_nva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescricaoNovidade_nva, "DescricaoNovidade_nva"), Value)
		End Set	
	End Property


	Public Overridable Property LinkEventoNovidade_nva() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LinkEventoNovidade_nva, "LinkEventoNovidade_nva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.LinkEventoNovidade_nva, "LinkEventoNovidade_nva"), Value)
		End Set	
	End Property


	Public Overridable Property LinkVirtUAUNovidade_nva() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LinkVirtUAUNovidade_nva, "LinkVirtUAUNovidade_nva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.LinkVirtUAUNovidade_nva, "LinkVirtUAUNovidade_nva"), Value)
		End Set	
	End Property


	Public Overridable Property LinkVirtUAU_nva() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LinkVirtUAU_nva, "LinkVirtUAU_nva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.LinkVirtUAU_nva, "LinkVirtUAU_nva"), Value)
		End Set	
	End Property


	Public Overridable Property LinkEAD_nva() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LinkEAD_nva, "LinkEAD_nva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.LinkEAD_nva, "LinkEAD_nva"), Value)
		End Set	
	End Property


	Public Overridable Property FrmNovidade_nva() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.FrmNovidade_nva, "FrmNovidade_nva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.FrmNovidade_nva, "FrmNovidade_nva"), Value)
		End Set	
	End Property


	Public Overridable Property LinkNovidade_nva() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LinkNovidade_nva, "LinkNovidade_nva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.LinkNovidade_nva, "LinkNovidade_nva"), Value)
		End Set	
	End Property


	Public Overridable Property LinkNovidadeLancada_nva() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LinkNovidadeLancada_nva, "LinkNovidadeLancada_nva"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.LinkNovidadeLancada_nva, "LinkNovidadeLancada_nva"), Value)
		End Set	
	End Property


	''' <summary>
	''' String view of the key. The empty string maps to a null column in both directions, so
	''' assigning "" and reading back gives "" while the column itself holds null.
	''' </summary>
	Public Overridable Property s_NumTarefa_nva() As String
		Get
			If Me.IsColumnNull("NumTarefa_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTarefa_nva, "NumTarefa_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NumTarefa_nva")
			Else
				' The value goes through Me.NumTarefa_nva rather than straight to SetInteger, so
				' an override of the typed property in a subclass also applies to string
				' assignments.
				Me.NumTarefa_nva = MyBase.SetIntegerAsString(Value)
			End If
		End Set	
	End Property


	''' <summary>
	''' Empty text nulls the column. Any other text is turned into a DateTime by SetDateTimeAsString
	''' before it reaches DataNovidade_nva, so the accepted formats are those of that base helper.
	''' </summary>
	Public Overridable Property s_DataNovidade_nva() As String
		Get
			If Me.IsColumnNull("DataNovidade_nva") Then
				Return String.Empty
			Else
			    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataNovidade_nva, "DataNovidade_nva"))
			End If
		End Get
		Set(ByVal Value As String)
               If String.Empty = Value Then
				Me.SetColumnNull("DataNovidade_nva")
			Else
				Me.DataNovidade_nva = MyBase.SetDateTimeAsString(Value)
			End If
		End Set	
	End Property


	''' <summary>
	''' For string columns an empty string cannot be stored through an s_ setter: "" always becomes
	''' null, and only non-empty text reaches the typed property. The same rule holds for every s_
	''' property below.
	''' </summary>
	Public Overridable Property s_DescricaoNovidade_nva() As String
		Get
			If Me.IsColumnNull("DescricaoNovidade_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescricaoNovidade_nva, "DescricaoNovidade_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DescricaoNovidade_nva")
			Else
				Me.DescricaoNovidade_nva = MyBase.SetStringAsString(Value)
			End If
		End Set	
	End Property


	Public Overridable Property s_LinkEventoNovidade_nva() As String
		Get
			If Me.IsColumnNull("LinkEventoNovidade_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.LinkEventoNovidade_nva, "LinkEventoNovidade_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("LinkEventoNovidade_nva")
			Else
				Me.LinkEventoNovidade_nva = MyBase.SetStringAsString(Value)
			End If
		End Set	
	End Property


	Public Overridable Property s_LinkVirtUAUNovidade_nva() As String
		Get
			If Me.IsColumnNull("LinkVirtUAUNovidade_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.LinkVirtUAUNovidade_nva, "LinkVirtUAUNovidade_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("LinkVirtUAUNovidade_nva")
			Else
				Me.LinkVirtUAUNovidade_nva = MyBase.SetStringAsString(Value)
			End If
		End Set	
	End Property


	Public Overridable Property s_LinkVirtUAU_nva() As String
		Get
			If Me.IsColumnNull("LinkVirtUAU_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.LinkVirtUAU_nva, "LinkVirtUAU_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("LinkVirtUAU_nva")
			Else
				Me.LinkVirtUAU_nva = MyBase.SetStringAsString(Value)
			End If
		End Set	
	End Property


	Public Overridable Property s_LinkEAD_nva() As String
		Get
			If Me.IsColumnNull("LinkEAD_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.LinkEAD_nva, "LinkEAD_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("LinkEAD_nva")
			Else
				Me.LinkEAD_nva = MyBase.SetStringAsString(Value)
			End If
		End Set	
	End Property


	Public Overridable Property s_FrmNovidade_nva() As String
		Get
			If Me.IsColumnNull("FrmNovidade_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.FrmNovidade_nva, "FrmNovidade_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("FrmNovidade_nva")
			Else
				Me.FrmNovidade_nva = MyBase.SetStringAsString(Value)
			End If
		End Set	
	End Property


	Public Overridable Property s_LinkNovidade_nva() As String
		Get
			If Me.IsColumnNull("LinkNovidade_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.LinkNovidade_nva, "LinkNovidade_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("LinkNovidade_nva")
			Else
				Me.LinkNovidade_nva = MyBase.SetStringAsString(Value)
			End If
		End Set	
	End Property


	''' <summary>
	''' Like the other link columns, a null here reads back as "" through this property, while the
	''' typed property goes straight to GetString.
	''' </summary>
	Public Overridable Property s_LinkNovidadeLancada_nva() As String
		Get
			If Me.IsColumnNull("LinkNovidadeLancada_nva") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.LinkNovidadeLancada_nva, "LinkNovidadeLancada_nva"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("LinkNovidadeLancada_nva")
			Else
				Me.LinkNovidadeLancada_nva = MyBase.SetStringAsString(Value)
			End If
		End Set	
	End Property


#End Region  

#Region "Where Clause"
   ''' <summary>
   ''' Hands out one cached WhereParameter per column. The first read of a column property goes
   ''' through TearOff, which registers the parameter in the entity's Query. Later reads return the
   ''' cached object without registering it again, so setting its value twice changes one condition
   ''' instead of adding two.
   ''' </summary>
   <ComVisible(False)> Public Class WhereClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

       ''' <summary>
       ''' There is one TearOffWhereParameter per clause. WhereClauseReset does not clear it, and it
       ''' holds no parameters of its own to go stale.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffWhereParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffWhereParameter(Me)
               End If

               Return _tearOff
           End Get
       End Property

       Private _tearOff As TearOffWhereParameter

       Public ReadOnly Property NumTarefa_nva() As WhereParameter
           Get
               ' This Nothing check is what makes WhereClauseReset work: once the field is
               ' cleared, the next read registers a new parameter with Query.
               If _NumTarefa_nva_W Is Nothing Then
                   _NumTarefa_nva_W = TearOff.NumTarefa_nva
               End If
               Return _NumTarefa_nva_W
           End Get
       End Property

       Public ReadOnly Property DataNovidade_nva() As WhereParameter
           Get
               If _DataNovidade_nva_W Is Nothing Then
                   _DataNovidade_nva_W = TearOff.DataNovidade_nva
               End If
               Return _DataNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property DescricaoNovidade_nva() As WhereParameter
           Get
               If _DescricaoNovidade_nva_W Is Nothing Then
                   _DescricaoNovidade_nva_W = TearOff.DescricaoNovidade_nva
               End If
               Return _DescricaoNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkEventoNovidade_nva() As WhereParameter
           Get
               If _LinkEventoNovidade_nva_W Is Nothing Then
                   _LinkEventoNovidade_nva_W = TearOff.LinkEventoNovidade_nva
               End If
               Return _LinkEventoNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkVirtUAUNovidade_nva() As WhereParameter
           Get
               If _LinkVirtUAUNovidade_nva_W Is Nothing Then
                   _LinkVirtUAUNovidade_nva_W = TearOff.LinkVirtUAUNovidade_nva
               End If
               Return _LinkVirtUAUNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkVirtUAU_nva() As WhereParameter
           Get
               If _LinkVirtUAU_nva_W Is Nothing Then
                   _LinkVirtUAU_nva_W = TearOff.LinkVirtUAU_nva
               End If
               Return _LinkVirtUAU_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkEAD_nva() As WhereParameter
           Get
               If _LinkEAD_nva_W Is Nothing Then
                   _LinkEAD_nva_W = TearOff.LinkEAD_nva
               End If
               Return _LinkEAD_nva_W
           End Get
       End Property

       Public ReadOnly Property FrmNovidade_nva() As WhereParameter
           Get
               If _FrmNovidade_nva_W Is Nothing Then
                   _FrmNovidade_nva_W = TearOff.FrmNovidade_nva
               End If
               Return _FrmNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkNovidade_nva() As WhereParameter
           Get
               If _LinkNovidade_nva_W Is Nothing Then
                   _LinkNovidade_nva_W = TearOff.LinkNovidade_nva
               End If
               Return _LinkNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkNovidadeLancada_nva() As WhereParameter
           Get
               If _LinkNovidadeLancada_nva_W Is Nothing Then
                   _LinkNovidadeLancada_nva_W = TearOff.LinkNovidadeLancada_nva
               End If
               Return _LinkNovidadeLancada_nva_W
           End Get
       End Property

       ''' <summary>
       ''' Clears the cached parameters and flushes the Query's where list in the same call.
       ''' Clearing only one side would leave either conditions in the query with no cached handle,
       ''' or cached handles no longer registered.
       ''' </summary>
       Public Sub WhereClauseReset()

           _NumTarefa_nva_W = Nothing
           _DataNovidade_nva_W = Nothing
           _DescricaoNovidade_nva_W = Nothing
           _LinkEventoNovidade_nva_W = Nothing
           _LinkVirtUAUNovidade_nva_W = Nothing
           _LinkVirtUAU_nva_W = Nothing
           _LinkEAD_nva_W = Nothing
           _FrmNovidade_nva_W = Nothing
           _LinkNovidade_nva_W = Nothing
           _LinkNovidadeLancada_nva_W = Nothing
           Me._entity.Query.FlushWhereParameters()

       End Sub

       ''' <summary>
       ''' Nothing means the column has had no condition registered through this clause since
       ''' construction or the last reset.
       ''' </summary>
       Private _NumTarefa_nva_W As WhereParameter = Nothing
       Private _DataNovidade_nva_W As WhereParameter = Nothing
       Private _DescricaoNovidade_nva_W As WhereParameter = Nothing
       Private _LinkEventoNovidade_nva_W As WhereParameter = Nothing
       Private _LinkVirtUAUNovidade_nva_W As WhereParameter = Nothing
       Private _LinkVirtUAU_nva_W As WhereParameter = Nothing
       Private _LinkEAD_nva_W As WhereParameter = Nothing
       Private _FrmNovidade_nva_W As WhereParameter = Nothing
       Private _LinkNovidade_nva_W As WhereParameter = Nothing
       Private _LinkNovidadeLancada_nva_W As WhereParameter = Nothing

       ''' <summary>
       ''' The tear-offs reach the owning entity's Query and QuerySource through this field.
       ''' </summary>
       Private _entity As BusinessEntity

       ''' <summary>
       ''' Every read of a property here creates and registers a new equality WhereParameter, so two
       ''' reads of the same column add two conditions. This is the route for filtering one column
       ''' more than once.
       ''' </summary>
       <ComVisible(False)> Public Class TearOffWhereParameter

           Public Sub New(ByVal clause As WhereClause)
               Me._clause = clause
           End Sub


           Public ReadOnly Property NumTarefa_nva() As WhereParameter
               Get
                   ' The operand starts as Equal. The column name comes from ColumnNames and the
                   ' typed parameter from Parameters, so both must name the same column.
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTarefa_nva, Parameters.NumTarefa_nva, WhereParameter.Operand.Equal)
                   ' The entity's QuerySource is passed along with the parameter, tying the
                   ' condition to this table.
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataNovidade_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.DataNovidade_nva, Parameters.DataNovidade_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DescricaoNovidade_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.DescricaoNovidade_nva, Parameters.DescricaoNovidade_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkEventoNovidade_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.LinkEventoNovidade_nva, Parameters.LinkEventoNovidade_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkVirtUAUNovidade_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.LinkVirtUAUNovidade_nva, Parameters.LinkVirtUAUNovidade_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkVirtUAU_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.LinkVirtUAU_nva, Parameters.LinkVirtUAU_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkEAD_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.LinkEAD_nva, Parameters.LinkEAD_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property FrmNovidade_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.FrmNovidade_nva, Parameters.FrmNovidade_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkNovidade_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.LinkNovidade_nva, Parameters.LinkNovidade_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkNovidadeLancada_nva() As WhereParameter
               Get
                   Dim where As WhereParameter = New WhereParameter(ColumnNames.LinkNovidadeLancada_nva, Parameters.LinkNovidadeLancada_nva, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property


           Private _clause As WhereClause
       End Class
   End Class 

   ''' <summary>
   ''' Created once per entity and reused, so conditions built through Where stay on the entity
   ''' until WhereClauseReset.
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
   ''' Uses the same caching and registration scheme as WhereClause, but for AggregateParameter
   ''' objects. The first read of a column property registers the aggregate, and later reads return
   ''' the cached one.
   ''' </summary>
   <ComVisible(False)> Public Class AggregateClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
       Public ReadOnly Property TearOff As TearOffAggregateParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffAggregateParameter(Me)
               End If

               Return _tearOff
           End Get
       End Property

       Private _tearOff As TearOffAggregateParameter

       Public ReadOnly Property NumTarefa_nva() As AggregateParameter
           Get
               If _NumTarefa_nva_W Is Nothing Then
                   _NumTarefa_nva_W = TearOff.NumTarefa_nva
               End If
               Return _NumTarefa_nva_W
           End Get
       End Property

       Public ReadOnly Property DataNovidade_nva() As AggregateParameter
           Get
               If _DataNovidade_nva_W Is Nothing Then
                   _DataNovidade_nva_W = TearOff.DataNovidade_nva
               End If
               Return _DataNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property DescricaoNovidade_nva() As AggregateParameter
           Get
               If _DescricaoNovidade_nva_W Is Nothing Then
                   _DescricaoNovidade_nva_W = TearOff.DescricaoNovidade_nva
               End If
               Return _DescricaoNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkEventoNovidade_nva() As AggregateParameter
           Get
               If _LinkEventoNovidade_nva_W Is Nothing Then
                   _LinkEventoNovidade_nva_W = TearOff.LinkEventoNovidade_nva
               End If
               Return _LinkEventoNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkVirtUAUNovidade_nva() As AggregateParameter
           Get
               If _LinkVirtUAUNovidade_nva_W Is Nothing Then
                   _LinkVirtUAUNovidade_nva_W = TearOff.LinkVirtUAUNovidade_nva
               End If
               Return _LinkVirtUAUNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkVirtUAU_nva() As AggregateParameter
           Get
               If _LinkVirtUAU_nva_W Is Nothing Then
                   _LinkVirtUAU_nva_W = TearOff.LinkVirtUAU_nva
               End If
               Return _LinkVirtUAU_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkEAD_nva() As AggregateParameter
           Get
               If _LinkEAD_nva_W Is Nothing Then
                   _LinkEAD_nva_W = TearOff.LinkEAD_nva
               End If
               Return _LinkEAD_nva_W
           End Get
       End Property

       Public ReadOnly Property FrmNovidade_nva() As AggregateParameter
           Get
               If _FrmNovidade_nva_W Is Nothing Then
                   _FrmNovidade_nva_W = TearOff.FrmNovidade_nva
               End If
               Return _FrmNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkNovidade_nva() As AggregateParameter
           Get
               If _LinkNovidade_nva_W Is Nothing Then
                   _LinkNovidade_nva_W = TearOff.LinkNovidade_nva
               End If
               Return _LinkNovidade_nva_W
           End Get
       End Property

       Public ReadOnly Property LinkNovidadeLancada_nva() As AggregateParameter
           Get
               If _LinkNovidadeLancada_nva_W Is Nothing Then
                   _LinkNovidadeLancada_nva_W = TearOff.LinkNovidadeLancada_nva
               End If
               Return _LinkNovidadeLancada_nva_W
           End Get
       End Property

       ''' <summary>
       ''' Drops the cached aggregates and flushes them from Query in one step, mirroring
       ''' WhereClauseReset.
       ''' </summary>
       Public Sub AggregateClauseReset()

           _NumTarefa_nva_W = Nothing
           _DataNovidade_nva_W = Nothing
           _DescricaoNovidade_nva_W = Nothing
           _LinkEventoNovidade_nva_W = Nothing
           _LinkVirtUAUNovidade_nva_W = Nothing
           _LinkVirtUAU_nva_W = Nothing
           _LinkEAD_nva_W = Nothing
           _FrmNovidade_nva_W = Nothing
           _LinkNovidade_nva_W = Nothing
           _LinkNovidadeLancada_nva_W = Nothing
           Me._entity.Query.FlushAggregateParameters()

       End Sub

       Private _NumTarefa_nva_W As AggregateParameter = Nothing
       Private _DataNovidade_nva_W As AggregateParameter = Nothing
       Private _DescricaoNovidade_nva_W As AggregateParameter = Nothing
       Private _LinkEventoNovidade_nva_W As AggregateParameter = Nothing
       Private _LinkVirtUAUNovidade_nva_W As AggregateParameter = Nothing
       Private _LinkVirtUAU_nva_W As AggregateParameter = Nothing
       Private _LinkEAD_nva_W As AggregateParameter = Nothing
       Private _FrmNovidade_nva_W As AggregateParameter = Nothing
       Private _LinkNovidade_nva_W As AggregateParameter = Nothing
       Private _LinkNovidadeLancada_nva_W As AggregateParameter = Nothing

       Private _entity As BusinessEntity

       ''' <summary>
       ''' Each read creates and registers a fresh AggregateParameter, so repeated reads add
       ''' repeated aggregates. The local variable named where holds an aggregate, not a filter.
       ''' </summary>
       <ComVisible(False)> Public Class TearOffAggregateParameter

           Public Sub New(ByVal clause As AggregateClause)
               Me._clause = clause
           End Sub

           Public ReadOnly Property NumTarefa_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTarefa_nva, Parameters.NumTarefa_nva)
                   ' Unlike the where tear-off, no table name is passed when the aggregate is
                   ' registered.
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataNovidade_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataNovidade_nva, Parameters.DataNovidade_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DescricaoNovidade_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescricaoNovidade_nva, Parameters.DescricaoNovidade_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkEventoNovidade_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LinkEventoNovidade_nva, Parameters.LinkEventoNovidade_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkVirtUAUNovidade_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LinkVirtUAUNovidade_nva, Parameters.LinkVirtUAUNovidade_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkVirtUAU_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LinkVirtUAU_nva, Parameters.LinkVirtUAU_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkEAD_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LinkEAD_nva, Parameters.LinkEAD_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property FrmNovidade_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FrmNovidade_nva, Parameters.FrmNovidade_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkNovidade_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LinkNovidade_nva, Parameters.LinkNovidade_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property LinkNovidadeLancada_nva() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LinkNovidadeLancada_nva, Parameters.LinkNovidadeLancada_nva)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property


           Private _clause As AggregateClause
       End Class
   End Class 

''' <summary>
''' Lazily created once per entity, like Where, so registered aggregates persist until
''' AggregateClauseReset.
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
''' Builds a parameterised INSERT with positional "?" markers. Each of the ten parameters from
''' CreateParameters adds one bracketed column name with its "@" stripped and one marker. For
''' example, the first two give "[NumTarefa_nva],[DataNovidade_nva]" and "?,?". Because the markers
''' are positional, the column list follows the order of CreateParameters exactly.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command
	Dim sqlcmd As Command = New CommandClass()
       Dim sqlp As Text.StringBuilder = New Text.StringBuilder
       Dim sqlv As Text.StringBuilder = New Text.StringBuilder

       sqlcmd.CommandType = CommandTypeEnum.adCmdText
       
       CreateParameters(sqlcmd)
       
       Dim param As Parameter
       For Each param In sqlcmd.Parameters
           sqlp.Append("[")
           sqlp.Append(param.Name.Replace("@", ""))
           sqlp.Append("],")
           sqlv.Append("?,")
       Next        
   
       ' ToString(0, Length - 1) drops the last comma of each list. This needs at least one
       ' parameter to have been appended, since an empty builder would give a length of -1.
       sqlcmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlp.ToString(0, sqlp.Length - 1), sqlv.ToString(0, sqlv.Length - 1))
						
	Return sqlcmd

End Function


''' <summary>
''' Uses the same ten parameters as the insert and leaves the SQL text to GetSQLUpdate in the base
''' class.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
	Dim sqlcmd As Command = New CommandClass()
	sqlcmd.CommandType = CommandTypeEnum.adCmdText
	
	Me.CreateParameters(sqlcmd)
       sqlcmd.CommandText = MyBase.GetSQLUpdate(sqlcmd.Parameters)
	
	Return sqlcmd	
End Function	

''' <summary>
''' Only the key parameter is attached. The text from CriaDeclaracaoParametros comes first, and the
''' DELETE with its GetWherePrimaryKey predicate is appended to it, so both run as one command text.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command
       Dim sqlcmd As Command = New CommandClass()
       sqlcmd.CommandType = CommandTypeEnum.adCmdText

       sqlcmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.NumTarefa_nva)
       sqlcmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sqlcmd)
       sqlcmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

       Return sqlcmd
End Function


   ''' <summary>
   ''' The order here fixes the column order of the INSERT and the parameter order GetSQLUpdate
   ''' receives. A new column needs a matching entry here, in Parameters, in ColumnNames and in
   ''' MyFields.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As Command)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.NumTarefa_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.DataNovidade_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.DescricaoNovidade_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.LinkEventoNovidade_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.LinkVirtUAUNovidade_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.LinkVirtUAU_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.LinkEAD_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.FrmNovidade_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.LinkNovidade_nva)
       cmd.Parameters.Append(_NovidadeVersaoValtevo.Parameters.LinkNovidadeLancada_nva)
   End Sub

   ''' <summary>
   ''' The key is the single column NumTarefa_nva. It matches the only parameter used by
   ''' LoadByPrimaryKey and GetDeleteCommand.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
       Return New String() {"NumTarefa_nva"}
   End Function

   Public Sub Item(ByVal Index As Integer)
       ' An Index at or past RowCount rewinds and then steps once per row after the first, which
       ' leaves the cursor on the last row. Zero or a negative Index lands on the first row. Any
       ' other value moves Index steps from the first row; for example, Index 2 with five rows
       ' ends on the third row.
       If Index >= Me.RowCount Then
           Rewind()

           ' With no rows, RowCount - 2 is -2, so this loop does not run and the cursor stays
           ' where Rewind left it.
           For i As Integer = 0 To Me.RowCount - 2
               Me.MoveNext()
           Next
       Else                
           If Index <= 0 Then
               Rewind()
           Else
               Rewind()
               For i As Integer = 0 To Index - 1
                   Me.MoveNext()
               Next
           End If
       End If
   End Sub

   ''' <summary>
   ''' Created on first access and registered with Query.SetJoins at that moment only. Later
   ''' accesses reuse the same registered proxy.
   ''' </summary>
   Public ReadOnly Property Joins As JoinsProxy
       Get
           If _joins Is Nothing Then
               _joins = New JoinsProxy()
               Me.Query.SetJoins(_joins)
           End If
   
           Return _joins
       End Get
   End Property

   Private _joins As JoinsProxy = Nothing

   ''' <summary>
   ''' Runs the not-null checks. Any exception they raise, including ExceptionValoresInvalidos,
   ''' reaches the caller through the rethrow.
   ''' </summary>
   Private Sub ValidaDados(ByVal objNovidadeVersaoValtevoInfo As NovidadeVersaoValtevoInfo)
       Try
           ValidaDadosNotNull(objNovidadeVersaoValtevoInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Private Sub ValidaDELETE(ByVal NumTarefa_nva As Integer)
   End Sub

   ''' <summary>
   ''' Collects every missing required field before throwing, so one exception lists all of them as
   ''' a comma-terminated string. For example, with both the date and FrmNovidade_nva missing the
   ''' text is "DataNovidade_nva,FrmNovidade_nva,". The key and the link columns are not checked
   ''' here.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objNovidadeVersaoValtevoInfo As NovidadeVersaoValtevoInfo)
       Dim errors As String = ""
   
       Try
           ' A DateTime cannot be Nothing, so the date counts as missing when it equals the value
           ' CDate gives for the midnight literal, not through a null test.
           If objNovidadeVersaoValtevoInfo.DataNovidade_nva = CDate("#12:00:00 AM#") Then
               errors += "DataNovidade_nva,"
           End If
           ' Strings are tested only with Is Nothing, so an empty description or form name passes
           ' validation.
           If objNovidadeVersaoValtevoInfo.DescricaoNovidade_nva Is Nothing Then
               errors += "DescricaoNovidade_nva,"
           End If
           If objNovidadeVersaoValtevoInfo.FrmNovidade_nva Is Nothing Then
               errors += "FrmNovidade_nva,"
           End If
   
           If errors <> "" Then
               Throw New ExceptionValoresInvalidos("", errors)
           End If
   
       Catch ex As Exception
           Throw
       End Try
   End Sub

       ''' <summary>
       ''' Validates first, then picks the target row. With rows loaded, FindByPrimaryKey positions
       ''' on the row whose key matches; a new row is added only when that search ends at EOF, and
       ''' otherwise the found row is overwritten. With no rows, a new row is always added. Either
       ''' way, the assignments below write to whichever row is then current.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objNovidadeVersaoValtevoInfo As NovidadeVersaoValtevoInfo)

           Try
               ValidaDados(objNovidadeVersaoValtevoInfo)

               If Me.RowCount <> 0 Then
                   FindByPrimaryKey(objNovidadeVersaoValtevoInfo)
                   ' Ending at EOF here means no loaded row carries this key.
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If

               Me.NumTarefa_nva = objNovidadeVersaoValtevoInfo.NumTarefa_nva
               Me.DataNovidade_nva = objNovidadeVersaoValtevoInfo.DataNovidade_nva
               Me.DescricaoNovidade_nva = objNovidadeVersaoValtevoInfo.DescricaoNovidade_nva
               ' A nullable link column is set to null when the info object marks it null, instead
               ' of its property value being copied. The key and the three required fields are
               ' copied directly without such a test.
               If objNovidadeVersaoValtevoInfo.IsColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkEventoNovidade_nva) Then
                   Me.SetColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkEventoNovidade_nva)
               Else
                   Me.LinkEventoNovidade_nva = objNovidadeVersaoValtevoInfo.LinkEventoNovidade_nva
               End If
               If objNovidadeVersaoValtevoInfo.IsColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkVirtUAUNovidade_nva) Then
                   Me.SetColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkVirtUAUNovidade_nva)
               Else
                   Me.LinkVirtUAUNovidade_nva = objNovidadeVersaoValtevoInfo.LinkVirtUAUNovidade_nva
               End If
               If objNovidadeVersaoValtevoInfo.IsColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkVirtUAU_nva) Then
                   Me.SetColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkVirtUAU_nva)
               Else
                   Me.LinkVirtUAU_nva = objNovidadeVersaoValtevoInfo.LinkVirtUAU_nva
               End If
               If objNovidadeVersaoValtevoInfo.IsColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkEAD_nva) Then
                   Me.SetColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkEAD_nva)
               Else
                   Me.LinkEAD_nva = objNovidadeVersaoValtevoInfo.LinkEAD_nva
               End If
               Me.FrmNovidade_nva = objNovidadeVersaoValtevoInfo.FrmNovidade_nva
               If objNovidadeVersaoValtevoInfo.IsColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkNovidade_nva) Then
                   Me.SetColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkNovidade_nva)
               Else
                   Me.LinkNovidade_nva = objNovidadeVersaoValtevoInfo.LinkNovidade_nva
               End If
               If objNovidadeVersaoValtevoInfo.IsColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkNovidadeLancada_nva) Then
                   Me.SetColumnNull(objNovidadeVersaoValtevoInfo.ColumnNames().LinkNovidadeLancada_nva)
               Else
                   Me.LinkNovidadeLancada_nva = objNovidadeVersaoValtevoInfo.LinkNovidadeLancada_nva
               End If


           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' ValidaDados throws before the base Insert is called when a required field is missing.
       ''' </summary>
       Public Sub Insert(ByVal objNovidadeVersaoValtevoInfo As NovidadeVersaoValtevoInfo)

           Try
               ValidaDados(objNovidadeVersaoValtevoInfo)
               MyBase.Insert(objNovidadeVersaoValtevoInfo)
   
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Follows the same order as Insert: validation first, then the base Alter with the whole
       ''' info object.
       ''' </summary>
       Public Sub Alter(ByVal objNovidadeVersaoValtevoInfo As NovidadeVersaoValtevoInfo)
           Try
               ValidaDados(objNovidadeVersaoValtevoInfo)
               MyBase.Alter(objNovidadeVersaoValtevoInfo)
   
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Builds an info object carrying only the key and hands it to the other overload, so both
       ''' entry points share the same database and in-memory removal.
       ''' </summary>
       Public Overloads Sub Delete(ByVal NumTarefa_nva As Integer)
           Try
               ValidaDELETE(NumTarefa_nva)
               Dim objNovidadeVersaoValtevoInfo As New NovidadeVersaoValtevoInfo
               objNovidadeVersaoValtevoInfo.NumTarefa_nva = NumTarefa_nva
   
               Me.Delete(objNovidadeVersaoValtevoInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Deletes through the base class first. Then, if rows are loaded, it also removes the
       ''' matching row from the local view. The position and filter are saved before
       ''' FindByPrimaryKey moves the cursor and restored afterwards, and AcceptChanges is applied
       ''' to the current row right after the view removes it.
       ''' </summary>
       Public Overloads Sub Delete(ByVal objNovidadeVersaoValtevoInfo As NovidadeVersaoValtevoInfo)

           Dim objNovidadeVersaoValtevo As New NovidadeVersaoValtevo
           Try
               ValidaDELETE(objNovidadeVersaoValtevoInfo.NumTarefa_nva)
               MyBase.Delete(objNovidadeVersaoValtevoInfo)
               ' With no rows loaded there is nothing local to remove, and the position and filter
               ' are left untouched.
               If Me.RowCount <> 0 Then
                   Me.ArmazenarPosicaoEFiltro()
                   ' A separate info object holding only the key is used for the search, so
                   ' nothing else from the caller's object takes part in finding the row.
                   Dim objNovidadeVersaoValtevoInfoFind As New NovidadeVersaoValtevoInfo()

                   objNovidadeVersaoValtevoInfoFind.NumTarefa_nva = objNovidadeVersaoValtevoInfo.NumTarefa_nva
                   Me.FindByPrimaryKey(objNovidadeVersaoValtevoInfoFind)

                   ' If the search ends at EOF, no loaded row matched the key and nothing local is
                   ' removed. The base delete has run either way.
                   If Not Me.DefaultView.EOF Then
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       AcceptChanges(AffectEnum.adAffectCurrent)
                   End If
                   ' Runs only on the branch that saved the position, so each save is paired with
                   ' exactly one restore.
                   Me.RestaurarPosicaoFiltro()
               End If

           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Function GetInfoData() As NovidadeVersaoValtevoInfo
           Dim objInfo As New NovidadeVersaoValtevoInfo
           ' The fields are filled only when there is a current row, that is, when the view is
           ' at neither EOF nor BOF. Otherwise an info object is returned with nothing
           ' assigned.
           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
               ' The key, date, description and FrmNovidade_nva are copied without a null test,
               ' unlike the link columns below.
               objInfo.NumTarefa_nva = NumTarefa_nva
               objInfo.DataNovidade_nva = DataNovidade_nva
               objInfo.DescricaoNovidade_nva = DescricaoNovidade_nva
               ' For a null link column the info field is not assigned and keeps its default.
               If Not Me.IsColumnNull("LinkEventoNovidade_nva") Then
                   objInfo.LinkEventoNovidade_nva = LinkEventoNovidade_nva
               End If
               If Not Me.IsColumnNull("LinkVirtUAUNovidade_nva") Then
                   objInfo.LinkVirtUAUNovidade_nva = LinkVirtUAUNovidade_nva
               End If
               If Not Me.IsColumnNull("LinkVirtUAU_nva") Then
                   objInfo.LinkVirtUAU_nva = LinkVirtUAU_nva
               End If
               If Not Me.IsColumnNull("LinkEAD_nva") Then
                   objInfo.LinkEAD_nva = LinkEAD_nva
               End If
               objInfo.FrmNovidade_nva = FrmNovidade_nva
               If Not Me.IsColumnNull("LinkNovidade_nva") Then
                   objInfo.LinkNovidade_nva = LinkNovidade_nva
               End If
               If Not Me.IsColumnNull("LinkNovidadeLancada_nva") Then
                   objInfo.LinkNovidadeLancada_nva = LinkNovidadeLancada_nva
               End If
           End If
           Return objInfo
       End Function

   ''' <summary>
   ''' Each property builds a new Parameter on every read, so every command gets its own instances.
   ''' The names carry an "@" that the insert and join code strip to get column names. Sizes are 0
   ''' for the Int and DateTime columns, 180 for the description, 50 for FrmNovidade_nva and 256 for
   ''' every link column.
   ''' </summary>
   <ComVisible(False)> _
   Public Class Parameters

       Public Shared ReadOnly Property NumTarefa_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumTarefa_nva", SqlDbType.Int, 0)
           End Get
       End Property

       Public Shared ReadOnly Property DataNovidade_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@DataNovidade_nva", SqlDbType.DateTime, 0)
           End Get
       End Property

       Public Shared ReadOnly Property DescricaoNovidade_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@DescricaoNovidade_nva", SqlDbType.VarChar, 180)
           End Get
       End Property

       Public Shared ReadOnly Property LinkEventoNovidade_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@LinkEventoNovidade_nva", SqlDbType.VarChar, 256)
           End Get
       End Property

       Public Shared ReadOnly Property LinkVirtUAUNovidade_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@LinkVirtUAUNovidade_nva", SqlDbType.VarChar, 256)
           End Get
       End Property

       Public Shared ReadOnly Property LinkVirtUAU_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@LinkVirtUAU_nva", SqlDbType.VarChar, 256)
           End Get
       End Property

       Public Shared ReadOnly Property LinkEAD_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@LinkEAD_nva", SqlDbType.VarChar, 256)
           End Get
       End Property

       Public Shared ReadOnly Property FrmNovidade_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@FrmNovidade_nva", SqlDbType.VarChar, 50)
           End Get
       End Property

       Public Shared ReadOnly Property LinkNovidade_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@LinkNovidade_nva", SqlDbType.VarChar, 256)
           End Get
       End Property

       Public Shared ReadOnly Property LinkNovidadeLancada_nva() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@LinkNovidadeLancada_nva", SqlDbType.VarChar, 256)
           End Get
       End Property


   End Class

''' <summary>
''' Ten Field slots, each starting as Nothing and passed only to GetField by the typed properties.
''' </summary>
Private Class MyFields

		Public Property NumTarefa_nva() As Field 
		
		Public Property DataNovidade_nva() As Field 
		
		Public Property DescricaoNovidade_nva() As Field 
		
		Public Property LinkEventoNovidade_nva() As Field 
		
		Public Property LinkVirtUAUNovidade_nva() As Field 
		
		Public Property LinkVirtUAU_nva() As Field 
		
		Public Property LinkEAD_nva() As Field 
		
		Public Property FrmNovidade_nva() As Field 
		
		Public Property LinkNovidade_nva() As Field 
		
		Public Property LinkNovidadeLancada_nva() As Field 
End Class
''' <summary>
''' Wraps one JoinParameter from the joins list and caches one JoinCondition per column. The caches
''' live in this wrapper, but the conditions themselves live in the JoinParameter's dictionary. That
''' is why a second wrapper for the same alias finds them again.
''' </summary>
<ComVisible(False)> Public Class JoinClause
       Public Sub New(ByVal JParameter As JoinParameter)
           _joinparameter = JParameter
       End Sub

       ''' <summary>
       ''' Result column requests are forwarded straight to the JoinParameter, and nothing is cached
       ''' here.
       ''' </summary>
       Public Sub AddResultColumn(ByVal ColumnName As String)
           _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub

       Public Sub ClearResultColumn()
           _joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' Clears the dictionary and every cached condition together. Clearing only the dictionary
       ''' would leave the column properties returning conditions that are no longer part of the
       ''' join.
       ''' </summary>
       Protected Sub ClearJoinConditions()
           _joinparameter.JoinConditions.Clear()
           _NumTarefa_nva_J = Nothing
           _DataNovidade_nva_J = Nothing
           _DescricaoNovidade_nva_J = Nothing
           _LinkEventoNovidade_nva_J = Nothing
           _LinkVirtUAUNovidade_nva_J = Nothing
           _LinkVirtUAU_nva_J = Nothing
           _LinkEAD_nva_J = Nothing
           _FrmNovidade_nva_J = Nothing
           _LinkNovidade_nva_J = Nothing
           _LinkNovidadeLancada_nva_J = Nothing
       End Sub


       ''' <summary>
       ''' Looks a condition up by column name before creating one, so repeated calls for one column
       ''' return the same condition. Without FromJoinClause the key is the bare name, such as
       ''' "LinkEAD_nva"; with a FromJoinClause whose alias is "T1" it becomes "[T1].[LinkEAD_nva]".
       ''' The Operand is used only when the condition is new, and an existing one keeps its
       ''' original operand.
       ''' </summary>
       Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           Dim condition As JoinCondition

           Dim ColumnName As String
           If FromJoinClause Is Nothing Then
               ColumnName = ColumnParameter.Name.Replace("@", "")
           Else
               ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
           End If

           If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
               condition = _joinparameter.JoinConditions(ColumnName)
           Else
               ' The last argument here is Nothing, while the tear-off properties pass
               ' "NovidadeVersaoValtevo" in that position.
               condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
               _joinparameter.AddJoinCondition(condition)
           End If

           Return condition
       End Function

       ''' <summary>
       ''' Created once and bound to the same JoinParameter, so it reads and writes the same
       ''' condition dictionary as AddJoinCondition.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffJoinParameter(_joinparameter)
               End If

               Return _tearOff
           End Get
       End Property
       Private _tearOff As TearOffJoinParameter

       ''' <summary>
       ''' The first read fetches the condition through TearOff and caches it. Since TearOff itself
       ''' reuses any existing dictionary entry, the cache only saves that lookup.
       ''' </summary>
       Public ReadOnly Property NumTarefa_nva() As JoinCondition
           Get
               If _NumTarefa_nva_J Is Nothing Then
                   _NumTarefa_nva_J = TearOff.NumTarefa_nva
               End If
               Return _NumTarefa_nva_J
           End Get
       End Property

       Public ReadOnly Property DataNovidade_nva() As JoinCondition
           Get
               If _DataNovidade_nva_J Is Nothing Then
                   _DataNovidade_nva_J = TearOff.DataNovidade_nva
               End If
               Return _DataNovidade_nva_J
           End Get
       End Property

       Public ReadOnly Property DescricaoNovidade_nva() As JoinCondition
           Get
               If _DescricaoNovidade_nva_J Is Nothing Then
                   _DescricaoNovidade_nva_J = TearOff.DescricaoNovidade_nva
               End If
               Return _DescricaoNovidade_nva_J
           End Get
       End Property

       Public ReadOnly Property LinkEventoNovidade_nva() As JoinCondition
           Get
               If _LinkEventoNovidade_nva_J Is Nothing Then
                   _LinkEventoNovidade_nva_J = TearOff.LinkEventoNovidade_nva
               End If
               Return _LinkEventoNovidade_nva_J
           End Get
       End Property

       Public ReadOnly Property LinkVirtUAUNovidade_nva() As JoinCondition
           Get
               If _LinkVirtUAUNovidade_nva_J Is Nothing Then
                   _LinkVirtUAUNovidade_nva_J = TearOff.LinkVirtUAUNovidade_nva
               End If
               Return _LinkVirtUAUNovidade_nva_J
           End Get
       End Property

       Public ReadOnly Property LinkVirtUAU_nva() As JoinCondition
           Get
               If _LinkVirtUAU_nva_J Is Nothing Then
                   _LinkVirtUAU_nva_J = TearOff.LinkVirtUAU_nva
               End If
               Return _LinkVirtUAU_nva_J
           End Get
       End Property

       Public ReadOnly Property LinkEAD_nva() As JoinCondition
           Get
               If _LinkEAD_nva_J Is Nothing Then
                   _LinkEAD_nva_J = TearOff.LinkEAD_nva
               End If
               Return _LinkEAD_nva_J
           End Get
       End Property

       Public ReadOnly Property FrmNovidade_nva() As JoinCondition
           Get
               If _FrmNovidade_nva_J Is Nothing Then
                   _FrmNovidade_nva_J = TearOff.FrmNovidade_nva
               End If
               Return _FrmNovidade_nva_J
           End Get
       End Property

       Public ReadOnly Property LinkNovidade_nva() As JoinCondition
           Get
               If _LinkNovidade_nva_J Is Nothing Then
                   _LinkNovidade_nva_J = TearOff.LinkNovidade_nva
               End If
               Return _LinkNovidade_nva_J
           End Get
       End Property

       Public ReadOnly Property LinkNovidadeLancada_nva() As JoinCondition
           Get
               If _LinkNovidadeLancada_nva_J Is Nothing Then
                   _LinkNovidadeLancada_nva_J = TearOff.LinkNovidadeLancada_nva
               End If
               Return _LinkNovidadeLancada_nva_J
           End Get
       End Property

       <ComVisible(False)> Public Class TearOffJoinParameter

           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub
	
           Public ReadOnly Property NumTarefa_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   ' This uses the same lookup by column name as AddJoinCondition, so TearOff
                   ' never adds a second condition for a column. New conditions are tied to
                   ' "NovidadeVersaoValtevo".
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTarefa_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.NumTarefa_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.NumTarefa_nva, Parameters.NumTarefa_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property DataNovidade_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataNovidade_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.DataNovidade_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.DataNovidade_nva, Parameters.DataNovidade_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property DescricaoNovidade_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescricaoNovidade_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.DescricaoNovidade_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.DescricaoNovidade_nva, Parameters.DescricaoNovidade_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property LinkEventoNovidade_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.LinkEventoNovidade_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.LinkEventoNovidade_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.LinkEventoNovidade_nva, Parameters.LinkEventoNovidade_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property LinkVirtUAUNovidade_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.LinkVirtUAUNovidade_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.LinkVirtUAUNovidade_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.LinkVirtUAUNovidade_nva, Parameters.LinkVirtUAUNovidade_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property LinkVirtUAU_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.LinkVirtUAU_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.LinkVirtUAU_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.LinkVirtUAU_nva, Parameters.LinkVirtUAU_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property LinkEAD_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.LinkEAD_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.LinkEAD_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.LinkEAD_nva, Parameters.LinkEAD_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property FrmNovidade_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.FrmNovidade_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.FrmNovidade_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.FrmNovidade_nva, Parameters.FrmNovidade_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property LinkNovidade_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.LinkNovidade_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.LinkNovidade_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.LinkNovidade_nva, Parameters.LinkNovidade_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property

           Public ReadOnly Property LinkNovidadeLancada_nva() As JoinCondition
               Get
                   Dim condition As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey(ColumnNames.LinkNovidadeLancada_nva) Then
                       condition = Me._clause.JoinConditions(ColumnNames.LinkNovidadeLancada_nva)
                   Else
                       condition = New JoinCondition(ColumnNames.LinkNovidadeLancada_nva, Parameters.LinkNovidadeLancada_nva, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadeVersaoValtevo")
                       Me._clause.AddJoinCondition(condition)
                   End If
       
                   Return condition
               End Get
           End Property


           Private _clause As JoinParameter
       End Class

       ''' <summary>
       ''' Each of these stays Nothing until its property is first read, and again after
       ''' ClearJoinConditions.
       ''' </summary>
       Private _NumTarefa_nva_J As JoinCondition = Nothing	
       Private _DataNovidade_nva_J As JoinCondition = Nothing	
       Private _DescricaoNovidade_nva_J As JoinCondition = Nothing	
       Private _LinkEventoNovidade_nva_J As JoinCondition = Nothing	
       Private _LinkVirtUAUNovidade_nva_J As JoinCondition = Nothing	
       Private _LinkVirtUAU_nva_J As JoinCondition = Nothing	
       Private _LinkEAD_nva_J As JoinCondition = Nothing	
       Private _FrmNovidade_nva_J As JoinCondition = Nothing	
       Private _LinkNovidade_nva_J As JoinCondition = Nothing	
       Private _LinkNovidadeLancada_nva_J As JoinCondition = Nothing	
       Private _joinparameter As JoinParameter
   End Class

   <ComVisible(False)> Public Class JoinsProxy
       Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
   
       ''' <summary>
       ''' Each read wraps the stored JoinParameter in a new JoinClause, so the per-column caches do
       ''' not survive between reads, though the conditions do because they live in the
       ''' JoinParameter. An unknown alias returns Nothing, which callers must test before use.
       ''' </summary>
       Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
           Get
               If MyBase.Contains(JoinedAlias) Then
                   Return New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   Return Nothing
               End If
           End Get
       End Property
   End Class

End Class
