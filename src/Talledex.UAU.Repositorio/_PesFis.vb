' Maps the PesFis table onto a typed entity built on SqlClientEntity. The constructor fixes
' QuerySource, the two load methods build SELECT text over it, and both pass that text to the base
' LoadFromSql. The properties then read and write columns through the base class's typed Get/Set
' helpers. Each typed property passes a member of the shared fields object and the matching column
' name to GetField. The s_ properties add a string form over part of those columns: an empty
' string becomes a column null, and any other text is converted and written back through the typed
' property. Because the class is MustInherit, it is used through a derived class that may override
' its Overridable members.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PesFis
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' The table name is set here, before any load can run, because LoadAll and LoadByPrimaryKey
    ''' both build their FROM clause from QuerySource.
    ''' </summary>
    Public Sub New()

        Me.QuerySource = "PesFis"
    End Sub

    ''' <summary>
    ''' Passes straight to the base AddNew and adds nothing of its own; being an override, it is the
    ''' place where a derived class would extend new-row setup.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#Region "Convenience Method"

    ''' <summary>
    ''' Selects every column of every row in QuerySource and returns whatever Boolean LoadFromSql
    ''' reports. The parameter list is Nothing because the statement has no placeholders, and
    ''' adCmdText makes the base run it as literal SQL text rather than as a stored procedure.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql(("SELECT * FROM " & Me.QuerySource), parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the single row whose key equals cod_pf. The query is built in three parts: a
    ''' parameter-declaration prefix, the SELECT with a bracketed table name and the WHERE keyword,
    ''' and finally the primary-key condition from the base class. The Boolean result is whatever
    ''' LoadFromSql returns. Overridable, so a derived entity can replace the lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal cod_pf As Int32) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' The key value is registered under the name held in _PesFis.Parameters.Cod_pf. The
        ' condition text from GetWherePrimaryKey must use this same name for the value to bind.
        parameters.Add(_PesFis.Parameters.Cod_pf, cod_pf)

        ' Starts the SQL with whatever text CriaDeclaracaoParametros produces from the parameter
        ' dictionary. The SELECT is appended after it, so that text has to come first in the
        ' command.
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' strWhere still holds "" at this point, so this line adds nothing after "WHERE ". The
        ' condition reaches the query only through the final concatenation in the LoadFromSql
        ' call, which is why GetWherePrimaryKey must be called before that call.
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere

        ' The primary-key condition comes from the base class, not from a hard-coded column name,
        ' so this method does not spell out the key column itself.
        strWhere = MyBase.GetWherePrimaryKey()

        ' The statement sent to LoadFromSql is prefix + "SELECT * FROM [PesFis] WHERE " + key
        ' condition. For cod_pf = 42, the value 42 travels only in the parameters dictionary and
        ' never in the SQL text.
        Return MyBase.LoadFromSql(query & strWhere, parameters, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "Columns Struct"

    ''' <summary>
    ''' Cached by ColumnNamesCOM; it stays Nothing until that method is first called.
    ''' </summary>
    Private _columnNamesCOM As PesFisColumnNames

    ''' <summary>
    ''' Creates the PesFisColumnNames object on the first call only. Later calls return the same
    ''' instance, so any caller holding the result shares it with every other caller on this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As PesFisColumnNames

        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PesFisColumnNames()
        End If

        Return _columnNamesCOM
    End Function

#End Region

#Region "Entity Properties"

    ''' <summary>
    ''' Created with the entity and never replaced. Every typed and s_ property passes its member of
    ''' this object to GetField together with the column name, so each column is reached through
    ''' this one shared object.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

#Region "Properties"

    ''' <summary>
    ''' Each typed property uses the same pattern: GetField resolves the column from the fields
    ''' member and its name, then the base Get/Set helper for the property's .NET type converts the
    ''' value. Cod_pf is the column whose value LoadByPrimaryKey binds as its parameter.
    ''' </summary>
    Public Overridable Property Cod_pf As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pf, "Cod_pf"))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Cod_pf, "Cod_pf"), value)
        End Set
    End Property

    Public Overridable Property Lotacao_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Lotacao_pf, "Lotacao_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Lotacao_pf, "Lotacao_pf"), value)
        End Set
    End Property

    Public Overridable Property Cargo_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cargo_pf, "Cargo_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Cargo_pf, "Cargo_pf"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns go through GetDateTime/SetDateTime. Whatever these helpers do with a
    ''' database null is decided in the base class; the s_Dtadm_pf wrapper is the way to test for or
    ''' store a null date.
    ''' </summary>
    Public Overridable Property Dtadm_pf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dtadm_pf, "Dtadm_pf"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dtadm_pf, "Dtadm_pf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed columns accept only 0 to 255 through this property, because the parameter type
    ''' itself limits the value. A wider value has to be narrowed before it reaches the setter.
    ''' </summary>
    Public Overridable Property Corresp_pf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Corresp_pf, "Corresp_pf"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Corresp_pf, "Corresp_pf"), value)
        End Set
    End Property

    Public Overridable Property Estciv_pf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Estciv_pf, "Estciv_pf"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Estciv_pf, "Estciv_pf"), value)
        End Set
    End Property

    Public Overridable Property Doc_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Doc_pf, "Doc_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Doc_pf, "Doc_pf"), value)
        End Set
    End Property

    Public Overridable Property Tdoc_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tdoc_pf, "Tdoc_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Tdoc_pf, "Tdoc_pf"), value)
        End Set
    End Property

    Public Overridable Property Dtdoc_pf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dtdoc_pf, "Dtdoc_pf"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dtdoc_pf, "Dtdoc_pf"), value)
        End Set
    End Property

    Public Overridable Property Sexo_pf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Sexo_pf, "Sexo_pf"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Sexo_pf, "Sexo_pf"), value)
        End Set
    End Property

    Public Overridable Property Nacion_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Nacion_pf, "Nacion_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Nacion_pf, "Nacion_pf"), value)
        End Set
    End Property

    Public Overridable Property Numdep_pf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Numdep_pf, "Numdep_pf"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Numdep_pf, "Numdep_pf"), value)
        End Set
    End Property

    Public Overridable Property Pai_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Pai_pf, "Pai_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Pai_pf, "Pai_pf"), value)
        End Set
    End Property

    Public Overridable Property Dtpai_pf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dtpai_pf, "Dtpai_pf"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dtpai_pf, "Dtpai_pf"), value)
        End Set
    End Property

    Public Overridable Property Mae_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Mae_pf, "Mae_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Mae_pf, "Mae_pf"), value)
        End Set
    End Property

    Public Overridable Property Dtmae_pf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dtmae_pf, "Dtmae_pf"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dtmae_pf, "Dtmae_pf"), value)
        End Set
    End Property

    Public Overridable Property Naturalid_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Naturalid_pf, "Naturalid_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Naturalid_pf, "Naturalid_pf"), value)
        End Set
    End Property

    Public Overridable Property CodNacao_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodNacao_pf, "CodNacao_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodNacao_pf, "CodNacao_pf"), value)
        End Set
    End Property

    Public Overridable Property CodGrau_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodGrau_pf, "CodGrau_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodGrau_pf, "CodGrau_pf"), value)
        End Set
    End Property

    Public Overridable Property CodRaca_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodRaca_pf, "CodRaca_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodRaca_pf, "CodRaca_pf"), value)
        End Set
    End Property

    Public Overridable Property CodSMil_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodSMil_pf, "CodSMil_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodSMil_pf, "CodSMil_pf"), value)
        End Set
    End Property

    Public Overridable Property UfNasc_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UfNasc_pf, "UfNasc_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UfNasc_pf, "UfNasc_pf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column handled the same way as Cod_pf through GetInteger/SetInteger. It has no s_
    ''' string wrapper in this class, so a null can only be detected or stored through the base
    ''' class's column-null members.
    ''' </summary>
    Public Overridable Property CidadeNat_pf As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CidadeNat_pf, "CidadeNat_pf"))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CidadeNat_pf, "CidadeNat_pf"), value)
        End Set
    End Property

    Public Overridable Property FatorRH_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FatorRH_pf, "FatorRH_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.FatorRH_pf, "FatorRH_pf"), value)
        End Set
    End Property

    Public Overridable Property RegCasamento_pf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.RegCasamento_pf, "RegCasamento_pf"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.RegCasamento_pf, "RegCasamento_pf"), value)
        End Set
    End Property

    Public Overridable Property Cdi_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cdi_pf, "Cdi_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Cdi_pf, "Cdi_pf"), value)
        End Set
    End Property

    Public Overridable Property NumPro_pf As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPro_pf, "NumPro_pf"))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumPro_pf, "NumPro_pf"), value)
        End Set
    End Property

    ''' <summary>
    ''' The only Boolean column; it goes through GetBoolean/SetBoolean. Like the other later
    ''' columns, it has no s_ form here.
    ''' </summary>
    Public Overridable Property UniaoEstavel_pf As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.UniaoEstavel_pf, "UniaoEstavel_pf"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.UniaoEstavel_pf, "UniaoEstavel_pf"), value)
        End Set
    End Property

    Public Overridable Property DetalhaNacao_pf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.DetalhaNacao_pf, "DetalhaNacao_pf"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.DetalhaNacao_pf, "DetalhaNacao_pf"), value)
        End Set
    End Property

    Public Overridable Property CodNacaoOrigem_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodNacaoOrigem_pf, "CodNacaoOrigem_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodNacaoOrigem_pf, "CodNacaoOrigem_pf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column read and written via GetInteger/SetInteger, the same as CidadeNat_pf and
    ''' NumPro_pf.
    ''' </summary>
    Public Overridable Property CodMunicNasc_pf As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodMunicNasc_pf, "CodMunicNasc_pf"))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodMunicNasc_pf, "CodMunicNasc_pf"), value)
        End Set
    End Property

    Public Overridable Property IndicativoFiscal_pf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndicativoFiscal_pf, "IndicativoFiscal_pf"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IndicativoFiscal_pf, "IndicativoFiscal_pf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Last typed property. Any column added to the table needs a matching member on fields and its
    ''' name passed to GetField, following this pattern.
    ''' </summary>
    Public Overridable Property FormaTributacao_pf As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FormaTributacao_pf, "FormaTributacao_pf"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.FormaTributacao_pf, "FormaTributacao_pf"), value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String form of Cod_pf. The getter checks IsColumnNull first, so a null column yields ""
    ''' instead of reaching GetIntegerAsString. The setter reverses this: "" stores a null, and any
    ''' other text is converted by SetIntegerAsString. For example, setting "15" makes Cod_pf 15,
    ''' and reading back gives the text GetIntegerAsString produces for 15.
    ''' </summary>
    Public Overridable Property s_Cod_pf As String
        Get
            If MyBase.IsColumnNull("Cod_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pf, "Cod_pf"))
            End If
        End Get
        Set(ByVal value As String)
            ' Under Visual Basic string comparison, Nothing equals String.Empty, so assigning
            ' Nothing also stores a column null rather than reaching the converter.
            If String.Empty = value Then
                MyBase.SetColumnNull("Cod_pf")
            Else
                ' The write goes through Me.Cod_pf, not straight to the base setter, so an
                ' override of Cod_pf in a derived class also sees values written in string form.
                Me.Cod_pf = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String columns still pass through GetStringAsString/SetStringAsString. Assigning "" stores a
    ''' null, never an empty string, so the database can't receive an empty Lotacao_pf through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_Lotacao_pf As String
        Get
            If MyBase.IsColumnNull("Lotacao_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Lotacao_pf, "Lotacao_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Lotacao_pf")
            Else
                Me.Lotacao_pf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cargo_pf As String
        Get
            If MyBase.IsColumnNull("Cargo_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cargo_pf, "Cargo_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Cargo_pf")
            Else
                Me.Cargo_pf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString and stored through Dtadm_pf. The conversion is
    ''' entirely in that base helper, so text it can't parse is handled there. "" clears the column
    ''' to null.
    ''' </summary>
    Public Overridable Property s_Dtadm_pf As String
        Get
            If MyBase.IsColumnNull("Dtadm_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtadm_pf, "Dtadm_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Dtadm_pf")
            Else
                Me.Dtadm_pf = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column in string form. The converted value is assigned to the Byte-typed Corresp_pf, so
    ''' the stored value always lies between 0 and 255.
    ''' </summary>
    Public Overridable Property s_Corresp_pf As String
        Get
            If MyBase.IsColumnNull("Corresp_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Corresp_pf, "Corresp_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Corresp_pf")
            Else
                Me.Corresp_pf = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Estciv_pf As String
        Get
            If MyBase.IsColumnNull("Estciv_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Estciv_pf, "Estciv_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Estciv_pf")
            Else
                Me.Estciv_pf = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Doc_pf As String
        Get
            If MyBase.IsColumnNull("Doc_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Doc_pf, "Doc_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Doc_pf")
            Else
                Me.Doc_pf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tdoc_pf As String
        Get
            If MyBase.IsColumnNull("Tdoc_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tdoc_pf, "Tdoc_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Tdoc_pf")
            Else
                Me.Tdoc_pf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and conversion rules as s_Dtadm_pf, applied to the Dtdoc_pf column.
    ''' </summary>
    Public Overridable Property s_Dtdoc_pf As String
        Get
            If MyBase.IsColumnNull("Dtdoc_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtdoc_pf, "Dtdoc_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Dtdoc_pf")
            Else
                Me.Dtdoc_pf = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Sexo_pf As String
        Get
            If MyBase.IsColumnNull("Sexo_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Sexo_pf, "Sexo_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Sexo_pf")
            Else
                Me.Sexo_pf = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nacion_pf As String
        Get
            If MyBase.IsColumnNull("Nacion_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Nacion_pf, "Nacion_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Nacion_pf")
            Else
                Me.Nacion_pf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Numdep_pf in string form: a null column reads as "", so it can be told apart from a stored
    ''' 0, which reads as whatever GetByteAsString produces for 0.
    ''' </summary>
    Public Overridable Property s_Numdep_pf As String
        Get
            If MyBase.IsColumnNull("Numdep_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Numdep_pf, "Numdep_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Numdep_pf")
            Else
                Me.Numdep_pf = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Pai_pf As String
        Get
            If MyBase.IsColumnNull("Pai_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Pai_pf, "Pai_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Pai_pf")
            Else
                Me.Pai_pf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date wrapper for Dtpai_pf. Clearing it with "" marks the column null instead of writing a
    ''' default DateTime value.
    ''' </summary>
    Public Overridable Property s_Dtpai_pf As String
        Get
            If MyBase.IsColumnNull("Dtpai_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtpai_pf, "Dtpai_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Dtpai_pf")
            Else
                Me.Dtpai_pf = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last s_ wrapper. It follows the same rule as the others: "" or Nothing stores a null, and
    ''' other text goes through SetStringAsString into Mae_pf.
    ''' </summary>
    Public Overridable Property s_Mae_pf As String
        Get
            If MyBase.IsColumnNull("Mae_pf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Mae_pf, "Mae_pf"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Mae_pf")
            Else
                Me.Mae_pf = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#End Region

End Class
