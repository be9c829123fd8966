' Maps the Prospect table onto a row-set entity: typed and s_ string properties read and write the
' current row, and the Get...Command overrides build ADODB text commands for insert, update and
' delete from one shared parameter list. Callers either load rows, position with Item and copy out
' with GetInfoData, or pass a ProspectInfo to AddNew, Insert or Alter, which run the not-null
' check first, or to Delete, which removes by key. Parameters, ColumnNames, ProspectColumnNames
' and MyFields list the same sixteen columns and are paired by name. Where, Aggregate and Joins
' are created once per entity and feed conditions into the base Query.
#Region "Includes"
Imports Talledex.UAU.DAL 
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
#End Region

''' <summary>
''' Declared MustInherit, so it is used through a subclass. Every column property goes through
''' MyBase.GetField, so whichever row the loads, FindByPrimaryKey or Item last left current is the
''' row a read or write touches. Methods that move the cursor for their own work (AddNew with a
''' ProspectInfo, Delete) change what the properties see afterwards, except where Delete restores
''' the saved position.
''' </summary>
Public MustInherit Class _Prospect
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource must be set before any statement is built. LoadAll, LoadByPrimaryKey, the
		''' three command builders and every Where TearOff read Me.QuerySource at the moment they
		''' run, not at construction, so a subclass that changes it later changes all of them.
		''' </summary>
		Public Sub New() 
			' The table name used in every statement this class builds and in the join conditions.
			Me.QuerySource = "Prospect"
		End Sub

	''' <summary>
	''' Forwards unchanged to the base AddNew. The AddNew(ProspectInfo) overload further down calls
	''' MyBase.AddNew directly, so a subclass override of this method is not reached from that path.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Returns whatever the base LoadFromSql returns. The table name is concatenated here without
	''' square brackets, while LoadByPrimaryKey and the insert, update and delete commands wrap it
	''' as [Prospect].
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		' No parameters: every row of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Overridable, so a subclass may replace the key lookup. GetPrimaryKeyFields and
	''' GetDeleteCommand both assume Num_ppt is the only key column, so a replacement must keep to
	''' that single key to stay consistent with them.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ppt As Integer) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' The ListDictionary key is the Parameter object returned by Parameters.Num_ppt, a fresh
        ' "@Num_ppt" Int parameter, and the value is the integer passed in. So
        ' LoadByPrimaryKey(42) produces one entry pairing "@Num_ppt" with 42.
        paramList.Add(Parameters.Num_ppt, Num_ppt)
        Dim sqlInstrucao As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' The parameter declarations from CriaDeclaracaoParametros come before the SELECT.
        ' wherePrimaryKey is still "" here, so the text ends in "WHERE ". The key condition is
        ' appended in the LoadFromSql call below.
        sqlInstrucao = sqlInstrucao + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The primary-key condition is read only after the SELECT text is built. It is joined on
        ' at the final call, so this assignment must stay before that call.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' This is the only place the key condition reaches the SQL. Only the Num_ppt parameter is
        ' in paramList, to match GetPrimaryKeyFields.
        Return MyBase.LoadFromSql(sqlInstrucao + wherePrimaryKey, paramList, CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Nothing until ColumnNamesCOM is first called. One instance is kept per entity, so COM
    ''' clients get the same object on every call.
    ''' </summary>
    Dim _ColumnNamesCOM As ProspectColumnNames

    ''' <summary>
    ''' Created on first call and kept. It gives COM clients the column names as properties, because
    ''' ColumnNames holds constants in a class marked not visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProspectColumnNames
        If _ColumnNamesCOM Is Nothing Then
            _ColumnNamesCOM = New ProspectColumnNames()
        End If

        Return _ColumnNamesCOM
    End Function


    ''' <summary>
    ''' One slot per column, passed to GetField together with the column name on every typed get and
    ''' set.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Pattern shared by all sixteen typed properties: GetField resolves the slot in fields for the
    ''' named column, and the typed Get/Set pair converts between that field and the CLR type. The
    ''' CLR type here tracks the SqlDbType in Parameters: Integer for Int, Byte for TinyInt, Short
    ''' for SmallInt, String for VarChar, DateTime for DateTime.
    ''' </summary>
    Public Overridable Property Num_ppt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ppt, "Num_ppt"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ppt, "Num_ppt"), Value)
        End Set
    End Property

    Public Overridable Property Nome_ppt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Nome_ppt, "Nome_ppt"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Nome_ppt, "Nome_ppt"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte in the property and TinyInt in Parameters.Tipo_ppt. AddNew(ProspectInfo) and
    ''' GetInfoData copy this column without a null test, unlike most other columns.
    ''' </summary>
    Public Overridable Property Tipo_ppt As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_ppt, "Tipo_ppt"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_ppt, "Tipo_ppt"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The length of this column appears only in Parameters, where CPF_ppt is VarChar of size 14.
    ''' The setter passes the string through as given and does no length check of its own.
    ''' </summary>
    Public Overridable Property CPF_ppt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CPF_ppt, "CPF_ppt"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CPF_ppt, "CPF_ppt"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the two columns ValidaDadosNotNull checks. AddNew(ProspectInfo) and GetInfoData both
    ''' copy it without a null test.
    ''' </summary>
    Public Overridable Property DataCad_ppt As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ppt, "DataCad_ppt"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ppt, "DataCad_ppt"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The second column ValidaDadosNotNull checks, and only for Nothing. Parameters declares it
    ''' VarChar of size 8.
    ''' </summary>
    Public Overridable Property UsrCad_ppt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ppt, "UsrCad_ppt"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ppt, "UsrCad_ppt"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same type as DataCad_ppt, but AddNew(ProspectInfo) and GetInfoData copy DataNasc_ppt only
    ''' when the source column is not null, so a null birth-date column stays null across both
    ''' copies.
    ''' </summary>
    Public Overridable Property DataNasc_ppt As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataNasc_ppt, "DataNasc_ppt"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataNasc_ppt, "DataNasc_ppt"), Value)
        End Set
    End Property

    Public Overridable Property Email_ppt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Email_ppt, "Email_ppt"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Email_ppt, "Email_ppt"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Copied without a null test in both AddNew(ProspectInfo) and GetInfoData, like Num_ppt,
    ''' Tipo_ppt, DataCad_ppt and UsrCad_ppt.
    ''' </summary>
    Public Overridable Property NumCcm_ppt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCcm_ppt, "NumCcm_ppt"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCcm_ppt, "NumCcm_ppt"), Value)
        End Set
    End Property

    Public Overridable Property CodPesRespons_ppt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesRespons_ppt, "CodPesRespons_ppt"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPesRespons_ppt, "CodPesRespons_ppt"), Value)
        End Set
    End Property

    Public Overridable Property CodPes_ppt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_ppt, "CodPes_ppt"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_ppt, "CodPes_ppt"), Value)
        End Set
    End Property

    Public Overridable Property Contato_ppt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Contato_ppt, "Contato_ppt"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Contato_ppt, "Contato_ppt"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_ppt As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ppt, "Anexos_ppt"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_ppt, "Anexos_ppt"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short here and SmallInt in Parameters.CodDvg_ppt. NumLca_ppt below uses the same pairing.
    ''' </summary>
    Public Overridable Property CodDvg_ppt As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodDvg_ppt, "CodDvg_ppt"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodDvg_ppt, "CodDvg_ppt"), Value)
        End Set
    End Property

    Public Overridable Property NumLca_ppt As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumLca_ppt, "NumLca_ppt"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumLca_ppt, "NumLca_ppt"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last entry in CreateParameters, so it is the last column and the last "?" placeholder of the
    ''' INSERT.
    ''' </summary>
    Public Overridable Property BloqueioLgpd_ppt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.BloqueioLgpd_ppt, "BloqueioLgpd_ppt"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.BloqueioLgpd_ppt, "BloqueioLgpd_ppt"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The string form maps an empty string to a null column, and a null column reads back as an
    ''' empty string. So an empty string can never be stored through the s_ properties. Non-empty
    ''' text goes through the typed setter and is converted there.
    ''' </summary>
    Public Overridable Property s_Num_ppt As String
        Get
            ' The null test uses the ColumnNames constant, while the value read below uses fields
            ' plus a literal name. Both must name the same column or the test and the value would
            ' refer to different columns.
            If MyBase.IsColumnNull(ColumnNames.Num_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ppt, "Num_ppt"))
        End Get
        Set(ByVal Value As String)
            ' Only String.Empty counts as null here. Any other text, including spaces, is passed
            ' to the converter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_ppt)
            Else
                ' The value goes through Me.Num_ppt, not straight to the base setter. Because
                ' Num_ppt is Overridable, a subclass override of the typed property also sees
                ' values assigned as text; for example s_Num_ppt = "42" passes "42" to
                ' SetIntegerAsString and hands its result to Num_ppt.
                Me.Num_ppt = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nome_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Nome_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_ppt, "Nome_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Nome_ppt)
            Else
                Me.Nome_ppt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_ppt, "Tipo_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_ppt)
            Else
                ' Any text other than "" is handed to SetByteAsString. This setter adds no range
                ' check of its own, so what happens with text that does not fit a Byte is decided
                ' in that base method.
                Me.Tipo_ppt = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CPF_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CPF_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CPF_ppt, "CPF_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CPF_ppt)
            Else
                Me.CPF_ppt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ppt, "DataCad_ppt"))
        End Get
        Set(ByVal Value As String)
            ' Setting "" stores a null DataCad_ppt on the row. GetInfoData still copies
            ' DataCad_ppt without a null test, so the value it reports for such a row comes from
            ' the typed getter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ppt)
            Else
                Me.DataCad_ppt = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ppt, "UsrCad_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ppt)
            Else
                Me.UsrCad_ppt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataNasc_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataNasc_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataNasc_ppt, "DataNasc_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataNasc_ppt)
            Else
                Me.DataNasc_ppt = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Email_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Email_ppt) Then
                Return String.Empty
            End If
            ' Same read path as the other string columns: a null column returns "" before
            ' GetStringAsString is reached, so a null Email_ppt and an empty one read back
            ' identically.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Email_ppt, "Email_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Email_ppt)
            Else
                Me.Email_ppt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCcm_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCcm_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCcm_ppt, "NumCcm_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumCcm_ppt)
            Else
                Me.NumCcm_ppt = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPesRespons_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPesRespons_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesRespons_ppt, "CodPesRespons_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodPesRespons_ppt)
            Else
                Me.CodPesRespons_ppt = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPes_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_ppt, "CodPes_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_ppt)
            Else
                ' Setting s_CodPes_ppt to "" nulls the column, and AddNew(ProspectInfo) and
                ' GetInfoData both check CodPes_ppt for null before copying it.
                Me.CodPes_ppt = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contato_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contato_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Contato_ppt, "Contato_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Contato_ppt)
            Else
                Me.Contato_ppt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_ppt, "Anexos_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_ppt)
            Else
                Me.Anexos_ppt = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodDvg_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodDvg_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.CodDvg_ppt, "CodDvg_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodDvg_ppt)
            Else
                Me.CodDvg_ppt = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumLca_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumLca_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumLca_ppt, "NumLca_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumLca_ppt)
            Else
                Me.NumLca_ppt = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_BloqueioLgpd_ppt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.BloqueioLgpd_ppt) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.BloqueioLgpd_ppt, "BloqueioLgpd_ppt"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.BloqueioLgpd_ppt)
            Else
                ' Same route as the other s_ setters: non-empty text is converted by the base and
                ' then assigned through the Overridable typed property.
                Me.BloqueioLgpd_ppt = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created once per entity and kept, so conditions from separate reads build up on the same
	''' query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The clause keeps a reference to this entity, and each TearOff read later uses
				' that reference to add conditions to this entity's Query under its QuerySource.
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Kept for the entity's lifetime, like Where. Aggregates build up until AggregateClauseReset
	''' is called.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Built from the same entity reference as WhereClause. Its TearOff adds aggregates
				' to the Query without passing QuerySource, unlike AddWhereParemeter in the where
				' clause.
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Protected Overrides, so the base class decides when it runs. Every column in
	''' CreateParameters is listed, Num_ppt included, so the key is inserted from its bound value
	''' like any other column. The text comes from the parameter collection, not from ColumnNames.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()

		Dim inst As StringBuilder = New StringBuilder()
		Dim parm As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
        ' The parameters must be in cmd.Parameters before the loop below, since both the column
        ' list and the placeholder list are read from that collection.
        CreateParameters(cmd)

        Dim param As Parameter
        For Each param In cmd.Parameters
            inst.Append("[")
            ' The column name comes from the parameter name with "@" removed, so every parameter
            ' in Parameters must be named "@" plus its exact column name.
            inst.Append(param.Name.Replace("@",""))
            inst.Append("],")
            parm.Append ("?,")
        Next
        ' Both lists are built in the same loop, so there are exactly as many "?" placeholders as
        ' column names. ADODB binds "?" by position, so the values follow the order of
        ' cmd.Parameters. ToString(0, Length - 1) drops the trailing comma. With two parameters
        ' this gives "[Num_ppt],[Nome_ppt]" and "?,?". CreateParameters always appends sixteen
        ' parameters, so neither builder is empty when it is trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, inst.ToString(0, inst.Length - 1), parm.ToString(0, parm.Length - 1))

		' Only the command type, text and parameter shapes are set in this method; no parameter
		' values are assigned here.
		Return cmd

	End Function	

	''' <summary>
	''' The update shares the parameter order of CreateParameters. The SQL text itself comes from
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

        ' The full collection, Num_ppt included, is handed over. The whole statement text is taken
        ' from the return value, so any WHERE on the key comes from GetSQLUpdate as well.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd	
		
	End Function	

	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As Command = New Command()
		Dim whereSql As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
			
		' Delete binds only the key parameter. The declaration text goes first and the DELETE with
		' the primary-key condition follows, the same pattern as LoadByPrimaryKey.
		cmd.Parameters.Append(Parameters.Num_ppt)
		
		' Here CriaDeclaracaoParametros is given the command, while LoadByPrimaryKey gives it a
		' ListDictionary. In both cases its text is placed in front of the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' += appends to the declaration text, so the final text is the declarations, then DELETE
		' FROM [Prospect] WHERE, then the base key condition.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd


	End Function	

	''' <summary>
	''' The append order here sets the column order of the INSERT, the order in which "?" values
	''' bind, and the collection handed to GetSQLUpdate. Insert and update both read it, so adding
	''' or moving a column here changes both statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command ) 
	
		' Num_ppt is appended first, so it is the first INSERT column and the first "?" to bind.
		' Every property read on Parameters builds a new object, so each command gets its own
		' sixteen parameters.
		cmd.Parameters.Append(Parameters.Num_ppt)
		cmd.Parameters.Append(Parameters.Nome_ppt)
		cmd.Parameters.Append(Parameters.Tipo_ppt)
		cmd.Parameters.Append(Parameters.CPF_ppt)
		cmd.Parameters.Append(Parameters.DataCad_ppt)
		cmd.Parameters.Append(Parameters.UsrCad_ppt)
		cmd.Parameters.Append(Parameters.DataNasc_ppt)
		cmd.Parameters.Append(Parameters.Email_ppt)
		cmd.Parameters.Append(Parameters.NumCcm_ppt)
		cmd.Parameters.Append(Parameters.CodPesRespons_ppt)
		cmd.Parameters.Append(Parameters.CodPes_ppt)
		cmd.Parameters.Append(Parameters.Contato_ppt)
		cmd.Parameters.Append(Parameters.Anexos_ppt)
		cmd.Parameters.Append(Parameters.CodDvg_ppt)
		cmd.Parameters.Append(Parameters.NumLca_ppt)
		cmd.Parameters.Append(Parameters.BloqueioLgpd_ppt)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Num_ppt is the only key column. LoadByPrimaryKey and GetDeleteCommand bind just this one
        ' parameter to match.
        Return New String() {"Num_ppt"}
    End Function
    ''' <summary>
    ''' Positions the cursor on a zero-based row. Index 2 rewinds and then moves twice, landing on
    ''' the third row. Index 0 or below goes to the first row. Index at or beyond RowCount moves
    ''' RowCount - 1 times, which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Example with RowCount 3 and Index 7: Rewind, then the loop runs for a = 0 and a = 1, two
        ' MoveNext calls, ending on the third row. With no rows any Index satisfies Index >= 0,
        ' the loop runs zero times and the method only rewinds.
        If (Index >= Me.RowCount) Then
            Dim a As Integer
            Me.Rewind()
            ' Moving RowCount - 1 times from the first row ends on the last row.
            For a = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If
        If (Index <= 0) Then
            Me.Rewind()
            Exit Sub
        End If
        Dim i As Integer
        Me.Rewind()
        ' Index 1 runs the loop once, with i = 0, so one MoveNext from the first row lands on the
        ' second.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first access and registered with the query at that moment. Joins added later
    ''' through the same proxy are therefore seen by the query without registering again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                ' The registration call sits inside the If, so SetJoins runs at most once per
                ' entity, on the first read of Joins.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Throw without an argument rethrows the same exception with its original stack, so callers
    ''' see the validation error unchanged.
    ''' </summary>
    Private Sub ValidaDados(objProspectInfo As ProspectInfo)
        Try
            ' ValidaDadosNotNull is the only check here. AddNew(ProspectInfo), Insert and Alter
            ' all call this method before doing anything else.
            Call ValidaDadosNotNull(objProspectInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Num_ppt As Integer)

    End Sub

    ''' <summary>
    ''' Only DataCad_ppt and UsrCad_ppt are checked. Each failing name is added with a trailing
    ''' comma, so if both fail the exception receives "DataCad_ppt,UsrCad_ppt,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objProspectInfo As ProspectInfo)
        Dim ColumnsNull As String = ""
        Try

            ' A DataCad_ppt equal to this literal is reported as missing.
            If (objProspectInfo.DataCad_ppt = "#12:00:00 AM#") Then
                ColumnsNull = ColumnsNull & "DataCad_ppt,"
            End If
            ' Only Nothing fails this test. An empty UsrCad_ppt string passes and reaches the row
            ' or the database as given.
            If (objProspectInfo.UsrCad_ppt Is Nothing) Then
                ColumnsNull = ColumnsNull & "UsrCad_ppt,"
            End If
            ' The exception is raised only when at least one column failed, and it lists all of
            ' them at once instead of stopping at the first.
            If (ColumnsNull <> "") Then
                ' Raised inside the Try, so the Catch below rethrows it unchanged to ValidaDados,
                ' which rethrows it again to the public caller.
                Throw New ExceptionValoresInvalidos("", ColumnsNull)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' An upsert into the loaded rows. If rows are already loaded, the row with the same Num_ppt is
    ''' searched for. A new row is added only when the search ends at EOF; otherwise the matched row
    ''' is overwritten in place. When nothing is loaded, a new row is always added. Validation runs
    ''' first, so a missing DataCad_ppt or UsrCad_ppt leaves the rows untouched.
    ''' </summary>
    Public Overloads Sub AddNew(objProspectInfo As ProspectInfo)
        Try
            ValidaDados(objProspectInfo)
            If (MyBase.RowCount <> 0) Then
                ' FindByPrimaryKey moves the cursor. When it finds the key, no row is added, and
                ' the property writes below overwrite the columns of that existing row.
                FindByPrimaryKey(objProspectInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key.
                If (Me.DefaultView.EOF = True) Then
                    MyBase.AddNew()
                End If
            Else
                ' No search is made when nothing is loaded. A Num_ppt that already exists in the
                ' table but was never loaded therefore still gets a new row here.
                MyBase.AddNew()
            End If

            ' Num_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt and NumCcm_ppt are copied without a null
            ' check. Every other column copies the source's null state, so a null on
            ' objProspectInfo stays null here instead of becoming a default value.
            Num_ppt = objProspectInfo.Num_ppt
            ' SetColumnNull is given the source's ColumnNames value. That name must also be a
            ' column of this entity, since the null is set on this entity's row.
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.Nome_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.Nome_ppt)
            Else
                Nome_ppt = objProspectInfo.Nome_ppt
            End If
            Tipo_ppt = objProspectInfo.Tipo_ppt
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.CPF_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.CPF_ppt)
            Else
                CPF_ppt = objProspectInfo.CPF_ppt
            End If
            DataCad_ppt = objProspectInfo.DataCad_ppt
            UsrCad_ppt = objProspectInfo.UsrCad_ppt
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.DataNasc_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.DataNasc_ppt)
            Else
                DataNasc_ppt = objProspectInfo.DataNasc_ppt
            End If
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.Email_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.Email_ppt)
            Else
                Email_ppt = objProspectInfo.Email_ppt
            End If
            NumCcm_ppt = objProspectInfo.NumCcm_ppt
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.CodPesRespons_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.CodPesRespons_ppt)
            Else
                CodPesRespons_ppt = objProspectInfo.CodPesRespons_ppt
            End If
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.CodPes_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.CodPes_ppt)
            Else
                CodPes_ppt = objProspectInfo.CodPes_ppt
            End If
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.Contato_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.Contato_ppt)
            Else
                Contato_ppt = objProspectInfo.Contato_ppt
            End If
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.Anexos_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.Anexos_ppt)
            Else
                Anexos_ppt = objProspectInfo.Anexos_ppt
            End If
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.CodDvg_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.CodDvg_ppt)
            Else
                CodDvg_ppt = objProspectInfo.CodDvg_ppt
            End If
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.NumLca_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.NumLca_ppt)
            Else
                NumLca_ppt = objProspectInfo.NumLca_ppt
            End If
            If (objProspectInfo.IsColumnNull(objProspectInfo.ColumnNames.BloqueioLgpd_ppt)) Then
                MyBase.SetColumnNull(objProspectInfo.ColumnNames.BloqueioLgpd_ppt)
            Else
                BloqueioLgpd_ppt = objProspectInfo.BloqueioLgpd_ppt
            End If

        Catch ex As Exception
            ' The rethrow adds no undo. If an exception is raised after MyBase.AddNew has run, the
            ' added or matched row keeps whatever columns were already written.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validation runs before the base insert, so an invalid record never reaches the database.
    ''' </summary>
    Public Sub Insert(objProspectInfo As ProspectInfo)
        Try
            ValidaDados(objProspectInfo)
            ' The Info object itself is passed to the base Insert. This method does not add to or
            ' change the loaded rows.
            MyBase.Insert(objProspectInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same rule as Insert: the base update runs only after ValidaDados passes.
    ''' </summary>
    Public Sub Alter(objProspectInfo As ProspectInfo)
        Try
            ValidaDados(objProspectInfo)
            ' Alter is the update path for an Info object. As with Insert, only ValidaDados runs
            ' here first, and this method does not touch the loaded rows.
            MyBase.Alter(objProspectInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Only Num_ppt is set on the Info passed on. Every other field keeps its default, and the
    ''' delete goes by key alone.
    ''' </summary>
    Public Sub Delete(Num_ppt As Integer)
        Try
            ValidaDELETE(Num_ppt)
            Dim objProspectInfo As ProspectInfo = New ProspectInfo()
            objProspectInfo.Num_ppt = Num_ppt
            ' Calls the ProspectInfo overload below, so the database delete and the removal from
            ' the loaded rows both happen there.
            Delete(objProspectInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row from the database first. It then removes the matching row from the loaded
    ''' rows, if there are any, so the in-memory set matches the table.
    ''' </summary>
    Public Sub Delete(objProspectInfo As ProspectInfo)
        Dim ProspectCon As Prospect = New Prospect()
        Try
            ValidaDELETE(objProspectInfo.Num_ppt)

            ' The database delete runs before any in-memory search. If it throws, control goes
            ' straight to the Catch, and the loaded rows, cursor and filter are left as they were.
            MyBase.Delete(objProspectInfo)

            If (MyBase.RowCount <> 0) Then
                ' The caller's position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored afterwards. Without this pair, the caller would be left on
                ' whatever row the search reached.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objProspectInfoWHERE As ProspectInfo = New ProspectInfo()
                objProspectInfoWHERE.Num_ppt = objProspectInfo.Num_ppt
                ' A separate Info object carrying only the key is used for the search, so no other
                ' field of objProspectInfo affects which row is found.
                Me.FindByPrimaryKey(objProspectInfoWHERE)

                ' The key may not be among the loaded rows, for example after a filtered load. In
                ' that case only the database delete takes effect.
                If (Me.DefaultView.EOF = False) Then
                    ' Removes the row the search stopped on. AcceptChanges follows at once, so the
                    ' removal is accepted in memory in the same step as the delete.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                ' Reached only inside the If. When no rows were loaded nothing was saved, so
                ' nothing is restored.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ProspectInfo
        Dim vInfo As ProspectInfo = New ProspectInfo()

        ' EOF or BOF means there is no current row. In that case an empty ProspectInfo is
        ' returned and no field is read.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
            ' Num_ppt is copied without a null test. The five columns copied this way here
            ' (Num_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt) are the same five that
            ' AddNew(ProspectInfo) copies directly.
            vInfo.Num_ppt = Num_ppt
            ' For a null column the matching vInfo property is left unset, so the caller sees
            ' vInfo's own default for it. Non-nullable columns such as Tipo_ppt are copied
            ' directly.
            If Not MyBase.IsColumnNull("Nome_ppt") Then
                vInfo.Nome_ppt = Nome_ppt
            End If
            vInfo.Tipo_ppt = Tipo_ppt
            If Not MyBase.IsColumnNull("CPF_ppt") Then
                vInfo.CPF_ppt = CPF_ppt
            End If
            vInfo.DataCad_ppt = DataCad_ppt
            vInfo.UsrCad_ppt = UsrCad_ppt
            If Not MyBase.IsColumnNull("DataNasc_ppt") Then
                vInfo.DataNasc_ppt = DataNasc_ppt
            End If
            If Not MyBase.IsColumnNull("Email_ppt") Then
                vInfo.Email_ppt = Email_ppt
            End If
            vInfo.NumCcm_ppt = NumCcm_ppt
            If Not MyBase.IsColumnNull("CodPesRespons_ppt") Then
                vInfo.CodPesRespons_ppt = CodPesRespons_ppt
            End If
            If Not MyBase.IsColumnNull("CodPes_ppt") Then
                vInfo.CodPes_ppt = CodPes_ppt
            End If
            If Not MyBase.IsColumnNull("Contato_ppt") Then
                vInfo.Contato_ppt = Contato_ppt
            End If
            If Not MyBase.IsColumnNull("Anexos_ppt") Then
                vInfo.Anexos_ppt = Anexos_ppt
            End If
            If Not MyBase.IsColumnNull("CodDvg_ppt") Then
                vInfo.CodDvg_ppt = CodDvg_ppt
            End If
            If Not MyBase.IsColumnNull("NumLca_ppt") Then
                vInfo.NumLca_ppt = NumLca_ppt
            End If
            If Not MyBase.IsColumnNull("BloqueioLgpd_ppt") Then
                vInfo.BloqueioLgpd_ppt = BloqueioLgpd_ppt
            End If
        End If
        ' The same new object is returned whether or not there was a current row. A caller that
        ' needs to tell the two apart must check DefaultView.EOF or BOF itself.
        Return vInfo

    End Function

    ''' <summary>
    ''' Shared factory of ADODB parameters, one per column, each carrying name, SqlDbType and size.
    ''' Each name is "@" plus the column name, which GetInsertCommand and
    ''' JoinClause.AddJoinCondition rely on when they strip "@". Size is given for the VarChar
    ''' columns (150, 14, 8, 400, 30) and is 0 for the fixed-size types.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		''' <summary>
		''' Holds no state. Every member is Shared, so the class is used through its type name and
		''' never needs an instance.
		''' </summary>
		Public Sub New()
		End Sub
		
		''' <summary>
		''' Each read builds a new Parameter, so every command gets its own objects, and values set
		''' on one command do not carry into another.
		''' </summary>
		Public Shared ReadOnly Property Num_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ppt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nome_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_ppt", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ppt", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CPF_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CPF_ppt", SqlDbType.VarChar, 14)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ppt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ppt", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataNasc_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataNasc_ppt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Email_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Email_ppt", SqlDbType.VarChar, 400)
			End Get
		End Property

		Public Shared ReadOnly Property NumCcm_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCcm_ppt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesRespons_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesRespons_ppt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_ppt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contato_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contato_ppt", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ppt", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodDvg_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodDvg_ppt", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumLca_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumLca_ppt", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property BloqueioLgpd_ppt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@BloqueioLgpd_ppt", SqlDbType.Int, 0)
			End Get
		End Property


    End Class

    ''' <summary>
    ''' ComClass exposes the generated COM interface. Each
    ''' property returns the column name identical to its ColumnNames constant, and the two lists
    ''' must be kept in step.
    ''' </summary>
    <ComClass()>
    Public Class ProspectColumnNames
        Public ReadOnly Property Num_ppt As String
            Get
                Return "Num_ppt"
            End Get
        End Property
        Public ReadOnly Property Nome_ppt As String
            Get
                Return "Nome_ppt"
            End Get
        End Property
        Public ReadOnly Property Tipo_ppt As String
            Get
                Return "Tipo_ppt"
            End Get
        End Property
        Public ReadOnly Property CPF_ppt As String
            Get
                Return "CPF_ppt"
            End Get
        End Property
        Public ReadOnly Property DataCad_ppt As String
            Get
                Return "DataCad_ppt"
            End Get
        End Property
        Public ReadOnly Property UsrCad_ppt As String
            Get
                Return "UsrCad_ppt"
            End Get
        End Property
        Public ReadOnly Property DataNasc_ppt As String
            Get
                Return "DataNasc_ppt"
            End Get
        End Property
        Public ReadOnly Property Email_ppt As String
            Get
                Return "Email_ppt"
            End Get
        End Property
        Public ReadOnly Property NumCcm_ppt As String
            Get
                Return "NumCcm_ppt"
            End Get
        End Property
        Public ReadOnly Property CodPesRespons_ppt As String
            Get
                Return "CodPesRespons_ppt"
            End Get
        End Property
        Public ReadOnly Property CodPes_ppt As String
            Get
                Return "CodPes_ppt"
            End Get
        End Property
        Public ReadOnly Property Contato_ppt As String
            Get
                Return "Contato_ppt"
            End Get
        End Property
        Public ReadOnly Property Anexos_ppt As String
            Get
                Return "Anexos_ppt"
            End Get
        End Property
        Public ReadOnly Property CodDvg_ppt As String
            Get
                Return "CodDvg_ppt"
            End Get
        End Property
        Public ReadOnly Property NumLca_ppt As String
            Get
                Return "NumLca_ppt"
            End Get
        End Property
        Public ReadOnly Property BloqueioLgpd_ppt As String
            Get
                Return "BloqueioLgpd_ppt"
            End Get
        End Property
    End Class


    ''' <summary>
    ''' The column names used by the null checks and clause builders. Each value must match both the
    ''' table column and the parameter name without "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		
		''' <summary>
		''' Const values are copied into each place they are used, including the Where and Join
		''' TearOffs and the s_ null checks. Changing a value here changes those uses, but not the
		''' literal names passed to GetField or the literals in GetInfoData.
		''' </summary>
		Public Const Num_ppt As String = "Num_ppt"
		Public Const Nome_ppt As String = "Nome_ppt"
		Public Const Tipo_ppt As String = "Tipo_ppt"
		Public Const CPF_ppt As String = "CPF_ppt"
		Public Const DataCad_ppt As String = "DataCad_ppt"
		Public Const UsrCad_ppt As String = "UsrCad_ppt"
		Public Const DataNasc_ppt As String = "DataNasc_ppt"
		Public Const Email_ppt As String = "Email_ppt"
		Public Const NumCcm_ppt As String = "NumCcm_ppt"
		Public Const CodPesRespons_ppt As String = "CodPesRespons_ppt"
		Public Const CodPes_ppt As String = "CodPes_ppt"
		Public Const Contato_ppt As String = "Contato_ppt"
		Public Const Anexos_ppt As String = "Anexos_ppt"
		Public Const CodDvg_ppt As String = "CodDvg_ppt"
		Public Const NumLca_ppt As String = "NumLca_ppt"
		Public Const BloqueioLgpd_ppt As String = "BloqueioLgpd_ppt"


    End Class
    ''' <summary>
    ''' Holds the Field slot for each column. The property names must match ColumnNames, because
    ''' each getter pairs a slot with the matching name.
    ''' </summary>
    Private Class MyFields
      Public Property Num_ppt As Field
      Public Property Nome_ppt As Field
      Public Property Tipo_ppt As Field
      Public Property CPF_ppt As Field
      Public Property DataCad_ppt As Field
      Public Property UsrCad_ppt As Field
      Public Property DataNasc_ppt As Field
      Public Property Email_ppt As Field
      Public Property NumCcm_ppt As Field
      Public Property CodPesRespons_ppt As Field
      Public Property CodPes_ppt As Field
      Public Property Contato_ppt As Field
      Public Property Anexos_ppt As Field
      Public Property CodDvg_ppt As Field
      Public Property NumLca_ppt As Field
      Public Property BloqueioLgpd_ppt As Field
    End Class

    ''' <summary>
    ''' Holds the where conditions for one entity. There are two ways in: TearOff properties create
    ''' and register a new WhereParameter on every read, and the plain properties register one on
    ''' the first read and then cache it. Code that mixes both for the same column registers that
    ''' column more than once.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> Public Class WhereClause

		''' <summary>
		''' Only the entity reference is stored. Its Query and QuerySource are read again at each
		''' TearOff access, so they are not fixed when the clause is built.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get

				' One tear-off per clause, created on first use. The cached properties below all
				' go through this one instance.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)					
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_ppt() As WhereParameter
				Get
					' Every read of a TearOff property builds a new WhereParameter and adds it to
					' the query. Reading TearOff.Num_ppt twice gives two separate conditions on
					' the same column. This is how to filter a column twice, for example a range.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ppt, Parameters.Num_ppt, WhereParameter.Operand.Equal)
					' Registration uses the QuerySource the entity has at the moment of this read.
					' The same WhereParameter object is both registered and returned, so later
					' changes the caller makes to it act on the registered condition.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_ppt, Parameters.Nome_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ppt, Parameters.Tipo_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CPF_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CPF_ppt, Parameters.CPF_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ppt() As WhereParameter
				Get
					' Every condition from a TearOff starts with Operand.Equal. The operator and
					' value are changed afterwards on the returned object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ppt, Parameters.DataCad_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ppt, Parameters.UsrCad_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataNasc_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataNasc_ppt, Parameters.DataNasc_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Email_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Email_ppt, Parameters.Email_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCcm_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCcm_ppt, Parameters.NumCcm_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesRespons_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesRespons_ppt, Parameters.CodPesRespons_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_ppt, Parameters.CodPes_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contato_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contato_ppt, Parameters.Contato_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ppt, Parameters.Anexos_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDvg_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDvg_ppt, Parameters.CodDvg_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLca_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLca_ppt, Parameters.NumLca_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BloqueioLgpd_ppt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BloqueioLgpd_ppt, Parameters.BloqueioLgpd_ppt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Unlike TearOff, this property caches the first WhereParameter, so repeated reads return
		''' the same condition and add nothing more to the query.
		''' </summary>
		Public ReadOnly Property Num_ppt() As WhereParameter 
			Get
				If _Num_ppt_W Is Nothing Then
					' The first read goes through TearOff, which registers the condition, and the
					' result is kept. Later reads return the kept object and register nothing.
					_Num_ppt_W = TearOff.Num_ppt
				End If
				Return _Num_ppt_W
			End Get
		End Property

		Public ReadOnly Property Nome_ppt() As WhereParameter 
			Get
				If _Nome_ppt_W Is Nothing Then
					_Nome_ppt_W = TearOff.Nome_ppt
				End If
				Return _Nome_ppt_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ppt() As WhereParameter 
			Get
				If _Tipo_ppt_W Is Nothing Then
					_Tipo_ppt_W = TearOff.Tipo_ppt
				End If
				Return _Tipo_ppt_W
			End Get
		End Property

		Public ReadOnly Property CPF_ppt() As WhereParameter 
			Get
				If _CPF_ppt_W Is Nothing Then
					_CPF_ppt_W = TearOff.CPF_ppt
				End If
				Return _CPF_ppt_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ppt() As WhereParameter 
			Get
				If _DataCad_ppt_W Is Nothing Then
					_DataCad_ppt_W = TearOff.DataCad_ppt
				End If
				Return _DataCad_ppt_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ppt() As WhereParameter 
			Get
				If _UsrCad_ppt_W Is Nothing Then
					_UsrCad_ppt_W = TearOff.UsrCad_ppt
				End If
				Return _UsrCad_ppt_W
			End Get
		End Property

		Public ReadOnly Property DataNasc_ppt() As WhereParameter 
			Get
				If _DataNasc_ppt_W Is Nothing Then
					_DataNasc_ppt_W = TearOff.DataNasc_ppt
				End If
				Return _DataNasc_ppt_W
			End Get
		End Property

		Public ReadOnly Property Email_ppt() As WhereParameter 
			Get
				If _Email_ppt_W Is Nothing Then
					_Email_ppt_W = TearOff.Email_ppt
				End If
				Return _Email_ppt_W
			End Get
		End Property

		Public ReadOnly Property NumCcm_ppt() As WhereParameter 
			Get
				If _NumCcm_ppt_W Is Nothing Then
					_NumCcm_ppt_W = TearOff.NumCcm_ppt
				End If
				Return _NumCcm_ppt_W
			End Get
		End Property

		Public ReadOnly Property CodPesRespons_ppt() As WhereParameter 
			Get
				If _CodPesRespons_ppt_W Is Nothing Then
					_CodPesRespons_ppt_W = TearOff.CodPesRespons_ppt
				End If
				Return _CodPesRespons_ppt_W
			End Get
		End Property

		Public ReadOnly Property CodPes_ppt() As WhereParameter 
			Get
				If _CodPes_ppt_W Is Nothing Then
					_CodPes_ppt_W = TearOff.CodPes_ppt
				End If
				Return _CodPes_ppt_W
			End Get
		End Property

		Public ReadOnly Property Contato_ppt() As WhereParameter 
			Get
				If _Contato_ppt_W Is Nothing Then
					_Contato_ppt_W = TearOff.Contato_ppt
				End If
				Return _Contato_ppt_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ppt() As WhereParameter 
			Get
				If _Anexos_ppt_W Is Nothing Then
					_Anexos_ppt_W = TearOff.Anexos_ppt
				End If
				Return _Anexos_ppt_W
			End Get
		End Property

		Public ReadOnly Property CodDvg_ppt() As WhereParameter 
			Get
				If _CodDvg_ppt_W Is Nothing Then
					_CodDvg_ppt_W = TearOff.CodDvg_ppt
				End If
				Return _CodDvg_ppt_W
			End Get
		End Property

		Public ReadOnly Property NumLca_ppt() As WhereParameter 
			Get
				If _NumLca_ppt_W Is Nothing Then
					_NumLca_ppt_W = TearOff.NumLca_ppt
				End If
				Return _NumLca_ppt_W
			End Get
		End Property

		Public ReadOnly Property BloqueioLgpd_ppt() As WhereParameter 
			Get
				If _BloqueioLgpd_ppt_W Is Nothing Then
					_BloqueioLgpd_ppt_W = TearOff.BloqueioLgpd_ppt
				End If
				Return _BloqueioLgpd_ppt_W
			End Get
		End Property

		''' <summary>
		''' Each cache field is Nothing until its property is first read, and again after
		''' WhereClauseReset.
		''' </summary>
		Private _Num_ppt_W As WhereParameter = Nothing
		Private _Nome_ppt_W As WhereParameter = Nothing
		Private _Tipo_ppt_W As WhereParameter = Nothing
		Private _CPF_ppt_W As WhereParameter = Nothing
		Private _DataCad_ppt_W As WhereParameter = Nothing
		Private _UsrCad_ppt_W As WhereParameter = Nothing
		Private _DataNasc_ppt_W As WhereParameter = Nothing
		Private _Email_ppt_W As WhereParameter = Nothing
		Private _NumCcm_ppt_W As WhereParameter = Nothing
		Private _CodPesRespons_ppt_W As WhereParameter = Nothing
		Private _CodPes_ppt_W As WhereParameter = Nothing
		Private _Contato_ppt_W As WhereParameter = Nothing
		Private _Anexos_ppt_W As WhereParameter = Nothing
		Private _CodDvg_ppt_W As WhereParameter = Nothing
		Private _NumLca_ppt_W As WhereParameter = Nothing
		Private _BloqueioLgpd_ppt_W As WhereParameter = Nothing

		''' <summary>
		''' Both the cached parameters and the query's list are cleared. Clearing only the cache
		''' would leave old conditions in the query. Clearing only the query would make later reads
		''' return parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_ppt_W = Nothing
		_Nome_ppt_W = Nothing
		_Tipo_ppt_W = Nothing
		_CPF_ppt_W = Nothing
		_DataCad_ppt_W = Nothing
		_UsrCad_ppt_W = Nothing
		_DataNasc_ppt_W = Nothing
		_Email_ppt_W = Nothing
		_NumCcm_ppt_W = Nothing
		_CodPesRespons_ppt_W = Nothing
		_CodPes_ppt_W = Nothing
		_Contato_ppt_W = Nothing
		_Anexos_ppt_W = Nothing
		_CodDvg_ppt_W = Nothing
		_NumLca_ppt_W = Nothing
		_BloqueioLgpd_ppt_W = Nothing
				' After this, the next property read creates and registers a fresh condition.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Aggregate counterpart of WhereClause, with the same two routes: TearOff adds a new
	''' AggregateParameter on every read, and each cached property adds one aggregate per column
	''' until AggregateClauseReset clears it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class AggregateClause

		Public Sub New(entity As BusinessEntity)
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
		<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_ppt() As AggregateParameter
				Get
					' As with WhereClause, each TearOff read adds another aggregate to the query.
					' Use the cached properties on AggregateClause to get one aggregate per
					' column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ppt, Parameters.Num_ppt)
					' Unlike the where TearOff, AddAggregateParameter gets only the parameter,
					' without the entity's QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_ppt, Parameters.Nome_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ppt, Parameters.Tipo_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CPF_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CPF_ppt, Parameters.CPF_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ppt, Parameters.DataCad_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ppt, Parameters.UsrCad_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataNasc_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataNasc_ppt, Parameters.DataNasc_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Email_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Email_ppt, Parameters.Email_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCcm_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCcm_ppt, Parameters.NumCcm_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesRespons_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesRespons_ppt, Parameters.CodPesRespons_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_ppt, Parameters.CodPes_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contato_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contato_ppt, Parameters.Contato_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ppt, Parameters.Anexos_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDvg_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDvg_ppt, Parameters.CodDvg_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLca_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLca_ppt, Parameters.NumLca_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BloqueioLgpd_ppt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BloqueioLgpd_ppt, Parameters.BloqueioLgpd_ppt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_ppt() As AggregateParameter 
			Get
				If _Num_ppt_W Is Nothing Then
					' Registered once through TearOff on first read, then the kept object is
					' returned. AggregateClauseReset sets it back to Nothing.
					_Num_ppt_W = TearOff.Num_ppt
				End If
				Return _Num_ppt_W
			End Get
		End Property

		Public ReadOnly Property Nome_ppt() As AggregateParameter 
			Get
				If _Nome_ppt_W Is Nothing Then
					_Nome_ppt_W = TearOff.Nome_ppt
				End If
				Return _Nome_ppt_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ppt() As AggregateParameter 
			Get
				If _Tipo_ppt_W Is Nothing Then
					_Tipo_ppt_W = TearOff.Tipo_ppt
				End If
				Return _Tipo_ppt_W
			End Get
		End Property

		Public ReadOnly Property CPF_ppt() As AggregateParameter 
			Get
				If _CPF_ppt_W Is Nothing Then
					_CPF_ppt_W = TearOff.CPF_ppt
				End If
				Return _CPF_ppt_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ppt() As AggregateParameter 
			Get
				If _DataCad_ppt_W Is Nothing Then
					_DataCad_ppt_W = TearOff.DataCad_ppt
				End If
				Return _DataCad_ppt_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ppt() As AggregateParameter 
			Get
				If _UsrCad_ppt_W Is Nothing Then
					_UsrCad_ppt_W = TearOff.UsrCad_ppt
				End If
				Return _UsrCad_ppt_W
			End Get
		End Property

		Public ReadOnly Property DataNasc_ppt() As AggregateParameter 
			Get
				If _DataNasc_ppt_W Is Nothing Then
					_DataNasc_ppt_W = TearOff.DataNasc_ppt
				End If
				Return _DataNasc_ppt_W
			End Get
		End Property

		Public ReadOnly Property Email_ppt() As AggregateParameter 
			Get
				If _Email_ppt_W Is Nothing Then
					_Email_ppt_W = TearOff.Email_ppt
				End If
				Return _Email_ppt_W
			End Get
		End Property

		Public ReadOnly Property NumCcm_ppt() As AggregateParameter 
			Get
				If _NumCcm_ppt_W Is Nothing Then
					_NumCcm_ppt_W = TearOff.NumCcm_ppt
				End If
				Return _NumCcm_ppt_W
			End Get
		End Property

		Public ReadOnly Property CodPesRespons_ppt() As AggregateParameter 
			Get
				If _CodPesRespons_ppt_W Is Nothing Then
					_CodPesRespons_ppt_W = TearOff.CodPesRespons_ppt
				End If
				Return _CodPesRespons_ppt_W
			End Get
		End Property

		Public ReadOnly Property CodPes_ppt() As AggregateParameter 
			Get
				If _CodPes_ppt_W Is Nothing Then
					_CodPes_ppt_W = TearOff.CodPes_ppt
				End If
				Return _CodPes_ppt_W
			End Get
		End Property

		Public ReadOnly Property Contato_ppt() As AggregateParameter 
			Get
				If _Contato_ppt_W Is Nothing Then
					_Contato_ppt_W = TearOff.Contato_ppt
				End If
				Return _Contato_ppt_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ppt() As AggregateParameter 
			Get
				If _Anexos_ppt_W Is Nothing Then
					_Anexos_ppt_W = TearOff.Anexos_ppt
				End If
				Return _Anexos_ppt_W
			End Get
		End Property

		Public ReadOnly Property CodDvg_ppt() As AggregateParameter 
			Get
				If _CodDvg_ppt_W Is Nothing Then
					_CodDvg_ppt_W = TearOff.CodDvg_ppt
				End If
				Return _CodDvg_ppt_W
			End Get
		End Property

		Public ReadOnly Property NumLca_ppt() As AggregateParameter 
			Get
				If _NumLca_ppt_W Is Nothing Then
					_NumLca_ppt_W = TearOff.NumLca_ppt
				End If
				Return _NumLca_ppt_W
			End Get
		End Property

		Public ReadOnly Property BloqueioLgpd_ppt() As AggregateParameter 
			Get
				If _BloqueioLgpd_ppt_W Is Nothing Then
					_BloqueioLgpd_ppt_W = TearOff.BloqueioLgpd_ppt
				End If
				Return _BloqueioLgpd_ppt_W
			End Get
		End Property

		Private _Num_ppt_W As AggregateParameter = Nothing
		Private _Nome_ppt_W As AggregateParameter = Nothing
		Private _Tipo_ppt_W As AggregateParameter = Nothing
		Private _CPF_ppt_W As AggregateParameter = Nothing
		Private _DataCad_ppt_W As AggregateParameter = Nothing
		Private _UsrCad_ppt_W As AggregateParameter = Nothing
		Private _DataNasc_ppt_W As AggregateParameter = Nothing
		Private _Email_ppt_W As AggregateParameter = Nothing
		Private _NumCcm_ppt_W As AggregateParameter = Nothing
		Private _CodPesRespons_ppt_W As AggregateParameter = Nothing
		Private _CodPes_ppt_W As AggregateParameter = Nothing
		Private _Contato_ppt_W As AggregateParameter = Nothing
		Private _Anexos_ppt_W As AggregateParameter = Nothing
		Private _CodDvg_ppt_W As AggregateParameter = Nothing
		Private _NumLca_ppt_W As AggregateParameter = Nothing
		Private _BloqueioLgpd_ppt_W As AggregateParameter = Nothing

		''' <summary>
		''' The cache and the query's aggregate list must be cleared together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_ppt_W = Nothing
		_Nome_ppt_W = Nothing
		_Tipo_ppt_W = Nothing
		_CPF_ppt_W = Nothing
		_DataCad_ppt_W = Nothing
		_UsrCad_ppt_W = Nothing
		_DataNasc_ppt_W = Nothing
		_Email_ppt_W = Nothing
		_NumCcm_ppt_W = Nothing
		_CodPesRespons_ppt_W = Nothing
		_CodPes_ppt_W = Nothing
		_Contato_ppt_W = Nothing
		_Anexos_ppt_W = Nothing
		_CodDvg_ppt_W = Nothing
		_NumLca_ppt_W = Nothing
		_BloqueioLgpd_ppt_W = Nothing
				' Flushed after the cache is cleared, so the next property read creates and
				' registers a fresh aggregate.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Wraps one JoinParameter. Result columns and conditions are stored in that JoinParameter, not
	''' in this wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub


		''' <summary>
		''' The tear-off is built on the same JoinParameter this clause wraps, so conditions it
		''' creates land where AddJoinCondition and the cached properties look for them.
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
		''' Adds a column from the joined table to the result set of the query.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result columns. Join conditions and the cached _J fields are left as
		''' they are.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so it can be called only from this class or a subclass. The stored conditions
		''' and the per-column cache are cleared together, so a later property read creates a fresh
		''' condition instead of returning one that is no longer in the JoinParameter.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_ppt_J = Nothing
			Me._Nome_ppt_J = Nothing
			Me._Tipo_ppt_J = Nothing
			Me._CPF_ppt_J = Nothing
			Me._DataCad_ppt_J = Nothing
			Me._UsrCad_ppt_J = Nothing
			Me._DataNasc_ppt_J = Nothing
			Me._Email_ppt_J = Nothing
			Me._NumCcm_ppt_J = Nothing
			Me._CodPesRespons_ppt_J = Nothing
			Me._CodPes_ppt_J = Nothing
			Me._Contato_ppt_J = Nothing
			Me._Anexos_ppt_J = Nothing
			Me._CodDvg_ppt_J = Nothing
			Me._NumLca_ppt_J = Nothing
			Me._BloqueioLgpd_ppt_J = Nothing
		End Sub
	
        ''' <summary>
        ''' The Operand argument is used only when a new condition is created. If the key already
        ''' exists, the stored condition is returned and Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim ColumnName As String

            ' With no FromJoinClause the key is the bare name, e.g. "@CodPes_ppt" becomes
            ' "CodPes_ppt", which is the same key TearOff.CodPes_ppt looks up, so both routes
            ' share one condition. With a clause aliased P2 it becomes "[P2].[CodPes_ppt]", a
            ' separate key.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Reusing an existing key keeps one condition per column name on this join instead of
            ' stacking duplicates.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                condition = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' A new condition gets an empty string, False and Nothing for its remaining
                ' arguments and no table name, while the TearOff conditions pass "Prospect" as
                ' their last argument.
                condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If


            Return condition
        End Function


        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on each access,
        ''' so this cache does not last between accesses. TearOff still returns the condition
        ''' already stored in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Num_ppt() As JoinCondition
            Get
                If _Num_ppt_J Is Nothing Then
                    _Num_ppt_J = TearOff.Num_ppt
                End If
                Return _Num_ppt_J
            End Get
        End Property

        Public ReadOnly Property Nome_ppt() As JoinCondition
            Get
                If _Nome_ppt_J Is Nothing Then
                    _Nome_ppt_J = TearOff.Nome_ppt
                End If
                Return _Nome_ppt_J
            End Get
        End Property

        Public ReadOnly Property Tipo_ppt() As JoinCondition
            Get
                If _Tipo_ppt_J Is Nothing Then
                    _Tipo_ppt_J = TearOff.Tipo_ppt
                End If
                Return _Tipo_ppt_J
            End Get
        End Property

        Public ReadOnly Property CPF_ppt() As JoinCondition
            Get
                If _CPF_ppt_J Is Nothing Then
                    _CPF_ppt_J = TearOff.CPF_ppt
                End If
                Return _CPF_ppt_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ppt() As JoinCondition
            Get
                If _DataCad_ppt_J Is Nothing Then
                    _DataCad_ppt_J = TearOff.DataCad_ppt
                End If
                Return _DataCad_ppt_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ppt() As JoinCondition
            Get
                If _UsrCad_ppt_J Is Nothing Then
                    _UsrCad_ppt_J = TearOff.UsrCad_ppt
                End If
                Return _UsrCad_ppt_J
            End Get
        End Property

        Public ReadOnly Property DataNasc_ppt() As JoinCondition
            Get
                If _DataNasc_ppt_J Is Nothing Then
                    _DataNasc_ppt_J = TearOff.DataNasc_ppt
                End If
                Return _DataNasc_ppt_J
            End Get
        End Property

        Public ReadOnly Property Email_ppt() As JoinCondition
            Get
                If _Email_ppt_J Is Nothing Then
                    _Email_ppt_J = TearOff.Email_ppt
                End If
                Return _Email_ppt_J
            End Get
        End Property

        Public ReadOnly Property NumCcm_ppt() As JoinCondition
            Get
                If _NumCcm_ppt_J Is Nothing Then
                    _NumCcm_ppt_J = TearOff.NumCcm_ppt
                End If
                Return _NumCcm_ppt_J
            End Get
        End Property

        Public ReadOnly Property CodPesRespons_ppt() As JoinCondition
            Get
                If _CodPesRespons_ppt_J Is Nothing Then
                    _CodPesRespons_ppt_J = TearOff.CodPesRespons_ppt
                End If
                Return _CodPesRespons_ppt_J
            End Get
        End Property

        Public ReadOnly Property CodPes_ppt() As JoinCondition
            Get
                If _CodPes_ppt_J Is Nothing Then
                    _CodPes_ppt_J = TearOff.CodPes_ppt
                End If
                Return _CodPes_ppt_J
            End Get
        End Property

        Public ReadOnly Property Contato_ppt() As JoinCondition
            Get
                If _Contato_ppt_J Is Nothing Then
                    _Contato_ppt_J = TearOff.Contato_ppt
                End If
                Return _Contato_ppt_J
            End Get
        End Property

        Public ReadOnly Property Anexos_ppt() As JoinCondition
            Get
                If _Anexos_ppt_J Is Nothing Then
                    _Anexos_ppt_J = TearOff.Anexos_ppt
                End If
                Return _Anexos_ppt_J
            End Get
        End Property

        Public ReadOnly Property CodDvg_ppt() As JoinCondition
            Get
                If _CodDvg_ppt_J Is Nothing Then
                    _CodDvg_ppt_J = TearOff.CodDvg_ppt
                End If
                Return _CodDvg_ppt_J
            End Get
        End Property

        Public ReadOnly Property NumLca_ppt() As JoinCondition
            Get
                If _NumLca_ppt_J Is Nothing Then
                    _NumLca_ppt_J = TearOff.NumLca_ppt
                End If
                Return _NumLca_ppt_J
            End Get
        End Property

        Public ReadOnly Property BloqueioLgpd_ppt() As JoinCondition
            Get
                If _BloqueioLgpd_ppt_J Is Nothing Then
                    _BloqueioLgpd_ppt_J = TearOff.BloqueioLgpd_ppt
                End If
                Return _BloqueioLgpd_ppt_J
            End Get
        End Property
        ''' <summary>
        ''' The per-column condition cache for this wrapper. ClearJoinConditions sets all sixteen
        ''' back to Nothing.
        ''' </summary>
        Private _Num_ppt_J As JoinCondition = Nothing
		Private _Nome_ppt_J As JoinCondition = Nothing
		Private _Tipo_ppt_J As JoinCondition = Nothing
		Private _CPF_ppt_J As JoinCondition = Nothing
		Private _DataCad_ppt_J As JoinCondition = Nothing
		Private _UsrCad_ppt_J As JoinCondition = Nothing
		Private _DataNasc_ppt_J As JoinCondition = Nothing
		Private _Email_ppt_J As JoinCondition = Nothing
		Private _NumCcm_ppt_J As JoinCondition = Nothing
		Private _CodPesRespons_ppt_J As JoinCondition = Nothing
		Private _CodPes_ppt_J As JoinCondition = Nothing
		Private _Contato_ppt_J As JoinCondition = Nothing
		Private _Anexos_ppt_J As JoinCondition = Nothing
		Private _CodDvg_ppt_J As JoinCondition = Nothing
		Private _NumLca_ppt_J As JoinCondition = Nothing
		Private _BloqueioLgpd_ppt_J As JoinCondition = Nothing
		''' <summary>
		''' Set once in the constructor. Every method of this clause and its tear-off works on this
		''' shared JoinParameter.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter


#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, which add on every read, this one first looks
		''' for an existing condition. Repeated reads therefore return the same JoinCondition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter
		Public Sub New(clause As JoinParameter)
			Me._clause = clause
		End Sub

        Public ReadOnly Property Num_ppt() As JoinCondition
            Get
                ' Conditions are looked up by bare column name. An existing one is returned, so
                ' each column gets at most one condition on this join no matter how many
                ' JoinClause wrappers ask for it.
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.Num_ppt)
                Else
                    ' "Prospect" is the table name this condition refers to, the same name used as
                    ' QuerySource.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_ppt, Parameters.Num_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     ' The ContainsKey test above relies on this condition being stored under
                     ' ColumnNames.Num_ppt, so a second read returns it instead of adding another.
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property Nome_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Nome_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.Nome_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Nome_ppt, Parameters.Nome_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property Tipo_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.Tipo_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Tipo_ppt, Parameters.Tipo_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property CPF_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CPF_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.CPF_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CPF_ppt, Parameters.CPF_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property DataCad_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.DataCad_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_ppt, Parameters.DataCad_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property UsrCad_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.UsrCad_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ppt, Parameters.UsrCad_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property DataNasc_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataNasc_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.DataNasc_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataNasc_ppt, Parameters.DataNasc_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property Email_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Email_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.Email_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Email_ppt, Parameters.Email_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property NumCcm_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCcm_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.NumCcm_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumCcm_ppt, Parameters.NumCcm_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property CodPesRespons_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesRespons_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.CodPesRespons_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodPesRespons_ppt, Parameters.CodPesRespons_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property CodPes_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.CodPes_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodPes_ppt, Parameters.CodPes_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property Contato_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Contato_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.Contato_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Contato_ppt, Parameters.Contato_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property Anexos_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.Anexos_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_ppt, Parameters.Anexos_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property CodDvg_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDvg_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.CodDvg_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodDvg_ppt, Parameters.CodDvg_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property NumLca_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLca_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.NumLca_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumLca_ppt, Parameters.NumLca_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property
        Public ReadOnly Property BloqueioLgpd_ppt() As JoinCondition
            Get
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.BloqueioLgpd_ppt)) Then
                    Return _clause.JoinConditions.Item(ColumnNames.BloqueioLgpd_ppt)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.BloqueioLgpd_ppt, Parameters.BloqueioLgpd_ppt, "", WhereParameter.Operand.Equal, False, Nothing, "Prospect")
                     Me._clause.AddJoinCondition(where)
                    Return where
                End If

            End Get
        End Property

			''' <summary>
			''' Holds a JoinParameter, not a JoinClause, so the tear-off writes straight into the
			''' parameter the clause wraps.
			''' </summary>
			Private _clause as JoinParameter
		End Class
#End Region	

	End Class


	''' <summary>
	''' Adds a typed Default indexer, keyed by joined alias, over the join list inherited from
	''' DynamicQuery.ListJoinsParameter. Joins hands this proxy to the query once, on its first
	''' read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter        
		
		''' <summary>
		''' Returns Nothing for an alias that was never added, so callers must check before use. A
		''' new JoinClause wraps the stored JoinParameter on every read, and conditions added
		''' through it are kept in that JoinParameter.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
			Get
				If ( Me.Contains(JoinedAlias) ) Then
					' Example: reading Joins("P2").Num_ppt twice builds two JoinClause wrappers,
					' but the second TearOff finds the Num_ppt key already stored, so both reads
					' return the same condition.
					Return New JoinClause(MyBase.Item(JoinedAlias))					
				End If	
				
				Return Nothing
			End Get
		End Property	
		
	End Class


End Class
