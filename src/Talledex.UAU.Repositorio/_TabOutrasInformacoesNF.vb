' Maps the TabOutrasInformacoesNF table onto a row-set entity built on SqlClientEntity. It loads
' rows either all at once or by Num_toinf and reads and writes the six columns of the current row
' through typed and string accessors. It also supplies the ADO insert, update and delete commands
' that the base class asks for through the overridden Get*Command methods. Query building goes
' through three lazily created helpers, Where, Aggregate and Joins; each column property registers
' a parameter or join condition with the base Query once, then hands back the cached one until a
' reset. AddNew, Insert, Alter and Delete validate a TabOutrasInformacoesNFInfo before passing it
' to the base class, and GetInfoData copies the current row back into one. Num_toinf is both
' primary key and identity, so inserts leave it out of the column list and read it back through an
' output parameter.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' The base entity holds the rows and the cursor; this class adds the table-specific SQL,
''' parameters and column access on top.
''' </summary>
Public MustInherit Class _TabOutrasInformacoesNF
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one ADO Field slot per column; every typed property below passes its slot to GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' The where, aggregate and join helpers are created on first read of Where, Aggregate and
    ''' Joins and then kept for the life of the entity, so their registered parameters build up
    ''' across reads until a reset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Public Sub New() 

        ' QuerySource names the table for every statement built here: LoadAll, LoadByPrimaryKey,
        ' the insert, update and delete commands, and the registration of where parameters. It
        ' must be set before any of them run.
        Me.QuerySource = "TabOutrasInformacoesNF"
        
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class with no column defaults; the overload further down
    ''' that takes an info object also fills the columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

	

    ''' <summary>
    ''' Reads every row of the table with an unparameterised SELECT; the Boolean is whatever
    ''' LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)        
        
    End Function

    ''' <summary>
    ''' Builds a parameterised SELECT for one key: first the parameter declarations made by
    ''' CriaDeclaracaoParametros, then the SELECT, then the key condition from GetWherePrimaryKey.
    ''' The key value itself travels in the parameters dictionary and never appears in the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_toinf As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""		

        parameters.Add(_TabOutrasInformacoesNF.Parameters.Num_toinf, Num_toinf)

        ' The declaration text has to come first, so everything else is appended after it.
        Dim sqlAccessType As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        sqlAccessType += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' The key condition supplied by the base class is appended directly after the WHERE
        ' keyword.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        sqlAccessType = sqlAccessType + wherePrimaryKey

        Return MyBase.LoadFromSql(sqlAccessType, parameters)
		
		
    End Function

#Region "ColumnNames"

    ''' <summary>
    ''' String constants for the column names, used by the where and aggregate tear-offs. They must
    ''' match the names passed to GetField, IsColumnNull and SetColumnNull further down.
    ''' </summary>
    <ComVisible(False)>Public class ColumnNames
        
        Public Const Num_toinf As String = "Num_toinf"
        Public Const Descr_toinf As String = "Descr_toinf"
        Public Const Mensagem_toinf As String = "Mensagem_toinf"
        Public Const AtInat_toinf As String = "AtInat_toinf"
        Public Const DataCad_toinf As String = "DataCad_toinf"
        Public Const UsrCad_toinf As String = "UsrCad_toinf"
		
    End Class

#End Region    

