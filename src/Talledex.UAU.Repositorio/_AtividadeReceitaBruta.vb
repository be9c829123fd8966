' Maps the AtividadeReceitaBruta table onto a SqlClientEntity so callers can load, edit, insert,
' alter and delete its rows through typed properties over an ADO recordset. Typed and string
' properties read and write the current row through the base class's GetField and Get/Set helpers.
' The nested Where, Aggregate and Joins helpers register conditions on the shared Query object of
' the entity. The insert, update and delete commands all take their parameters from the Parameters
' class, and the first two use them in the order CreateParameters appends them. The overloads that
' take an AtividadeReceitaBrutaInfo validate it first and throw before any data is touched.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is only used through a derived class. The Delete overload below
''' creates one such class, AtividadeReceitaBruta.
''' </summary>
Public MustInherit Class _AtividadeReceitaBruta
    Inherits SqlClientEntity
    ''' <summary>
    ''' QuerySource is set here to the table name. LoadAll, LoadByPrimaryKey, the insert and delete
    ''' commands and every Where and Join condition read it from here.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "AtividadeReceitaBruta"
    End Sub
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' Loads every row and column of the table with no filter and no parameters. It returns
    ''' whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
         Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
    ''' <summary>
    ''' The key value travels as a parameter, not as text in the SQL. The parms dictionary pairs the
    ''' Codigo_arb Parameter object with the caller's value, and LoadFromSql receives both the SQL
    ''' and that dictionary.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_arb As String) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim whereclause As String = ""

        parms.Add(_AtividadeReceitaBruta.Parameters.Codigo_arb,Codigo_arb)

		
		' The parameter declarations produced by CriaDeclaracaoParametros must come first, so the
		' SELECT is appended after them. Reversing the order would leave the declarations after
		' the query that uses them.
		Dim SQL As String= UAUADODBUtil.CriaDeclaracaoParametros(parms)
		SQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " 
        ' The WHERE keyword is already in SQL. GetWherePrimaryKey supplies only the condition
        ' text, so the two must be joined in this order.
        whereclause = Me.GetWherePrimaryKey()

        SQL += whereclause
        Return MyBase.LoadFromSql(SQL, parms)
    End Function
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, so it hands back a fresh Parameter
	''' each time, never a shared one. The VarChar sizes (8 for codes and user, 1000 for the
	''' description) set the declared length. DateTime and TinyInt pass 0 as the size.
	''' </summary>
	<ComVisible(False)>Public Class Parameters

        Public Shared ReadOnly Property Codigo_arb As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_arb", SqlDbType.VarChar,8)
            End Get
        End Property
        Public Shared ReadOnly Property Descr_arb As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_arb", SqlDbType.VarChar,1000)
            End Get
        End Property
        Public Shared ReadOnly Property NCM_arb As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NCM_arb", SqlDbType.VarChar,8)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_arb As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_arb", SqlDbType.VarChar,8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_arb As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_arb", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_arb As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_arb", SqlDbType.TinyInt, 0)
            End Get
        End Property
	
	End Class
    
    ''' <summary>
    ''' Holds the same column names as ColumnNames, but as instance properties on a ComClass.
    ''' ColumnNames is marked ComVisible(False) and uses constants, so COM clients read the names
    ''' through this class instead.
    ''' </summary>
    <ComClass()>Public Class AtividadeReceitaBrutaColumnNames
    
        Public ReadOnly Property Codigo_arb() As String 
            Get
                Return "Codigo_arb"
            End Get
        End Property
        Public ReadOnly Property Descr_arb() As String 
            Get
                Return "Descr_arb"
            End Get
        End Property
        Public ReadOnly Property NCM_arb() As String 
            Get
                Return "NCM_arb"
            End Get
        End Property
        Public ReadOnly Property UsrCad_arb() As String 
            Get
                Return "UsrCad_arb"
            End Get
        End Property
        Public ReadOnly Property DataCad_arb() As String 
            Get
                Return "DataCad_arb"
            End Get
        End Property
        Public ReadOnly Property AtInat_arb() As String 
            Get
                Return "AtInat_arb"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants for use from .NET code. The Where, Aggregate and Join helpers use them as column
    ''' keys, so a name changed here changes the SQL column they refer to.
    ''' </summary>
    <ComVisible(False)>Public Class ColumnNames
    
        Public Const Codigo_arb As String = "Codigo_arb"
        Public Const Descr_arb As String = "Descr_arb"
        Public Const NCM_arb As String = "NCM_arb"
        Public Const UsrCad_arb As String = "UsrCad_arb"
        Public Const DataCad_arb As String = "DataCad_arb"
        Public Const AtInat_arb As String = "AtInat_arb"

    End Class


    ''' <summary>
    ''' The MyFields instance supplies one Field slot per column. Every typed property passes that
    ''' slot, together with the column name, to GetField.
    ''' </summary>
    Private fields As New MyFields()
	
	''' <summary>
	''' Creates the COM column-name object on first call and keeps it in dr. Later calls on the same
	''' entity return that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As _AtividadeReceitaBruta.AtividadeReceitaBrutaColumnNames
        if (dr Is Nothing) Then
          dr = New _AtividadeReceitaBruta.AtividadeReceitaBrutaColumnNames()
        End If
        return dr
    End Function
    ''' <summary>
    ''' A plain holder with one UAUADODB.Field property per column. It has no logic of its own; the
    ''' base helpers decide how the slots are used.
    ''' </summary>
    Private Class MyFields
        
		Private _Codigo_arb As UAUADODB.Field  
        
        Public Property Codigo_arb() As UAUADODB.Field
            Get
                Return _Codigo_arb
            End Get
            Set( ByVal Value As UAUADODB.Field )
                _Codigo_arb = Value
            End Set
        End Property
		
		Private _Descr_arb As UAUADODB.Field  
        
        Public Property Descr_arb() As UAUADODB.Field
            Get
                Return _Descr_arb
            End Get
            Set( ByVal Value As UAUADODB.Field )
                _Descr_arb = Value
            End Set
        End Property
		
		Private _NCM_arb As UAUADODB.Field  
        
        Public Property NCM_arb() As UAUADODB.Field
            Get
                Return _NCM_arb
            End Get
            Set( ByVal Value As UAUADODB.Field )
                _NCM_arb = Value
            End Set
        End Property
		
		Private _UsrCad_arb As UAUADODB.Field  
        
        Public Property UsrCad_arb() As UAUADODB.Field
            Get
                Return _UsrCad_arb
            End Get
            Set( ByVal Value As UAUADODB.Field )
                _UsrCad_arb = Value
            End Set
        End Property
		
		Private _DataCad_arb As UAUADODB.Field  
        
        Public Property DataCad_arb() As UAUADODB.Field
            Get
                Return _DataCad_arb
            End Get
            Set( ByVal Value As UAUADODB.Field )
                _DataCad_arb = Value
            End Set
        End Property
		
		Private _AtInat_arb As UAUADODB.Field  
        
        Public Property AtInat_arb() As UAUADODB.Field
            Get
                Return _AtInat_arb
            End Get
            Set( ByVal Value As UAUADODB.Field )
                _AtInat_arb = Value
            End Set
        End Property

    End Class
    
    ''' <summary>
    ''' The typed properties read and write the current row of the recordset, so the cursor must be
    ''' on a row first, for example after a load, Item or AddNew. GetString and SetString do the
    ''' conversion between the Field and the .NET type.
    ''' </summary>
    Public Overridable Property Codigo_arb As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_arb, "Codigo_arb"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_arb, "Codigo_arb"), Value)
        End Set
    End Property

    Public Overridable Property Descr_arb As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_arb, "Descr_arb"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_arb, "Descr_arb"), Value)
        End Set
    End Property

    Public Overridable Property NCM_arb As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NCM_arb, "NCM_arb"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NCM_arb, "NCM_arb"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_arb As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_arb, "UsrCad_arb"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_arb, "UsrCad_arb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as SqlDbType.DateTime, matching the DataCad_arb parameter.
    ''' </summary>
    Public Overridable Property DataCad_arb As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_arb, "DataCad_arb"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_arb, "DataCad_arb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The column is TinyInt, so the property is a Byte and values run from 0 to 255.
    ''' </summary>
    Public Overridable Property AtInat_arb As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_arb, "AtInat_arb"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_arb, "AtInat_arb"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties let a string stand for a value, with String.Empty meaning database null.
    ''' Reading a null column returns String.Empty instead of calling GetStringAsString. Writing
    ''' String.Empty sets the column to null, so an empty string can never be stored through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_Codigo_arb As String
        Get
            If Me.IsColumnNull("Codigo_arb") Then
              Return String.Empty
            Else
              Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_arb, "Codigo_arb"))
            End If
        End Get
        Set(ByVal Value As String)
        If String.Empty = value Then
          MyBase.SetColumnNull("Codigo_arb")
        Else
          ' Any non-empty text is converted by SetStringAsString and then assigned through the
          ' typed Codigo_arb property. It therefore ends up in the same GetField and SetString
          ' path as a direct assignment.
          Codigo_arb = MyBase.SetStringAsString(Value)
        End If
        End Set
    End Property

    Public Overridable Property s_Descr_arb As String
        Get
            If Me.IsColumnNull("Descr_arb") Then
              Return String.Empty
            Else
              Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_arb, "Descr_arb"))
            End If
        End Get
        Set(ByVal Value As String)
        If String.Empty = value Then
          MyBase.SetColumnNull("Descr_arb")
        Else
          Descr_arb = MyBase.SetStringAsString(Value)
        End If
        End Set
    End Property

    Public Overridable Property s_NCM_arb As String
        Get
            If Me.IsColumnNull("NCM_arb") Then
              Return String.Empty
            Else
              Return MyBase.GetStringAsString(MyBase.GetField(fields.NCM_arb, "NCM_arb"))
            End If
        End Get
        Set(ByVal Value As String)
        If String.Empty = value Then
          MyBase.SetColumnNull("NCM_arb")
        Else
          NCM_arb = MyBase.SetStringAsString(Value)
        End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_arb As String
        Get
            If Me.IsColumnNull("UsrCad_arb") Then
              Return String.Empty
            Else
              Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_arb, "UsrCad_arb"))
            End If
        End Get
        Set(ByVal Value As String)
        If String.Empty = value Then
          MyBase.SetColumnNull("UsrCad_arb")
        Else
          UsrCad_arb = MyBase.SetStringAsString(Value)
        End If
        End Set
    End Property

    ''' <summary>
    ''' The same null and empty rule applies to the date. A non-empty string is converted by
    ''' SetDateTimeAsString before it reaches the DateTime setter, so text that helper cannot
    ''' convert fails there.
    ''' </summary>
    Public Overridable Property s_DataCad_arb As String
        Get
            If Me.IsColumnNull("DataCad_arb") Then
              Return String.Empty
            Else
              Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_arb, "DataCad_arb"))
            End If
        End Get
        Set(ByVal Value As String)
        If String.Empty = value Then
          MyBase.SetColumnNull("DataCad_arb")
        Else
          DataCad_arb = MyBase.SetDateTimeAsString(Value)
        End If
        End Set
    End Property

    ''' <summary>
    ''' A non-empty string is converted by SetByteAsString and then stored through the Byte setter.
    ''' The value must therefore fit the 0 to 255 range of a Byte.
    ''' </summary>
    Public Overridable Property s_AtInat_arb As String
        Get
            If Me.IsColumnNull("AtInat_arb") Then
              Return String.Empty
            Else
              Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_arb, "AtInat_arb"))
            End If
        End Get
        Set(ByVal Value As String)
        If String.Empty = value Then
          MyBase.SetColumnNull("AtInat_arb")
        Else
          AtInat_arb = MyBase.SetByteAsString(Value)
        End If
        End Set
    End Property


#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property both creates the
    ''' WhereParameter and registers it with Query.AddWhereParemeter under QuerySource, so reading a
    ''' property is enough to add a filter.
    ''' </summary>
    <ComVisible(False)>Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity) 
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The tear-off object is created once per WhereClause and reused on later reads.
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
	    ''' Every property read here makes a new WhereParameter and registers it. Reading the same
	    ''' property twice therefore adds two separate conditions on that column, for example two
	    ''' ranges on DataCad_arb.
	    ''' </summary>
	    <ComVisible(False)>Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	        Public ReadOnly Property Codigo_arb() As WhereParameter
                Get
                    ' The default operand is Equal. The ColumnNames constant gives the column, and
                    ' a fresh Parameters value supplies its type and size.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_arb, Parameters.Codigo_arb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property Descr_arb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_arb, Parameters.Descr_arb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property NCM_arb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NCM_arb, Parameters.NCM_arb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property UsrCad_arb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_arb, Parameters.UsrCad_arb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property DataCad_arb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_arb, Parameters.DataCad_arb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property AtInat_arb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_arb, Parameters.AtInat_arb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
	
		''' <summary>
		''' The first read registers a condition through TearOff and caches it. Later reads return
		''' that same object without adding another, so repeated uses of Where.Codigo_arb change one
		''' condition instead of stacking duplicates.
		''' </summary>
		Public ReadOnly Property Codigo_arb() As WhereParameter 
            Get
                If _Codigo_arb_W Is Nothing Then
                    _Codigo_arb_W = TearOff.Codigo_arb
                End If
                Return _Codigo_arb_W
            End Get
        End Property
		Public ReadOnly Property Descr_arb() As WhereParameter 
            Get
                If _Descr_arb_W Is Nothing Then
                    _Descr_arb_W = TearOff.Descr_arb
                End If
                Return _Descr_arb_W
            End Get
        End Property
		Public ReadOnly Property NCM_arb() As WhereParameter 
            Get
                If _NCM_arb_W Is Nothing Then
                    _NCM_arb_W = TearOff.NCM_arb
                End If
                Return _NCM_arb_W
            End Get
        End Property
		Public ReadOnly Property UsrCad_arb() As WhereParameter 
            Get
                If _UsrCad_arb_W Is Nothing Then
                    _UsrCad_arb_W = TearOff.UsrCad_arb
                End If
                Return _UsrCad_arb_W
            End Get
        End Property
		Public ReadOnly Property DataCad_arb() As WhereParameter 
            Get
                If _DataCad_arb_W Is Nothing Then
                    _DataCad_arb_W = TearOff.DataCad_arb
                End If
                Return _DataCad_arb_W
            End Get
        End Property
		Public ReadOnly Property AtInat_arb() As WhereParameter 
            Get
                If _AtInat_arb_W Is Nothing Then
                    _AtInat_arb_W = TearOff.AtInat_arb
                End If
                Return _AtInat_arb_W
            End Get
        End Property

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old conditions inside
		''' Query. Flushing only Query would leave cached objects that later reads return while they
		''' are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_Codigo_arb_W = Nothing
			_Descr_arb_W = Nothing
			_NCM_arb_W = Nothing
			_UsrCad_arb_W = Nothing
			_DataCad_arb_W = Nothing
			_AtInat_arb_W = Nothing
				Me._entity.Query.FlushWhereParameters()
		
        End Sub
	
		Private _Codigo_arb_W As WhereParameter = Nothing
		Private _Descr_arb_W As WhereParameter = Nothing
		Private _NCM_arb_W As WhereParameter = Nothing
		Private _UsrCad_arb_W As WhereParameter = Nothing
		Private _DataCad_arb_W As WhereParameter = Nothing
		Private _AtInat_arb_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
    End Class
	
    ''' <summary>
    ''' One WhereClause per entity, created on first use. Its cached conditions therefore last until
    ''' WhereClauseReset is called.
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
    ''' Works like WhereClause, but each property creates an AggregateParameter and adds it to Query
    ''' with AddAggregateParameter. No table name is passed with it.
    ''' </summary>
    <ComVisible(False)>Public Class AggregateClause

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
	    ''' <summary>
	    ''' Each read adds a new aggregate on the column, so the tear-off can place two aggregates
	    ''' on the same column.
	    ''' </summary>
	    <ComVisible(False)>Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
	        Public ReadOnly Property Codigo_arb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_arb, Parameters.Codigo_arb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property Descr_arb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_arb, Parameters.Descr_arb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property NCM_arb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NCM_arb, Parameters.NCM_arb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property UsrCad_arb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_arb, Parameters.UsrCad_arb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property DataCad_arb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_arb, Parameters.DataCad_arb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
                End Get
            End Property
	        Public ReadOnly Property AtInat_arb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_arb, Parameters.AtInat_arb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
	
		''' <summary>
		''' The first read registers the aggregate and caches it. Repeated reads return the same
		''' object, so only one aggregate is added for the column.
		''' </summary>
		Public ReadOnly Property Codigo_arb() As AggregateParameter 
            Get
                If _Codigo_arb_W Is Nothing Then
                    _Codigo_arb_W = TearOff.Codigo_arb
                End If
                Return _Codigo_arb_W
            End Get
        End Property
		Public ReadOnly Property Descr_arb() As AggregateParameter 
            Get
                If _Descr_arb_W Is Nothing Then
                    _Descr_arb_W = TearOff.Descr_arb
                End If
                Return _Descr_arb_W
            End Get
        End Property
		Public ReadOnly Property NCM_arb() As AggregateParameter 
            Get
                If _NCM_arb_W Is Nothing Then
                    _NCM_arb_W = TearOff.NCM_arb
                End If
                Return _NCM_arb_W
            End Get
        End Property
		Public ReadOnly Property UsrCad_arb() As AggregateParameter 
            Get
                If _UsrCad_arb_W Is Nothing Then
                    _UsrCad_arb_W = TearOff.UsrCad_arb
                End If
                Return _UsrCad_arb_W
            End Get
        End Property
		Public ReadOnly Property DataCad_arb() As AggregateParameter 
            Get
                If _DataCad_arb_W Is Nothing Then
                    _DataCad_arb_W = TearOff.DataCad_arb
                End If
                Return _DataCad_arb_W
            End Get
        End Property
		Public ReadOnly Property AtInat_arb() As AggregateParameter 
            Get
                If _AtInat_arb_W Is Nothing Then
                    _AtInat_arb_W = TearOff.AtInat_arb
                End If
                Return _AtInat_arb_W
            End Get
        End Property

		''' <summary>
		''' Clears the cached aggregates and flushes them from Query together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			_Codigo_arb_W = Nothing
			_Descr_arb_W = Nothing
			_NCM_arb_W = Nothing
			_UsrCad_arb_W = Nothing
			_DataCad_arb_W = Nothing
			_AtInat_arb_W = Nothing
				Me._entity.Query.FlushAggregateParameters()
		
        End Sub
	
		Private _Codigo_arb_W As AggregateParameter = Nothing
		Private _Descr_arb_W As AggregateParameter = Nothing
		Private _NCM_arb_W As AggregateParameter = Nothing
		Private _UsrCad_arb_W As AggregateParameter = Nothing
		Private _DataCad_arb_W As AggregateParameter = Nothing
		Private _AtInat_arb_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
    End Class
	
    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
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

#Region "Insert"
    ''' <summary>
    ''' Column names are taken from the parameter names with the '@' removed, and each one gets a
    ''' '?' placeholder, so names and placeholders always match in count and order. With the six
    ''' parameters this gives INSERT INTO [AtividadeReceitaBruta]
    ''' ([Codigo_arb],[Descr_arb],[NCM_arb],[UsrCad_arb],[DataCad_arb],[AtInat_arb]) VALUES
    ''' (?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim extraNames As StringBuilder = New StringBuilder()
        Dim extraValues As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            extraNames.Append("[" & parameter.Name.Replace("@", "") & "]")
            extraNames.Append(",")
            extraValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends six parameters, so neither builder is empty when this runs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, extraNames.ToString(0, extraNames.Length - 1), extraValues.ToString(0, extraValues.Length - 1))

        Return cmd
    End Function
	
#End Region	

#Region "Update"
    ''' <summary>
    ''' Uses the same parameter set and order as the insert command. The SQL text is left to
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region
	
#Region "Delete"
    ''' <summary>
    ''' Only the key parameter is appended, so the delete command carries no other column values.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New Command()
        Dim extraNames As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_AtividadeReceitaBruta.Parameters.Codigo_arb)

        ' The declarations text replaces CommandText before DELETE is appended. It must come
        ' first, as in LoadByPrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " 
		
        cmd.CommandText &= Me.GetWherePrimaryKey()

        Return cmd
    End Function
#End Region	

	''' <summary>
	''' The order of these appends decides which '?' in the insert text each value fills, because
	''' '?' placeholders are bound by position. A new column must be added here and in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_AtividadeReceitaBruta.Parameters.Codigo_arb)
		
        cmd.Parameters.Append(_AtividadeReceitaBruta.Parameters.Descr_arb)
		
        cmd.Parameters.Append(_AtividadeReceitaBruta.Parameters.NCM_arb)
		
        cmd.Parameters.Append(_AtividadeReceitaBruta.Parameters.UsrCad_arb)
		
        cmd.Parameters.Append(_AtividadeReceitaBruta.Parameters.DataCad_arb)
		
        cmd.Parameters.Append(_AtividadeReceitaBruta.Parameters.AtInat_arb)

    End Sub
    
	''' <summary>
	''' The table is keyed on the single column Codigo_arb.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
      Return New String() {"Codigo_arb"}
    End Function
	
    ''' <summary>
    ''' Moves the cursor to the row at a zero-based position by rewinding and stepping forward. For
    ''' example, Index 3 runs MoveNext three times (0 To 2) and lands on the fourth row. A negative
    ''' Index is treated like 0.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

                ' An Index of RowCount or more steps RowCount - 1 times, which leaves the cursor
                ' on the last row.
                If Index >= Me.RowCount Then
                    Me.Rewind()
                    ' With RowCount 0 the range is 0 To -2, so the loop does not run and the
                    ' cursor stays where Rewind left it.
                    For value As Integer = 0 To Me.RowCount - 2
                        Me.MoveNext()
                    Next value
                ElseIf Index <= 0 Then
                    Me.Rewind()
                    Return
                Else
                    Me.Rewind()
                    For value As Integer = 0 To Index - 1
                        Me.MoveNext()
                    Next value
                End If
                Return
            
    End Sub

