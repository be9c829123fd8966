' Maps rows of the DadosProcParam query source onto a SqlClientEntity base, exposing one typed
' property per column plus text versions of the first nine columns. The two load methods build
' SELECT text from QuerySource and hand it to the base LoadFromSql, which fills the row that the
' properties then read and write. Every typed property goes through GetField with its member of
' the shared fields object and the literal column name. Every s_ property adds a null layer on top
' of that: a null column reads as String.Empty, and assigning String.Empty writes a null.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _DadosProcParam
    Inherits SqlClientEntity

    ''' <summary>
    ''' Created once per instance and shared by every property below; each accessor hands one of its
    ''' members to GetField together with the column name as written in the literal.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Cache for ColumnNamesCOM; it stays Nothing until the first call and is then reused for the
    ''' life of the instance.
    ''' </summary>
    Private _columnNamesCom As DadosProcParamColumnNames

    Public Sub New()
        ' Both load methods splice QuerySource into their SELECT text, so changing it before a
        ' load changes which source is queried.
        Me.QuerySource = "DadosProcParam"
    End Sub

    Public Overrides Sub AddNew()
        ' Adds nothing to the base behaviour; subclasses overriding AddNew again should still
        ' reach MyBase.AddNew through this chain.
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row with no filter; the result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Kept Nothing on purpose, because the statement has no parameters to bind.
        Dim paramList As ListDictionary = Nothing

        ' Unlike LoadByPrimaryKey, the source name is not wrapped in brackets here, so a
        ' QuerySource containing spaces would only work in the other method.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The argument types (Short, Integer, String) match the typed properties Empresa_ProcPar,
    ''' NumProc_ProcPar and Obra_ProcPar. The same dictionary is used both to build the declaration
    ''' prefix and to bind values in LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ProcPar As Short, ByVal NumProc_ProcPar As Integer, ByVal Obra_ProcPar As String) As Boolean

        ' ListDictionary keeps insertion order, so the declaration text and the bound values see
        ' the three keys in the order they are added below.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parameters.Add(_DadosProcParam.Parameters.Empresa_ProcPar, Empresa_ProcPar)
        parameters.Add(_DadosProcParam.Parameters.NumProc_ProcPar, NumProc_ProcPar)
        parameters.Add(_DadosProcParam.Parameters.Obra_ProcPar, Obra_ProcPar)

        ' The text returned here is placed in front of the SELECT, so declaration and query travel
        ' as one command string.
        Dim sqlDecParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still "" at this point, so sql ends with " WHERE " and nothing after
        ' it. With the default source the text is the declaration followed by SELECT * FROM
        ' [DadosProcParam] WHERE.
        Dim sql As String = sqlDecParams + "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        ' The condition from GetWherePrimaryKey is appended only here. Moving this line or
        ' removing it would leave the statement ending on a bare WHERE.
        sql = sql + wherePrimaryKey

        ' The parameter dictionary is passed again so LoadFromSql can bind the values the prefix
        ' declared.
        Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns the same DadosProcParamColumnNames object on every call after the first, so callers
    ''' holding it share one instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As DadosProcParamColumnNames
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New DadosProcParamColumnNames()
        End If
        Return _columnNamesCom
    End Function

