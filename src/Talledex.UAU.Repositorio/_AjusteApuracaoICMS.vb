' Maps the AjusteApuracaoICMS table onto an ADO recordset-backed entity. The typed and string
' column properties read and write the current row, LoadAll and LoadByPrimaryKey fill the
' recordset, and the overridden command builders produce the INSERT, UPDATE and DELETE commands
' that the base SqlClientEntity runs. The nested Parameters class is where each column's ADO
' parameter is defined, and the load, command, where, aggregate and join code all draw from it.
' Where, Aggregate and Joins hand out clause objects created on first use, whose per-column
' properties register conditions on the entity's shared Query. The Info-based AddNew, Insert,
' Alter and Delete validate an AjusteApuracaoICMSInfo first; when rows are loaded, Delete also
' removes the matching row from the loaded recordset.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized

''' <summary>
''' Abstract entity base for one table. The table name set in the constructor is spliced into every
''' SELECT, INSERT and DELETE built here and is passed along when where conditions are registered.
''' </summary>
Public MustInherit Class _AjusteApuracaoICMS
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. The typed column properties hand each slot to GetField
	''' together with the column name, and this file touches the slots in no other way.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Both clause objects stay Nothing until Where or Aggregate is first read, so an entity that
	''' never filters or aggregates never creates either one.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	Public Sub New() 
		' QuerySource has to be set before any load or command is built, because every SQL builder
		' below reads it. LoadAll uses it unbracketed, while the other builders wrap it as
		' "[AjusteApuracaoICMS]".
		Me.QuerySource = "AjusteApuracaoICMS"
	End Sub

	''' <summary>
	''' Only forwards to the base, so it adds a blank row with no validation. The AddNew overload
	''' that takes an Info object is the validating path.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' Nothing is passed as the parameter collection because the SELECT below has no
		' placeholders.
		Dim parameters As ListDictionary = Nothing
		

		' Reads the whole table with no filter or ordering, so the amount loaded grows with the
		' table.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the rows matching the four-part key. The parameters are registered in the order
	''' Empresa, MesFa, TipoApurFa, CodigoTaai, whatever the argument order. The key values reach
	''' the database only through the parameter dictionary, never through the SQL string.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodigoTaai_aai As String, Empresa_aai As Short, MesFa_aai As Date, TipoApurFa_aai As Byte) As Boolean

		' ListDictionary keeps insertion order, so the declaration text built from it lists the
		' parameters in the order of the Add calls below.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim WherePrimary As String = ""

		' Each key is a Parameter object from a Parameters getter, mapped to the value to bind.
		parameters.Add(_AjusteApuracaoICMS.Parameters.Empresa_aai, Empresa_aai)
		parameters.Add(_AjusteApuracaoICMS.Parameters.MesFa_aai, MesFa_aai)
		parameters.Add(_AjusteApuracaoICMS.Parameters.TipoApurFa_aai, TipoApurFa_aai)
		parameters.Add(_AjusteApuracaoICMS.Parameters.CodigoTaai_aai, CodigoTaai_aai)

		' The parameter declaration text opens the batch, and the SELECT follows it.
		Dim sql As String =  UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' WherePrimary has not yet been assigned from GetWherePrimaryKey at this point, so the key
		' predicate only enters the SQL when the final text is assembled in the LoadFromSql call.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WherePrimary
		WherePrimary = MyBase.GetWherePrimaryKey()

		' Returns whatever LoadFromSql reports for this text and parameter set.
		Return MyBase.LoadFromSql(sql + WherePrimary, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function


#Region "Propriedades CustomProperty"

	''' <summary>
	''' Exposes the same nine column-name strings as read-only instance properties under ComClass,
	''' while ColumnNames offers them as constants. A rename has to be made in both classes
	''' together.
	''' </summary>
	<ComClass()>
	Public class AjusteApuracaoICMSColumnNames
		#Region "Column names"

		Public readonly property Empresa_aai As String
			Get
				Return "Empresa_aai"
			End Get
		End Property

		Public readonly property MesFa_aai As String
			Get
				Return "MesFa_aai"
			End Get
		End Property

		Public readonly property TipoApurFa_aai As String
			Get
				Return "TipoApurFa_aai"
			End Get
		End Property

		Public readonly property CodigoTaai_aai As String
			Get
				Return "CodigoTaai_aai"
			End Get
		End Property

		Public readonly property ValorAjuste_aai As String
			Get
				Return "ValorAjuste_aai"
			End Get
		End Property

		Public readonly property UsrCad_aai As String
			Get
				Return "UsrCad_aai"
			End Get
		End Property

		Public readonly property DataCad_aai As String
			Get
				Return "DataCad_aai"
			End Get
		End Property

		Public readonly property CodigoTog_aai As String
			Get
				Return "CodigoTog_aai"
			End Get
		End Property

		Public readonly property NumTdpi_aai As String
			Get
				Return "NumTdpi_aai"
			End Get
		End Property


		#End Region
	End Class

	''' <summary>
	''' Static local inside an instance method: each entity instance builds its own
	''' AjusteApuracaoICMSColumnNames on the first call and returns that same object on every later
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As AjusteApuracaoICMSColumnNames
		Static CM As AjusteApuracaoICMSColumnNames
		If CM Is Nothing Then
			CM = new AjusteApuracaoICMSColumnNames()
		End If

		Return CM
	End Function

#End Region

	#Region "Propriedade Global - ColumnNames"

	''' <summary>
	''' Constants used by the column properties, IsColumnNull checks, where and aggregate builders
	''' and GetPrimaryKeyFields. Each must equal the table's column name and the matching Parameters
	''' name with its leading "@" removed.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames

		' Nome das colunas
        Public Const Empresa_aai As String = "Empresa_aai"
        Public Const MesFa_aai As String = "MesFa_aai"
        Public Const TipoApurFa_aai As String = "TipoApurFa_aai"
        Public Const CodigoTaai_aai As String = "CodigoTaai_aai"
        Public Const ValorAjuste_aai As String = "ValorAjuste_aai"
        Public Const UsrCad_aai As String = "UsrCad_aai"
        Public Const DataCad_aai As String = "DataCad_aai"
        Public Const CodigoTog_aai As String = "CodigoTog_aai"
        Public Const NumTdpi_aai As String = "NumTdpi_aai"

	End Class

	#End Region

	#Region "Parametros"

	''' <summary>
	''' Parameter factory: each getter calls CriaADODBAParameter on every read and nothing is stored
	''' in this class, so a column's parameter name and type are defined in exactly one getter.
	''' Names must be "@" plus the column name, because GetInsertCommand and AddJoinCondition
	''' recover the column by stripping the "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 

		' Parametro
		Public Shared ReadOnly Property Empresa_aai() as Parameter
			Get
			    ' Key column; it is also appended by GetDeleteCommand and used as a
			    ' LoadByPrimaryKey dictionary key.
			    Return UAUADODBUtil.CriaADODBAParameter("@Empresa_aai", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		' Parametro
		Public Shared ReadOnly Property MesFa_aai() as Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@MesFa_aai", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		' Parametro
		Public Shared ReadOnly Property TipoApurFa_aai() as Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@TipoApurFa_aai", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		' Parametro
		Public Shared ReadOnly Property CodigoTaai_aai() as Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@CodigoTaai_aai", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		' Parametro
		Public Shared ReadOnly Property ValorAjuste_aai() as Parameter
			Get
			    ' The only parameter built through the overload that takes an ADO DataTypeEnum
			    ' plus two numbers (18 and 6) instead of an SqlDbType and one number. The property
			    ' it feeds is a Double.
			    Return UAUADODBUtil.CriaADODBAParameter("@ValorAjuste_aai", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		' Parametro
		Public Shared ReadOnly Property UsrCad_aai() as Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_aai", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		' Parametro
		Public Shared ReadOnly Property DataCad_aai() as Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataCad_aai", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		' Parametro
		Public Shared ReadOnly Property CodigoTog_aai() as Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@CodigoTog_aai", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		' Parametro
		Public Shared ReadOnly Property NumTdpi_aai() as Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumTdpi_aai", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property


	End Class

	#End Region	

	#Region "ColumnProperties"

    ''' <summary>
    ''' Typed accessors resolve the column through GetField and convert with the matching base
    ''' helper: Short, DateTime, Byte, String or Double. Code in this file positions the cursor with
    ''' FindByPrimaryKey or AddNew before setting them, and GetInfoData checks for a current row
    ''' before reading them, so they act on the current row.
    ''' </summary>
    Public Overridable Property Empresa_aai As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_aai, ColumnNames.Empresa_aai))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_aai, ColumnNames.Empresa_aai), value)
        End Set
    End Property
    ''' <summary>
    ''' Part of the key, together with Empresa_aai, TipoApurFa_aai and CodigoTaai_aai. Changing it
    ''' on a loaded row changes which key that row carries.
    ''' </summary>
    Public Overridable Property MesFa_aai As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesFa_aai, ColumnNames.MesFa_aai))
        End Get
        Set(value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.MesFa_aai, ColumnNames.MesFa_aai), value)
        End Set
    End Property
    Public Overridable Property TipoApurFa_aai As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoApurFa_aai, ColumnNames.TipoApurFa_aai))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoApurFa_aai, ColumnNames.TipoApurFa_aai), value)
        End Set
    End Property
    Public Overridable Property CodigoTaai_aai As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodigoTaai_aai, ColumnNames.CodigoTaai_aai))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CodigoTaai_aai, ColumnNames.CodigoTaai_aai), value)
        End Set
    End Property
    ''' <summary>
    ''' Read and written as Double, matching the adDouble parameter defined for this column.
    ''' </summary>
    Public Overridable Property ValorAjuste_aai As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorAjuste_aai, ColumnNames.ValorAjuste_aai))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorAjuste_aai, ColumnNames.ValorAjuste_aai), value)
        End Set
    End Property
    Public Overridable Property UsrCad_aai As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_aai, ColumnNames.UsrCad_aai))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_aai, ColumnNames.UsrCad_aai), value)
        End Set
    End Property
    Public Overridable Property DataCad_aai As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_aai, ColumnNames.DataCad_aai))
        End Get
        Set(value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_aai, ColumnNames.DataCad_aai), value)
        End Set
    End Property
    Public Overridable Property CodigoTog_aai As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodigoTog_aai, ColumnNames.CodigoTog_aai))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CodigoTog_aai, ColumnNames.CodigoTog_aai), value)
        End Set
    End Property
    ''' <summary>
    ''' NumTdpi_aai and CodigoTog_aai are the two columns that AddNew and GetInfoData treat as
    ''' nullable.
    ''' </summary>
    Public Overridable Property NumTdpi_aai As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumTdpi_aai, ColumnNames.NumTdpi_aai))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumTdpi_aai, ColumnNames.NumTdpi_aai), value)
        End Set
    End Property
    #End Region

#Region "String Properties"

    ''' <summary>
    ''' Text wrappers over the typed properties. Reading a null column yields String.Empty without
    ''' calling the typed getter. Writing String.Empty stores a database null; any other text is
    ''' parsed by SetShortAsString and stored through Empresa_aai. Example: "" stores null, "15"
    ''' stores 15, and " " is not empty, so it goes to the parser.
    ''' </summary>
    Public Overridable Property s_Empresa_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aai, ColumnNames.Empresa_aai))
            End If
        End Get
        Set(value As String)
            ' VB's string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column to null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_aai)
            Else
                ' The assignment goes through the typed property, so a parsed value is written the
                ' same way as a direct Empresa_aai assignment.
                Me.Empresa_aai = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern for a date: GetDateTimeAsString formats the stored value and
    ''' SetDateTimeAsString parses incoming text. Empty text still means null.
    ''' </summary>
    Public Overridable Property s_MesFa_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.MesFa_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesFa_aai, ColumnNames.MesFa_aai))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.MesFa_aai)
            Else
                Me.MesFa_aai = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoApurFa_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoApurFa_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoApurFa_aai, ColumnNames.TipoApurFa_aai))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoApurFa_aai)
            Else
                Me.TipoApurFa_aai = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For string columns the text still passes through GetStringAsString and SetStringAsString. An
    ''' empty string can never be stored as a value through this property, because it always becomes
    ''' a database null.
    ''' </summary>
    Public Overridable Property s_CodigoTaai_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoTaai_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTaai_aai, ColumnNames.CodigoTaai_aai))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodigoTaai_aai)
            Else
                Me.CodigoTaai_aai = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A zero adjustment must be written as "0", because "" stores null rather than zero.
    ''' </summary>
    Public Overridable Property s_ValorAjuste_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorAjuste_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAjuste_aai, ColumnNames.ValorAjuste_aai))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ValorAjuste_aai)
            Else
                Me.ValorAjuste_aai = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_aai, ColumnNames.UsrCad_aai))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_aai)
            Else
                Me.UsrCad_aai = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' DataCad_aai follows the date pattern. Empty text nulls it, although ValidaDadosNotNull
    ''' treats this field as required on Info-based writes.
    ''' </summary>
    Public Overridable Property s_DataCad_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_aai, ColumnNames.DataCad_aai))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_aai)
            Else
                Me.DataCad_aai = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodigoTog_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoTog_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTog_aai, ColumnNames.CodigoTog_aai))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodigoTog_aai)
            Else
                Me.CodigoTog_aai = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumTdpi_aai As String
        Get
            If Me.IsColumnNull(ColumnNames.NumTdpi_aai) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumTdpi_aai, ColumnNames.NumTdpi_aai))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumTdpi_aai)
            Else
                Me.NumTdpi_aai = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where - Aggregate"

	''' <summary>
	''' Creates one WhereClause bound to this entity on first read and keeps it. Conditions added
	''' through it stay registered on the entity's Query, and WhereClauseReset is the shown way to
	''' remove them.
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
	''' Same lazy pattern for aggregates: the single AggregateClause holds this entity and registers
	''' its parameters on the same Query.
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

#Region "Comandos"

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim columns As New StringBuilder()
		Dim values As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Iterates cmd.Parameters in append order, which is therefore the column order of the
		' INSERT.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			columns.Append(param.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. This requires at least
		' one appended parameter, since an empty builder would give a length of -1 and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' The UPDATE text comes entirely from GetSQLUpdate, which receives all nine parameters in
	''' CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Appends only the four key parameters, in the same order as LoadByPrimaryKey. As there, the
	''' declaration text comes first and the DELETE with the predicate from GetWherePrimaryKey
	''' follows it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.Empresa_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.MesFa_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.TipoApurFa_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.CodigoTaai_aai)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Fixed parameter order shared by INSERT and UPDATE. The INSERT column list is generated from
	''' it, so adding a column means adding its Parameters getter here, its ColumnNames constant and
	''' its properties.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.Empresa_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.MesFa_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.TipoApurFa_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.CodigoTaai_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.ValorAjuste_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.UsrCad_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.DataCad_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.CodigoTog_aai)
		cmd.Parameters.Append(_AjusteApuracaoICMS.Parameters.NumTdpi_aai)

	End Sub

	''' <summary>
	''' Key columns handed to the base class, with CodigoTaai_aai first. This matches the argument
	''' order of LoadByPrimaryKey, ValidaDELETE and both Delete overloads, while the
	''' parameter-append orders above start with Empresa_aai.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.CodigoTaai_aai, ColumnNames.Empresa_aai, ColumnNames.MesFa_aai, ColumnNames.TipoApurFa_aai}
	End Function

