' Maps the rows of the NotaFiscalTotalProduto table to typed properties on top of the
' SqlClientEntity base class. The constructor stores the table name in QuerySource, which both
' load methods read when they build their SELECT text. Rows are fetched either all at once or by
' the two-part key of Empresa_nftp and NumNf_nftp, and the base class receives the query text with
' a parameter dictionary. Every accessor passes the shared fields object and its column name to
' GetField, then reads or writes the value through the base getter or setter for its type. The s_
' properties add a string view in which an empty string stands for a database null.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalProduto
	Inherits SqlClientEntity

        ''' <summary>
        ''' Shared by every typed accessor and every s_ getter: each passes this object's member for
        ''' its column, together with the column name, to GetField. It is created once per entity
        ''' instance, when the instance is constructed.
        ''' </summary>
        Private fields As MyFields = New MyFields()
        Private _whereClause As WhereClause = Nothing
        Private _aggregateClause As AggregateClause = Nothing
        Private _joins As JoinsProxy = Nothing
        ''' <summary>
        ''' Starts as Nothing and stays that way until ColumnNamesCOM is first called.
        ''' </summary>
        Private _columnNamesCOM As NotaFiscalTotalProdutoColumnNames

        ''' <summary>
        ''' QuerySource must be set before either load method runs, because both build their SELECT
        ''' text from it; a subclass constructor that changes it would redirect every query.
        ''' </summary>
        Public Sub New()
            Me.QuerySource = "NotaFiscalTotalProduto"
        End Sub

        ''' <summary>
        ''' Only forwards to the base AddNew and sets no column values here, so a new row holds
        ''' whatever the base class gives it until the properties below are assigned.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

        ''' <summary>
        ''' Builds the text SELECT * FROM NotaFiscalTotalProduto with no WHERE clause and passes a
        ''' Nothing dictionary, so no parameters are bound. The Boolean returned is whatever the
        ''' base LoadFromSql returns. Here the table name is not wrapped in brackets, while
        ''' LoadByPrimaryKey wraps it.
        ''' </summary>
        Public Function LoadAll() As Boolean
            Dim parameters As ListDictionary = Nothing
            Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
        End Function

        ''' <summary>
        ''' The key has two parts, so both values are needed; the parameter types Short and Integer
        ''' match the Int16 and Int32 types of the Empresa_nftp and NumNf_nftp properties.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nftp As Short, ByVal NumNf_nftp As Integer) As Boolean
            ' The same dictionary is used twice: first to build the declaration text, then as the
            ' parameter set handed to LoadFromSql, so the names and values in both places always
            ' agree.
            Dim parameters As ListDictionary = New ListDictionary()
            Dim wherePK As String = ""
            ' The keys come from the Parameters members of this class rather than from literal
            ' strings, so the parameter names stay tied to those members if they change.
            parameters.Add(_NotaFiscalTotalProduto.Parameters.Empresa_nftp, Empresa_nftp)
            parameters.Add(_NotaFiscalTotalProduto.Parameters.NumNf_nftp, NumNf_nftp)
            ' Whatever text the helper builds from the two parameters is placed ahead of the
            ' SELECT, so the final command runs that text first and the query after it.
            Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
            ' wherePK is still the empty string when this line runs, so the text now ends with
            ' "WHERE " and nothing after it. The real condition is read on the next line and
            ' joined on in the Return.
            query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
            ' The key condition comes from the base class. It is appended after the WHERE that was
            ' already written; moving this line or dropping it from the Return would leave the
            ' query ending in a bare WHERE.
            wherePK = MyBase.GetWherePrimaryKey()
            Return MyBase.LoadFromSql(query & wherePK, parameters, CommandTypeEnum.adCmdText)
        End Function

        ''' <summary>
        ''' Creates the NotaFiscalTotalProductoColumnNames object on the first call and keeps it in
        ''' _columnNamesCOM. Every later call on the same entity returns that same instance instead
        ''' of making a new one.
        ''' </summary>
        Public Function ColumnNamesCOM() As NotaFiscalTotalProdutoColumnNames
            If _columnNamesCOM Is Nothing Then
                _columnNamesCOM = New NotaFiscalTotalProdutoColumnNames()
            End If
            Return _columnNamesCOM
        End Function

#Region "Accessors"

#Region "Empresa_nftp"
        ''' <summary>
        ''' First part of the primary key, typed Int16 to match the Short parameter of
        ''' LoadByPrimaryKey; it is read through GetShort and written through SetShort.
        ''' </summary>
        Public Overridable Property [Empresa_nftp] As Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nftp, "Empresa_nftp"))
            End Get
            Set(ByVal Value As Int16)
                ' Writing goes through GetField with the same fields member and column name as the
                ' getter, so both sides resolve to the same column.
                MyBase.SetShort(MyBase.GetField(fields.Empresa_nftp, "Empresa_nftp"), Value)
            End Set
        End Property
#End Region

#Region "NumNf_nftp"
        ''' <summary>
        ''' Second part of the primary key, typed Int32 to match the Integer parameter of
        ''' LoadByPrimaryKey; it is read and written through GetInteger and SetInteger.
        ''' </summary>
        Public Overridable Property [NumNf_nftp] As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumNf_nftp, "NumNf_nftp"))
            End Get
            Set(ByVal Value As Int32)
                MyBase.SetInteger(MyBase.GetField(fields.NumNf_nftp, "NumNf_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValTotProd_nftp"
        ''' <summary>
        ''' Double columns like this one are read through GetDouble and written through SetDouble.
        ''' No rounding or range check happens in this class, so any Double value is passed to the
        ''' base unchanged.
        ''' </summary>
        Public Overridable Property [ValTotProd_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValTotProd_nftp, "ValTotProd_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValTotProd_nftp, "ValTotProd_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValBaseIcms_nftp"
        ''' <summary>
        ''' Same Double pattern as ValTotProd_nftp; only the fields member and the column name
        ''' differ.
        ''' </summary>
        Public Overridable Property [ValBaseIcms_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIcms_nftp, "ValBaseIcms_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValBaseIcms_nftp, "ValBaseIcms_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValIcms_nftp"
        Public Overridable Property [ValIcms_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValIcms_nftp, "ValIcms_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValIcms_nftp, "ValIcms_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValBaseIcmsSub_nftp"
        Public Overridable Property [ValBaseIcmsSub_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIcmsSub_nftp, "ValBaseIcmsSub_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValBaseIcmsSub_nftp, "ValBaseIcmsSub_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValIcmsSub_nftp"
        Public Overridable Property [ValIcmsSub_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValIcmsSub_nftp, "ValIcmsSub_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValIcmsSub_nftp, "ValIcmsSub_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValFrete_nftp"
        ''' <summary>
        ''' Same Double pattern. If a column is renamed, both the fields member and the literal
        ''' column name must change together in the getter and in the setter.
        ''' </summary>
        Public Overridable Property [ValFrete_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValFrete_nftp, "ValFrete_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValFrete_nftp, "ValFrete_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValSeguro_nftp"
        Public Overridable Property [ValSeguro_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValSeguro_nftp, "ValSeguro_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValSeguro_nftp, "ValSeguro_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValDespAcess_nftp"
        Public Overridable Property [ValDespAcess_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValDespAcess_nftp, "ValDespAcess_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValDespAcess_nftp, "ValDespAcess_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValIpi_nftp"
        Public Overridable Property [ValIpi_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValIpi_nftp, "ValIpi_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValIpi_nftp, "ValIpi_nftp"), Value)
            End Set
        End Property
#End Region

#Region "SomaTotNFIcmsSub_nftp"
        ''' <summary>
        ''' Boolean columns like this one use GetBoolean and SetBoolean; they have no s_ string form
        ''' in this class.
        ''' </summary>
        Public Overridable Property [SomaTotNFIcmsSub_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.SomaTotNFIcmsSub_nftp, "SomaTotNFIcmsSub_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.SomaTotNFIcmsSub_nftp, "SomaTotNFIcmsSub_nftp"), Value)
            End Set
        End Property
#End Region

#Region "IncideIcmsFrete_nftp"
        ''' <summary>
        ''' Same Boolean pattern as SomaTotNFIcmsSub_nftp, reading and writing its own column.
        ''' </summary>
        Public Overridable Property [IncideIcmsFrete_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIcmsFrete_nftp, "IncideIcmsFrete_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.IncideIcmsFrete_nftp, "IncideIcmsFrete_nftp"), Value)
            End Set
        End Property
#End Region

#Region "SomaTotNfFrete_nftp"
        Public Overridable Property [SomaTotNfFrete_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.SomaTotNfFrete_nftp, "SomaTotNfFrete_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.SomaTotNfFrete_nftp, "SomaTotNfFrete_nftp"), Value)
            End Set
        End Property
#End Region

#Region "IncideIcmsSeguro_nftp"
        Public Overridable Property [IncideIcmsSeguro_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIcmsSeguro_nftp, "IncideIcmsSeguro_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.IncideIcmsSeguro_nftp, "IncideIcmsSeguro_nftp"), Value)
            End Set
        End Property
#End Region

#Region "SomaTotNfSeguro_nftp"
        Public Overridable Property [SomaTotNfSeguro_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.SomaTotNfSeguro_nftp, "SomaTotNfSeguro_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.SomaTotNfSeguro_nftp, "SomaTotNfSeguro_nftp"), Value)
            End Set
        End Property
#End Region

#Region "IncideIcmsDespAcess_nftp"
        Public Overridable Property [IncideIcmsDespAcess_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIcmsDespAcess_nftp, "IncideIcmsDespAcess_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.IncideIcmsDespAcess_nftp, "IncideIcmsDespAcess_nftp"), Value)
            End Set
        End Property
#End Region

#Region "SomaTotNfDespAcess_nftp"
        Public Overridable Property [SomaTotNfDespAcess_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.SomaTotNfDespAcess_nftp, "SomaTotNfDespAcess_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.SomaTotNfDespAcess_nftp, "SomaTotNfDespAcess_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValDesconto_nftp"
        ''' <summary>
        ''' Back to the Double pattern, read and written through GetDouble and SetDouble.
        ''' </summary>
        Public Overridable Property [ValDesconto_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_nftp, "ValDesconto_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_nftp, "ValDesconto_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValBaseIPI_nftp"
        Public Overridable Property [ValBaseIPI_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIPI_nftp, "ValBaseIPI_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValBaseIPI_nftp, "ValBaseIPI_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValBasePisDebito_nftp"
        Public Overridable Property [ValBasePisDebito_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValBasePisDebito_nftp, "ValBasePisDebito_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValBasePisDebito_nftp, "ValBasePisDebito_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValPisDebito_nftp"
        Public Overridable Property [ValPisDebito_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValPisDebito_nftp, "ValPisDebito_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValPisDebito_nftp, "ValPisDebito_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValBaseCofinsDebito_nftp"
        Public Overridable Property [ValBaseCofinsDebito_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCofinsDebito_nftp, "ValBaseCofinsDebito_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValBaseCofinsDebito_nftp, "ValBaseCofinsDebito_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValCofinsDebito_nftp"
        Public Overridable Property [ValCofinsDebito_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValCofinsDebito_nftp, "ValCofinsDebito_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValCofinsDebito_nftp, "ValCofinsDebito_nftp"), Value)
            End Set
        End Property
#End Region

#Region "IncideIPIFrete_nftp"
        ''' <summary>
        ''' Same Boolean pattern as the earlier flag properties, mapped to the IncideIPIFrete_nftp
        ''' column.
        ''' </summary>
        Public Overridable Property [IncideIPIFrete_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIPIFrete_nftp, "IncideIPIFrete_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.IncideIPIFrete_nftp, "IncideIPIFrete_nftp"), Value)
            End Set
        End Property
#End Region

#Region "IncideIPISeguro_nftp"
        Public Overridable Property [IncideIPISeguro_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIPISeguro_nftp, "IncideIPISeguro_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.IncideIPISeguro_nftp, "IncideIPISeguro_nftp"), Value)
            End Set
        End Property
#End Region

#Region "IncideIPIDespAcess_nftp"
        Public Overridable Property [IncideIPIDespAcess_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIPIDespAcess_nftp, "IncideIPIDespAcess_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.IncideIPIDespAcess_nftp, "IncideIPIDespAcess_nftp"), Value)
            End Set
        End Property
#End Region

#Region "IncideIPIDesconto_nftp"
        Public Overridable Property [IncideIPIDesconto_nftp] As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIPIDesconto_nftp, "IncideIPIDesconto_nftp"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.IncideIPIDesconto_nftp, "IncideIPIDesconto_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValICMSUFDest_nftp"
        ''' <summary>
        ''' Same Double pattern; the name in the GetField call must match the column name in the
        ''' table exactly.
        ''' </summary>
        Public Overridable Property [ValICMSUFDest_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValICMSUFDest_nftp, "ValICMSUFDest_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValICMSUFDest_nftp, "ValICMSUFDest_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValICMSDiferido_nftp"
        Public Overridable Property [ValICMSDiferido_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValICMSDiferido_nftp, "ValICMSDiferido_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValICMSDiferido_nftp, "ValICMSDiferido_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValCMSDesonerado_nftp"
        ''' <summary>
        ''' The property name, the fields member and the column string here all use the same
        ''' spelling, so renaming any one of them means renaming all three together.
        ''' </summary>
        Public Overridable Property [ValCMSDesonerado_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValCMSDesonerado_nftp, "ValCMSDesonerado_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValCMSDesonerado_nftp, "ValCMSDesonerado_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValBaseCBSIBS_nftp"
        ''' <summary>
        ''' Same Double pattern, continued for the ValBaseCBSIBS_nftp column.
        ''' </summary>
        Public Overridable Property [ValBaseCBSIBS_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCBSIBS_nftp, "ValBaseCBSIBS_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValBaseCBSIBS_nftp, "ValBaseCBSIBS_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValCBS_nftp"
        Public Overridable Property [ValCBS_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValCBS_nftp, "ValCBS_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValCBS_nftp, "ValCBS_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValIBSUF_nftp"
        Public Overridable Property [ValIBSUF_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValIBSUF_nftp, "ValIBSUF_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValIBSUF_nftp, "ValIBSUF_nftp"), Value)
            End Set
        End Property
#End Region

#Region "ValIBSMunicipio_nftp"
        ''' <summary>
        ''' Last typed accessor, again a Double read and written through GetDouble and SetDouble.
        ''' </summary>
        Public Overridable Property [ValIBSMunicipio_nftp] As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.ValIBSMunicipio_nftp, "ValIBSMunicipio_nftp"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValIBSMunicipio_nftp, "ValIBSMunicipio_nftp"), Value)
            End Set
        End Property
#End Region


#End Region	' Accessors

#Region "String Property Definitions "

#Region "s_Empresa_nftp"
        ''' <summary>
        ''' String view of Empresa_nftp, where a null column shows as String.Empty and an empty
        ''' string written back makes the column null again. The round trip null to "" to null
        ''' therefore keeps the value null.
        ''' </summary>
        Public Overridable Property [s_Empresa_nftp] As String
            Get
                ' The null check comes before GetField and GetShortAsString, so a null column
                ' never reaches the Short conversion.
                If Me.IsColumnNull("Empresa_nftp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_nftp, "Empresa_nftp"))
                End If
            End Get
            Set(ByVal Value As String)
                ' The VB = operator treats Nothing as equal to String.Empty, so assigning either
                ' one makes the column null.
                If String.Empty = value Then
                    Me.SetColumnNull("Empresa_nftp")
                Else
                    ' Any other text is converted by SetShortAsString, and the result is written
                    ' through the typed Empresa_nftp setter, so it is stored by the same SetShort
                    ' call as a direct assignment. For example, "12" reaches the column as the
                    ' Short 12.
                    Me.Empresa_nftp = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property
#End Region

#Region "s_NumNf_nftp"
        ''' <summary>
        ''' String view of the second key part, with the same null and empty-string rules as
        ''' s_Empresa_nftp but converting through Integer.
        ''' </summary>
        Public Overridable Property [s_NumNf_nftp] As String
            Get
                If Me.IsColumnNull("NumNf_nftp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNf_nftp, "NumNf_nftp"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("NumNf_nftp")
                Else
                    ' For example, "4501" goes through SetIntegerAsString and then into the
                    ' NumNf_nftp setter, so it reaches SetInteger as 4501.
                    Me.NumNf_nftp = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property
#End Region

#Region "s_ValTotProd_nftp"
        ''' <summary>
        ''' String view of a Double column. The getter formats the value through GetDoubleAsString,
        ''' and the setter parses through SetDoubleAsString, unless the text is empty.
        ''' </summary>
        Public Overridable Property [s_ValTotProd_nftp] As String
            Get
                If Me.IsColumnNull("ValTotProd_nftp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotProd_nftp, "ValTotProd_nftp"))
                End If
            End Get
            Set(ByVal Value As String)
                ' A zero and a null are different here: "0" stores the Double 0 through the typed
                ' setter, while "" makes the column null.
                If String.Empty = value Then
                    Me.SetColumnNull("ValTotProd_nftp")
                Else
                    Me.ValTotProd_nftp = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property
#End Region

#Region "s_ValBaseIcms_nftp"
        ''' <summary>
        ''' Same Double string pattern as s_ValTotProd_nftp, tied to the ValBaseIcms_nftp column.
        ''' </summary>
        Public Overridable Property [s_ValBaseIcms_nftp] As String
            Get
                If Me.IsColumnNull("ValBaseIcms_nftp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseIcms_nftp, "ValBaseIcms_nftp"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("ValBaseIcms_nftp")
                Else
                    Me.ValBaseIcms_nftp = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property
#End Region

#Region "s_ValIcms_nftp"
        ''' <summary>
        ''' Same Double string pattern, tied to the ValIcms_nftp column; a null column reads back as
        ''' String.Empty.
        ''' </summary>
        Public Overridable Property [s_ValIcms_nftp] As String
            Get
                If Me.IsColumnNull("ValIcms_nftp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValIcms_nftp, "ValIcms_nftp"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("ValIcms_nftp")
                Else
                    Me.ValIcms_nftp = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property
#End Region

#Region "s_ValBaseIcmsSub_nftp"
        ''' <summary>
        ''' Same Double string pattern, tied to the ValBaseIcmsSub_nftp column; any text other than
        ''' "" or Nothing is stored through the typed ValBaseIcmsSub_nftp setter.
        ''' </summary>
        Public Overridable Property [s_ValBaseIcmsSub_nftp] As String
            Get
                If Me.IsColumnNull("ValBaseIcmsSub_nftp") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseIcmsSub_nftp, "ValBaseIcmsSub_nftp"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("ValBaseIcmsSub_nftp")
                Else
                    Me.ValBaseIcmsSub_nftp = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property
#End Region

#End Region	' String Property Definitions

    End Class
