' Maps the LancSocietario table onto a recordset-backed entity and onto the plain
' LancSocietarioInfo object. Typed properties read and write the current row through the base
' GetField and Get/Set helpers. The s_ properties give a text view of the same columns in which an
' empty string stands for null. AddNew, Insert and Alter run ValidaDados first and then copy the
' info into the row or pass it to the base class, and GetInfoData copies the current row back out.
' The INSERT, UPDATE and DELETE builders take their parameters from the Parameters factory, and
' the nested Where, Aggregate and Join classes register conditions on the entity's shared Query
' object.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Declared MustInherit, so rows are handled through a derived type. Every column property is
''' Overridable, which lets a derived type change how one column is read or written while the SQL
''' builders, the validation and the info copying here stay shared.
''' </summary>
Public MustInherit Class _LancSocietario
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property hands its slot, together with
    ''' the column name, to the base GetField. The holder object is created with the entity, so it
    ''' exists before the first property read, but its slots start as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource names the table for LoadAll, LoadByPrimaryKey, the INSERT and DELETE
        ' builders and the where registrations, so it has to be set before any of them runs. The
        ' constructor sets it before anything else can touch the entity.
        Me.QuerySource = "LancSocietario"
    End Sub

    ''' <summary>
    ''' This parameterless AddNew only forwards to the base class. The overload that takes a
    ''' LancSocietarioInfo calls this base version when its key search finds no matching loaded row,
    ''' or when nothing is loaded at all.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Loads the whole table with a text command and no parameters, and returns the Boolean
        ' from the base LoadFromSql. The table name is read from QuerySource at call time, so a
        ' derived class that sets a different QuerySource loads that source instead.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads a single row via the primary key.
    ''' </summary>
    ''' <param name="Empresa_ls">Primary key field Empresa_ls</param>
    ''' <param name="Num_ls">Primary key field Num_ls</param>
    ''' <returns>An boolean value, True means data was sucessfully loaded; otherwise false means data not loaded or exists in the database.</returns>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ls As Int16, ByVal Num_ls As Int64) As Boolean

        ' The ListDictionary pairs each ADO parameter object with its value. Empresa_ls is added
        ' before Num_ls, which matches the order returned by GetPrimaryKeyFields, so the declared
        ' parameters line up with the key condition. For example, Empresa_ls 3 and Num_ls 120 give
        ' two entries, with the SmallInt one first.
        Dim parametros As New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parametros.Add(_LancSocietario.Parameters.Empresa_ls, Empresa_ls)
        parametros.Add(_LancSocietario.Parameters.Num_ls, Num_ls)
        ' CriaDeclaracaoParametros turns the dictionary into declaration text that is placed ahead
        ' of the SELECT. The key condition later in the statement can then refer to the declared
        ' names rather than to literal values embedded in the SQL.
        Dim declareParameter As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        Dim sqlstr As New StringBuilder
        sqlstr.Append(declareParameter)
        sqlstr.Append("SELECT * ")
        ' Square brackets around the table name let a name that contains spaces or matches a
        ' reserved word still parse as an identifier.
        sqlstr.Append("FROM [").Append(Me.QuerySource).Append("]")
        sqlstr.Append(" WHERE ").Append(wherePrimaryKey)
        ' The key condition comes from the base GetWherePrimaryKey, which works from the names
        ' listed by GetPrimaryKeyFields. It is appended directly after the WHERE keyword, so the
        ' declaration, the SELECT and the condition form one command text.
        wherePrimaryKey = Me.GetWherePrimaryKey()
        sqlstr.Append(wherePrimaryKey)

        ' The same dictionary goes to LoadFromSql with the text, so the key values reach the
        ' command separately from the SQL string. The Boolean result is returned to the caller
        ' unchanged.
        Return MyBase.LoadFromSql(sqlstr.ToString(), parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Pacote de funções para que este repositório possa ser manipulado por outras linguagens, diferentes do VB.NET (Ex.: VBscript do asp, VB6, página html, Javascript)
    ''' </summary>
    <ComClass()> _
    Public Class LancSocietarioColumnNames

        ''' <summary>
        ''' Each property of this COM-exposed class returns the matching constant from ColumnNames.
        ''' ColumnNames is marked ComVisible(False), so these properties are how a COM client reads
        ''' the same names. A column added to ColumnNames needs a matching property here before such
        ''' clients can see it.
        ''' </summary>
        Public ReadOnly Property Num_ls() As System.String
            Get
                Return ColumnNames.Num_ls
            End Get
        End Property

        Public ReadOnly Property Empresa_ls() As System.String
            Get
                Return ColumnNames.Empresa_ls
            End Get
        End Property

        Public ReadOnly Property Data_ls() As System.String
            Get
                Return ColumnNames.Data_ls
            End Get
        End Property

        Public ReadOnly Property ValLanc_ls() As System.String
            Get
                Return ColumnNames.ValLanc_ls
            End Get
        End Property

        Public ReadOnly Property UsrCad_ls() As System.String
            Get
                Return ColumnNames.UsrCad_ls
            End Get
        End Property

        Public ReadOnly Property Conta_ls() As System.String
            Get
                Return ColumnNames.Conta_ls
            End Get
        End Property

        Public ReadOnly Property Acao_ls() As System.String
            Get
                Return ColumnNames.Acao_ls
            End Get
        End Property

        Public ReadOnly Property Obs_ls() As System.String
            Get
                Return ColumnNames.Obs_ls
            End Get
        End Property

        Public ReadOnly Property Tipo_ls() As System.String
            Get
                Return ColumnNames.Tipo_ls
            End Get
        End Property

        Public ReadOnly Property Obra_ls() As System.String
            Get
                Return ColumnNames.Obra_ls
            End Get
        End Property

        Public ReadOnly Property MesFisc_ls() As System.String
            Get
                Return ColumnNames.MesFisc_ls
            End Get
        End Property

        Public ReadOnly Property TipoProc_ls() As System.String
            Get
                Return ColumnNames.TipoProc_ls
            End Get
        End Property

        Public ReadOnly Property NumSeq_ls() As System.String
            Get
                Return ColumnNames.NumSeq_ls
            End Get
        End Property

        Public ReadOnly Property IDLanc_ls() As System.String
            Get
                Return ColumnNames.IDLanc_ls
            End Get
        End Property

        Public ReadOnly Property ContaCPartida_ls() As System.String
            Get
                Return ColumnNames.ContaCPartida_ls
            End Get
        End Property

        Public ReadOnly Property Ano_ls() As System.String
            Get
                Return ColumnNames.Ano_ls
            End Get
        End Property

        Public ReadOnly Property Historico_ls() As System.String
            Get
                Return ColumnNames.Historico_ls
            End Get
        End Property

        Public ReadOnly Property NumMsc_ls() As System.String
            Get
                Return ColumnNames.NumMsc_ls
            End Get
        End Property

        Public ReadOnly Property EmpresaInvestida_ls() As System.String
            Get
                Return ColumnNames.EmpresaInvestida_ls
            End Get
        End Property

        Public ReadOnly Property DataCad_ls() As System.String
            Get
                Return ColumnNames.DataCad_ls
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Explicit private member for not CLSCompliant Client  using default Constructor(Add ASP/Web Form)
    ''' </summary>
    Private _columnNamesComInstance As LancSocietarioColumnNames

    ''' <summary>
    ''' Public method that call the private member(_columnNamesComInstance)
    ''' </summary>
    Public Function ColumnNamesCOM() As LancSocietarioColumnNames
        ' The instance is created on the first call and kept in _columnNamesComInstance, so
        ' repeated calls return the same object. It holds no state beyond the constants it
        ' forwards, which makes sharing one instance harmless.
        If _columnNamesComInstance Is Nothing Then
            _columnNamesComInstance = New LancSocietarioColumnNames
        End If
        Return _columnNamesComInstance
    End Function

    ''' <summary>
    ''' The getter passes the MyFields slot and the column name to GetField and reads the result
    ''' with GetLong. The setter goes through the same field lookup before calling SetLong. Num_ls
    ''' is the second key column listed by GetPrimaryKeyFields and is bound as a BigInt parameter.
    ''' </summary>
    Public Overridable Property Num_ls As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_ls, _LancSocietario.ColumnNames.Num_ls))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.Num_ls, _LancSocietario.ColumnNames.Num_ls), Value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_ls is the first key column listed by GetPrimaryKeyFields. It is read and written as
    ''' Int16, which matches its SmallInt parameter, so values outside -32768 to 32767 cannot be
    ''' held by the property.
    ''' </summary>
    Public Overridable Property Empresa_ls As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ls, _LancSocietario.ColumnNames.Empresa_ls))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ls, _LancSocietario.ColumnNames.Empresa_ls), Value)
        End Set
    End Property

    ''' <summary>
    ''' Data_ls is one of the two date columns that ValidaDadosNotNull requires. The same GetField
    ''' slot and column name pattern applies, with the DateTime helpers of the base class.
    ''' </summary>
    Public Overridable Property Data_ls As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_ls, _LancSocietario.ColumnNames.Data_ls))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_ls, _LancSocietario.ColumnNames.Data_ls), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValLanc_ls is held as Double. Its parameter is declared as adDouble with 18 and 6 rather
    ''' than as a SqlDbType, so it is the one column whose size and scale arguments carry decimal
    ''' places.
    ''' </summary>
    Public Overridable Property ValLanc_ls As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValLanc_ls, _LancSocietario.ColumnNames.ValLanc_ls))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValLanc_ls, _LancSocietario.ColumnNames.ValLanc_ls), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_ls is a required string. ValidaDadosNotNull rejects Nothing but accepts an empty
    ''' string, and its parameter allows at most 8 characters.
    ''' </summary>
    Public Overridable Property UsrCad_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ls, _LancSocietario.ColumnNames.UsrCad_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ls, _LancSocietario.ColumnNames.UsrCad_ls), Value)
        End Set
    End Property

    Public Overridable Property Conta_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Conta_ls, _LancSocietario.ColumnNames.Conta_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Conta_ls, _LancSocietario.ColumnNames.Conta_ls), Value)
        End Set
    End Property

    Public Overridable Property Acao_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Acao_ls, _LancSocietario.ColumnNames.Acao_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Acao_ls, _LancSocietario.ColumnNames.Acao_ls), Value)
        End Set
    End Property

    Public Overridable Property Obs_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_ls, _LancSocietario.ColumnNames.Obs_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_ls, _LancSocietario.ColumnNames.Obs_ls), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_ls is read and written as Byte, which matches its TinyInt parameter, so the property
    ''' only holds values from 0 to 255.
    ''' </summary>
    Public Overridable Property Tipo_ls As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_ls, _LancSocietario.ColumnNames.Tipo_ls))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_ls, _LancSocietario.ColumnNames.Tipo_ls), Value)
        End Set
    End Property

    Public Overridable Property Obra_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_ls, _LancSocietario.ColumnNames.Obra_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_ls, _LancSocietario.ColumnNames.Obra_ls), Value)
        End Set
    End Property

    Public Overridable Property MesFisc_ls As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesFisc_ls, _LancSocietario.ColumnNames.MesFisc_ls))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.MesFisc_ls, _LancSocietario.ColumnNames.MesFisc_ls), Value)
        End Set
    End Property

    Public Overridable Property TipoProc_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoProc_ls, _LancSocietario.ColumnNames.TipoProc_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoProc_ls, _LancSocietario.ColumnNames.TipoProc_ls), Value)
        End Set
    End Property

    Public Overridable Property NumSeq_ls As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.NumSeq_ls, _LancSocietario.ColumnNames.NumSeq_ls))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.NumSeq_ls, _LancSocietario.ColumnNames.NumSeq_ls), Value)
        End Set
    End Property

    Public Overridable Property IDLanc_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IDLanc_ls, _LancSocietario.ColumnNames.IDLanc_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.IDLanc_ls, _LancSocietario.ColumnNames.IDLanc_ls), Value)
        End Set
    End Property

    Public Overridable Property ContaCPartida_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaCPartida_ls, _LancSocietario.ColumnNames.ContaCPartida_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaCPartida_ls, _LancSocietario.ColumnNames.ContaCPartida_ls), Value)
        End Set
    End Property

    ''' <summary>
    ''' Ano_ls, NumMsc_ls and EmpresaInvestida_ls all use the Int16 helpers and SmallInt parameters.
    ''' Of the three, AddNew and GetInfoData give null handling only to EmpresaInvestida_ls.
    ''' </summary>
    Public Overridable Property Ano_ls As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Ano_ls, _LancSocietario.ColumnNames.Ano_ls))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Ano_ls, _LancSocietario.ColumnNames.Ano_ls), Value)
        End Set
    End Property

    Public Overridable Property Historico_ls As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Historico_ls, _LancSocietario.ColumnNames.Historico_ls))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Historico_ls, _LancSocietario.ColumnNames.Historico_ls), Value)
        End Set
    End Property

    Public Overridable Property NumMsc_ls As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumMsc_ls, _LancSocietario.ColumnNames.NumMsc_ls))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumMsc_ls, _LancSocietario.ColumnNames.NumMsc_ls), Value)
        End Set
    End Property

    Public Overridable Property EmpresaInvestida_ls As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaInvestida_ls, _LancSocietario.ColumnNames.EmpresaInvestida_ls))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaInvestida_ls, _LancSocietario.ColumnNames.EmpresaInvestida_ls), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_ls is the second required date checked by ValidaDadosNotNull. It is also the last
    ''' parameter appended by CreateParameters, so it is the last column in the INSERT list.
    ''' </summary>
    Public Overridable Property DataCad_ls As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ls, _LancSocietario.ColumnNames.DataCad_ls))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ls, _LancSocietario.ColumnNames.DataCad_ls), Value)
        End Set
    End Property


    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Num_ls As String
        Get
            ' The getter checks IsColumnNull before calling GetLongAsString, so a null column
            ' comes back as String.Empty instead of going through the conversion helper. That
            ' empty string is also the value that, when written back, stores null again, so a null
            ' column survives a read-and-write round trip through this property.
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Num_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_ls, _LancSocietario.ColumnNames.Num_ls))
        End Get

        Set(ByVal Value As String)
            ' In Visual Basic, comparing String.Empty with Nothing using = is True. Assigning
            ' Nothing to an s_ property therefore stores null, the same as assigning an empty
            ' string.
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Num_ls)
            Else
                ' Any other text is converted by SetLongAsString and then assigned through the
                ' typed Num_ls property, not written to the field directly. An override of Num_ls
                ' in a derived class therefore also applies to writes made through s_Num_ls. For
                ' example, "42" becomes 42 and is stored by the typed setter.
                Num_ls = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Empresa_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Empresa_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ls, _LancSocietario.ColumnNames.Empresa_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Empresa_ls)
            Else
                Empresa_ls = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Data_ls As String
        Get
            ' Dates follow the same null-as-empty rule. The text format produced by
            ' GetDateTimeAsString, and the formats SetDateTimeAsString accepts, are decided by the
            ' base helpers, not here.
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Data_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_ls, _LancSocietario.ColumnNames.Data_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Data_ls)
            Else
                Data_ls = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_ValLanc_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.ValLanc_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValLanc_ls, _LancSocietario.ColumnNames.ValLanc_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.ValLanc_ls)
            Else
                ValLanc_ls = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_UsrCad_ls As String
        Get
            ' For string columns, the s_ form cannot tell an empty stored value from null. Both
            ' read back as String.Empty, and writing String.Empty stores null rather than an empty
            ' string.
            If Me.IsColumnNull(_LancSocietario.ColumnNames.UsrCad_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ls, _LancSocietario.ColumnNames.UsrCad_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.UsrCad_ls)
            Else
                UsrCad_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Conta_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Conta_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_ls, _LancSocietario.ColumnNames.Conta_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Conta_ls)
            Else
                Conta_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Acao_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Acao_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Acao_ls, _LancSocietario.ColumnNames.Acao_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Acao_ls)
            Else
                Acao_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Obs_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Obs_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_ls, _LancSocietario.ColumnNames.Obs_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Obs_ls)
            Else
                Obs_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Tipo_ls As String
        Get
            ' Tipo_ls text is converted by the byte helpers. Text for a number outside the byte
            ' range is handed to SetByteAsString like any other value, and what happens then is up
            ' to that helper.
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Tipo_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_ls, _LancSocietario.ColumnNames.Tipo_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Tipo_ls)
            Else
                Tipo_ls = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Obra_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Obra_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ls, _LancSocietario.ColumnNames.Obra_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Obra_ls)
            Else
                Obra_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_MesFisc_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.MesFisc_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesFisc_ls, _LancSocietario.ColumnNames.MesFisc_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.MesFisc_ls)
            Else
                MesFisc_ls = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_TipoProc_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.TipoProc_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoProc_ls, _LancSocietario.ColumnNames.TipoProc_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.TipoProc_ls)
            Else
                TipoProc_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_NumSeq_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.NumSeq_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.NumSeq_ls, _LancSocietario.ColumnNames.NumSeq_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.NumSeq_ls)
            Else
                NumSeq_ls = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_IDLanc_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.IDLanc_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.IDLanc_ls, _LancSocietario.ColumnNames.IDLanc_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.IDLanc_ls)
            Else
                IDLanc_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_ContaCPartida_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.ContaCPartida_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaCPartida_ls, _LancSocietario.ColumnNames.ContaCPartida_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.ContaCPartida_ls)
            Else
                ContaCPartida_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Ano_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Ano_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Ano_ls, _LancSocietario.ColumnNames.Ano_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Ano_ls)
            Else
                Ano_ls = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_Historico_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.Historico_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Historico_ls, _LancSocietario.ColumnNames.Historico_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.Historico_ls)
            Else
                Historico_ls = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_NumMsc_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.NumMsc_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumMsc_ls, _LancSocietario.ColumnNames.NumMsc_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.NumMsc_ls)
            Else
                NumMsc_ls = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_EmpresaInvestida_ls As String
        Get
            If Me.IsColumnNull(_LancSocietario.ColumnNames.EmpresaInvestida_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaInvestida_ls, _LancSocietario.ColumnNames.EmpresaInvestida_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.EmpresaInvestida_ls)
            Else
                EmpresaInvestida_ls = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property. Return a String value indicating if the column value is null.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>A String value indicating if the column value is null.</returns>
    Public Overridable Property s_DataCad_ls As String
        Get
            ' DataCad_ls follows the same date pattern. Storing null through this property leaves
            ' a row that ValidaDadosNotNull would reject if the same values were later passed in
            ' through an info object.
            If Me.IsColumnNull(_LancSocietario.ColumnNames.DataCad_ls) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ls, _LancSocietario.ColumnNames.DataCad_ls))
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_LancSocietario.ColumnNames.DataCad_ls)
            Else
                DataCad_ls = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Backing field for Where. It is created on the first read and reused afterwards, so the
    ''' cached parameters inside the clause persist for the lifetime of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Property. Return a type ClauseWhere containing the conditions to build a where SQL clause.
    ''' </summary>
    ''' <value>No parameters.</value>
    ''' <returns>An object of the type ClauseWhere.</returns>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is tied to this entity on creation. Every condition added through it is
            ' registered on Me.Query, so all of them apply to the entity's next query until
            ' WhereClauseReset flushes them.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' AggregateParameter collection for the Table.
    ''' </summary>
    ''' <value>No parameters.</value>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' The aggregate clause is created once in the same way and registers on the same Query
            ' object, so where conditions and aggregates built through one entity end up in the
            ' same query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Declaração SQL de insert para a tabela LancSocietario
    ''' </summary>
    ''' <returns>String de comando</returns>
    ''' <remarks>
    '''Este método é executado no contexto da classe _LancSocietario, que é classe abstrata.
    '''Desta forma, toda referência à Propriedade abstrata Some_Table_Name, deve ser alterada para 
    '''a tabela que ela representa, enquanto houver Classes herdadas fazendo referência diretamente por nome.
    ''' </remarks>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' The insert is built as parameterised text. Column names come from the parameter names
        ' and each value slot is a ? placeholder, so values are bound positionally in the order
        ' the parameters were appended.
        Dim command As UAUADODB.Command = New CommandClass()
        Dim sqlFields As New StringBuilder
        Dim sqlValues As New StringBuilder
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends all twenty column parameters. Both the column list and the
        ' placeholder list are built from that one collection, so the column order and the binding
        ' order cannot drift apart.
        CreateParameters(command)

        ' Each pass adds a bracketed column and one placeholder. Replace removes every @ in the
        ' parameter name, so @Num_ls becomes [Num_ls]. With only the first two parameters, the
        ' lists would read [Num_ls],[Empresa_ls], and ?,? once the trailing commas are trimmed.
        For Each p As UAUADODB.Parameter In command.Parameters
            sqlFields.Append("[")
            sqlFields.Append(p.Name.Replace("@", ""))
            sqlFields.Append("],")
            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. Because
        ' CreateParameters never leaves the collection empty, each builder holds at least one
        ' entry before trimming, so the length passed is never negative.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                       Me.QuerySource, _
                                       sqlFields.ToString(0, sqlFields.Length() - 1), _
                                       sqlValues.ToString(0, sqlValues.Length() - 1))
        Return command
    End Function

    ''' <summary>
    ''' Declaração SQL de update para a tabela LancSocietario
    ''' </summary>
    ''' <returns>String de comando</returns>
    ''' <remarks>
    '''Este método é executado no contexto da classe _LancSocietario, que é classe abstrata.
    '''Desta forma, toda referência à Propriedade abstrata SomeTableName, deve ser alterada para 
    '''a tabela que ela representa, enquanto houver Classes herdadas fazendo referência diretamente por nome.
    ''' </remarks>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim command As UAUADODB.Command = New CommandClass()
        ' The command type is text because the whole statement is assembled in code rather than
        ' naming a stored procedure.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(command) 'Chama esta Sub para criar os Parametros de Comando

        'Chama Funções da DAL para criar o comando SQL
        command.CommandText = MyBase.GetSQLUpdate(command.Parameters)
        ' The update uses the same twenty parameters in the same order as the insert. Any change
        ' to CreateParameters therefore affects both statements at once.
        Return command
    End Function

    ''' <summary>
    ''' Declaração SQL de delete para a tabela LancSocietario
    ''' </summary>
    ''' <returns>String de comando</returns>
    ''' <remarks>
    '''Este método é executado no contexto da classe _LancSocietario, que é classe abstrata.
    '''Desta forma, toda referência à Propriedade abstrata SomeTableName, deve ser alterada para 
    '''a tabela que ela representa, enquanto houver Classes herdadas fazendo referência diretamente por nome.
    ''' </remarks>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlFields As New StringBuilder()
        ' The delete command carries only the two key parameters, not the full column set used by
        ' the insert and update builders.
        Dim command As UAUADODB.Command = New CommandClass()
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Obtem o parâmetro da PK mais preenchido
        command.Parameters.Append(_LancSocietario.Parameters.Empresa_ls)         'original no provider
        command.Parameters.Append(_LancSocietario.Parameters.Num_ls)         'original no provider
        ' The declaration text produced from the command's parameters becomes the start of
        ' CommandText. The DELETE is then added with &= so the declaration stays in front of the
        ' statement that uses it.
        command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command) 'original no provider
        'Configura comando
        command.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        ' Empresa_ls is appended before Num_ls, the same order as GetPrimaryKeyFields and
        ' LoadByPrimaryKey, so the declared parameters match the key condition from
        ' GetWherePrimaryKey.
        Return command
    End Function

    ''' <summary>
    ''' Functions que cria parametro de comando para cada atributo de coluna da tabela
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        'Create Parameters

        cmd.Parameters.Append(_LancSocietario.Parameters.Num_ls)

        ' Num_ls, appended just above, comes first here, while the key-only builders put
        ' Empresa_ls first. The INSERT column list follows this order exactly, so moving a line
        ' here moves its column and its placeholder together.
        cmd.Parameters.Append(_LancSocietario.Parameters.Empresa_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.Data_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.ValLanc_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.UsrCad_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.Conta_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.Acao_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.Obs_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.Tipo_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.Obra_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.MesFisc_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.TipoProc_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.NumSeq_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.IDLanc_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.ContaCPartida_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.Ano_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.Historico_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.NumMsc_ls)

        cmd.Parameters.Append(_LancSocietario.Parameters.EmpresaInvestida_ls)

        ' DataCad_ls closes the list of twenty. A new column needs its parameter appended here
        ' and, to be usable, matching entries in Parameters, ColumnNames, MyFields and the typed
        ' and s_ properties.
        cmd.Parameters.Append(_LancSocietario.Parameters.DataCad_ls)

    End Sub

    ''' <summary>
    ''' Functions que retorna um array string com os nomes das colunas que compoe a Primary Key da tabela
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Lists the key columns, Empresa_ls first and Num_ls second. The base builds key
        ' conditions from these names, and LoadByPrimaryKey and GetDeleteCommand add their
        ' parameters in the same order. The strings match the ColumnNames constants.
        Return New String() {"Empresa_ls", "Num_ls"}
    End Function

    ''' <summary>
    ''' Method 
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        ' An Index at or past RowCount rewinds and then steps RowCount - 1 times. For
        ' example, RowCount 4 and Index 9 give three MoveNext calls from the start.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs from 0 to RowCount - 2. When RowCount is 0 or 1 it does not run at
            ' all, so an empty or single-row recordset is left where Rewind put it.
            For i As Int32 = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If
        ' An index of zero or below rewinds to the first row, so Item(-5) ends in the same place
        ' as Item(0). On an empty recordset, Item(0) has already taken the branch above, because 0
        ' >= 0.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If
        ' For an index inside the range, the cursor starts again from the first row on every call.
        ' Item(2) on five rows makes two MoveNext calls and ends on the third row, whatever the
        ' cursor position was before.
        Me.Rewind()

        For i As Int32 = 0 To Index - 1 'pula as linhas vazias no bd
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Internal Property to Set/Get Joins Statement
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created on the first read and passed once to Query.SetJoins. Later
            ' reads return the same object, so joins added through it stay part of the query that
            ' SetJoins received.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Class to Represent a Joins Statement
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause, so the clause's cached _J
        ''' fields are not shared between reads. The conditions themselves live in the
        ''' JoinParameter, and the TearOff getters look there first, so asking twice for the same
        ''' column still returns the stored condition. An unknown alias returns Nothing, which
        ''' callers must check for.
        ''' </summary>
        Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) = True Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' AddNew, Insert and Alter call this method as their common validation step. It runs the
    ''' not-null check, and the bare Throw passes the same exception on with its original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLancSocietarioInfo As LancSocietarioInfo)
        Try
            ValidaDadosNotNull(objLancSocietarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the key values before removing anything.
    ''' </summary>
    Private Sub ValidaDELETE(Empresa_ls As Int16, Num_ls As Int64)
    End Sub

    ''' <summary>
    ''' Gathers the names of all missing required fields into one list before throwing, so a caller
    ''' learns about every missing field in a single failure rather than one per attempt.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objLancSocietarioInfo As LancSocietarioInfo)
        Dim camposNullos As String = ""
        Dim excessao As ExceptionValoresInvalidos
        Try

            ' A date equal to the value CDate yields for this midnight literal counts as missing.
            ' Any other date passes, however early it is.
            If objLancSocietarioInfo.Data_ls = CDate("#12:00:00 AM#") Then
                camposNullos &= "Data_ls,"
            End If
            ' String fields are checked only against Nothing. An empty string is accepted as a
            ' value here.
            If objLancSocietarioInfo.UsrCad_ls Is Nothing Then
                camposNullos &= "UsrCad_ls,"
            End If
            If objLancSocietarioInfo.Conta_ls Is Nothing Then
                camposNullos &= "Conta_ls,"
            End If
            If objLancSocietarioInfo.Acao_ls Is Nothing Then
                camposNullos &= "Acao_ls,"
            End If
            If objLancSocietarioInfo.DataCad_ls = CDate("#12:00:00 AM#") Then
                camposNullos &= "DataCad_ls,"
            End If
            ' If any name was added, the list keeps its trailing comma and is passed as the second
            ' argument, with an empty first argument. For example, an info with UsrCad_ls and
            ' Acao_ls both Nothing and both dates set gives "UsrCad_ls,Acao_ls,".
            If camposNullos <> "" Then
                excessao = New ExceptionValoresInvalidos("", camposNullos)
                Throw excessao
            End If
        Catch ex As Exception
            ' Rethrows the ExceptionValoresInvalidos, or any error raised while reading the info,
            ' unchanged to ValidaDados.
            Throw
        End Try
    End Sub

    '-- AddNew
    '-- Essa funcao deverá utilizar o método implementado na Classe de entidade,
    '-- para insercao/alteração nas tabelas fisicas do banco de dados
    ''' <summary>
    ''' Adiciona um novo registro ao recordset OU realiza alteração em registro já existente
    ''' </summary>
    ''' <param name="objLancSocietarioInfo">IInfo que contém os dados a serem incluidos ou alterados</param>
    Public Overloads Sub AddNew(ByVal objLancSocietarioInfo As LancSocietarioInfo)
        Try

            ' Validation runs before any row is found or added, so an info that fails leaves the
            ' recordset exactly as it was.
            ValidaDados(objLancSocietarioInfo)

            ' When rows are loaded, FindByPrimaryKey positions on the row whose key matches the
            ' info. EOF means no match, so a new row is added; otherwise the found row becomes
            ' current and is overwritten. For example, with key (3,120) loaded, an info for
            ' (3,120) updates that row, while one for (3,121) adds a row. With nothing loaded, the
            ' search is skipped.
            If (Me.RowCount() <> 0) Then
                Me.FindByPrimaryKey(objLancSocietarioInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are written first. When an existing row is being overwritten, these
            ' are the same values that FindByPrimaryKey was given.
            Me.Num_ls = objLancSocietarioInfo.Num_ls
            Me.Empresa_ls = objLancSocietarioInfo.Empresa_ls
            ' Data_ls, ValLanc_ls, UsrCad_ls, Conta_ls and Acao_ls are copied without a null
            ' check. Three of them were already confirmed present by ValidaDadosNotNull.
            Me.Data_ls = objLancSocietarioInfo.Data_ls
            Me.ValLanc_ls = objLancSocietarioInfo.ValLanc_ls
            Me.UsrCad_ls = objLancSocietarioInfo.UsrCad_ls
            Me.Conta_ls = objLancSocietarioInfo.Conta_ls
            Me.Acao_ls = objLancSocietarioInfo.Acao_ls

            ' For an optional column, the null state is read from the info through its own
            ' IsColumnNull and column names, and then mirrored with SetColumnNull. A null in the
            ' info therefore stays a database null on this row instead of passing through the
            ' typed setter.
            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().Obs_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().Obs_ls)
            Else
                Me.Obs_ls = objLancSocietarioInfo.Obs_ls
            End If

            ' Tipo_ls, Ano_ls and NumMsc_ls are copied straight from the info. None of them is
            ' checked for null on either side, so the row gets whatever value the info property
            ' returns.
            Me.Tipo_ls = objLancSocietarioInfo.Tipo_ls

            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().Obra_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().Obra_ls)
            Else
                Me.Obra_ls = objLancSocietarioInfo.Obra_ls
            End If

            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().MesFisc_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().MesFisc_ls)
            Else
                Me.MesFisc_ls = objLancSocietarioInfo.MesFisc_ls
            End If

            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().TipoProc_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().TipoProc_ls)
            Else
                Me.TipoProc_ls = objLancSocietarioInfo.TipoProc_ls
            End If

            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().NumSeq_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().NumSeq_ls)
            Else
                Me.NumSeq_ls = objLancSocietarioInfo.NumSeq_ls
            End If

            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().IDLanc_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().IDLanc_ls)
            Else
                Me.IDLanc_ls = objLancSocietarioInfo.IDLanc_ls
            End If

            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().ContaCPartida_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().ContaCPartida_ls)
            Else
                Me.ContaCPartida_ls = objLancSocietarioInfo.ContaCPartida_ls
            End If

            Me.Ano_ls = objLancSocietarioInfo.Ano_ls

            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().Historico_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().Historico_ls)
            Else
                Me.Historico_ls = objLancSocietarioInfo.Historico_ls
            End If

            Me.NumMsc_ls = objLancSocietarioInfo.NumMsc_ls

            If objLancSocietarioInfo.IsColumnNull(objLancSocietarioInfo.ColumnNames().EmpresaInvestida_ls) Then
                ' Value Not Databind Null Or Value Databind Not Null
                Me.SetColumnNull(objLancSocietarioInfo.ColumnNames().EmpresaInvestida_ls)
            Else
                Me.EmpresaInvestida_ls = objLancSocietarioInfo.EmpresaInvestida_ls
            End If

            ' DataCad_ls is the last column copied. The method only changes the current in-memory
            ' row; it issues no command of its own.
            Me.DataCad_ls = objLancSocietarioInfo.DataCad_ls

        Catch ex As System.Exception
            ' Any failure, from validation or from a setter, reaches the caller unchanged. Columns
            ' already copied onto the current row before the failure remain as they were set.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inclui o objeto na base de dados
    ''' </summary>
    ''' <param name="objLancSocietarioInfo">IInfo que contém os dados a serem incluidos </param>
    Public Overloads Sub Insert(ByVal objLancSocietarioInfo As LancSocietarioInfo)
        Try
            ' Validation happens here, before the info reaches the base Insert. An info with
            ' missing required fields raises ExceptionValoresInvalidos before the base class sees
            ' it.
            ValidaDados(objLancSocietarioInfo)
            MyBase.Insert(objLancSocietarioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera um objeto na base de dados
    ''' </summary>
    ''' <param name="objLancSocietarioInfo">IInfo que contém os dados a serem alterados </param>
    Public Overloads Sub Alter(ByVal objLancSocietarioInfo As LancSocietarioInfo)
        Try
            ' Same order as Insert: the not-null check runs first, and only an info that passes is
            ' handed to the base Alter.
            ValidaDados(objLancSocietarioInfo)
            MyBase.Alter(objLancSocietarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclusão de um objeto de acordo com a chave primária
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_ls As Int16, ByVal Num_ls As Int64)
        ' Builds an info holding only the two key values, so every other field of that info stays
        ' at its default. The info overload then runs ValidaDELETE a second time with the same
        ' keys.
        Try
            ValidaDELETE(Empresa_ls, Num_ls)
            Dim objLancSocietarioInfo As New LancSocietarioInfo()
            objLancSocietarioInfo.Empresa_ls = Empresa_ls
            objLancSocietarioInfo.Num_ls = Num_ls
            ' Delegates to the info overload, which removes the row through the base class and
            ' then from the loaded rows.
            Delete(objLancSocietarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclusão de um objeto de acordo com suas correspondentes propriedades
    ''' </summary>
    ''' <param name="objLancSocietarioInfo">IInfo que contém os dados a serem incluidos  </param>
    Public Overloads Sub Delete(ByVal objLancSocietarioInfo As LancSocietarioInfo)
        Dim obj As New LancSocietario()
        Try
            ' The base Delete runs before any local change. If it throws, the Catch rethrows and
            ' the loaded rows, their position and their filter are left untouched.
            ValidaDELETE(objLancSocietarioInfo.Empresa_ls, objLancSocietarioInfo.Num_ls)
            MyBase.Delete(objLancSocietarioInfo)

            '-- Somente efetua um find se ainda existe o recordset
            If (Me.RowCount() <> 0) Then

                'Armazena a POSIÇÃO e FILTRO para operações de MOVENEXT e MOVEFIRST
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh key-only info is used for the search, so FindByPrimaryKey works from the
                ' two key values and nothing else in the caller's object.
                Dim objLancSocietarioPK As New LancSocietarioInfo()
                objLancSocietarioPK.Empresa_ls = objLancSocietarioInfo.Empresa_ls
                objLancSocietarioPK.Num_ls = objLancSocietarioInfo.Num_ls
                Me.FindByPrimaryKey(objLancSocietarioPK)
                ' If the key is not among the loaded rows, EOF is True and nothing is removed
                ' locally. Otherwise the row is deleted from the view and AcceptChanges follows
                ' immediately.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                'Restaura novamente a posição e filtro anterior
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Obtem dados de uma linha da tabela e move para o objeto info
    ''' </summary>
    ''' <returns>LancSocietarioInfo</returns>
    Public Function GetInfoData() As LancSocietarioInfo

        ' Starts from a new info, so any field not copied below keeps the default that the
        ' LancSocietarioInfo constructor gives it.
        Dim objLancSocietarioInfo As New LancSocietarioInfo()

        ' The copy is skipped when EOF or BOF is true, that is, when there is no current
        ' row. In that case the caller gets a new info with default values in every
        ' field.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The two key columns and the required columns are copied straight from the current
            ' row through the typed getters.
            objLancSocietarioInfo.Num_ls = Me.Num_ls
            objLancSocietarioInfo.Empresa_ls = Me.Empresa_ls
            objLancSocietarioInfo.Data_ls = Me.Data_ls
            objLancSocietarioInfo.ValLanc_ls = Me.ValLanc_ls
            objLancSocietarioInfo.UsrCad_ls = Me.UsrCad_ls
            objLancSocietarioInfo.Conta_ls = Me.Conta_ls
            objLancSocietarioInfo.Acao_ls = Me.Acao_ls

            ' Each optional column is checked with IsColumnNull before it is read, so a null is
            ' never passed through the typed getter. The info field keeps its default instead. For
            ' example, a row with a null Obs_ls yields an info whose Obs_ls is left as
            ' constructed.
            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.Obs_ls) Then
                objLancSocietarioInfo.Obs_ls = Me.Obs_ls
            End If

            objLancSocietarioInfo.Tipo_ls = Me.Tipo_ls

            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.Obra_ls) Then
                objLancSocietarioInfo.Obra_ls = Me.Obra_ls
            End If

            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.MesFisc_ls) Then
                objLancSocietarioInfo.MesFisc_ls = Me.MesFisc_ls
            End If

            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.TipoProc_ls) Then
                objLancSocietarioInfo.TipoProc_ls = Me.TipoProc_ls
            End If

            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.NumSeq_ls) Then
                objLancSocietarioInfo.NumSeq_ls = Me.NumSeq_ls
            End If

            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.IDLanc_ls) Then
                objLancSocietarioInfo.IDLanc_ls = Me.IDLanc_ls
            End If

            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.ContaCPartida_ls) Then
                objLancSocietarioInfo.ContaCPartida_ls = Me.ContaCPartida_ls
            End If

            objLancSocietarioInfo.Ano_ls = Me.Ano_ls

            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.Historico_ls) Then
                objLancSocietarioInfo.Historico_ls = Me.Historico_ls
            End If

            objLancSocietarioInfo.NumMsc_ls = Me.NumMsc_ls

            If Not Me.IsColumnNull(_LancSocietario.ColumnNames.EmpresaInvestida_ls) Then
                objLancSocietarioInfo.EmpresaInvestida_ls = Me.EmpresaInvestida_ls
            End If

            objLancSocietarioInfo.DataCad_ls = Me.DataCad_ls

        End If

        ' Returns a new object on every call. Changing the returned info has no effect on the row
        ' until it is passed back through AddNew or Alter.
        Return objLancSocietarioInfo

    End Function

    ''' <summary>
    ''' Each Shared property calls CriaADODBAParameter on every read, with an @ name, a type and a
    ''' size; nothing is stored between reads. The name without its @ is used as the column name by
    ''' GetInsertCommand and AddJoinCondition, so it must match the constant in ColumnNames.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_ls() As UAUADODB.Parameter
            Get
                ' Num_ls is bound as BigInt, which matches the Int64 key value and the Long
                ' property. A size of 0 is passed for the fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ls", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ls", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_ls", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValLanc_ls() As UAUADODB.Parameter
            Get
                ' ValLanc_ls uses the overload taking an ADO DataTypeEnum with two numeric
                ' arguments, 18 and 6, rather than a SqlDbType with a single size.
                Return UAUADODBUtil.CriaADODBAParameter("@ValLanc_ls", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ls() As UAUADODB.Parameter
            Get
                ' For VarChar parameters the size is the character limit: 8 for UsrCad_ls, 25 for
                ' the account columns, 500 for Obs_ls and Historico_ls.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ls", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_ls", SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property Acao_ls() As UAUADODB.Parameter
            Get
                ' Acao_ls is limited to a single character.
                Return UAUADODBUtil.CriaADODBAParameter("@Acao_ls", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_ls", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ls", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ls", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property MesFisc_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesFisc_ls", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoProc_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoProc_ls", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property NumSeq_ls() As UAUADODB.Parameter
            Get
                ' NumSeq_ls is declared like ValLanc_ls, but with 18 and 0 as its numeric
                ' arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_ls", UAUADODB.DataTypeEnum.adDouble, 18, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IDLanc_ls() As UAUADODB.Parameter
            Get
                ' IDLanc_ls allows up to 150 characters, the longest of the short text columns.
                Return UAUADODBUtil.CriaADODBAParameter("@IDLanc_ls", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property ContaCPartida_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaCPartida_ls", SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property Ano_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ano_ls", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Historico_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Historico_ls", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property NumMsc_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_ls", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaInvestida_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaInvestida_ls", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ls() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ls", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The constants are the exact column names. They serve as keys for IsColumnNull, SetColumnNull
    ''' and GetField, and as names for the where and aggregate parameters. The join tear-off repeats
    ''' the same text as string literals, so renaming a column means changing both places.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_ls As String = "Num_ls"
        Public Const Empresa_ls As String = "Empresa_ls"
        Public Const Data_ls As String = "Data_ls"
        Public Const ValLanc_ls As String = "ValLanc_ls"
        Public Const UsrCad_ls As String = "UsrCad_ls"
        Public Const Conta_ls As String = "Conta_ls"
        Public Const Acao_ls As String = "Acao_ls"
        Public Const Obs_ls As String = "Obs_ls"
        Public Const Tipo_ls As String = "Tipo_ls"
        Public Const Obra_ls As String = "Obra_ls"
        Public Const MesFisc_ls As String = "MesFisc_ls"
        Public Const TipoProc_ls As String = "TipoProc_ls"
        Public Const NumSeq_ls As String = "NumSeq_ls"
        Public Const IDLanc_ls As String = "IDLanc_ls"
        Public Const ContaCPartida_ls As String = "ContaCPartida_ls"
        Public Const Ano_ls As String = "Ano_ls"
        Public Const Historico_ls As String = "Historico_ls"
        Public Const NumMsc_ls As String = "NumMsc_ls"
        Public Const EmpresaInvestida_ls As String = "EmpresaInvestida_ls"
        Public Const DataCad_ls As String = "DataCad_ls"
    End Class

    ''' <summary>
    ''' One Field slot per column, named like the columns. The typed properties pass these slots to
    ''' the base GetField; nothing else in this class assigns them.
    ''' </summary>
    Private Class MyFields
        Public Property Num_ls As UAUADODB.Field
        Public Property Empresa_ls As UAUADODB.Field
        Public Property Data_ls As UAUADODB.Field
        Public Property ValLanc_ls As UAUADODB.Field
        Public Property UsrCad_ls As UAUADODB.Field
        Public Property Conta_ls As UAUADODB.Field
        Public Property Acao_ls As UAUADODB.Field
        Public Property Obs_ls As UAUADODB.Field
        Public Property Tipo_ls As UAUADODB.Field
        Public Property Obra_ls As UAUADODB.Field
        Public Property MesFisc_ls As UAUADODB.Field
        Public Property TipoProc_ls As UAUADODB.Field
        Public Property NumSeq_ls As UAUADODB.Field
        Public Property IDLanc_ls As UAUADODB.Field
        Public Property ContaCPartida_ls As UAUADODB.Field
        Public Property Ano_ls As UAUADODB.Field
        Public Property Historico_ls As UAUADODB.Field
        Public Property NumMsc_ls As UAUADODB.Field
        Public Property EmpresaInvestida_ls As UAUADODB.Field
        Public Property DataCad_ls As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Class initialized with AddNew Method is a where parameter collection. This class is
    ''' used to create complex parametrized filters for SELECT, UDPATE or DELETE operations.
    ''' </summary>
    ''' <value>No parameters.</value>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' The clause keeps the entity so that every registration goes to that entity's Query,
            ' qualified by the entity's QuerySource.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once per clause and reused, so it carries no per-call
        ''' state of its own.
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

        ''' <summary>
        ''' Every read of a TearOffWhereParameter property builds a new WhereParameter with the
        ''' Equal operand and registers it. Reading TearOff.Ano_ls twice therefore leaves two Ano_ls
        ''' conditions on the query, which is how the same column can be filtered more than once.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ls, Parameters.Num_ls, WhereParameter.Operand.Equal)
                    ' The registration passes QuerySource along with the parameter, and the
                    ' parameter itself comes from the Parameters factory, so its name and type
                    ' match those used by the SQL builders.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ls, Parameters.Empresa_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_ls, Parameters.Data_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLanc_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValLanc_ls, Parameters.ValLanc_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ls, Parameters.UsrCad_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_ls, Parameters.Conta_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_ls, Parameters.Acao_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ls, Parameters.Obs_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ls, Parameters.Tipo_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ls, Parameters.Obra_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFisc_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFisc_ls, Parameters.MesFisc_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProc_ls, Parameters.TipoProc_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_ls, Parameters.NumSeq_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IDLanc_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IDLanc_ls, Parameters.IDLanc_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaCPartida_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaCPartida_ls, Parameters.ContaCPartida_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_ls, Parameters.Ano_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Historico_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Historico_ls, Parameters.Historico_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMsc_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_ls, Parameters.NumMsc_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaInvestida_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaInvestida_ls, Parameters.EmpresaInvestida_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ls() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ls, Parameters.DataCad_ls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the owning WhereClause, through which the tear-off reaches the
            ''' entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it. Later reads return
        ''' the cached object without registering again, so several statements can configure
        ''' Where.Num_ls while the query holds just one Num_ls condition.
        ''' </summary>
        Public ReadOnly Property Num_ls() As WhereParameter
            Get
                If _Num_ls_W Is Nothing Then
                    _Num_ls_W = TearOff.Num_ls
                End If
                Return _Num_ls_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ls() As WhereParameter
            Get
                If _Empresa_ls_W Is Nothing Then
                    _Empresa_ls_W = TearOff.Empresa_ls
                End If
                Return _Empresa_ls_W
            End Get
        End Property

        Public ReadOnly Property Data_ls() As WhereParameter
            Get
                If _Data_ls_W Is Nothing Then
                    _Data_ls_W = TearOff.Data_ls
                End If
                Return _Data_ls_W
            End Get
        End Property

        Public ReadOnly Property ValLanc_ls() As WhereParameter
            Get
                If _ValLanc_ls_W Is Nothing Then
                    _ValLanc_ls_W = TearOff.ValLanc_ls
                End If
                Return _ValLanc_ls_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ls() As WhereParameter
            Get
                If _UsrCad_ls_W Is Nothing Then
                    _UsrCad_ls_W = TearOff.UsrCad_ls
                End If
                Return _UsrCad_ls_W
            End Get
        End Property

        Public ReadOnly Property Conta_ls() As WhereParameter
            Get
                If _Conta_ls_W Is Nothing Then
                    _Conta_ls_W = TearOff.Conta_ls
                End If
                Return _Conta_ls_W
            End Get
        End Property

        Public ReadOnly Property Acao_ls() As WhereParameter
            Get
                If _Acao_ls_W Is Nothing Then
                    _Acao_ls_W = TearOff.Acao_ls
                End If
                Return _Acao_ls_W
            End Get
        End Property

        Public ReadOnly Property Obs_ls() As WhereParameter
            Get
                If _Obs_ls_W Is Nothing Then
                    _Obs_ls_W = TearOff.Obs_ls
                End If
                Return _Obs_ls_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ls() As WhereParameter
            Get
                If _Tipo_ls_W Is Nothing Then
                    _Tipo_ls_W = TearOff.Tipo_ls
                End If
                Return _Tipo_ls_W
            End Get
        End Property

        Public ReadOnly Property Obra_ls() As WhereParameter
            Get
                If _Obra_ls_W Is Nothing Then
                    _Obra_ls_W = TearOff.Obra_ls
                End If
                Return _Obra_ls_W
            End Get
        End Property

        Public ReadOnly Property MesFisc_ls() As WhereParameter
            Get
                If _MesFisc_ls_W Is Nothing Then
                    _MesFisc_ls_W = TearOff.MesFisc_ls
                End If
                Return _MesFisc_ls_W
            End Get
        End Property

        Public ReadOnly Property TipoProc_ls() As WhereParameter
            Get
                If _TipoProc_ls_W Is Nothing Then
                    _TipoProc_ls_W = TearOff.TipoProc_ls
                End If
                Return _TipoProc_ls_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_ls() As WhereParameter
            Get
                If _NumSeq_ls_W Is Nothing Then
                    _NumSeq_ls_W = TearOff.NumSeq_ls
                End If
                Return _NumSeq_ls_W
            End Get
        End Property

        Public ReadOnly Property IDLanc_ls() As WhereParameter
            Get
                If _IDLanc_ls_W Is Nothing Then
                    _IDLanc_ls_W = TearOff.IDLanc_ls
                End If
                Return _IDLanc_ls_W
            End Get
        End Property

        Public ReadOnly Property ContaCPartida_ls() As WhereParameter
            Get
                If _ContaCPartida_ls_W Is Nothing Then
                    _ContaCPartida_ls_W = TearOff.ContaCPartida_ls
                End If
                Return _ContaCPartida_ls_W
            End Get
        End Property

        Public ReadOnly Property Ano_ls() As WhereParameter
            Get
                If _Ano_ls_W Is Nothing Then
                    _Ano_ls_W = TearOff.Ano_ls
                End If
                Return _Ano_ls_W
            End Get
        End Property

        Public ReadOnly Property Historico_ls() As WhereParameter
            Get
                If _Historico_ls_W Is Nothing Then
                    _Historico_ls_W = TearOff.Historico_ls
                End If
                Return _Historico_ls_W
            End Get
        End Property

        Public ReadOnly Property NumMsc_ls() As WhereParameter
            Get
                If _NumMsc_ls_W Is Nothing Then
                    _NumMsc_ls_W = TearOff.NumMsc_ls
                End If
                Return _NumMsc_ls_W
            End Get
        End Property

        Public ReadOnly Property EmpresaInvestida_ls() As WhereParameter
            Get
                If _EmpresaInvestida_ls_W Is Nothing Then
                    _EmpresaInvestida_ls_W = TearOff.EmpresaInvestida_ls
                End If
                Return _EmpresaInvestida_ls_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ls() As WhereParameter
            Get
                If _DataCad_ls_W Is Nothing Then
                    _DataCad_ls_W = TearOff.DataCad_ls
                End If
                Return _DataCad_ls_W
            End Get
        End Property


        ''' <summary>
        ''' Both halves of the reset are needed. Clearing only the caches would leave the old
        ''' conditions in the query, and flushing only the query would leave the cached properties
        ''' returning parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ls_W = Nothing
            _Empresa_ls_W = Nothing
            _Data_ls_W = Nothing
            _ValLanc_ls_W = Nothing
            _UsrCad_ls_W = Nothing
            _Conta_ls_W = Nothing
            _Acao_ls_W = Nothing
            _Obs_ls_W = Nothing
            _Tipo_ls_W = Nothing
            _Obra_ls_W = Nothing
            _MesFisc_ls_W = Nothing
            _TipoProc_ls_W = Nothing
            _NumSeq_ls_W = Nothing
            _IDLanc_ls_W = Nothing
            _ContaCPartida_ls_W = Nothing
            _Ano_ls_W = Nothing
            _Historico_ls_W = Nothing
            _NumMsc_ls_W = Nothing
            _EmpresaInvestida_ls_W = Nothing
            _DataCad_ls_W = Nothing

            ' The flush comes after the cache clearing, so the next read of any column property
            ' registers a fresh condition on the emptied query.
            Me._entity.Query.FlushWhereParameters()

        End Sub


        ''' <summary>
        ''' One cache slot per column, filled on the first read of that column's property and
        ''' emptied by WhereClauseReset.
        ''' </summary>
        Private _Num_ls_W As WhereParameter = Nothing
        Private _Empresa_ls_W As WhereParameter = Nothing
        Private _Data_ls_W As WhereParameter = Nothing
        Private _ValLanc_ls_W As WhereParameter = Nothing
        Private _UsrCad_ls_W As WhereParameter = Nothing
        Private _Conta_ls_W As WhereParameter = Nothing
        Private _Acao_ls_W As WhereParameter = Nothing
        Private _Obs_ls_W As WhereParameter = Nothing
        Private _Tipo_ls_W As WhereParameter = Nothing
        Private _Obra_ls_W As WhereParameter = Nothing
        Private _MesFisc_ls_W As WhereParameter = Nothing
        Private _TipoProc_ls_W As WhereParameter = Nothing
        Private _NumSeq_ls_W As WhereParameter = Nothing
        Private _IDLanc_ls_W As WhereParameter = Nothing
        Private _ContaCPartida_ls_W As WhereParameter = Nothing
        Private _Ano_ls_W As WhereParameter = Nothing
        Private _Historico_ls_W As WhereParameter = Nothing
        Private _NumMsc_ls_W As WhereParameter = Nothing
        Private _EmpresaInvestida_ls_W As WhereParameter = Nothing
        Private _DataCad_ls_W As WhereParameter = Nothing

        ''' <summary>
        ''' Typed as BusinessEntity, so the clause depends only on the Query and QuerySource members
        ''' it reaches through that type.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Class initialized with AddNew Method is a where parameter collection. This class is
    ''' used to create complex parametrized filters for SELECT, UDPATE or DELETE operations.
    ''' </summary>
    ''' <value>No parameters.</value>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Works like WhereClause but feeds the entity's aggregate list. Every aggregate parameter
        ''' is registered on the same Query object as the where conditions.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created on the first read and reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Every read of a TearOffAggregateParameter property creates a new AggregateParameter and
        ''' adds it to the query, so reading the same tear-off column twice adds two aggregates on
        ''' that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ls, Parameters.Num_ls)
                    ' Unlike the where registration, AddAggregateParameter is given no table name,
                    ' only the parameter built from the column name and its factory parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ls, Parameters.Empresa_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_ls, Parameters.Data_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLanc_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValLanc_ls, Parameters.ValLanc_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ls, Parameters.UsrCad_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_ls, Parameters.Conta_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_ls, Parameters.Acao_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ls, Parameters.Obs_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ls, Parameters.Tipo_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ls, Parameters.Obra_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFisc_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFisc_ls, Parameters.MesFisc_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProc_ls, Parameters.TipoProc_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_ls, Parameters.NumSeq_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IDLanc_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IDLanc_ls, Parameters.IDLanc_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaCPartida_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaCPartida_ls, Parameters.ContaCPartida_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_ls, Parameters.Ano_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Historico_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Historico_ls, Parameters.Historico_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMsc_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_ls, Parameters.NumMsc_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaInvestida_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaInvestida_ls, Parameters.EmpresaInvestida_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ls() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ls, Parameters.DataCad_ls)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The cached form registers the aggregate on the first read only and returns the same
        ''' object afterwards, so repeated reads of Aggregate.Num_ls configure a single aggregate.
        ''' </summary>
        Public ReadOnly Property Num_ls() As AggregateParameter
            Get
                If _Num_ls_W Is Nothing Then
                    _Num_ls_W = TearOff.Num_ls
                End If
                Return _Num_ls_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ls() As AggregateParameter
            Get
                If _Empresa_ls_W Is Nothing Then
                    _Empresa_ls_W = TearOff.Empresa_ls
                End If
                Return _Empresa_ls_W
            End Get
        End Property

        Public ReadOnly Property Data_ls() As AggregateParameter
            Get
                If _Data_ls_W Is Nothing Then
                    _Data_ls_W = TearOff.Data_ls
                End If
                Return _Data_ls_W
            End Get
        End Property

        Public ReadOnly Property ValLanc_ls() As AggregateParameter
            Get
                If _ValLanc_ls_W Is Nothing Then
                    _ValLanc_ls_W = TearOff.ValLanc_ls
                End If
                Return _ValLanc_ls_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ls() As AggregateParameter
            Get
                If _UsrCad_ls_W Is Nothing Then
                    _UsrCad_ls_W = TearOff.UsrCad_ls
                End If
                Return _UsrCad_ls_W
            End Get
        End Property

        Public ReadOnly Property Conta_ls() As AggregateParameter
            Get
                If _Conta_ls_W Is Nothing Then
                    _Conta_ls_W = TearOff.Conta_ls
                End If
                Return _Conta_ls_W
            End Get
        End Property

        Public ReadOnly Property Acao_ls() As AggregateParameter
            Get
                If _Acao_ls_W Is Nothing Then
                    _Acao_ls_W = TearOff.Acao_ls
                End If
                Return _Acao_ls_W
            End Get
        End Property

        Public ReadOnly Property Obs_ls() As AggregateParameter
            Get
                If _Obs_ls_W Is Nothing Then
                    _Obs_ls_W = TearOff.Obs_ls
                End If
                Return _Obs_ls_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ls() As AggregateParameter
            Get
                If _Tipo_ls_W Is Nothing Then
                    _Tipo_ls_W = TearOff.Tipo_ls
                End If
                Return _Tipo_ls_W
            End Get
        End Property

        Public ReadOnly Property Obra_ls() As AggregateParameter
            Get
                If _Obra_ls_W Is Nothing Then
                    _Obra_ls_W = TearOff.Obra_ls
                End If
                Return _Obra_ls_W
            End Get
        End Property

        Public ReadOnly Property MesFisc_ls() As AggregateParameter
            Get
                If _MesFisc_ls_W Is Nothing Then
                    _MesFisc_ls_W = TearOff.MesFisc_ls
                End If
                Return _MesFisc_ls_W
            End Get
        End Property

        Public ReadOnly Property TipoProc_ls() As AggregateParameter
            Get
                If _TipoProc_ls_W Is Nothing Then
                    _TipoProc_ls_W = TearOff.TipoProc_ls
                End If
                Return _TipoProc_ls_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_ls() As AggregateParameter
            Get
                If _NumSeq_ls_W Is Nothing Then
                    _NumSeq_ls_W = TearOff.NumSeq_ls
                End If
                Return _NumSeq_ls_W
            End Get
        End Property

        Public ReadOnly Property IDLanc_ls() As AggregateParameter
            Get
                If _IDLanc_ls_W Is Nothing Then
                    _IDLanc_ls_W = TearOff.IDLanc_ls
                End If
                Return _IDLanc_ls_W
            End Get
        End Property

        Public ReadOnly Property ContaCPartida_ls() As AggregateParameter
            Get
                If _ContaCPartida_ls_W Is Nothing Then
                    _ContaCPartida_ls_W = TearOff.ContaCPartida_ls
                End If
                Return _ContaCPartida_ls_W
            End Get
        End Property

        Public ReadOnly Property Ano_ls() As AggregateParameter
            Get
                If _Ano_ls_W Is Nothing Then
                    _Ano_ls_W = TearOff.Ano_ls
                End If
                Return _Ano_ls_W
            End Get
        End Property

        Public ReadOnly Property Historico_ls() As AggregateParameter
            Get
                If _Historico_ls_W Is Nothing Then
                    _Historico_ls_W = TearOff.Historico_ls
                End If
                Return _Historico_ls_W
            End Get
        End Property

        Public ReadOnly Property NumMsc_ls() As AggregateParameter
            Get
                If _NumMsc_ls_W Is Nothing Then
                    _NumMsc_ls_W = TearOff.NumMsc_ls
                End If
                Return _NumMsc_ls_W
            End Get
        End Property

        Public ReadOnly Property EmpresaInvestida_ls() As AggregateParameter
            Get
                If _EmpresaInvestida_ls_W Is Nothing Then
                    _EmpresaInvestida_ls_W = TearOff.EmpresaInvestida_ls
                End If
                Return _EmpresaInvestida_ls_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ls() As AggregateParameter
            Get
                If _DataCad_ls_W Is Nothing Then
                    _DataCad_ls_W = TearOff.DataCad_ls
                End If
                Return _DataCad_ls_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached aggregate and then flushes the query's aggregate list. Both steps
        ''' are needed for the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_ls_W = Nothing
            _Empresa_ls_W = Nothing
            _Data_ls_W = Nothing
            _ValLanc_ls_W = Nothing
            _UsrCad_ls_W = Nothing
            _Conta_ls_W = Nothing
            _Acao_ls_W = Nothing
            _Obs_ls_W = Nothing
            _Tipo_ls_W = Nothing
            _Obra_ls_W = Nothing
            _MesFisc_ls_W = Nothing
            _TipoProc_ls_W = Nothing
            _NumSeq_ls_W = Nothing
            _IDLanc_ls_W = Nothing
            _ContaCPartida_ls_W = Nothing
            _Ano_ls_W = Nothing
            _Historico_ls_W = Nothing
            _NumMsc_ls_W = Nothing
            _EmpresaInvestida_ls_W = Nothing
            _DataCad_ls_W = Nothing

            ' After the flush, the next read of a cached property registers a new aggregate rather
            ' than returning one the query no longer holds.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_ls_W As AggregateParameter = Nothing
        Private _Empresa_ls_W As AggregateParameter = Nothing
        Private _Data_ls_W As AggregateParameter = Nothing
        Private _ValLanc_ls_W As AggregateParameter = Nothing
        Private _UsrCad_ls_W As AggregateParameter = Nothing
        Private _Conta_ls_W As AggregateParameter = Nothing
        Private _Acao_ls_W As AggregateParameter = Nothing
        Private _Obs_ls_W As AggregateParameter = Nothing
        Private _Tipo_ls_W As AggregateParameter = Nothing
        Private _Obra_ls_W As AggregateParameter = Nothing
        Private _MesFisc_ls_W As AggregateParameter = Nothing
        Private _TipoProc_ls_W As AggregateParameter = Nothing
        Private _NumSeq_ls_W As AggregateParameter = Nothing
        Private _IDLanc_ls_W As AggregateParameter = Nothing
        Private _ContaCPartida_ls_W As AggregateParameter = Nothing
        Private _Ano_ls_W As AggregateParameter = Nothing
        Private _Historico_ls_W As AggregateParameter = Nothing
        Private _NumMsc_ls_W As AggregateParameter = Nothing
        Private _EmpresaInvestida_ls_W As AggregateParameter = Nothing
        Private _DataCad_ls_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every aggregate registered by this clause.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Class used into query to perform SQL JOIN statements between tables.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Wraps an existing JoinParameter rather than creating one. Conditions added here are
        ''' stored in that parameter and outlive this wrapper, which JoinsProxy creates anew on
        ''' every lookup.
        ''' </summary>
        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off shares the same JoinParameter as the clause, so both routes write to one
        ''' JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each TearOffJoinParameter property first looks up the bare column name in JoinConditions
        ''' and returns the stored condition if there is one. A new Equal condition is created and
        ''' added only when the key is absent.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Num_ls")) Then
                        Return Me._clause.JoinConditions("Num_ls")
                    End If

                    ' The key is the bare column name, and the last argument is the literal
                    ' "LancSocietario" rather than QuerySource. The same table name is passed even
                    ' when a derived class sets QuerySource to something else.
                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Num_ls", Parameters.Num_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Empresa_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Empresa_ls")) Then
                        Return Me._clause.JoinConditions("Empresa_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Empresa_ls", Parameters.Empresa_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Data_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Data_ls")) Then
                        Return Me._clause.JoinConditions("Data_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Data_ls", Parameters.Data_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property ValLanc_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("ValLanc_ls")) Then
                        Return Me._clause.JoinConditions("ValLanc_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("ValLanc_ls", Parameters.ValLanc_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property UsrCad_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("UsrCad_ls")) Then
                        Return Me._clause.JoinConditions("UsrCad_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("UsrCad_ls", Parameters.UsrCad_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Conta_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Conta_ls")) Then
                        Return Me._clause.JoinConditions("Conta_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Conta_ls", Parameters.Conta_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Acao_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Acao_ls")) Then
                        Return Me._clause.JoinConditions("Acao_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Acao_ls", Parameters.Acao_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Obs_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Obs_ls")) Then
                        Return Me._clause.JoinConditions("Obs_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Obs_ls", Parameters.Obs_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Tipo_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Tipo_ls")) Then
                        Return Me._clause.JoinConditions("Tipo_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Tipo_ls", Parameters.Tipo_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Obra_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Obra_ls")) Then
                        Return Me._clause.JoinConditions("Obra_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Obra_ls", Parameters.Obra_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property MesFisc_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("MesFisc_ls")) Then
                        Return Me._clause.JoinConditions("MesFisc_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("MesFisc_ls", Parameters.MesFisc_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property TipoProc_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("TipoProc_ls")) Then
                        Return Me._clause.JoinConditions("TipoProc_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("TipoProc_ls", Parameters.TipoProc_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property NumSeq_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("NumSeq_ls")) Then
                        Return Me._clause.JoinConditions("NumSeq_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("NumSeq_ls", Parameters.NumSeq_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property IDLanc_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("IDLanc_ls")) Then
                        Return Me._clause.JoinConditions("IDLanc_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("IDLanc_ls", Parameters.IDLanc_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property ContaCPartida_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("ContaCPartida_ls")) Then
                        Return Me._clause.JoinConditions("ContaCPartida_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("ContaCPartida_ls", Parameters.ContaCPartida_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Ano_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Ano_ls")) Then
                        Return Me._clause.JoinConditions("Ano_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Ano_ls", Parameters.Ano_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property Historico_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Historico_ls")) Then
                        Return Me._clause.JoinConditions("Historico_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("Historico_ls", Parameters.Historico_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property NumMsc_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("NumMsc_ls")) Then
                        Return Me._clause.JoinConditions("NumMsc_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("NumMsc_ls", Parameters.NumMsc_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property EmpresaInvestida_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("EmpresaInvestida_ls")) Then
                        Return Me._clause.JoinConditions("EmpresaInvestida_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("EmpresaInvestida_ls", Parameters.EmpresaInvestida_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            Public ReadOnly Property DataCad_ls() As DAL.JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("DataCad_ls")) Then
                        Return Me._clause.JoinConditions("DataCad_ls")
                    End If

                    Dim cjoin As DAL.JoinCondition = New DAL.JoinCondition("DataCad_ls", Parameters.DataCad_ls, "", WhereParameter.Operand.Equal, False, Nothing, "LancSocietario")

                    Me._clause.AddJoinCondition(cjoin)
                    Return cjoin
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter that receives every condition created by the tear-off.
            ''' </summary>
            Private _clause As DAL.JoinParameter

        End Class

        ''' <summary>
        ''' Adds a column from the joined table to the result by forwarding to the JoinParameter. No
        ''' checking is done here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties the result columns taken from the joined table. The join conditions are left as
        ''' they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so it is reachable from types derived from JoinClause. It empties the
        ''' dictionary and every _J cache together, so no cached property keeps returning a
        ''' condition that has been cleared.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_ls_J = Nothing
            Me._Empresa_ls_J = Nothing
            Me._Data_ls_J = Nothing
            Me._ValLanc_ls_J = Nothing
            Me._UsrCad_ls_J = Nothing
            Me._Conta_ls_J = Nothing
            Me._Acao_ls_J = Nothing
            Me._Obs_ls_J = Nothing
            Me._Tipo_ls_J = Nothing
            Me._Obra_ls_J = Nothing
            Me._MesFisc_ls_J = Nothing
            Me._TipoProc_ls_J = Nothing
            Me._NumSeq_ls_J = Nothing
            Me._IDLanc_ls_J = Nothing
            Me._ContaCPartida_ls_J = Nothing
            Me._Ano_ls_J = Nothing
            Me._Historico_ls_J = Nothing
            Me._NumMsc_ls_J = Nothing
            Me._EmpresaInvestida_ls_J = Nothing
            Me._DataCad_ls_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds a join condition between a column of this join and a parameter. FromJoinClause
        ''' chooses the key format, and Operand defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition
            Dim key As String
            ' With no FromJoinClause, the key is the bare column name, which is the same key the
            ' tear-off uses. AddJoinCondition(Nothing, Parameters.Num_ls) therefore returns the
            ' condition that Num_ls created, if one exists.
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a clause given, the key qualifies the column by that clause's alias. For
                ' example, alias c with @Conta_ls gives [c].[Conta_ls].
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing key is returned as it is, and the Operand passed in is ignored. To
            ' change the operand of a condition already added, the stored condition itself has to
            ' be changed.
            If (Me._joinparameter.JoinConditions.ContainsKey(key)) Then
                Return Me._joinparameter.JoinConditions(key)
            End If

            ' New conditions pass Nothing where the tear-off passes the table name. The key built
            ' above is used as the condition's name and as its dictionary key.
            Dim r As DAL.JoinCondition = New DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(r)
            Return r
        End Function

        ''' <summary>
        ''' Caches the tear-off result on the first read. Since the tear-off also checks the
        ''' dictionary, both reads of this property and fresh JoinClause wrappers end at the same
        ''' stored condition.
        ''' </summary>
        Public ReadOnly Property Num_ls() As DAL.JoinCondition
            Get
                If _Num_ls_J Is Nothing Then
                    _Num_ls_J = TearOff.Num_ls
                End If
                Return _Num_ls_J
            End Get
        End Property

        Public ReadOnly Property Empresa_ls() As DAL.JoinCondition
            Get
                If _Empresa_ls_J Is Nothing Then
                    _Empresa_ls_J = TearOff.Empresa_ls
                End If
                Return _Empresa_ls_J
            End Get
        End Property

        Public ReadOnly Property Data_ls() As DAL.JoinCondition
            Get
                If _Data_ls_J Is Nothing Then
                    _Data_ls_J = TearOff.Data_ls
                End If
                Return _Data_ls_J
            End Get
        End Property

        Public ReadOnly Property ValLanc_ls() As DAL.JoinCondition
            Get
                If _ValLanc_ls_J Is Nothing Then
                    _ValLanc_ls_J = TearOff.ValLanc_ls
                End If
                Return _ValLanc_ls_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ls() As DAL.JoinCondition
            Get
                If _UsrCad_ls_J Is Nothing Then
                    _UsrCad_ls_J = TearOff.UsrCad_ls
                End If
                Return _UsrCad_ls_J
            End Get
        End Property

        Public ReadOnly Property Conta_ls() As DAL.JoinCondition
            Get
                If _Conta_ls_J Is Nothing Then
                    _Conta_ls_J = TearOff.Conta_ls
                End If
                Return _Conta_ls_J
            End Get
        End Property

        Public ReadOnly Property Acao_ls() As DAL.JoinCondition
            Get
                If _Acao_ls_J Is Nothing Then
                    _Acao_ls_J = TearOff.Acao_ls
                End If
                Return _Acao_ls_J
            End Get
        End Property

        Public ReadOnly Property Obs_ls() As DAL.JoinCondition
            Get
                If _Obs_ls_J Is Nothing Then
                    _Obs_ls_J = TearOff.Obs_ls
                End If
                Return _Obs_ls_J
            End Get
        End Property

        Public ReadOnly Property Tipo_ls() As DAL.JoinCondition
            Get
                If _Tipo_ls_J Is Nothing Then
                    _Tipo_ls_J = TearOff.Tipo_ls
                End If
                Return _Tipo_ls_J
            End Get
        End Property

        Public ReadOnly Property Obra_ls() As DAL.JoinCondition
            Get
                If _Obra_ls_J Is Nothing Then
                    _Obra_ls_J = TearOff.Obra_ls
                End If
                Return _Obra_ls_J
            End Get
        End Property

        Public ReadOnly Property MesFisc_ls() As DAL.JoinCondition
            Get
                If _MesFisc_ls_J Is Nothing Then
                    _MesFisc_ls_J = TearOff.MesFisc_ls
                End If
                Return _MesFisc_ls_J
            End Get
        End Property

        Public ReadOnly Property TipoProc_ls() As DAL.JoinCondition
            Get
                If _TipoProc_ls_J Is Nothing Then
                    _TipoProc_ls_J = TearOff.TipoProc_ls
                End If
                Return _TipoProc_ls_J
            End Get
        End Property

        Public ReadOnly Property NumSeq_ls() As DAL.JoinCondition
            Get
                If _NumSeq_ls_J Is Nothing Then
                    _NumSeq_ls_J = TearOff.NumSeq_ls
                End If
                Return _NumSeq_ls_J
            End Get
        End Property

        Public ReadOnly Property IDLanc_ls() As DAL.JoinCondition
            Get
                If _IDLanc_ls_J Is Nothing Then
                    _IDLanc_ls_J = TearOff.IDLanc_ls
                End If
                Return _IDLanc_ls_J
            End Get
        End Property

        Public ReadOnly Property ContaCPartida_ls() As DAL.JoinCondition
            Get
                If _ContaCPartida_ls_J Is Nothing Then
                    _ContaCPartida_ls_J = TearOff.ContaCPartida_ls
                End If
                Return _ContaCPartida_ls_J
            End Get
        End Property

        Public ReadOnly Property Ano_ls() As DAL.JoinCondition
            Get
                If _Ano_ls_J Is Nothing Then
                    _Ano_ls_J = TearOff.Ano_ls
                End If
                Return _Ano_ls_J
            End Get
        End Property

        Public ReadOnly Property Historico_ls() As DAL.JoinCondition
            Get
                If _Historico_ls_J Is Nothing Then
                    _Historico_ls_J = TearOff.Historico_ls
                End If
                Return _Historico_ls_J
            End Get
        End Property

        Public ReadOnly Property NumMsc_ls() As DAL.JoinCondition
            Get
                If _NumMsc_ls_J Is Nothing Then
                    _NumMsc_ls_J = TearOff.NumMsc_ls
                End If
                Return _NumMsc_ls_J
            End Get
        End Property

        Public ReadOnly Property EmpresaInvestida_ls() As DAL.JoinCondition
            Get
                If _EmpresaInvestida_ls_J Is Nothing Then
                    _EmpresaInvestida_ls_J = TearOff.EmpresaInvestida_ls
                End If
                Return _EmpresaInvestida_ls_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ls() As DAL.JoinCondition
            Get
                If _DataCad_ls_J Is Nothing Then
                    _DataCad_ls_J = TearOff.DataCad_ls
                End If
                Return _DataCad_ls_J
            End Get
        End Property


        ''' <summary>
        ''' Cache slots for the column properties, filled on first read and emptied by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Num_ls_J As DAL.JoinCondition = Nothing

        Private _Empresa_ls_J As DAL.JoinCondition = Nothing

        Private _Data_ls_J As DAL.JoinCondition = Nothing

        Private _ValLanc_ls_J As DAL.JoinCondition = Nothing

        Private _UsrCad_ls_J As DAL.JoinCondition = Nothing

        Private _Conta_ls_J As DAL.JoinCondition = Nothing

        Private _Acao_ls_J As DAL.JoinCondition = Nothing

        Private _Obs_ls_J As DAL.JoinCondition = Nothing

        Private _Tipo_ls_J As DAL.JoinCondition = Nothing

        Private _Obra_ls_J As DAL.JoinCondition = Nothing

        Private _MesFisc_ls_J As DAL.JoinCondition = Nothing

        Private _TipoProc_ls_J As DAL.JoinCondition = Nothing

        Private _NumSeq_ls_J As DAL.JoinCondition = Nothing

        Private _IDLanc_ls_J As DAL.JoinCondition = Nothing

        Private _ContaCPartida_ls_J As DAL.JoinCondition = Nothing

        Private _Ano_ls_J As DAL.JoinCondition = Nothing

        Private _Historico_ls_J As DAL.JoinCondition = Nothing

        Private _NumMsc_ls_J As DAL.JoinCondition = Nothing

        Private _EmpresaInvestida_ls_J As DAL.JoinCondition = Nothing

        Private _DataCad_ls_J As DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The shared JoinParameter set by the constructor. The tear-off, AddJoinCondition and the
        ''' result column methods all operate on it.
        ''' </summary>
        Private _joinparameter As DAL.JoinParameter = Nothing
    End Class

End Class