#End Region

#Region "MyFields"

	''' <summary>
	''' Per-entity holder for the nine Field slots that the typed properties pass to GetField; plain
	''' get and set pairs with no logic.
	''' </summary>
	Private class MyFields

        Dim _Empresa_aai As UAUADODB.Field
        Dim _MesFa_aai As UAUADODB.Field
        Dim _TipoApurFa_aai As UAUADODB.Field
        Dim _CodigoTaai_aai As UAUADODB.Field
        Dim _ValorAjuste_aai As UAUADODB.Field
        Dim _UsrCad_aai As UAUADODB.Field
        Dim _DataCad_aai As UAUADODB.Field
        Dim _CodigoTog_aai As UAUADODB.Field
        Dim _NumTdpi_aai As UAUADODB.Field

        Public Property Empresa_aai As UAUADODB.Field
            Get
                Return _Empresa_aai
            End Get
            Set(value As UAUADODB.Field)
                _Empresa_aai = value
            End Set
        End Property

        Public Property MesFa_aai As UAUADODB.Field
            Get
                Return _MesFa_aai
            End Get
            Set(value As UAUADODB.Field)
                _MesFa_aai = value
            End Set
        End Property

        Public Property TipoApurFa_aai As UAUADODB.Field
            Get
                Return _TipoApurFa_aai
            End Get
            Set(value As UAUADODB.Field)
                _TipoApurFa_aai = value
            End Set
        End Property

        Public Property CodigoTaai_aai As UAUADODB.Field
            Get
                Return _CodigoTaai_aai
            End Get
            Set(value As UAUADODB.Field)
                _CodigoTaai_aai = value
            End Set
        End Property

        Public Property ValorAjuste_aai As UAUADODB.Field
            Get
                Return _ValorAjuste_aai
            End Get
            Set(value As UAUADODB.Field)
                _ValorAjuste_aai = value
            End Set
        End Property

        Public Property UsrCad_aai As UAUADODB.Field
            Get
                Return _UsrCad_aai
            End Get
            Set(value As UAUADODB.Field)
                _UsrCad_aai = value
            End Set
        End Property

        Public Property DataCad_aai As UAUADODB.Field
            Get
                Return _DataCad_aai
            End Get
            Set(value As UAUADODB.Field)
                _DataCad_aai = value
            End Set
        End Property

        Public Property CodigoTog_aai As UAUADODB.Field
            Get
                Return _CodigoTog_aai
            End Get
            Set(value As UAUADODB.Field)
                _CodigoTog_aai = value
            End Set
        End Property

        Public Property NumTdpi_aai As UAUADODB.Field
            Get
                Return _NumTdpi_aai
            End Get
            Set(value As UAUADODB.Field)
                _NumTdpi_aai = value
            End Set
        End Property

	End Class

	#End Region	

