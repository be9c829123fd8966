' Maps rows of the NotaFiscalEntTotalServico source to typed properties on top of SqlClientEntity,
' which holds the loaded rows and runs the SQL. The constructor stores the source name in
' QuerySource. LoadAll and LoadByPrimaryKey build SELECT text from that name and pass it, with any
' parameters, to the base LoadFromSql. Every property takes the same path: it passes its member of
' the private fields object and the literal column name to GetField, then passes the result to the
' base accessor for its .NET type. The class is MustInherit, so callers use a derived type, and
' ColumnNamesCOM creates one column-names object per instance only when first asked.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity

    ''' <summary>
    ''' The constructor must run before any load, because both load methods read QuerySource to name
    ''' the table in their FROM clause.
    ''' </summary>
    Public Sub New() 
        ' The name is bracketed in the LoadByPrimaryKey query and bare in the LoadAll query, so it
        ' has to stay a plain identifier that works in both forms.
        Me.QuerySource = "NotaFiscalEntTotalServico"
    End Sub

    ''' <summary>
    ''' Hands the new row to the base class. No column gets a default here, so a property the caller
    ''' never sets keeps whatever value the base class gives a new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    
    ''' <summary>
    ''' Each entity has its own MyFields instance. Each property passes one member of it, with the
    ''' matching column-name string, into GetField, so the member and the string must be renamed
    ''' together.
    ''' </summary>
    Private fields As New _NotaFiscalEntTotalServico.MyFields()
    Private _whereClause As WhereClause
    
    Private _aggregateClause As AggregateClause
    Private _joins As JoinsProxy

                     
    '-------------------------------------------------------------------
    ' Public Function LoadAll() 
    '
    ' Loads all of the records in the database, and sets the currentRow to the first row
    '-------------------------------------------------------------------

    Public Function LoadAll() As Boolean
        ' The query text has no placeholders, so no parameter dictionary is built and Nothing is
        ' passed straight through.
        Dim parameters As ListDictionary = Nothing
        ' Selects every row and column of the source as a plain text command. The Boolean result
        ' is whatever LoadFromSql returns.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function    
    
    '-------------------------------------------------------------------
    ' Public Overridable Function LoadByPrimaryKey()  As Boolean
    '
    ' Loads a single row of via the primary key
    '-------------------------------------------------------------------

    Public Overridable Function LoadByPrimaryKey(Empresa_nfets As Int16, NumNfe_nfets As Int32) As Boolean


        ' Collects the key values under the keys that the Parameters member of this class defines,
        ' so the text built from them and the values sent with it stay in step.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Starts empty and is still empty when the SELECT text is put together below. It receives
        ' the primary-key condition only afterwards.
        Dim sql as String = ""

        ' Empresa_nfets goes in first and NumNfe_nfets second. ListDictionary keeps insertion
        ' order, so anything that walks the dictionary sees them in that order.
        parameters.Add(_NotaFiscalEntTotalServico.Parameters.Empresa_nfets, Empresa_nfets)
        parameters.Add(_NotaFiscalEntTotalServico.Parameters.NumNfe_nfets, NumNfe_nfets)

        ' Builds a text prefix from the two parameters. The SELECT statement is then appended to
        ' it, so both travel in one command text.
        Dim _params as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' Because sql is still empty here, this line leaves the text ending in "WHERE " and relies
        ' on the condition being appended on return.
        _params = _params & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sql
        ' Gets the primary-key condition from the base class only after the SELECT text exists.
        ' Assigning it before the line above would insert it after WHERE and then append it a
        ' second time on return.
        sql = MyBase.GetWherePrimaryKey()
        
        ' Example: for Empresa_nfets 1 and NumNfe_nfets 42, the command is the parameter prefix,
        ' then "SELECT * FROM [NotaFiscalEntTotalServico] WHERE ", then the key condition. The
        ' dictionary carries 1 and 42 under the two parameter keys.
        Return MyBase.LoadFromSql(_params & sql, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached column-names object. It stays Nothing until ColumnNamesCOM first runs.
    ''' </summary>
    Private aed As NotaFiscalEntTotalServicoColumnNames

    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on every
    ''' later call for this entity. Repeated calls never allocate again.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As NotaFiscalEntTotalServicoColumnNames 
        If aed Is Nothing Then
            aed = New NotaFiscalEntTotalServicoColumnNames()
        End If  
        Return aed
    End Function

    '-------------------------------------------------------------------
    ' public  Int16 Empresa_nfets
    '-------------------------------------------------------------------
    Public Overridable Property Empresa_nfets As Int16
        Get
            ' First key column, read as Int16 through GetShort, so its range is -32768 to 32767.
            ' It is one of the two values LoadByPrimaryKey filters on.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_nfets, "Empresa_nfets"))
        End Get
        Set(ByVal Value As Int16)
            ' With Option Strict Off, a caller may pass an Integer here. A value such as 40000 is
            ' narrowed implicitly and throws OverflowException before SetShort runs.
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_nfets, "Empresa_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Int32 NumNfe_nfets
    '-------------------------------------------------------------------
    Public Overridable Property NumNfe_nfets As Int32
        Get
            ' Second key column, read as Int32 through GetInteger. Together with Empresa_nfets it
            ' identifies the single row that LoadByPrimaryKey asks for.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNfe_nfets, "NumNfe_nfets"))
        End Get
        Set(ByVal Value As Int32)
            ' Writes the new key value through SetInteger only. Nothing is reloaded or queried
            ' again, so the loaded data does not change to match the new key.
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumNfe_nfets, "NumNfe_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Byte ISSNota_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ISSNota_nfets As Byte
        Get
            ' Byte column, so values run from 0 to 255. Every Byte property in this class reads
            ' through GetByte and writes through SetByte in the same way.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.ISSNota_nfets, "ISSNota_nfets"))
        End Get
        Set(ByVal Value As Byte)
            ' Under Option Strict Off, a larger value from the caller, for example 256, throws
            ' OverflowException on implicit narrowing instead of wrapping to 0.
            MyBase.SetByte(MyBase.GetField(Me.fields.ISSNota_nfets, "ISSNota_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcISS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcISS_nfets As Double
        Get
            ' The columns are grouped by tax suffix: ISS, IRRF, PIS, COFINS, CSSL and INSS. Each
            ' group has a Double Porc value, a Byte OrigemBaseCalc value, a Double Val value and a
            ' Boolean DeduzirNf flag. This property opens the ISS group.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcISS_nfets, "PorcISS_nfets"))
        End Get
        Set(ByVal Value As Double)
            ' Double is binary floating point, so a value such as 0.1 is stored only
            ' approximately. Compare stored amounts with a tolerance rather than exact equality.
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcISS_nfets, "PorcISS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValTotServ_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValTotServ_nfets As Double
        Get
            ' Sits among the ISS columns but carries no tax suffix. Like the other Val columns, it
            ' is read as a Double.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotServ_nfets, "ValTotServ_nfets"))
        End Get
        Set(ByVal Value As Double)
            ' No sign or range check happens here. Any Double, including a negative one, goes
            ' straight to SetDouble.
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotServ_nfets, "ValTotServ_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Byte OrigemBaseCalcISS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property OrigemBaseCalcISS_nfets As Byte
        Get
            ' Byte, like every OrigemBaseCalc column. The class gives its values no meaning and
            ' only moves the number between the row and the property.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemBaseCalcISS_nfets, "OrigemBaseCalcISS_nfets"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.OrigemBaseCalcISS_nfets, "OrigemBaseCalcISS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValISS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValISS_nfets As Double
        Get
            ' Nothing in this class computes this value from PorcISS_nfets, ValTotServ_nfets or
            ' the ISS base columns. Each one is stored independently, so keeping them consistent
            ' is the caller's job.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValISS_nfets, "ValISS_nfets"))
        End Get
        Set(ByVal Value As Double)
            ' Setting this does not update the related ISS percentage or base columns, because no
            ' property here touches any column other than its own.
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValISS_nfets, "ValISS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Boolean DeduzirNfISS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property DeduzirNfISS_nfets As Boolean
        Get
            ' Boolean flag read through GetBoolean. The same DeduzirNf pattern repeats once for
            ' each of the six tax groups.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfISS_nfets, "DeduzirNfISS_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DeduzirNfISS_nfets, "DeduzirNfISS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcIRRF_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcIRRF_nfets As Double
        Get
            ' Opens the IRRF group. Its base columns, PorcBaseCalculoIRRF_nfets and
            ' ValBaseCalculoIRRF_nfets, and its CodImpostoIRRF_nfets code appear further down the
            ' class.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcIRRF_nfets, "PorcIRRF_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcIRRF_nfets, "PorcIRRF_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Byte OrigemBaseCalcIRRF_nfets
    '-------------------------------------------------------------------
    Public Overridable Property OrigemBaseCalcIRRF_nfets As Byte
        Get
            ' Byte in the IRRF group, with the same 0 to 255 limit as the other OrigemBaseCalc
            ' columns.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemBaseCalcIRRF_nfets, "OrigemBaseCalcIRRF_nfets"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.OrigemBaseCalcIRRF_nfets, "OrigemBaseCalcIRRF_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValIRRF_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValIRRF_nfets As Double
        Get
            ' Stored independently of PorcIRRF_nfets and the IRRF base columns. No arithmetic
            ' links them in this class.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIRRF_nfets, "ValIRRF_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValIRRF_nfets, "ValIRRF_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Boolean DeduzirNfIRRF_nfets
    '-------------------------------------------------------------------
    Public Overridable Property DeduzirNfIRRF_nfets As Boolean
        Get
            ' IRRF flag. Reading it returns the row's Boolean as given by GetBoolean, with no
            ' conversion added here.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfIRRF_nfets, "DeduzirNfIRRF_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DeduzirNfIRRF_nfets, "DeduzirNfIRRF_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcPIS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcPIS_nfets As Double
        Get
            ' Opens the PIS group. PIS is the last group with its own PorcBaseCalculo and
            ' ValBaseCalculo columns in this class.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcPIS_nfets, "PorcPIS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcPIS_nfets, "PorcPIS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Byte OrigemBaseCalcPIS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property OrigemBaseCalcPIS_nfets As Byte
        Get
            ' PIS OrigemBaseCalc value, kept as a raw Byte.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemBaseCalcPIS_nfets, "OrigemBaseCalcPIS_nfets"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.OrigemBaseCalcPIS_nfets, "OrigemBaseCalcPIS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValPIS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValPIS_nfets As Double
        Get
            ' PIS amount, stored independently of PorcPIS_nfets and ValBaseCalculoPIS_nfets.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValPIS_nfets, "ValPIS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValPIS_nfets, "ValPIS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Boolean DeduzirNfPIS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property DeduzirNfPIS_nfets As Boolean
        Get
            ' PIS flag, following the same GetBoolean and SetBoolean path as the other DeduzirNf
            ' flags.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfPIS_nfets, "DeduzirNfPIS_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DeduzirNfPIS_nfets, "DeduzirNfPIS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcCOFINS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcCOFINS_nfets As Double
        Get
            ' Opens the COFINS group. Unlike ISS, IRRF and PIS, COFINS has no PorcBaseCalculo or
            ' ValBaseCalculo column here.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCOFINS_nfets, "PorcCOFINS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCOFINS_nfets, "PorcCOFINS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Byte OrigemBaseCalcCOFINS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property OrigemBaseCalcCOFINS_nfets As Byte
        Get
            ' COFINS OrigemBaseCalc value, limited to the Byte range.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemBaseCalcCOFINS_nfets, "OrigemBaseCalcCOFINS_nfets"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.OrigemBaseCalcCOFINS_nfets, "OrigemBaseCalcCOFINS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValCOFINS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValCOFINS_nfets As Double
        Get
            ' COFINS amount as a Double. No rounding is applied on read or write.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCOFINS_nfets, "ValCOFINS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValCOFINS_nfets, "ValCOFINS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Boolean DeduzirNfCOFINS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property DeduzirNfCOFINS_nfets As Boolean
        Get
            ' COFINS flag read through GetBoolean.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfCOFINS_nfets, "DeduzirNfCOFINS_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DeduzirNfCOFINS_nfets, "DeduzirNfCOFINS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcCSSL_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcCSSL_nfets As Double
        Get
            ' Opens the CSSL group, which, like COFINS and INSS, has no base-calculation columns
            ' in this class.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCSSL_nfets, "PorcCSSL_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCSSL_nfets, "PorcCSSL_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Byte OrigemBaseCalcCSSL_nfets
    '-------------------------------------------------------------------
    Public Overridable Property OrigemBaseCalcCSSL_nfets As Byte
        Get
            ' CSSL OrigemBaseCalc value, limited to the Byte range.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemBaseCalcCSSL_nfets, "OrigemBaseCalcCSSL_nfets"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.OrigemBaseCalcCSSL_nfets, "OrigemBaseCalcCSSL_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValCSSL_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValCSSL_nfets As Double
        Get
            ' CSSL amount as a Double, kept apart from PorcCSSL_nfets.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCSSL_nfets, "ValCSSL_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValCSSL_nfets, "ValCSSL_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Boolean DeduzirNfCSSL_nfets
    '-------------------------------------------------------------------
    Public Overridable Property DeduzirNfCSSL_nfets As Boolean
        Get
            ' CSSL flag read through GetBoolean.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfCSSL_nfets, "DeduzirNfCSSL_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DeduzirNfCSSL_nfets, "DeduzirNfCSSL_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcINSS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcINSS_nfets As Double
        Get
            ' Opens the INSS group, the last of the six tax groups.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcINSS_nfets, "PorcINSS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcINSS_nfets, "PorcINSS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Byte OrigemBaseCalcINSS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property OrigemBaseCalcINSS_nfets As Byte
        Get
            ' INSS OrigemBaseCalc value, limited to the Byte range.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.OrigemBaseCalcINSS_nfets, "OrigemBaseCalcINSS_nfets"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.OrigemBaseCalcINSS_nfets, "OrigemBaseCalcINSS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValINSS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValINSS_nfets As Double
        Get
            ' INSS amount as a Double. It does not include ValBenSociais_nfets, which is a
            ' separate column.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValINSS_nfets, "ValINSS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValINSS_nfets, "ValINSS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Boolean DeduzirNfINSS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property DeduzirNfINSS_nfets As Boolean
        Get
            ' INSS flag read through GetBoolean.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfINSS_nfets, "DeduzirNfINSS_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DeduzirNfINSS_nfets, "DeduzirNfINSS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValBenSociais_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValBenSociais_nfets As Double
        Get
            ' Stand-alone Double column outside the tax groups, read and written like the other
            ' Double columns.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBenSociais_nfets, "ValBenSociais_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValBenSociais_nfets, "ValBenSociais_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  String CodImpostoIRRF_nfets
    '-------------------------------------------------------------------
    Public Overridable Property CodImpostoIRRF_nfets As String
        Get
            ' String columns pass through GetString and SetString. This class checks neither
            ' length nor format, so any such limit comes from outside it.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodImpostoIRRF_nfets, "CodImpostoIRRF_nfets"))
        End Get
        Set(ByVal Value As String)
            ' The value goes to SetString unchanged. No trimming or case change happens here.
            MyBase.SetString(MyBase.GetField(Me.fields.CodImpostoIRRF_nfets, "CodImpostoIRRF_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  String CodImpostoPIS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property CodImpostoPIS_nfets As String
        Get
            ' PIS code. There is one CodImposto column for each of the six tax suffixes.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodImpostoPIS_nfets, "CodImpostoPIS_nfets"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodImpostoPIS_nfets, "CodImpostoPIS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  String CodImpostoCOFINS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property CodImpostoCOFINS_nfets As String
        Get
            ' COFINS code, handled exactly like the other CodImposto strings.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodImpostoCOFINS_nfets, "CodImpostoCOFINS_nfets"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodImpostoCOFINS_nfets, "CodImpostoCOFINS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  String CodImpostoCSSL_nfets
    '-------------------------------------------------------------------
    Public Overridable Property CodImpostoCSSL_nfets As String
        Get
            ' CSSL code, handled exactly like the other CodImposto strings.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodImpostoCSSL_nfets, "CodImpostoCSSL_nfets"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodImpostoCSSL_nfets, "CodImpostoCSSL_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  String CodImpostoINSS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property CodImpostoINSS_nfets As String
        Get
            ' INSS code, handled exactly like the other CodImposto strings.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodImpostoINSS_nfets, "CodImpostoINSS_nfets"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodImpostoINSS_nfets, "CodImpostoINSS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  String CodImpostoISS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property CodImpostoISS_nfets As String
        Get
            ' ISS code. It comes last even though the ISS group opens the numeric columns.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodImpostoISS_nfets, "CodImpostoISS_nfets"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodImpostoISS_nfets, "CodImpostoISS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcBaseCalculoISS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcBaseCalculoISS_nfets As Double
        Get
            ' ISS base percentage. PorcBaseCalculo and ValBaseCalculo pairs exist only for ISS,
            ' IRRF and PIS in this class.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoISS_nfets, "PorcBaseCalculoISS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoISS_nfets, "PorcBaseCalculoISS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValBaseCalculoISS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValBaseCalculoISS_nfets As Double
        Get
            ' ISS base value, stored independently. It is not derived from
            ' PorcBaseCalculoISS_nfets or ValTotServ_nfets here.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoISS_nfets, "ValBaseCalculoISS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoISS_nfets, "ValBaseCalculoISS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcBaseCalculoIRRF_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcBaseCalculoIRRF_nfets As Double
        Get
            ' IRRF base percentage, read as a Double like the ISS one.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoIRRF_nfets, "PorcBaseCalculoIRRF_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoIRRF_nfets, "PorcBaseCalculoIRRF_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValBaseCalculoIRRF_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValBaseCalculoIRRF_nfets As Double
        Get
            ' IRRF base value, unrelated in code to PorcBaseCalculoIRRF_nfets.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoIRRF_nfets, "ValBaseCalculoIRRF_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoIRRF_nfets, "ValBaseCalculoIRRF_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double PorcBaseCalculoPIS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property PorcBaseCalculoPIS_nfets As Double
        Get
            ' PIS base percentage, read as a Double.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoPIS_nfets, "PorcBaseCalculoPIS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoPIS_nfets, "PorcBaseCalculoPIS_nfets"), Value)
        End Set
    End Property
    
    '-------------------------------------------------------------------
    ' public  Double ValBaseCalculoPIS_nfets
    '-------------------------------------------------------------------
    Public Overridable Property ValBaseCalculoPIS_nfets As Double
        Get
            ' PIS base value and last mapped column. A new column needs a matching MyFields member
            ' and a property that follows this same GetField pattern.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseCalculoPIS_nfets, "ValBaseCalculoPIS_nfets"))
        End Get
        Set(ByVal Value As Double)
            ' Writes through SetDouble like every other Double column. Nothing else in the row is
            ' recalculated.
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseCalculoPIS_nfets, "ValBaseCalculoPIS_nfets"), Value)
        End Set
    End Property
    
End Class