#Region "Properties" 

	''' <summary>
	''' Exposes the same six column names as instance properties to COM clients, because ColumnNames
	''' is marked ComVisible(False).
	''' </summary>
	<ComClass()> Public Class TabOutrasInformacoesNFColumnNames

		Public ReadOnly Property Num_toinf() As String
			Get
				Return "Num_toinf" 
			End Get
			
		End Property
		Public ReadOnly Property Descr_toinf() As String
			Get
				Return "Descr_toinf" 
			End Get
			
		End Property
		Public ReadOnly Property Mensagem_toinf() As String
			Get
				Return "Mensagem_toinf" 
			End Get
			
		End Property
		Public ReadOnly Property AtInat_toinf() As String
			Get
				Return "AtInat_toinf" 
			End Get
			
		End Property
		Public ReadOnly Property DataCad_toinf() As String
			Get
				Return "DataCad_toinf" 
			End Get
			
		End Property
		Public ReadOnly Property UsrCad_toinf() As String
			Get
				Return "UsrCad_toinf" 
			End Get
			
		End Property
		   
	End Class
	
	Private asf As TabOutrasInformacoesNFColumnNames

	''' <summary>
	''' Creates the TabOutrasInformacoesNFColumnNames instance on the first call and returns that
	''' same instance on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As TabOutrasInformacoesNFColumnNames
			
		If asf Is Nothing Then
			asf = New TabOutrasInformacoesNFColumnNames()
		End If
			
		Return asf
			
	End Function

    ''' <summary>
    ''' Parameter templates, one per column. Each read calls CriaADODBAParameter again rather than
    ''' returning a stored field. The third argument is 50, 255 and 8 for the three VarChar columns
    ''' and 0 for the Int, TinyInt and DateTime ones.
    ''' </summary>
    <ComVisible(False)>Public class Parameters 
        
		Public Shared ReadOnly Property Num_toinf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_toinf", System.Data.SqlDbType.Int, 0)
			End Get			
		End Property
		Public Shared ReadOnly Property Descr_toinf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_toinf", System.Data.SqlDbType.VarChar, 50)
			End Get			
		End Property
		Public Shared ReadOnly Property Mensagem_toinf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mensagem_toinf", System.Data.SqlDbType.VarChar, 255)
			End Get			
		End Property
		Public Shared ReadOnly Property AtInat_toinf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_toinf", System.Data.SqlDbType.TinyInt, 0)
			End Get			
		End Property
		Public Shared ReadOnly Property DataCad_toinf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_toinf", System.Data.SqlDbType.DateTime, 0)
			End Get			
		End Property
		Public Shared ReadOnly Property UsrCad_toinf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_toinf", System.Data.SqlDbType.VarChar, 8)
			End Get			
		End Property

    End Class       
	
    ''' <summary>
    ''' Private holder for the six Field references. Every slot starts as Nothing and is only ever
    ''' touched through GetField calls in the typed properties.
    ''' </summary>
    Private class MyFields 
        
        Private _Num_toinf As UAUADODB.Field
        Private _Descr_toinf As UAUADODB.Field
        Private _Mensagem_toinf As UAUADODB.Field
        Private _AtInat_toinf As UAUADODB.Field
        Private _DataCad_toinf As UAUADODB.Field
        Private _UsrCad_toinf As UAUADODB.Field

        Public Property Num_toinf() As UAUADODB.Field
            Get
                Return _Num_toinf
            End Get
            Set(ByVal value As UAUADODB.Field)
                   _Num_toinf = value
            End Set
        End Property
        Public Property Descr_toinf() As UAUADODB.Field
            Get
                Return _Descr_toinf
            End Get
            Set(ByVal value As UAUADODB.Field)
                   _Descr_toinf = value
            End Set
        End Property
        Public Property Mensagem_toinf() As UAUADODB.Field
            Get
                Return _Mensagem_toinf
            End Get
            Set(ByVal value As UAUADODB.Field)
                   _Mensagem_toinf = value
            End Set
        End Property
        Public Property AtInat_toinf() As UAUADODB.Field
            Get
                Return _AtInat_toinf
            End Get
            Set(ByVal value As UAUADODB.Field)
                   _AtInat_toinf = value
            End Set
        End Property
        Public Property DataCad_toinf() As UAUADODB.Field
            Get
                Return _DataCad_toinf
            End Get
            Set(ByVal value As UAUADODB.Field)
                   _DataCad_toinf = value
            End Set
        End Property
        Public Property UsrCad_toinf() As UAUADODB.Field
            Get
                Return _UsrCad_toinf
            End Get
            Set(ByVal value As UAUADODB.Field)
                   _UsrCad_toinf = value
            End Set
        End Property

    End Class
   
#End Region	

