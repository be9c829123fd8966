' Maps one SQL Server table onto a row-set entity derived from SqlClientEntity. The table has an
' integer identity key and seventeen data columns. The class provides typed and string accessors
' over the current row, builders for dynamic where, aggregate and join conditions, the ADODB
' insert, update and delete commands, and helpers that move values between the entity and an
' ItensNotaFiscalEntProdutoXMLInfo object. Outside calls reach AddNew, Insert, Alter or Delete
' with an info object, pass through ValidaDados, and then go to the base class, whose save path
' uses the commands built here. The table name in QuerySource is shared by every SQL text and
' query parameter, and ColumnNames, Parameters and CreateParameters must stay in step with the key
' appended last, because the insert text is built from parameter names and positional markers. The
' where, aggregate and join helpers cache what they create per entity until their reset method
' clears both the caches and the query's lists.
#Region "Usings"


Imports Talledex.UAU.DAL				                                    'Mantido, caso seja necessário alguma tipagem de campos de Banco do SqlServer
Imports Talledex.UAU.DAL.DynamicQuery                                      'Importante para que as inclusões de novas Tabelas nas Consultas Dinâmicas funcione
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text
Imports UAUADODB									  'Mantido, caso seja necessário alguma tipagem de campos de Banco do UAUADODB
Imports System.Runtime.InteropServices


#End Region


''' <summary>
''' Esta classe contém um conjunto de métodos expostos para a manipulação dos dados da tabela [ItensNotaFiscalEntProdutoXML] do banco de dados.
''' </summary> 
Public MustInherit Class _ItensNotaFiscalEntProdutoXML
    Inherits SqlClientEntity

#Region "Construtoras"

    ''' <summary>
    ''' QuerySource names the table in every SQL text and in every where parameter the query
    ''' builds, so it must be set before any load or command.
    ''' </summary>
    Public Sub New()
        ' QuerySource holds the bare table name. LoadByPrimaryKey, GetInsertCommand and
        ' GetDeleteCommand wrap it in square brackets when they build SQL, LoadAll concatenates it
        ' without brackets, and the where tear-offs pass it unchanged to the query. The
        ' JoinCondition calls further down carry the same name as a separate literal rather than
        ' reading this property.
        Me.QuerySource = "ItensNotaFiscalEntProdutoXML"
    End Sub

#End Region

#Region "Métodos do AddNew"
    ''' <summary>
    ''' The override only forwards to the base. The overload that takes an info object calls
    ''' MyBase.AddNew directly, not Me.AddNew, so code added to this override would not run on that
    ''' path. A subclass that overrides this method is bypassed there in the same way.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#End Region

#Region "LoadAll Methods"
    ''' <summary>
    ''' The Boolean is whatever LoadFromSql reports. No parameter collection is passed, because the
    ''' statement has no placeholders. The text carries no WHERE of its own, so the request covers
    ''' every row of the table.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Loads every row and every column, with no parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

#End Region

#Region "LoadByPrimaryKey Method"
    ''' <param name="Identificador_infep">Chave Primaria da tabela.</param>
    Public Overridable Function LoadByPrimaryKey(ByVal Identificador_infep As System.Int32) As Boolean

        ' A ListDictionary suits this single-entry collection. The same instance is passed again
        ' to LoadFromSql at the end, together with the finished SQL text, so the value bound at
        ' run time is the one added just below.
        Dim parms As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' The key is bound under the parameter name "@Identificador_infep".
        ' CriaDeclaracaoParametros builds its prefix from this dictionary, so the name here
        ' and the one used by GetWherePrimaryKey come from the same Parameters definition.
        parms.Add(_ItensNotaFiscalEntProdutoXML.Parameters.Identificador_infep, Identificador_infep)
        ' The returned text becomes the start of the final statement. The SELECT and the key
        ' condition are appended after it, so the parameter declaration always comes before the
        ' statement that reads it.
        Dim declaracaoparametro As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        'Nova implementação 
        declaracaoparametro = declaracaoparametro & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & strWhere
        ' The WHERE text is appended only in the final call, after the SELECT has been built
        ' with an empty strWhere. The SQL therefore ends as "... WHERE " followed by the
        ' primary-key condition. Assigning strWhere earlier or later makes no difference, as
        ' long as it is appended last.
        strWhere = MyBase.GetWherePrimaryKey()
        ' For a key of 42, the dictionary binds 42 to "@Identificador_infep". The text sent is the
        ' declaration prefix, then "SELECT * FROM [ItensNotaFiscalEntProdutoXML] WHERE ", then the
        ' base's primary-key condition. The Boolean from LoadFromSql is returned as it comes, with
        ' no further check here.
        Return MyBase.LoadFromSql(declaracaoparametro + strWhere, parms)

    End Function

#End Region

#Region "ColumnNames - Com"

    ''' <summary>
    ''' These are the table's column names, hidden from COM.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' Every constant holds exactly its own member name. These strings are the keys handed to
        ''' GetField, IsColumnNull, SetColumnNull, WhereParameter, AggregateParameter and
        ''' JoinCondition. If a database column is renamed, its value here must change. For the
        ''' insert, the matching parameter name in Parameters must change as well, because the
        ''' column list is derived from it.
        ''' </summary>
        Public Const Identificador_infep As String = "Identificador_infep"
        Public Const IdentificadorNFe_infep As String = "IdentificadorNFe_infep"
        Public Const CodigoProd_infep As String = "CodigoProd_infep"
        Public Const DescrProd_infep As String = "DescrProd_infep"
        Public Const NCM_infep As String = "NCM_infep"
        Public Const CFOP_infep As String = "CFOP_infep"
        Public Const Unid_infep As String = "Unid_infep"
        Public Const Qtde_infep As String = "Qtde_infep"
        Public Const ValUnit_infep As String = "ValUnit_infep"
        Public Const ValTotProd_infep As String = "ValTotProd_infep"
        Public Const CST_infep As String = "CST_infep"
        Public Const CodigoEAN_infep As String = "CodigoEAN_infep"
        Public Const ValBaseICMS_Infep As String = "ValBaseICMS_Infep"
        Public Const PorcICMS_Infep As String = "PorcICMS_Infep"
        Public Const ValICMS_infep As String = "ValICMS_infep"
        Public Const ValBaseIPI_infep As String = "ValBaseIPI_infep"
        Public Const PorcIPI_Infep As String = "PorcIPI_Infep"
        Public Const ValIPI_infep As String = "ValIPI_infep"

    End Class

    ''' <summary>
    ''' COM clients see this class instead of ColumnNames, which is hidden from COM. Each
    ''' property returns the matching constant, so the two lists cannot disagree on a name.
    ''' </summary>
    <ComClass()>
    Public Class ItensNotaFiscalEntProdutoXMLColumnNames

        ''' <summary>
        ''' Each getter returns the ColumnNames constant, so a COM client reads exactly the name the
        ''' .NET code uses. A new column needs a property here as well as a constant in ColumnNames,
        ''' or COM clients will not see it.
        ''' </summary>
        Public ReadOnly Property Identificador_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.Identificador_infep
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.IdentificadorNFe_infep
            End Get
        End Property

        Public ReadOnly Property CodigoProd_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.CodigoProd_infep
            End Get
        End Property

        Public ReadOnly Property DescrProd_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.DescrProd_infep
            End Get
        End Property

        Public ReadOnly Property NCM_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.NCM_infep
            End Get
        End Property

        Public ReadOnly Property CFOP_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.CFOP_infep
            End Get
        End Property

        Public ReadOnly Property Unid_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.Unid_infep
            End Get
        End Property

        Public ReadOnly Property Qtde_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.Qtde_infep
            End Get
        End Property

        Public ReadOnly Property ValUnit_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.ValUnit_infep
            End Get
        End Property

        Public ReadOnly Property ValTotProd_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.ValTotProd_infep
            End Get
        End Property

        Public ReadOnly Property CST_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.CST_infep
            End Get
        End Property

        Public ReadOnly Property CodigoEAN_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.CodigoEAN_infep
            End Get
        End Property

        Public ReadOnly Property ValBaseICMS_Infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.ValBaseICMS_Infep
            End Get
        End Property

        Public ReadOnly Property PorcICMS_Infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.PorcICMS_Infep
            End Get
        End Property

        Public ReadOnly Property ValICMS_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.ValICMS_infep
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.ValBaseIPI_infep
            End Get
        End Property

        Public ReadOnly Property PorcIPI_Infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.PorcIPI_Infep
            End Get
        End Property

        Public ReadOnly Property ValIPI_infep() As String
            Get
                Return _ItensNotaFiscalEntProdutoXML.ColumnNames.ValIPI_infep
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM clients cannot reach ColumnNames. Its members are constants, and the class is hidden by
    ''' ComVisible(False), so this method hands them an instance of the COM-visible wrapper instead.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensNotaFiscalEntProdutoXMLColumnNames

        ' A Static local in an instance method keeps one value per entity instance. The
        ' wrapper is built on the first call, and each later call on the same entity returns
        ' it.
        Static ColumnNamesCOMField As ItensNotaFiscalEntProdutoXMLColumnNames

        ' Only the first call on an instance finds Nothing and builds the wrapper. Every later
        ' call skips straight to the return.
        If ColumnNamesCOMField Is Nothing Then

            ColumnNamesCOMField = New ItensNotaFiscalEntProdutoXMLColumnNames()

        End If

        ' The wrapper holds no state of its own, because its getters only return constants, so
        ' handing back the same instance each time changes nothing for the caller.
        Return ColumnNamesCOMField

    End Function

#End Region

#Region "Campos"

    ''' <summary>
    ''' Holds one UAUADODB.Field per column. It starts as Nothing and is handed to GetField
    ''' together with the column's name on every typed read and write.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' The eighteen properties match ColumnNames one for one. A new column needs an entry here,
        ''' a constant in ColumnNames, a property in Parameters, an Append in CreateParameters, and
        ''' typed and s_ properties. Otherwise the new column is missing from at least one of the
        ''' read, write, query or command paths.
        ''' </summary>
        Public Property Identificador_infep As UAUADODB.Field
        Public Property IdentificadorNFe_infep As UAUADODB.Field
        Public Property CodigoProd_infep As UAUADODB.Field
        Public Property DescrProd_infep As UAUADODB.Field
        Public Property NCM_infep As UAUADODB.Field
        Public Property CFOP_infep As UAUADODB.Field
        Public Property Unid_infep As UAUADODB.Field
        Public Property Qtde_infep As UAUADODB.Field
        Public Property ValUnit_infep As UAUADODB.Field
        Public Property ValTotProd_infep As UAUADODB.Field
        Public Property CST_infep As UAUADODB.Field
        Public Property CodigoEAN_infep As UAUADODB.Field
        Public Property ValBaseICMS_Infep As UAUADODB.Field
        Public Property PorcICMS_Infep As UAUADODB.Field
        Public Property ValICMS_infep As UAUADODB.Field
        Public Property ValBaseIPI_infep As UAUADODB.Field
        Public Property PorcIPI_Infep As UAUADODB.Field
        Public Property ValIPI_infep As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Each entity instance owns its own set of fields.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#End Region

