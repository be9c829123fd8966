' Maps the FechaFiscal table onto an entity built on SqlClientEntity, with a four-column key of
' ContabilSocietario_fef, Data_Fef, Empresa_Fef and Tipo_Fef. Typed and string properties read and
' write the current row. AddNew, Insert, Alter, Delete and GetInfoData move values between that
' row and a FechaFiscalInfo object, and check Data_Fef on the way in. The Parameters class builds
' one ADO parameter per column, and those parameters feed the insert, update and delete commands,
' the key load, and the where, aggregate and join builders. Where, Aggregate and Joins are created
' on first access and register their conditions on the base Query, where they accumulate until the
' matching reset.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Entity for the FechaFiscal table, keyed by ContabilSocietario_fef, Data_Fef, Empresa_Fef and
''' Tipo_Fef together. It is MustInherit, so only a derived class is instantiated.
''' </summary>
Public MustInherit Class _FechaFiscal
    Inherits SqlClientEntity

    ''' <summary>
    ''' The constructor sets QuerySource, and QuerySource stays assignable, so a derived class keeps
    ''' this table name unless it assigns another after this constructor has run.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name placed into every SQL text this class builds. LoadAll
        ' uses it without brackets; the other statements wrap it in [ ].
        Me.QuerySource = "FechaFiscal"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. AddNew(FechaFiscalInfo) calls MyBase.AddNew directly rather than
    ''' this method, so logic placed here would not run when a row is added from a FechaFiscalInfo.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Column Names"

    ''' <summary>
    ''' ComVisible(False) keeps these constants out of COM. FechaFiscalColumnNames exposes the
    ''' same names as read-only properties for COM callers.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value equals its own name and is the column name handed to IsColumnNull,
        ''' SetColumnNull and the where, aggregate and join builders. The same text appears as
        ''' literals in the GetField calls below. Three names end in a lowercase fef, and that
        ''' spelling is used exactly as written throughout this class.
        ''' </summary>
        Public Const Empresa_Fef As String = "Empresa_Fef"
        Public Const Tipo_Fef As String = "Tipo_Fef"
        Public Const Data_Fef As String = "Data_Fef"
        Public Const Status_Fef As String = "Status_Fef"
        Public Const Anexos_Fef As String = "Anexos_Fef"
        Public Const ContabilSocietario_fef As String = "ContabilSocietario_fef"
        Public Const EncerramentoAtividade_fef As String = "EncerramentoAtividade_fef"
        Public Const ApuracaoContabil_Fef As String = "ApuracaoContabil_Fef"
        Public Const DataEncerramentoAtividade_Fef As String = "DataEncerramentoAtividade_Fef"
    End Class

    ''' <summary>
    ''' Returns the Boolean reported by LoadFromSql. Unlike LoadByPrimaryKey, no
    ''' CriaDeclaracaoParametros text is placed in front of the SELECT, since parms is Nothing and
    ''' there is nothing to declare.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As System.Collections.Specialized.ListDictionary = Nothing

        ' No parameters are passed, so every row of the table is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Each argument type matches the SqlDbType of its key parameter: Byte for TinyInt, DateTime
    ''' for DateTime and Short for SmallInt. The result is the Boolean from LoadFromSql. The
    ''' declaration block placed before the SELECT covers exactly the four key parameters held in
    ''' parms.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal ContabilSocietario_fef As Byte, ByVal Data_Fef As DateTime, ByVal Empresa_Fef As Short, ByVal Tipo_Fef As Byte) As Boolean

        ' ListDictionary enumerates entries in the order they were added, and that keeps the
        ' declaration text in key order. Each key is a fresh Parameter object from a Parameters
        ' property and each value is the matching argument, so no two entries collide.
        Dim parms As New System.Collections.Specialized.ListDictionary

        Dim pkWhere As String = ""

        ' Key parameters are added in the order ContabilSocietario_fef, Data_Fef, Empresa_Fef,
        ' Tipo_Fef. GetPrimaryKeyFields and GetDeleteCommand list the key in this same order,
        ' so all three must change together.
        parms.Add(_FechaFiscal.Parameters.ContabilSocietario_fef, ContabilSocietario_fef)
        parms.Add(_FechaFiscal.Parameters.Data_Fef, Data_Fef)
        parms.Add(_FechaFiscal.Parameters.Empresa_Fef, Empresa_Fef)
        parms.Add(_FechaFiscal.Parameters.Tipo_Fef, Tipo_Fef)

        ' The text from CriaDeclaracaoParametros comes first and the SELECT is appended after
        ' it, so one command text carries both.
        Dim s As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' pkWhere is still empty at this point, so s ends with "WHERE ". The key predicate is
        ' appended only in the Return line, after GetWherePrimaryKey has filled pkWhere. Both
        ' the assignment on the next line and the s + pkWhere in the Return are needed to give
        ' the WHERE a condition.
        s += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & pkWhere
        pkWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(s + pkWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. The instance holds no state of its own, because every
    ''' property returns a constant, so sharing one instance across calls changes nothing a caller
    ''' can observe.
    ''' </summary>
    Private sv As FechaFiscalColumnNames

    ''' <summary>
    ''' Created on the first call and reused afterwards by the same entity.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As FechaFiscalColumnNames
        If sv Is Nothing Then
            sv = New FechaFiscalColumnNames()
        End If
        Return sv
    End Function

    ''' <summary>
    ''' Exposes the same nine names as ColumnNames through instance properties and is marked
    ''' ComClass so COM callers can read them. Each getter returns the matching ColumnNames
    ''' constant. A column added to ColumnNames therefore needs a property here too if COM callers
    ''' must see it.
    ''' </summary>
    <ComClass()> Public Class FechaFiscalColumnNames
        Public ReadOnly Property Empresa_Fef() As String
            Get
                Return ColumnNames.Empresa_Fef
            End Get
        End Property
        Public ReadOnly Property Tipo_Fef() As String
            Get
                Return ColumnNames.Tipo_Fef
            End Get
        End Property
        Public ReadOnly Property Data_Fef() As String
            Get
                Return ColumnNames.Data_Fef
            End Get
        End Property
        Public ReadOnly Property Status_Fef() As String
            Get
                Return ColumnNames.Status_Fef
            End Get
        End Property
        Public ReadOnly Property Anexos_Fef() As String
            Get
                Return ColumnNames.Anexos_Fef
            End Get
        End Property
        Public ReadOnly Property ContabilSocietario_fef() As String
            Get
                Return ColumnNames.ContabilSocietario_fef
            End Get
        End Property
        Public ReadOnly Property EncerramentoAtividade_fef() As String
            Get
                Return ColumnNames.EncerramentoAtividade_fef
            End Get
        End Property
        Public ReadOnly Property ApuracaoContabil_Fef() As String
            Get
                Return ColumnNames.ApuracaoContabil_Fef
            End Get
        End Property
        Public ReadOnly Property DataEncerramentoAtividade_Fef() As String
            Get
                Return ColumnNames.DataEncerramentoAtividade_Fef
            End Get
        End Property
    End Class

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Every property here calls CriaADODBAParameter with the parameter name, the SqlDbType for the
    ''' column and 0 as the third argument. Values from these properties are used as keys in
    ''' LoadByPrimaryKey, appended to commands in CreateParameters and GetDeleteCommand, and passed
    ''' into the where, aggregate and join builders, so a type change here reaches all of them.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        ''' <summary>
        ''' CriaADODBAParameter is called again on every access. The SqlDbType follows the
        ''' property type: SmallInt for Short, TinyInt for Byte, Bit for Boolean, DateTime for
        ''' DateTime. The name must be "@" plus the column name, since GetInsertCommand derives
        ''' column names from it.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Fef() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Fef", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Fef() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte type of the Tipo_Fef property and of the Tipo_Fef
                ' argument of LoadByPrimaryKey and Delete, so values run from 0 through 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Fef", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_Fef() As UAUADODB.Parameter
            Get
                ' Data_Fef is part of the key, and LoadByPrimaryKey and Delete take it as
                ' DateTime. Changing this type also means changing those signatures and the
                ' Data_Fef property.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_Fef", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_Fef() As UAUADODB.Parameter
            Get
                ' Status_Fef shares TinyInt with Tipo_Fef, Anexos_Fef and ContabilSocietario_fef,
                ' and all four are exposed as Byte properties.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_Fef", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Fef() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Fef", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContabilSocietario_fef() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContabilSocietario_fef", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EncerramentoAtividade_fef() As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean EncerramentoAtividade_fef property.
                ' ApuracaoContabil_Fef below is the only other Bit column.
                Return UAUADODBUtil.CriaADODBAParameter("@EncerramentoAtividade_fef", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ApuracaoContabil_Fef() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ApuracaoContabil_Fef", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataEncerramentoAtividade_Fef() As UAUADODB.Parameter
            Get
                ' DataEncerramentoAtividade_Fef is a DateTime like Data_Fef but is not part of the
                ' key. AddNew and GetInfoData check its null state separately.
                Return UAUADODBUtil.CriaADODBAParameter("@DataEncerramentoAtividade_Fef", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its own slot, together with
    ''' that column's name, to GetField.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' The getter and the setter both resolve the same Field through GetField, using the slot and
    ''' the literal column name, then convert with GetShort or SetShort. No null check is made here;
    ''' s_Empresa_Fef is the wrapper that maps a null column to an empty string.
    ''' </summary>
    Public Overridable Property Empresa_Fef() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Fef, "Empresa_Fef"))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_Fef, "Empresa_Fef"), value)
        End Set
    End Property

    ''' <summary>
    ''' Like the other typed properties it is Overridable. AddNew, GetInfoData and the string
    ''' setters all reach it through Me, so an override in a derived class also changes how those
    ''' methods read or write the value.
    ''' </summary>
    Public Overridable Property Tipo_Fef() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_Fef, "Tipo_Fef"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_Fef, "Tipo_Fef"), value)
        End Set
    End Property

    ''' <summary>
    ''' Key column. ValidaDadosNotNull rejects a FechaFiscalInfo whose Data_Fef is the default
    ''' DateTime, but this setter accepts any value, so a default date written directly here is not
    ''' checked.
    ''' </summary>
    Public Overridable Property Data_Fef() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Fef, "Data_Fef"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_Fef, "Data_Fef"), value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData copy this value unconditionally. Unlike with Anexos_Fef, its null
    ''' state is not carried between the entity and a FechaFiscalInfo.
    ''' </summary>
    Public Overridable Property Status_Fef() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_Fef, "Status_Fef"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_Fef, "Status_Fef"), value)
        End Set
    End Property

    ''' <summary>
    ''' One of the two columns whose null state AddNew and GetInfoData check explicitly; the other
    ''' is DataEncerramentoAtividade_Fef.
    ''' </summary>
    Public Overridable Property Anexos_Fef() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Fef, "Anexos_Fef"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Fef, "Anexos_Fef"), value)
        End Set
    End Property

    ''' <summary>
    ''' Key column, listed first in GetPrimaryKeyFields, LoadByPrimaryKey and GetDeleteCommand,
    ''' although it sits sixth in CreateParameters.
    ''' </summary>
    Public Overridable Property ContabilSocietario_fef() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ContabilSocietario_fef, "ContabilSocietario_fef"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ContabilSocietario_fef, "ContabilSocietario_fef"), value)
        End Set
    End Property

    Public Overridable Property EncerramentoAtividade_fef() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.EncerramentoAtividade_fef, "EncerramentoAtividade_fef"))
        End Get
        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.EncerramentoAtividade_fef, "EncerramentoAtividade_fef"), value)
        End Set
    End Property

    Public Overridable Property ApuracaoContabil_Fef() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ApuracaoContabil_Fef, "ApuracaoContabil_Fef"))
        End Get
        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ApuracaoContabil_Fef, "ApuracaoContabil_Fef"), value)
        End Set
    End Property

    ''' <summary>
    ''' When the source FechaFiscalInfo reports this column as null, AddNew calls SetColumnNull
    ''' instead of this setter, so on that path a null never passes through SetDateTime.
    ''' </summary>
    Public Overridable Property DataEncerramentoAtividade_Fef() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataEncerramentoAtividade_Fef, "DataEncerramentoAtividade_Fef"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataEncerramentoAtividade_Fef, "DataEncerramentoAtividade_Fef"), value)
        End Set
    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' An empty string maps to database NULL both ways: the getter returns "" for a null
    ''' column, and the setter nulls the column for "". VB's string "=" treats Nothing as "", so
    ''' assigning Nothing also nulls the column.
    ''' </summary>
    Public Overridable Property s_Empresa_Fef() As String
        Get
            ' The null check runs before GetShortAsString, so the conversion is only asked to
            ' format a column that holds a value.
            If Me.IsColumnNull(ColumnNames.Empresa_Fef) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Fef, "Empresa_Fef"))
        End Get
        Set(value As String)
            ' Writing String.Empty to this property is the way to null the column; any other text
            ' is converted and stored.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_Fef)
            Else
                ' Non-empty text is converted by SetShortAsString and then assigned through the
                ' Overridable Empresa_Fef property, so the string route and the typed route write
                ' the field the same way.
                Me.Empresa_Fef = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_Fef() As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_Fef) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_Fef, "Tipo_Fef"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_Fef)
            Else
                ' SetByteAsString converts the text before the Byte setter runs. An empty string
                ' never reaches that conversion because it nulls the column instead.
                Me.Tipo_Fef = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Data_Fef() As String
        Get
            If Me.IsColumnNull(ColumnNames.Data_Fef) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_Fef, "Data_Fef"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Data_Fef)
            Else
                ' SetDateTimeAsString converts the text before it reaches the typed Data_Fef
                ' setter. How a given date string is read depends on that conversion, not on this
                ' property.
                Me.Data_Fef = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_Fef() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_Fef) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_Fef, "Status_Fef"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_Fef)
            Else
                Me.Status_Fef = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_Fef() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_Fef) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Fef, "Anexos_Fef"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_Fef)
            Else
                Me.Anexos_Fef = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContabilSocietario_fef() As String
        Get
            If Me.IsColumnNull(ColumnNames.ContabilSocietario_fef) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.ContabilSocietario_fef, "ContabilSocietario_fef"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ContabilSocietario_fef)
            Else
                Me.ContabilSocietario_fef = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EncerramentoAtividade_fef() As String
        Get
            If Me.IsColumnNull(ColumnNames.EncerramentoAtividade_fef) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EncerramentoAtividade_fef, "EncerramentoAtividade_fef"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EncerramentoAtividade_fef)
            Else
                ' SetBooleanAsString turns the text into a Boolean before the typed setter runs.
                ' An empty string never gets there, since it nulls the column instead.
                Me.EncerramentoAtividade_fef = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ApuracaoContabil_Fef() As String
        Get
            If Me.IsColumnNull(ColumnNames.ApuracaoContabil_Fef) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ApuracaoContabil_Fef, "ApuracaoContabil_Fef"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ApuracaoContabil_Fef)
            Else
                Me.ApuracaoContabil_Fef = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataEncerramentoAtividade_Fef() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataEncerramentoAtividade_Fef) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEncerramentoAtividade_Fef, "DataEncerramentoAtividade_Fef"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataEncerramentoAtividade_Fef)
            Else
                ' The same empty-means-null rule as the other string properties. On the string
                ' route this is the way to clear the end date, since the typed DateTime setter has
                ' no null value to accept.
                Me.DataEncerramentoAtividade_Fef = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Commands"

    ''' <summary>
    ''' Builds a parameterised INSERT that lists all nine columns, key columns included, so the key
    ''' values are supplied with the row rather than generated by the insert. Only the command shape
    ''' is built here; no value of the current row is read in this method.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbColunas As New System.Text.StringBuilder()
        Dim sbValores As New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop below, which reads the column names and
        ' the marker count from cmd.Parameters.
        CreateParameters(cmd)

        ' Column names come from the parameter names with every "@" removed, so each parameter
        ' name must be "@" plus the exact column name. Columns and "?" markers are appended in
        ' the same pass. The Nth column therefore lines up with the Nth parameter, which ADO
        ' binds by position for "?" markers.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sbColunas.Append("[")
            sbColunas.Append(param.Name.Replace("@", ""))
            sbColunas.Append("],")
            sbValores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the nine parameters from
        ' CreateParameters this gives
        ' "[Empresa_Fef],[Tipo_Fef],...,[DataEncerramentoAtividade_Fef]" and
        ' "?,?,?,?,?,?,?,?,?". With no parameters, Length - 1 is -1 and ToString throws, so
        ' CreateParameters must always append at least one.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Receives the same nine parameters as the insert, in the same order, so CreateParameters
    ''' alone shapes both statements.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' Parameters for all nine columns, key columns included, are handed to GetSQLUpdate.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Unlike insert and update, this command does not use CreateParameters. It carries only the
    ''' four key parameters, so the declaration block covers the key and nothing else.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the four key parameters, in the same order as GetPrimaryKeyFields and
        ' LoadByPrimaryKey. CriaDeclaracaoParametros runs over exactly these before the DELETE
        ' text is appended.
        cmd.Parameters.Append(_FechaFiscal.Parameters.ContabilSocietario_fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.Data_Fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.Empresa_Fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.Tipo_Fef)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The predicate text comes from GetWherePrimaryKey, the same call LoadByPrimaryKey uses,
        ' so a load and a delete with the same key address the same rows.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all nine columns, key columns included, in declaration order. The insert column
    ''' list and the update text are built from this collection, so a new column needs its
    ''' ColumnNames constant, its Parameters property and a line here.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' The order here starts with Empresa_Fef, while the key order starts with
        ' ContabilSocietario_fef. The insert pairs columns and markers in one pass, so this
        ' difference does not misalign them.
        cmd.Parameters.Append(_FechaFiscal.Parameters.Empresa_Fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.Tipo_Fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.Data_Fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.Status_Fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.Anexos_Fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.ContabilSocietario_fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.EncerramentoAtividade_fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.ApuracaoContabil_Fef)
        cmd.Parameters.Append(_FechaFiscal.Parameters.DataEncerramentoAtividade_Fef)
    End Sub

    ''' <summary>
    ''' The four names are literals that match ColumnNames constants exactly. A key column renamed
    ''' in ColumnNames must be renamed here as well.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key order used throughout this class. LoadByPrimaryKey and GetDeleteCommand add
        ' their parameters in this same sequence.
        Return New String() {"ContabilSocietario_fef", "Data_Fef", "Empresa_Fef", "Tipo_Fef"}
    End Function

    ''' <summary>
    ''' Positions the cursor by walking forward from Rewind, so the cost grows with Index. An
    ''' Index of 0 or less does only the Rewind. Index 2 makes two MoveNext calls and lands on
    ''' the third row. An Index of RowCount or more moves RowCount - 1 times; for example,
    ''' RowCount 3 and Index 7 give two moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With no rows loaded, RowCount is 0, so any Index of 0 or more takes this branch. Rewind
        ' runs, and the loop from 0 to -2 makes no moves.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 moves, which leaves the cursor on the last
            ' row.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' For an Index from 1 to RowCount - 1 the loop makes exactly Index moves. With
            ' RowCount 5 and Index 3 it moves three times and lands on the fourth row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Data Operations"

    ''' <summary>
    ''' The single validation step used by AddNew, Insert and Alter. Throw rethrows the original
    ''' exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFechaFiscalInfo As FechaFiscalInfo)
        ' Any exception from ValidaDadosNotNull, including ExceptionValoresInvalidos, leaves this
        ' method with its type unchanged, so callers can catch that type directly.
        Try
            ValidaDadosNotNull(objFechaFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal ContabilSocietario_fef As Byte, ByVal Data_Fef As DateTime, ByVal Empresa_Fef As Short, ByVal Tipo_Fef As Byte)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objFechaFiscalInfo As FechaFiscalInfo)
        ' Collects the failing column names, each followed by a comma, e.g. "Data_Fef,". The
        ' list is passed to ExceptionValoresInvalidos when it is not empty.
        Dim strCampos As String = ""
        Try
            ' #12:00:00 AM# equals the default Date value (1 January 0001, midnight). A
            ' FechaFiscalInfo whose Data_Fef was never set is therefore rejected. Data_Fef is
            ' the only column checked.
            If objFechaFiscalInfo.Data_Fef = #12:00:00 AM# Then
                strCampos &= "Data_Fef,"
            End If
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded rows. When a row with the same key is already loaded it
    ''' is overwritten in place; otherwise a new row is started. Data_Fef is validated first, so
    ''' an unset date throws before any row is touched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFechaFiscalInfo As FechaFiscalInfo)
        Try
            ValidaDados(objFechaFiscalInfo)
            ' With no rows loaded the search is skipped and a new row is always added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objFechaFiscalInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key, and only then
                ' is a new row started. Otherwise the found row stays current and receives the
                ' values below.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The assignments go to whichever row is current after the branch above, so the search
            ' and the optional AddNew must come first. Moving these lines earlier would overwrite
            ' the row that was current before the call.
            Me.Empresa_Fef = objFechaFiscalInfo.Empresa_Fef
            Me.Tipo_Fef = objFechaFiscalInfo.Tipo_Fef
            Me.Data_Fef = objFechaFiscalInfo.Data_Fef
            Me.Status_Fef = objFechaFiscalInfo.Status_Fef
            ' Only Anexos_Fef and DataEncerramentoAtividade_Fef carry their null state across.
            ' Every other column is copied as a plain value.
            If objFechaFiscalInfo.IsColumnNull(objFechaFiscalInfo.ColumnNames().Anexos_Fef) Then
                MyBase.SetColumnNull(objFechaFiscalInfo.ColumnNames().Anexos_Fef)
            Else
                Me.Anexos_Fef = objFechaFiscalInfo.Anexos_Fef
            End If
            Me.ContabilSocietario_fef = objFechaFiscalInfo.ContabilSocietario_fef
            Me.EncerramentoAtividade_fef = objFechaFiscalInfo.EncerramentoAtividade_fef
            Me.ApuracaoContabil_Fef = objFechaFiscalInfo.ApuracaoContabil_Fef
            If objFechaFiscalInfo.IsColumnNull(objFechaFiscalInfo.ColumnNames().DataEncerramentoAtividade_Fef) Then
                MyBase.SetColumnNull(objFechaFiscalInfo.ColumnNames().DataEncerramentoAtividade_Fef)
            Else
                Me.DataEncerramentoAtividade_Fef = objFechaFiscalInfo.DataEncerramentoAtividade_Fef
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(ByVal objFechaFiscalInfo As FechaFiscalInfo)
        Try
            ' Validation runs before MyBase.Insert, so a record that fails it never reaches
            ' the base call. Alter follows the same order.
            ValidaDados(objFechaFiscalInfo)
            ' The info object goes to the base Insert unchanged; nothing is copied onto the
            ' entity's current row first.
            MyBase.Insert(objFechaFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The same validation rule as Insert, so an Alter whose Data_Fef is the default DateTime
    ''' throws ExceptionValoresInvalidos before MyBase.Alter runs.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objFechaFiscalInfo As FechaFiscalInfo)
        Try
            ValidaDados(objFechaFiscalInfo)
            MyBase.Alter(objFechaFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a FechaFiscalInfo that holds only the four key columns and hands it to the other
    ''' overload. Its remaining fields stay at their defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal ContabilSocietario_fef As Byte, ByVal Data_Fef As DateTime, ByVal Empresa_Fef As Short, ByVal Tipo_Fef As Byte)
        Try
            ValidaDELETE(ContabilSocietario_fef, Data_Fef, Empresa_Fef, Tipo_Fef)
            Dim objFechaFiscalInfo As New FechaFiscalInfo()
            objFechaFiscalInfo.ContabilSocietario_fef = ContabilSocietario_fef
            objFechaFiscalInfo.Data_Fef = Data_Fef
            objFechaFiscalInfo.Empresa_Fef = Empresa_Fef
            objFechaFiscalInfo.Tipo_Fef = Tipo_Fef
            ' Goes through the info overload, so the database delete and the local recordset
            ' update run the same way for both entry points.
            Delete(objFechaFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objFechaFiscalInfo As FechaFiscalInfo)
        Try
            ValidaDELETE(objFechaFiscalInfo.ContabilSocietario_fef, objFechaFiscalInfo.Data_Fef, objFechaFiscalInfo.Empresa_Fef, objFechaFiscalInfo.Tipo_Fef)
            ' The database delete runs before the local recordset is touched. If it throws, the
            ' Catch rethrows and the loaded rows stay as they were.
            MyBase.Delete(objFechaFiscalInfo)
            ' The block below also removes the matching row from the loaded recordset. It is
            ' skipped when no rows are loaded.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the current position of DefaultView, so the position
                ' and filter are saved before the search and restored after it. There is no
                ' Finally, so RestaurarPosicaoFiltro is reached only when nothing in between
                ' throws.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The lookup uses a fresh object that carries only the four key columns.
                Dim objChave As New FechaFiscalInfo()
                objChave.ContabilSocietario_fef = objFechaFiscalInfo.ContabilSocietario_fef
                objChave.Data_Fef = objFechaFiscalInfo.Data_Fef
                objChave.Empresa_Fef = objFechaFiscalInfo.Empresa_Fef
                objChave.Tipo_Fef = objFechaFiscalInfo.Tipo_Fef
                MyBase.FindByPrimaryKey(objChave)
                ' EOF after the search means no loaded row has this key, and nothing is
                ' removed locally. Otherwise the deletion and AcceptChanges both apply to the
                ' current row only (adAffectCurrent).
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new FechaFiscalInfo. Only EOF and BOF are read from
    ''' DefaultView, so its position and filter do not change.
    ''' </summary>
    Public Function GetInfoData() As FechaFiscalInfo
        ' A new object is created on every call and receives copied values, so later changes to
        ' the returned info do not reach the entity's row.
        Dim objFechaFiscalInfo As New FechaFiscalInfo()
        ' The copy is skipped when EOF or BOF is true, which ADO reports when there is no
        ' current row. The returned object then holds default values.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Values are read through the Overridable typed properties, so an override in a
            ' derived class also shapes what this method returns.
            objFechaFiscalInfo.Empresa_Fef = Me.Empresa_Fef
            objFechaFiscalInfo.Tipo_Fef = Me.Tipo_Fef
            objFechaFiscalInfo.Data_Fef = Me.Data_Fef
            objFechaFiscalInfo.Status_Fef = Me.Status_Fef
            ' When the column is null, the info's Anexos_Fef is not assigned. The same applies
            ' to DataEncerramentoAtividade_Fef below.
            If Not MyBase.IsColumnNull(ColumnNames.Anexos_Fef) Then
                objFechaFiscalInfo.Anexos_Fef = Me.Anexos_Fef
            End If
            objFechaFiscalInfo.ContabilSocietario_fef = Me.ContabilSocietario_fef
            objFechaFiscalInfo.EncerramentoAtividade_fef = Me.EncerramentoAtividade_fef
            objFechaFiscalInfo.ApuracaoContabil_Fef = Me.ApuracaoContabil_Fef
            If Not MyBase.IsColumnNull(ColumnNames.DataEncerramentoAtividade_Fef) Then
                objFechaFiscalInfo.DataEncerramentoAtividade_Fef = Me.DataEncerramentoAtividade_Fef
            End If
        End If
        Return objFechaFiscalInfo
    End Function

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Backing fields for Where, Aggregate and Joins. Each stays Nothing until its property is
    ''' first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created on first use and kept for the life of the entity. Conditions added through it
    ''' accumulate on Query until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause is created with Me, so the parameters it builds register on this
                ' entity's Query.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Holds the entity it was created for and builds where parameters against that entity's Query.
    ''' The column properties cache one parameter each, while TearOff creates a new one on every
    ''' access.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so the tear-off properties can reach its Query and its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' There is one TearOffWhereParameter per WhereClause. It holds only a reference back to
        ''' this clause, so reusing it carries no state from one call to the next.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nested inside WhereClause, so it can read the clause's private _entity field through
        ''' _clause.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_Fef() As WhereParameter
                Get
                    ' Every access creates and registers a new parameter, so reading this
                    ' property twice adds two conditions on Empresa_Fef.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Fef, _FechaFiscal.Parameters.Empresa_Fef, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, the table name, with
                    ' Operand.Equal as set at creation.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Fef() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Fef, _FechaFiscal.Parameters.Tipo_Fef, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Fef() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Fef, _FechaFiscal.Parameters.Data_Fef, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Fef() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_Fef, _FechaFiscal.Parameters.Status_Fef, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Fef() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Fef, _FechaFiscal.Parameters.Anexos_Fef, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContabilSocietario_fef() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilSocietario_fef, _FechaFiscal.Parameters.ContabilSocietario_fef, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EncerramentoAtividade_fef() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EncerramentoAtividade_fef, _FechaFiscal.Parameters.EncerramentoAtividade_fef, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApuracaoContabil_Fef() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ApuracaoContabil_Fef, _FechaFiscal.Parameters.ApuracaoContabil_Fef, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEncerramentoAtividade_Fef() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEncerramentoAtividade_Fef, _FechaFiscal.Parameters.DataEncerramentoAtividade_Fef, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The back reference every property uses to reach the entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first access creates the parameter and registers it with Query. Later accesses
        ''' return the same instance without registering it again. Use TearOff for a second,
        ''' independent condition on the same column.
        ''' </summary>
        Public ReadOnly Property Empresa_Fef() As WhereParameter
            Get
                If _Empresa_Fef_W Is Nothing Then
                    _Empresa_Fef_W = TearOff.Empresa_Fef
                End If
                Return _Empresa_Fef_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Fef() As WhereParameter
            Get
                If _Tipo_Fef_W Is Nothing Then
                    _Tipo_Fef_W = TearOff.Tipo_Fef
                End If
                Return _Tipo_Fef_W
            End Get
        End Property

        Public ReadOnly Property Data_Fef() As WhereParameter
            Get
                If _Data_Fef_W Is Nothing Then
                    _Data_Fef_W = TearOff.Data_Fef
                End If
                Return _Data_Fef_W
            End Get
        End Property

        Public ReadOnly Property Status_Fef() As WhereParameter
            Get
                If _Status_Fef_W Is Nothing Then
                    _Status_Fef_W = TearOff.Status_Fef
                End If
                Return _Status_Fef_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Fef() As WhereParameter
            Get
                If _Anexos_Fef_W Is Nothing Then
                    _Anexos_Fef_W = TearOff.Anexos_Fef
                End If
                Return _Anexos_Fef_W
            End Get
        End Property

        Public ReadOnly Property ContabilSocietario_fef() As WhereParameter
            Get
                If _ContabilSocietario_fef_W Is Nothing Then
                    _ContabilSocietario_fef_W = TearOff.ContabilSocietario_fef
                End If
                Return _ContabilSocietario_fef_W
            End Get
        End Property

        Public ReadOnly Property EncerramentoAtividade_fef() As WhereParameter
            Get
                If _EncerramentoAtividade_fef_W Is Nothing Then
                    _EncerramentoAtividade_fef_W = TearOff.EncerramentoAtividade_fef
                End If
                Return _EncerramentoAtividade_fef_W
            End Get
        End Property

        Public ReadOnly Property ApuracaoContabil_Fef() As WhereParameter
            Get
                If _ApuracaoContabil_Fef_W Is Nothing Then
                    _ApuracaoContabil_Fef_W = TearOff.ApuracaoContabil_Fef
                End If
                Return _ApuracaoContabil_Fef_W
            End Get
        End Property

        Public ReadOnly Property DataEncerramentoAtividade_Fef() As WhereParameter
            Get
                If _DataEncerramentoAtividade_Fef_W Is Nothing Then
                    _DataEncerramentoAtividade_Fef_W = TearOff.DataEncerramentoAtividade_Fef
                End If
                Return _DataEncerramentoAtividade_Fef_W
            End Get
        End Property

        ''' <summary>
        ''' The cached parameters behind the non-tear-off properties, one per column. Each stays set
        ''' until WhereClauseReset clears it.
        ''' </summary>
        Private _Empresa_Fef_W As WhereParameter = Nothing
        Private _Tipo_Fef_W As WhereParameter = Nothing
        Private _Data_Fef_W As WhereParameter = Nothing
        Private _Status_Fef_W As WhereParameter = Nothing
        Private _Anexos_Fef_W As WhereParameter = Nothing
        Private _ContabilSocietario_fef_W As WhereParameter = Nothing
        Private _EncerramentoAtividade_fef_W As WhereParameter = Nothing
        Private _ApuracaoContabil_Fef_W As WhereParameter = Nothing
        Private _DataEncerramentoAtividade_Fef_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing the cached fields and flushing Query must happen together. Without the
        ''' flush, old conditions stay in the query. Without clearing the fields, the next
        ''' property access would return a parameter that Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_Fef_W = Nothing
            _Tipo_Fef_W = Nothing
            _Data_Fef_W = Nothing
            _Status_Fef_W = Nothing
            _Anexos_Fef_W = Nothing
            _ContabilSocietario_fef_W = Nothing
            _EncerramentoAtividade_fef_W = Nothing
            _ApuracaoContabil_Fef_W = Nothing
            _DataEncerramentoAtividade_Fef_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every parameter; it is set once, in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Each column property caches one parameter on
    ''' the clause, and TearOff creates and registers a new parameter on each access.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Sub New(ByVal entity As BusinessEntity)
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

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_Fef() As AggregateParameter
                Get
                    ' Every access creates and registers a new aggregate parameter on Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Fef, _FechaFiscal.Parameters.Empresa_Fef)
                    ' AddAggregateParameter takes no table name, unlike AddWhereParemeter, which
                    ' is given QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Fef() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Fef, _FechaFiscal.Parameters.Tipo_Fef)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Fef() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Fef, _FechaFiscal.Parameters.Data_Fef)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Fef() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_Fef, _FechaFiscal.Parameters.Status_Fef)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Fef() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Fef, _FechaFiscal.Parameters.Anexos_Fef)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContabilSocietario_fef() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilSocietario_fef, _FechaFiscal.Parameters.ContabilSocietario_fef)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EncerramentoAtividade_fef() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EncerramentoAtividade_fef, _FechaFiscal.Parameters.EncerramentoAtividade_fef)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApuracaoContabil_Fef() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ApuracaoContabil_Fef, _FechaFiscal.Parameters.ApuracaoContabil_Fef)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEncerramentoAtividade_Fef() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEncerramentoAtividade_Fef, _FechaFiscal.Parameters.DataEncerramentoAtividade_Fef)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the where parameters: registered with Query once, then the same instance
        ''' is returned. TearOff registers a new one on every access.
        ''' </summary>
        Public ReadOnly Property Empresa_Fef() As AggregateParameter
            Get
                If _Empresa_Fef_W Is Nothing Then
                    _Empresa_Fef_W = TearOff.Empresa_Fef
                End If
                Return _Empresa_Fef_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Fef() As AggregateParameter
            Get
                If _Tipo_Fef_W Is Nothing Then
                    _Tipo_Fef_W = TearOff.Tipo_Fef
                End If
                Return _Tipo_Fef_W
            End Get
        End Property

        Public ReadOnly Property Data_Fef() As AggregateParameter
            Get
                If _Data_Fef_W Is Nothing Then
                    _Data_Fef_W = TearOff.Data_Fef
                End If
                Return _Data_Fef_W
            End Get
        End Property

        Public ReadOnly Property Status_Fef() As AggregateParameter
            Get
                If _Status_Fef_W Is Nothing Then
                    _Status_Fef_W = TearOff.Status_Fef
                End If
                Return _Status_Fef_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Fef() As AggregateParameter
            Get
                If _Anexos_Fef_W Is Nothing Then
                    _Anexos_Fef_W = TearOff.Anexos_Fef
                End If
                Return _Anexos_Fef_W
            End Get
        End Property

        Public ReadOnly Property ContabilSocietario_fef() As AggregateParameter
            Get
                If _ContabilSocietario_fef_W Is Nothing Then
                    _ContabilSocietario_fef_W = TearOff.ContabilSocietario_fef
                End If
                Return _ContabilSocietario_fef_W
            End Get
        End Property

        Public ReadOnly Property EncerramentoAtividade_fef() As AggregateParameter
            Get
                If _EncerramentoAtividade_fef_W Is Nothing Then
                    _EncerramentoAtividade_fef_W = TearOff.EncerramentoAtividade_fef
                End If
                Return _EncerramentoAtividade_fef_W
            End Get
        End Property

        Public ReadOnly Property ApuracaoContabil_Fef() As AggregateParameter
            Get
                If _ApuracaoContabil_Fef_W Is Nothing Then
                    _ApuracaoContabil_Fef_W = TearOff.ApuracaoContabil_Fef
                End If
                Return _ApuracaoContabil_Fef_W
            End Get
        End Property

        Public ReadOnly Property DataEncerramentoAtividade_Fef() As AggregateParameter
            Get
                If _DataEncerramentoAtividade_Fef_W Is Nothing Then
                    _DataEncerramentoAtividade_Fef_W = TearOff.DataEncerramentoAtividade_Fef
                End If
                Return _DataEncerramentoAtividade_Fef_W
            End Get
        End Property

        ''' <summary>
        ''' The cached aggregate parameters. AggregateClauseReset clears all nine together with the
        ''' Query's aggregate list.
        ''' </summary>
        Private _Empresa_Fef_W As AggregateParameter = Nothing
        Private _Tipo_Fef_W As AggregateParameter = Nothing
        Private _Data_Fef_W As AggregateParameter = Nothing
        Private _Status_Fef_W As AggregateParameter = Nothing
        Private _Anexos_Fef_W As AggregateParameter = Nothing
        Private _ContabilSocietario_fef_W As AggregateParameter = Nothing
        Private _EncerramentoAtividade_fef_W As AggregateParameter = Nothing
        Private _ApuracaoContabil_Fef_W As AggregateParameter = Nothing
        Private _DataEncerramentoAtividade_Fef_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As with WhereClauseReset, the cached fields and the aggregate parameters in Query
        ''' are cleared together so they stay consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_Fef_W = Nothing
            _Tipo_Fef_W = Nothing
            _Data_Fef_W = Nothing
            _Status_Fef_W = Nothing
            _Anexos_Fef_W = Nothing
            _ContabilSocietario_fef_W = Nothing
            _EncerramentoAtividade_fef_W = Nothing
            _ApuracaoContabil_Fef_W = Nothing
            _DataEncerramentoAtividade_Fef_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Created on first access and registered with Query.SetJoins only then. Later accesses
    ''' reuse the same list.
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
    ''' Wraps one JoinParameter taken from JoinsProxy. The column properties and AddJoinCondition
    ''' both store conditions in that JoinParameter's JoinConditions dictionary, so entries with the
    ''' same key are shared between them.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built over the same JoinParameter as this clause, so both
                    ' read and write one dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the JoinParameter. The column name is passed as given, with no check against
        ''' ColumnNames.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the nine cached conditions together. Clearing only the
        ''' dictionary would leave the cached properties returning conditions the JoinParameter no
        ''' longer holds. Being Protected, it is reachable only from a derived class.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_Fef_J = Nothing
            _Tipo_Fef_J = Nothing
            _Data_Fef_J = Nothing
            _Status_Fef_J = Nothing
            _Anexos_Fef_J = Nothing
            _ContabilSocietario_fef_J = Nothing
            _EncerramentoAtividade_fef_J = Nothing
            _ApuracaoContabil_Fef_J = Nothing
            _DataEncerramentoAtividade_Fef_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As _FechaFiscal.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinCD As JoinCondition
            Dim key As String

            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' On a duplicate key the stored condition is returned as it is, so the Operand
            ' argument only takes effect when the condition is first created.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                joinCD = _joinparameter.JoinConditions(key)
            Else
                joinCD = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCD)
            End If

            Return joinCD
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. A wrapper obtained again from Joins starts without
        ''' this cache but finds the same condition by key.
        ''' </summary>
        Public ReadOnly Property Empresa_Fef() As JoinCondition
            Get
                If _Empresa_Fef_J Is Nothing Then
                    _Empresa_Fef_J = TearOff.Empresa_Fef
                End If
                Return _Empresa_Fef_J
            End Get
        End Property

        Public ReadOnly Property Tipo_Fef() As JoinCondition
            Get
                If _Tipo_Fef_J Is Nothing Then
                    _Tipo_Fef_J = TearOff.Tipo_Fef
                End If
                Return _Tipo_Fef_J
            End Get
        End Property

        Public ReadOnly Property Data_Fef() As JoinCondition
            Get
                If _Data_Fef_J Is Nothing Then
                    _Data_Fef_J = TearOff.Data_Fef
                End If
                Return _Data_Fef_J
            End Get
        End Property

        Public ReadOnly Property Status_Fef() As JoinCondition
            Get
                If _Status_Fef_J Is Nothing Then
                    _Status_Fef_J = TearOff.Status_Fef
                End If
                Return _Status_Fef_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Fef() As JoinCondition
            Get
                If _Anexos_Fef_J Is Nothing Then
                    _Anexos_Fef_J = TearOff.Anexos_Fef
                End If
                Return _Anexos_Fef_J
            End Get
        End Property

        Public ReadOnly Property ContabilSocietario_fef() As JoinCondition
            Get
                If _ContabilSocietario_fef_J Is Nothing Then
                    _ContabilSocietario_fef_J = TearOff.ContabilSocietario_fef
                End If
                Return _ContabilSocietario_fef_J
            End Get
        End Property

        Public ReadOnly Property EncerramentoAtividade_fef() As JoinCondition
            Get
                If _EncerramentoAtividade_fef_J Is Nothing Then
                    _EncerramentoAtividade_fef_J = TearOff.EncerramentoAtividade_fef
                End If
                Return _EncerramentoAtividade_fef_J
            End Get
        End Property

        Public ReadOnly Property ApuracaoContabil_Fef() As JoinCondition
            Get
                If _ApuracaoContabil_Fef_J Is Nothing Then
                    _ApuracaoContabil_Fef_J = TearOff.ApuracaoContabil_Fef
                End If
                Return _ApuracaoContabil_Fef_J
            End Get
        End Property

        Public ReadOnly Property DataEncerramentoAtividade_Fef() As JoinCondition
            Get
                If _DataEncerramentoAtividade_Fef_J Is Nothing Then
                    _DataEncerramentoAtividade_Fef_J = TearOff.DataEncerramentoAtividade_Fef
                End If
                Return _DataEncerramentoAtividade_Fef_J
            End Get
        End Property

        ''' <summary>
        ''' Cached conditions for this wrapper only. They start empty on every wrapper JoinsProxy
        ''' returns, and ClearJoinConditions resets them.
        ''' </summary>
        Private _Empresa_Fef_J As JoinCondition = Nothing
        Private _Tipo_Fef_J As JoinCondition = Nothing
        Private _Data_Fef_J As JoinCondition = Nothing
        Private _Status_Fef_J As JoinCondition = Nothing
        Private _Anexos_Fef_J As JoinCondition = Nothing
        Private _ContabilSocietario_fef_J As JoinCondition = Nothing
        Private _EncerramentoAtividade_fef_J As JoinCondition = Nothing
        Private _ApuracaoContabil_Fef_J As JoinCondition = Nothing
        Private _DataEncerramentoAtividade_Fef_J As JoinCondition = Nothing

        ''' <summary>
        ''' Looks up or creates one condition per column in the JoinParameter's dictionary, keyed by
        ''' the bare column name. Unlike the where and aggregate tear-offs, repeated reads return
        ''' the same stored condition instead of adding a new one.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_Fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed by the bare column name, the same key AddJoinCondition uses when
                    ' FromJoinClause is Nothing, so both routes share one entry. Whichever
                    ' creates the entry first decides the last constructor argument:
                    ' "FechaFiscal" here, Nothing there.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_Fef)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_Fef, _FechaFiscal.Parameters.Empresa_Fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.Tipo_Fef)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_Fef, _FechaFiscal.Parameters.Tipo_Fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_Fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.Data_Fef)
                    Else
                        where = New JoinCondition(ColumnNames.Data_Fef, _FechaFiscal.Parameters.Data_Fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_Fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.Status_Fef)
                    Else
                        where = New JoinCondition(ColumnNames.Status_Fef, _FechaFiscal.Parameters.Status_Fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.Anexos_Fef)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_Fef, _FechaFiscal.Parameters.Anexos_Fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContabilSocietario_fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContabilSocietario_fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.ContabilSocietario_fef)
                    Else
                        where = New JoinCondition(ColumnNames.ContabilSocietario_fef, _FechaFiscal.Parameters.ContabilSocietario_fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EncerramentoAtividade_fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EncerramentoAtividade_fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.EncerramentoAtividade_fef)
                    Else
                        where = New JoinCondition(ColumnNames.EncerramentoAtividade_fef, _FechaFiscal.Parameters.EncerramentoAtividade_fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApuracaoContabil_Fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ApuracaoContabil_Fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.ApuracaoContabil_Fef)
                    Else
                        where = New JoinCondition(ColumnNames.ApuracaoContabil_Fef, _FechaFiscal.Parameters.ApuracaoContabil_Fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEncerramentoAtividade_Fef() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataEncerramentoAtividade_Fef) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataEncerramentoAtividade_Fef)
                    Else
                        where = New JoinCondition(ColumnNames.DataEncerramentoAtividade_Fef, _FechaFiscal.Parameters.DataEncerramentoAtividade_Fef, "", WhereParameter.Operand.Equal, False, Nothing, "FechaFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The joined-table entry this wrapper reads and writes; it is set once by the constructor.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Shadows the base indexer, so a lookup by alias returns a JoinClause wrapper instead of the
    ''' raw JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every call, or Nothing when the alias is not
        ''' present, so callers must check for Nothing. A new wrapper starts with empty cached
        ''' fields. The conditions themselves live in the JoinParameter dictionary, so repeated
        ''' lookups still reach the same JoinCondition.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so a missing alias yields Nothing instead of reaching
                ' the base indexer.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Private holder of nine Field slots, one per column, all Nothing when the entity is created.
    ''' Only the typed and string properties use it, through GetField.
    ''' </summary>
    Private Class MyFields


        Public Property Empresa_Fef() As UAUADODB.Field
            Get
                Return _Empresa_Fef
            End Get
            Set
                _Empresa_Fef = value
            End Set
        End Property

        Public Property Tipo_Fef() As UAUADODB.Field
            Get
                Return _Tipo_Fef
            End Get
            Set
                _Tipo_Fef = value
            End Set
        End Property

        Public Property Data_Fef() As UAUADODB.Field
            Get
                Return _Data_Fef
            End Get
            Set
                _Data_Fef = value
            End Set
        End Property

        Public Property Status_Fef() As UAUADODB.Field
            Get
                Return _Status_Fef
            End Get
            Set
                _Status_Fef = value
            End Set
        End Property

        Public Property Anexos_Fef() As UAUADODB.Field
            Get
                Return _Anexos_Fef
            End Get
            Set
                _Anexos_Fef = value
            End Set
        End Property

        Public Property ContabilSocietario_fef() As UAUADODB.Field
            Get
                Return _ContabilSocietario_fef
            End Get
            Set
                _ContabilSocietario_fef = value
            End Set
        End Property

        Public Property EncerramentoAtividade_fef() As UAUADODB.Field
            Get
                Return _EncerramentoAtividade_fef
            End Get
            Set
                _EncerramentoAtividade_fef = value
            End Set
        End Property

        Public Property ApuracaoContabil_Fef() As UAUADODB.Field
            Get
                Return _ApuracaoContabil_Fef
            End Get
            Set
                _ApuracaoContabil_Fef = value
            End Set
        End Property

        Public Property DataEncerramentoAtividade_Fef() As UAUADODB.Field
            Get
                Return _DataEncerramentoAtividade_Fef
            End Get
            Set
                _DataEncerramentoAtividade_Fef = value
            End Set
        End Property

        ''' <summary>
        ''' Backing fields for the slots above; nothing outside MyFields reads them directly.
        ''' </summary>
        Private _Empresa_Fef As UAUADODB.Field
        Private _Tipo_Fef As UAUADODB.Field
        Private _Data_Fef As UAUADODB.Field
        Private _Status_Fef As UAUADODB.Field
        Private _Anexos_Fef As UAUADODB.Field
        Private _ContabilSocietario_fef As UAUADODB.Field
        Private _EncerramentoAtividade_fef As UAUADODB.Field
        Private _ApuracaoContabil_Fef As UAUADODB.Field
        Private _DataEncerramentoAtividade_Fef As UAUADODB.Field

    End Class
#End Region
End Class
