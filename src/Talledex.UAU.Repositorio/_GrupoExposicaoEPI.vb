' Maps the GrupoExposicaoEPI table onto a row-set entity whose current row is read and written
' through typed and string column properties. Rows are loaded either all at once or by the
' four-column key, and the command builders produce parameterized INSERT, UPDATE and DELETE text
' from the shared Parameters definitions. The nested Where, Aggregate and Join clause classes
' register conditions on the base Query object, and each caches the first condition per column
' until it is reset. The info-object transactions validate required values, call the base
' operation, and keep the loaded rows in step with it. The key is CodAgenteNoc_gExpEpi,
' NumEpi_gExpEpi, NumGExp_gExpEpi and TipoAgenteNoc_gExpEpi, listed in that order by the load,
' delete and key-field code.
#Region "Usings"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.UAUADODBUtil

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports System.Text

#End Region


''' <summary>
''' Every column property here acts on the current row of the loaded set, so callers must position
''' the cursor first, through a load, FindByPrimaryKey or Item, before reading or writing values.
''' </summary>
Public MustInherit Class _GrupoExposicaoEPI
	Inherits SqlClientEntity


#Region "Constructors"
#Region "Overload Constructors"

	Public Sub New()


		' QuerySource is the table name used by every statement built in this class and by each
		' where parameter that is registered, so it must be set before any of them run.
		Me.QuerySource = "GrupoExposicaoEPI"

	End Sub


#End Region
#End Region


#Region "Methods:Select"
''' <summary>
''' Appends an empty row through the base class with no validation, unlike the overload further down
''' that takes an info object and checks required values first.
''' </summary>
Public Overloads Overrides Sub AddNew()
    MyBase.AddNew()
End Sub

Public Overloads Function LoadAll() As Boolean

        ' No parameters are passed (Nothing), and the table name is concatenated without the
        ' square brackets that the other statements in this class put around it.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)

End Function

''' <summary>
''' Loads only the rows matching the full four-column key; the Boolean comes straight from
''' LoadFromSql.
''' </summary>
Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodAgenteNoc_gExpEpi As String, ByVal NumEpi_gExpEpi As Int32, ByVal NumGExp_gExpEpi As Int32, ByVal TipoAgenteNoc_gExpEpi As Int16) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim filter As String = ""
        ' Each key value is stored under the Parameter object built by the shared Parameters
        ' class, so the list carries name, type and size together with the value.
        listaParametros.Add(_GrupoExposicaoEPI.Parameters.CodAgenteNoc_gExpEpi, CodAgenteNoc_gExpEpi)
        listaParametros.Add(_GrupoExposicaoEPI.Parameters.NumEpi_gExpEpi, NumEpi_gExpEpi)
        listaParametros.Add(_GrupoExposicaoEPI.Parameters.NumGExp_gExpEpi, NumGExp_gExpEpi)
        listaParametros.Add(_GrupoExposicaoEPI.Parameters.TipoAgenteNoc_gExpEpi, TipoAgenteNoc_gExpEpi)
        ' The text produced from the parameter list is placed before the SELECT, so the final
        ' batch is that text followed by the query.
        Dim sqlquery As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' At this point filter is still empty, so the string ends in "WHERE "; the key predicate
        ' is only appended when the query is executed below.
        sqlquery += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & filter
        ' The predicate text comes from the base GetWherePrimaryKey and is concatenated after the
        ' SELECT in the LoadFromSql call.
        filter = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlquery & filter, listaParametros, CommandTypeEnum.adCmdText)


End Function

	''' <summary>
	''' Created on first use by ColumnNamesCOM and then kept for the life of the entity.
	''' </summary>
	Private ui As GrupoExposicaoEPIColumnNames

	''' <summary>
	''' Returns the same column-name object on every call, so COM callers can hold on to it.
	''' </summary>
	Public Function ColumnNamesCOM() As GrupoExposicaoEPIColumnNames
		If ui Is Nothing Then
			ui = New GrupoExposicaoEPIColumnNames()
		End If
		Return ui
	End Function


#End Region


#Region "Methods:Where"

	Private _whereClause As _GrupoExposicaoEPI.WhereClause = Nothing
	''' <summary>
	''' Built once and bound to this entity, so where parameters cached inside it survive between
	''' reads until WhereClauseReset clears them.
	''' </summary>
	Public ReadOnly Property Where() As _GrupoExposicaoEPI.WhereClause

		Get
			If _whereClause Is Nothing Then
				_whereClause = New _GrupoExposicaoEPI.WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As _GrupoExposicaoEPI.AggregateClause = Nothing
	''' <summary>
	''' Built once per entity in the same way as Where, so aggregate parameters accumulate on the
	''' same Query until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As _GrupoExposicaoEPI.AggregateClause

		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _GrupoExposicaoEPI.AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property


#End Region

#Region "Fields"

    ''' <summary>
    ''' One holder per entity instance; its Field slots start as Nothing and are handed to GetField
    ''' together with the column name on every property access.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Holds one Field slot per column, in the same six-column set used by CreateParameters,
    ''' ColumnNames and the clause classes.
    ''' </summary>
    Private Class MyFields

        Private _NumGExp_gExpEpi As Field
        Private _CodAgenteNoc_gExpEpi As Field
        Private _TipoAgenteNoc_gExpEpi As Field
        Private _NumEpi_gExpEpi As Field
        Private _UsrAlt_gExpEpi As Field
        Private _DataAlt_gExpEpi As Field

        Public Property NumGExp_gExpEpi() As Field
            Get
                Return _NumGExp_gExpEpi
            End Get
            Set(ByVal Value As Field)
                _NumGExp_gExpEpi = Value
            End Set
        End Property

        Public Property CodAgenteNoc_gExpEpi() As Field
            Get
                Return _CodAgenteNoc_gExpEpi
            End Get
            Set(ByVal Value As Field)
                _CodAgenteNoc_gExpEpi = Value
            End Set
        End Property

        Public Property TipoAgenteNoc_gExpEpi() As Field
            Get
                Return _TipoAgenteNoc_gExpEpi
            End Get
            Set(ByVal Value As Field)
                _TipoAgenteNoc_gExpEpi = Value
            End Set
        End Property

        Public Property NumEpi_gExpEpi() As Field
            Get
                Return _NumEpi_gExpEpi
            End Get
            Set(ByVal Value As Field)
                _NumEpi_gExpEpi = Value
            End Set
        End Property

        Public Property UsrAlt_gExpEpi() As Field
            Get
                Return _UsrAlt_gExpEpi
            End Get
            Set(ByVal Value As Field)
                _UsrAlt_gExpEpi = Value
            End Set
        End Property

        Public Property DataAlt_gExpEpi() As Field
            Get
                Return _DataAlt_gExpEpi
            End Get
            Set(ByVal Value As Field)
                _DataAlt_gExpEpi = Value
            End Set
        End Property

    End Class