#Region "String Properties" 

    ''' <summary>
    ''' Typed accessor for the current row: it resolves the column through GetField with its cached
    ''' slot and name, then converts with the matching Get or Set helper of the base entity.
    ''' </summary>
    Public Overridable Property Num_toinf As Integer
        Get
            Return Me.GetInteger(MyBase.GetField(Me.fields.Num_toinf, "Num_toinf"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(MyBase.GetField(Me.fields.Num_toinf, "Num_toinf"), value)
		End Set
    End Property
    ''' <summary>
    ''' Descr_toinf is sent as a VarChar parameter of size 50; the property itself does not check
    ''' the length.
    ''' </summary>
    Public Overridable Property Descr_toinf As String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.Descr_toinf, "Descr_toinf"))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(Me.fields.Descr_toinf, "Descr_toinf"), value)
		End Set
    End Property
    Public Overridable Property Mensagem_toinf As String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.Mensagem_toinf, "Mensagem_toinf"))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(Me.fields.Mensagem_toinf, "Mensagem_toinf"), value)
		End Set
    End Property
    ''' <summary>
    ''' AtInat_toinf maps a TinyInt column onto Byte, so it only holds values from 0 to 255.
    ''' </summary>
    Public Overridable Property AtInat_toinf As Byte
        Get
            Return Me.GetByte(MyBase.GetField(Me.fields.AtInat_toinf, "AtInat_toinf"))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(MyBase.GetField(Me.fields.AtInat_toinf, "AtInat_toinf"), value)
		End Set
    End Property
    Public Overridable Property DataCad_toinf As DateTime
        Get
            Return Me.GetDateTime(MyBase.GetField(Me.fields.DataCad_toinf, "DataCad_toinf"))
        End Get
        Set(ByVal value As DateTime)
            Me.SetDateTime(MyBase.GetField(Me.fields.DataCad_toinf, "DataCad_toinf"), value)
		End Set
    End Property
    ''' <summary>
    ''' UsrCad_toinf is sent as a VarChar parameter of size 8; the property itself does not check
    ''' the length.
    ''' </summary>
    Public Overridable Property UsrCad_toinf As String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.UsrCad_toinf, "UsrCad_toinf"))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(Me.fields.UsrCad_toinf, "UsrCad_toinf"), value)
		End Set
    End Property

    ''' <summary>
    ''' The string accessors map a null column to String.Empty and back. Reading a null Num_toinf
    ''' gives "", and setting "" calls SetColumnNull instead of parsing. Any other text, such as
    ''' "42", goes through SetIntegerAsString and then the typed Num_toinf setter.
    ''' </summary>
    Public Overridable Property s_Num_toinf As String
        Get
            If IsColumnNull("Num_toinf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.Num_toinf, "Num_toinf"))
            End If
        End Get
        Set(ByVal value As String)								
			' Only the exact empty string means null; a value such as " " is passed on to the
			' converter.
			If String.Empty = value Then
				Me.SetColumnNull("Num_toinf")
			Else
				Me.Num_toinf = Me.SetIntegerAsString(value)
			End if
        End Set
    End Property
    
    ''' <summary>
    ''' Same null-to-empty mapping as s_Num_toinf. Because "" always means null, this property
    ''' cannot store an empty, non-null description.
    ''' </summary>
    Public Overridable Property s_Descr_toinf As String
        Get
            If IsColumnNull("Descr_toinf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.Descr_toinf, "Descr_toinf"))
            End If
        End Get
        Set(ByVal value As String)								
			If String.Empty = value Then
				Me.SetColumnNull("Descr_toinf")
			Else
				Me.Descr_toinf = Me.SetStringAsString(value)
			End if
        End Set
    End Property
    
    Public Overridable Property s_Mensagem_toinf As String
        Get
            If IsColumnNull("Mensagem_toinf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.Mensagem_toinf, "Mensagem_toinf"))
            End If
        End Get
        Set(ByVal value As String)								
			If String.Empty = value Then
				Me.SetColumnNull("Mensagem_toinf")
			Else
				Me.Mensagem_toinf = Me.SetStringAsString(value)
			End if
        End Set
    End Property
    
    ''' <summary>
    ''' Text such as "1" goes through SetByteAsString and then the Byte setter, so the 0 to 255
    ''' range applies.
    ''' </summary>
    Public Overridable Property s_AtInat_toinf As String
        Get
            If IsColumnNull("AtInat_toinf") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(Me.fields.AtInat_toinf, "AtInat_toinf"))
            End If
        End Get
        Set(ByVal value As String)								
			If String.Empty = value Then
				Me.SetColumnNull("AtInat_toinf")
			Else
				Me.AtInat_toinf = Me.SetByteAsString(value)
			End if
        End Set
    End Property
    
    ''' <summary>
    ''' The text format in both directions is whatever GetDateTimeAsString and SetDateTimeAsString
    ''' use.
    ''' </summary>
    Public Overridable Property s_DataCad_toinf As String
        Get
            If IsColumnNull("DataCad_toinf") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_toinf, "DataCad_toinf"))
            End If
        End Get
        Set(ByVal value As String)								
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_toinf")
			Else
				Me.DataCad_toinf = Me.SetDateTimeAsString(value)
			End if
        End Set
    End Property
    
    ''' <summary>
    ''' As with the other string columns, setting "" nulls UsrCad_toinf, which ValidaDadosNotNull
    ''' treats as missing when it arrives as Nothing in an info object.
    ''' </summary>
    Public Overridable Property s_UsrCad_toinf As String
        Get
            If IsColumnNull("UsrCad_toinf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_toinf, "UsrCad_toinf"))
            End If
        End Get
        Set(ByVal value As String)								
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_toinf")
			Else
				Me.UsrCad_toinf = Me.SetStringAsString(value)
			End if
        End Set
    End Property

#End Region

#Region "Where Clause" 
    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query. Its column properties register an equality
    ''' parameter on first read and cache it, so repeated reads of one column add only one
    ''' condition.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created once per WhereClause; the tear-off reaches the entity through the clause that
        ''' created it.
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

        ''' <summary>
        ''' Uncached access: every read of a column property here creates a WhereParameter and adds
        ''' it to Query. Two reads of Num_toinf therefore register two separate conditions on that
        ''' column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	
            Public ReadOnly Property Num_toinf() As WhereParameter
                Get
                    ' Each condition starts as Operand.Equal, takes its column name from
                    ' ColumnNames and its parameter from Parameters, and is registered under the
                    ' entity's QuerySource.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_toinf, Parameters.Num_toinf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property Descr_toinf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_toinf, Parameters.Descr_toinf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property Mensagem_toinf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem_toinf, Parameters.Mensagem_toinf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property AtInat_toinf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_toinf, Parameters.AtInat_toinf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property DataCad_toinf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_toinf, Parameters.DataCad_toinf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
            Public ReadOnly Property UsrCad_toinf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_toinf, Parameters.UsrCad_toinf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
		
            Private _clause as WhereClause
        End Class
	
        ''' <summary>
        ''' Cached access: the first read goes through TearOff and keeps the result in _Num_toinf_W,
        ''' and later reads return that same parameter without registering another. The other five
        ''' properties follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_toinf() As WhereParameter 
            Get
                If _Num_toinf_W Is Nothing Then
                    _Num_toinf_W = TearOff.Num_toinf
                End If
                Return _Num_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property Descr_toinf() As WhereParameter 
            Get
                If _Descr_toinf_W Is Nothing Then
                    _Descr_toinf_W = TearOff.Descr_toinf
                End If
                Return _Descr_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property Mensagem_toinf() As WhereParameter 
            Get
                If _Mensagem_toinf_W Is Nothing Then
                    _Mensagem_toinf_W = TearOff.Mensagem_toinf
                End If
                Return _Mensagem_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property AtInat_toinf() As WhereParameter 
            Get
                If _AtInat_toinf_W Is Nothing Then
                    _AtInat_toinf_W = TearOff.AtInat_toinf
                End If
                Return _AtInat_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property DataCad_toinf() As WhereParameter 
            Get
                If _DataCad_toinf_W Is Nothing Then
                    _DataCad_toinf_W = TearOff.DataCad_toinf
                End If
                Return _DataCad_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property UsrCad_toinf() As WhereParameter 
            Get
                If _UsrCad_toinf_W Is Nothing Then
                    _UsrCad_toinf_W = TearOff.UsrCad_toinf
                End If
                Return _UsrCad_toinf_W
            End Get
        End Property

		''' <summary>
		''' One cache slot per column; a slot stays Nothing until its property is first read or
		''' after WhereClauseReset.
		''' </summary>
		Private _Num_toinf_W As WhereParameter = Nothing
		Private _Descr_toinf_W As WhereParameter = Nothing
		Private _Mensagem_toinf_W As WhereParameter = Nothing
		Private _AtInat_toinf_W As WhereParameter = Nothing
		Private _DataCad_toinf_W As WhereParameter = Nothing
		Private _UsrCad_toinf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the six cached parameters and flushes every where parameter from Query. Both
        ''' steps are needed: flushing alone would leave the cached properties returning parameters
        ''' that are no longer in the query, and clearing alone would leave the old conditions
        ''' active.
        ''' </summary>
        Public Sub WhereClauseReset()

			_Num_toinf_W = Nothing
			_Descr_toinf_W = Nothing
			_Mensagem_toinf_W = Nothing
			_AtInat_toinf_W = Nothing
			_DataCad_toinf_W = Nothing
			_UsrCad_toinf_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' The WhereClause is given Me so that its parameters land on this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause 
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
	
            Return _whereClause
        End Get
    End Property
	
#End Region	

#Region "Aggregate Clause" 
    ''' <summary>
    ''' Same structure as WhereClause, for aggregate parameters. The TearOff registers a new
    ''' AggregateParameter on every read, while the cached properties register each column at most
    ''' once until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
		
            Public ReadOnly Property Num_toinf() As AggregateParameter
                Get
                    ' Unlike where parameters, an aggregate parameter takes only the column name
                    ' and the parameter template, with no operand and no QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_toinf, Parameters.Num_toinf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

		
            Public ReadOnly Property Descr_toinf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_toinf, Parameters.Descr_toinf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

		
            Public ReadOnly Property Mensagem_toinf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_toinf, Parameters.Mensagem_toinf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

		
            Public ReadOnly Property AtInat_toinf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_toinf, Parameters.AtInat_toinf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

		
            Public ReadOnly Property DataCad_toinf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_toinf, Parameters.DataCad_toinf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

		
            Public ReadOnly Property UsrCad_toinf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_toinf, Parameters.UsrCad_toinf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

			
            Private _clause as AggregateClause
        End Class
	
        ''' <summary>
        ''' The first read goes through TearOff and is cached; later reads return the same
        ''' AggregateParameter. The other columns repeat this.
        ''' </summary>
        Public ReadOnly Property Num_toinf() As AggregateParameter 
            Get
                If _Num_toinf_W Is Nothing Then
                    _Num_toinf_W = TearOff.Num_toinf
                End If
                Return _Num_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property Descr_toinf() As AggregateParameter 
            Get
                If _Descr_toinf_W Is Nothing Then
                    _Descr_toinf_W = TearOff.Descr_toinf
                End If
                Return _Descr_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property Mensagem_toinf() As AggregateParameter 
            Get
                If _Mensagem_toinf_W Is Nothing Then
                    _Mensagem_toinf_W = TearOff.Mensagem_toinf
                End If
                Return _Mensagem_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property AtInat_toinf() As AggregateParameter 
            Get
                If _AtInat_toinf_W Is Nothing Then
                    _AtInat_toinf_W = TearOff.AtInat_toinf
                End If
                Return _AtInat_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property DataCad_toinf() As AggregateParameter 
            Get
                If _DataCad_toinf_W Is Nothing Then
                    _DataCad_toinf_W = TearOff.DataCad_toinf
                End If
                Return _DataCad_toinf_W
            End Get
        End Property

	
        Public ReadOnly Property UsrCad_toinf() As AggregateParameter 
            Get
                If _UsrCad_toinf_W Is Nothing Then
                    _UsrCad_toinf_W = TearOff.UsrCad_toinf
                End If
                Return _UsrCad_toinf_W
            End Get
        End Property

		
		Private _Num_toinf_W As AggregateParameter = Nothing
		Private _Descr_toinf_W As AggregateParameter = Nothing
		Private _Mensagem_toinf_W As AggregateParameter = Nothing
		Private _AtInat_toinf_W As AggregateParameter = Nothing
		Private _DataCad_toinf_W As AggregateParameter = Nothing
		Private _UsrCad_toinf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the aggregate parameters from Query together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_Num_toinf_W = Nothing
		_Descr_toinf_W = Nothing
		_Mensagem_toinf_W = Nothing
		_AtInat_toinf_W = Nothing
		_DataCad_toinf_W = Nothing
		_UsrCad_toinf_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created once and reused, so aggregate parameters build up until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause 
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property
	
#End Region	

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		Dim strInsert As StringBuilder = new StringBuilder()
		Dim strValues As StringBuilder = new StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The ? placeholders bind by position. CreateParameters appends Num_toinf last, so the
		' five data values fill VALUES in order and the final ? in the SELECT binds to Num_toinf.
		Me.CreateParameters(cmd)
		
		For Each p as UAUADODB.Parameter In cmd.Parameters

			' Num_toinf is the identity column, so the database assigns it and it is left out of
			' both the column list and the values list.
			If p.Name <> _TabOutrasInformacoesNF.Parameters.Num_toinf.Name then
				strInsert.Append("[")
				strInsert.Append(p.Name.Replace("@", ""))
				strInsert.Append("]" + ",")
				strValues.Append("?" + ",")
			End if
			
		Next
		
        Dim p1 as new UAUADODB.ParameterClass()	
		' Marking the key as output lets the SCOPE_IDENTITY() value from the same batch come back
		' through the last placeholder.
		cmd.Parameters(_TabOutrasInformacoesNF.Parameters.Num_toinf.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma the loop leaves. Neither builder is
		' empty here, because the loop sees five non-key parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
		 New Object() { Me.QuerySource, strInsert.ToString(0,strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?" })

		Return cmd
		
	End Function 

	''' <summary>
	''' All six parameters are appended, key last, and GetSQLUpdate builds the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function

	''' <summary>
	''' Only the key parameter is needed. The text is the declaration prefix from
	''' CriaDeclaracaoParametros followed by DELETE FROM ... WHERE and the base class key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim strparam as StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
		cmd.Parameters.Append(_TabOutrasInformacoesNF.Parameters.Num_toinf)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

	End Function
	
	''' <summary>
	''' The order is fixed: the five data columns first, Num_toinf last. GetInsertCommand depends on
	''' this order for positional binding, so any new column must go before Num_toinf.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

    			cmd.Parameters.Append(_TabOutrasInformacoesNF.Parameters.Descr_toinf)
			cmd.Parameters.Append(_TabOutrasInformacoesNF.Parameters.Mensagem_toinf)
			cmd.Parameters.Append(_TabOutrasInformacoesNF.Parameters.AtInat_toinf)
			cmd.Parameters.Append(_TabOutrasInformacoesNF.Parameters.DataCad_toinf)
			cmd.Parameters.Append(_TabOutrasInformacoesNF.Parameters.UsrCad_toinf)
			cmd.Parameters.Append(_TabOutrasInformacoesNF.Parameters.Num_toinf)

    End Sub
	
	
	''' <summary>
	''' Num_toinf is the only key column and is also the identity field, which is why inserts leave
	''' it out and read it back.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Num_toinf" }
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_toinf"
	End Function
	
	''' <summary>
	''' Moves the current row by Index, counting zero-based from the start. Index 0 or below rewinds
	''' to the first row. Index 2 takes two MoveNext steps to the third row. An Index of RowCount or
	''' more takes RowCount - 1 steps, which reaches the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		
        ' For RowCount 5 and Index 9, this rewinds and steps 0 To 3, four times, ending on row
        ' index 4. When RowCount is 0, any Index of 0 or more takes this branch and the loop runs
        ' zero times.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' 0 To Index - 1 runs Index times, so Index 1 ends on the second row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
		       		        
	End Sub
	
    ''' <summary>
    ''' On the first read the proxy is created and passed to Query.SetJoins, so joins added through
    ''' it affect this entity's query; later reads return the same proxy.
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
	
#Region " Relacionamentos " 

#End Region
#Region " Validação "
	''' <summary>
	''' Runs the not-null checks and rethrows any failure unchanged; Throw with no argument keeps
	''' the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objTabOutrasInformacoesNFInfo As TabOutrasInformacoesNFInfo)
		Try
			ValidaDadosNotNull(objTabOutrasInformacoesNFInfo)
		Catch ex As Exception 'Capturei uma exceção
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_toinf As Integer)
	End Sub

	''' <summary>
	''' Collects every missing field before throwing, so one exception names them all. For example,
	''' a missing description and user give "Descr_toinf,UsrCad_toinf,", with a trailing comma.
	''' AtInat_toinf is a Byte and is not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objTabOutrasInformacoesNFInfo As TabOutrasInformacoesNFInfo )
	Dim codErro As String = ""
		Try
			If objTabOutrasInformacoesNFInfo.Descr_toinf Is nothing Then
				codErro += "Descr_toinf,"
			End If
			If objTabOutrasInformacoesNFInfo.Mensagem_toinf Is nothing Then
				codErro += "Mensagem_toinf,"
			End If
			' DataCad_toinf is a value type and cannot be Nothing, so a date equal to the value
			' converted from this literal is treated as unset instead.
			If objTabOutrasInformacoesNFInfo.DataCad_toinf = cdate("#12:00:00 AM#") Then
				codErro += "DataCad_toinf,"
			End If
			If objTabOutrasInformacoesNFInfo.UsrCad_toinf Is nothing Then
				codErro += "UsrCad_toinf,"
			End If
			' The exception is raised only after all four checks, with an empty first argument and
			' the list of field names as the second.
			If codErro <> "" Then
				Throw New ExceptionValoresInvalidos("", codErro)
			End If
		Catch ex As Exception 'Capturei uma exceção
			Throw 'Relanço a exceção
		End Try
	End Sub

