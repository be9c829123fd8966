' Maps rows of the Convenio table to typed properties over the recordset held by the
' SqlClientEntity base, and builds the SQL that loads, inserts, updates and deletes those rows.
' Loads go through LoadFromSql with parameter declarations placed ahead of the statement. The
' base's insert, update and delete work is served by three overridden command builders, whose
' parameters all come from the shared Parameters factory in one fixed column order. Where,
' Aggregate and Joins are created lazily for each entity, and they register conditions on the base
' Query as their column properties are read. The ConvenioInfo methods at the end check required
' fields, copy data between an info object and the current row, and keep the loaded rows in step
' after a delete.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the entity; Delete(ConvenioInfo) creates a Convenio, so a concrete class by
''' that name is built on it. Each column appears under the same name in ColumnNames,
''' ConvenioColumnNames, Parameters, MyFields, the typed and s_ properties, and the three clause
''' classes. Adding or renaming a column therefore means changing all of those lists together.
''' </summary>
MustInherit Public Class _Convenio 
    Inherits SqlClientEntity
    ''' <summary>
    ''' QuerySource names the table for every statement built in this class and for each where
    ''' parameter the clauses register. It has to be set before any load runs or any command is
    ''' built.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "Convenio"
    End Sub

    ''' <summary>
    ''' Adds nothing to the base behaviour. The overload further down that takes a ConvenioInfo
    ''' decides whether to call this or to reuse a loaded row that already has the same key.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub
	

    ''' <summary>
    ''' Reads the whole table with no filter and no placeholders, so Nothing is passed as the
    ''' parameter list. The table name is concatenated without the brackets the other statements
    ''' here use. The result is the base's success flag.
    ''' </summary>
    Public Function LoadAll() As Boolean

    	Dim parameters As ListDictionary = Nothing
    	
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row matching all six key columns. The arguments are in alphabetical order, as in
    ''' GetPrimaryKeyFields. The parameters, however, are added in the Empresa, Banco, Conta, Tipo,
    ''' Convenio, Agencia order that GetDeleteCommand and CreateParameters also use.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Agencia_cnv As String, ByVal Banco_cnv As Int16, ByVal Conta_cnv As String, ByVal Convenio_cnv As String, ByVal Empresa_cnv As Int16, ByVal Tipo_cnv As String) As Boolean

        ' The dictionary maps each Parameter object built by the Parameters factory to its value.
        ' The same dictionary feeds both the declaration prefix and LoadFromSql.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        
        parameters.Add(_Convenio.Parameters.Empresa_cnv, Empresa_cnv)
        parameters.Add(_Convenio.Parameters.Banco_cnv, Banco_cnv)
        parameters.Add(_Convenio.Parameters.Conta_cnv, Conta_cnv)
        parameters.Add(_Convenio.Parameters.Tipo_cnv, Tipo_cnv)
        parameters.Add(_Convenio.Parameters.Convenio_cnv, Convenio_cnv)
        parameters.Add(_Convenio.Parameters.Agencia_cnv, Agencia_cnv)

        ' The statement starts with the parameter declarations built from the dictionary, and the
        ' SELECT follows them in the same batch.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still empty here, so the text ends in WHERE, and the key predicate is
        ' appended on the return line below. The final text is the declarations, then SELECT *
        ' FROM [Convenio] WHERE, then whatever GetWherePrimaryKey returns.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Filled by ColumnNamesCOM on its first call and reused for the life of the entity.
    ''' </summary>
    Private mt As ConvenioColumnNames

    ''' <summary>
    ''' Gives COM callers the column names as an object, because the ColumnNames class is marked not
    ''' COM-visible. Repeated calls return the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConvenioColumnNames
        If mt Is Nothing Then
            mt = New ConvenioColumnNames()
        End If
        Return mt
    End Function

    ''' <summary>
    ''' Column names as constants for .NET callers. The typed properties and the where, aggregate
    ''' and join code all look columns up through these strings, so each one must match its column
    ''' name in the table.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Empresa_cnv As String = "Empresa_cnv"
        Public Const Banco_cnv As String = "Banco_cnv"
        Public Const Conta_cnv As String = "Conta_cnv"
        Public Const Tipo_cnv As String = "Tipo_cnv"
        Public Const Convenio_cnv As String = "Convenio_cnv"
        Public Const Agencia_cnv As String = "Agencia_cnv"
        Public Const UsrCad_cnv As String = "UsrCad_cnv"
        Public Const DataCad_cnv As String = "DataCad_cnv"
        Public Const AtivoInat_cnv As String = "AtivoInat_cnv"
        Public Const ConfirmacaoAutomatica_cnv As String = "ConfirmacaoAutomatica_cnv"
        Public Const UsaWorkspace_cnv As String = "UsaWorkspace_cnv"
        Public Const Workspace_cnv As String = "Workspace_cnv"

    End Class

    ''' <summary>
    ''' Holds the same twelve names as ColumnNames, but as read-only instance properties on a
    ''' ComClass so that COM clients can read them.
    ''' </summary>
    <ComClass()>
    Public Class ConvenioColumnNames
        ''' <summary>
        ''' A public parameterless constructor lets COM clients create the class.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
        Public ReadOnly Property Empresa_cnv As String
            Get
                Return "Empresa_cnv"
            End Get
        End Property
        Public ReadOnly Property Banco_cnv As String
            Get
                Return "Banco_cnv"
            End Get
        End Property
        Public ReadOnly Property Conta_cnv As String
            Get
                Return "Conta_cnv"
            End Get
        End Property
        Public ReadOnly Property Tipo_cnv As String
            Get
                Return "Tipo_cnv"
            End Get
        End Property
        Public ReadOnly Property Convenio_cnv As String
            Get
                Return "Convenio_cnv"
            End Get
        End Property
        Public ReadOnly Property Agencia_cnv As String
            Get
                Return "Agencia_cnv"
            End Get
        End Property
        Public ReadOnly Property UsrCad_cnv As String
            Get
                Return "UsrCad_cnv"
            End Get
        End Property
        Public ReadOnly Property DataCad_cnv As String
            Get
                Return "DataCad_cnv"
            End Get
        End Property
        Public ReadOnly Property AtivoInat_cnv As String
            Get
                Return "AtivoInat_cnv"
            End Get
        End Property
        Public ReadOnly Property ConfirmacaoAutomatica_cnv As String
            Get
                Return "ConfirmacaoAutomatica_cnv"
            End Get
        End Property
        Public ReadOnly Property UsaWorkspace_cnv As String
            Get
                Return "UsaWorkspace_cnv"
            End Get
        End Property
        Public ReadOnly Property Workspace_cnv As String
            Get
                Return "Workspace_cnv"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Factory for each column's ADODB parameter. Each read calls CriaADODBAParameter with the
    ''' column name prefixed by an at sign, the SQL type and a size, and nothing is cached in this
    ''' class. Other code strips the at sign to get the column name, so the rest of each parameter
    ''' name must equal the ColumnNames value.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters 
        public shared ReadOnly Property Empresa_cnv As Parameter
            Get
                ' Size 0 is passed for the fixed-width types SmallInt, DateTime, TinyInt and Bit;
                ' only the VarChar parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cnv", SqlDbType.SmallInt, 0)
            End Get
        End Property
        public shared ReadOnly Property Banco_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_cnv", SqlDbType.SmallInt, 0)
            End Get
        End Property
        public shared ReadOnly Property Conta_cnv As Parameter
            Get
                ' The VarChar sizes 20, 1, 25, 10, 8 and 40 belong to Conta, Tipo, Convenio,
                ' Agencia, UsrCad and Workspace, and are the declared lengths of those parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_cnv", SqlDbType.VarChar, 20)
            End Get
        End Property
        public shared ReadOnly Property Tipo_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cnv", SqlDbType.VarChar, 1)
            End Get
        End Property
        public shared ReadOnly Property Convenio_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Convenio_cnv", SqlDbType.VarChar, 25)
            End Get
        End Property
        public shared ReadOnly Property Agencia_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Agencia_cnv", SqlDbType.VarChar, 10)
            End Get
        End Property
        public shared ReadOnly Property UsrCad_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cnv", SqlDbType.VarChar, 8)
            End Get
        End Property
        public shared ReadOnly Property DataCad_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cnv", SqlDbType.DateTime, 0)
            End Get
        End Property
        public shared ReadOnly Property AtivoInat_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtivoInat_cnv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        public shared ReadOnly Property ConfirmacaoAutomatica_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ConfirmacaoAutomatica_cnv", SqlDbType.Bit, 0)
            End Get
        End Property
        public shared ReadOnly Property UsaWorkspace_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsaWorkspace_cnv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        public shared ReadOnly Property Workspace_cnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Workspace_cnv", SqlDbType.VarChar, 40)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each typed accessor reads or writes the current row's column through GetField, passing both
    ''' the MyFields slot and the column name. The base helpers such as GetShort and SetShort do the
    ''' conversion. None of these accessors checks for NULL itself, so reading a NULL column depends
    ''' on the base helper; the s_ variants further down test IsColumnNull first.
    ''' </summary>
    Public Overridable Property Empresa_cnv As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cnv, ColumnNames.Empresa_cnv))
        End Get
        Set (ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cnv, ColumnNames.Empresa_cnv),Value)
        End Set
    End Property

    Public Overridable Property Banco_cnv As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_cnv, ColumnNames.Banco_cnv))
        End Get
        Set (ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Banco_cnv, ColumnNames.Banco_cnv),Value)
        End Set
    End Property

    Public Overridable Property Conta_cnv As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_cnv, ColumnNames.Conta_cnv))
        End Get
        Set (ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Conta_cnv, ColumnNames.Conta_cnv),Value)
        End Set
    End Property

    Public Overridable Property Tipo_cnv As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_cnv, ColumnNames.Tipo_cnv))
        End Get
        Set (ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Tipo_cnv, ColumnNames.Tipo_cnv),Value)
        End Set
    End Property

    Public Overridable Property Convenio_cnv As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Convenio_cnv, ColumnNames.Convenio_cnv))
        End Get
        Set (ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Convenio_cnv, ColumnNames.Convenio_cnv),Value)
        End Set
    End Property

    Public Overridable Property Agencia_cnv As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Agencia_cnv, ColumnNames.Agencia_cnv))
        End Get
        Set (ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Agencia_cnv, ColumnNames.Agencia_cnv),Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cnv As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cnv, ColumnNames.UsrCad_cnv))
        End Get
        Set (ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cnv, ColumnNames.UsrCad_cnv),Value)
        End Set
    End Property

    ''' <summary>
    ''' GetInfoData reads this column and UsrCad_cnv without a NULL check. ValidaDadosNotNull also
    ''' requires both of them before AddNew, Insert or Alter proceeds.
    ''' </summary>
    Public Overridable Property DataCad_cnv As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cnv, ColumnNames.DataCad_cnv))
        End Get
        Set (ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cnv, ColumnNames.DataCad_cnv),Value)
        End Set
    End Property

    Public Overridable Property AtivoInat_cnv As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AtivoInat_cnv, ColumnNames.AtivoInat_cnv))
        End Get
        Set (ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AtivoInat_cnv, ColumnNames.AtivoInat_cnv),Value)
        End Set
    End Property

    ''' <summary>
    ''' This column and the two below it, UsaWorkspace_cnv and Workspace_cnv, are the ones AddNew
    ''' and GetInfoData treat as nullable. Those methods copy the NULL state instead of a value.
    ''' </summary>
    Public Overridable Property ConfirmacaoAutomatica_cnv As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ConfirmacaoAutomatica_cnv, ColumnNames.ConfirmacaoAutomatica_cnv))
        End Get
        Set (ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.ConfirmacaoAutomatica_cnv, ColumnNames.ConfirmacaoAutomatica_cnv),Value)
        End Set
    End Property

    Public Overridable Property UsaWorkspace_cnv As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.UsaWorkspace_cnv, ColumnNames.UsaWorkspace_cnv))
        End Get
        Set (ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.UsaWorkspace_cnv, ColumnNames.UsaWorkspace_cnv),Value)
        End Set
    End Property

    Public Overridable Property Workspace_cnv As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Workspace_cnv, ColumnNames.Workspace_cnv))
        End Get
        Set (ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Workspace_cnv, ColumnNames.Workspace_cnv),Value)
        End Set
    End Property

    ''' <summary>
    ''' String views of the columns. The getter returns String.Empty for a NULL column and otherwise
    ''' the base's text form of the value. The setter turns String.Empty into NULL and sends any
    ''' other text through the matching SetXAsString conversion into the typed property. For
    ''' example, setting s_Banco_cnv to "" makes the column NULL, and reading it back gives
    ''' String.Empty.
    ''' </summary>
    Public Overridable Property s_Empresa_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cnv, ColumnNames.Empresa_cnv))
        End Get
        Set (ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so both Nothing and ""
            ' set the column to NULL. A space or any other text goes to the conversion.
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.Empresa_cnv)
            Else
                Me.Empresa_cnv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Banco_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_cnv, ColumnNames.Banco_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.Banco_cnv)
            Else
                Me.Banco_cnv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text columns also pass through GetStringAsString and SetStringAsString. As a result, an
    ''' empty string written through an s_ property is stored as NULL, never as an empty string.
    ''' </summary>
    Public Overridable Property s_Conta_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Conta_cnv) Then
                Return String.Empty
            End If
            ' The typed Conta_cnv getter is bypassed here, so the text comes straight from the
            ' base's string conversion of the field.
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_cnv, ColumnNames.Conta_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.Conta_cnv)
            Else
                Me.Conta_cnv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_cnv, ColumnNames.Tipo_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.Tipo_cnv)
            Else
                Me.Tipo_cnv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Convenio_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Convenio_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Convenio_cnv, ColumnNames.Convenio_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.Convenio_cnv)
            Else
                Me.Convenio_cnv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Agencia_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Agencia_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Agencia_cnv, ColumnNames.Agencia_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.Agencia_cnv)
            Else
                Me.Agencia_cnv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cnv, ColumnNames.UsrCad_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.UsrCad_cnv)
            Else
                Me.UsrCad_cnv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is parsed and formatted by the base helpers, so the accepted and produced formats
    ''' are whatever SetDateTimeAsString and GetDateTimeAsString use.
    ''' </summary>
    Public Overridable Property s_DataCad_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cnv, ColumnNames.DataCad_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.DataCad_cnv)
            Else
                ' The converted value goes through the typed DataCad_cnv setter, so it ends up in
                ' the column exactly as a direct DateTime assignment would.
                Me.DataCad_cnv = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtivoInat_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtivoInat_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtivoInat_cnv, ColumnNames.AtivoInat_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.AtivoInat_cnv)
            Else
                Me.AtivoInat_cnv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text round-trips through GetBooleanAsString and SetBooleanAsString in the base.
    ''' </summary>
    Public Overridable Property s_ConfirmacaoAutomatica_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ConfirmacaoAutomatica_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ConfirmacaoAutomatica_cnv, ColumnNames.ConfirmacaoAutomatica_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.ConfirmacaoAutomatica_cnv)
            Else
                Me.ConfirmacaoAutomatica_cnv = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsaWorkspace_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsaWorkspace_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.UsaWorkspace_cnv, ColumnNames.UsaWorkspace_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.UsaWorkspace_cnv)
            Else
                Me.UsaWorkspace_cnv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Workspace_cnv As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Workspace_cnv) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Workspace_cnv, ColumnNames.Workspace_cnv))
        End Get
        Set (ByVal Value As String)
            If String.Empty = value 
                MyBase.SetColumnNull(ColumnNames.Workspace_cnv)
            Else
                Me.Workspace_cnv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Field slots passed to GetField together with each column name. There is one instance per
    ''' entity, created along with it.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Created on the first read of Where and kept afterwards, so the conditions cached inside it
    ''' persist until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    
    ''' <summary>
    ''' Built only when first read, so an entity that never filters never creates a clause. Every
    ''' read returns the same clause bound to this entity.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End get
    End Property

    ''' <summary>
    ''' Same lazy pattern as _whereClause, used for aggregate columns.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' The first read creates the clause and later reads return it, so its cached aggregate
    ''' parameters last until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the parameter list. With the twelve parameters from
    ''' CreateParameters, the column list becomes [Empresa_cnv],[Banco_cnv] and so on up to
    ''' [Workspace_cnv], and the values list holds twelve ? markers.
    ''' </summary>
    Protected Overrides Function GetInsertCommand As Command
		
		Dim cmd As Command = new CommandClass()
		Dim strColumns As New  StringBuilder
		Dim strValues As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
        ' The ? markers are positional, so the nth parameter appended goes with the nth column
        ' listed. Both lists are built in the same loop, which keeps them aligned.
        CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            strColumns.Append("[")
            ' Each column name is the parameter name with its at sign removed, which is why the
            ' Parameters names mirror the column names.
            strColumns.Append(p.Name.Replace("@",""))
            strColumns.Append("],")
            strValues.Append("?,") 
        Next

		' ToString(0, Length - 1) drops the trailing comma from each builder. This relies on at
		' least one parameter being present, and CreateParameters always appends twelve.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource(), strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))
        
		Return cmd	

    End Function


    ''' <summary>
    ''' Uses the same twelve parameters as the INSERT, but the UPDATE text comes from the base's
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand As Command
        
		Dim cmd As Command = New CommandClass()
        

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The parameters must be appended before this line, because GetSQLUpdate builds its text
        ' from the collection it is given.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd	
        
    End Function

    ''' <summary>
    ''' DELETE needs only the six key columns, appended in the same order LoadByPrimaryKey uses. The
    ''' text is the parameter declarations followed by the DELETE with the base's key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand As Command
        Dim cmd As Command = new CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        
        cmd.Parameters.Append(Parameters.Empresa_cnv)
        cmd.Parameters.Append(Parameters.Banco_cnv)
        cmd.Parameters.Append(Parameters.Conta_cnv)
        cmd.Parameters.Append(Parameters.Tipo_cnv)
        cmd.Parameters.Append(Parameters.Convenio_cnv)
        cmd.Parameters.Append(Parameters.Agencia_cnv)
        ' The declarations are assigned first and the DELETE is appended on the next line, so the
        ' declarations stay ahead of it in one batch.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd	

    End Function

    ''' <summary>
    ''' The one place that fixes the parameter order for insert and update. Adding a column means
    ''' appending its parameter here as well as defining it in Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as Command)
        
        cmd.Parameters.Append(Parameters.Empresa_cnv)
        cmd.Parameters.Append(Parameters.Banco_cnv)
        cmd.Parameters.Append(Parameters.Conta_cnv)
        cmd.Parameters.Append(Parameters.Tipo_cnv)
        cmd.Parameters.Append(Parameters.Convenio_cnv)
        cmd.Parameters.Append(Parameters.Agencia_cnv)
        cmd.Parameters.Append(Parameters.UsrCad_cnv)
        cmd.Parameters.Append(Parameters.DataCad_cnv)
        cmd.Parameters.Append(Parameters.AtivoInat_cnv)
        cmd.Parameters.Append(Parameters.ConfirmacaoAutomatica_cnv)
        cmd.Parameters.Append(Parameters.UsaWorkspace_cnv)
        cmd.Parameters.Append(Parameters.Workspace_cnv)
	
    End Sub

    ''' <summary>
    ''' Names the six columns that identify a row. The order here is alphabetical, unlike the
    ''' Empresa-first order of the key parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { ColumnNames.Agencia_cnv, ColumnNames.Banco_cnv, ColumnNames.Conta_cnv, ColumnNames.Convenio_cnv, ColumnNames.Empresa_cnv, ColumnNames.Tipo_cnv}	
    End Function

    ''' <summary>
    ''' One Field slot per column. The typed properties pass each slot to GetField along with its
    ''' column name.
    ''' </summary>
    Private class MyFields
        public property Empresa_cnv As Field
        public property Banco_cnv As Field
        public property Conta_cnv As Field
        public property Tipo_cnv As Field
        public property Convenio_cnv As Field
        public property Agencia_cnv As Field
        public property UsrCad_cnv As Field
        public property DataCad_cnv As Field
        public property AtivoInat_cnv As Field
        public property ConfirmacaoAutomatica_cnv As Field
        public property UsaWorkspace_cnv as Field
        public property Workspace_cnv as Field

    end class

    ''' <summary>
    ''' Builds equality filters on the base Query. The first read of Where.X asks TearOff.X for a
    ''' new WhereParameter, which registers it with the query. The result is then cached, so later
    ''' reads of Where.X return that same parameter instead of adding another condition.
    ''' </summary>
    <ComVisible(False)>
    Public class WhereClause
        public sub new(ByVal entity As BusinessEntity)
            Me._entity = entity
        end sub
		
        ''' <summary>
        ''' TearOff is created once per clause. Unlike the cached properties here, each of its
        ''' column properties registers a fresh parameter on every read, which makes two conditions
        ''' on one column possible.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter 

        ''' <summary>
        ''' For example, reading Where.Empresa_cnv twice leaves one registered condition, while
        ''' reading Where.TearOff.Empresa_cnv twice leaves two.
        ''' </summary>
        Public ReadOnly Property Empresa_cnv() As WhereParameter
            Get
                If _Empresa_cnv_W Is Nothing Then
                    _Empresa_cnv_W = TearOff.Empresa_cnv
                End If
                Return _Empresa_cnv_W
            End Get
        End Property

        Public ReadOnly Property Banco_cnv() As WhereParameter
            Get
                If _Banco_cnv_W Is Nothing Then
                    _Banco_cnv_W = TearOff.Banco_cnv
                End If
                Return _Banco_cnv_W
            End Get
        End Property

        Public ReadOnly Property Conta_cnv() As WhereParameter
            Get
                If _Conta_cnv_W Is Nothing Then
                    _Conta_cnv_W = TearOff.Conta_cnv
                End If
                Return _Conta_cnv_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cnv() As WhereParameter
            Get
                If _Tipo_cnv_W Is Nothing Then
                    _Tipo_cnv_W = TearOff.Tipo_cnv
                End If
                Return _Tipo_cnv_W
            End Get
        End Property

        Public ReadOnly Property Convenio_cnv() As WhereParameter
            Get
                If _Convenio_cnv_W Is Nothing Then
                    _Convenio_cnv_W = TearOff.Convenio_cnv
                End If
                Return _Convenio_cnv_W
            End Get
        End Property

        Public ReadOnly Property Agencia_cnv() As WhereParameter
            Get
                If _Agencia_cnv_W Is Nothing Then
                    _Agencia_cnv_W = TearOff.Agencia_cnv
                End If
                Return _Agencia_cnv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cnv() As WhereParameter
            Get
                If _UsrCad_cnv_W Is Nothing Then
                    _UsrCad_cnv_W = TearOff.UsrCad_cnv
                End If
                Return _UsrCad_cnv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cnv() As WhereParameter
            Get
                If _DataCad_cnv_W Is Nothing Then
                    _DataCad_cnv_W = TearOff.DataCad_cnv
                End If
                Return _DataCad_cnv_W
            End Get
        End Property

        Public ReadOnly Property AtivoInat_cnv() As WhereParameter
            Get
                If _AtivoInat_cnv_W Is Nothing Then
                    _AtivoInat_cnv_W = TearOff.AtivoInat_cnv
                End If
                Return _AtivoInat_cnv_W
            End Get
        End Property

        Public ReadOnly Property ConfirmacaoAutomatica_cnv() As WhereParameter
            Get
                If _ConfirmacaoAutomatica_cnv_W Is Nothing Then
                    _ConfirmacaoAutomatica_cnv_W = TearOff.ConfirmacaoAutomatica_cnv
                End If
                Return _ConfirmacaoAutomatica_cnv_W
            End Get
        End Property

        Public ReadOnly Property UsaWorkspace_cnv() As WhereParameter
            Get
                If _UsaWorkspace_cnv_W Is Nothing Then
                    _UsaWorkspace_cnv_W = TearOff.UsaWorkspace_cnv
                End If
                Return _UsaWorkspace_cnv_W
            End Get
        End Property

        Public ReadOnly Property Workspace_cnv() As WhereParameter
            Get
                If _Workspace_cnv_W Is Nothing Then
                    _Workspace_cnv_W = TearOff.Workspace_cnv
                End If
                Return _Workspace_cnv_W
            End Get
        End Property

        ''' <summary>
        ''' Each property builds a new WhereParameter with the Equal operand and the column's
        ''' Parameter, and adds it to the owning entity's Query under its QuerySource before
        ''' returning it.
        ''' </summary>
        <ComVisible(False)>
        public class TearOffWhereParameter

            public sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property Empresa_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cnv, Parameters.Empresa_cnv, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_cnv, Parameters.Banco_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_cnv, Parameters.Conta_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cnv, Parameters.Tipo_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Convenio_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Convenio_cnv, Parameters.Convenio_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Agencia_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Agencia_cnv, Parameters.Agencia_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cnv, Parameters.UsrCad_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cnv, Parameters.DataCad_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtivoInat_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtivoInat_cnv, Parameters.AtivoInat_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConfirmacaoAutomatica_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ConfirmacaoAutomatica_cnv, Parameters.ConfirmacaoAutomatica_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsaWorkspace_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsaWorkspace_cnv, Parameters.UsaWorkspace_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Workspace_cnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Workspace_cnv, Parameters.Workspace_cnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
	
        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Clearing only
        ''' the cache would leave the old conditions in the query. Flushing only the query would
        ''' leave cached parameters that the next Where.X read returns without registering them
        ''' again.
        ''' </summary>
        Public Sub WhereClauseReset()

        	Me._Empresa_cnv_W = Nothing
        	Me._Banco_cnv_W = Nothing
        	Me._Conta_cnv_W = Nothing
        	Me._Tipo_cnv_W = Nothing
        	Me._Convenio_cnv_W = Nothing
        	Me._Agencia_cnv_W = Nothing
        	Me._UsrCad_cnv_W = Nothing
        	Me._DataCad_cnv_W = Nothing
        	Me._AtivoInat_cnv_W = Nothing
        	Me._ConfirmacaoAutomatica_cnv_W = Nothing
        	Me._UsaWorkspace_cnv_W = Nothing
        	Me._Workspace_cnv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column caches, filled by the properties above and emptied only by WhereClauseReset.
        ''' </summary>
        Private _Empresa_cnv_W As WhereParameter = Nothing
        Private _Banco_cnv_W As WhereParameter = Nothing
        Private _Conta_cnv_W As WhereParameter = Nothing
        Private _Tipo_cnv_W As WhereParameter = Nothing
        Private _Convenio_cnv_W As WhereParameter = Nothing
        Private _Agencia_cnv_W As WhereParameter = Nothing
        Private _UsrCad_cnv_W As WhereParameter = Nothing
        Private _DataCad_cnv_W As WhereParameter = Nothing
        Private _AtivoInat_cnv_W As WhereParameter = Nothing
        Private _ConfirmacaoAutomatica_cnv_W As WhereParameter = Nothing
        Private _UsaWorkspace_cnv_W As WhereParameter = Nothing
        Private _Workspace_cnv_W As WhereParameter = Nothing
		
        ''' <summary>
        ''' The entity whose Query and QuerySource receive the parameters; TearOffWhereParameter
        ''' reaches it through its clause.
        ''' </summary>
        Private _entity As BusinessEntity

        
    End Class

    ''' <summary>
    ''' Follows the same caching pattern as WhereClause, but registers AggregateParameter objects
    ''' through AddAggregateParameter. Unlike the where registration, no table name is passed.
    ''' </summary>
    <ComVisible(False)>
    Public class AggregateClause
        public sub new(ByVal entity As BusinessEntity)
            Me._entity = entity
        end sub
	
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter 

        ''' <summary>
        ''' The first read creates and registers the aggregate parameter through TearOff, and later
        ''' reads return the cached one.
        ''' </summary>
        Public ReadOnly Property Empresa_cnv() As AggregateParameter
            Get
                If _Empresa_cnv_W Is Nothing Then
                    _Empresa_cnv_W = TearOff.Empresa_cnv
                End If
                Return _Empresa_cnv_W
            End Get
        End Property

        Public ReadOnly Property Banco_cnv() As AggregateParameter
            Get
                If _Banco_cnv_W Is Nothing Then
                    _Banco_cnv_W = TearOff.Banco_cnv
                End If
                Return _Banco_cnv_W
            End Get
        End Property

        Public ReadOnly Property Conta_cnv() As AggregateParameter
            Get
                If _Conta_cnv_W Is Nothing Then
                    _Conta_cnv_W = TearOff.Conta_cnv
                End If
                Return _Conta_cnv_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cnv() As AggregateParameter
            Get
                If _Tipo_cnv_W Is Nothing Then
                    _Tipo_cnv_W = TearOff.Tipo_cnv
                End If
                Return _Tipo_cnv_W
            End Get
        End Property

        Public ReadOnly Property Convenio_cnv() As AggregateParameter
            Get
                If _Convenio_cnv_W Is Nothing Then
                    _Convenio_cnv_W = TearOff.Convenio_cnv
                End If
                Return _Convenio_cnv_W
            End Get
        End Property

        Public ReadOnly Property Agencia_cnv() As AggregateParameter
            Get
                If _Agencia_cnv_W Is Nothing Then
                    _Agencia_cnv_W = TearOff.Agencia_cnv
                End If
                Return _Agencia_cnv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cnv() As AggregateParameter
            Get
                If _UsrCad_cnv_W Is Nothing Then
                    _UsrCad_cnv_W = TearOff.UsrCad_cnv
                End If
                Return _UsrCad_cnv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cnv() As AggregateParameter
            Get
                If _DataCad_cnv_W Is Nothing Then
                    _DataCad_cnv_W = TearOff.DataCad_cnv
                End If
                Return _DataCad_cnv_W
            End Get
        End Property

        Public ReadOnly Property AtivoInat_cnv() As AggregateParameter
            Get
                If _AtivoInat_cnv_W Is Nothing Then
                    _AtivoInat_cnv_W = TearOff.AtivoInat_cnv
                End If
                Return _AtivoInat_cnv_W
            End Get
        End Property

        Public ReadOnly Property ConfirmacaoAutomatica_cnv() As AggregateParameter
            Get
                If _ConfirmacaoAutomatica_cnv_W Is Nothing Then
                    _ConfirmacaoAutomatica_cnv_W = TearOff.ConfirmacaoAutomatica_cnv
                End If
                Return _ConfirmacaoAutomatica_cnv_W
            End Get
        End Property

        Public ReadOnly Property UsaWorkspace_cnv() As AggregateParameter
            Get
                If _UsaWorkspace_cnv_W Is Nothing Then
                    _UsaWorkspace_cnv_W = TearOff.UsaWorkspace_cnv
                End If
                Return _UsaWorkspace_cnv_W
            End Get
        End Property

        Public ReadOnly Property Workspace_cnv() As AggregateParameter
            Get
                If _Workspace_cnv_W Is Nothing Then
                    _Workspace_cnv_W = TearOff.Workspace_cnv
                End If
                Return _Workspace_cnv_W
            End Get
        End Property

        ''' <summary>
        ''' Each read creates a new aggregate parameter for the column and registers it, so repeated
        ''' reads through TearOff add repeated entries.
        ''' </summary>
        <ComVisible(False)>
        public class TearOffAggregateParameter

            public sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
		
            Public ReadOnly Property Empresa_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cnv, Parameters.Empresa_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cnv, Parameters.Banco_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_cnv, Parameters.Conta_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cnv, Parameters.Tipo_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Convenio_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Convenio_cnv, Parameters.Convenio_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Agencia_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agencia_cnv, Parameters.Agencia_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cnv, Parameters.UsrCad_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cnv, Parameters.DataCad_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtivoInat_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtivoInat_cnv, Parameters.AtivoInat_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConfirmacaoAutomatica_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConfirmacaoAutomatica_cnv, Parameters.ConfirmacaoAutomatica_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsaWorkspace_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsaWorkspace_cnv, Parameters.UsaWorkspace_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Workspace_cnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Workspace_cnv, Parameters.Workspace_cnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
	
        ''' <summary>
        ''' Like WhereClauseReset, this clears the caches and the query's aggregate list together,
        ''' so the next read registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	Me._Empresa_cnv_W = Nothing
        	Me._Banco_cnv_W = Nothing
        	Me._Conta_cnv_W = Nothing
        	Me._Tipo_cnv_W = Nothing
        	Me._Convenio_cnv_W = Nothing
        	Me._Agencia_cnv_W = Nothing
        	Me._UsrCad_cnv_W = Nothing
        	Me._DataCad_cnv_W = Nothing
        	Me._AtivoInat_cnv_W = Nothing
        	Me._ConfirmacaoAutomatica_cnv_W = Nothing
        	Me._UsaWorkspace_cnv_W = Nothing
        	Me._Workspace_cnv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    	Private _Empresa_cnv_W As AggregateParameter = Nothing
    	Private _Banco_cnv_W As AggregateParameter = Nothing
    	Private _Conta_cnv_W As AggregateParameter = Nothing
    	Private _Tipo_cnv_W As AggregateParameter = Nothing
    	Private _Convenio_cnv_W As AggregateParameter = Nothing
    	Private _Agencia_cnv_W As AggregateParameter = Nothing
    	Private _UsrCad_cnv_W As AggregateParameter = Nothing
    	Private _DataCad_cnv_W As AggregateParameter = Nothing
    	Private _AtivoInat_cnv_W As AggregateParameter = Nothing
    	Private _ConfirmacaoAutomatica_cnv_W As AggregateParameter = Nothing
    	Private _UsaWorkspace_cnv_W As AggregateParameter = Nothing
    	Private _Workspace_cnv_W As AggregateParameter = Nothing
		
        Private _entity As BusinessEntity

        
    End Class	

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds conditions to its JoinConditions
    ''' dictionary, keyed by column text. A second request for the same key returns the existing
    ''' condition instead of a duplicate.
    ''' </summary>
    <ComVisible(False)>
    Public class JoinClause
        Public sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End sub
		
        ''' <summary>
        ''' Created once per JoinClause. JoinsProxy makes a new JoinClause on each lookup, so this
        ''' cache and the _J fields last only as long as the caller keeps that JoinClause.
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
        ''' Result columns are stored by the JoinParameter itself, not by this wrapper, so they
        ''' outlast it.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Empties the dictionary and the _J caches together. Otherwise the column properties would
        ''' return cached conditions that are no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_cnv_J = Nothing
            _Banco_cnv_J = Nothing
            _Conta_cnv_J = Nothing
            _Tipo_cnv_J = Nothing
            _Convenio_cnv_J = Nothing
            _Agencia_cnv_J = Nothing
            _UsrCad_cnv_J = Nothing
            _DataCad_cnv_J = Nothing
            _AtivoInat_cnv_J = Nothing
            _ConfirmacaoAutomatica_cnv_J = Nothing
            _UsaWorkspace_cnv_J = Nothing
            _Workspace_cnv_J = Nothing
        End Sub
		
        ''' <summary>
        ''' Builds the key text from the parameter name without its at sign. With no FromJoinClause
        ''' the key is the bare column, such as Banco_cnv; with a FromJoinClause whose alias is C,
        ''' it is [C].[Banco_cnv]. Because the key is looked up first, Operand applies only when a
        ''' new condition is created.
        ''' </summary>
        Public Function AddJoinCondition( ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as Parameter,  _
                                                        Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim JC As JoinCondition
            Dim strColumn As String
            If FromJoinClause Is Nothing Then
                strColumn = ColumnParameter.Name.Replace("@", "")
            Else
                strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            
            ' The bare form equals the ColumnNames value that TearOffJoinParameter uses as its
            ' key. So AddJoinCondition(Nothing, Parameters.Banco_cnv) and the Banco_cnv property
            ' share one entry.
            If _joinparameter.JoinConditions.ContainsKey(strColumn) Then
                JC = _joinparameter.JoinConditions(strColumn)
            Else
                ' Each new condition is created with an empty third argument and the given
                ' operand.
                JC = New JoinCondition(strColumn,ColumnParameter, "", Operand)
                ' The new condition is stored in the JoinParameter, so later calls with the same
                ' key return it.
                _joinparameter.AddJoinCondition(JC)
            End If
            Return JC
        End Function
        
        ''' <summary>
        ''' Cached per JoinClause; the first read finds or creates the condition through TearOff.
        ''' </summary>
        Public ReadOnly Property Empresa_cnv() As JoinCondition
            Get
                If _Empresa_cnv_J Is Nothing Then
                    _Empresa_cnv_J = TearOff.Empresa_cnv
                End If
                Return _Empresa_cnv_J
            End Get
        End Property

        Public ReadOnly Property Banco_cnv() As JoinCondition
            Get
                If _Banco_cnv_J Is Nothing Then
                    _Banco_cnv_J = TearOff.Banco_cnv
                End If
                Return _Banco_cnv_J
            End Get
        End Property

        Public ReadOnly Property Conta_cnv() As JoinCondition
            Get
                If _Conta_cnv_J Is Nothing Then
                    _Conta_cnv_J = TearOff.Conta_cnv
                End If
                Return _Conta_cnv_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cnv() As JoinCondition
            Get
                If _Tipo_cnv_J Is Nothing Then
                    _Tipo_cnv_J = TearOff.Tipo_cnv
                End If
                Return _Tipo_cnv_J
            End Get
        End Property

        Public ReadOnly Property Convenio_cnv() As JoinCondition
            Get
                If _Convenio_cnv_J Is Nothing Then
                    _Convenio_cnv_J = TearOff.Convenio_cnv
                End If
                Return _Convenio_cnv_J
            End Get
        End Property

        Public ReadOnly Property Agencia_cnv() As JoinCondition
            Get
                If _Agencia_cnv_J Is Nothing Then
                    _Agencia_cnv_J = TearOff.Agencia_cnv
                End If
                Return _Agencia_cnv_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cnv() As JoinCondition
            Get
                If _UsrCad_cnv_J Is Nothing Then
                    _UsrCad_cnv_J = TearOff.UsrCad_cnv
                End If
                Return _UsrCad_cnv_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cnv() As JoinCondition
            Get
                If _DataCad_cnv_J Is Nothing Then
                    _DataCad_cnv_J = TearOff.DataCad_cnv
                End If
                Return _DataCad_cnv_J
            End Get
        End Property

        Public ReadOnly Property AtivoInat_cnv() As JoinCondition
            Get
                If _AtivoInat_cnv_J Is Nothing Then
                    _AtivoInat_cnv_J = TearOff.AtivoInat_cnv
                End If
                Return _AtivoInat_cnv_J
            End Get
        End Property

        Public ReadOnly Property ConfirmacaoAutomatica_cnv() As JoinCondition
            Get
                If _ConfirmacaoAutomatica_cnv_J Is Nothing Then
                    _ConfirmacaoAutomatica_cnv_J = TearOff.ConfirmacaoAutomatica_cnv
                End If
                Return _ConfirmacaoAutomatica_cnv_J
            End Get
        End Property

        Public ReadOnly Property UsaWorkspace_cnv() As JoinCondition
            Get
                If _UsaWorkspace_cnv_J Is Nothing Then
                    _UsaWorkspace_cnv_J = TearOff.UsaWorkspace_cnv
                End If
                Return _UsaWorkspace_cnv_J
            End Get
        End Property

        Public ReadOnly Property Workspace_cnv() As JoinCondition
            Get
                If _Workspace_cnv_J Is Nothing Then
                    _Workspace_cnv_J = TearOff.Workspace_cnv
                End If
                Return _Workspace_cnv_J
            End Get
        End Property


        ''' <summary>
        ''' Finds or creates an Equal join condition for each column, keyed by its ColumnNames value
        ''' in the JoinParameter's dictionary. A new condition gets Convenio as its last constructor
        ''' argument, with the arguments in between left at their defaults.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffJoinParameter
            Public sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
			
	
		    Public ReadOnly Property Empresa_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_cnv)
                    Else
                        ' The condition is added before it is returned, so any later lookup under
                        ' the same key finds it.
                        where = New JoinCondition(ColumnNames.Empresa_cnv, Parameters.Empresa_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property Banco_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Banco_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.Banco_cnv, Parameters.Banco_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property Conta_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Conta_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.Conta_cnv, Parameters.Conta_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property Tipo_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Tipo_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_cnv, Parameters.Tipo_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property Convenio_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Convenio_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Convenio_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.Convenio_cnv, Parameters.Convenio_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property Agencia_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Agencia_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Agencia_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.Agencia_cnv, Parameters.Agencia_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property UsrCad_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_cnv, Parameters.UsrCad_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property DataCad_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_cnv, Parameters.DataCad_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property AtivoInat_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtivoInat_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.AtivoInat_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.AtivoInat_cnv, Parameters.AtivoInat_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property ConfirmacaoAutomatica_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ConfirmacaoAutomatica_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.ConfirmacaoAutomatica_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.ConfirmacaoAutomatica_cnv, Parameters.ConfirmacaoAutomatica_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property UsaWorkspace_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsaWorkspace_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsaWorkspace_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.UsaWorkspace_cnv, Parameters.UsaWorkspace_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property

		    Public ReadOnly Property Workspace_cnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Workspace_cnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.Workspace_cnv)
                    Else
                        where = New JoinCondition(ColumnNames.Workspace_cnv, Parameters.Workspace_cnv, "" , WhereParameter.Operand.Equal , , , "Convenio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
		    End Property


            Private _clause as JoinParameter
        End Class
		
        ''' <summary>
        ''' Per-column caches, cleared together with the dictionary by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_cnv_J As JoinCondition = Nothing
        Private _Banco_cnv_J As JoinCondition = Nothing
        Private _Conta_cnv_J As JoinCondition = Nothing
        Private _Tipo_cnv_J As JoinCondition = Nothing
        Private _Convenio_cnv_J As JoinCondition = Nothing
        Private _Agencia_cnv_J As JoinCondition = Nothing
        Private _UsrCad_cnv_J As JoinCondition = Nothing
        Private _DataCad_cnv_J As JoinCondition = Nothing
        Private _AtivoInat_cnv_J As JoinCondition = Nothing
        Private _ConfirmacaoAutomatica_cnv_J As JoinCondition = Nothing
        Private _UsaWorkspace_cnv_J As JoinCondition = Nothing
        Private _Workspace_cnv_J As JoinCondition = Nothing
		
        ''' <summary>
        ''' The JoinParameter passed in through JoinsProxy; it holds the conditions and the result
        ''' columns, so the state stays there when this wrapper is discarded.
        ''' </summary>
        Private _joinparameter As JoinParameter
    		
        Private _tearOff As TearOffJoinParameter
        
    End Class

    ''' <summary>
    ''' The join list handed to the Query by the Joins property. Indexing by alias wraps the stored
    ''' JoinParameter in a new JoinClause, or returns Nothing when the alias is not in the list.
    ''' </summary>
    <ComVisible(False)>
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
        default public ReadOnly property Item (JoinedAlias As String ) As JoinClause 
            get
                If MyBase.Contains(JoinedAlias) then
                    dim join As JoinParameter = MyBase.Item(JoinedAlias)
                    ' A new wrapper is created on each read. Conditions still carry over between
                    ' reads because they live in the JoinParameter, not in the wrapper.
                    Return new JoinClause(join)
                End If
                Return Nothing
            end get
        end property
    End Class	

    ''' <summary>
    ''' Created on the first read of Joins and registered with the Query at that moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins As JoinsProxy
        get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only on the first read, and _joins is never replaced, so the query
                ' keeps this one proxy for the entity's lifetime.
                Query.SetJoins(_joins)
                
            End If
            return _joins
        
        End get
    End Property

    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from the first row. Index 0 or below stays
    ''' on the first row. Index 2 makes two moves and lands on the third row. An index of RowCount
    ''' or more makes RowCount - 1 moves, which runs to the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        
        ' With an empty recordset RowCount is 0, so any Index of 0 or more lands here. The loop
        ' then runs from 0 to -2, makes no moves, and only Rewind takes effect.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        Elseif Index <= 0 Then
           Rewind()
        Else
           Rewind()
            For i As Integer = 0 To Index - 1 
                MoveNext()
            Next
        End If
        
    End Sub
	
    ''' <summary>
    ''' The single validation entry point for AddNew, Insert and Alter; it runs the not-null checks.
    ''' The bare Throw rethrows with the original stack intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConvenioInfo As ConvenioInfo)

        Try
            ValidaDadosNotNull(objConvenioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the six key values before anything is removed.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Agencia_cnv As String, ByVal Banco_cnv As Int16, ByVal Conta_cnv As String, ByVal Convenio_cnv As String, ByVal Empresa_cnv As Int16, ByVal Tipo_cnv As String)

    End Sub
	
    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception names all of them.
    ''' For example, a missing Conta_cnv and Agencia_cnv produce the list "Conta_cnv,Agencia_cnv,"
    ''' with its trailing comma, passed as the second argument. Only Nothing counts as missing for
    ''' the strings, so an empty string passes, and the Int16 key fields and AtivoInat_cnv are not
    ''' checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConvenioInfo As ConvenioInfo)

        Dim strMsgCampo As String = ""
        Try
            If objConvenioInfo.Conta_cnv Is Nothing then
                strMsgCampo += "Conta_cnv,"
            End If
            If objConvenioInfo.Tipo_cnv Is Nothing then
                strMsgCampo += "Tipo_cnv,"
            End If
            If objConvenioInfo.Convenio_cnv Is Nothing then
                strMsgCampo += "Convenio_cnv,"
            End If
            If objConvenioInfo.Agencia_cnv Is Nothing then
                strMsgCampo += "Agencia_cnv,"
            End If
            If objConvenioInfo.UsrCad_cnv Is Nothing then
                strMsgCampo += "UsrCad_cnv,"
            End If
            ' DataCad_cnv is compared with a midnight literal instead of Nothing, and a date equal
            ' to that literal is reported as missing.
            If objConvenioInfo.DataCad_cnv = "#12:00:00 AM#" Then
                strMsgCampo += "DataCad_cnv,"
            End If
            ' An empty strMsgCampo means every check passed, and the method returns without
            ' throwing.
            If strMsgCampo <> "" Then
                Throw New ExceptionValoresInvalidos("", strMsgCampo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Stages a row from the info. When rows are loaded, FindByPrimaryKey positions on a row with
    ''' the same key; EOF means none matched and a new row is added, otherwise the matched row is
    ''' overwritten in place. With no rows loaded, a new row is always added. Validation runs first,
    ''' so an info with missing required fields changes nothing.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConvenioInfo As ConvenioInfo)

        Try
        
            ValidaDados(objConvenioInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objConvenioInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Key and required columns are copied unconditionally. When an existing row was found,
            ' its key columns receive the values they already had.
            Me.Empresa_cnv = objConvenioInfo.Empresa_cnv
            Me.Banco_cnv = objConvenioInfo.Banco_cnv
            Me.Conta_cnv = objConvenioInfo.Conta_cnv
            Me.Tipo_cnv = objConvenioInfo.Tipo_cnv
            Me.Convenio_cnv = objConvenioInfo.Convenio_cnv
            Me.Agencia_cnv = objConvenioInfo.Agencia_cnv
            Me.UsrCad_cnv = objConvenioInfo.UsrCad_cnv
            Me.DataCad_cnv = objConvenioInfo.DataCad_cnv
            Me.AtivoInat_cnv = objConvenioInfo.AtivoInat_cnv
            
            ' The three nullable columns copy NULL as NULL instead of reading the info's value, so
            ' the row's NULL state matches the info's.
            If objConvenioInfo.IsColumnNull(objConvenioInfo.ColumnNames.ConfirmacaoAutomatica_cnv) Then
                Me.SetColumnNull(objConvenioInfo.ColumnNames.ConfirmacaoAutomatica_cnv)
            Else
                Me.ConfirmacaoAutomatica_cnv = objConvenioInfo.ConfirmacaoAutomatica_cnv
            End If

            If objConvenioInfo.IsColumnNull(objConvenioInfo.ColumnNames.UsaWorkspace_cnv) Then
                Me.SetColumnNull(objConvenioInfo.ColumnNames.UsaWorkspace_cnv)
            Else
                Me.UsaWorkspace_cnv = objConvenioInfo.UsaWorkspace_cnv
            End If

            If objConvenioInfo.IsColumnNull(objConvenioInfo.ColumnNames.Workspace_cnv) Then
                Me.SetColumnNull(objConvenioInfo.ColumnNames.Workspace_cnv)
            Else
                Me.Workspace_cnv = objConvenioInfo.Workspace_cnv
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing the info to the base Insert, so an info missing required fields
    ''' never reaches it.
    ''' </summary>
    Public Sub Insert(ByVal objConvenioInfo As ConvenioInfo)

        Try
        
            ValidaDados(objConvenioInfo)
            MyBase.Insert(objConvenioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the required-field checks run before the base Alter sees the info.
    ''' </summary>
    Public Sub Alter(ByVal objConvenioInfo As ConvenioInfo)

        Try
        
            ValidaDados(objConvenioInfo)
            MyBase.Alter(objConvenioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-only overload. It builds an info with just the six key fields set and passes it to the
    ''' other Delete, and no not-null check runs on this path.
    ''' </summary>
    Public Sub Delete(ByVal Agencia_cnv As String, ByVal Banco_cnv As Int16, ByVal Conta_cnv As String, ByVal Convenio_cnv As String, ByVal Empresa_cnv As Int16, ByVal Tipo_cnv As String)
		
        Try
        
            ValidaDELETE(Agencia_cnv, Banco_cnv, Conta_cnv, Convenio_cnv, Empresa_cnv, Tipo_cnv)

            Dim objConvenioInfo As ConvenioInfo
            objConvenioInfo = New ConvenioInfo()
            objConvenioInfo.Empresa_cnv = Empresa_cnv
            objConvenioInfo.Banco_cnv = Banco_cnv
            objConvenioInfo.Conta_cnv = Conta_cnv
            objConvenioInfo.Tipo_cnv = Tipo_cnv
            objConvenioInfo.Convenio_cnv = Convenio_cnv
            objConvenioInfo.Agencia_cnv = Agencia_cnv
			
            Delete(objConvenioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base and then, if rows are loaded, removes the same row from the local
    ''' recordset so the loaded data matches. The cursor position and filter are saved before the
    ''' search and restored after it, so callers keep their place.
    ''' </summary>
    Public Sub Delete(ByVal objConvenioInfo As ConvenioInfo)

        Dim objConvenio As Convenio
        objConvenio = New Convenio()
        Try

            ValidaDELETE(objConvenioInfo.Agencia_cnv, objConvenioInfo.Banco_cnv, objConvenioInfo.Conta_cnv, objConvenioInfo.Convenio_cnv, objConvenioInfo.Empresa_cnv, objConvenioInfo.Tipo_cnv)
            MyBase.Delete(objConvenioInfo)
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                ' A new info carrying only the key fields is all FindByPrimaryKey needs.
                Dim PK As ConvenioInfo = New ConvenioInfo
                PK.Empresa_cnv = objConvenioInfo.Empresa_cnv
                PK.Banco_cnv = objConvenioInfo.Banco_cnv
                PK.Conta_cnv = objConvenioInfo.Conta_cnv
                PK.Tipo_cnv = objConvenioInfo.Tipo_cnv
                PK.Convenio_cnv = objConvenioInfo.Convenio_cnv
                PK.Agencia_cnv = objConvenioInfo.Agencia_cnv
                Me.FindByPrimaryKey(PK)
                ' If the row is not among the loaded ones, nothing local changes. Otherwise the
                ' current row is deleted, and AcceptChanges is applied to that row only.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the row was found, undoing the move and any filter change
                ' made by the search.
                Me.RestaurarPosicaoFiltro()
            End If
		Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When the recordset has no current row (EOF or BOF true), this returns a fresh info with
    ''' every field at its default instead of reading the columns.
    ''' </summary>
    Public Overloads Function GetInfoData() As ConvenioInfo

        Dim objConvenioInfo As ConvenioInfo = New ConvenioInfo()
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objConvenioInfo
        End If
        ' Key and required columns are read without NULL checks.
        objConvenioInfo.Empresa_cnv = Empresa_cnv
        objConvenioInfo.Banco_cnv = Banco_cnv
        objConvenioInfo.Conta_cnv = Conta_cnv
        objConvenioInfo.Tipo_cnv = Tipo_cnv
        objConvenioInfo.Convenio_cnv = Convenio_cnv
        objConvenioInfo.Agencia_cnv = Agencia_cnv
        objConvenioInfo.UsrCad_cnv = UsrCad_cnv
        objConvenioInfo.DataCad_cnv = DataCad_cnv
        objConvenioInfo.AtivoInat_cnv = AtivoInat_cnv
		
        ' Nullable columns are copied only when set, so a NULL leaves the info's default in place;
        ' this matches how AddNew copies NULL from the info back to the row.
        If Not MyBase.IsColumnNull("ConfirmacaoAutomatica_cnv") Then
            objConvenioInfo.ConfirmacaoAutomatica_cnv = ConfirmacaoAutomatica_cnv
        End If

        If Not MyBase.IsColumnNull("UsaWorkspace_cnv") Then
            objConvenioInfo.UsaWorkspace_cnv = UsaWorkspace_cnv
        End If

        If Not MyBase.IsColumnNull("Workspace_cnv") Then
            objConvenioInfo.Workspace_cnv = Workspace_cnv
        End If

        Return objConvenioInfo
        
    End Function
	
End Class
