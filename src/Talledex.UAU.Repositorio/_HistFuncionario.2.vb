' Exposes the columns of one record as properties, reading and writing them through the GetField,
' typed Get/Set, IsColumnNull and SetColumnNull helpers that the class calls. Two properties are
' typed (a Date and a String) and go straight to GetDateTime/GetString and SetDateTime/SetString.
' Every other property is an s_ wrapper that shows a column as text. Its getter returns an empty
' string for a null column and otherwise formats the value with the column type's GetXAsString
' helper. Its setter turns an empty string into SetColumnNull, and otherwise parses the text with
' the matching SetXAsString helper and assigns the result through the typed property of the same
' name without the s_ prefix.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _HistFuncionario
    Inherits SqlClientEntity


#Region "Propriedades Específicas"
    ''' <summary>
    ''' Typed access to DataAlt_HistFunc. GetField receives both the fields entry and the column
    ''' name as text, and its result is handed to GetDateTime or SetDateTime.
    ''' </summary>
    Public Overridable Property DataAlt_HistFunc() As Date
        Get
            ' Unlike the s_ wrappers below, no IsColumnNull test comes first here: whatever
            ' GetField returns for this column goes directly to GetDateTime.
            Return GetDateTime(GetField(fields.DataAlt_HistFunc, "DataAlt_HistFunc"))
        End Get
        Set(ByVal Value As Date)
            ' Writes the Date value as given. This setter has no branch that maps any value to a
            ' null column, so clearing the column is not done here.
            SetDateTime(GetField(fields.DataAlt_HistFunc, "DataAlt_HistFunc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Typed String access to UsrAlt_HistFunc. It uses the same GetField call as DataAlt_HistFunc,
    ''' but hands the result to GetString and SetString.
    ''' </summary>
    Public Overridable Property UsrAlt_HistFunc() As String
        Get
            ' No IsColumnNull check precedes the read, so a null column is handled only by what
            ' GetString does with the GetField result.
            Return GetString(GetField(fields.UsrAlt_HistFunc, "UsrAlt_HistFunc"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.UsrAlt_HistFunc, "UsrAlt_HistFunc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Text view of the integer column NumCapRH_HistFunc. It is the model for every s_ property
    ''' that follows: null maps to an empty string on reads, and an empty string maps to null on
    ''' writes, so writing "" and then reading returns "" again.
    ''' </summary>
    Public Overridable Property s_NumCapRH_HistFunc() As [String]
        Get
            ' The null test runs before any conversion, so GetIntegerAsString is only reached for
            ' a column that holds a value. The column name here is a string literal and must name
            ' the same column as fields.NumCapRH_HistFunc, because nothing ties the two together.
            If IsColumnNull("NumCapRH_HistFunc") Then
                Return [String].Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumCapRH_HistFunc, "NumCapRH_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            ' Visual Basic's = operator on strings treats Nothing as equal to an empty string, so
            ' assigning either Nothing or "" takes this branch and nulls the column. A string of
            ' spaces is not equal to "", so it goes on to SetIntegerAsString.
            If [String].Empty = Value Then
                SetColumnNull("NumCapRH_HistFunc")
            Else
                ' The parsed value is assigned through the typed NumCapRH_HistFunc property rather
                ' than a Set helper. Any override of that typed setter therefore also runs for
                ' text writes.
                NumCapRH_HistFunc = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same integer pattern as s_NumCapRH_HistFunc. For example, assigning "" calls
    ''' SetColumnNull("Num_HistFunc"), and a later read sees IsColumnNull true and returns ""
    ''' without calling GetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Num_HistFunc() As [String]
        Get
            If IsColumnNull("Num_HistFunc") Then
                Return [String].Empty
            End If
            Return GetIntegerAsString(GetField(fields.Num_HistFunc, "Num_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Num_HistFunc")
            Else
                ' Only non-empty text reaches SetIntegerAsString, so that helper never has to
                ' handle the clearing case.
                Num_HistFunc = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column shown as text. Reads format the value with GetDateTimeAsString, and writes parse
    ''' it back with SetDateTimeAsString. The text layout is whatever those two helpers use, so a
    ''' round trip depends on them agreeing.
    ''' </summary>
    Public Overridable Property s_Data_HistFunc() As [String]
        Get
            If IsColumnNull("Data_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDateTimeAsString(GetField(fields.Data_HistFunc, "Data_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Data_HistFunc")
            Else
                ' The parsed date goes through the typed Data_HistFunc property. An empty string
                ' never gets here, because it clears the column instead.
                Data_HistFunc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Short-integer column. It uses GetShortAsString and SetShortAsString rather than the Integer
    ''' helpers, so the parsing range is that of the Short type, not Integer.
    ''' </summary>
    Public Overridable Property s_Empresa_HistFunc() As [String]
        Get
            If IsColumnNull("Empresa_HistFunc") Then
                Return [String].Empty
            End If
            Return GetShortAsString(GetField(fields.Empresa_HistFunc, "Empresa_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Empresa_HistFunc")
            Else
                Empresa_HistFunc = SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column viewed as text. Because "" means null on write, this property can never store
    ''' an empty string in Obra_HistFunc, and a null column reads back as "". The two states look
    ''' the same through this property.
    ''' </summary>
    Public Overridable Property s_Obra_HistFunc() As [String]
        Get
            If IsColumnNull("Obra_HistFunc") Then
                Return [String].Empty
            End If
            ' GetStringAsString is applied even though the column already holds text, so the value
            ' passes through the same helper path as the non-string columns.
            Return GetStringAsString(GetField(fields.Obra_HistFunc, "Obra_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Obra_HistFunc")
            Else
                Obra_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column with the same null and text mapping as s_Data_HistFunc. The null check and
    ''' SetColumnNull both use the literal "DataAdmissao_HistFunc".
    ''' </summary>
    Public Overridable Property s_DataAdmissao_HistFunc() As [String]
        Get
            If IsColumnNull("DataAdmissao_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataAdmissao_HistFunc, "DataAdmissao_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("DataAdmissao_HistFunc")
            Else
                DataAdmissao_HistFunc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column. Leaving it null is done by assigning "" or Nothing, and reading a null column
    ''' gives "" rather than a default date.
    ''' </summary>
    Public Overridable Property s_DataDemissao_HistFunc() As [String]
        Get
            If IsColumnNull("DataDemissao_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataDemissao_HistFunc, "DataDemissao_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("DataDemissao_HistFunc")
            Else
                DataDemissao_HistFunc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column with the empty-means-null rule. The text is passed to SetStringAsString and
    ''' its result is assigned to PisPasep_HistFunc.
    ''' </summary>
    Public Overridable Property s_PisPasep_HistFunc() As [String]
        Get
            If IsColumnNull("PisPasep_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.PisPasep_HistFunc, "PisPasep_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("PisPasep_HistFunc")
            Else
                PisPasep_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same string pattern. An empty CPF_HistFunc cannot be distinguished from a null one when read
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_CPF_HistFunc() As [String]
        Get
            If IsColumnNull("CPF_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.CPF_HistFunc, "CPF_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("CPF_HistFunc")
            Else
                CPF_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column. Assigning "" clears Nome_HistFunc through SetColumnNull, rather than writing
    ''' an empty value.
    ''' </summary>
    Public Overridable Property s_Nome_HistFunc() As [String]
        Get
            If IsColumnNull("Nome_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Nome_HistFunc, "Nome_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Nome_HistFunc")
            Else
                Nome_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column. Reads of a null Matricula_HistFunc return "" without calling GetField.
    ''' </summary>
    Public Overridable Property s_Matricula_HistFunc() As [String]
        Get
            If IsColumnNull("Matricula_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Matricula_HistFunc, "Matricula_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Matricula_HistFunc")
            Else
                Matricula_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column Cargo_HistFunc, paired with the date column DataCargo_HistFunc below. Each is
    ''' nulled and read independently, and nothing here keeps them consistent with each other.
    ''' </summary>
    Public Overridable Property s_Cargo_HistFunc() As [String]
        Get
            If IsColumnNull("Cargo_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Cargo_HistFunc, "Cargo_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Cargo_HistFunc")
            Else
                Cargo_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column using the GetDateTimeAsString and SetDateTimeAsString pair.
    ''' </summary>
    Public Overridable Property s_DataCargo_HistFunc() As [String]
        Get
            If IsColumnNull("DataCargo_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataCargo_HistFunc, "DataCargo_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("DataCargo_HistFunc")
            Else
                DataCargo_HistFunc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column following the same null and empty-string mapping.
    ''' </summary>
    Public Overridable Property s_Funcao_HistFunc() As [String]
        Get
            If IsColumnNull("Funcao_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Funcao_HistFunc, "Funcao_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Funcao_HistFunc")
            Else
                Funcao_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column. Non-empty text must be something SetDateTimeAsString accepts.
    ''' </summary>
    Public Overridable Property s_DataNascimento_HistFunc() As [String]
        Get
            If IsColumnNull("DataNascimento_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataNascimento_HistFunc, "DataNascimento_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("DataNascimento_HistFunc")
            Else
                DataNascimento_HistFunc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column Situacao_HistFunc, with its own date column DataSituacao_HistFunc below. Each
    ''' is nulled and read independently of the other.
    ''' </summary>
    Public Overridable Property s_Situacao_HistFunc() As [String]
        Get
            If IsColumnNull("Situacao_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Situacao_HistFunc, "Situacao_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Situacao_HistFunc")
            Else
                Situacao_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column using the GetDateTimeAsString and SetDateTimeAsString pair.
    ''' </summary>
    Public Overridable Property s_DataSituacao_HistFunc() As [String]
        Get
            If IsColumnNull("DataSituacao_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataSituacao_HistFunc, "DataSituacao_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("DataSituacao_HistFunc")
            Else
                DataSituacao_HistFunc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_Departamento_HistFunc() As [String]
        Get
            If IsColumnNull("Departamento_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Departamento_HistFunc, "Departamento_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Departamento_HistFunc")
            Else
                Departamento_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column. Like the others, "" writes null here rather than an empty string.
    ''' </summary>
    Public Overridable Property s_MotivoDemissao_HistFunc() As [String]
        Get
            If IsColumnNull("MotivoDemissao_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.MotivoDemissao_HistFunc, "MotivoDemissao_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("MotivoDemissao_HistFunc")
            Else
                MotivoDemissao_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column following the shared s_ pattern.
    ''' </summary>
    Public Overridable Property s_TipoVinculo_HistFunc() As [String]
        Get
            If IsColumnNull("TipoVinculo_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.TipoVinculo_HistFunc, "TipoVinculo_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("TipoVinculo_HistFunc")
            Else
                TipoVinculo_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column. Text goes through SetDoubleAsString and GetDoubleAsString, so number
    ''' formatting, such as the decimal separator, is decided by those helpers and not here.
    ''' </summary>
    Public Overridable Property s_Salario_HistFunc() As [String]
        Get
            If IsColumnNull("Salario_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDoubleAsString(GetField(fields.Salario_HistFunc, "Salario_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Salario_HistFunc")
            Else
                ' The parsed Double is assigned through the typed Salario_HistFunc property, so an
                ' override of that setter also sees text writes.
                Salario_HistFunc = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column with the shared null and empty-string mapping.
    ''' </summary>
    Public Overridable Property s_DataSalario_HistFunc() As [String]
        Get
            If IsColumnNull("DataSalario_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataSalario_HistFunc, "DataSalario_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("DataSalario_HistFunc")
            Else
                DataSalario_HistFunc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte column. It uses GetByteAsString and SetByteAsString, so non-empty text is parsed within
    ''' the Byte range rather than Short or Integer.
    ''' </summary>
    Public Overridable Property s_Sexo_HistFunc() As [String]
        Get
            If IsColumnNull("Sexo_HistFunc") Then
                Return [String].Empty
            End If
            Return GetByteAsString(GetField(fields.Sexo_HistFunc, "Sexo_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Sexo_HistFunc")
            Else
                ' Only non-empty text reaches SetByteAsString; "" and Nothing null the column in
                ' the branch above.
                Sexo_HistFunc = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column following the shared s_ pattern.
    ''' </summary>
    Public Overridable Property s_NomeMae_HistFunc() As [String]
        Get
            If IsColumnNull("NomeMae_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.NomeMae_HistFunc, "NomeMae_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("NomeMae_HistFunc")
            Else
                NomeMae_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column. RegistroDoc_HistFunc, OrgaoEmissorDoc_HistFunc, NacaoDoc_HistFunc,
    ''' UFDoc_HistFunc and DataDoc_HistFunc are each nulled independently, and nothing here checks
    ''' them as a set.
    ''' </summary>
    Public Overridable Property s_RegistroDoc_HistFunc() As [String]
        Get
            If IsColumnNull("RegistroDoc_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.RegistroDoc_HistFunc, "RegistroDoc_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("RegistroDoc_HistFunc")
            Else
                RegistroDoc_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_OrgaoEmissorDoc_HistFunc() As [String]
        Get
            If IsColumnNull("OrgaoEmissorDoc_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.OrgaoEmissorDoc_HistFunc, "OrgaoEmissorDoc_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("OrgaoEmissorDoc_HistFunc")
            Else
                OrgaoEmissorDoc_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_NacaoDoc_HistFunc() As [String]
        Get
            If IsColumnNull("NacaoDoc_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.NacaoDoc_HistFunc, "NacaoDoc_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("NacaoDoc_HistFunc")
            Else
                NacaoDoc_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column. Values are stored as given after SetStringAsString, and no length or format
    ''' check happens in this property.
    ''' </summary>
    Public Overridable Property s_UFDoc_HistFunc() As [String]
        Get
            If IsColumnNull("UFDoc_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.UFDoc_HistFunc, "UFDoc_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("UFDoc_HistFunc")
            Else
                UFDoc_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column using the GetDateTimeAsString and SetDateTimeAsString pair.
    ''' </summary>
    Public Overridable Property s_DataDoc_HistFunc() As [String]
        Get
            If IsColumnNull("DataDoc_HistFunc") Then
                Return [String].Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataDoc_HistFunc, "DataDoc_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("DataDoc_HistFunc")
            Else
                DataDoc_HistFunc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column. No format check is made on Email_HistFunc here; only "" and Nothing are
    ''' treated specially.
    ''' </summary>
    Public Overridable Property s_Email_HistFunc() As [String]
        Get
            If IsColumnNull("Email_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Email_HistFunc, "Email_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Email_HistFunc")
            Else
                Email_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumBanco_HistFunc is a string column, so unlike s_Num_HistFunc its text is not parsed as a
    ''' number.
    ''' </summary>
    Public Overridable Property s_NumBanco_HistFunc() As [String]
        Get
            If IsColumnNull("NumBanco_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.NumBanco_HistFunc, "NumBanco_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("NumBanco_HistFunc")
            Else
                NumBanco_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column following the shared s_ pattern.
    ''' </summary>
    Public Overridable Property s_Agencia_HistFunc() As [String]
        Get
            If IsColumnNull("Agencia_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Agencia_HistFunc, "Agencia_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Agencia_HistFunc")
            Else
                Agencia_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column. Conta_HistFunc and DigitoConta_HistFunc are separate columns, and each can be
    ''' null on its own.
    ''' </summary>
    Public Overridable Property s_Conta_HistFunc() As [String]
        Get
            If IsColumnNull("Conta_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Conta_HistFunc, "Conta_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Conta_HistFunc")
            Else
                Conta_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DigitoConta_HistFunc() As [String]
        Get
            If IsColumnNull("DigitoConta_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.DigitoConta_HistFunc, "DigitoConta_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("DigitoConta_HistFunc")
            Else
                DigitoConta_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_Endereco_HistFunc() As [String]
        Get
            If IsColumnNull("Endereco_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.Endereco_HistFunc, "Endereco_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("Endereco_HistFunc")
            Else
                Endereco_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumEnd_HistFunc is a string column, so text such as a number with letters is passed to
    ''' SetStringAsString unparsed.
    ''' </summary>
    Public Overridable Property s_NumEnd_HistFunc() As [String]
        Get
            If IsColumnNull("NumEnd_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.NumEnd_HistFunc, "NumEnd_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("NumEnd_HistFunc")
            Else
                NumEnd_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column following the shared s_ pattern.
    ''' </summary>
    Public Overridable Property s_ComplementoEnd_HistFunc() As [String]
        Get
            If IsColumnNull("ComplementoEnd_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.ComplementoEnd_HistFunc, "ComplementoEnd_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("ComplementoEnd_HistFunc")
            Else
                ComplementoEnd_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Last text wrapper. Like every s_ property, its IsColumnNull and SetColumnNull literals must
    ''' match the fields entry used in GetField.
    ''' </summary>
    Public Overridable Property s_SetorEnd_HistFunc() As [String]
        Get
            If IsColumnNull("SetorEnd_HistFunc") Then
                Return [String].Empty
            End If
            Return GetStringAsString(GetField(fields.SetorEnd_HistFunc, "SetorEnd_HistFunc"))
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                SetColumnNull("SetorEnd_HistFunc")
            Else
                ' The value is assigned through the typed SetorEnd_HistFunc property, as in every
                ' other s_ setter.
                SetorEnd_HistFunc = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

End Class