#End Region
#Region " Metodos de INSERT "

		''' <summary>
		''' When rows are already loaded, the info's key is looked up first. If that lookup ends at
		''' EOF a new row is added; otherwise the found row stays current and its columns are
		''' overwritten. With no rows loaded, a new row is always added.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objTabOutrasInformacoesNFInfo As TabOutrasInformacoesNFInfo)
			Try
				ValidaDados(objTabOutrasInformacoesNFInfo)
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objTabOutrasInformacoesNFInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
				' These assignments write to whichever row is current after the branch above.
				' Num_toinf is never copied from the info object.
				Descr_toinf = objTabOutrasInformacoesNFInfo.Descr_toinf
				Mensagem_toinf = objTabOutrasInformacoesNFInfo.Mensagem_toinf
				AtInat_toinf = objTabOutrasInformacoesNFInfo.AtInat_toinf
				DataCad_toinf = objTabOutrasInformacoesNFInfo.DataCad_toinf
				UsrCad_toinf = objTabOutrasInformacoesNFInfo.UsrCad_toinf
			Catch ex As Exception 'Capturei uma exceção
				Throw 'Relanço a exceção
			End Try	
		End Sub
		
		''' <summary>
		''' Validates the info, lets the base class insert it, then returns the Num_toinf read from
		''' the info object after that call.
		''' </summary>
		Public Function Insert(ByVal objTabOutrasInformacoesNFInfo As TabOutrasInformacoesNFInfo) As Integer
			Try
				ValidaDados(objTabOutrasInformacoesNFInfo)
				MyBase.Insert(objTabOutrasInformacoesNFInfo)
					Return objTabOutrasInformacoesNFInfo.Num_toinf
			Catch ex As Exception 'Capturei uma exceção
				Throw 'Relanço a exceção
			End Try	
		End Function
		
		''' <summary>
		''' Validation runs before the base Alter, so an info with missing fields raises
		''' ExceptionValoresInvalidos before Alter is reached.
		''' </summary>
		Public Sub Alter(ByVal objTabOutrasInformacoesNFInfo As TabOutrasInformacoesNFInfo)
			Try
				ValidaDados(objTabOutrasInformacoesNFInfo)
				MyBase.Alter(objTabOutrasInformacoesNFInfo)
			Catch ex As Exception 'Capturei uma exceção
				Throw 'Relanço a exceção
			End Try	
		End Sub
