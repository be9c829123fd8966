' Maps the table or view named in QuerySource to a typed entity built on SqlClientEntity, exposing
' its six columns as Integer, Short and Double properties, each with a string twin that turns an
' empty string into a database null. Queries are built through three lazily created helpers: Where
' and Aggregate register parameters on the entity's Query, and Joins hands a JoinsProxy list to
' the Query once; the JoinClause wrappers in that list find or add conditions by column name.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand all take their ADODB parameters from the
' shared Parameters class. Id_dlgvd is both the single primary key and the identity column, and an
' insert reads it back through an output parameter. The methods at the end take an info object,
' validate it, and copy values between it and the current row, finding rows through
' FindByPrimaryKey.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _DistribuicaoLucroGeradaValorDespSocio
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property passes its slot, together
    ''' with the column name, to GetField, so all accessors of this instance share these six slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Sets the source name read by LoadAll, LoadByPrimaryKey, the insert and delete text and
        ' every Where registration, so changing this string retargets every statement built here.
        Me.QuerySource = "DistribuicaoLucroGeradaValorDespSocio"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's query. Each column property creates its
    ''' WhereParameter through TearOff on first access and caches it, so reading Where.Valor_dlgvd
    ''' twice yields one object that is registered once. WhereClauseReset is the only member that
    ''' drops this cache.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public sub New(byval entity as BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created on first use and kept for the life of this clause, so all the cached column
        ''' properties share one TearOffWhereParameter.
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
		''' Uncached factory: every getter builds a new Equal WhereParameter from the ColumnNames
		''' constant and the Parameters entry, then registers it with the query under QuerySource.
		''' Reading TearOff.Valor_dlgvd twice therefore adds two conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	
            Public ReadOnly Property Id_dlgvd() As WhereParameter
                Get
                    ' The ColumnNames constant and the Parameters entry differ only by the leading
                    ' @, which keeps each column aligned with its parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlgvd, Parameters.Id_dlgvd, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property adds
                    ' the filter to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Iddlgv_dlgvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlgv_dlgvd, Parameters.Iddlgv_dlgvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocio_dlgvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaSocio_dlgvd, Parameters.EmpresaSocio_dlgvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesSocio_dlgvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesSocio_dlgvd, Parameters.CodPesSocio_dlgvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercentualSocio_dlgvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PercentualSocio_dlgvd, Parameters.PercentualSocio_dlgvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_dlgvd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_dlgvd, Parameters.Valor_dlgvd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning clause, through which each getter reaches the entity's
            ''' Query and QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Cached form: the first read calls TearOff.Id_dlgvd, which registers the filter, and
        ''' later reads return that same parameter without registering it again.
        ''' </summary>
        Public ReadOnly Property Id_dlgvd() As WhereParameter 
            Get
                If _Id_dlgvd_W Is Nothing Then
                    _Id_dlgvd_W = TearOff.Id_dlgvd
                End If
                Return _Id_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property Iddlgv_dlgvd() As WhereParameter 
            Get
                If _Iddlgv_dlgvd_W Is Nothing Then
                    _Iddlgv_dlgvd_W = TearOff.Iddlgv_dlgvd
                End If
                Return _Iddlgv_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSocio_dlgvd() As WhereParameter 
            Get
                If _EmpresaSocio_dlgvd_W Is Nothing Then
                    _EmpresaSocio_dlgvd_W = TearOff.EmpresaSocio_dlgvd
                End If
                Return _EmpresaSocio_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property CodPesSocio_dlgvd() As WhereParameter 
            Get
                If _CodPesSocio_dlgvd_W Is Nothing Then
                    _CodPesSocio_dlgvd_W = TearOff.CodPesSocio_dlgvd
                End If
                Return _CodPesSocio_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property PercentualSocio_dlgvd() As WhereParameter 
            Get
                If _PercentualSocio_dlgvd_W Is Nothing Then
                    _PercentualSocio_dlgvd_W = TearOff.PercentualSocio_dlgvd
                End If
                Return _PercentualSocio_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property Valor_dlgvd() As WhereParameter 
            Get
                If _Valor_dlgvd_W Is Nothing Then
                    _Valor_dlgvd_W = TearOff.Valor_dlgvd
                End If
                Return _Valor_dlgvd_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column has not been filtered since construction or the last
        ''' WhereClauseReset. A value other than Nothing has already been passed to
        ''' AddWhereParemeter.
        ''' </summary>
        Private _Id_dlgvd_W As WhereParameter = Nothing
        Private _Iddlgv_dlgvd_W As WhereParameter = Nothing
        Private _EmpresaSocio_dlgvd_W As WhereParameter = Nothing
        Private _CodPesSocio_dlgvd_W As WhereParameter = Nothing
        Private _PercentualSocio_dlgvd_W As WhereParameter = Nothing
        Private _Valor_dlgvd_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old filters in the
		''' query. Flushing only the query would let the cached getters keep returning the old
		''' objects instead of registering fresh ones.
		''' </summary>
		Public Sub WhereClauseReset()

		_Id_dlgvd_W = Nothing
		_Iddlgv_dlgvd_W = Nothing
		_EmpresaSocio_dlgvd_W = Nothing
		_CodPesSocio_dlgvd_W = Nothing
		_PercentualSocio_dlgvd_W = Nothing
		_Valor_dlgvd_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
        ''' <summary>
        ''' Entity whose Query receives every filter; it is set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One WhereClause per entity instance, created on first read, so its cached parameters persist
    ''' across calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
	
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching pattern as WhereClause, except that parameters go to AddAggregateParameter and
    ''' carry no QuerySource or operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created lazily once per clause and shared by all the cached aggregate properties.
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
		
	    ''' <summary>
	    ''' Uncached factory: each getter builds a new AggregateParameter and adds it to the query,
	    ''' so two reads of the same property add two aggregates.
	    ''' </summary>
	    <System.Runtime.InteropServices.ComVisible(False)> _
	    Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
		Public ReadOnly Property Id_dlgvd() As AggregateParameter
            Get
                ' Built from the column constant and its matching @ parameter only. Unlike the
                ' Where form, it passes no operand.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgvd, Parameters.Id_dlgvd)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
				End Property

		Public ReadOnly Property Iddlgv_dlgvd() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlgv_dlgvd, Parameters.Iddlgv_dlgvd)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
				End Property

		Public ReadOnly Property EmpresaSocio_dlgvd() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaSocio_dlgvd, Parameters.EmpresaSocio_dlgvd)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
				End Property

		Public ReadOnly Property CodPesSocio_dlgvd() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesSocio_dlgvd, Parameters.CodPesSocio_dlgvd)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
				End Property

		Public ReadOnly Property PercentualSocio_dlgvd() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PercentualSocio_dlgvd, Parameters.PercentualSocio_dlgvd)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
				End Property

		Public ReadOnly Property Valor_dlgvd() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_dlgvd, Parameters.Valor_dlgvd)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
                End Get
				End Property


            Private _clause as AggregateClause
        End Class


        ''' <summary>
        ''' The first read registers the aggregate through TearOff; later reads return the cached
        ''' one until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Id_dlgvd() As AggregateParameter 
            Get
                If _Id_dlgvd_W Is Nothing Then
                    _Id_dlgvd_W = TearOff.Id_dlgvd
                End If
                Return _Id_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property Iddlgv_dlgvd() As AggregateParameter 
            Get
                If _Iddlgv_dlgvd_W Is Nothing Then
                    _Iddlgv_dlgvd_W = TearOff.Iddlgv_dlgvd
                End If
                Return _Iddlgv_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSocio_dlgvd() As AggregateParameter 
            Get
                If _EmpresaSocio_dlgvd_W Is Nothing Then
                    _EmpresaSocio_dlgvd_W = TearOff.EmpresaSocio_dlgvd
                End If
                Return _EmpresaSocio_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property CodPesSocio_dlgvd() As AggregateParameter 
            Get
                If _CodPesSocio_dlgvd_W Is Nothing Then
                    _CodPesSocio_dlgvd_W = TearOff.CodPesSocio_dlgvd
                End If
                Return _CodPesSocio_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property PercentualSocio_dlgvd() As AggregateParameter 
            Get
                If _PercentualSocio_dlgvd_W Is Nothing Then
                    _PercentualSocio_dlgvd_W = TearOff.PercentualSocio_dlgvd
                End If
                Return _PercentualSocio_dlgvd_W
            End Get
        End Property

        Public ReadOnly Property Valor_dlgvd() As AggregateParameter 
            Get
                If _Valor_dlgvd_W Is Nothing Then
                    _Valor_dlgvd_W = TearOff.Valor_dlgvd
                End If
                Return _Valor_dlgvd_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing until the column's aggregate is first requested; AggregateClauseReset clears all
        ''' six together.
        ''' </summary>
        Private _Id_dlgvd_W As AggregateParameter = Nothing
        Private _Iddlgv_dlgvd_W As AggregateParameter = Nothing
        Private _EmpresaSocio_dlgvd_W As AggregateParameter = Nothing
        Private _CodPesSocio_dlgvd_W As AggregateParameter = Nothing
        Private _PercentualSocio_dlgvd_W As AggregateParameter = Nothing
        Private _Valor_dlgvd_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's aggregates together, so the next read of a
		''' column property registers a fresh aggregate instead of returning an object from before
		''' the flush.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Id_dlgvd_W = Nothing
		_Iddlgv_dlgvd_W = Nothing
		_EmpresaSocio_dlgvd_W = Nothing
		_CodPesSocio_dlgvd_W = Nothing
		_PercentualSocio_dlgvd_W = Nothing
		_Valor_dlgvd_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = nothing
#End Region	

    ''' <summary>
    ''' Only delegates to the base. It is distinct from the overload further down, which fills the
    ''' row from an info object.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()


    End Sub

    ''' <summary>
    ''' Runs a plain SELECT of every column over QuerySource with no parameters and returns the
    ''' Boolean from the base loader.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
    
    ''' <summary>
    ''' Loads the rows matching the given key. The same parameter list feeds
    ''' CriaDeclaracaoParametros for the statement prefix and is passed again to LoadFromSql along
    ''' with the text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_dlgvd As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

		
		parameters.Add(_DistribuicaoLucroGeradaValorDespSocio.Parameters.Id_dlgvd, Id_dlgvd)

        Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWhere is still empty when this line runs, so the text ends with WHERE. The key
        ' condition comes only from the GetWherePrimaryKey text appended next.
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

        strWhere = Me.GetWherePrimaryKey
        strSQL += strWhere

        Return MyBase.LoadFromSql(strSQL, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
	
	Private po as DistribuicaoLucroGeradaValorDespSocioColumnNames
	''' <summary>
	''' Created on first call and reused, so callers get one column-name object per entity.
	''' </summary>
	Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaValorDespSocioColumnNames
		If po Is Nothing Then
			po = New DistribuicaoLucroGeradaValorDespSocioColumnNames()
		End If
	
		Return po
    End Function
	
#Region "Properties" 
	''' <summary>
	''' Each typed accessor reads or writes through GetField, passing this column's slot in fields
	''' and its name. Id_dlgvd is the identity column, so GetInsertCommand never sends it as an
	''' input value.
	''' </summary>
	Public overridable Property Id_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Id_dlgvd, ColumnNames.Id_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Id_dlgvd, ColumnNames.Id_dlgvd), Value)
		End Set
	End Property
	
	Public overridable Property Iddlgv_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Iddlgv_dlgvd, ColumnNames.Iddlgv_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Iddlgv_dlgvd, ColumnNames.Iddlgv_dlgvd), Value)
		End Set
	End Property
	
	''' <summary>
	''' Short matches the SmallInt type of its parameter, so only values from -32768 to 32767 can be
	''' assigned through this property.
	''' </summary>
	Public overridable Property EmpresaSocio_dlgvd As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaSocio_dlgvd, ColumnNames.EmpresaSocio_dlgvd))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaSocio_dlgvd, ColumnNames.EmpresaSocio_dlgvd), Value)
		End Set
	End Property
	
	Public overridable Property CodPesSocio_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesSocio_dlgvd, ColumnNames.CodPesSocio_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPesSocio_dlgvd, ColumnNames.CodPesSocio_dlgvd), Value)
		End Set
	End Property
	
	''' <summary>
	''' Declared as Double here. Its parameter uses adDouble with 18 and 15 as the extra arguments,
	''' while Valor_dlgvd uses 18 and 2.
	''' </summary>
	Public overridable Property PercentualSocio_dlgvd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentualSocio_dlgvd, ColumnNames.PercentualSocio_dlgvd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentualSocio_dlgvd, ColumnNames.PercentualSocio_dlgvd), Value)
		End Set
	End Property
	
	Public overridable Property Valor_dlgvd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_dlgvd, ColumnNames.Valor_dlgvd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_dlgvd, ColumnNames.Valor_dlgvd), Value)
		End Set
	End Property
	