#End Region

#Region "Properties"

	''' <summary>
	''' Typed accessor pattern shared by all six columns: the column is resolved through GetField
	''' using the slot and the column name, then read or written with the matching base conversion.
	''' </summary>
	Public Overridable Property NumGExp_gExpEpi() As Int32

		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumGExp_gExpEpi, "NumGExp_gExpEpi"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumGExp_gExpEpi, "NumGExp_gExpEpi"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns use GetString and SetString; the matching parameter is declared as VarChar of
	''' size 20.
	''' </summary>
	Public Overridable Property CodAgenteNoc_gExpEpi() As String

		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodAgenteNoc_gExpEpi, "CodAgenteNoc_gExpEpi"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodAgenteNoc_gExpEpi, "CodAgenteNoc_gExpEpi"), Value)
		End Set
	End Property

	''' <summary>
	''' SmallInt column, so values travel as Int16 both here and in LoadByPrimaryKey, Delete and the
	''' Parameters definition.
	''' </summary>
	Public Overridable Property TipoAgenteNoc_gExpEpi() As Int16

		Get
			Return MyBase.GetShort(MyBase.GetField(fields.TipoAgenteNoc_gExpEpi, "TipoAgenteNoc_gExpEpi"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.TipoAgenteNoc_gExpEpi, "TipoAgenteNoc_gExpEpi"), Value)
		End Set
	End Property

	Public Overridable Property NumEpi_gExpEpi() As Int32

		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEpi_gExpEpi, "NumEpi_gExpEpi"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumEpi_gExpEpi, "NumEpi_gExpEpi"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_gExpEpi() As String

		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_gExpEpi, "UsrAlt_gExpEpi"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_gExpEpi, "UsrAlt_gExpEpi"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column, read and written with the base GetDateTime and SetDateTime conversions.
	''' </summary>
	Public Overridable Property DataAlt_gExpEpi() As DateTime

		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_gExpEpi, "DataAlt_gExpEpi"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_gExpEpi, "DataAlt_gExpEpi"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column: a database null reads as String.Empty, and an empty value written
	''' here stores null instead of converting it.
	''' </summary>
	Public Overridable Overloads Property s_NumGExp_gExpEpi() As String

       Get
            If Me.IsColumnNull("NumGExp_gExpEpi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumGExp_gExpEpi, "NumGExp_gExpEpi"))
            End If

        End Get
		Set(ByVal value As String)
            ' In Visual Basic, a Nothing string compares equal to String.Empty, so assigning
            ' either one nulls the column; for example, s_NumGExp_gExpEpi = "" calls
            ' SetColumnNull("NumGExp_gExpEpi").
            If String.Empty = value Then
                Me.SetColumnNull("NumGExp_gExpEpi")
            Else
                ' A non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed property, so it follows the same GetField path as a direct Int32
                ' assignment.
                Me.NumGExp_gExpEpi = MyBase.SetIntegerAsString(value)
            End If
		End Set
	End Property

	Public Overridable Overloads Property s_CodAgenteNoc_gExpEpi() As String

       Get
            ' The null check comes first so that the formatting conversion below is only applied
            ' to a row that actually holds a value.
            If Me.IsColumnNull("CodAgenteNoc_gExpEpi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodAgenteNoc_gExpEpi, "CodAgenteNoc_gExpEpi"))
            End If

        End Get
		Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodAgenteNoc_gExpEpi")
            Else
                Me.CodAgenteNoc_gExpEpi = MyBase.SetStringAsString(value)
            End If
		End Set
	End Property

	Public Overridable Overloads Property s_TipoAgenteNoc_gExpEpi() As String

       Get
            If Me.IsColumnNull("TipoAgenteNoc_gExpEpi") Then
                Return String.Empty
            Else
                ' Int16 columns format through GetShortAsString and parse through
                ' SetShortAsString, matching the SmallInt parameter type.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoAgenteNoc_gExpEpi, "TipoAgenteNoc_gExpEpi"))
            End If

        End Get
		Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("TipoAgenteNoc_gExpEpi")
            Else
                Me.TipoAgenteNoc_gExpEpi = MyBase.SetShortAsString(value)
            End If
		End Set
	End Property

	Public Overridable Overloads Property s_NumEpi_gExpEpi() As String

       Get
            If Me.IsColumnNull("NumEpi_gExpEpi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEpi_gExpEpi, "NumEpi_gExpEpi"))
            End If

        End Get
		Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumEpi_gExpEpi")
            Else
                Me.NumEpi_gExpEpi = MyBase.SetIntegerAsString(value)
            End If
		End Set
	End Property

	Public Overridable Overloads Property s_UsrAlt_gExpEpi() As String

       Get
            If Me.IsColumnNull("UsrAlt_gExpEpi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_gExpEpi, "UsrAlt_gExpEpi"))
            End If

        End Get
		Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrAlt_gExpEpi")
            Else
                Me.UsrAlt_gExpEpi = MyBase.SetStringAsString(value)
            End If
		End Set
	End Property

	Public Overridable Overloads Property s_DataAlt_gExpEpi() As String

       Get
            If Me.IsColumnNull("DataAlt_gExpEpi") Then
                Return String.Empty
            Else
                ' Date text is produced by the base GetDateTimeAsString; the setter parses it back
                ' with SetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_gExpEpi, "DataAlt_gExpEpi"))
            End If

        End Get
		Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataAlt_gExpEpi")
            Else
                Me.DataAlt_gExpEpi = MyBase.SetDateTimeAsString(value)
            End If
		End Set
	End Property


#End Region

#Region "Where Clause"

     ''' <summary>
     ''' Builds a positional INSERT: the column list and the "?" placeholders both come from the
     ''' same parameter collection, so the values bind in the order set by CreateParameters.
     ''' </summary>
     Protected Overrides Function GetInsertCommand() As Command 

        Dim cmd As Command = New CommandClass()

		Dim campos As New StringBuilder()
		Dim valores As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
		' Appends the six column parameters, which gives the loop below something to build the
		' column and placeholder lists from.
		CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters

			campos.Append("[")
			' Parameter names carry an "@" prefix, which is removed here to get the bare column
			' name for the bracketed list.
			campos.Append(param.Name.Replace( "@" , "" ))
			campos.Append("],")
			valores.Append("?,")

        Next
		
        ' The trailing comma of each builder is cut with ToString(0, Length - 1); with all six
        ' parameters the text becomes INSERT INTO [GrupoExposicaoEPI]
        ' ([NumGExp_gExpEpi],[CodAgenteNoc_gExpEpi],...) VALUES (?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString( 0 , campos.Length - 1), valores.ToString( 0 , valores.Length - 1) )

		Return cmd

    End Function

	''' <summary>
	''' Uses the same six parameters as the insert, and the statement text is produced by the base
	''' GetSQLUpdate from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command 

        Dim cmd As Command = new CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim strCmd As String = MyBase.GetSQLUpdate(cmd.Parameters)

        cmd.CommandText = strCmd

		Return cmd

    End Function

	''' <summary>
	''' Only the four key parameters are bound, so the statement removes rows by key alone
	''' regardless of UsrAlt_gExpEpi or DataAlt_gExpEpi.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command 
        Dim filter As New StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText


        ' Appended in the same key order used by LoadByPrimaryKey and GetPrimaryKeyFields:
        ' CodAgenteNoc, NumEpi, NumGExp, TipoAgenteNoc.
        cmd.Parameters.Append(Parameters.CodAgenteNoc_gExpEpi)
		cmd.Parameters.Append(Parameters.NumEpi_gExpEpi)
		cmd.Parameters.Append(Parameters.NumGExp_gExpEpi)
		cmd.Parameters.Append(Parameters.TipoAgenteNoc_gExpEpi)
        ' The command text starts with the output of CriaDeclaracaoParametros for the appended
        ' parameters, and the DELETE is added after it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The WHERE predicate comes from the base GetWherePrimaryKey, just as in LoadByPrimaryKey.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey( )
		Return cmd

	End Function	

    ''' <summary>
    ''' This order defines the INSERT column and placeholder order, so reordering these lines
    ''' reorders both lists together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
  
	cmd.Parameters.Append(Parameters.NumGExp_gExpEpi)
	cmd.Parameters.Append(Parameters.CodAgenteNoc_gExpEpi)
	cmd.Parameters.Append(Parameters.TipoAgenteNoc_gExpEpi)
	cmd.Parameters.Append(Parameters.NumEpi_gExpEpi)
	cmd.Parameters.Append(Parameters.UsrAlt_gExpEpi)
	cmd.Parameters.Append(Parameters.DataAlt_gExpEpi)

    End Sub

	''' <summary>
	''' Names the four key columns, in the same order as the key parameters passed by the load and
	''' delete code.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodAgenteNoc_gExpEpi", "NumEpi_gExpEpi", "NumGExp_gExpEpi", "TipoAgenteNoc_gExpEpi"}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, clamping
	''' out-of-range values to the first or last row.
	''' </summary>
	Public Sub Item (Index As Integer)
		' For Index >= RowCount, it steps RowCount - 1 times from the first row and ends on the
		' last row.
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If
		' Zero or any negative index leaves the cursor on the first row; with RowCount 0, every
		' index takes the branch above instead, whose loop runs no times.
		If (Index <= 0) Then
			Me.Rewind()
			Return
		End If
		     Me.Rewind()
			' For example, Index 3 with RowCount 5 rewinds and calls MoveNext three times, ending
			' on the fourth row.
			For i As Integer = 0 To Index - 1 
				Me.MoveNext()
			Next
	End Sub 

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Every property read calls CriaADODBAParameter again, and this class keeps no parameter
    ''' instance of its own.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters
		
		Public Shared ReadOnly Property NumGExp_gExpEpi As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-width types here (Int, SmallInt, DateTime); only
				' the VarChar parameters give a length.
				Return CriaADODBAParameter("@NumGExp_gExpEpi", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodAgenteNoc_gExpEpi As UAUADODB.Parameter
			Get
				' VarChar of length 20, the longest text column declared in this class.
				Return CriaADODBAParameter("@CodAgenteNoc_gExpEpi", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property TipoAgenteNoc_gExpEpi As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@TipoAgenteNoc_gExpEpi", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumEpi_gExpEpi As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@NumEpi_gExpEpi", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_gExpEpi As UAUADODB.Parameter
			Get
				' VarChar of length 8.
				Return CriaADODBAParameter("@UsrAlt_gExpEpi", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_gExpEpi As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@DataAlt_gExpEpi", SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class	

#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Marked as a COM class, so COM clients reach column names through instance properties instead
    ''' of the shared constants in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class GrupoExposicaoEPIColumnNames

        Public ReadOnly Property NumGExp_gExpEpi() As String
            Get
                Return "NumGExp_gExpEpi"
            End Get
        End Property

        Public ReadOnly Property CodAgenteNoc_gExpEpi() As String
            Get
                Return "CodAgenteNoc_gExpEpi"
            End Get
        End Property

        Public ReadOnly Property TipoAgenteNoc_gExpEpi() As String
            Get
                Return "TipoAgenteNoc_gExpEpi"
            End Get
        End Property

        Public ReadOnly Property NumEpi_gExpEpi() As String
            Get
                Return "NumEpi_gExpEpi"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_gExpEpi() As String
            Get
                Return "UsrAlt_gExpEpi"
            End Get
        End Property

        Public ReadOnly Property DataAlt_gExpEpi() As String
            Get
                Return "DataAlt_gExpEpi"
            End Get
        End Property


    End Class

    ''' <summary>
    ''' The compile-time constants used by the where, aggregate and join builders below as the
    ''' column name for each condition.
    ''' </summary>
    <ComVisible (False) >
    Public class ColumnNames
		
		Public Const NumGExp_gExpEpi As String = "NumGExp_gExpEpi"
		Public Const CodAgenteNoc_gExpEpi As String = "CodAgenteNoc_gExpEpi"
		Public Const TipoAgenteNoc_gExpEpi As String = "TipoAgenteNoc_gExpEpi"
		Public Const NumEpi_gExpEpi As String = "NumEpi_gExpEpi"
		Public Const UsrAlt_gExpEpi As String = "UsrAlt_gExpEpi"
		Public Const DataAlt_gExpEpi As String = "DataAlt_gExpEpi"
	End Class	

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Collects equality conditions for this entity's Query; the entity is typed as BusinessEntity
    ''' so that its Query and QuerySource can be reached.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once and shares this clause, so it can reach the entity through
		''' _clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"
		''' <summary>
		''' Each property read creates a new parameter and registers it again, so reading a column
		''' twice here adds two conditions to the query.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumGExp_gExpEpi() As WhereParameter
				Get
					' The operand starts as Equal; the returned WhereParameter is the object the
					' caller adjusts after it has been registered.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumGExp_gExpEpi, Parameters.NumGExp_gExpEpi, WhereParameter.Operand.Equal)
					' Registration is tied to QuerySource, so the condition applies to this
					' entity's table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodAgenteNoc_gExpEpi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodAgenteNoc_gExpEpi, Parameters.CodAgenteNoc_gExpEpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoAgenteNoc_gExpEpi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoAgenteNoc_gExpEpi, Parameters.TipoAgenteNoc_gExpEpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumEpi_gExpEpi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumEpi_gExpEpi, Parameters.NumEpi_gExpEpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrAlt_gExpEpi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_gExpEpi, Parameters.UsrAlt_gExpEpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAlt_gExpEpi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAlt_gExpEpi, Parameters.DataAlt_gExpEpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first tear-off result, so repeated reads return the same parameter and
		''' register it only once.
		''' </summary>
		Public ReadOnly Property NumGExp_gExpEpi() As WhereParameter 
			Get
				If _NumGExp_gExpEpi_W Is Nothing Then
					_NumGExp_gExpEpi_W = TearOff.NumGExp_gExpEpi
				End If
				Return _NumGExp_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property CodAgenteNoc_gExpEpi() As WhereParameter 
			Get
				If _CodAgenteNoc_gExpEpi_W Is Nothing Then
					_CodAgenteNoc_gExpEpi_W = TearOff.CodAgenteNoc_gExpEpi
				End If
				Return _CodAgenteNoc_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property TipoAgenteNoc_gExpEpi() As WhereParameter 
			Get
				If _TipoAgenteNoc_gExpEpi_W Is Nothing Then
					_TipoAgenteNoc_gExpEpi_W = TearOff.TipoAgenteNoc_gExpEpi
				End If
				Return _TipoAgenteNoc_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property NumEpi_gExpEpi() As WhereParameter 
			Get
				If _NumEpi_gExpEpi_W Is Nothing Then
					_NumEpi_gExpEpi_W = TearOff.NumEpi_gExpEpi
				End If
				Return _NumEpi_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_gExpEpi() As WhereParameter 
			Get
				If _UsrAlt_gExpEpi_W Is Nothing Then
					_UsrAlt_gExpEpi_W = TearOff.UsrAlt_gExpEpi
				End If
				Return _UsrAlt_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_gExpEpi() As WhereParameter 
			Get
				If _DataAlt_gExpEpi_W Is Nothing Then
					_DataAlt_gExpEpi_W = TearOff.DataAlt_gExpEpi
				End If
				Return _DataAlt_gExpEpi_W
			End Get
		End Property

		Private _NumGExp_gExpEpi_W As WhereParameter = Nothing
		Private _CodAgenteNoc_gExpEpi_W As WhereParameter = Nothing
		Private _TipoAgenteNoc_gExpEpi_W As WhereParameter = Nothing
		Private _NumEpi_gExpEpi_W As WhereParameter = Nothing
		Private _UsrAlt_gExpEpi_W As WhereParameter = Nothing
		Private _DataAlt_gExpEpi_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the six cached parameters and flushes them from the Query; without clearing the
		''' caches, later reads would return parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumGExp_gExpEpi_W = Nothing
			_CodAgenteNoc_gExpEpi_W = Nothing
			_TipoAgenteNoc_gExpEpi_W = Nothing
			_NumEpi_gExpEpi_W = Nothing
			_UsrAlt_gExpEpi_W = Nothing
			_DataAlt_gExpEpi_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same structure as WhereClause, but registers aggregate parameters, which take no table name.
    ''' </summary>
    <ComVisible(False)> _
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

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumGExp_gExpEpi() As AggregateParameter
				Get
					' Like the where tear-off, each read creates and registers a fresh parameter,
					' so repeated reads add duplicates.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumGExp_gExpEpi, Parameters.NumGExp_gExpEpi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodAgenteNoc_gExpEpi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodAgenteNoc_gExpEpi, Parameters.CodAgenteNoc_gExpEpi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoAgenteNoc_gExpEpi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoAgenteNoc_gExpEpi, Parameters.TipoAgenteNoc_gExpEpi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumEpi_gExpEpi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumEpi_gExpEpi, Parameters.NumEpi_gExpEpi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrAlt_gExpEpi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_gExpEpi, Parameters.UsrAlt_gExpEpi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAlt_gExpEpi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_gExpEpi, Parameters.DataAlt_gExpEpi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The cache ensures each column is registered for aggregation at most once until
		''' AggregateClauseReset is called.
		''' </summary>
		Public ReadOnly Property NumGExp_gExpEpi() As AggregateParameter 
			Get
				If _NumGExp_gExpEpi_W Is Nothing Then
					_NumGExp_gExpEpi_W = TearOff.NumGExp_gExpEpi
				End If
				Return _NumGExp_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property CodAgenteNoc_gExpEpi() As AggregateParameter 
			Get
				If _CodAgenteNoc_gExpEpi_W Is Nothing Then
					_CodAgenteNoc_gExpEpi_W = TearOff.CodAgenteNoc_gExpEpi
				End If
				Return _CodAgenteNoc_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property TipoAgenteNoc_gExpEpi() As AggregateParameter 
			Get
				If _TipoAgenteNoc_gExpEpi_W Is Nothing Then
					_TipoAgenteNoc_gExpEpi_W = TearOff.TipoAgenteNoc_gExpEpi
				End If
				Return _TipoAgenteNoc_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property NumEpi_gExpEpi() As AggregateParameter 
			Get
				If _NumEpi_gExpEpi_W Is Nothing Then
					_NumEpi_gExpEpi_W = TearOff.NumEpi_gExpEpi
				End If
				Return _NumEpi_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_gExpEpi() As AggregateParameter 
			Get
				If _UsrAlt_gExpEpi_W Is Nothing Then
					_UsrAlt_gExpEpi_W = TearOff.UsrAlt_gExpEpi
				End If
				Return _UsrAlt_gExpEpi_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_gExpEpi() As AggregateParameter 
			Get
				If _DataAlt_gExpEpi_W Is Nothing Then
					_DataAlt_gExpEpi_W = TearOff.DataAlt_gExpEpi
				End If
				Return _DataAlt_gExpEpi_W
			End Get
		End Property

		Private _NumGExp_gExpEpi_W As AggregateParameter = Nothing
		Private _CodAgenteNoc_gExpEpi_W As AggregateParameter = Nothing
		Private _TipoAgenteNoc_gExpEpi_W As AggregateParameter = Nothing
		Private _NumEpi_gExpEpi_W As AggregateParameter = Nothing
		Private _UsrAlt_gExpEpi_W As AggregateParameter = Nothing
		Private _DataAlt_gExpEpi_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the caches and calls FlushAggregateParameters, so the next property read
		''' registers a new parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumGExp_gExpEpi_W = Nothing
		_CodAgenteNoc_gExpEpi_W = Nothing
		_TipoAgenteNoc_gExpEpi_W = Nothing
		_NumEpi_gExpEpi_W = Nothing
		_UsrAlt_gExpEpi_W = Nothing
		_DataAlt_gExpEpi_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

#End Region	

#Region "JoinClause"

''' <summary>
''' Wraps one JoinParameter; every condition is stored in its JoinConditions dictionary, keyed by
''' column text.
''' </summary>
<ComVisible(False )>
Public Class JoinClause

			''' <summary>
			''' Adds a column from the joined table to the result by delegating to the wrapped
			''' JoinParameter.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName as String )			
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			''' <summary>
			''' Empties the dictionary and the cached properties together, so no property keeps
			''' returning a condition that has been removed.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._NumGExp_gExpEpi_J = Nothing
				Me._CodAgenteNoc_gExpEpi_J = Nothing
				Me._TipoAgenteNoc_gExpEpi_J = Nothing
				Me._NumEpi_gExpEpi_J = Nothing
				Me._UsrAlt_gExpEpi_J = Nothing
				Me._DataAlt_gExpEpi_J = Nothing
			End Sub

			''' <summary>
			''' Returns the condition for the given column, creating it only when its key is not yet
			''' in JoinConditions; for an existing key the Operand argument is ignored.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim jc As JoinCondition
				Dim JoinColumnNameBuilder As String
				' Without a source clause the key is the bare column, which is the same key the
				' tear-off properties use, so both paths share one condition object.
				If FromJoinClause Is Nothing Then
					JoinColumnNameBuilder = ColumnParameter.Name.Replace( "@" , "" )
				Else
					' With a source clause aliased g and the parameter @NumEpi_gExpEpi, the key
					' becomes [g].[NumEpi_gExpEpi].
					JoinColumnNameBuilder = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace( "@" , "" ) & "]"
				End If
				If Me._joinparameter.JoinConditions.ContainsKey(JoinColumnNameBuilder) = True Then
					jc = Me._joinparameter.JoinConditions.Item(JoinColumnNameBuilder)
				Else
					jc = New JoinCondition(JoinColumnNameBuilder, ColumnParameter,"",Operand,false,Nothing,Nothing)
					Me._joinparameter.AddJoinCondition(jc)
				End If
			Return jc
			End Function
	
    Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Built once and bound to the wrapped JoinParameter, not to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property here first looks up its column
		''' in JoinConditions, so repeated reads return one condition per column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumGExp_gExpEpi() As JoinCondition
				Get
				If Me._clause.JoinConditions.ContainsKey("NumGExp_gExpEpi") Then
					Return Me._clause.JoinConditions.Item("NumGExp_gExpEpi")
				Else
					' A new condition is created with the Equal operand and the table name
					' GrupoExposicaoEPI, then stored under its column name for later lookups.
					Dim JoinColumn As JoinCondition = New JoinCondition(ColumnNames.NumGExp_gExpEpi, Parameters.NumGExp_gExpEpi, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoEPI")
					Me._clause.AddJoinCondition(JoinColumn)
					Return JoinColumn
				End If
			End Get
		End Property

			Public ReadOnly Property CodAgenteNoc_gExpEpi() As JoinCondition
				Get
				If Me._clause.JoinConditions.ContainsKey("CodAgenteNoc_gExpEpi") Then
					Return Me._clause.JoinConditions.Item("CodAgenteNoc_gExpEpi")
				Else
					Dim JoinColumn As JoinCondition = New JoinCondition(ColumnNames.CodAgenteNoc_gExpEpi, Parameters.CodAgenteNoc_gExpEpi, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoEPI")
					Me._clause.AddJoinCondition(JoinColumn)
					Return JoinColumn
				End If
			End Get
		End Property

			Public ReadOnly Property TipoAgenteNoc_gExpEpi() As JoinCondition
				Get
				If Me._clause.JoinConditions.ContainsKey("TipoAgenteNoc_gExpEpi") Then
					Return Me._clause.JoinConditions.Item("TipoAgenteNoc_gExpEpi")
				Else
					Dim JoinColumn As JoinCondition = New JoinCondition(ColumnNames.TipoAgenteNoc_gExpEpi, Parameters.TipoAgenteNoc_gExpEpi, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoEPI")
					Me._clause.AddJoinCondition(JoinColumn)
					Return JoinColumn
				End If
			End Get
		End Property

			Public ReadOnly Property NumEpi_gExpEpi() As JoinCondition
				Get
				If Me._clause.JoinConditions.ContainsKey("NumEpi_gExpEpi") Then
					Return Me._clause.JoinConditions.Item("NumEpi_gExpEpi")
				Else
					Dim JoinColumn As JoinCondition = New JoinCondition(ColumnNames.NumEpi_gExpEpi, Parameters.NumEpi_gExpEpi, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoEPI")
					Me._clause.AddJoinCondition(JoinColumn)
					Return JoinColumn
				End If
			End Get
		End Property

			Public ReadOnly Property UsrAlt_gExpEpi() As JoinCondition
				Get
				If Me._clause.JoinConditions.ContainsKey("UsrAlt_gExpEpi") Then
					Return Me._clause.JoinConditions.Item("UsrAlt_gExpEpi")
				Else
					Dim JoinColumn As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_gExpEpi, Parameters.UsrAlt_gExpEpi, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoEPI")
					Me._clause.AddJoinCondition(JoinColumn)
					Return JoinColumn
				End If
			End Get
		End Property

			Public ReadOnly Property DataAlt_gExpEpi() As JoinCondition
				Get
				If Me._clause.JoinConditions.ContainsKey("DataAlt_gExpEpi") Then
					Return Me._clause.JoinConditions.Item("DataAlt_gExpEpi")
				Else
					Dim JoinColumn As JoinCondition = New JoinCondition(ColumnNames.DataAlt_gExpEpi, Parameters.DataAlt_gExpEpi, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoEPI")
					Me._clause.AddJoinCondition(JoinColumn)
					Return JoinColumn
				End If
			End Get
		End Property


		Private _clause as JoinParameter
	End Class
#End Region	

		''' <summary>
		''' These caches belong to this JoinClause instance only; a new wrapper made by JoinsProxy
		''' starts empty but still finds the conditions stored in the JoinParameter.
		''' </summary>
		Private _NumGExp_gExpEpi_J As JoinCondition = Nothing
		Private _CodAgenteNoc_gExpEpi_J As JoinCondition = Nothing
		Private _TipoAgenteNoc_gExpEpi_J As JoinCondition = Nothing
		Private _NumEpi_gExpEpi_J As JoinCondition = Nothing
		Private _UsrAlt_gExpEpi_J As JoinCondition = Nothing
		Private _DataAlt_gExpEpi_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter = Nothing
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Caches the tear-off result; ClearJoinConditions is the only shown code that resets it.
		''' </summary>
		Public ReadOnly Property NumGExp_gExpEpi() As JoinCondition
			Get
				If _NumGExp_gExpEpi_J Is Nothing Then
					_NumGExp_gExpEpi_J = TearOff.NumGExp_gExpEpi
				End If

				Return _NumGExp_gExpEpi_J
			End Get
		End Property


		Public ReadOnly Property CodAgenteNoc_gExpEpi() As JoinCondition
			Get
				If _CodAgenteNoc_gExpEpi_J Is Nothing Then
					_CodAgenteNoc_gExpEpi_J = TearOff.CodAgenteNoc_gExpEpi
				End If

				Return _CodAgenteNoc_gExpEpi_J
			End Get
		End Property


		Public ReadOnly Property TipoAgenteNoc_gExpEpi() As JoinCondition
			Get
				If _TipoAgenteNoc_gExpEpi_J Is Nothing Then
					_TipoAgenteNoc_gExpEpi_J = TearOff.TipoAgenteNoc_gExpEpi
				End If

				Return _TipoAgenteNoc_gExpEpi_J
			End Get
		End Property


		Public ReadOnly Property NumEpi_gExpEpi() As JoinCondition
			Get
				If _NumEpi_gExpEpi_J Is Nothing Then
					_NumEpi_gExpEpi_J = TearOff.NumEpi_gExpEpi
				End If

				Return _NumEpi_gExpEpi_J
			End Get
		End Property


		Public ReadOnly Property UsrAlt_gExpEpi() As JoinCondition
			Get
				If _UsrAlt_gExpEpi_J Is Nothing Then
					_UsrAlt_gExpEpi_J = TearOff.UsrAlt_gExpEpi
				End If

				Return _UsrAlt_gExpEpi_J
			End Get
		End Property


		Public ReadOnly Property DataAlt_gExpEpi() As JoinCondition
			Get
				If _DataAlt_gExpEpi_J Is Nothing Then
					_DataAlt_gExpEpi_J = TearOff.DataAlt_gExpEpi
				End If

				Return _DataAlt_gExpEpi_J
			End Get
		End Property

End Class


''' <summary>
''' Created on first read and passed to Query.SetJoins once, so the query and the entity share one
''' join list.
''' </summary>
Public ReadOnly Property Joins as JoinsProxy 
			get
				if me._joins is Nothing Then
					me._joins = new JoinsProxy()
					MyBase.Query.SetJoins(me._joins)
				End If
				
				Return me._joins
			End Get
		End Property

	''' <summary>
	''' A join list indexed by alias, returning this table's JoinClause wrapper.
	''' </summary>
	<ComVisible(False )>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		
		Public Sub New()
			MyBase.New()			
		End Sub	

		''' <summary>
		''' An unknown alias returns Nothing instead of raising an error, so callers must check the
		''' result.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As _GrupoExposicaoEPI.JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on every lookup, and it exposes the conditions
					' already stored on that join.
					Return New _GrupoExposicaoEPI.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class
#End Region
		''' <summary>
		''' Stays Nothing until Joins is first read.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
#Region "Validações"	
 
      
    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter; it rethrows whatever
    ''' ValidaDadosNotNull throws, unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objGrupoExposicaoEPIInfo As GrupoExposicaoEPIInfo)

        Try
            ValidaDadosNotNull(objGrupoExposicaoEPIInfo)
        Catch ex As Exception

            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodAgenteNoc_gExpEpi As String, ByVal NumEpi_gExpEpi As Int32, ByVal NumGExp_gExpEpi As Int32, ByVal TipoAgenteNoc_gExpEpi As Int16)

    End Sub

    ''' <summary>
    ''' Collects the names of all failing columns before throwing, so one exception reports every
    ''' missing value.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objGrupoExposicaoEPIInfo As GrupoExposicaoEPIInfo)


        Dim ErrorMsg As String = ""
        Try

            ' Only Nothing fails this check; an empty string passes, and the numeric key columns
            ' are not checked here.
            If objGrupoExposicaoEPIInfo.CodAgenteNoc_gExpEpi Is Nothing Then
                ErrorMsg += "CodAgenteNoc_gExpEpi,"
            End If

            If objGrupoExposicaoEPIInfo.UsrAlt_gExpEpi Is Nothing Then
                ErrorMsg += "UsrAlt_gExpEpi,"
            End If

			If objGrupoExposicaoEPIInfo.DataAlt_gExpEpi = "#12:00:00 AM#" Then
				ErrorMsg += "DataAlt_gExpEpi,"
			End If



            ' With both strings missing, the message is "CodAgenteNoc_gExpEpi,UsrAlt_gExpEpi," and
            ' it is passed as the second constructor argument.
            If ErrorMsg <> "" Then
                Throw New ExceptionValoresInvalidos("", ErrorMsg)
            End If

        Catch ex As Exception

            Throw
        End Try

    End Sub

#End Region

#Region "Transações Base"

    ''' <summary>
    ''' Upserts into the loaded rows: when a row with the same key exists it is overwritten, and
    ''' otherwise a new row is appended before all six values are copied in.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGrupoExposicaoEPIInfo As GrupoExposicaoEPIInfo)

        Try

            ValidaDados(objGrupoExposicaoEPIInfo)

            ' With no rows loaded there is nothing to search, so the key lookup is skipped and a
            ' row is appended directly.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objGrupoExposicaoEPIInfo)
                ' EOF after FindByPrimaryKey means no row matched, so a new row is added;
                ' otherwise the cursor stays on the matching row and the assignments below replace
                ' its values.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All six columns are copied, including the key columns, which leaves an existing
            ' matching row's key unchanged.
            Me.NumGExp_gExpEpi = objGrupoExposicaoEPIInfo.NumGExp_gExpEpi
            Me.CodAgenteNoc_gExpEpi = objGrupoExposicaoEPIInfo.CodAgenteNoc_gExpEpi
            Me.TipoAgenteNoc_gExpEpi = objGrupoExposicaoEPIInfo.TipoAgenteNoc_gExpEpi
            Me.NumEpi_gExpEpi = objGrupoExposicaoEPIInfo.NumEpi_gExpEpi
            Me.UsrAlt_gExpEpi = objGrupoExposicaoEPIInfo.UsrAlt_gExpEpi
			Me.DataAlt_gExpEpi = objGrupoExposicaoEPIInfo.DataAlt_gExpEpi

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, so a missing required value throws before the base insert is attempted.
    ''' </summary>
    Public Sub Insert(ByVal objGrupoExposicaoEPIInfo As GrupoExposicaoEPIInfo)

        Try

            ValidaDados(objGrupoExposicaoEPIInfo)

            MyBase.Insert(objGrupoExposicaoEPIInfo)

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same validation as Insert before handing the object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objGrupoExposicaoEPIInfo As GrupoExposicaoEPIInfo)

        Try

            ValidaDados(objGrupoExposicaoEPIInfo)

            MyBase.Alter(objGrupoExposicaoEPIInfo)

        Catch ex As Exception

            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Wraps the four key values in an info object and reuses the info-based Delete, so both
    ''' overloads follow the same path.
    ''' </summary>
    Public Sub Delete(ByVal CodAgenteNoc_gExpEpi As String, ByVal NumEpi_gExpEpi As Int32, ByVal NumGExp_gExpEpi As Int32, ByVal TipoAgenteNoc_gExpEpi As Int16)

        Try

            ValidaDELETE(CodAgenteNoc_gExpEpi, NumEpi_gExpEpi, NumGExp_gExpEpi, TipoAgenteNoc_gExpEpi)

            Dim objInfo As New GrupoExposicaoEPIInfo
            objInfo.CodAgenteNoc_gExpEpi = CodAgenteNoc_gExpEpi
			objInfo.NumEpi_gExpEpi = NumEpi_gExpEpi
			objInfo.NumGExp_gExpEpi = NumGExp_gExpEpi
			objInfo.TipoAgenteNoc_gExpEpi = TipoAgenteNoc_gExpEpi

			Delete(objInfo)

        Catch ex As Exception

            Throw
        End Try

    End Sub

	''' <summary>
	''' Deletes through the base class, then removes the matching row from the loaded set so it no
	''' longer appears in this entity.
	''' </summary>
	Public Sub Delete(ByVal objGrupoExposicaoEPIInfo As GrupoExposicaoEPIInfo)

		Dim GrupoExposicaoEPICollAux As New GrupoExposicaoEPI()

		Try

			ValidaDELETE(objGrupoExposicaoEPIInfo.CodAgenteNoc_gExpEpi, objGrupoExposicaoEPIInfo.NumEpi_gExpEpi, objGrupoExposicaoEPIInfo.NumGExp_gExpEpi, objGrupoExposicaoEPIInfo.TipoAgenteNoc_gExpEpi)

			MyBase.Delete(objGrupoExposicaoEPIInfo)

			' Local cleanup runs only when rows are loaded; otherwise the base delete is the whole
			' operation.
			If Me.RowCount <> 0 Then

				' FindByPrimaryKey below repositions the view, so the current position and filter
				' are saved first and restored afterwards.
				Me.ArmazenarPosicaoEFiltro()

				Dim objInfo As New GrupoExposicaoEPIInfo
				objInfo.CodAgenteNoc_gExpEpi = objGrupoExposicaoEPIInfo.CodAgenteNoc_gExpEpi
				objInfo.NumEpi_gExpEpi = objGrupoExposicaoEPIInfo.NumEpi_gExpEpi
				objInfo.NumGExp_gExpEpi = objGrupoExposicaoEPIInfo.NumGExp_gExpEpi
				objInfo.TipoAgenteNoc_gExpEpi = objGrupoExposicaoEPIInfo.TipoAgenteNoc_gExpEpi


				' The lookup uses a fresh object holding only the four key values.
				MyBase.FindByPrimaryKey(objInfo)

				' The row is removed and accepted only when a match was found, and both calls
				' affect the current row only.
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Puts back the position and filter saved above, so the caller's view looks as it
				' did apart from the removed row.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception

			Throw
		End Try

	End Sub

    ''' <summary>
    ''' Copies the current row's six columns into a new info object through the typed properties.
    ''' </summary>
    Public Function GetInfoData() As GrupoExposicaoEPIInfo

        Dim objGrupoExposicaoEPIInfo As New GrupoExposicaoEPIInfo

        ' With no current row, EOF or BOF is true, so an empty GrupoExposicaoEPIInfo is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            ' The values are read through the typed getters, so each one comes out with the type
            ' the info object declares.
            objGrupoExposicaoEPIInfo.NumGExp_gExpEpi = Me.NumGExp_gExpEpi
			objGrupoExposicaoEPIInfo.CodAgenteNoc_gExpEpi = Me.CodAgenteNoc_gExpEpi
			objGrupoExposicaoEPIInfo.TipoAgenteNoc_gExpEpi = Me.TipoAgenteNoc_gExpEpi
			objGrupoExposicaoEPIInfo.NumEpi_gExpEpi = Me.NumEpi_gExpEpi
			objGrupoExposicaoEPIInfo.UsrAlt_gExpEpi = Me.UsrAlt_gExpEpi
			objGrupoExposicaoEPIInfo.DataAlt_gExpEpi = Me.DataAlt_gExpEpi

        End If

        Return objGrupoExposicaoEPIInfo

    End Function


#End Region

End Class