#End Region

#Region " Metodos de DELETE "
		''' <summary>
		''' Wraps the key in an info object with only Num_toinf set and forwards it to the overload
		''' below, which needs nothing else to find the row.
		''' </summary>
		Public Sub Delete(ByVal Num_toinf As Integer)
			Try
				ValidaDELETE(Num_toinf)
				Dim objTabOutrasInformacoesNFInfo As New TabOutrasInformacoesNFInfo
				objTabOutrasInformacoesNFInfo.Num_toinf = Num_toinf
				Delete(objTabOutrasInformacoesNFInfo)
			Catch ex As Exception 'Capturei uma exceção
				Throw 'Relanço a exceção
			End Try	
		End Sub

		''' <summary>
		''' After the base delete, the same row is also removed from the locally loaded rows, so the
		''' loaded data matches the table.
		''' </summary>
		Public Sub Delete(ByVal objTabOutrasInformacoesNFInfo As TabOutrasInformacoesNFInfo)
			Dim VO As TabOutrasInformacoesNF = New TabOutrasInformacoesNF()
			Try
				ValidaDELETE(objTabOutrasInformacoesNFInfo.Num_toinf)
				MyBase.Delete(objTabOutrasInformacoesNFInfo)
		
				' With no rows loaded there is nothing local to remove.
				If Me.RowCount <> 0 Then
					' The position and filter are saved before FindByPrimaryKey moves the cursor
					' and restored afterwards, whether or not the row was found, so callers keep
					' their place.
					Me.ArmazenarPosicaoEFiltro()
					Dim objInfoFind As New TabOutrasInformacoesNFInfo()
					objInfoFind.Num_toinf = objTabOutrasInformacoesNFInfo.Num_toinf
					MyBase.FindByPrimaryKey(objInfoFind)
					If DefaultView.EOF = False Then
						' Both the delete and AcceptChanges act only on the current row, which is
						' the one the key lookup just found (adAffectCurrent).
						DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
					Me.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception 'Capturei uma exceção
				Throw 'Relanço a exceção
			End Try	
		End Sub