#End Region	

#Region "String Properties" 

    ''' <summary>
    ''' String twin of Id_dlgvd. A null column reads as an empty string, and assigning an empty
    ''' string marks the column null instead of converting it. VB's = operator treats Nothing as
    ''' equal to String.Empty, so assigning Nothing also nulls the column. Any other text goes
    ''' through SetIntegerAsString and then the typed setter.
    ''' </summary>
    Public overridable Property s_Id_dlgvd As String
        Get
            If Me.IsColumnNull(ColumnNames.Id_dlgvd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_dlgvd, ColumnNames.Id_dlgvd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Id_dlgvd)
            Else
                Me.Id_dlgvd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
		
    Public overridable Property s_Iddlgv_dlgvd As String
        Get
            If Me.IsColumnNull(ColumnNames.Iddlgv_dlgvd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Iddlgv_dlgvd, ColumnNames.Iddlgv_dlgvd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Iddlgv_dlgvd)
            Else
                Me.Iddlgv_dlgvd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
		
    ''' <summary>
    ''' Same null mapping with a Short conversion. For example, assigning "" nulls
    ''' EmpresaSocio_dlgvd, while "7" is converted by SetShortAsString and stored through the Short
    ''' setter.
    ''' </summary>
    Public overridable Property s_EmpresaSocio_dlgvd As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaSocio_dlgvd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaSocio_dlgvd, ColumnNames.EmpresaSocio_dlgvd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpresaSocio_dlgvd)
            Else
                Me.EmpresaSocio_dlgvd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
		
    Public overridable Property s_CodPesSocio_dlgvd As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPesSocio_dlgvd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesSocio_dlgvd, ColumnNames.CodPesSocio_dlgvd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPesSocio_dlgvd)
            Else
                Me.CodPesSocio_dlgvd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
		
    ''' <summary>
    ''' Same pattern for a Double column. "" or Nothing nulls it, and a value that is not null is
    ''' returned as formatted by GetDoubleAsString.
    ''' </summary>
    Public overridable Property s_PercentualSocio_dlgvd As String
        Get
            If Me.IsColumnNull(ColumnNames.PercentualSocio_dlgvd) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PercentualSocio_dlgvd, ColumnNames.PercentualSocio_dlgvd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PercentualSocio_dlgvd)
            Else
                Me.PercentualSocio_dlgvd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
		
    Public overridable Property s_Valor_dlgvd As String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_dlgvd) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_dlgvd, ColumnNames.Valor_dlgvd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Valor_dlgvd)
            Else
                Me.Valor_dlgvd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
		
#End Region  

#Region "Commands"
    ''' <summary>
    ''' Builds an INSERT whose column list and ? placeholder list come from the parameters that
    ''' CreateParameters appends, skipping Id_dlgvd. It then adds SELECT ? = SCOPE_IDENTITY(), so
    ''' the new identity comes back through the Id_dlgvd output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim columnList As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim valueList As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' With the five non-key parameters, the loop yields
        ' "[Iddlgv_dlgvd],[EmpresaSocio_dlgvd],[CodPesSocio_dlgvd],[PercentualSocio_dlgvd],[Valor_dlgvd],"
        ' and "?,?,?,?,?,". ToString(0, Length - 1) below cuts each trailing comma.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            If param.Name <> Parameters.Id_dlgvd.Name Then
                columnList.Append("[")
                ' Column names are taken from parameter names by dropping the @, so each
                ' Parameters name must equal its column name with an @ prefix.
                columnList.Append(param.Name.Replace("@", ""))
                columnList.Append("],")
                valueList.Append("?,")
            End If
        Next

        ' Marking the key as output lets the SCOPE_IDENTITY value flow back into this parameter
        ' after execution.
        cmd.Parameters(Parameters.Id_dlgvd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' The ? placeholders bind by position. The five value markers take the first five
        ' parameters and the final ? takes Id_dlgvd, which lines up only because CreateParameters
        ' appends Id_dlgvd last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, columnList.ToString(0, columnList.Length - 1), valueList.ToString(0, valueList.Length - 1), "?")

        Return cmd

    End Function

    ''' <summary>
    ''' The update text comes from the base GetSQLUpdate, built from the same six parameters
    ''' CreateParameters appends, key included.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Needs only the key. The text is the parameter declaration prefix from
    ''' CriaDeclaracaoParametros followed by a DELETE restricted by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Id_dlgvd)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Sets the parameter order shared by insert and update: the five data columns first, Id_dlgvd
    ''' last. GetInsertCommand relies on this order for positional binding, so new columns belong
    ''' before Id_dlgvd.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Iddlgv_dlgvd)
        cmd.Parameters.Append(Parameters.EmpresaSocio_dlgvd)
        cmd.Parameters.Append(Parameters.CodPesSocio_dlgvd)
        cmd.Parameters.Append(Parameters.PercentualSocio_dlgvd)
        cmd.Parameters.Append(Parameters.Valor_dlgvd)
        cmd.Parameters.Append(Parameters.Id_dlgvd)

    End Sub

    ''' <summary>
    ''' Reports Id_dlgvd as the only key column, the same column GetIdentityField names. The key is
    ''' therefore produced by the database on insert rather than supplied by the caller.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Id_dlgvd}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Id_dlgvd
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so each call costs Index moves. Index at
    ''' or past RowCount steps RowCount - 1 times. For example, RowCount 3 and Index 7 make two
    ''' moves, which reach the last row. Index zero or below stays at the rewound position. Index 2
    ''' lands two rows after it.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' With an empty recordset, any Index from zero up takes this branch. The loop from 0 to -2
        ' then runs no times, so the result is just a rewind.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub
#End Region
	
#Region "Parameters"
    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again instead of returning a stored object. The names
    ''' carry the @ prefix that GetInsertCommand strips to form column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters

        Public Shared ReadOnly Property Id_dlgvd() As UAUADODB.Parameter
            Get
                ' Int with size 0, matching the Integer property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Id_dlgvd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Iddlgv_dlgvd() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Iddlgv_dlgvd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaSocio_dlgvd() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Short property and its range.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaSocio_dlgvd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesSocio_dlgvd() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesSocio_dlgvd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PercentualSocio_dlgvd() As UAUADODB.Parameter
            Get
                ' This column and Valor_dlgvd use the adDouble overload with two extra arguments,
                ' 18 and 15 here. The integer columns use SqlDbType with size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PercentualSocio_dlgvd", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_dlgvd() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_dlgvd", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column constants used by the properties, filters and joins. Each equals its Parameters name
    ''' without the @, which GetInsertCommand depends on.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class ColumnNames
        
        Public Const Id_dlgvd As String = "Id_dlgvd"
        Public Const Iddlgv_dlgvd As String = "Iddlgv_dlgvd"
        Public Const EmpresaSocio_dlgvd As String = "EmpresaSocio_dlgvd"
        Public Const CodPesSocio_dlgvd As String = "CodPesSocio_dlgvd"
        Public Const PercentualSocio_dlgvd As String = "PercentualSocio_dlgvd"
        Public Const Valor_dlgvd As String = "Valor_dlgvd"

	End Class
	
	''' <summary>
	''' Instance properties that return the same constants, on a class marked ComClass;
	''' ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()> _
	Public class DistribuicaoLucroGeradaValorDespSocioColumnNames
        
        Public ReadOnly Property Id_dlgvd() As String
            Get
                Return ColumnNames.Id_dlgvd
            End Get
        End Property
        
        Public ReadOnly Property Iddlgv_dlgvd() As String
            Get
                Return ColumnNames.Iddlgv_dlgvd
            End Get
        End Property
        
        Public ReadOnly Property EmpresaSocio_dlgvd() As String
            Get
                Return ColumnNames.EmpresaSocio_dlgvd
            End Get
        End Property
        
        Public ReadOnly Property CodPesSocio_dlgvd() As String
            Get
                Return ColumnNames.CodPesSocio_dlgvd
            End Get
        End Property
        
        Public ReadOnly Property PercentualSocio_dlgvd() As String
            Get
                Return ColumnNames.PercentualSocio_dlgvd
            End Get
        End Property
        
        Public ReadOnly Property Valor_dlgvd() As String
            Get
                Return ColumnNames.Valor_dlgvd
            End Get
        End Property
        
	End Class