#Region "Join Clause"
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only once. Joins added through it on later
    ''' reads go to the object Query already holds.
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

    ''' <summary>
    ''' Wraps a JoinParameter and adds per-column helpers for building its conditions. JoinsProxy
    ''' makes a new wrapper on each lookup, so the _J caches below belong to one wrapper only.
    ''' </summary>
    <ComVisible(False)>Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter) 
            Me._joinparameter = JParameter
        End Sub
		
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
	    ''' <summary>
	    ''' Before creating a condition, each property looks it up in JoinConditions by column name.
	    ''' A column therefore gets at most one condition per join, even when the lookups come
	    ''' through different JoinClause wrappers.
	    ''' </summary>
	    <ComVisible(False)>Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
	        Public ReadOnly Property Codigo_arb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_arb) Then
                        where = Me._clause.JoinConditions(ColumnNames.Codigo_arb)
                    Else
                        ' New conditions use Equal, an empty third argument, False and Nothing.
                        ' The table name AtividadeReceitaBruta is passed as the last argument.
                        where = New JoinCondition(ColumnNames.Codigo_arb, Parameters.Codigo_arb,"",WhereParameter.Operand.Equal,False,Nothing,"AtividadeReceitaBruta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
	
	        Public ReadOnly Property Descr_arb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_arb) Then
                        where = Me._clause.JoinConditions(ColumnNames.Descr_arb)
                    Else
                        where = New JoinCondition(ColumnNames.Descr_arb, Parameters.Descr_arb,"",WhereParameter.Operand.Equal,False,Nothing,"AtividadeReceitaBruta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
	
	        Public ReadOnly Property NCM_arb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NCM_arb) Then
                        where = Me._clause.JoinConditions(ColumnNames.NCM_arb)
                    Else
                        where = New JoinCondition(ColumnNames.NCM_arb, Parameters.NCM_arb,"",WhereParameter.Operand.Equal,False,Nothing,"AtividadeReceitaBruta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
	
	        Public ReadOnly Property UsrCad_arb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_arb) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_arb)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_arb, Parameters.UsrCad_arb,"",WhereParameter.Operand.Equal,False,Nothing,"AtividadeReceitaBruta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
	
	        Public ReadOnly Property DataCad_arb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_arb) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_arb)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_arb, Parameters.DataCad_arb,"",WhereParameter.Operand.Equal,False,Nothing,"AtividadeReceitaBruta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
	
	        Public ReadOnly Property AtInat_arb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_arb) Then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_arb)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_arb, Parameters.AtInat_arb,"",WhereParameter.Operand.Equal,False,Nothing,"AtividadeReceitaBruta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class	
	
		''' <summary>
		''' Caches the condition from TearOff. Since TearOff already reuses existing conditions, the
		''' cache only saves the dictionary lookup on later reads.
		''' </summary>
		Public ReadOnly Property Codigo_arb() As JoinCondition
            Get
                If _Codigo_arb_J Is Nothing Then
                    _Codigo_arb_J = TearOff.Codigo_arb
                End If
                Return _Codigo_arb_J
            End Get
        End Property
				
		Public ReadOnly Property Descr_arb() As JoinCondition
            Get
                If _Descr_arb_J Is Nothing Then
                    _Descr_arb_J = TearOff.Descr_arb
                End If
                Return _Descr_arb_J
            End Get
        End Property
				
		Public ReadOnly Property NCM_arb() As JoinCondition
            Get
                If _NCM_arb_J Is Nothing Then
                    _NCM_arb_J = TearOff.NCM_arb
                End If
                Return _NCM_arb_J
            End Get
        End Property
				
		Public ReadOnly Property UsrCad_arb() As JoinCondition
            Get
                If _UsrCad_arb_J Is Nothing Then
                    _UsrCad_arb_J = TearOff.UsrCad_arb
                End If
                Return _UsrCad_arb_J
            End Get
        End Property
				
		Public ReadOnly Property DataCad_arb() As JoinCondition
            Get
                If _DataCad_arb_J Is Nothing Then
                    _DataCad_arb_J = TearOff.DataCad_arb
                End If
                Return _DataCad_arb_J
            End Get
        End Property
				
		Public ReadOnly Property AtInat_arb() As JoinCondition
            Get
                If _AtInat_arb_J Is Nothing Then
                    _AtInat_arb_J = TearOff.AtInat_arb
                End If
                Return _AtInat_arb_J
            End Get
        End Property
		
		''' <summary>
		''' Result columns are passed straight to the JoinParameter. This class does not check or
		''' keep them.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join's conditions and the cached references together, so a later read cannot
        ''' return a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_arb_J = Nothing
            _Descr_arb_J = Nothing
            _NCM_arb_J = Nothing
            _UsrCad_arb_J = Nothing
            _DataCad_arb_J = Nothing
            _AtInat_arb_J = Nothing
        End Sub

        ''' <summary>
        ''' Joins a column to a parameter with a chosen operand. The condition is reused if one with
        ''' the same column text already exists, otherwise it is added. Unlike the per-column
        ''' helpers, the last JoinCondition argument here is Nothing, not a table name.
        ''' </summary>
        Public Function AddJoinCondition( _
                            ByVal FromJoinClause As JoinClause, _
                            ByVal ColumnParameter As UAUADODB.Parameter, _
                            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim converttocolumn As String
            Dim result As JoinCondition

            ' Without a source clause the column text is the bare name, for example @Codigo_arb
            ' becomes Codigo_arb. With a source clause it is qualified by that clause's alias:
            ' alias X gives [X].[Codigo_arb]. The two forms are separate keys in JoinConditions.
            If FromJoinClause Is Nothing Then
                converttocolumn = ColumnParameter.Name.Replace("@", "")
            Else
                converttocolumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(converttocolumn) Then
                result = _joinparameter.JoinConditions(converttocolumn)
            Else
                result = New JoinCondition(converttocolumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(result)
            End If
            Return result
        End Function
        Private _Codigo_arb_J As JoinCondition = Nothing
		Private _Descr_arb_J As JoinCondition = Nothing
		Private _NCM_arb_J As JoinCondition = Nothing
		Private _UsrCad_arb_J As JoinCondition = Nothing
		Private _DataCad_arb_J As JoinCondition = Nothing
		Private _AtInat_arb_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class	
	

    ''' <summary>
    ''' Looks up joins by alias. The indexer returns Nothing for an unknown alias, so callers must
    ''' check for Nothing before using the result.
    ''' </summary>
    <ComVisible(False)>Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Sub New() 
                
        End Sub
            

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
            If Me.Contains(JoinedAlias) Then
                ' Each lookup wraps the stored JoinParameter in a new JoinClause. Conditions go to
                ' the shared JoinParameter, but the wrapper's caches do not carry over to the next
                ' lookup.
                Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                Return Nothing
            End If
        End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing

#End Region

#Region "ValidaDados"

    ''' <summary>
    ''' Throw with no argument rethrows the original exception with its stack trace kept. The Try
    ''' block adds nothing beyond passing the failure on.
    ''' </summary>
    Private Sub ValidaDados(byVal objAtividadeReceitaBrutaInfo As AtividadeReceitaBrutaInfo)
        Try
            ValidaDadosNotNull(objAtividadeReceitaBrutaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(byVal Codigo_arb As String)
    End Sub

    ''' <summary>
    ''' The missing columns are collected first and then reported in one exception. For example,
    ''' with Codigo_arb Nothing and DataCad_arb unset, the text passed on is
    ''' "Codigo_arb,DataCad_arb,", with its trailing comma. NCM_arb and AtInat_arb are not checked
    ''' here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(byVal objAtividadeReceitaBrutaInfo As AtividadeReceitaBrutaInfo)
  
      Dim nomesColunasEmbranco As String = ""
        Try

            If objAtividadeReceitaBrutaInfo.Codigo_arb Is Nothing Then
                nomesColunasEmbranco &= "Codigo_arb,"
            End If
                
            If objAtividadeReceitaBrutaInfo.Descr_arb Is Nothing Then
                nomesColunasEmbranco &= "Descr_arb,"
            End If
                
            If objAtividadeReceitaBrutaInfo.UsrCad_arb Is Nothing Then
                nomesColunasEmbranco &= "UsrCad_arb,"
            End If
                
            ' The literal #12:00:00 AM# has no date part, so it equals the default Date value. The
            ' check therefore catches a DataCad_arb that was never assigned.
            If objAtividadeReceitaBrutaInfo.DataCad_arb = #12:00:00 AM# Then
                nomesColunasEmbranco &= "DataCad_arb,"
            End If
                        
            If nomesColunasEmbranco <> "" Then
                Throw New ExceptionValoresInvalidos("", nomesColunasEmbranco)
            End If
        Catch ex As Exception
            Throw
      
        End Try

    End Sub

