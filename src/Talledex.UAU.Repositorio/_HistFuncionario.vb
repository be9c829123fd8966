' Maps rows of the HistFuncionario table onto a typed entity built on SqlClientEntity. The
' constructor sets QuerySource, which LoadAll and LoadByPrimaryKey splice into their SELECT text
' before handing it to the inherited LoadFromSql. The typed properties read and write columns of
' the loaded data through the inherited GetField and typed Get/Set helpers, each pairing a member
' of the shared fields object with the column's literal name. The class is MustInherit and
' Partial, so instances come only from derived types and other partial declarations may add
' members.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _HistFuncionario
    Inherits SqlClientEntity

    ''' <summary>
    ''' Owned per entity instance. Every property below passes one of its members to GetField
    ''' together with the matching column name, so the member and the name string must stay paired.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' These three start as Nothing and no member of this class part assigns them, so any reader
    ''' must check for Nothing first.
    ''' </summary>
    Dim _whereClause As WhereClause = Nothing
    Dim _aggregateClause As AggregateClause = Nothing
    Dim _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Every loader reads QuerySource, so setting it here points both LoadAll and LoadByPrimaryKey
    ''' at HistFuncionario without further setup. A derived constructor runs after this one and may
    ''' still overwrite it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "HistFuncionario"
    End Sub

    ''' <summary>
    ''' Forwards straight to the base implementation, so adding a row behaves exactly as in
    ''' SqlClientEntity. Derived classes can override it again, and should keep the MyBase call to
    ''' preserve that behaviour.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql reports for an unfiltered SELECT of every column. The table
    ''' name is not bracketed here, unlike in LoadByPrimaryKey, so QuerySource must be a name that
    ''' is valid without brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter list because the statement has no placeholders.
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads by the two-column key. The SQL is built from three pieces in order: text derived from
    ''' parameterList, the SELECT prefix ending in WHERE, and the predicate from GetWherePrimaryKey.
    ''' The same parameterList then goes to LoadFromSql alongside that text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(NumCapRH_HistFunc As Integer, Num_HistFunc As Integer) As Boolean

        Dim parameterList As ListDictionary = New ListDictionary()
        Dim criteria As String = ""
        ' ListDictionary keeps insertion order, so Num_HistFunc is added ahead of
        ' NumCapRH_HistFunc even though the method takes them in the reverse order. The keys come
        ' from Parameters.
        parameterList.Add(Parameters.Num_HistFunc, Num_HistFunc)
        parameterList.Add(Parameters.NumCapRH_HistFunc, NumCapRH_HistFunc)
        ' strSQL begins with the text built from parameterList, and everything after is appended
        ' to it.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
        ' criteria is still empty here, so this line adds only the prefix. For QuerySource
        ' "HistFuncionario", strSQL now ends in "SELECT * FROM [HistFuncionario] WHERE " with
        ' nothing after it.
        strSQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & criteria
        ' The predicate is fetched only after the prefix is built and is appended in the next
        ' call. Moving this line above the previous one would put the predicate into the string
        ' twice.
        criteria = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL + criteria, parameterList, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept per instance in Visual Basic. Each entity
    ''' therefore creates its own HistFuncionarioColumnNames on the first call and returns that same
    ''' object on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistFuncionarioColumnNames

        Static _columnNames As HistFuncionarioColumnNames

        ' The check runs on every call, but only an instance's first call finds Nothing and
        ' allocates.
        If _columnNames Is Nothing Then
            _columnNames = New HistFuncionarioColumnNames()
        End If

        Return _columnNames

    End Function

    ''' <summary>
    ''' Together with Num_HistFunc, this is the key pair LoadByPrimaryKey searches on.
    ''' </summary>
    Public Overridable Property NumCapRH_HistFunc() As Integer
        Get
            ' Getter and setter pass the same fields member and the same literal column name. That
            ' literal must match the column exactly and be changed in both places together.
            Return Me.GetInteger(Me.GetField(Me.fields.NumCapRH_HistFunc, "NumCapRH_HistFunc"))
        End Get
        Set
            Me.SetInteger(Me.GetField(Me.fields.NumCapRH_HistFunc, "NumCapRH_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second half of the key. It is added to the parameter list before NumCapRH_HistFunc in
    ''' LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property Num_HistFunc() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.Num_HistFunc, "Num_HistFunc"))
        End Get
        Set
            Me.SetInteger(Me.GetField(Me.fields.Num_HistFunc, "Num_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so the getter always yields a DateTime. How a column with no value
    ''' is returned is decided by GetDateTime.
    ''' </summary>
    Public Overridable Property Data_HistFunc() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.Data_HistFunc, "Data_HistFunc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.Data_HistFunc, "Data_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Typed as Short, so only values from -32768 to 32767 fit. A wider Integer must be narrowed by
    ''' the caller, and 40000 would overflow on conversion.
    ''' </summary>
    Public Overridable Property Empresa_HistFunc() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.Empresa_HistFunc, "Empresa_HistFunc"))
        End Get
        Set
            Me.SetShort(Me.GetField(Me.fields.Empresa_HistFunc, "Empresa_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Obra_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Obra_HistFunc, "Obra_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Obra_HistFunc, "Obra_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class checks that DataDemissao_HistFunc falls after this date. Any such
    ''' ordering rule has to be kept by callers.
    ''' </summary>
    Public Overridable Property DataAdmissao_HistFunc() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataAdmissao_HistFunc, "DataAdmissao_HistFunc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataAdmissao_HistFunc, "DataAdmissao_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property DataDemissao_HistFunc() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataDemissao_HistFunc, "DataDemissao_HistFunc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataDemissao_HistFunc, "DataDemissao_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as String, like CPF_HistFunc below, so no numeric conversion happens and leading zeros
    ''' are stored exactly as the caller supplies them.
    ''' </summary>
    Public Overridable Property PisPasep_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.PisPasep_HistFunc, "PisPasep_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.PisPasep_HistFunc, "PisPasep_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property CPF_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CPF_HistFunc, "CPF_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.CPF_HistFunc, "CPF_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Nome_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Nome_HistFunc, "Nome_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Nome_HistFunc, "Nome_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Matricula_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Matricula_HistFunc, "Matricula_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Matricula_HistFunc, "Matricula_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Cargo_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Cargo_HistFunc, "Cargo_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Cargo_HistFunc, "Cargo_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Like the other DateTime columns, the getter goes through GetDateTime.
    ''' </summary>
    Public Overridable Property DataCargo_HistFunc() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataCargo_HistFunc, "DataCargo_HistFunc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataCargo_HistFunc, "DataCargo_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Funcao_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Funcao_HistFunc, "Funcao_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Funcao_HistFunc, "Funcao_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property DataNascimento_HistFunc() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataNascimento_HistFunc, "DataNascimento_HistFunc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataNascimento_HistFunc, "DataNascimento_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Situacao_HistFunc and DataSituacao_HistFunc are read and written independently, so updating
    ''' one does not touch the other.
    ''' </summary>
    Public Overridable Property Situacao_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Situacao_HistFunc, "Situacao_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Situacao_HistFunc, "Situacao_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property DataSituacao_HistFunc() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataSituacao_HistFunc, "DataSituacao_HistFunc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataSituacao_HistFunc, "DataSituacao_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Departamento_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Departamento_HistFunc, "Departamento_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Departamento_HistFunc, "Departamento_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property MotivoDemissao_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.MotivoDemissao_HistFunc, "MotivoDemissao_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.MotivoDemissao_HistFunc, "MotivoDemissao_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property TipoVinculo_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.TipoVinculo_HistFunc, "TipoVinculo_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.TipoVinculo_HistFunc, "TipoVinculo_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double is binary floating point, so 0.1 + 0.2 yields 0.30000000000000004 rather than 0.3.
    ''' Comparisons of stored amounts need a tolerance, not equality.
    ''' </summary>
    Public Overridable Property Salario_HistFunc() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.Salario_HistFunc, "Salario_HistFunc"))
        End Get
        Set
            Me.SetDouble(Me.GetField(Me.fields.Salario_HistFunc, "Salario_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property DataSalario_HistFunc() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataSalario_HistFunc, "DataSalario_HistFunc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataSalario_HistFunc, "DataSalario_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds only 0 to 255. Converting an Integer such as -1 or 256 into it throws
    ''' OverflowException under Visual Basic's default overflow checking.
    ''' </summary>
    Public Overridable Property Sexo_HistFunc() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.Sexo_HistFunc, "Sexo_HistFunc"))
        End Get
        Set
            Me.SetByte(Me.GetField(Me.fields.Sexo_HistFunc, "Sexo_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string columns from here on all use GetString/SetString.
    ''' </summary>
    Public Overridable Property NomeMae_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.NomeMae_HistFunc, "NomeMae_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.NomeMae_HistFunc, "NomeMae_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property RegistroDoc_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.RegistroDoc_HistFunc, "RegistroDoc_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.RegistroDoc_HistFunc, "RegistroDoc_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property OrgaoEmissorDoc_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.OrgaoEmissorDoc_HistFunc, "OrgaoEmissorDoc_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.OrgaoEmissorDoc_HistFunc, "OrgaoEmissorDoc_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property NacaoDoc_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.NacaoDoc_HistFunc, "NacaoDoc_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.NacaoDoc_HistFunc, "NacaoDoc_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property UFDoc_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.UFDoc_HistFunc, "UFDoc_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.UFDoc_HistFunc, "UFDoc_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataDoc_HistFunc is the only DateTime among the document columns. The others in that group
    ''' are strings.
    ''' </summary>
    Public Overridable Property DataDoc_HistFunc() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataDoc_HistFunc, "DataDoc_HistFunc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataDoc_HistFunc, "DataDoc_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Email_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Email_HistFunc, "Email_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Email_HistFunc, "Email_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The bank number, agency, account and check digit are separate String columns, and this class
    ''' never combines or validates them together.
    ''' </summary>
    Public Overridable Property NumBanco_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.NumBanco_HistFunc, "NumBanco_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.NumBanco_HistFunc, "NumBanco_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Agencia_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Agencia_HistFunc, "Agencia_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Agencia_HistFunc, "Agencia_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property Conta_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Conta_HistFunc, "Conta_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Conta_HistFunc, "Conta_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Held apart from Conta_HistFunc. Setting the account without its digit leaves the previous
    ''' digit in place on an existing row.
    ''' </summary>
    Public Overridable Property DigitoConta_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.DigitoConta_HistFunc, "DigitoConta_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.DigitoConta_HistFunc, "DigitoConta_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The address is split over several String columns, from Endereco_HistFunc through
    ''' CepEnd_HistFunc, each set on its own.
    ''' </summary>
    Public Overridable Property Endereco_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Endereco_HistFunc, "Endereco_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Endereco_HistFunc, "Endereco_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property NumEnd_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.NumEnd_HistFunc, "NumEnd_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.NumEnd_HistFunc, "NumEnd_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property ComplementoEnd_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.ComplementoEnd_HistFunc, "ComplementoEnd_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.ComplementoEnd_HistFunc, "ComplementoEnd_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property SetorEnd_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.SetorEnd_HistFunc, "SetorEnd_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.SetorEnd_HistFunc, "SetorEnd_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property CidadeEnd_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CidadeEnd_HistFunc, "CidadeEnd_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.CidadeEnd_HistFunc, "CidadeEnd_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property NacaoEnd_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.NacaoEnd_HistFunc, "NacaoEnd_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.NacaoEnd_HistFunc, "NacaoEnd_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property UFEnd_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.UFEnd_HistFunc, "UFEnd_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.UFEnd_HistFunc, "UFEnd_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' As a String, a postal code keeps any formatting or leading zeros the caller gives it.
    ''' </summary>
    Public Overridable Property CepEnd_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CepEnd_HistFunc, "CepEnd_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.CepEnd_HistFunc, "CepEnd_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Residential and mobile phone numbers are independent strings, and neither is required by
    ''' anything in this class.
    ''' </summary>
    Public Overridable Property FoneResidencial_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.FoneResidencial_HistFunc, "FoneResidencial_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.FoneResidencial_HistFunc, "FoneResidencial_HistFunc"), Value)
        End Set
    End Property

    Public Overridable Property FoneCelular_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.FoneCelular_HistFunc, "FoneCelular_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.FoneCelular_HistFunc, "FoneCelular_HistFunc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last mapped column. A new column needs a member in fields, a matching name literal in both
    ''' accessors, and the Get/Set helper that fits its type.
    ''' </summary>
    Public Overridable Property EstadoCivil_HistFunc() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.EstadoCivil_HistFunc, "EstadoCivil_HistFunc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.EstadoCivil_HistFunc, "EstadoCivil_HistFunc"), Value)
        End Set
    End Property

End Class