#Region "Properties"

    ''' <summary>
    ''' First of the three key columns read back after LoadByPrimaryKey; the Short type limits it to
    ''' -32768 through 32767.
    ''' </summary>
    Public Overridable Property Empresa_ProcPar As Short
        Get
            ' Typed getters do no null check of their own, so what a null column yields depends on
            ' GetShort. Callers needing to tell null from a value should use s_Empresa_ProcPar or
            ' IsColumnNull.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ProcPar, "Empresa_ProcPar"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ProcPar, "Empresa_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column passed as the third argument of LoadByPrimaryKey, although it is declared here
    ''' before NumProc_ProcPar.
    ''' </summary>
    Public Overridable Property Obra_ProcPar As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_ProcPar, "Obra_ProcPar"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Obra_ProcPar, "Obra_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column passed as the second argument of LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumProc_ProcPar As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_ProcPar, "NumProc_ProcPar"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_ProcPar, "NumProc_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, so it only holds 0 through 255; the same limit applies to every Byte property
    ''' in this class.
    ''' </summary>
    Public Overridable Property CasaDecQtde_ProcPar As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CasaDecQtde_ProcPar, "CasaDecQtde_ProcPar"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.CasaDecQtde_ProcPar, "CasaDecQtde_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property CasaDecPreco_ProcPar As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CasaDecPreco_ProcPar, "CasaDecPreco_ProcPar"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.CasaDecPreco_ProcPar, "CasaDecPreco_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property CodDepartamento_ProcPar As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodDepartamento_ProcPar, "CodDepartamento_ProcPar"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodDepartamento_ProcPar, "CodDepartamento_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns go through GetBoolean and SetBoolean; their text form is produced by
    ''' GetBooleanAsString in the s_ region.
    ''' </summary>
    Public Overridable Property ReterImposto_ProcPar As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ReterImposto_ProcPar, "ReterImposto_ProcPar"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.ReterImposto_ProcPar, "ReterImposto_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property TipoImposto_ProcPar As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoImposto_ProcPar, "TipoImposto_ProcPar"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoImposto_ProcPar, "TipoImposto_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double, so fractional rates such as 2.5 round-trip through GetDouble and SetDouble
    ''' without integer truncation.
    ''' </summary>
    Public Overridable Property Aliquota_ProcPar As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Aliquota_ProcPar, "Aliquota_ProcPar"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Aliquota_ProcPar, "Aliquota_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime cannot hold Nothing, so null handling for this column relies on the base getter
    ''' or on s_DataBaseImposto_ProcPar.
    ''' </summary>
    Public Overridable Property DataBaseImposto_ProcPar As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataBaseImposto_ProcPar, "DataBaseImposto_ProcPar"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataBaseImposto_ProcPar, "DataBaseImposto_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property Protocolo_ProcPar As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Protocolo_ProcPar, "Protocolo_ProcPar"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Protocolo_ProcPar, "Protocolo_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property Adiantamento_ProcPar As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Adiantamento_ProcPar, "Adiantamento_ProcPar"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.Adiantamento_ProcPar, "Adiantamento_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property TipoFolha_ProcPar As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoFolha_ProcPar, "TipoFolha_ProcPar"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoFolha_ProcPar, "TipoFolha_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' PorcJuro_ProcPar and PorcMulta_ProcPar use the same Double accessors as Aliquota_ProcPar, so
    ''' each keeps its fractional part.
    ''' </summary>
    Public Overridable Property PorcJuro_ProcPar As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcJuro_ProcPar, "PorcJuro_ProcPar"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.PorcJuro_ProcPar, "PorcJuro_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property PorcMulta_ProcPar As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcMulta_ProcPar, "PorcMulta_ProcPar"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.PorcMulta_ProcPar, "PorcMulta_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property TipoJuro_ProcPar As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoJuro_ProcPar, "TipoJuro_ProcPar"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoJuro_ProcPar, "TipoJuro_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property QtdeParcelas_ProcPar As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.QtdeParcelas_ProcPar, "QtdeParcelas_ProcPar"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.QtdeParcelas_ProcPar, "QtdeParcelas_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property Retroagir_ProcPar As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Retroagir_ProcPar, "Retroagir_ProcPar"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Retroagir_ProcPar, "Retroagir_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property NumCsf_ProcPar As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCsf_ProcPar, "NumCsf_ProcPar"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCsf_ProcPar, "NumCsf_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property NumCidPracaPgto_ProcPar As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCidPracaPgto_ProcPar, "NumCidPracaPgto_ProcPar"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCidPracaPgto_ProcPar, "NumCidPracaPgto_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property ChaveNFe_ProcPar As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChaveNFe_ProcPar, "ChaveNFe_ProcPar"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ChaveNFe_ProcPar, "ChaveNFe_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property StatusNFe_ProcPar As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.StatusNFe_ProcPar, "StatusNFe_ProcPar"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.StatusNFe_ProcPar, "StatusNFe_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' EmpresaProcPaiReemb, ObraProcPaiReemb and NumProcPaiReemb repeat the types of the three key
    ''' columns (Short, String, Integer).
    ''' </summary>
    Public Overridable Property EmpresaProcPaiReemb_ProcPar As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProcPaiReemb_ProcPar, "EmpresaProcPaiReemb_ProcPar"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.EmpresaProcPaiReemb_ProcPar, "EmpresaProcPaiReemb_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property ObraProcPaiReemb_ProcPar As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraProcPaiReemb_ProcPar, "ObraProcPaiReemb_ProcPar"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ObraProcPaiReemb_ProcPar, "ObraProcPaiReemb_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property NumProcPaiReemb_ProcPar As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcPaiReemb_ProcPar, "NumProcPaiReemb_ProcPar"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProcPaiReemb_ProcPar, "NumProcPaiReemb_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The column name is written with a lowercase procpar suffix, and that exact text is what
    ''' GetField receives. Renaming it to match the others changes the name the base looks up.
    ''' </summary>
    Public Overridable Property ApropDataPgto_procpar As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ApropDataPgto_procpar, "ApropDataPgto_procpar"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.ApropDataPgto_procpar, "ApropDataPgto_procpar"), Value)
        End Set
    End Property

    Public Overridable Property ObservacaoErro_ProcPar As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObservacaoErro_ProcPar, "ObservacaoErro_ProcPar"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ObservacaoErro_ProcPar, "ObservacaoErro_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Like ApropDataPgto_procpar, this one keeps the lowercase suffix in both the property and the
    ''' literal passed to GetField.
    ''' </summary>
    Public Overridable Property NumCimp_procpar As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCimp_procpar, "NumCimp_procpar"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCimp_procpar, "NumCimp_procpar"), Value)
        End Set
    End Property

    Public Overridable Property MedicaoZero_ProcPar As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.MedicaoZero_ProcPar, "MedicaoZero_ProcPar"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.MedicaoZero_ProcPar, "MedicaoZero_ProcPar"), Value)
        End Set
    End Property

    Public Overridable Property StatusReemb_ProcPar As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.StatusReemb_ProcPar, "StatusReemb_ProcPar"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.StatusReemb_ProcPar, "StatusReemb_ProcPar"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last typed property; no s_ text counterpart is defined for this one or for any column after
    ''' DataBaseImposto_ProcPar.
    ''' </summary>
    Public Overridable Property Frete_ProcPar As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Frete_ProcPar, "Frete_ProcPar"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.Frete_ProcPar, "Frete_ProcPar"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Text view of Empresa_ProcPar: a null column reads as String.Empty, and any other value is
    ''' formatted by GetShortAsString.
    ''' </summary>
    Public Overridable Property s_Empresa_ProcPar As String
        Get
            ' The null test comes first, so GetField and the formatter are never reached for a
            ' null column.
            If Me.IsColumnNull("Empresa_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ProcPar, "Empresa_ProcPar"))
        End Get
        Set
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning either one
            ' nulls the column. For example, setting "" and reading back gives "" through the
            ' IsColumnNull branch.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_ProcPar")
            Else
                ' Non-empty text is converted by SetShortAsString and written through the
                ' Overridable typed property, so a subclass override of Empresa_ProcPar also sees
                ' values set as text.
                Me.Empresa_ProcPar = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a String column the text view differs from Obra_ProcPar only in null handling: an empty
    ''' assignment becomes a null rather than an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_ProcPar As String
        Get
            If Me.IsColumnNull("Obra_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ProcPar, "Obra_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_ProcPar")
            Else
                Me.Obra_ProcPar = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting this to "" nulls a key column that LoadByPrimaryKey matches against.
    ''' </summary>
    Public Overridable Property s_NumProc_ProcPar As String
        Get
            If Me.IsColumnNull("NumProc_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_ProcPar, "NumProc_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("NumProc_ProcPar")
            Else
                Me.NumProc_ProcPar = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Conversion of text outside 0 through 255 is left to SetByteAsString; this setter adds no
    ''' range check.
    ''' </summary>
    Public Overridable Property s_CasaDecQtde_ProcPar As String
        Get
            If Me.IsColumnNull("CasaDecQtde_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.CasaDecQtde_ProcPar, "CasaDecQtde_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CasaDecQtde_ProcPar")
            Else
                Me.CasaDecQtde_ProcPar = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and text rules as s_CasaDecQtde_ProcPar, applied to CasaDecPreco_ProcPar.
    ''' </summary>
    Public Overridable Property s_CasaDecPreco_ProcPar As String
        Get
            If Me.IsColumnNull("CasaDecPreco_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.CasaDecPreco_ProcPar, "CasaDecPreco_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CasaDecPreco_ProcPar")
            Else
                Me.CasaDecPreco_ProcPar = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clearing this with "" stores a null, not an empty code, so later reads through this property
    ''' return "" again.
    ''' </summary>
    Public Overridable Property s_CodDepartamento_ProcPar As String
        Get
            If Me.IsColumnNull("CodDepartamento_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDepartamento_ProcPar, "CodDepartamento_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CodDepartamento_ProcPar")
            Else
                Me.CodDepartamento_ProcPar = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text produced by GetBooleanAsString is the form SetBooleanAsString is expected to accept
    ''' when written back.
    ''' </summary>
    Public Overridable Property s_ReterImposto_ProcPar As String
        Get
            If Me.IsColumnNull("ReterImposto_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReterImposto_ProcPar, "ReterImposto_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("ReterImposto_ProcPar")
            Else
                Me.ReterImposto_ProcPar = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the Byte pattern: a null column reads as "", and non-empty text is written through
    ''' TipoImposto_ProcPar.
    ''' </summary>
    Public Overridable Property s_TipoImposto_ProcPar As String
        Get
            If Me.IsColumnNull("TipoImposto_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoImposto_ProcPar, "TipoImposto_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("TipoImposto_ProcPar")
            Else
                Me.TipoImposto_ProcPar = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parsing of the text, including decimal separators, is done by SetDoubleAsString before the
    ''' value reaches Aliquota_ProcPar.
    ''' </summary>
    Public Overridable Property s_Aliquota_ProcPar As String
        Get
            If Me.IsColumnNull("Aliquota_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Aliquota_ProcPar, "Aliquota_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Aliquota_ProcPar")
            Else
                Me.Aliquota_ProcPar = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is the way to blank the date, because the typed DateTime setter cannot be
    ''' given a null.
    ''' </summary>
    Public Overridable Property s_DataBaseImposto_ProcPar As String
        Get
            If Me.IsColumnNull("DataBaseImposto_ProcPar") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataBaseImposto_ProcPar, "DataBaseImposto_ProcPar"))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("DataBaseImposto_ProcPar")
            Else
                ' Text is turned into a DateTime by SetDateTimeAsString and then stored through
                ' the overridable typed setter.
                Me.DataBaseImposto_ProcPar = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class
