' Serves as the MustInherit data-access base for the ParametroCobranca table, built on
' SqlClientEntity. The constructor sets QuerySource, and LoadAll and LoadByPrimaryKey build SQL
' from that name and hand it, with a ListDictionary of parameters, to the inherited LoadFromSql.
' Thirty-three typed properties read and write each column through GetField, which pairs a member
' of fields with the literal column name, and the matching typed Get/Set helper. Twelve s_
' properties, covering Empresa_pcb through DataCad_pcb, add a text form. They map null to "" on
' read and "" to null on write, and route every other write through the typed property, so one
' column has two entry points that must agree on its name.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ParametroCobranca
    Inherits SqlClientEntity

    ''' <summary>
    ''' Supplies the first argument of every GetField call in both property regions. It is created
    ''' with the instance and never reassigned in this class.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Starts as Nothing and is filled only inside ColumnNamesCOM, so code should go through that
    ''' method rather than read the field directly.
    ''' </summary>
    Private _columnNamesCOM As ParametroCobrancaColumnNames

    ''' <summary>
    ''' The class is MustInherit, so this runs only while a derived class is being constructed.
    ''' </summary>
    Public Sub New()
        ' Both load methods build their FROM clause from QuerySource, so this name sets the table
        ' for every query shown here.
        Me.QuerySource = "ParametroCobranca"
    End Sub

    ''' <summary>
    ''' Adds nothing to the base behaviour and only forwards to MyBase.AddNew. Because it is
    ''' Overrides without NotOverridable, a derived class may override it again.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql returns for the unfiltered query. Unlike LoadByPrimaryKey, the
    ''' table name goes in without square brackets and no declaration text is prepended.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' No parameters are needed, so parametros stays Nothing, and every row of the table is
        ' loaded.
        Return Me.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The key types match the typed properties: Empresa_pcb is a Short (-32768 to 32767) and
    ''' Num_pcb an Integer.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_pcb As Short, ByVal Num_pcb As Integer) As Boolean
        ' A new ListDictionary is made on each call, so parameters from an earlier load never
        ' carry into this query.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' ListDictionary keeps insertion order, so enumerating parametros yields Empresa_pcb
        ' before Num_pcb.
        parametros.Add(Parameters.Empresa_pcb, Empresa_pcb)
        ' Keys come from the Parameters members, and values are the arguments boxed as Short and
        ' Integer, so each parameter keeps the type from the signature. For example, a call with
        ' (1, 42) adds Empresa_pcb=1 and then Num_pcb=42.
        parametros.Add(Parameters.Num_pcb, Num_pcb)
        ' The text returned by CriaDeclaracaoParametros goes ahead of the SELECT, and the same
        ' parametros are passed to LoadFromSql below.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' sqlWhere is still empty here, so this text ends at "WHERE ". The key condition is read
        ' on the next line and only joined in the return statement, so these three lines must keep
        ' their order.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' GetWherePrimaryKey takes no arguments, so the key values of this call reach the query
        ' only through parametros, not through the text it returns.
        sqlWhere = Me.GetWherePrimaryKey()
        ' The final text is the declaration text, then the SELECT ending in "WHERE ", then the
        ' primary-key condition. The Boolean result comes straight from LoadFromSql.
        Return Me.LoadFromSql(sql & sqlWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on the first call and kept, so every later call returns the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ParametroCobrancaColumnNames
        ' The Is Nothing test makes creation lazy, so no ParametroCobrancaColumnNames exists until
        ' a caller first asks for one.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ParametroCobrancaColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"

    ''' <summary>
    ''' The getter calls GetShort with no IsColumnNull check, unlike s_Empresa_pcb, so how a null
    ''' column comes back is left to GetShort.
    ''' </summary>
    Public Overridable Property Empresa_pcb() As Short
        Get
            ' Each accessor passes both the field from fields and the literal column name.
            ' Renaming a column means changing both, plus the matching strings in its s_ accessor.
            Return Me.GetShort(Me.GetField(Me.fields.Empresa_pcb, "Empresa_pcb"))
        End Get
        Set(ByVal Value As Short)
            ' Value must already be a Short. Text input goes through s_Empresa_pcb, which converts
            ' it and then calls this setter.
            Me.SetShort(Me.GetField(Me.fields.Empresa_pcb, "Empresa_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer, so the range is -2147483648 to 2147483647, wider than the Short used for
    ''' Empresa_pcb.
    ''' </summary>
    Public Overridable Property Num_pcb() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.Num_pcb, "Num_pcb"))
        End Get
        Set(ByVal Value As Integer)
            ' s_Num_pcb also ends here after converting its text, so an override of this setter
            ' covers both entry points.
            Me.SetInteger(Me.GetField(Me.fields.Num_pcb, "Num_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Byte, so the value range is 0 to 255. Negative or larger values cannot be held
    ''' by this property.
    ''' </summary>
    Public Overridable Property Anexos_pcb() As Byte
        Get
            ' The getter returns a Byte with no null check. A caller that must tell null from 0
            ' can read s_Anexos_pcb, which returns "" for null.
            Return Me.GetByte(Me.GetField(Me.fields.Anexos_pcb, "Anexos_pcb"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.Anexos_pcb, "Anexos_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' No length check is made here: Value, including Nothing, is handed to SetString as given.
    ''' </summary>
    Public Overridable Property Descr_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Descr_pcb, "Descr_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Descr_pcb, "Descr_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short, so bank numbers range from -32768 to 32767.
    ''' </summary>
    Public Overridable Property NumeroBanco_pcb() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.NumeroBanco_pcb, "NumeroBanco_pcb"))
        End Get
        Set(ByVal Value As Short)
            ' Writes made through s_NumeroBanco_pcb arrive here after SetShortAsString has
            ' converted the text.
            Me.SetShort(Me.GetField(Me.fields.NumeroBanco_pcb, "NumeroBanco_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Held as a String rather than a number, so leading zeros in the value are kept as text.
    ''' </summary>
    Public Overridable Property ContaBanco_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.ContaBanco_pcb, "ContaBanco_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.ContaBanco_pcb, "ContaBanco_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AtInat_pcb is a Byte rather than a Boolean, so this property alone does not limit it to two
    ''' states.
    ''' </summary>
    Public Overridable Property AtInat_pcb() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.AtInat_pcb, "AtInat_pcb"))
        End Get
        Set(ByVal Value As Byte)
            ' s_AtInat_pcb writes through this setter too, so any byte from 0 to 255 can reach
            ' SetByte from either path.
            Me.SetByte(Me.GetField(Me.fields.AtInat_pcb, "AtInat_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short like NumeroBanco_pcb, with the same range of -32768 to 32767.
    ''' </summary>
    Public Overridable Property BancoCbc_pcb() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.BancoCbc_pcb, "BancoCbc_pcb"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(Me.fields.BancoCbc_pcb, "BancoCbc_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte, so values run from 0 to 255, and its s_ accessor converts text through
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property TipoCobrancaCbc_pcb() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.TipoCobrancaCbc_pcb, "TipoCobrancaCbc_pcb"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.TipoCobrancaCbc_pcb, "TipoCobrancaCbc_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A plain string column with a text accessor, s_CarteiraCbc_pcb, that stores null for "".
    ''' </summary>
    Public Overridable Property CarteiraCbc_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CarteiraCbc_pcb, "CarteiraCbc_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CarteiraCbc_pcb, "CarteiraCbc_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Writes pass straight to SetString, and nothing in this class fills this value automatically.
    ''' </summary>
    Public Overridable Property UsrCad_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.UsrCad_pcb, "UsrCad_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.UsrCad_pcb, "UsrCad_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The getter calls GetDateTime with no null check. s_DataCad_pcb is the accessor that reports
    ''' a null column as "".
    ''' </summary>
    Public Overridable Property DataCad_pcb() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.DataCad_pcb, "DataCad_pcb"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataCad_pcb, "DataCad_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean has no third value, and this column has no s_ accessor, so this class offers no text
    ''' form that marks null here.
    ''' </summary>
    Public Overridable Property CobCompartilhada_pcb() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(Me.fields.CobCompartilhada_pcb, "CobCompartilhada_pcb"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(Me.fields.CobCompartilhada_pcb, "CobCompartilhada_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The ConfigNN properties share one pattern, but their order is not contiguous: Config09_pcb
    ''' to Config12_pcb come after CedenteRemessa_pcb.
    ''' </summary>
    Public Overridable Property Config01_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config01_pcb, "Config01_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config01_pcb, "Config01_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same shape as Config01_pcb, and the literal "Config02_pcb" must match the fields member used
    ''' beside it.
    ''' </summary>
    Public Overridable Property Config02_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config02_pcb, "Config02_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config02_pcb, "Config02_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config03_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config03_pcb, "Config03_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config03_pcb, "Config03_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config04_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config04_pcb, "Config04_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config04_pcb, "Config04_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config05_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config05_pcb, "Config05_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config05_pcb, "Config05_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config06_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config06_pcb, "Config06_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config06_pcb, "Config06_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config07_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config07_pcb, "Config07_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config07_pcb, "Config07_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config08_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config08_pcb, "Config08_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config08_pcb, "Config08_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes go straight to GetBoolean and SetBoolean. No s_ accessor exists for this
    ''' column.
    ''' </summary>
    Public Overridable Property GeraArqAux_pcb() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(Me.fields.GeraArqAux_pcb, "GeraArqAux_pcb"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(Me.fields.GeraArqAux_pcb, "GeraArqAux_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another Boolean with only a typed accessor, so any text conversion has to happen in the
    ''' caller.
    ''' </summary>
    Public Overridable Property ImprimirBoleto_pcb() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(Me.fields.ImprimirBoleto_pcb, "ImprimirBoleto_pcb"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(Me.fields.ImprimirBoleto_pcb, "ImprimirBoleto_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Byte, so this message count ranges from 0 to 255.
    ''' </summary>
    Public Overridable Property NumMensMbl_pcb() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.NumMensMbl_pcb, "NumMensMbl_pcb"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.NumMensMbl_pcb, "NumMensMbl_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Also a Byte, limited to 0 to 255 like NumMensMbl_pcb.
    ''' </summary>
    Public Overridable Property NumMensImpMbl_pcb() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.NumMensImpMbl_pcb, "NumMensImpMbl_pcb"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.NumMensImpMbl_pcb, "NumMensImpMbl_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short like Empresa_pcb with the same range, and nothing here ties its value to
    ''' Empresa_pcb.
    ''' </summary>
    Public Overridable Property EmpAlterRemessa_pcb() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.EmpAlterRemessa_pcb, "EmpAlterRemessa_pcb"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(Me.fields.EmpAlterRemessa_pcb, "EmpAlterRemessa_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored through SetString as given, with no length or format check in this class.
    ''' </summary>
    Public Overridable Property CedenteRemessa_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CedenteRemessa_pcb, "CedenteRemessa_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CedenteRemessa_pcb, "CedenteRemessa_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Config09_pcb to Config12_pcb follow the same string pattern as Config01_pcb to Config08_pcb,
    ''' only placed after the remessa columns.
    ''' </summary>
    Public Overridable Property Config09_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config09_pcb, "Config09_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config09_pcb, "Config09_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config10_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config10_pcb, "Config10_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config10_pcb, "Config10_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config11_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config11_pcb, "Config11_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config11_pcb, "Config11_pcb"), Value)
        End Set
    End Property

    Public Overridable Property Config12_pcb() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Config12_pcb, "Config12_pcb"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Config12_pcb, "Config12_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Boolean with only a typed accessor, like the other flags after DataCad_pcb.
    ''' </summary>
    Public Overridable Property UsarIntermediarioDigital_pcb() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(Me.fields.UsarIntermediarioDigital_pcb, "UsarIntermediarioDigital_pcb"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(Me.fields.UsarIntermediarioDigital_pcb, "UsarIntermediarioDigital_pcb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last typed property. A new column needs a property with a matching fields member and
    ''' column-name literal, plus an s_ accessor if text access is wanted.
    ''' </summary>
    Public Overridable Property BoletoHibrido_pcb() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(Me.fields.BoletoHibrido_pcb, "BoletoHibrido_pcb"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(Me.fields.BoletoHibrido_pcb, "BoletoHibrido_pcb"), Value)
        End Set
    End Property

#End Region	' Properties

#Region "String Properties"

    ''' <summary>
    ''' Text accessors exist only for the columns from Empresa_pcb through DataCad_pcb. The later
    ''' columns are reached only through their typed properties.
    ''' </summary>
    Public Overridable Property s_Empresa_pcb() As System.String
        Get
            ' A null column reads back as "", and writing "" back stores null again, so a
            ' read-then-write round trip keeps the null. This column name must match the one
            ' passed to GetField below.
            If Me.IsColumnNull("Empresa_pcb") Then
                Return String.Empty
            Else
                ' Reached only when the column is not null, so GetShortAsString never sees a null
                ' value here.
                Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_pcb, "Empresa_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" stores null. Only the exact empty string counts: " " goes on to
            ' conversion.
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_pcb")
            Else
                ' Non-empty text is converted by SetShortAsString and then stored through the
                ' Overridable Empresa_pcb property, so an override of that property also runs
                ' here.
                Me.Empresa_pcb = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Empresa_pcb. No range check is made here, so text outside the Integer
    ''' range is left to SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Num_pcb() As System.String
        Get
            If Me.IsColumnNull("Num_pcb") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_pcb, "Num_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Num_pcb")
            Else
                ' For example, "" or Nothing stores null, while "0" takes this branch and is
                ' converted, so 0 and null stay distinct.
                Me.Num_pcb = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_pcb() As System.String
        Get
            If Me.IsColumnNull("Anexos_pcb") Then
                Return String.Empty
            Else
                ' The null test runs first, so GetByteAsString sees only a stored Byte.
                Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_pcb, "Anexos_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Anexos_pcb")
            Else
                ' No check of the text against 0 to 255 happens here before SetByteAsString
                ' converts it.
                Me.Anexos_pcb = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Differs from Descr_pcb on empty input: assigning "" to Descr_pcb passes "" to SetString,
    ''' while assigning "" here stores null.
    ''' </summary>
    Public Overridable Property s_Descr_pcb() As System.String
        Get
            If Me.IsColumnNull("Descr_pcb") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Descr_pcb, "Descr_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Descr_pcb")
            Else
                ' Non-empty text still passes through SetStringAsString before it reaches
                ' Descr_pcb, so " " is stored as whatever that call returns, not as null.
                Me.Descr_pcb = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumeroBanco_pcb() As System.String
        Get
            If Me.IsColumnNull("NumeroBanco_pcb") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.NumeroBanco_pcb, "NumeroBanco_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("NumeroBanco_pcb")
            Else
                ' After conversion the value goes through the NumeroBanco_pcb setter, so both
                ' write paths end in SetShort.
                Me.NumeroBanco_pcb = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_Descr_pcb, "" here stores null, while "" assigned to ContaBanco_pcb goes to
    ''' SetString.
    ''' </summary>
    Public Overridable Property s_ContaBanco_pcb() As System.String
        Get
            If Me.IsColumnNull("ContaBanco_pcb") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.ContaBanco_pcb, "ContaBanco_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ContaBanco_pcb")
            Else
                Me.ContaBanco_pcb = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_pcb() As System.String
        Get
            If Me.IsColumnNull("AtInat_pcb") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.AtInat_pcb, "AtInat_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("AtInat_pcb")
            Else
                ' Converted text lands in the Byte-typed AtInat_pcb, so the stored value is
                ' limited to 0 to 255 whatever the text says.
                Me.AtInat_pcb = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_BancoCbc_pcb() As System.String
        Get
            If Me.IsColumnNull("BancoCbc_pcb") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.BancoCbc_pcb, "BancoCbc_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("BancoCbc_pcb")
            Else
                ' Follows the Short path of s_NumeroBanco_pcb: SetShortAsString first, then the
                ' BancoCbc_pcb setter.
                Me.BancoCbc_pcb = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoCobrancaCbc_pcb() As System.String
        Get
            If Me.IsColumnNull("TipoCobrancaCbc_pcb") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.TipoCobrancaCbc_pcb, "TipoCobrancaCbc_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("TipoCobrancaCbc_pcb")
            Else
                ' The Byte path again: SetByteAsString converts, then TipoCobrancaCbc_pcb stores
                ' the result.
                Me.TipoCobrancaCbc_pcb = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CarteiraCbc_pcb() As System.String
        Get
            If Me.IsColumnNull("CarteiraCbc_pcb") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CarteiraCbc_pcb, "CarteiraCbc_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("CarteiraCbc_pcb")
            Else
                ' Text other than "" passes through SetStringAsString and then the Overridable
                ' CarteiraCbc_pcb setter.
                Me.CarteiraCbc_pcb = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pcb() As System.String
        Get
            If Me.IsColumnNull("UsrCad_pcb") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_pcb, "UsrCad_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_pcb")
            Else
                ' "" stores null. Any other text, including spaces only, is converted and stored
                ' through UsrCad_pcb.
                Me.UsrCad_pcb = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_pcb() As System.String
        Get
            If Me.IsColumnNull("DataCad_pcb") Then
                Return String.Empty
            Else
                ' The text form of the date comes entirely from GetDateTimeAsString, not from this
                ' property.
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_pcb, "DataCad_pcb"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Only the exact empty string stores null. Any other text is converted by
            ' SetDateTimeAsString and then assigned through DataCad_pcb.
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_pcb")
            Else
                ' There is no Try block here, so any exception raised by SetDateTimeAsString or
                ' the DataCad_pcb setter reaches the caller.
                Me.DataCad_pcb = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region	' String Properties

End Class