#End Region

  
#Region "AddNew/Insert/Alter/Delete"

    ''' <summary>
    ''' Writes the Info into the local recordset. If the table already has rows, FindByPrimaryKey
    ''' looks for the key, and a matching row is overwritten in place instead of added. A new row is
    ''' added only when the recordset is empty or the key is not found. Validation runs first, so an
    ''' invalid Info leaves the cursor and the rows unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAtividadeReceitaBrutaInfo As AtividadeReceitaBrutaInfo)

        Try
            Me.ValidaDados(objAtividadeReceitaBrutaInfo) 'Conferindo regras de negócio

          If Me.RowCount = 0 Then
            MyBase.AddNew()
          Else
            FindByPrimaryKey(objAtividadeReceitaBrutaInfo)
            ' The cursor is at EOF when FindByPrimaryKey found no matching row.
            If Me.DefaultView.EOF Then MyBase.AddNew()
          End If

          Codigo_arb = objAtividadeReceitaBrutaInfo.Codigo_arb
          Descr_arb = objAtividadeReceitaBrutaInfo.Descr_arb
          ' NCM_arb is the only column whose null state is copied. A null in the Info becomes a
          ' null column instead of being assigned through the typed setter.
          If objAtividadeReceitaBrutaInfo.IsColumnNull(objAtividadeReceitaBrutaInfo.ColumnNames().NCM_arb) Then
            SetColumnNull(objAtividadeReceitaBrutaInfo.ColumnNames().NCM_arb)
          Else
            NCM_arb = objAtividadeReceitaBrutaInfo.NCM_arb
          End If
          UsrCad_arb = objAtividadeReceitaBrutaInfo.UsrCad_arb
          DataCad_arb = objAtividadeReceitaBrutaInfo.DataCad_arb
          AtInat_arb = objAtividadeReceitaBrutaInfo.AtInat_arb

        Catch Ex As Exception
          Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert, so an Info that fails ValidaDadosNotNull never reaches
    ''' the base insert.
    ''' </summary>
    Public Sub Insert(ByVal objAtividadeReceitaBrutaInfo As AtividadeReceitaBrutaInfo)
        
        Try
            Me.ValidaDados(objAtividadeReceitaBrutaInfo) 'Conferindo regras de negócio
              MyBase.Insert(objAtividadeReceitaBrutaInfo)

        Catch Ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Passes the Info to MyBase.Alter only after the same required-value checks as Insert.
    ''' </summary>
    Public Sub Alter(ByVal objAtividadeReceitaBrutaInfo As AtividadeReceitaBrutaInfo)
        
        Try
            Me.ValidaDados(objAtividadeReceitaBrutaInfo) 'Conferindo regras de negócio
              MyBase.Alter(objAtividadeReceitaBrutaInfo)

        Catch Ex As Exception
          Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an Info holding only the key and passes it to the Info overload. Only Codigo_arb
    ''' needs to be set for a delete.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_arb As String)

        Try

          Me.ValidaDELETE(Codigo_arb) 'Conferindo regras de negócio

          Dim objAtividadeReceitaBrutaInfo As New AtividadeReceitaBrutaInfo
          objAtividadeReceitaBrutaInfo.Codigo_arb = Codigo_arb
          Delete(objAtividadeReceitaBrutaInfo)

        Catch Ex As Exception
         
          Throw

        End Try
    End Sub
    ''' <summary>
    ''' After the base delete, the same row is also removed from the local recordset so it stays in
    ''' step with the table. When there are no local rows, that step is skipped.
    ''' </summary>
    Public Sub Delete(ByVal objAtividadeReceitaBrutaInfo As AtividadeReceitaBrutaInfo)

        Dim objAtividadeReceitaBruta As New AtividadeReceitaBruta
        
        Try

            Me.ValidaDELETE(objAtividadeReceitaBrutaInfo.Codigo_arb) 'Conferindo regras de negócio
            
            MyBase.Delete(objAtividadeReceitaBrutaInfo)

            If Me.RowCount   <> 0 Then
                Me.ArmazenarPosicaoEFiltro() 'Armazenado filtro e ordenação do objeto localRecordset

                Dim objAtividadeReceitaBrutaInfoFiltro As AtividadeReceitaBrutaInfo = New AtividadeReceitaBrutaInfo
                objAtividadeReceitaBrutaInfoFiltro.Codigo_arb = objAtividadeReceitaBrutaInfo.Codigo_arb
                ' The lookup moves the cursor, which is why the position and filter are saved
                ' before it and restored after it.
                Me.FindByPrimaryKey(objAtividadeReceitaBrutaInfoFiltro)

                If Not (Me.DefaultView.EOF) Then
                    ' Only the current row, the one found by the key, is deleted and then
                    ' accepted. Other pending changes in the recordset are not affected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro() 'Restaurando filtro e ordenação do objeto localRecordset

            End If
        Catch Ex As Exception
        
          Throw
        End Try

    End Sub
#End Region

#Region "GetInfoData"

    Public Function GetInfoData() As AtividadeReceitaBrutaInfo
        Dim objAtividadeReceitaBrutaInfo As New AtividadeReceitaBrutaInfo()

        ' The condition is false when the cursor is at BOF or EOF, which ADO reports when there
        ' is no current row. In that case the Info comes back with default values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objAtividadeReceitaBrutaInfo.Codigo_arb = Codigo_arb
            objAtividadeReceitaBrutaInfo.Descr_arb = Descr_arb
            ' A null NCM_arb is not copied, so the Info keeps its own default for that field
            ' instead of a converted null.
            If Not IsColumnNull("NCM_arb") Then
              objAtividadeReceitaBrutaInfo.NCM_arb = NCM_arb
            End If
            objAtividadeReceitaBrutaInfo.UsrCad_arb = UsrCad_arb
            objAtividadeReceitaBrutaInfo.DataCad_arb = DataCad_arb
            objAtividadeReceitaBrutaInfo.AtInat_arb = AtInat_arb
        End If
        Return objAtividadeReceitaBrutaInfo
    End Function

    ''' <summary>
    ''' Backs ColumnNamesCOM and stays Nothing until that method is first called.
    ''' </summary>
    Private dr As _AtividadeReceitaBruta.AtividadeReceitaBrutaColumnNames
#End Region
    

End Class