#Region "Where Clause"

	''' <summary>
	''' Filter builder. Its cached properties return one WhereParameter per column until
	''' WhereClauseReset, while TearOff creates and registers a new one on every read, which is how
	''' one column can carry more than one condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class WhereClause

        Private _Empresa_aai_W As WhereParameter = Nothing
        Private _MesFa_aai_W As WhereParameter = Nothing
        Private _TipoApurFa_aai_W As WhereParameter = Nothing
        Private _CodigoTaai_aai_W As WhereParameter = Nothing
        Private _ValorAjuste_aai_W As WhereParameter = Nothing
        Private _UsrCad_aai_W As WhereParameter = Nothing
        Private _DataCad_aai_W As WhereParameter = Nothing
        Private _CodigoTog_aai_W As WhereParameter = Nothing
        Private _NumTdpi_aai_W As WhereParameter = Nothing

		''' <summary>
		''' The entity is kept so the tear-off can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause. It holds nothing but this clause, so keeping it across a reset
		''' needs no clearing.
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
        ''' The first read registers an equality condition through TearOff. Later reads return that
        ''' same object without registering again, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_aai() As WhereParameter
            Get
                If _Empresa_aai_W Is Nothing Then
                    _Empresa_aai_W = TearOff.Empresa_aai
                End If
                Return _Empresa_aai_W
            End Get
        End Property

        Public ReadOnly Property MesFa_aai() As WhereParameter
            Get
                If _MesFa_aai_W Is Nothing Then
                    _MesFa_aai_W = TearOff.MesFa_aai
                End If
                Return _MesFa_aai_W
            End Get
        End Property

        Public ReadOnly Property TipoApurFa_aai() As WhereParameter
            Get
                If _TipoApurFa_aai_W Is Nothing Then
                    _TipoApurFa_aai_W = TearOff.TipoApurFa_aai
                End If
                Return _TipoApurFa_aai_W
            End Get
        End Property

        Public ReadOnly Property CodigoTaai_aai() As WhereParameter
            Get
                If _CodigoTaai_aai_W Is Nothing Then
                    _CodigoTaai_aai_W = TearOff.CodigoTaai_aai
                End If
                Return _CodigoTaai_aai_W
            End Get
        End Property

        Public ReadOnly Property ValorAjuste_aai() As WhereParameter
            Get
                If _ValorAjuste_aai_W Is Nothing Then
                    _ValorAjuste_aai_W = TearOff.ValorAjuste_aai
                End If
                Return _ValorAjuste_aai_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_aai() As WhereParameter
            Get
                If _UsrCad_aai_W Is Nothing Then
                    _UsrCad_aai_W = TearOff.UsrCad_aai
                End If
                Return _UsrCad_aai_W
            End Get
        End Property

        Public ReadOnly Property DataCad_aai() As WhereParameter
            Get
                If _DataCad_aai_W Is Nothing Then
                    _DataCad_aai_W = TearOff.DataCad_aai
                End If
                Return _DataCad_aai_W
            End Get
        End Property

        Public ReadOnly Property CodigoTog_aai() As WhereParameter
            Get
                If _CodigoTog_aai_W Is Nothing Then
                    _CodigoTog_aai_W = TearOff.CodigoTog_aai
                End If
                Return _CodigoTog_aai_W
            End Get
        End Property

        Public ReadOnly Property NumTdpi_aai() As WhereParameter
            Get
                If _NumTdpi_aai_W Is Nothing Then
                    _NumTdpi_aai_W = TearOff.NumTdpi_aai
                End If
                Return _NumTdpi_aai_W
            End Get
        End Property

		''' <summary>
		''' Clears the cached per-column parameters and flushes the Query's where list; both steps
		''' are needed. Clearing only the cache would leave old conditions in the query, and
		''' flushing only would leave cached objects that are no longer registered. Example: after
		''' Where.Empresa_aai and then a reset, the next Where.Empresa_aai registers a fresh
		''' condition.
		''' </summary>
		Public Sub WhereClauseReset()

        _Empresa_aai_W = Nothing
        _MesFa_aai_W = Nothing
        _TipoApurFa_aai_W = Nothing
        _CodigoTaai_aai_W = Nothing
        _ValorAjuste_aai_W = Nothing
        _UsrCad_aai_W = Nothing
        _DataCad_aai_W = Nothing
        _CodigoTog_aai_W = Nothing
        _NumTdpi_aai_W = Nothing
		Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Holds only the owning clause. Every property builds a WhereParameter with Operand.Equal
		''' from the column constant and its Parameters getter, and adds it under this entity's
		''' QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
            Public ReadOnly Property Empresa_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_aai, Parameters.Empresa_aai, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading
                    ' TearOff.Empresa_aai adds a condition even if the returned object is
                    ' discarded.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFa_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFa_aai, Parameters.MesFa_aai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoApurFa_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoApurFa_aai, Parameters.TipoApurFa_aai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoTaai_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTaai_aai, Parameters.CodigoTaai_aai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorAjuste_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorAjuste_aai, Parameters.ValorAjuste_aai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_aai, Parameters.UsrCad_aai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_aai, Parameters.DataCad_aai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoTog_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTog_aai, Parameters.CodigoTog_aai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTdpi_aai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTdpi_aai, Parameters.NumTdpi_aai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

			Private _clause as WhereClause
		End Class
	End Class	

	#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate counterpart of WhereClause with the same caching: the cached properties register
	''' once per reset cycle, and TearOff registers on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class AggregateClause

        Private _Empresa_aai_W As AggregateParameter = Nothing
        Private _MesFa_aai_W As AggregateParameter = Nothing
        Private _TipoApurFa_aai_W As AggregateParameter = Nothing
        Private _CodigoTaai_aai_W As AggregateParameter = Nothing
        Private _ValorAjuste_aai_W As AggregateParameter = Nothing
        Private _UsrCad_aai_W As AggregateParameter = Nothing
        Private _DataCad_aai_W As AggregateParameter = Nothing
        Private _CodigoTog_aai_W As AggregateParameter = Nothing
        Private _NumTdpi_aai_W As AggregateParameter = Nothing

		''' <summary>
		''' The entity is kept so the tear-off can add parameters to its Query.
		''' </summary>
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

        ''' <summary>
        ''' The first read registers through TearOff, and later reads reuse the cached
        ''' AggregateParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_aai() As AggregateParameter
            Get
                If _Empresa_aai_W Is Nothing Then
                    _Empresa_aai_W = TearOff.Empresa_aai
                End If
                Return _Empresa_aai_W
            End Get
        End Property

        Public ReadOnly Property MesFa_aai() As AggregateParameter
            Get
                If _MesFa_aai_W Is Nothing Then
                    _MesFa_aai_W = TearOff.MesFa_aai
                End If
                Return _MesFa_aai_W
            End Get
        End Property

        Public ReadOnly Property TipoApurFa_aai() As AggregateParameter
            Get
                If _TipoApurFa_aai_W Is Nothing Then
                    _TipoApurFa_aai_W = TearOff.TipoApurFa_aai
                End If
                Return _TipoApurFa_aai_W
            End Get
        End Property

        Public ReadOnly Property CodigoTaai_aai() As AggregateParameter
            Get
                If _CodigoTaai_aai_W Is Nothing Then
                    _CodigoTaai_aai_W = TearOff.CodigoTaai_aai
                End If
                Return _CodigoTaai_aai_W
            End Get
        End Property

        Public ReadOnly Property ValorAjuste_aai() As AggregateParameter
            Get
                If _ValorAjuste_aai_W Is Nothing Then
                    _ValorAjuste_aai_W = TearOff.ValorAjuste_aai
                End If
                Return _ValorAjuste_aai_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_aai() As AggregateParameter
            Get
                If _UsrCad_aai_W Is Nothing Then
                    _UsrCad_aai_W = TearOff.UsrCad_aai
                End If
                Return _UsrCad_aai_W
            End Get
        End Property

        Public ReadOnly Property DataCad_aai() As AggregateParameter
            Get
                If _DataCad_aai_W Is Nothing Then
                    _DataCad_aai_W = TearOff.DataCad_aai
                End If
                Return _DataCad_aai_W
            End Get
        End Property

        Public ReadOnly Property CodigoTog_aai() As AggregateParameter
            Get
                If _CodigoTog_aai_W Is Nothing Then
                    _CodigoTog_aai_W = TearOff.CodigoTog_aai
                End If
                Return _CodigoTog_aai_W
            End Get
        End Property

        Public ReadOnly Property NumTdpi_aai() As AggregateParameter
            Get
                If _NumTdpi_aai_W Is Nothing Then
                    _NumTdpi_aai_W = TearOff.NumTdpi_aai
                End If
                Return _NumTdpi_aai_W
            End Get
        End Property

		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's aggregate list together,
		''' for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

        _Empresa_aai_W = Nothing
        _MesFa_aai_W = Nothing
        _TipoApurFa_aai_W = Nothing
        _CodigoTaai_aai_W = Nothing
        _ValorAjuste_aai_W = Nothing
        _UsrCad_aai_W = Nothing
        _DataCad_aai_W = Nothing
        _CodigoTog_aai_W = Nothing
        _NumTdpi_aai_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Builds an AggregateParameter from the column constant and its Parameters getter. Unlike
		''' the where tear-off, it passes no QuerySource and no operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
        Public ReadOnly Property Empresa_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aai, Parameters.Empresa_aai)
                ' As with the where tear-off, registration is a side effect of reading the
                ' property.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property MesFa_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFa_aai, Parameters.MesFa_aai)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoApurFa_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoApurFa_aai, Parameters.TipoApurFa_aai)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodigoTaai_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTaai_aai, Parameters.CodigoTaai_aai)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorAjuste_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorAjuste_aai, Parameters.ValorAjuste_aai)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_aai, Parameters.UsrCad_aai)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_aai, Parameters.DataCad_aai)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodigoTog_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTog_aai, Parameters.CodigoTog_aai)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumTdpi_aai() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTdpi_aai, Parameters.NumTdpi_aai)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


			Private _clause as AggregateClause
		End Class
	End Class	

#End Region	

#Region "Collection Joins"

	''' <summary>
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Retorna associação de tabelas Join. 
	''' </summary>
	''' <value></value>
	''' <returns>Objeto do tipo JoinsProxy com os dados de relacionamento.</returns>
	''' <remarks></remarks>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is handed to Query.SetJoins only once, on creation, so joins reached
			' through it are the ones the Query holds. Later reads return the same proxy without
			' calling SetJoins again.
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return( _joins )
		End Get
	End Property
	
	''' <summary>
	''' Classe responsável pelas associações com outras tabelas de uma Collection.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinClause

        ''' <summary>
        ''' These fields cache conditions for this JoinClause object only. JoinsProxy builds a new
        ''' JoinClause on each lookup, so the cache lasts only as long as a caller keeps one object,
        ''' while the conditions themselves live in the JoinParameter.
        ''' </summary>
        Private _Empresa_aai_J As JoinCondition = Nothing
        Private _MesFa_aai_J As JoinCondition = Nothing
        Private _TipoApurFa_aai_J As JoinCondition = Nothing
        Private _CodigoTaai_aai_J As JoinCondition = Nothing
        Private _ValorAjuste_aai_J As JoinCondition = Nothing
        Private _UsrCad_aai_J As JoinCondition = Nothing
        Private _DataCad_aai_J As JoinCondition = Nothing
        Private _CodigoTog_aai_J As JoinCondition = Nothing
        Private _NumTdpi_aai_J As JoinCondition = Nothing

		''' <summary>
		''' Agrupador de tabelas.
		''' </summary>
		''' <param name="JParameter"></param>
		Public Sub New(ByVal JParameter As JoinParameter)
			' All state that outlives this object sits in the JoinParameter it wraps.
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Wraps the JoinParameter directly rather than this clause, so its lookups see conditions
		''' added by any JoinClause over the same parameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Adiciona o nome da coluna que será retornada pelo join.
		''' </summary>
		''' <param name="ColumnName">Nome da coluna.</param>
		Public Sub AddResultColumn(ColumnName As String)
			' Forwards to the JoinParameter; the column named is one returned from the joined
			' table.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Limpa o nome da coluna que será retornada pelo join.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the JoinParameter's conditions and the cached fields together, so a cached
		''' property cannot keep returning a condition that is no longer in the dictionary. It is
		''' Protected, so only derived clauses can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_aai_J = Nothing
			Me._MesFa_aai_J = Nothing
			Me._TipoApurFa_aai_J = Nothing
			Me._CodigoTaai_aai_J = Nothing
			Me._ValorAjuste_aai_J = Nothing
			Me._UsrCad_aai_J = Nothing
			Me._DataCad_aai_J = Nothing
			Me._CodigoTog_aai_J = Nothing
			Me._NumTdpi_aai_J = Nothing
		End Sub
		
		''' <summary>
		''' Returns the condition for a column, creating one only if none exists under the same key.
		''' For an existing key the Operand argument is ignored and the earlier condition comes back
		''' unchanged. The key is the bare column name when FromJoinClause is Nothing, otherwise the
		''' name qualified by that clause's alias.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			'CASO FromJoinClause = Nothing ENTÃO A COLUNA É DA ENTIDADE DO JOIN
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				' Example: ColumnParameter "@Empresa_aai" gives the key "Empresa_aai", the same
				' key TearOffJoinParameter uses. AddJoinCondition(Nothing, Parameters.Empresa_aai)
				' and the Empresa_aai property therefore return one shared condition.
				ColumnName = ColumnParameter.Name.Replace("@", "")
		    Else
		    	' Example: with alias "A" the key becomes "[A].[Empresa_aai]", distinct from the
		    	' bare key, so the same column taken from two joined tables yields two separate
		    	' conditions.
		    	ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"				
		    End If

			Dim Condition As JoinCondition
			' This lookup is what keeps repeated calls for one key from adding duplicate
			' conditions.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				Condition = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' Created with an empty third argument, False and two Nothing values. The tear-off
				' passes "AjusteApuracaoICMS" as the last argument instead, so whichever path
				' creates a key first decides that value.
				Condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(Condition)
			End If

			Return Condition
		
		End Function

        ''' <summary>
        ''' Cached per JoinClause. The first read goes through TearOff, which itself reuses any
        ''' condition already stored under "Empresa_aai".
        ''' </summary>
        Public ReadOnly Property Empresa_aai() As JoinCondition
            Get
                If _Empresa_aai_J Is Nothing Then
                    _Empresa_aai_J = TearOff.Empresa_aai
                End If
                Return _Empresa_aai_J
            End Get
        End Property

        Public ReadOnly Property MesFa_aai() As JoinCondition
            Get
                If _MesFa_aai_J Is Nothing Then
                    _MesFa_aai_J = TearOff.MesFa_aai
                End If
                Return _MesFa_aai_J
            End Get
        End Property

        Public ReadOnly Property TipoApurFa_aai() As JoinCondition
            Get
                If _TipoApurFa_aai_J Is Nothing Then
                    _TipoApurFa_aai_J = TearOff.TipoApurFa_aai
                End If
                Return _TipoApurFa_aai_J
            End Get
        End Property

        Public ReadOnly Property CodigoTaai_aai() As JoinCondition
            Get
                If _CodigoTaai_aai_J Is Nothing Then
                    _CodigoTaai_aai_J = TearOff.CodigoTaai_aai
                End If
                Return _CodigoTaai_aai_J
            End Get
        End Property

        Public ReadOnly Property ValorAjuste_aai() As JoinCondition
            Get
                If _ValorAjuste_aai_J Is Nothing Then
                    _ValorAjuste_aai_J = TearOff.ValorAjuste_aai
                End If
                Return _ValorAjuste_aai_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_aai() As JoinCondition
            Get
                If _UsrCad_aai_J Is Nothing Then
                    _UsrCad_aai_J = TearOff.UsrCad_aai
                End If
                Return _UsrCad_aai_J
            End Get
        End Property

        Public ReadOnly Property DataCad_aai() As JoinCondition
            Get
                If _DataCad_aai_J Is Nothing Then
                    _DataCad_aai_J = TearOff.DataCad_aai
                End If
                Return _DataCad_aai_J
            End Get
        End Property

        Public ReadOnly Property CodigoTog_aai() As JoinCondition
            Get
                If _CodigoTog_aai_J Is Nothing Then
                    _CodigoTog_aai_J = TearOff.CodigoTog_aai
                End If
                Return _CodigoTog_aai_J
            End Get
        End Property

        Public ReadOnly Property NumTdpi_aai() As JoinCondition
            Get
                If _NumTdpi_aai_J Is Nothing Then
                    _NumTdpi_aai_J = TearOff.NumTdpi_aai
                End If
                Return _NumTdpi_aai_J
            End Get
        End Property

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property looks its column up by bare name in the JoinParameter's conditions and
		''' creates an Equal condition, tagged "AjusteApuracaoICMS" in the last argument, only when
		''' none exists. Repeated reads and fresh JoinClause objects therefore all return the same
		''' condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
					
        Public ReadOnly Property Empresa_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    ' This key must equal the name AddJoinCondition derives from the parameter, or
                    ' the two paths would create two conditions for one column.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_aai") Then
                        where = Me._clause.JoinConditions("Empresa_aai")
                    Else
				        where = New JoinCondition("Empresa_aai", Parameters.Empresa_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

        Public ReadOnly Property MesFa_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("MesFa_aai") Then
                        where = Me._clause.JoinConditions("MesFa_aai")
                    Else
				        where = New JoinCondition("MesFa_aai", Parameters.MesFa_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

        Public ReadOnly Property TipoApurFa_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("TipoApurFa_aai") Then
                        where = Me._clause.JoinConditions("TipoApurFa_aai")
                    Else
				        where = New JoinCondition("TipoApurFa_aai", Parameters.TipoApurFa_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

        Public ReadOnly Property CodigoTaai_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("CodigoTaai_aai") Then
                        where = Me._clause.JoinConditions("CodigoTaai_aai")
                    Else
				        where = New JoinCondition("CodigoTaai_aai", Parameters.CodigoTaai_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

        Public ReadOnly Property ValorAjuste_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValorAjuste_aai") Then
                        where = Me._clause.JoinConditions("ValorAjuste_aai")
                    Else
				        where = New JoinCondition("ValorAjuste_aai", Parameters.ValorAjuste_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("UsrCad_aai") Then
                        where = Me._clause.JoinConditions("UsrCad_aai")
                    Else
				        where = New JoinCondition("UsrCad_aai", Parameters.UsrCad_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataCad_aai") Then
                        where = Me._clause.JoinConditions("DataCad_aai")
                    Else
				        where = New JoinCondition("DataCad_aai", Parameters.DataCad_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

        Public ReadOnly Property CodigoTog_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("CodigoTog_aai") Then
                        where = Me._clause.JoinConditions("CodigoTog_aai")
                    Else
				        where = New JoinCondition("CodigoTog_aai", Parameters.CodigoTog_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

        Public ReadOnly Property NumTdpi_aai() As JoinCondition
            Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumTdpi_aai") Then
                        where = Me._clause.JoinConditions("NumTdpi_aai")
                    Else
				        where = New JoinCondition("NumTdpi_aai", Parameters.NumTdpi_aai, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMS")
                        Me._clause.AddJoinCondition(where )
                    End If
				Return where
            End Get
        End Property

			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' Proxy responsável por fornecer a classe JoinClause ao sobrepor a collection de joins com este proxy. 
	''' </summary>
	''' <remarks></remarks>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Shadows the base indexer by alias. It returns Nothing for an alias the base list does
		''' not contain, and otherwise a new JoinClause around the stored JoinParameter on every
		''' call. Because it is Shadows, a reference typed as the base ListJoinsParameter still
		''' reaches the base indexer.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
		        End If

				' Callers must test for Nothing before using the result, since an unknown alias is
				' not an error here.
				Return Nothing
				
			End Get
		End Property

	End Class
	
#End Region

#Region "IndexedProperty"

	''' <summary>
	''' Positions the cursor on the zero-based row Index. It rewinds and steps forward each time, so
	''' the cost grows with Index. Index &lt;= 0 lands on the first row. Index &gt;= RowCount steps
	''' RowCount - 1 times and leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With no rows, any Index only rewinds: Index >= 0 enters this branch with an empty loop,
		' and a negative Index reaches the Index <= 0 branch.
		If Index >= Me.RowCount Then
			Me.Rewind()

			For i As Integer = 0 To Me.RowCount - 2
				MoveNext()
			Next

		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' Example: Index 3 with RowCount 5 rewinds to row 0 and moves three times, ending
				' on row 3.
				For i As Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next

			End If
		End If

	End Sub

#End Region

#Region "Inserir - Alterar - Delete"


	''' <summary>
	''' The validation entry point used by AddNew, Insert and Alter. The Catch only rethrows with a
	''' bare Throw, which keeps the original stack trace. A Nothing argument fails inside
	''' ValidaDadosNotNull when its first property is read.
	''' </summary>
	Private Sub ValidaDados(ByVal objAjusteApuracaoICMSInfo As AjusteApuracaoICMSInfo)

		Try
			ValidaDadosNotNull(objAjusteApuracaoICMSInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Hook with an empty body, called by both Delete overloads before anything is removed. An
	''' exception thrown here stops the delete. Because Delete with key arguments forwards to the
	''' Info overload, the hook runs twice on that path.
	''' </summary>
	Private Sub ValidaDELETE(CodigoTaai_aai As String, Empresa_aai As Short, MesFa_aai As Date, TipoApurFa_aai As Byte)

		'ESTA SUB PODE SER CUSTOMIZADA
		
				
	End Sub

	''' <summary>
	''' Collects the names of required fields that look unset and throws once with all of them.
	''' Example: when MesFa_aai matches the literal and UsrCad_aai is Nothing, the list is
	''' "MesFa_aai,UsrCad_aai,", trailing comma kept. Empresa_aai, TipoApurFa_aai, ValorAjuste_aai,
	''' CodigoTog_aai and NumTdpi_aai are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objAjusteApuracaoICMSInfo As AjusteApuracaoICMSInfo)

		Dim strCampo As String = ""

		Try
		
			If objAjusteApuracaoICMSInfo.MesFa_aai = "#12:00:00 AM#" Then
				strCampo += "MesFa_aai,"
			End If

			' String fields are tested only with Is Nothing, so an empty string passes validation.
			If objAjusteApuracaoICMSInfo.CodigoTaai_aai Is Nothing Then
				strCampo += "CodigoTaai_aai,"
			End If

			If objAjusteApuracaoICMSInfo.UsrCad_aai Is Nothing Then
				strCampo += "UsrCad_aai,"
			End If

			If objAjusteApuracaoICMSInfo.DataCad_aai = "#12:00:00 AM#" Then
				strCampo += "DataCad_aai,"
			End If


			' Throws only when at least one name was added. ExceptionValoresInvalidos receives an
			' empty first argument and the comma-separated list as its second.
			If strCampo <> "" Then
				Throw New ExceptionValoresInvalidos("",strCampo)
			End If
			

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Upserts into the loaded recordset. When rows are loaded, FindByPrimaryKey positions on the
	''' row with the same key and that row is overwritten. A new row is added only when the key is
	''' not found (EOF) or nothing is loaded. The info's fields are then copied onto whichever row
	''' is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAjusteApuracaoICMSInfo As AjusteApuracaoICMSInfo)
		Try

			ValidaDados(objAjusteApuracaoICMSInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objAjusteApuracaoICMSInfo)
				' When the key exists, no row is added, and the assignments below rewrite the key
				' columns with the same values along with the rest.
				If Me.DefaultView.EOF Then MyBase.AddNew()
			Else : MyBase.AddNew()
			End If

			' The required fields are copied straight through the typed setters; ValidaDados has
			' already rejected the unset ones it checks.
			Me.Empresa_aai = objAjusteApuracaoICMSInfo.Empresa_aai
			Me.MesFa_aai = objAjusteApuracaoICMSInfo.MesFa_aai
			Me.TipoApurFa_aai = objAjusteApuracaoICMSInfo.TipoApurFa_aai
			Me.CodigoTaai_aai = objAjusteApuracaoICMSInfo.CodigoTaai_aai
			Me.ValorAjuste_aai = objAjusteApuracaoICMSInfo.ValorAjuste_aai
			Me.UsrCad_aai = objAjusteApuracaoICMSInfo.UsrCad_aai
			Me.DataCad_aai = objAjusteApuracaoICMSInfo.DataCad_aai
			' A null in the info is copied with SetColumnNull rather than through the typed
			' setter, so the row gets a database null instead of whatever the info's typed getter
			' returns for a null column.
			If objAjusteApuracaoICMSInfo.IsColumnNull(objAjusteApuracaoICMSInfo.ColumnNames.CodigoTog_aai) Then
				MyBase.SetColumnNull(objAjusteApuracaoICMSInfo.ColumnNames.CodigoTog_aai)
			Else
				Me.CodigoTog_aai = objAjusteApuracaoICMSInfo.CodigoTog_aai
			End If
			If objAjusteApuracaoICMSInfo.IsColumnNull(objAjusteApuracaoICMSInfo.ColumnNames.NumTdpi_aai) Then
				MyBase.SetColumnNull(objAjusteApuracaoICMSInfo.ColumnNames.NumTdpi_aai)
			Else
				Me.NumTdpi_aai = objAjusteApuracaoICMSInfo.NumTdpi_aai
			End If

			
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates and then hands the info to the base Insert. Unlike Delete, nothing here adjusts
	''' the loaded recordset.
	''' </summary>
	Public Overloads Sub Insert(ByVal objAjusteApuracaoICMSInfo As AjusteApuracaoICMSInfo)
		Try
			ValidaDados(objAjusteApuracaoICMSInfo)
			MyBase.Insert(objAjusteApuracaoICMSInfo)
		Catch ex As Exception
           Throw		
		End Try
	End Sub

	''' <summary>
	''' Same flow as Insert, with the base Alter doing the write.
	''' </summary>
	Public Overloads Sub Alter(ByVal objAjusteApuracaoICMSInfo As AjusteApuracaoICMSInfo)
		Try
			ValidaDados(objAjusteApuracaoICMSInfo)
			MyBase.Alter(objAjusteApuracaoICMSInfo)
		Catch ex As Exception
           Throw		
		End Try
	End Sub

	''' <summary>
	''' Builds an info carrying only the four key values and forwards to the Info overload, so
	''' non-key fields are never read on this path.
	''' </summary>
	Public Overloads Sub Delete(CodigoTaai_aai As String, Empresa_aai As Short, MesFa_aai As Date, TipoApurFa_aai As Byte)
		Try
			ValidaDELETE(CodigoTaai_aai, Empresa_aai, MesFa_aai, TipoApurFa_aai)
			Dim objAjusteApuracaoICMSInfo As New AjusteApuracaoICMSInfo()
			objAjusteApuracaoICMSInfo.Empresa_aai = Empresa_aai
			objAjusteApuracaoICMSInfo.MesFa_aai = MesFa_aai
			objAjusteApuracaoICMSInfo.TipoApurFa_aai = TipoApurFa_aai
			objAjusteApuracaoICMSInfo.CodigoTaai_aai = CodigoTaai_aai

			Delete(objAjusteApuracaoICMSInfo)
		Catch ex As Exception
           Throw		
		End Try
	End Sub
	''' <summary>
	''' Deletes through the base class, then keeps a loaded recordset in step. It saves position and
	''' filter, finds the key row, deletes it locally and restores position and filter. If the base
	''' Delete throws, the loaded rows are left as they were.
	''' </summary>
	Public Overloads Sub Delete(ByVal objAjusteApuracaoICMSInfo As AjusteApuracaoICMSInfo)
		
		Dim objAjusteApuracaoICMS As New AjusteApuracaoICMS()
		Try
			ValidaDELETE(objAjusteApuracaoICMSInfo.CodigoTaai_aai, objAjusteApuracaoICMSInfo.Empresa_aai, objAjusteApuracaoICMSInfo.MesFa_aai, objAjusteApuracaoICMSInfo.TipoApurFa_aai)

			MyBase.Delete(objAjusteApuracaoICMSInfo)

			If Me.RowCount <> 0 Then
				' Saving first matters because FindByPrimaryKey repositions the view. Without it,
				' the caller's current row would be lost after the delete.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh info holding only the key fields is used for the lookup, the same shape
				' the key-argument Delete passes in.
				Dim PrimaryKey As AjusteApuracaoICMSInfo = New AjusteApuracaoICMSInfo()

				PrimaryKey.Empresa_aai = objAjusteApuracaoICMSInfo.Empresa_aai
				PrimaryKey.MesFa_aai = objAjusteApuracaoICMSInfo.MesFa_aai
				PrimaryKey.TipoApurFa_aai = objAjusteApuracaoICMSInfo.TipoApurFa_aai
				PrimaryKey.CodigoTaai_aai = objAjusteApuracaoICMSInfo.CodigoTaai_aai

				Me.FindByPrimaryKey(PrimaryKey)
            	If Not Me.DefaultView.EOF Then
					' Both the delete and AcceptChanges use adAffectCurrent, so they act only on
					' the row FindByPrimaryKey landed on.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not the key row was found locally, so the caller's position and
				' filter come back in both cases.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
           Throw		
		End Try
	End Sub	


	''' <summary>
	''' Builds a new info object on each call and copies the current row's column values into it;
	''' nothing here writes the info back to the entity.
	''' </summary>
	Public Function GetInfoData() As AjusteApuracaoICMSInfo

		Dim ajusteapuracaoicmsInfo As New AjusteApuracaoICMSInfo()

		' The condition is false when BOF or EOF is true, that is, when there is no current
		' row. In that case the returned info keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			ajusteapuracaoicmsInfo.Empresa_aai = Me.Empresa_aai
			ajusteapuracaoicmsInfo.MesFa_aai = Me.MesFa_aai
			ajusteapuracaoicmsInfo.TipoApurFa_aai = Me.TipoApurFa_aai
			ajusteapuracaoicmsInfo.CodigoTaai_aai = Me.CodigoTaai_aai
			ajusteapuracaoicmsInfo.ValorAjuste_aai = Me.ValorAjuste_aai
			ajusteapuracaoicmsInfo.UsrCad_aai = Me.UsrCad_aai
			ajusteapuracaoicmsInfo.DataCad_aai = Me.DataCad_aai
			' Null optional columns are skipped rather than read through the typed getters,
			' leaving the info's own values for CodigoTog_aai and NumTdpi_aai.
			If Not Me.IsColumnNull("CodigoTog_aai") Then
				ajusteapuracaoicmsInfo.CodigoTog_aai = Me.CodigoTog_aai
			End If
			If Not Me.IsColumnNull("NumTdpi_aai") Then
				ajusteapuracaoicmsInfo.NumTdpi_aai = Me.NumTdpi_aai
			End If

		End If


		Return ajusteapuracaoicmsInfo

	End Function

#End Region

End Class