#End Region

#Region " Metodo InfoData "
		''' <summary>
		''' Copies the six column values of the current row into a new info object through the typed
		''' properties above.
		''' </summary>
		Public Function GetInfoData ( ) As TabOutrasInformacoesNFInfo
			Dim objTabOutrasInformacoesNFInfo As New TabOutrasInformacoesNFInfo
			' EOF or BOF is true when there is no current row. In that case the info is returned
			' with default values, never Nothing.
			If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
				objTabOutrasInformacoesNFInfo.Num_toinf = Num_toinf
				objTabOutrasInformacoesNFInfo.Descr_toinf = Descr_toinf
				objTabOutrasInformacoesNFInfo.Mensagem_toinf = Mensagem_toinf
				objTabOutrasInformacoesNFInfo.AtInat_toinf = AtInat_toinf
				objTabOutrasInformacoesNFInfo.DataCad_toinf = DataCad_toinf
				objTabOutrasInformacoesNFInfo.UsrCad_toinf = UsrCad_toinf
			End If
			Return objTabOutrasInformacoesNFInfo
		End Function
#End Region

#Region "Classes Join"
	''' <summary>
	''' Wraps one JoinParameter handed out by JoinsProxy. Its column properties find or create join
	''' conditions keyed by column name, and the _J fields cache them for the life of this wrapper.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause	

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
		
		''' <summary>
		''' Result columns are recorded on the wrapped JoinParameter, not on this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
       		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions and the cached properties together; otherwise a cached property
        ''' would return a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_toinf_J = Nothing
            Me._Descr_toinf_J = Nothing
            Me._Mensagem_toinf_J = Nothing
            Me._AtInat_toinf_J = Nothing
            Me._DataCad_toinf_J = Nothing
            Me._UsrCad_toinf_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
            Dim name As String
            If FromJoinClause Is nothing Then
                name = ColumnParameter.Name.Replace("@", "")
            Else
                name = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            
            Dim condItem as JoinCondition
            if Me._joinparameter.joinConditions.ContainsKey(name ) then
                condItem = Me._joinparameter.JoinConditions(name)
			Else
                condItem = new JoinCondition(name, ColumnParameter, String.Empty, Operand, false, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condItem)            
			End if

            Return condItem
        End Function

        ''' <summary>
        ''' The first read goes through TearOff and is cached in _Num_toinf_J; the five properties
        ''' below repeat this for their columns.
        ''' </summary>
        Public ReadOnly Property Num_toinf As JoinCondition
            Get
                If _Num_toinf_J Is Nothing Then
                    _Num_toinf_J = TearOff.Num_toinf
                End If

                Return _Num_toinf_J
            End Get
        End Property
			
        Public ReadOnly Property Descr_toinf As JoinCondition
            Get
                If _Descr_toinf_J Is Nothing Then
                    _Descr_toinf_J = TearOff.Descr_toinf
                End If

                Return _Descr_toinf_J
            End Get
        End Property
			
        Public ReadOnly Property Mensagem_toinf As JoinCondition
            Get
                If _Mensagem_toinf_J Is Nothing Then
                    _Mensagem_toinf_J = TearOff.Mensagem_toinf
                End If

                Return _Mensagem_toinf_J
            End Get
        End Property
			
        Public ReadOnly Property AtInat_toinf As JoinCondition
            Get
                If _AtInat_toinf_J Is Nothing Then
                    _AtInat_toinf_J = TearOff.AtInat_toinf
                End If

                Return _AtInat_toinf_J
            End Get
        End Property
			
        Public ReadOnly Property DataCad_toinf As JoinCondition
            Get
                If _DataCad_toinf_J Is Nothing Then
                    _DataCad_toinf_J = TearOff.DataCad_toinf
                End If

                Return _DataCad_toinf_J
            End Get
        End Property
			
        Public ReadOnly Property UsrCad_toinf As JoinCondition
            Get
                If _UsrCad_toinf_J Is Nothing Then
                    _UsrCad_toinf_J = TearOff.UsrCad_toinf
                End If

                Return _UsrCad_toinf_J
            End Get
        End Property
			

        ''' <summary>
        ''' Finds or creates an Equal join condition keyed by the bare column name and tied to
        ''' TabOutrasInformacoesNF. The ContainsKey check keeps repeated reads, including reads from
        ''' different JoinClause wrappers, from adding a second condition under the same key.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
	
        Public ReadOnly Property Num_toinf As JoinCondition
            Get
                Dim name As String = "Num_toinf"
                Dim clause As JoinCondition
                if Me._clause.joinConditions.ContainsKey(name ) then
                    clause = Me._clause.JoinConditions(name)
				Else
                    ' The condition stores the column name, its parameter template, the Equal
                    ' operand and the table name TabOutrasInformacoesNF; the remaining arguments
                    ' are the empty string, false and Nothing.
                    clause = New JoinCondition(name, Parameters.Num_toinf, String.Empty, WhereParameter.Operand.Equal, false,Nothing, "TabOutrasInformacoesNF")
                    Me._clause.AddJoinCondition(clause)
				End if

				Return clause
            End Get
        End Property
			
        Public ReadOnly Property Descr_toinf As JoinCondition
            Get
                Dim name As String = "Descr_toinf"
                Dim clause As JoinCondition
                if Me._clause.joinConditions.ContainsKey(name ) then
                    clause = Me._clause.JoinConditions(name)
				Else
                    clause = New JoinCondition(name, Parameters.Descr_toinf, String.Empty, WhereParameter.Operand.Equal, false,Nothing, "TabOutrasInformacoesNF")
                    Me._clause.AddJoinCondition(clause)
				End if

				Return clause
            End Get
        End Property
			
        Public ReadOnly Property Mensagem_toinf As JoinCondition
            Get
                Dim name As String = "Mensagem_toinf"
                Dim clause As JoinCondition
                if Me._clause.joinConditions.ContainsKey(name ) then
                    clause = Me._clause.JoinConditions(name)
				Else
                    clause = New JoinCondition(name, Parameters.Mensagem_toinf, String.Empty, WhereParameter.Operand.Equal, false,Nothing, "TabOutrasInformacoesNF")
                    Me._clause.AddJoinCondition(clause)
				End if

				Return clause
            End Get
        End Property
			
        Public ReadOnly Property AtInat_toinf As JoinCondition
            Get
                Dim name As String = "AtInat_toinf"
                Dim clause As JoinCondition
                if Me._clause.joinConditions.ContainsKey(name ) then
                    clause = Me._clause.JoinConditions(name)
				Else
                    clause = New JoinCondition(name, Parameters.AtInat_toinf, String.Empty, WhereParameter.Operand.Equal, false,Nothing, "TabOutrasInformacoesNF")
                    Me._clause.AddJoinCondition(clause)
				End if

				Return clause
            End Get
        End Property
			
        Public ReadOnly Property DataCad_toinf As JoinCondition
            Get
                Dim name As String = "DataCad_toinf"
                Dim clause As JoinCondition
                if Me._clause.joinConditions.ContainsKey(name ) then
                    clause = Me._clause.JoinConditions(name)
				Else
                    clause = New JoinCondition(name, Parameters.DataCad_toinf, String.Empty, WhereParameter.Operand.Equal, false,Nothing, "TabOutrasInformacoesNF")
                    Me._clause.AddJoinCondition(clause)
				End if

				Return clause
            End Get
        End Property
			
        Public ReadOnly Property UsrCad_toinf As JoinCondition
            Get
                Dim name As String = "UsrCad_toinf"
                Dim clause As JoinCondition
                if Me._clause.joinConditions.ContainsKey(name ) then
                    clause = Me._clause.JoinConditions(name)
				Else
                    clause = New JoinCondition(name, Parameters.UsrCad_toinf, String.Empty, WhereParameter.Operand.Equal, false,Nothing, "TabOutrasInformacoesNF")
                    Me._clause.AddJoinCondition(clause)
				End if

				Return clause
            End Get
        End Property
			
        Private _clause as JoinParameter
    End Class
	
		Private _Num_toinf_J As JoinCondition = Nothing
		Private _Descr_toinf_J As JoinCondition = Nothing
		Private _Mensagem_toinf_J As JoinCondition = Nothing
		Private _AtInat_toinf_J As JoinCondition = Nothing
		Private _DataCad_toinf_J As JoinCondition = Nothing
		Private _UsrCad_toinf_J As JoinCondition = Nothing

		''' <summary>
		''' The conditions themselves live here, so they outlast the JoinClause wrapper; only the _J
		''' caches above are per wrapper.
		''' </summary>
		Private _joinparameter As JoinParameter

	End Class

	''' <summary>
	''' Item wraps the stored JoinParameter in a new JoinClause on every read, so the _J caches do
	''' not carry over between reads while the conditions in the JoinParameter do. An unknown alias
	''' returns Nothing, so callers must check the result before using it.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter 

	    Default Public Overloads ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
		   Get 
			  If Me.Contains(JoinedAlias) Then
			     Return New JoinClause(MyBase.Item(JoinedAlias))
			  Else
			     Return Nothing			
			  End If

		   End Get
		End Property
			
	End Class
	
#End Region

End Class