#End Region	

#Region "Fields"
    ''' <summary>
    ''' Plain holder of the six Field slots passed to GetField, with no logic of its own.
    ''' </summary>
    Private Class MyFields

        Private _Id_dlgvd As UAUADODB.Field
        Private _Iddlgv_dlgvd As UAUADODB.Field
        Private _EmpresaSocio_dlgvd As UAUADODB.Field
        Private _CodPesSocio_dlgvd As UAUADODB.Field
        Private _PercentualSocio_dlgvd As UAUADODB.Field
        Private _Valor_dlgvd As UAUADODB.Field

        Public Property Id_dlgvd() As UAUADODB.Field
            Get
                Return _Id_dlgvd
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Id_dlgvd = Value
            End Set
        End Property

        Public Property Iddlgv_dlgvd() As UAUADODB.Field
            Get
                Return _Iddlgv_dlgvd
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Iddlgv_dlgvd = Value
            End Set
        End Property

        Public Property EmpresaSocio_dlgvd() As UAUADODB.Field
            Get
                Return _EmpresaSocio_dlgvd
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaSocio_dlgvd = Value
            End Set
        End Property

        Public Property CodPesSocio_dlgvd() As UAUADODB.Field
            Get
                Return _CodPesSocio_dlgvd
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodPesSocio_dlgvd = Value
            End Set
        End Property

        Public Property PercentualSocio_dlgvd() As UAUADODB.Field
            Get
                Return _PercentualSocio_dlgvd
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PercentualSocio_dlgvd = Value
            End Set
        End Property

        Public Property Valor_dlgvd() As UAUADODB.Field
            Get
                Return _Valor_dlgvd
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Valor_dlgvd = Value
            End Set
        End Property

    End Class
#End Region
	
#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter. Column properties find or create a JoinCondition keyed by column
    ''' name in that parameter's JoinConditions. The condition therefore lives in the JoinParameter
    ''' rather than in this wrapper, and it survives when a new JoinClause is built over the same
    ''' parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
    
        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' Built once per JoinClause from the same JoinParameter, so the cached properties and
        ''' TearOff share one condition dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
	
        ''' <summary>
        ''' Unlike the Where tear-off, this reuses an existing condition. If the key Id_dlgvd is
        ''' already present, the stored JoinCondition is returned and nothing is added. Otherwise a
        ''' new Equal condition is created and added.
        ''' </summary>
        Public ReadOnly Property Id_dlgvd() As JoinCondition
            Get
                Dim where As JoinCondition
                
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_dlgvd) Then
                   where = Me._clause.JoinConditions.Item(ColumnNames.Id_dlgvd)
                
                Else
                   ' The table name is passed as a literal equal to the QuerySource set in the
                   ' constructor, not read from it.
                   where = New JoinCondition(ColumnNames.Id_dlgvd, Parameters.Id_dlgvd, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorDespSocio")
                   Me._clause.AddJoinCondition(where)
                   
                End If

                Return where

            End Get
        End Property

        Public ReadOnly Property Iddlgv_dlgvd() As JoinCondition
            Get
                Dim where As JoinCondition
                
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Iddlgv_dlgvd) Then
                   where = Me._clause.JoinConditions.Item(ColumnNames.Iddlgv_dlgvd)
                
                Else
                   where = New JoinCondition(ColumnNames.Iddlgv_dlgvd, Parameters.Iddlgv_dlgvd, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorDespSocio")
                   Me._clause.AddJoinCondition(where)
                   
                End If

                Return where

            End Get
        End Property

        Public ReadOnly Property EmpresaSocio_dlgvd() As JoinCondition
            Get
                Dim where As JoinCondition
                
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaSocio_dlgvd) Then
                   where = Me._clause.JoinConditions.Item(ColumnNames.EmpresaSocio_dlgvd)
                
                Else
                   where = New JoinCondition(ColumnNames.EmpresaSocio_dlgvd, Parameters.EmpresaSocio_dlgvd, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorDespSocio")
                   Me._clause.AddJoinCondition(where)
                   
                End If

                Return where

            End Get
        End Property

        Public ReadOnly Property CodPesSocio_dlgvd() As JoinCondition
            Get
                Dim where As JoinCondition
                
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesSocio_dlgvd) Then
                   where = Me._clause.JoinConditions.Item(ColumnNames.CodPesSocio_dlgvd)
                
                Else
                   where = New JoinCondition(ColumnNames.CodPesSocio_dlgvd, Parameters.CodPesSocio_dlgvd, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorDespSocio")
                   Me._clause.AddJoinCondition(where)
                   
                End If

                Return where

            End Get
        End Property

        Public ReadOnly Property PercentualSocio_dlgvd() As JoinCondition
            Get
                Dim where As JoinCondition
                
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.PercentualSocio_dlgvd) Then
                   where = Me._clause.JoinConditions.Item(ColumnNames.PercentualSocio_dlgvd)
                
                Else
                   where = New JoinCondition(ColumnNames.PercentualSocio_dlgvd, Parameters.PercentualSocio_dlgvd, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorDespSocio")
                   Me._clause.AddJoinCondition(where)
                   
                End If

                Return where

            End Get
        End Property

        Public ReadOnly Property Valor_dlgvd() As JoinCondition
            Get
                Dim where As JoinCondition
                
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_dlgvd) Then
                   where = Me._clause.JoinConditions.Item(ColumnNames.Valor_dlgvd)
                
                Else
                   where = New JoinCondition(ColumnNames.Valor_dlgvd, Parameters.Valor_dlgvd, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorDespSocio")
                   Me._clause.AddJoinCondition(where)
                   
                End If

                Return where

            End Get
        End Property


            Private _clause as JoinParameter
        End Class
        
        ''' <summary>
        ''' Both result-column methods act on the wrapped JoinParameter, so they affect every
        ''' JoinClause that JoinsProxy builds over the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and the six cached fields together. Clearing only the
        ''' dictionary would leave the cached properties returning conditions the JoinParameter no
        ''' longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Id_dlgvd_J = Nothing
            Me._Iddlgv_dlgvd_J = Nothing
            Me._EmpresaSocio_dlgvd_J = Nothing
            Me._CodPesSocio_dlgvd_J = Nothing
            Me._PercentualSocio_dlgvd_J = Nothing
            Me._Valor_dlgvd_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Joins on a parameter column, keyed by its name without the @. With no FromJoinClause the
        ''' key is the bare name, e.g. Valor_dlgvd; with one whose alias is A it becomes
        ''' [A].[Valor_dlgvd]. An existing key returns the stored condition, and the Operand
        ''' argument is then ignored. ColumnParameter must not be Nothing, since its Name is read on
        ''' both branches.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            
            Dim join As JoinCondition
            Dim columnName As String
            
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@","")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@","") + "]"             
            End If
            
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                join = Me._joinparameter.JoinConditions.Item(columnName)
                
            Else
                ' New conditions get Nothing as the table argument, unlike the column properties,
                ' which pass the fixed table name.
                join = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        
        End Function
		
        
		''' <summary>
		''' Caches per wrapper on top of the dictionary lookup. JoinsProxy builds a new JoinClause
		''' on every index access, so this cache lasts only while the caller keeps the same wrapper.
		''' </summary>
		Public ReadOnly Property Id_dlgvd() As JoinCondition
            Get
                If _Id_dlgvd_J Is Nothing Then
                    _Id_dlgvd_J = TearOff.Id_dlgvd
                End If
                Return _Id_dlgvd_J
            End Get
        End Property

		Public ReadOnly Property Iddlgv_dlgvd() As JoinCondition
            Get
                If _Iddlgv_dlgvd_J Is Nothing Then
                    _Iddlgv_dlgvd_J = TearOff.Iddlgv_dlgvd
                End If
                Return _Iddlgv_dlgvd_J
            End Get
        End Property

		Public ReadOnly Property EmpresaSocio_dlgvd() As JoinCondition
            Get
                If _EmpresaSocio_dlgvd_J Is Nothing Then
                    _EmpresaSocio_dlgvd_J = TearOff.EmpresaSocio_dlgvd
                End If
                Return _EmpresaSocio_dlgvd_J
            End Get
        End Property

		Public ReadOnly Property CodPesSocio_dlgvd() As JoinCondition
            Get
                If _CodPesSocio_dlgvd_J Is Nothing Then
                    _CodPesSocio_dlgvd_J = TearOff.CodPesSocio_dlgvd
                End If
                Return _CodPesSocio_dlgvd_J
            End Get
        End Property

		Public ReadOnly Property PercentualSocio_dlgvd() As JoinCondition
            Get
                If _PercentualSocio_dlgvd_J Is Nothing Then
                    _PercentualSocio_dlgvd_J = TearOff.PercentualSocio_dlgvd
                End If
                Return _PercentualSocio_dlgvd_J
            End Get
        End Property

		Public ReadOnly Property Valor_dlgvd() As JoinCondition
            Get
                If _Valor_dlgvd_J Is Nothing Then
                    _Valor_dlgvd_J = TearOff.Valor_dlgvd
                End If
                Return _Valor_dlgvd_J
            End Get
        End Property

	
	    Private _Id_dlgvd_J As JoinCondition = Nothing	
	    Private _Iddlgv_dlgvd_J As JoinCondition = Nothing	
	    Private _EmpresaSocio_dlgvd_J As JoinCondition = Nothing	
	    Private _CodPesSocio_dlgvd_J As JoinCondition = Nothing	
	    Private _PercentualSocio_dlgvd_J As JoinCondition = Nothing	
	    Private _Valor_dlgvd_J As JoinCondition = Nothing	
		
        ''' <summary>
        ''' The wrapped parameter: the list entry JoinsProxy found for the alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class
#End Region	
	
#Region "JoinProxy"
    'call this class to autocomplete only the joins, filters are done on Aggregate and Where class
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
    Inherits ListJoinsParameter
        
        ''' <summary>
        ''' Returns a new JoinClause over the stored entry for the alias on every read, or Nothing
        ''' when the alias is not in the list. Chaining a column property onto an unknown alias
        ''' therefore raises NullReferenceException.
        ''' </summary>
        Default ReadOnly Property Proxy( ByVal JoinedAlias As String ) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return new JoinClause(Me.Item(JoinedAlias))
                End If
            
                Return Nothing
            End Get
        End Property
    End class
    
    ''' <summary>
    ''' Nothing until Joins is first read; SetJoins is called only at that point.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' Registering the list with the query once means joins added to it later are the
                ' ones the query holds. Later reads return the same list.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    
#End Region		

#Region "Validações"
    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter. The Catch rethrows with a
    ''' bare Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaValorDespSocioInfo As DistribuicaoLucroGeradaValorDespSocioInfo)

        Try
            'Se tiver validação no banco de dados, a referência a essa dll
            'será quebrada. É necessário então validar os dados aqui, no repositório
            ValidaDadosNotNull(objDistribuicaoLucroGeradaValorDespSocioInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Id_dlgvd As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaValorDespSocioInfo As DistribuicaoLucroGeradaValorDespSocioInfo)

        Dim s_MsgErro As String = ""

        Try

            If s_MsgErro <> "" Then
                Throw New ExceptionValoresInvalidos("", s_MsgErro)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region   

#Region "Metodos Personalizados"

    ''' <summary>
    ''' Fills a row from the info object. When rows are loaded, FindByPrimaryKey positions on the
    ''' row with the same key. If a row is found, its values are overwritten below; a new row is
    ''' added only when the search ends at EOF. With nothing loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew( _
        ByVal objDistribuicaoLucroGeradaValorDespSocioInfo As DistribuicaoLucroGeradaValorDespSocioInfo)

        Try

            ValidaDados(objDistribuicaoLucroGeradaValorDespSocioInfo)
            
            ' RowCount zero means nothing is loaded, so there is no row to match and the search is
            ' skipped.
            If (Me.RowCount <> 0) Then

                'se tentar inserir um registro cuja chave primária existe, vai levar uma violação de PK
                Me.FindByPrimaryKey(objDistribuicaoLucroGeradaValorDespSocioInfo)

                'se o registro é novo (empty) usar addnew para permitir inclusão
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' Id_dlgvd is not copied, since the database assigns it. A null in EmpresaSocio_dlgvd
            ' or CodPesSocio_dlgvd on the info object stays a null column; the other three values
            ' are copied as plain values.
            Me.Iddlgv_dlgvd = objDistribuicaoLucroGeradaValorDespSocioInfo.Iddlgv_dlgvd
            If objDistribuicaoLucroGeradaValorDespSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaValorDespSocioInfo.ColumnNames().EmpresaSocio_dlgvd) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaValorDespSocioInfo.ColumnNames().EmpresaSocio_dlgvd)
            Else
                Me.EmpresaSocio_dlgvd = objDistribuicaoLucroGeradaValorDespSocioInfo.EmpresaSocio_dlgvd
            End If
            If objDistribuicaoLucroGeradaValorDespSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaValorDespSocioInfo.ColumnNames().CodPesSocio_dlgvd) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaValorDespSocioInfo.ColumnNames().CodPesSocio_dlgvd)
            Else
                Me.CodPesSocio_dlgvd = objDistribuicaoLucroGeradaValorDespSocioInfo.CodPesSocio_dlgvd
            End If
            Me.PercentualSocio_dlgvd = objDistribuicaoLucroGeradaValorDespSocioInfo.PercentualSocio_dlgvd
            Me.Valor_dlgvd = objDistribuicaoLucroGeradaValorDespSocioInfo.Valor_dlgvd
			
			
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Insert and returns the object's Id_dlgvd
    ''' as it stands once that call returns.
    ''' </summary>
    Public Function Insert( _
        ByVal objDistribuicaoLucroGeradaValorDespSocioInfo As DistribuicaoLucroGeradaValorDespSocioInfo) As Integer

        Try

            ValidaDados(objDistribuicaoLucroGeradaValorDespSocioInfo)


            MyBase.Insert(objDistribuicaoLucroGeradaValorDespSocioInfo)

            Return objDistribuicaoLucroGeradaValorDespSocioInfo.Id_dlgvd

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs ValidaDados before MyBase.Alter, so any exception from validation stops the update
    ''' before it starts.
    ''' </summary>
    Public Sub Alter( _
        ByVal objDistribuicaoLucroGeradaValorDespSocioInfo As DistribuicaoLucroGeradaValorDespSocioInfo)

        Try

            ValidaDados(objDistribuicaoLucroGeradaValorDespSocioInfo)


            MyBase.Alter(objDistribuicaoLucroGeradaValorDespSocioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in a fresh info object with only Id_dlgvd set and delegates to the other
    ''' overload, so that overload sees no other column values.
    ''' </summary>
    Public Sub Delete(ByVal Id_dlgvd As Integer)

        Try

            ValidaDELETE(Id_dlgvd)

            Dim obj As DistribuicaoLucroGeradaValorDespSocioInfo = New DistribuicaoLucroGeradaValorDespSocioInfo()

            obj.Id_dlgvd = Id_dlgvd

            Delete(obj)

        Catch ex As Exception
            Throw
        End Try

    End Sub
	
    ''' <summary>
    ''' Calls the base Delete first. Then, when rows are loaded, it removes the same key from the
    ''' in-memory set: it saves position and filter, searches with a fresh info object holding only
    ''' the key, deletes and accepts any row found, and restores the saved state. An empty set skips
    ''' this local step.
    ''' </summary>
    Public Sub Delete(ByVal objDistribuicaoLucroGeradaValorDespSocioInfo As DistribuicaoLucroGeradaValorDespSocioInfo)

        Dim objDistribuicaoLucroGeradaValorDespSocio As DistribuicaoLucroGeradaValorDespSocio = New DistribuicaoLucroGeradaValorDespSocio()

        Try

            ValidaDELETE(objDistribuicaoLucroGeradaValorDespSocioInfo.Id_dlgvd)

			MyBase.Delete(objDistribuicaoLucroGeradaValorDespSocioInfo)
   
            ' The local cleanup is only needed when rows are loaded, since MyBase.Delete has
            ' already been called above.
            If (Me.RowCount <> 0) Then

                'Armazena a posição anterior e os filtros utilizados
                Me.ArmazenarPosicaoEFiltro()

				Dim objDistribuicaoLucroGeradaValorDespSocioFindInfo As DistribuicaoLucroGeradaValorDespSocioInfo = New DistribuicaoLucroGeradaValorDespSocioInfo()

                'Garante o delete com base na PK, em uma coleção que não sofre mudanças
                objDistribuicaoLucroGeradaValorDespSocioFindInfo.Id_dlgvd = objDistribuicaoLucroGeradaValorDespSocioInfo.Id_dlgvd
				
                Me.FindByPrimaryKey(objDistribuicaoLucroGeradaValorDespSocioFindInfo)

                If Not (Me.DefaultView.EOF) Then

                    ' adAffectCurrent limits both this delete and the AcceptChanges below to the
                    ' single row FindByPrimaryKey positioned on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    'Requer a confirmação da operação de delete
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                'Restaura o estado anterior da coleção
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    ''' <summary>
    ''' Copies the current row into a new info object. The four columns read without a null check
    ''' are copied as they are. EmpresaSocio_dlgvd and CodPesSocio_dlgvd are left unassigned on the
    ''' info object when they are null in the row.
    ''' </summary>
    Public Function GetInfoData() as DistribuicaoLucroGeradaValorDespSocioInfo

        Dim objDistribuicaoLucroGeradaValorDespSocioInfo as DistribuicaoLucroGeradaValorDespSocioInfo = New DistribuicaoLucroGeradaValorDespSocioInfo()
	    
	    ' Fields are read only when there is a current row, meaning neither EOF nor BOF is true.
	    ' Otherwise an info object with no fields assigned is returned.
	    if (not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF)) then
	    
	        objDistribuicaoLucroGeradaValorDespSocioInfo.Id_dlgvd = Me.Id_dlgvd
	        objDistribuicaoLucroGeradaValorDespSocioInfo.Iddlgv_dlgvd = Me.Iddlgv_dlgvd
		    ' Uses the literal column name, which equals ColumnNames.EmpresaSocio_dlgvd. The next
		    ' check does the same for CodPesSocio_dlgvd.
		    If Not Me.IsColumnNull("EmpresaSocio_dlgvd") Then
		        objDistribuicaoLucroGeradaValorDespSocioInfo.EmpresaSocio_dlgvd = Me.EmpresaSocio_dlgvd
            End If
		    If Not Me.IsColumnNull("CodPesSocio_dlgvd") Then
		        objDistribuicaoLucroGeradaValorDespSocioInfo.CodPesSocio_dlgvd = Me.CodPesSocio_dlgvd
            End If
	        objDistribuicaoLucroGeradaValorDespSocioInfo.PercentualSocio_dlgvd = Me.PercentualSocio_dlgvd
	        objDistribuicaoLucroGeradaValorDespSocioInfo.Valor_dlgvd = Me.Valor_dlgvd

        end if

        Return objDistribuicaoLucroGeradaValorDespSocioInfo
	    
    End Function	
	
#End Region   	
	
End class