#Region "Properties Methods"

    ''' <summary>
    ''' Reads pass this instance's field slot and the column name to GetField, and GetInteger
    ''' converts the result. Writes use the same lookup with SetInteger. This is the identity
    ''' column, so GetInsertCommand leaves it out of the column list and reads it back as output,
    ''' and the info-object AddNew never copies it.
    ''' </summary>
    Public Overridable Property Identificador_infep() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Identificador_infep, ColumnNames.Identificador_infep))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Identificador_infep, ColumnNames.Identificador_infep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Int32 pattern as the key, but this is an ordinary data column. It appears in the
    ''' insert's column list, and both AddNew and GetInfoData copy it.
    ''' </summary>
    Public Overridable Property IdentificadorNFe_infep() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.IdentificadorNFe_infep, ColumnNames.IdentificadorNFe_infep))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.IdentificadorNFe_infep, ColumnNames.IdentificadorNFe_infep), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns use GetString and SetString over the same field slot. The command parameter
    ''' for this column is declared in Parameters as VarChar with size 60.
    ''' </summary>
    Public Overridable Property CodigoProd_infep() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoProd_infep, ColumnNames.CodigoProd_infep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodigoProd_infep, ColumnNames.CodigoProd_infep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared as VarChar 1000 in Parameters, the largest size among the string parameters.
    ''' </summary>
    Public Overridable Property DescrProd_infep() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.DescrProd_infep, ColumnNames.DescrProd_infep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.DescrProd_infep, ColumnNames.DescrProd_infep), Value)
        End Set
    End Property

    Public Overridable Property NCM_infep() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NCM_infep, ColumnNames.NCM_infep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.NCM_infep, ColumnNames.NCM_infep), Value)
        End Set
    End Property

    Public Overridable Property CFOP_infep() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CFOP_infep, ColumnNames.CFOP_infep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.CFOP_infep, ColumnNames.CFOP_infep), Value)
        End Set
    End Property

    Public Overridable Property Unid_infep() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Unid_infep, ColumnNames.Unid_infep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.Unid_infep, ColumnNames.Unid_infep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns use GetDouble and SetDouble. Their command parameters are adDouble, built
    ''' with the arguments 18 and 6.
    ''' </summary>
    Public Overridable Property Qtde_infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_infep, ColumnNames.Qtde_infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_infep, ColumnNames.Qtde_infep), Value)
        End Set
    End Property

    Public Overridable Property ValUnit_infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValUnit_infep, ColumnNames.ValUnit_infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValUnit_infep, ColumnNames.ValUnit_infep), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValTotProd_infep is read and written on its own. No property here derives it from Qtde_infep
    ''' and ValUnit_infep, so its value is whatever was last assigned or loaded.
    ''' </summary>
    Public Overridable Property ValTotProd_infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotProd_infep, ColumnNames.ValTotProd_infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotProd_infep, ColumnNames.ValTotProd_infep), Value)
        End Set
    End Property

    Public Overridable Property CST_infep() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CST_infep, ColumnNames.CST_infep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.CST_infep, ColumnNames.CST_infep), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the only column whose null state AddNew and GetInfoData check before copying. The
    ''' typed getter itself has no null test, unlike s_CodigoEAN_infep, which maps a null column to
    ''' an empty string.
    ''' </summary>
    Public Overridable Property CodigoEAN_infep() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoEAN_infep, ColumnNames.CodigoEAN_infep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodigoEAN_infep, ColumnNames.CodigoEAN_infep), Value)
        End Set
    End Property

    Public Overridable Property ValBaseICMS_Infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseICMS_Infep, ColumnNames.ValBaseICMS_Infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseICMS_Infep, ColumnNames.ValBaseICMS_Infep), Value)
        End Set
    End Property

    Public Overridable Property PorcICMS_Infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcICMS_Infep, ColumnNames.PorcICMS_Infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcICMS_Infep, ColumnNames.PorcICMS_Infep), Value)
        End Set
    End Property

    Public Overridable Property ValICMS_infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValICMS_infep, ColumnNames.ValICMS_infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValICMS_infep, ColumnNames.ValICMS_infep), Value)
        End Set
    End Property

    Public Overridable Property ValBaseIPI_infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseIPI_infep, ColumnNames.ValBaseIPI_infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseIPI_infep, ColumnNames.ValBaseIPI_infep), Value)
        End Set
    End Property

    Public Overridable Property PorcIPI_Infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcIPI_Infep, ColumnNames.PorcIPI_Infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcIPI_Infep, ColumnNames.PorcIPI_Infep), Value)
        End Set
    End Property

    Public Overridable Property ValIPI_infep() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIPI_infep, ColumnNames.ValIPI_infep))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValIPI_infep, ColumnNames.ValIPI_infep), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The s_ properties map NULL to an empty string when read. When written, an empty string
    ''' sets the column to NULL, so an empty string can never be stored through them.
    ''' </summary>
    Public Overridable Property s_Identificador_infep() As System.String
        Get
            ' The null check runs before GetField and the conversion helper. A null column
            ' therefore never reaches GetIntegerAsString and always reads as an empty string.
            If MyBase.IsColumnNull(ColumnNames.Identificador_infep) Then
                Return String.Empty
            Else
                ' The text form of the integer is produced by the base helper from the same field
                ' slot the typed property reads.
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Identificador_infep, ColumnNames.Identificador_infep))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing a string with = treats Nothing as equal to
            ' String.Empty, so assigning Nothing also sets the column to NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Identificador_infep)
            Else
                ' A non-empty value is parsed by SetIntegerAsString and then assigned through the
                ' typed property, so it ends in SetInteger just as a direct assignment would. For
                ' "15", the typed setter receives the Int32 that SetIntegerAsString returns. What
                ' happens with text that is not a number is decided by that helper.
                Me.Identificador_infep = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Identificador_infep, applied to the integer data column
    ''' IdentificadorNFe_infep.
    ''' </summary>
    Public Overridable Property s_IdentificadorNFe_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.IdentificadorNFe_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.IdentificadorNFe_infep, ColumnNames.IdentificadorNFe_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IdentificadorNFe_infep)
            Else
                Me.IdentificadorNFe_infep = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' After "" is assigned, the column is null, and reading it back gives "" again. IsColumnNull
    ''' is what tells a null column apart from one that holds text.
    ''' </summary>
    Public Overridable Property s_CodigoProd_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodigoProd_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoProd_infep, ColumnNames.CodigoProd_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodigoProd_infep)
            Else
                ' Non-empty text passes through SetStringAsString before the typed setter, so it
                ' ends in SetString like a direct assignment.
                Me.CodigoProd_infep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescrProd_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.DescrProd_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescrProd_infep, ColumnNames.DescrProd_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DescrProd_infep)
            Else
                Me.DescrProd_infep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NCM_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.NCM_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NCM_infep, ColumnNames.NCM_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NCM_infep)
            Else
                Me.NCM_infep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CFOP_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CFOP_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CFOP_infep, ColumnNames.CFOP_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CFOP_infep)
            Else
                Me.CFOP_infep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Unid_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Unid_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Unid_infep, ColumnNames.Unid_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Unid_infep)
            Else
                Me.Unid_infep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double columns convert through GetDoubleAsString and SetDoubleAsString. The text format,
    ''' such as the decimal separator, is decided by those helpers and not here.
    ''' </summary>
    Public Overridable Property s_Qtde_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_infep, ColumnNames.Qtde_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Qtde_infep)
            Else
                Me.Qtde_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValUnit_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValUnit_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValUnit_infep, ColumnNames.ValUnit_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValUnit_infep)
            Else
                Me.ValUnit_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValTotProd_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValTotProd_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValTotProd_infep, ColumnNames.ValTotProd_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValTotProd_infep)
            Else
                Me.ValTotProd_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CST_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CST_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CST_infep, ColumnNames.CST_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CST_infep)
            Else
                Me.CST_infep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" here is the string-side way to make CodigoEAN_infep null. AddNew copies that
    ''' null state from an info object, and GetInfoData leaves the property unassigned when it sees
    ''' it.
    ''' </summary>
    Public Overridable Property s_CodigoEAN_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodigoEAN_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoEAN_infep, ColumnNames.CodigoEAN_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodigoEAN_infep)
            Else
                Me.CodigoEAN_infep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValBaseICMS_Infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValBaseICMS_Infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseICMS_Infep, ColumnNames.ValBaseICMS_Infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValBaseICMS_Infep)
            Else
                Me.ValBaseICMS_Infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcICMS_Infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcICMS_Infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcICMS_Infep, ColumnNames.PorcICMS_Infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcICMS_Infep)
            Else
                Me.PorcICMS_Infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValICMS_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValICMS_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValICMS_infep, ColumnNames.ValICMS_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValICMS_infep)
            Else
                Me.ValICMS_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValBaseIPI_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValBaseIPI_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseIPI_infep, ColumnNames.ValBaseIPI_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValBaseIPI_infep)
            Else
                Me.ValBaseIPI_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcIPI_Infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcIPI_Infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcIPI_Infep, ColumnNames.PorcIPI_Infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcIPI_Infep)
            Else
                Me.PorcIPI_Infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValIPI_infep() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValIPI_infep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValIPI_infep, ColumnNames.ValIPI_infep))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValIPI_infep)
            Else
                Me.ValIPI_infep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this table's columns for the entity's dynamic query. Where
    ''' holds one instance per entity, and each instance keeps its own per-column cache of the
    ''' parameters it has registered.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so the tear-off can reach its Query and QuerySource. Where passes Me
        ''' here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is built on the first use of this property and then reused. It holds a
        ''' reference back to this clause and reaches the entity through it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each access creates a new WhereParameter and adds it to the query, even if the
            ''' column is already filtered. Calling this twice gives two conditions on the same
            ''' column, which the cached properties on WhereClause avoid.
            ''' </summary>
            Public ReadOnly Property Identificador_infep() As WhereParameter
                Get
                    ' The new WhereParameter gets the column name, a Parameter from Parameters and
                    ' Equal as its starting operand. The object returned is the same instance
                    ' handed to AddWhereParemeter, so the caller sets the value or changes the
                    ' operand on that object afterwards.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_infep, Parameters.Identificador_infep, WhereParameter.Operand.Equal)
                    ' QuerySource is passed together with the parameter, which gives the query the
                    ' table name for the condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdentificadorNFe_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdentificadorNFe_infep, Parameters.IdentificadorNFe_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoProd_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoProd_infep, Parameters.CodigoProd_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrProd_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrProd_infep, Parameters.DescrProd_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NCM_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NCM_infep, Parameters.NCM_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CFOP_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CFOP_infep, Parameters.CFOP_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_infep, Parameters.Unid_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_infep, Parameters.Qtde_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValUnit_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValUnit_infep, Parameters.ValUnit_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotProd_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotProd_infep, Parameters.ValTotProd_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CST_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CST_infep, Parameters.CST_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoEAN_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoEAN_infep, Parameters.CodigoEAN_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseICMS_Infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseICMS_Infep, Parameters.ValBaseICMS_Infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_Infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcICMS_Infep, Parameters.PorcICMS_Infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValICMS_infep, Parameters.ValICMS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIPI_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseIPI_infep, Parameters.ValBaseIPI_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIPI_Infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcIPI_Infep, Parameters.PorcIPI_Infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIPI_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValIPI_infep, Parameters.ValIPI_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The back reference to the owning clause. Every property here goes through it to
            ''' reach the entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        Public ReadOnly Property Identificador_infep() As WhereParameter 
            Get
                ' The first access creates the parameter through TearOff and registers it with
                ' the query. Later accesses return that same parameter, so repeated use adds
                ' only one condition per column until WhereClauseReset.
                If _Identificador_infep_W Is Nothing Then
                    ' Going through TearOff makes the first access create the parameter and
                    ' register it with the query in a single step.
                    _Identificador_infep_W = TearOff.Identificador_infep
                End If
                Return _Identificador_infep_W
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_infep() As WhereParameter 
            Get
                If _IdentificadorNFe_infep_W Is Nothing Then
                    _IdentificadorNFe_infep_W = TearOff.IdentificadorNFe_infep
                End If
                Return _IdentificadorNFe_infep_W
            End Get
        End Property

        Public ReadOnly Property CodigoProd_infep() As WhereParameter 
            Get
                If _CodigoProd_infep_W Is Nothing Then
                    _CodigoProd_infep_W = TearOff.CodigoProd_infep
                End If
                Return _CodigoProd_infep_W
            End Get
        End Property

        Public ReadOnly Property DescrProd_infep() As WhereParameter 
            Get
                If _DescrProd_infep_W Is Nothing Then
                    _DescrProd_infep_W = TearOff.DescrProd_infep
                End If
                Return _DescrProd_infep_W
            End Get
        End Property

        Public ReadOnly Property NCM_infep() As WhereParameter 
            Get
                If _NCM_infep_W Is Nothing Then
                    _NCM_infep_W = TearOff.NCM_infep
                End If
                Return _NCM_infep_W
            End Get
        End Property

        Public ReadOnly Property CFOP_infep() As WhereParameter 
            Get
                If _CFOP_infep_W Is Nothing Then
                    _CFOP_infep_W = TearOff.CFOP_infep
                End If
                Return _CFOP_infep_W
            End Get
        End Property

        Public ReadOnly Property Unid_infep() As WhereParameter 
            Get
                If _Unid_infep_W Is Nothing Then
                    _Unid_infep_W = TearOff.Unid_infep
                End If
                Return _Unid_infep_W
            End Get
        End Property

        Public ReadOnly Property Qtde_infep() As WhereParameter 
            Get
                If _Qtde_infep_W Is Nothing Then
                    _Qtde_infep_W = TearOff.Qtde_infep
                End If
                Return _Qtde_infep_W
            End Get
        End Property

        Public ReadOnly Property ValUnit_infep() As WhereParameter 
            Get
                If _ValUnit_infep_W Is Nothing Then
                    _ValUnit_infep_W = TearOff.ValUnit_infep
                End If
                Return _ValUnit_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotProd_infep() As WhereParameter 
            Get
                If _ValTotProd_infep_W Is Nothing Then
                    _ValTotProd_infep_W = TearOff.ValTotProd_infep
                End If
                Return _ValTotProd_infep_W
            End Get
        End Property

        Public ReadOnly Property CST_infep() As WhereParameter 
            Get
                If _CST_infep_W Is Nothing Then
                    _CST_infep_W = TearOff.CST_infep
                End If
                Return _CST_infep_W
            End Get
        End Property

        Public ReadOnly Property CodigoEAN_infep() As WhereParameter 
            Get
                If _CodigoEAN_infep_W Is Nothing Then
                    _CodigoEAN_infep_W = TearOff.CodigoEAN_infep
                End If
                Return _CodigoEAN_infep_W
            End Get
        End Property

        Public ReadOnly Property ValBaseICMS_Infep() As WhereParameter 
            Get
                If _ValBaseICMS_Infep_W Is Nothing Then
                    _ValBaseICMS_Infep_W = TearOff.ValBaseICMS_Infep
                End If
                Return _ValBaseICMS_Infep_W
            End Get
        End Property

        Public ReadOnly Property PorcICMS_Infep() As WhereParameter 
            Get
                If _PorcICMS_Infep_W Is Nothing Then
                    _PorcICMS_Infep_W = TearOff.PorcICMS_Infep
                End If
                Return _PorcICMS_Infep_W
            End Get
        End Property

        Public ReadOnly Property ValICMS_infep() As WhereParameter 
            Get
                If _ValICMS_infep_W Is Nothing Then
                    _ValICMS_infep_W = TearOff.ValICMS_infep
                End If
                Return _ValICMS_infep_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_infep() As WhereParameter 
            Get
                If _ValBaseIPI_infep_W Is Nothing Then
                    _ValBaseIPI_infep_W = TearOff.ValBaseIPI_infep
                End If
                Return _ValBaseIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcIPI_Infep() As WhereParameter 
            Get
                If _PorcIPI_Infep_W Is Nothing Then
                    _PorcIPI_Infep_W = TearOff.PorcIPI_Infep
                End If
                Return _PorcIPI_Infep_W
            End Get
        End Property

        Public ReadOnly Property ValIPI_infep() As WhereParameter 
            Get
                If _ValIPI_infep_W Is Nothing Then
                    _ValIPI_infep_W = TearOff.ValIPI_infep
                End If
                Return _ValIPI_infep_W
            End Get
        End Property

        ''' <summary>
        ''' A Nothing value means no parameter has been registered for that column since the last
        ''' reset. Each property tests for exactly that before creating one.
        ''' </summary>
        Private _Identificador_infep_W As WhereParameter  = Nothing
        Private _IdentificadorNFe_infep_W As WhereParameter  = Nothing
        Private _CodigoProd_infep_W As WhereParameter  = Nothing
        Private _DescrProd_infep_W As WhereParameter  = Nothing
        Private _NCM_infep_W As WhereParameter  = Nothing
        Private _CFOP_infep_W As WhereParameter  = Nothing
        Private _Unid_infep_W As WhereParameter  = Nothing
        Private _Qtde_infep_W As WhereParameter  = Nothing
        Private _ValUnit_infep_W As WhereParameter  = Nothing
        Private _ValTotProd_infep_W As WhereParameter  = Nothing
        Private _CST_infep_W As WhereParameter  = Nothing
        Private _CodigoEAN_infep_W As WhereParameter  = Nothing
        Private _ValBaseICMS_Infep_W As WhereParameter  = Nothing
        Private _PorcICMS_Infep_W As WhereParameter  = Nothing
        Private _ValICMS_infep_W As WhereParameter  = Nothing
        Private _ValBaseIPI_infep_W As WhereParameter  = Nothing
        Private _PorcIPI_Infep_W As WhereParameter  = Nothing
        Private _ValIPI_infep_W As WhereParameter  = Nothing

        ''' <summary>
        ''' Callers use this to start a fresh set of conditions on the same entity. The clause
        ''' instance itself stays the same; only its caches and the query's where list are emptied.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Identificador_infep_W = Nothing
            _IdentificadorNFe_infep_W = Nothing
            _CodigoProd_infep_W = Nothing
            _DescrProd_infep_W = Nothing
            _NCM_infep_W = Nothing
            _CFOP_infep_W = Nothing
            _Unid_infep_W = Nothing
            _Qtde_infep_W = Nothing
            _ValUnit_infep_W = Nothing
            _ValTotProd_infep_W = Nothing
            _CST_infep_W = Nothing
            _CodigoEAN_infep_W = Nothing
            _ValBaseICMS_Infep_W = Nothing
            _PorcICMS_Infep_W = Nothing
            _ValICMS_infep_W = Nothing
            _ValBaseIPI_infep_W = Nothing
            _PorcIPI_Infep_W = Nothing
            _ValIPI_infep_W = Nothing
            ' Both the cached parameters and the query's own list must be cleared. Clearing
            ' only the caches would leave the old conditions in the query. Flushing only the
            ' query would let a cached property hand back a parameter the query no longer
            ' holds.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity, so the clause uses only Query and QuerySource from the entity
        ''' it is given.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' One WhereClause exists per entity, created on first use. Its cached parameters
            ' stay in place until WhereClauseReset.
            If _whereClause Is Nothing Then
                ' Me is passed, so every condition built through the clause lands in this entity's
                ' own Query.
                _whereClause = New WhereClause(Me)
            End If
	
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Aggregate holds one clause per entity, a tear-off
    ''' registers a new AggregateParameter on each access, and the cached properties register once
    ''' per column.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' As with WhereClause, the entity is kept so the tear-off can reach its Query. Aggregate
        ''' passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per clause. It holds the back reference through which each tear-off property
        ''' reaches the entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Identificador_infep() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no operand and no QuerySource are passed. The
                    ' AggregateParameter carries only the column name and the Parameter, and
                    ' AddAggregateParameter receives it alone.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_infep, Parameters.Identificador_infep)
                    ' Each access adds a new AggregateParameter to the query. Calling it twice
                    ' aggregates the column twice, which the cached properties on
                    ' AggregateClause avoid.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdentificadorNFe_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdentificadorNFe_infep, Parameters.IdentificadorNFe_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoProd_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoProd_infep, Parameters.CodigoProd_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrProd_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrProd_infep, Parameters.DescrProd_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NCM_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NCM_infep, Parameters.NCM_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CFOP_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CFOP_infep, Parameters.CFOP_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_infep, Parameters.Unid_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_infep, Parameters.Qtde_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValUnit_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValUnit_infep, Parameters.ValUnit_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotProd_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTotProd_infep, Parameters.ValTotProd_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CST_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CST_infep, Parameters.CST_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoEAN_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoEAN_infep, Parameters.CodigoEAN_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseICMS_Infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseICMS_Infep, Parameters.ValBaseICMS_Infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_Infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcICMS_Infep, Parameters.PorcICMS_Infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMS_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValICMS_infep, Parameters.ValICMS_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIPI_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseIPI_infep, Parameters.ValBaseIPI_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIPI_Infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcIPI_Infep, Parameters.PorcIPI_Infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIPI_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValIPI_infep, Parameters.ValIPI_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Identificador_infep() As AggregateParameter 
            Get
                ' The parameter is cached after its first creation, so one aggregate per
                ' column reaches the query until AggregateClauseReset.
                If _Identificador_infep_W Is Nothing Then
                    ' As in WhereClause, going through TearOff makes the first access create and
                    ' register the aggregate in one step.
                    _Identificador_infep_W = TearOff.Identificador_infep
                End If
                Return _Identificador_infep_W
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_infep() As AggregateParameter 
            Get
                If _IdentificadorNFe_infep_W Is Nothing Then
                    _IdentificadorNFe_infep_W = TearOff.IdentificadorNFe_infep
                End If
                Return _IdentificadorNFe_infep_W
            End Get
        End Property

        Public ReadOnly Property CodigoProd_infep() As AggregateParameter 
            Get
                If _CodigoProd_infep_W Is Nothing Then
                    _CodigoProd_infep_W = TearOff.CodigoProd_infep
                End If
                Return _CodigoProd_infep_W
            End Get
        End Property

        Public ReadOnly Property DescrProd_infep() As AggregateParameter 
            Get
                If _DescrProd_infep_W Is Nothing Then
                    _DescrProd_infep_W = TearOff.DescrProd_infep
                End If
                Return _DescrProd_infep_W
            End Get
        End Property

        Public ReadOnly Property NCM_infep() As AggregateParameter 
            Get
                If _NCM_infep_W Is Nothing Then
                    _NCM_infep_W = TearOff.NCM_infep
                End If
                Return _NCM_infep_W
            End Get
        End Property

        Public ReadOnly Property CFOP_infep() As AggregateParameter 
            Get
                If _CFOP_infep_W Is Nothing Then
                    _CFOP_infep_W = TearOff.CFOP_infep
                End If
                Return _CFOP_infep_W
            End Get
        End Property

        Public ReadOnly Property Unid_infep() As AggregateParameter 
            Get
                If _Unid_infep_W Is Nothing Then
                    _Unid_infep_W = TearOff.Unid_infep
                End If
                Return _Unid_infep_W
            End Get
        End Property

        Public ReadOnly Property Qtde_infep() As AggregateParameter 
            Get
                If _Qtde_infep_W Is Nothing Then
                    _Qtde_infep_W = TearOff.Qtde_infep
                End If
                Return _Qtde_infep_W
            End Get
        End Property

        Public ReadOnly Property ValUnit_infep() As AggregateParameter 
            Get
                If _ValUnit_infep_W Is Nothing Then
                    _ValUnit_infep_W = TearOff.ValUnit_infep
                End If
                Return _ValUnit_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotProd_infep() As AggregateParameter 
            Get
                If _ValTotProd_infep_W Is Nothing Then
                    _ValTotProd_infep_W = TearOff.ValTotProd_infep
                End If
                Return _ValTotProd_infep_W
            End Get
        End Property

        Public ReadOnly Property CST_infep() As AggregateParameter 
            Get
                If _CST_infep_W Is Nothing Then
                    _CST_infep_W = TearOff.CST_infep
                End If
                Return _CST_infep_W
            End Get
        End Property

        Public ReadOnly Property CodigoEAN_infep() As AggregateParameter 
            Get
                If _CodigoEAN_infep_W Is Nothing Then
                    _CodigoEAN_infep_W = TearOff.CodigoEAN_infep
                End If
                Return _CodigoEAN_infep_W
            End Get
        End Property

        Public ReadOnly Property ValBaseICMS_Infep() As AggregateParameter 
            Get
                If _ValBaseICMS_Infep_W Is Nothing Then
                    _ValBaseICMS_Infep_W = TearOff.ValBaseICMS_Infep
                End If
                Return _ValBaseICMS_Infep_W
            End Get
        End Property

        Public ReadOnly Property PorcICMS_Infep() As AggregateParameter 
            Get
                If _PorcICMS_Infep_W Is Nothing Then
                    _PorcICMS_Infep_W = TearOff.PorcICMS_Infep
                End If
                Return _PorcICMS_Infep_W
            End Get
        End Property

        Public ReadOnly Property ValICMS_infep() As AggregateParameter 
            Get
                If _ValICMS_infep_W Is Nothing Then
                    _ValICMS_infep_W = TearOff.ValICMS_infep
                End If
                Return _ValICMS_infep_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_infep() As AggregateParameter 
            Get
                If _ValBaseIPI_infep_W Is Nothing Then
                    _ValBaseIPI_infep_W = TearOff.ValBaseIPI_infep
                End If
                Return _ValBaseIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcIPI_Infep() As AggregateParameter 
            Get
                If _PorcIPI_Infep_W Is Nothing Then
                    _PorcIPI_Infep_W = TearOff.PorcIPI_Infep
                End If
                Return _PorcIPI_Infep_W
            End Get
        End Property

        Public ReadOnly Property ValIPI_infep() As AggregateParameter 
            Get
                If _ValIPI_infep_W Is Nothing Then
                    _ValIPI_infep_W = TearOff.ValIPI_infep
                End If
                Return _ValIPI_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means no aggregate has been registered for that column since the last reset.
        ''' </summary>
        Private _Identificador_infep_W As AggregateParameter  = Nothing
        Private _IdentificadorNFe_infep_W As AggregateParameter  = Nothing
        Private _CodigoProd_infep_W As AggregateParameter  = Nothing
        Private _DescrProd_infep_W As AggregateParameter  = Nothing
        Private _NCM_infep_W As AggregateParameter  = Nothing
        Private _CFOP_infep_W As AggregateParameter  = Nothing
        Private _Unid_infep_W As AggregateParameter  = Nothing
        Private _Qtde_infep_W As AggregateParameter  = Nothing
        Private _ValUnit_infep_W As AggregateParameter  = Nothing
        Private _ValTotProd_infep_W As AggregateParameter  = Nothing
        Private _CST_infep_W As AggregateParameter  = Nothing
        Private _CodigoEAN_infep_W As AggregateParameter  = Nothing
        Private _ValBaseICMS_Infep_W As AggregateParameter  = Nothing
        Private _PorcICMS_Infep_W As AggregateParameter  = Nothing
        Private _ValICMS_infep_W As AggregateParameter  = Nothing
        Private _ValBaseIPI_infep_W As AggregateParameter  = Nothing
        Private _PorcIPI_Infep_W As AggregateParameter  = Nothing
        Private _ValIPI_infep_W As AggregateParameter  = Nothing

        ''' <summary>
        ''' After this runs, the next read of any column property registers a new aggregate, because
        ''' every cache is back to Nothing.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Identificador_infep_W = Nothing
            _IdentificadorNFe_infep_W = Nothing
            _CodigoProd_infep_W = Nothing
            _DescrProd_infep_W = Nothing
            _NCM_infep_W = Nothing
            _CFOP_infep_W = Nothing
            _Unid_infep_W = Nothing
            _Qtde_infep_W = Nothing
            _ValUnit_infep_W = Nothing
            _ValTotProd_infep_W = Nothing
            _CST_infep_W = Nothing
            _CodigoEAN_infep_W = Nothing
            _ValBaseICMS_Infep_W = Nothing
            _PorcICMS_Infep_W = Nothing
            _ValICMS_infep_W = Nothing
            _ValBaseIPI_infep_W = Nothing
            _PorcIPI_Infep_W = Nothing
            _ValIPI_infep_W = Nothing
            ' The caches and the query's aggregate list are cleared together, for the same
            ' reason as in WhereClauseReset.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every aggregate this clause registers.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' One AggregateClause exists per entity, created on first use. Its cached
            ' parameters stay in place until AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                ' Me is passed, so the clause registers aggregates on this entity's own query.
                _aggregateClause = New AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Comandos"

    ''' <summary>
    ''' Builds the insert command whose single batch both adds the row and returns the new
    ''' identity through the output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A fresh command is built on every call, so nothing from an earlier insert, such as a
        ' parameter direction, carries over.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' colunas gathers the bracketed column names and valores gathers the matching "?" markers.
        ' Both are built side by side in the loop.
        Dim colunas As New StringBuilder()
        Dim valores As New StringBuilder()

        ' adCmdText makes ADO treat CommandText as SQL text, not as a table or stored procedure
        ' name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters are appended before the loop, and the loop walks them in CreateParameters
        ' order. The column list therefore follows the same order as the markers and the
        ' parameters.
        CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' The identity key is left out of the column and value lists because SQL Server
            ' assigns it. An explicit value in an identity column is refused unless
            ' IDENTITY_INSERT is on. Of the 18 parameters, 17 columns and 17 "?" markers
            ' result.
            If param.Name <> Parameters.Identificador_infep.Name Then
                colunas.Append("[")
                ' The column name comes from the parameter name with "@" removed, so every
                ' parameter must be named "@" plus the exact column name. For example,
                ' "@CFOP_infep" becomes "[CFOP_infep]". Replace removes every "@", not only
                ' the first one, so a column name cannot contain "@".
                colunas.Append(param.Name.Replace("@", ""))
                ' Column and marker are appended in the same pass, so the k-th bracketed column,
                ' the k-th "?" and the k-th parameter always line up. With the key skipped,
                ' IdentificadorNFe_infep is first and ValIPI_infep is seventeenth.
                colunas.Append("],")
                valores.Append("?,")
            End If
        Next

        ' The key is set to output only after the loop has skipped it. After the command runs,
        ' this parameter carries the identity produced by the SELECT in the same batch.
        cmd.Parameters(Parameters.Identificador_infep.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' This is one batch: the INSERT, then a SELECT that assigns SCOPE_IDENTITY() to the
        ' output marker. SCOPE_IDENTITY() returns the last identity created in this same
        ' scope, so identities created by triggers on the table do not replace it. With the 17
        ' data parameters, the text reads "INSERT INTO [ItensNotaFiscalEntProdutoXML]
        ' ([IdentificadorNFe_infep],...,[ValIPI_infep]) VALUES (?,...,?)  SELECT ? =
        ' SCOPE_IDENTITY()". ToString(0, Length - 1) drops the trailing comma. If no non-key
        ' parameter existed, the length would be -1 and StringBuilder would throw
        ' ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1), "?")

        ' The command is returned without being executed. Its text and parameters are complete at
        ' this point.
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter order as the insert, with the key last. GetSQLUpdate receives
    ''' the parameters in that order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' As with the insert, a new command is built on every call.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' GetSQLUpdate receives the full collection, with the data columns first and the key last,
        ' and builds the text from it.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Unlike insert and update, this command carries only one parameter, so CreateParameters is
    ''' not called.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        ' adCmdText, as for the insert and update commands.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Delete needs only the key parameter. Its declaration prefix is built from the
        ' command's parameters and placed before the DELETE, the same pattern LoadByPrimaryKey
        ' uses.
        cmd.Parameters.Append(Parameters.Identificador_infep)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The finished text is the declaration prefix, then "DELETE FROM
        ' [ItensNotaFiscalEntProdutoXML] WHERE ", then the base's primary-key condition. The key
        ' parameter is the only value the statement reads.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The 17 data columns come first, in table order, and the key always comes last. The
    ''' insert's positional markers depend on this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The seventeen data parameters are appended in the same order the columns appear in
        ' ColumnNames. GetInsertCommand copies this order into its column list, so reordering
        ' these lines reorders the insert's columns and markers together.
        cmd.Parameters.Append(Parameters.IdentificadorNFe_infep)
        cmd.Parameters.Append(Parameters.CodigoProd_infep)
        cmd.Parameters.Append(Parameters.DescrProd_infep)
        cmd.Parameters.Append(Parameters.NCM_infep)
        cmd.Parameters.Append(Parameters.CFOP_infep)
        cmd.Parameters.Append(Parameters.Unid_infep)
        cmd.Parameters.Append(Parameters.Qtde_infep)
        cmd.Parameters.Append(Parameters.ValUnit_infep)
        cmd.Parameters.Append(Parameters.ValTotProd_infep)
        cmd.Parameters.Append(Parameters.CST_infep)
        cmd.Parameters.Append(Parameters.CodigoEAN_infep)
        cmd.Parameters.Append(Parameters.ValBaseICMS_Infep)
        cmd.Parameters.Append(Parameters.PorcICMS_Infep)
        cmd.Parameters.Append(Parameters.ValICMS_infep)
        cmd.Parameters.Append(Parameters.ValBaseIPI_infep)
        cmd.Parameters.Append(Parameters.PorcIPI_Infep)
        cmd.Parameters.Append(Parameters.ValIPI_infep)
        ' Identificador_infep must stay the last parameter appended. The insert text uses
        ' positional "?" markers, and the final marker, the one in "SELECT ? =
        ' SCOPE_IDENTITY()", binds to the last parameter in the collection. If it moved
        ' earlier, every value after it would shift by one column and the identity would land
        ' in a data column. The update command reuses this same order.
        cmd.Parameters.Append(Parameters.Identificador_infep)

    End Sub

    ''' <summary>
    ''' The key is the single identity column. GetWherePrimaryKey and FindByPrimaryKey receive
    ''' only this column from here.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A one-element array, so the key is Identificador_infep alone and no composite key is
        ' formed.
        Return New String() {ColumnNames.Identificador_infep}
    End Function

    ''' <summary>
    ''' This is the same column the insert leaves out of its column list and reads back as
    ''' output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' This is the same constant GetPrimaryKeyFields returns, so the primary key and the
        ' identity are one column.
        Return ColumnNames.Identificador_infep
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property builds its parameter through CriaADODBAParameter on every access. The name
    ''' must be "@" plus the column name, because the insert derives its column list from it.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Identificador_infep() As UAUADODB.Parameter
            Get
                ' Integer parameters pass size 0, while string parameters pass their maximum
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@Identificador_infep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IdentificadorNFe_infep() As UAUADODB.Parameter
            Get
                ' Declared as Int like the key, matching the Int32 typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@IdentificadorNFe_infep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoProd_infep() As UAUADODB.Parameter
            Get
                ' The VarChar sizes are 60, 1000, 8, 7, 5, 3 and 20 characters across the
                ' string columns. Keep them in step with the table's column definitions when
                ' either side changes.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoProd_infep", SqlDbType.VarChar, 60)
            End Get
        End Property

        Public Shared ReadOnly Property DescrProd_infep() As UAUADODB.Parameter
            Get
                ' Declared at 1000 characters, the largest size among the string parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@DescrProd_infep", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property NCM_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NCM_infep", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CFOP_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CFOP_infep", SqlDbType.VarChar, 7)
            End Get
        End Property

        Public Shared ReadOnly Property Unid_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_infep", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_infep() As UAUADODB.Parameter
            Get
                ' All the Double parameters pass 18 and 6 as their last two arguments. Keep
                ' these values in step with the table's column definitions.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValUnit_infep() As UAUADODB.Parameter
            Get
                ' String and integer parameters pass a SqlDbType. Double parameters pass ADO's
                ' DataTypeEnum and a fourth argument, and the S suffix makes 6 a Short literal.
                ' Two different overloads of CriaADODBAParameter are therefore in use.
                Return UAUADODBUtil.CriaADODBAParameter("@ValUnit_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotProd_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotProd_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property CST_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CST_infep", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoEAN_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoEAN_infep", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseICMS_Infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseICMS_Infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property PorcICMS_Infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcICMS_Infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValICMS_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValICMS_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIPI_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIPI_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIPI_Infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIPI_Infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValIPI_infep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIPI_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

    End Class

#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins collection and adds conditions on this table's
    ''' columns and result columns to it. JoinsProxy creates a new wrapper each time an alias is
    ''' looked up.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Wraps a JoinParameter that already exists in the joins list. It adds conditions and
        ''' result columns to that parameter rather than holding its own.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per wrapper. Because JoinsProxy builds a new wrapper on each lookup, a new
        ''' tear-off is built each time too, and only the JoinParameter's dictionary persists
        ''' between lookups.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property here looks up the column's condition and adds one only when none is
        ''' present.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off is given the JoinParameter itself, not the JoinClause, so its
            ''' properties write straight to the shared condition dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Identificador_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' An existing condition for this column is reused, keyed by the column
                    ' name. A new JoinClause wrapper over the same JoinParameter therefore
                    ' does not add a second condition.
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Identificador_infep)) Then
                        ' An existing condition is returned as it stands, with whatever value or
                        ' operand an earlier caller set on it.
                        where = Me._clause.JoinConditions(ColumnNames.Identificador_infep)
                    Else
                        ' The last argument repeats the table name given to QuerySource in the
                        ' constructor. A rename has to change both places.
                        where = New JoinCondition(ColumnNames.Identificador_infep, Parameters.Identificador_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        ' Registering through the JoinParameter is what lets the ContainsKey
                        ' lookup above find this condition on the next access.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IdentificadorNFe_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.IdentificadorNFe_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.IdentificadorNFe_infep)
                    Else
                        where = New JoinCondition(ColumnNames.IdentificadorNFe_infep, Parameters.IdentificadorNFe_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoProd_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoProd_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodigoProd_infep)
                    Else
                        where = New JoinCondition(ColumnNames.CodigoProd_infep, Parameters.CodigoProd_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrProd_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DescrProd_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DescrProd_infep)
                    Else
                        where = New JoinCondition(ColumnNames.DescrProd_infep, Parameters.DescrProd_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NCM_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NCM_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NCM_infep)
                    Else
                        where = New JoinCondition(ColumnNames.NCM_infep, Parameters.NCM_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CFOP_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CFOP_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CFOP_infep)
                    Else
                        where = New JoinCondition(ColumnNames.CFOP_infep, Parameters.CFOP_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Unid_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Unid_infep)
                    Else
                        where = New JoinCondition(ColumnNames.Unid_infep, Parameters.Unid_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Qtde_infep)
                    Else
                        where = New JoinCondition(ColumnNames.Qtde_infep, Parameters.Qtde_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValUnit_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValUnit_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValUnit_infep)
                    Else
                        where = New JoinCondition(ColumnNames.ValUnit_infep, Parameters.ValUnit_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotProd_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValTotProd_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValTotProd_infep)
                    Else
                        where = New JoinCondition(ColumnNames.ValTotProd_infep, Parameters.ValTotProd_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CST_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CST_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CST_infep)
                    Else
                        where = New JoinCondition(ColumnNames.CST_infep, Parameters.CST_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoEAN_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoEAN_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodigoEAN_infep)
                    Else
                        where = New JoinCondition(ColumnNames.CodigoEAN_infep, Parameters.CodigoEAN_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseICMS_Infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseICMS_Infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValBaseICMS_Infep)
                    Else
                        where = New JoinCondition(ColumnNames.ValBaseICMS_Infep, Parameters.ValBaseICMS_Infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_Infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcICMS_Infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.PorcICMS_Infep)
                    Else
                        where = New JoinCondition(ColumnNames.PorcICMS_Infep, Parameters.PorcICMS_Infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMS_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValICMS_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValICMS_infep)
                    Else
                        where = New JoinCondition(ColumnNames.ValICMS_infep, Parameters.ValICMS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIPI_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseIPI_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValBaseIPI_infep)
                    Else
                        where = New JoinCondition(ColumnNames.ValBaseIPI_infep, Parameters.ValBaseIPI_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIPI_Infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcIPI_Infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.PorcIPI_Infep)
                    Else
                        where = New JoinCondition(ColumnNames.PorcIPI_Infep, Parameters.PorcIPI_Infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIPI_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValIPI_infep)) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValIPI_infep)
                    Else
                        where = New JoinCondition(ColumnNames.ValIPI_infep, Parameters.ValIPI_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoXML")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter this tear-off adds to. It is the same object the owning JoinClause
            ''' wraps.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        Public ReadOnly Property Identificador_infep() As JoinCondition
            Get
                ' The condition is cached on this wrapper. A new wrapper from JoinsProxy finds
                ' the same condition again through the dictionary.
                If _Identificador_infep_J Is Nothing Then
                    ' When the dictionary already holds a condition for the column, the tear-off
                    ' returns that one. The value cached here and the dictionary entry are then
                    ' the same object.
                    _Identificador_infep_J = TearOff.Identificador_infep
                End If
                Return _Identificador_infep_J
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_infep() As JoinCondition
            Get
                If _IdentificadorNFe_infep_J Is Nothing Then
                    _IdentificadorNFe_infep_J = TearOff.IdentificadorNFe_infep
                End If
                Return _IdentificadorNFe_infep_J
            End Get
        End Property

        Public ReadOnly Property CodigoProd_infep() As JoinCondition
            Get
                If _CodigoProd_infep_J Is Nothing Then
                    _CodigoProd_infep_J = TearOff.CodigoProd_infep
                End If
                Return _CodigoProd_infep_J
            End Get
        End Property

        Public ReadOnly Property DescrProd_infep() As JoinCondition
            Get
                If _DescrProd_infep_J Is Nothing Then
                    _DescrProd_infep_J = TearOff.DescrProd_infep
                End If
                Return _DescrProd_infep_J
            End Get
        End Property

        Public ReadOnly Property NCM_infep() As JoinCondition
            Get
                If _NCM_infep_J Is Nothing Then
                    _NCM_infep_J = TearOff.NCM_infep
                End If
                Return _NCM_infep_J
            End Get
        End Property

        Public ReadOnly Property CFOP_infep() As JoinCondition
            Get
                If _CFOP_infep_J Is Nothing Then
                    _CFOP_infep_J = TearOff.CFOP_infep
                End If
                Return _CFOP_infep_J
            End Get
        End Property

        Public ReadOnly Property Unid_infep() As JoinCondition
            Get
                If _Unid_infep_J Is Nothing Then
                    _Unid_infep_J = TearOff.Unid_infep
                End If
                Return _Unid_infep_J
            End Get
        End Property

        Public ReadOnly Property Qtde_infep() As JoinCondition
            Get
                If _Qtde_infep_J Is Nothing Then
                    _Qtde_infep_J = TearOff.Qtde_infep
                End If
                Return _Qtde_infep_J
            End Get
        End Property

        Public ReadOnly Property ValUnit_infep() As JoinCondition
            Get
                If _ValUnit_infep_J Is Nothing Then
                    _ValUnit_infep_J = TearOff.ValUnit_infep
                End If
                Return _ValUnit_infep_J
            End Get
        End Property

        Public ReadOnly Property ValTotProd_infep() As JoinCondition
            Get
                If _ValTotProd_infep_J Is Nothing Then
                    _ValTotProd_infep_J = TearOff.ValTotProd_infep
                End If
                Return _ValTotProd_infep_J
            End Get
        End Property

        Public ReadOnly Property CST_infep() As JoinCondition
            Get
                If _CST_infep_J Is Nothing Then
                    _CST_infep_J = TearOff.CST_infep
                End If
                Return _CST_infep_J
            End Get
        End Property

        Public ReadOnly Property CodigoEAN_infep() As JoinCondition
            Get
                If _CodigoEAN_infep_J Is Nothing Then
                    _CodigoEAN_infep_J = TearOff.CodigoEAN_infep
                End If
                Return _CodigoEAN_infep_J
            End Get
        End Property

        Public ReadOnly Property ValBaseICMS_Infep() As JoinCondition
            Get
                If _ValBaseICMS_Infep_J Is Nothing Then
                    _ValBaseICMS_Infep_J = TearOff.ValBaseICMS_Infep
                End If
                Return _ValBaseICMS_Infep_J
            End Get
        End Property

        Public ReadOnly Property PorcICMS_Infep() As JoinCondition
            Get
                If _PorcICMS_Infep_J Is Nothing Then
                    _PorcICMS_Infep_J = TearOff.PorcICMS_Infep
                End If
                Return _PorcICMS_Infep_J
            End Get
        End Property

        Public ReadOnly Property ValICMS_infep() As JoinCondition
            Get
                If _ValICMS_infep_J Is Nothing Then
                    _ValICMS_infep_J = TearOff.ValICMS_infep
                End If
                Return _ValICMS_infep_J
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_infep() As JoinCondition
            Get
                If _ValBaseIPI_infep_J Is Nothing Then
                    _ValBaseIPI_infep_J = TearOff.ValBaseIPI_infep
                End If
                Return _ValBaseIPI_infep_J
            End Get
        End Property

        Public ReadOnly Property PorcIPI_Infep() As JoinCondition
            Get
                If _PorcIPI_Infep_J Is Nothing Then
                    _PorcIPI_Infep_J = TearOff.PorcIPI_Infep
                End If
                Return _PorcIPI_Infep_J
            End Get
        End Property

        Public ReadOnly Property ValIPI_infep() As JoinCondition
            Get
                If _ValIPI_infep_J Is Nothing Then
                    _ValIPI_infep_J = TearOff.ValIPI_infep
                End If
                Return _ValIPI_infep_J
            End Get
        End Property

        ''' <summary>
        ''' The name is passed through unchanged. Nothing here checks it against ColumnNames, so the
        ''' caller spells the joined table's column as the database knows it.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns of the wrapped JoinParameter. Join conditions and the
        ''' per-column caches are left alone.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only a subclass can call it. It empties the shared dictionary and this
        ''' wrapper's own caches. Another JoinClause wrapper for the same alias keeps any condition
        ''' it cached earlier.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Identificador_infep_J = Nothing
            Me._IdentificadorNFe_infep_J = Nothing
            Me._CodigoProd_infep_J = Nothing
            Me._DescrProd_infep_J = Nothing
            Me._NCM_infep_J = Nothing
            Me._CFOP_infep_J = Nothing
            Me._Unid_infep_J = Nothing
            Me._Qtde_infep_J = Nothing
            Me._ValUnit_infep_J = Nothing
            Me._ValTotProd_infep_J = Nothing
            Me._CST_infep_J = Nothing
            Me._CodigoEAN_infep_J = Nothing
            Me._ValBaseICMS_Infep_J = Nothing
            Me._PorcICMS_Infep_J = Nothing
            Me._ValICMS_infep_J = Nothing
            Me._ValBaseIPI_infep_J = Nothing
            Me._PorcIPI_Infep_J = Nothing
            Me._ValIPI_infep_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or finds a condition on a column named by a Parameter rather than by one of the
        ''' fixed properties. The column can be qualified by another join's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim FromColumn As JoinCondition
            Dim FromColumnName As String

            If (FromJoinClause Is Nothing) Then
                ' Replace drops every "@", so "@CodigoProd_infep" gives "CodigoProd_infep".
                FromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source join, the column name is qualified by that join's alias. For
                ' example, alias "NF" and parameter "@IdentificadorNFe_infep" give
                ' "[NF].[IdentificadorNFe_infep]". Without one, the bare name
                ' "IdentificadorNFe_infep" is used.
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The qualified name is the dictionary key, so the same alias and column always
            ' return the same condition. The same column under a different alias gets its own
            ' condition.
            If (Me._joinparameter.JoinConditions.ContainsKey(FromColumnName)) Then
                FromColumn = Me._joinparameter.JoinConditions(FromColumnName)
            Else
                ' Unlike the tear-off conditions, a condition created here carries Nothing in
                ' place of the table name.
                FromColumn = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registered through the JoinParameter, so a later call with the same qualified
                ' name finds this condition in the dictionary.
                Me._joinparameter.AddJoinCondition(FromColumn)
            End If

            ' The Operand argument only applies when the condition is created here. An existing
            ' condition comes back with the operand it already has, so a second call for the same
            ' name with a different operand still returns the first condition unchanged.
            Return FromColumn

        End Function

        ''' <summary>
        ''' Per-wrapper caches. They start as Nothing on each new wrapper and are cleared only by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Identificador_infep_J As JoinCondition = Nothing
        Private _IdentificadorNFe_infep_J As JoinCondition = Nothing
        Private _CodigoProd_infep_J As JoinCondition = Nothing
        Private _DescrProd_infep_J As JoinCondition = Nothing
        Private _NCM_infep_J As JoinCondition = Nothing
        Private _CFOP_infep_J As JoinCondition = Nothing
        Private _Unid_infep_J As JoinCondition = Nothing
        Private _Qtde_infep_J As JoinCondition = Nothing
        Private _ValUnit_infep_J As JoinCondition = Nothing
        Private _ValTotProd_infep_J As JoinCondition = Nothing
        Private _CST_infep_J As JoinCondition = Nothing
        Private _CodigoEAN_infep_J As JoinCondition = Nothing
        Private _ValBaseICMS_Infep_J As JoinCondition = Nothing
        Private _PorcICMS_Infep_J As JoinCondition = Nothing
        Private _ValICMS_infep_J As JoinCondition = Nothing
        Private _ValBaseIPI_infep_J As JoinCondition = Nothing
        Private _PorcIPI_Infep_J As JoinCondition = Nothing
        Private _ValIPI_infep_J As JoinCondition = Nothing

        ''' <summary>
        ''' Built on the first use of TearOff and reused for the life of this wrapper.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The JoinParameter that every property, the result-column methods and AddJoinCondition
        ''' write to.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class

    ''' <summary>
    ''' Extends ListJoinsParameter so that an alias lookup returns a JoinClause with this table's
    ''' column properties instead of the raw JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' An alias that is not registered returns Nothing, so callers must check before use.
        ''' Every call wraps the stored JoinParameter in a new JoinClause. Its per-column caches
        ''' start empty each time, and the dictionary lookup in the tear-off supplies any
        ''' condition already added.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Holding one returned wrapper in a variable lets its per-column cache serve
                    ' repeated reads. Separate lookups each start with an empty cache.
                    Return (New JoinClause(MyBase.Item(JoinedAlias)))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Positions the cursor on a zero-based row index by rewinding and stepping forward. An index
    ''' past either end is clamped to the first or the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Index is zero-based. An index at or past RowCount walks forward RowCount - 1 times
        ' from the first row, which ends on the last row. For example, with RowCount = 5 and
        ' Index = 7, the cursor moves 4 times.
        If Index >= MyBase.RowCount Then

            ' Rewind puts the cursor on the first row before counting, so the result does not
            ' depend on where the cursor was.
            MyBase.Rewind()
            ' With an empty set, any Index of 0 or more lands here and the loop bound is -2, so
            ' the loop runs no times and only the Rewind happens. With one row the bound is -1,
            ' and the cursor also stays on the first row.
            For idx As Integer = 0 To MyBase.RowCount - 2

                MyBase.MoveNext()

            Next
            Exit Sub

        ElseIf Index <= 0 Then

            ' Zero and negative indexes both leave the cursor on the first row. For example,
            ' Index = -1 behaves like Index = 0.
            MyBase.Rewind()
            Exit Sub

        End If

        ' The cursor rewinds and then takes Index steps forward. For example, Index = 2 gives
        ' two MoveNext calls and lands on the third row. The cost grows with Index, because
        ' every call starts again from the first row.
        MyBase.Rewind()

        ' Only an Index from 1 to RowCount - 1 reaches this loop, so the cursor never steps past
        ' the last row.
        For idx As Integer = 0 To Index - 1

            ' Each MoveNext advances one row from the rewound start.
            MyBase.MoveNext()

        Next

    End Sub

    Public ReadOnly Property [Joins]() As JoinsProxy
        Get
            ' The proxy is created and handed to Query.SetJoins only once. Every later access
            ' returns the same proxy, so joins added through it accumulate on this entity's
            ' query.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins


        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Joins is first read. After that, the same proxy has also been handed to
    ''' the query through SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Facilidades para a criação do Pacote de Métodos para os sistemas e terceiros"

#Region "Validação dos dados para DELETE E ALTER"

    ''' <summary>
    ''' Shared by AddNew, Insert and Alter, so all three refuse the same missing columns before
    ''' anything is written.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensNotaFiscalEntProdutoXMLInfo As ItensNotaFiscalEntProdutoXMLInfo)
        Try

            'Validação de preenchimento das Colunas do tipo "NOT NULL" da tabela
            ValidaDadosNotNull(objItensNotaFiscalEntProdutoXMLInfo)

        Catch ex As Exception

            ' Throw without an argument rethrows the same exception and keeps its original
            ' stack trace.
            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Identificador_infep As System.Int32)

    End Sub

#End Region

#Region "Validação do Preenchimento de Colunas Not Null nos Métodos de Inclusão e Alteração dos Dados"

    ''' <summary>
    ''' Collects the names of required string columns that are Nothing and throws once if any are
    ''' missing. The numeric columns and CodigoEAN_infep are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensNotaFiscalEntProdutoXMLInfo As ItensNotaFiscalEntProdutoXMLInfo)

        ' Msg stays empty when every required column is filled. That is the only case that returns
        ' without throwing.
        Dim Msg As String = ""
        Try

            ' Only the six string columns are checked, and only for Nothing. An empty string
            ' passes this check. The numeric columns are value types and cannot be Nothing.
            If objItensNotaFiscalEntProdutoXMLInfo.CodigoProd_infep Is Nothing Then
                ' Names are added in the fixed order of these checks: CodigoProd, DescrProd, NCM,
                ' CFOP, Unid and then CST.
                Msg &= "CodigoProd_infep,"
            End If

            If objItensNotaFiscalEntProdutoXMLInfo.DescrProd_infep Is Nothing Then
                Msg &= "DescrProd_infep,"
            End If

            If objItensNotaFiscalEntProdutoXMLInfo.NCM_infep Is Nothing Then
                Msg &= "NCM_infep,"
            End If

            If objItensNotaFiscalEntProdutoXMLInfo.CFOP_infep Is Nothing Then
                Msg &= "CFOP_infep,"
            End If

            If objItensNotaFiscalEntProdutoXMLInfo.Unid_infep Is Nothing Then
                Msg &= "Unid_infep,"
            End If

            If objItensNotaFiscalEntProdutoXMLInfo.CST_infep Is Nothing Then
                Msg &= "CST_infep,"
            End If

            ' All missing columns are reported in one exception rather than stopping at the
            ' first. The names are comma-joined with a trailing comma; for example, a missing
            ' NCM and CST gives "NCM_infep,CST_infep,". The empty first argument is passed as
            ' it stands.
            If Msg <> "" Then
                ' The exception is raised inside the Try, caught by the handler below and rethrown
                ' unchanged to the caller of ValidaDados.
                Throw New ExceptionValoresInvalidos("", Msg)
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#Region "Métodos para o Preenchimento da Entidade para Aplicações Externas"

    ''' <summary>
    ''' Prepara a Entidade para a inserção ou uma alteração (de acordo com as Constraints do Banco de Dados)
    ''' </summary>
    ''' <param name="objItensNotaFiscalEntProdutoXMLInfo">Objeto que será usado para a inclusão ou alteração do dado na tabela. O conteúdo deve ser previamente carregado.</param>
    Public Overloads Sub AddNew(ByVal objItensNotaFiscalEntProdutoXMLInfo As ItensNotaFiscalEntProdutoXMLInfo)

        Try

            ' Validation runs before any row is added or positioned. A rejected object therefore
            ' leaves the loaded rows and the current position as they were.
            ValidaDados(objItensNotaFiscalEntProdutoXMLInfo)

            ' This works as "insert or overwrite" on the loaded rows. When rows are loaded and
            ' one has the same primary key, that row becomes current and is overwritten below.
            ' When no row matches, or nothing is loaded, a new row is added. Nothing is
            ' written to the database here; the row is only prepared.
            If Me.RowCount <> 0 Then

                ' The match is by primary key, which GetPrimaryKeyFields gives as
                ' Identificador_infep alone. The test below reads a failed search as EOF on the
                ' view.
                MyBase.FindByPrimaryKey(objItensNotaFiscalEntProdutoXMLInfo)

                'Inclusão de um Novo Objeto
                If Me.DefaultView.EOF Then

                    MyBase.AddNew()

                End If

            Else

                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()

            End If

            ' Identificador_infep is never copied from the object. A new row gets its identity
            ' from the database on insert, and a matched row keeps the key it already has.
            Me.IdentificadorNFe_infep = objItensNotaFiscalEntProdutoXMLInfo.IdentificadorNFe_infep

            ' String columns are assigned as they stand. ValidaDadosNotNull has already refused
            ' Nothing in the six required ones, which leaves CodigoEAN_infep as the only string
            ' that can still be null; it gets its own branch below.
            Me.CodigoProd_infep = objItensNotaFiscalEntProdutoXMLInfo.CodigoProd_infep

            Me.DescrProd_infep = objItensNotaFiscalEntProdutoXMLInfo.DescrProd_infep

            Me.NCM_infep = objItensNotaFiscalEntProdutoXMLInfo.NCM_infep

            Me.CFOP_infep = objItensNotaFiscalEntProdutoXMLInfo.CFOP_infep

            Me.Unid_infep = objItensNotaFiscalEntProdutoXMLInfo.Unid_infep

            ' Quantities and money values are copied as given. Nothing here derives the total or
            ' the tax amounts from the other columns, so the caller supplies a consistent set.
            Me.Qtde_infep = objItensNotaFiscalEntProdutoXMLInfo.Qtde_infep

            Me.ValUnit_infep = objItensNotaFiscalEntProdutoXMLInfo.ValUnit_infep

            Me.ValTotProd_infep = objItensNotaFiscalEntProdutoXMLInfo.ValTotProd_infep

            Me.CST_infep = objItensNotaFiscalEntProdutoXMLInfo.CST_infep

            ' CodigoEAN_infep is the only column whose null state is copied across. Every
            ' other column is always written from the object's value.
            If objItensNotaFiscalEntProdutoXMLInfo.IsColumnNull(objItensNotaFiscalEntProdutoXMLInfo.ColumnNames().CodigoEAN_infep) Then
                ' The column name comes from the info object's ColumnNames(). It must be the same
                ' string this class uses for CodigoEAN_infep, because it is passed to this
                ' entity's SetColumnNull.
                MyBase.SetColumnNull(objItensNotaFiscalEntProdutoXMLInfo.ColumnNames().CodigoEAN_infep)
            Else
                Me.CodigoEAN_infep = objItensNotaFiscalEntProdutoXMLInfo.CodigoEAN_infep
            End If

            ' The remaining Double values are assigned with no null check. A Double always holds a
            ' number, so these columns are never set to null by this method.
            Me.ValBaseICMS_Infep = objItensNotaFiscalEntProdutoXMLInfo.ValBaseICMS_Infep

            Me.PorcICMS_Infep = objItensNotaFiscalEntProdutoXMLInfo.PorcICMS_Infep

            Me.ValICMS_infep = objItensNotaFiscalEntProdutoXMLInfo.ValICMS_infep

            Me.ValBaseIPI_infep = objItensNotaFiscalEntProdutoXMLInfo.ValBaseIPI_infep

            Me.PorcIPI_Infep = objItensNotaFiscalEntProdutoXMLInfo.PorcIPI_Infep

            Me.ValIPI_infep = objItensNotaFiscalEntProdutoXMLInfo.ValIPI_infep

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Método que tenta Inserir um objeto na tabela ItensNotaFiscalEntProdutoXML
    ''' </summary>
    ''' <param name="objItensNotaFiscalEntProdutoXMLInfo">Objeto que será inserido.</param>
    ''' <returns>O Identificador_infep do objeto inserido.</returns>
    Public Function Insert(ByVal objItensNotaFiscalEntProdutoXMLInfo As ItensNotaFiscalEntProdutoXMLInfo) As Integer
        ' The returned value is read from the caller's object after MyBase.Insert. It holds
        ' the new identity only if the base insert writes the output key back into that
        ' object. Validation runs first, so a missing required column throws before any SQL is
        ' sent.
        Try

            ValidaDados(objItensNotaFiscalEntProdutoXMLInfo)

            ' The base insert receives the caller's object itself, not a copy made here, which is
            ' why the key can be read from it on the next line.
            MyBase.Insert(objItensNotaFiscalEntProdutoXMLInfo)
            Return objItensNotaFiscalEntProdutoXMLInfo.Identificador_infep

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Método que tenta Alterar um objeto na tabela ItensNotaFiscalEntProdutoXML
    ''' </summary>
    ''' <param name="objItensNotaFiscalEntProdutoXMLInfo">Objeto que será Alterado.</param>
    Public Sub Alter(ByVal objItensNotaFiscalEntProdutoXMLInfo As ItensNotaFiscalEntProdutoXMLInfo)
        ' Validation throws before MyBase.Alter is called, so an object that fails the check
        ' never reaches the database.
        Try

            ValidaDados(objItensNotaFiscalEntProdutoXMLInfo)

            MyBase.Alter(objItensNotaFiscalEntProdutoXMLInfo)


        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Métodos que apagam uma linha da Tabela
    ''' </summary>
    ''' <param name="Identificador_infep">Identificador_infep (Object Key)</param>
    Public Sub Delete(ByVal Identificador_infep As System.Int32)
        ' Only the key is needed to delete. The object built here carries just that value into
        ' the object-based Delete.
        Try

            ValidaDELETE(Identificador_infep)

            ' Only the key is set. Every other property keeps the default of a new info object.
            Dim objItensNotaFiscalEntProdutoXMLInfo As ItensNotaFiscalEntProdutoXMLInfo = New ItensNotaFiscalEntProdutoXMLInfo()
            objItensNotaFiscalEntProdutoXMLInfo.Identificador_infep = Identificador_infep
            ' Overload resolution picks the info-object Delete below, so deleting by key also runs
            ' its removal from the loaded rows.
            Delete(objItensNotaFiscalEntProdutoXMLInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Métodos que apagam uma linha da tabela ItensNotaFiscalEntProdutoXML
    ''' </summary>
    ''' <param name="objItensNotaFiscalEntProdutoXMLInfo">Objeto que será apagado.</param>
    Public Sub Delete(ByVal objItensNotaFiscalEntProdutoXMLInfo As ItensNotaFiscalEntProdutoXMLInfo)

        Dim objChaveInfo As ItensNotaFiscalEntProdutoXMLInfo

        Try

            ValidaDELETE(objItensNotaFiscalEntProdutoXMLInfo.Identificador_infep)

            MyBase.Delete(objItensNotaFiscalEntProdutoXMLInfo)

            ' The database delete has already run through MyBase.Delete. This block keeps the
            ' rows loaded in this entity in step with it, so no reload is needed. When nothing
            ' is loaded, there is no in-memory row to remove and the block is skipped. If
            ' MyBase.Delete throws, the loaded rows are left untouched.
            If MyBase.RowCount <> 0 Then

                'Basicamente, o jeito certo de funcionar no UAU
                'Eu guardo a posição onde estou...
                MyBase.ArmazenarPosicaoEFiltro()

                objChaveInfo = New ItensNotaFiscalEntProdutoXMLInfo()
                ' Only the key is copied into the search object, because FindByPrimaryKey
                ' needs nothing else. The caller's object is not used to position the view.
                objChaveInfo.Identificador_infep = objItensNotaFiscalEntProdutoXMLInfo.Identificador_infep

                ' FindByPrimaryKey moves the current row, which is why the position and filter
                ' were stored before the search.
                MyBase.FindByPrimaryKey(objChaveInfo)

                ' EOF after the search means the key is not among the loaded rows. The database
                ' delete has still happened; only the in-memory removal is skipped.
                If Not Me.DefaultView.EOF Then

                    'Só aqui eu apago, se encontrar o dado que eu quero!
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' The row is removed from the view, and the removal is accepted only for
                    ' the current row. Other rows with pending edits keep their state.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                'Aqui eu volto para onde estava como se não tivesse mexido em nada!
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub
        
#End Region

#Region "Métodos para a Obtenção dos Dados do Objeto e suas Propriedades"

    ''' <summary>
    ''' Preenche um objeto ItensNotaFiscalEntProdutoXMLInfo com os dados da linha atual.
    ''' </summary>
    ''' <returns>O objeto ItensNotaFiscalEntProdutoXMLInfo preenchido.</returns>
    Public Function GetInfoData() As ItensNotaFiscalEntProdutoXMLInfo
        ' A new object is created on every call, and the entity keeps no reference to it. Changes
        ' made to the returned object therefore do not reach the row.
        Dim objItensNotaFiscalEntProdutoXMLInfo As New ItensNotaFiscalEntProdutoXMLInfo()

        ' The object is filled only when there is a current row, that is, when neither BOF nor
        ' EOF is true. With no current row, the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The key is copied here, unlike in AddNew, so an object read this way can be passed
            ' to Delete to remove the same row.
            objItensNotaFiscalEntProdutoXMLInfo.Identificador_infep = Me.Identificador_infep

            objItensNotaFiscalEntProdutoXMLInfo.IdentificadorNFe_infep = Me.IdentificadorNFe_infep

            objItensNotaFiscalEntProdutoXMLInfo.CodigoProd_infep = Me.CodigoProd_infep

            objItensNotaFiscalEntProdutoXMLInfo.DescrProd_infep = Me.DescrProd_infep

            objItensNotaFiscalEntProdutoXMLInfo.NCM_infep = Me.NCM_infep

            objItensNotaFiscalEntProdutoXMLInfo.CFOP_infep = Me.CFOP_infep

            objItensNotaFiscalEntProdutoXMLInfo.Unid_infep = Me.Unid_infep

            objItensNotaFiscalEntProdutoXMLInfo.Qtde_infep = Me.Qtde_infep

            objItensNotaFiscalEntProdutoXMLInfo.ValUnit_infep = Me.ValUnit_infep

            objItensNotaFiscalEntProdutoXMLInfo.ValTotProd_infep = Me.ValTotProd_infep

            objItensNotaFiscalEntProdutoXMLInfo.CST_infep = Me.CST_infep

            ' When CodigoEAN_infep is null in the row, the returned object's CodigoEAN_infep
            ' is not assigned and keeps its default.
            If Not MyBase.IsColumnNull("CodigoEAN_infep") Then
                ' The literal matches ColumnNames.CodigoEAN_infep, so renaming the column means
                ' changing both.
                objItensNotaFiscalEntProdutoXMLInfo.CodigoEAN_infep = Me.CodigoEAN_infep
            End If

            objItensNotaFiscalEntProdutoXMLInfo.ValBaseICMS_Infep = Me.ValBaseICMS_Infep

            objItensNotaFiscalEntProdutoXMLInfo.PorcICMS_Infep = Me.PorcICMS_Infep

            objItensNotaFiscalEntProdutoXMLInfo.ValICMS_infep = Me.ValICMS_infep

            objItensNotaFiscalEntProdutoXMLInfo.ValBaseIPI_infep = Me.ValBaseIPI_infep

            objItensNotaFiscalEntProdutoXMLInfo.PorcIPI_Infep = Me.PorcIPI_Infep

            objItensNotaFiscalEntProdutoXMLInfo.ValIPI_infep = Me.ValIPI_infep

        End If

        ' Callers always receive an object, never Nothing, so testing for Nothing does not detect
        ' a missing row.
        Return objItensNotaFiscalEntProdutoXMLInfo

    End Function

#End Region

#End Region

End Class
