' Maps the AcordoCorporativoInsumos table onto an ADO-backed entity whose sixteen columns are read
' and written through typed properties and matching s_ string properties. Rows are loaded with
' plain SELECT text. The insert and update commands share one ordered parameter list, and the
' delete command uses only the key. The public AddNew, Insert, Alter and Delete methods take an
' AcordoCorporativoInsumosInfo, run the not-null checks, and then pass the work to the base
' SqlClientEntity; GetInfoData copies the current row back into a new info object. Filtering,
' aggregation and joins go through nested builders that are created lazily for each entity and
' register their parameters on the base Query. QuerySource, set in the constructor, is the table
' name used by every statement and builder, and the order in which CreateParameters appends
' parameters is what lines the INSERT placeholders up with their values.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Text

''' <summary>
''' Declared MustInherit, so it is only used through a derived class.
''' </summary>
Public MustInherit Class _AcordoCorporativoInsumos
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Private holder with one UAUADODB.Field slot per column, created with the entity. Every typed
	''' and s_ property passes its own slot, together with the column name, to GetField.
	''' </summary>
	Private fields As _AcordoCorporativoInsumos.MyFields = New _AcordoCorporativoInsumos.MyFields 

	''' <summary>
	''' Created on the first read of Where and reused afterwards, so the WhereParameter objects
	''' cached inside it outlive a single query until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As _AcordoCorporativoInsumos.WhereClause = Nothing

    ''' <summary>
    ''' Created on the first read of Aggregate. Like the where builder, it keeps its parameters
    ''' cached until AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As _AcordoCorporativoInsumos.AggregateClause = Nothing

    ''' <summary>
    ''' Stays Nothing until Joins is first read; at that point it is created and registered with the
    ''' base Query once for this entity.
    ''' </summary>
    Private _joins As _AcordoCorporativoInsumos.JoinsProxy = Nothing


    Public Sub New()

        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and every where parameter the builders register, so it has to be set before any
        ' of those run.
        Me.QuerySource = "AcordoCorporativoInsumos"

    End Sub


#Region "AddNew"
    ''' <summary>
    ''' Adds nothing to the base behaviour; the overload below that takes an info object is the one
    ''' that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()
    End Sub
#End Region

    ''' <summary>
    ''' Loads every row of the table. No parameters are needed, so the list passed on is Nothing,
    ''' and the Boolean result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim paramList As ListDictionary = Nothing

        ' No filter is applied, so every row of the table becomes part of the entity's rowset.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    Public Overridable Function LoadByPrimaryKey(ByVal Num_aci As Integer) As Boolean

        ' paramList receives only the key below, and strWhere stays empty until after the SELECT
        ' text is built.
        Dim paramList As ListDictionary = New ListDictionary
        Dim strWhere As String = ""


		' The key value is added under the Num_aci parameter, and this same list goes to
		' LoadFromSql, so the value travels with the statement text.
		paramList.Add(_AcordoCorporativoInsumos.Parameters.Num_aci, Num_aci)

		Dim _params As String
		' The declaration text is produced from the list, which at this point holds only Num_aci.
		_params = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

        ' strWhere is still empty here, so the text ends in "WHERE " with nothing after it, and
        ' the key condition is attached only at the return. Assigning strWhere before this
        ' statement would put the condition into the text twice.
        _params += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

        strWhere = MyBase.GetWherePrimaryKey()

		' The final text is the declaration, then SELECT ... WHERE, then the key condition, run as
		' adCmdText with paramList supplying the Num_aci value.
		Return MyBase.LoadFromSql(_params + strWhere, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Cache for ColumnNamesCOM; it is Nothing until the first call.
    ''' </summary>
    Private ag As AcordoCorporativoInsumosColumnNames
    ''' <summary>
    ''' Returns one AcordoCorporativoInsumosColumnNames per entity, building it on the first call;
    ''' later calls hand back the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcordoCorporativoInsumosColumnNames
        If (ag Is Nothing) Then
            ag = New AcordoCorporativoInsumosColumnNames()
        End If
        Return ag
    End Function

    ''' <summary>
    ''' Each typed property resolves its column with GetField, passing this entity's MyFields slot
    ''' and the column name, and converts through the base Get/Set pair for its type. The getter
    ''' does not check for null; the s_ variant below checks IsColumnNull first.
    ''' </summary>
    Public Overridable Property Num_aci() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.Num_aci, "Num_aci"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.Num_aci, "Num_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumAc_aci is a plain Integer column. AddNew(info) copies it without a null test, and
    ''' ValidaDadosNotNull has no rule for it.
    ''' </summary>
    Public Overridable Property NumAc_aci() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumAc_aci, "NumAc_aci"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.NumAc_aci, "NumAc_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. ValidaDadosNotNull rejects only Nothing
    ''' for this column, so an empty string can still reach SetString through AddNew(info).
    ''' </summary>
    Public Overridable Property CodIns_aci() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.CodIns_aci, "CodIns_aci"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.CodIns_aci, "CodIns_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Preco_aci and the other Double columns use GetDouble and SetDouble. Their parameters are
    ''' built with DataTypeEnum.adDouble rather than a SqlDbType value.
    ''' </summary>
    Public Overridable Property Preco_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.Preco_aci, "Preco_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.Preco_aci, "Preco_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DiasEntrega_aci is an Integer that both AddNew(info) and GetInfoData copy without a null
    ''' test.
    ''' </summary>
    Public Overridable Property DiasEntrega_aci() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.DiasEntrega_aci, "DiasEntrega_aci"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.DiasEntrega_aci, "DiasEntrega_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' QtdeMinima_aci is the first of nine columns that AddNew(info) and GetInfoData treat as
    ''' nullable; they write or skip null instead of copying a value.
    ''' </summary>
    Public Overridable Property QtdeMinima_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.QtdeMinima_aci, "QtdeMinima_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.QtdeMinima_aci, "QtdeMinima_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TipoFrete_aci is the only Byte column and pairs with the TinyInt parameter, so a value has
    ''' to fit a Byte (0 to 255) before it can be assigned.
    ''' </summary>
    Public Overridable Property TipoFrete_aci() As Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.TipoFrete_aci, "TipoFrete_aci"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.GetField(fields.TipoFrete_aci, "TipoFrete_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Observacao_aci is nullable in the info round trip: AddNew(info) writes null when the info
    ''' marks it null, and GetInfoData skips it when the row holds null.
    ''' </summary>
    Public Overridable Property Observacao_aci() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Observacao_aci, "Observacao_aci"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.Observacao_aci, "Observacao_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Unid_aci is copied without a null test by AddNew(info) and GetInfoData, and
    ''' ValidaDadosNotNull rejects an info whose Unid_aci is Nothing.
    ''' </summary>
    Public Overridable Property Unid_aci() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Unid_aci, "Unid_aci"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.Unid_aci, "Unid_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Multiplo_aci follows the nullable pattern, so a null on the info becomes SetColumnNull on
    ''' the row.
    ''' </summary>
    Public Overridable Property Multiplo_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.Multiplo_aci, "Multiplo_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.Multiplo_aci, "Multiplo_aci"), Value)
        End Set
    End Property

    Public Overridable Property PorcIPI_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.PorcIPI_aci, "PorcIPI_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.PorcIPI_aci, "PorcIPI_aci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValorIPI_aci, like the other IPI and ICMS columns, is nullable in the info round trip but is
    ''' read here without a null check.
    ''' </summary>
    Public Overridable Property ValorIPI_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorIPI_aci, "ValorIPI_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.ValorIPI_aci, "ValorIPI_aci"), Value)
        End Set
    End Property

    Public Overridable Property PorcICMS_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.PorcICMS_aci, "PorcICMS_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.PorcICMS_aci, "PorcICMS_aci"), Value)
        End Set
    End Property

    Public Overridable Property ValorICMS_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorICMS_aci, "ValorICMS_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.ValorICMS_aci, "ValorICMS_aci"), Value)
        End Set
    End Property

    Public Overridable Property PorcDifICMS_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.PorcDifICMS_aci, "PorcDifICMS_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.PorcDifICMS_aci, "PorcDifICMS_aci"), Value)
        End Set
    End Property

    Public Overridable Property ValorDifICMS_aci() As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorDifICMS_aci, "ValorDifICMS_aci"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.GetField(fields.ValorDifICMS_aci, "ValorDifICMS_aci"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Num_aci. A null column reads as String.Empty, and assigning String.Empty
    ''' stores null. VB string equality treats Nothing as equal to an empty string, so assigning
    ''' Nothing also stores null. Any other text is parsed by SetIntegerAsString and then written
    ''' through the typed Num_aci setter, taking the same path as a direct integer assignment.
    ''' </summary>
    Public Overridable Property s_Num_aci() As String
        Get
            ' IsColumnNull is checked by the literal column name before any conversion, so a null
            ' never reaches GetIntegerAsString.
            If Me.IsColumnNull("Num_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_aci, "Num_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Num_aci")
            Else
                Me.Num_aci = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAc_aci() As String
        Get
            If Me.IsColumnNull("NumAc_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumAc_aci, "NumAc_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumAc_aci")
            Else
                Me.NumAc_aci = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The empty-means-null rule also applies to string columns, so an empty CodIns_aci cannot be
    ''' stored through this property: String.Empty becomes null before SetStringAsString is reached.
    ''' </summary>
    Public Overridable Property s_CodIns_aci() As String
        Get
            If Me.IsColumnNull("CodIns_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CodIns_aci, "CodIns_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodIns_aci")
            Else
                Me.CodIns_aci = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example, assigning "" makes Preco_aci null, while "12.5" goes through SetDoubleAsString
    ''' and then the Preco_aci setter. Reading back a null Preco_aci gives "", not "0".
    ''' </summary>
    Public Overridable Property s_Preco_aci() As String
        Get
            If Me.IsColumnNull("Preco_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.Preco_aci, "Preco_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Preco_aci")
            Else
                Me.Preco_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasEntrega_aci() As String
        Get
            If Me.IsColumnNull("DiasEntrega_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.DiasEntrega_aci, "DiasEntrega_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DiasEntrega_aci")
            Else
                Me.DiasEntrega_aci = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeMinima_aci() As String
        Get
            If Me.IsColumnNull("QtdeMinima_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.QtdeMinima_aci, "QtdeMinima_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeMinima_aci")
            Else
                Me.QtdeMinima_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' TipoFrete_aci text is parsed by SetByteAsString and then assigned to the Byte property, so
    ''' the parsed value has to be a Byte.
    ''' </summary>
    Public Overridable Property s_TipoFrete_aci() As String
        Get
            If Me.IsColumnNull("TipoFrete_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.TipoFrete_aci, "TipoFrete_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoFrete_aci")
            Else
                Me.TipoFrete_aci = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_aci() As String
        Get
            If Me.IsColumnNull("Observacao_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Observacao_aci, "Observacao_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Observacao_aci")
            Else
                Me.Observacao_aci = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Unid_aci() As String
        Get
            If Me.IsColumnNull("Unid_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Unid_aci, "Unid_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Unid_aci")
            Else
                Me.Unid_aci = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Multiplo_aci() As String
        Get
            If Me.IsColumnNull("Multiplo_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.Multiplo_aci, "Multiplo_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Multiplo_aci")
            Else
                Me.Multiplo_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcIPI_aci() As String
        Get
            If Me.IsColumnNull("PorcIPI_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcIPI_aci, "PorcIPI_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcIPI_aci")
            Else
                Me.PorcIPI_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorIPI_aci() As String
        Get
            If Me.IsColumnNull("ValorIPI_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorIPI_aci, "ValorIPI_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorIPI_aci")
            Else
                Me.ValorIPI_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcICMS_aci() As String
        Get
            If Me.IsColumnNull("PorcICMS_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcICMS_aci, "PorcICMS_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcICMS_aci")
            Else
                Me.PorcICMS_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorICMS_aci() As String
        Get
            If Me.IsColumnNull("ValorICMS_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorICMS_aci, "ValorICMS_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorICMS_aci")
            Else
                Me.ValorICMS_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcDifICMS_aci() As String
        Get
            If Me.IsColumnNull("PorcDifICMS_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcDifICMS_aci, "PorcDifICMS_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcDifICMS_aci")
            Else
                Me.PorcDifICMS_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDifICMS_aci() As String
        Get
            If Me.IsColumnNull("ValorDifICMS_aci") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorDifICMS_aci, "ValorDifICMS_aci"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorDifICMS_aci")
            Else
                Me.ValorDifICMS_aci = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Clausula where para tabela "AcordoCorporativoInsumos"
    ''' </summary>    
    Public ReadOnly Property Where() As _AcordoCorporativoInsumos.WhereClause
        Get
            ' The first read creates the builder bound to this entity, and every later read
            ' returns the same object. That reuse is what lets its per-column caches avoid
            ' registering a column twice.
            If _whereClause Is Nothing Then
                _whereClause = New _AcordoCorporativoInsumos.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Clausula Aggregate para tabela "AcordoCorporativoInsumos"
    ''' </summary>    
    Public ReadOnly Property Aggregate() As _AcordoCorporativoInsumos.AggregateClause
        Get
            ' Same lazy pattern as Where; the builder keeps its aggregate parameters cached until
            ' AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _AcordoCorporativoInsumos.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the INSERT for a new row. Every column except Num_aci is listed with a "?"
    ''' placeholder. Num_aci becomes an output parameter filled by SELECT ? = SCOPE_IDENTITY() after
    ''' the insert, so the identity value generated for the row is written back through the command.
    ''' </summary>
    Protected Overloads Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim sqlFields As StringBuilder = New StringBuilder()
        Dim sqlValues As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends all sixteen parameters with Num_aci last, and both the loop
        ' below and the trailing placeholder depend on that order.
        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter

        ' Parameter names carry an @ prefix, which is stripped to get the column name. Each column
        ' adds a bracketed name and a "?", each followed by a comma; with fifteen non-key
        ' parameters, sqlValues ends as fifteen "?," pairs, 30 characters.
        For Each p In cmd.Parameters
            ' Num_aci is skipped because it is the identity column, so it gets no value in the
            ' VALUES list.
            If p.Name <> _AcordoCorporativoInsumos.Parameters.Num_aci.Name Then
                sqlFields.Append("[")
                sqlFields.Append(p.Name.Replace("@", ""))
                sqlFields.Append("],")
                sqlValues.Append("?,")
            End If
        Next

        Dim pK As UAUADODB.Parameter

        pK = New ParameterClass()
        pK = cmd.Parameters.Item(_AcordoCorporativoInsumos.Parameters.Num_aci.Name)
        ' Making the key an output parameter lets the value selected from SCOPE_IDENTITY() come
        ' back through the command. Because Num_aci was appended last, it binds to the last "?" in
        ' the text, after the fifteen in VALUES.
        pK.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the final comma of each list; a 30-character sqlValues
        ' becomes 29 characters ending in "?". The lists are not empty because CreateParameters
        ' adds fifteen non-key parameters. The fourth format argument is a literal "?", the output
        ' placeholder.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' The update text comes from the base GetSQLUpdate, which receives the same sixteen parameters
    ''' in the same order as the insert, with Num_aci last.
    ''' </summary>
    Protected Overloads Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        Me.CreateParameters(cmd)
        
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)        
        Return cmd
    End Function

    ''' <summary>
    ''' A delete needs only the key, so Num_aci is the single parameter. The text is the declaration
    ''' from CriaDeclaracaoParametros followed by DELETE ... WHERE with the base primary-key
    ''' condition, the same shape LoadByPrimaryKey uses for its SELECT.
    ''' </summary>
    Protected Overloads Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            cmd.Parameters.Append(Parameters.Num_aci)


            ' Assigned before the DELETE text so the declaration comes first in the command
            ' string; the += on the next statement depends on that.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column, each from a new read of the Parameters class. Num_aci
    ''' comes last, and GetInsertCommand relies on that so its SCOPE_IDENTITY placeholder is the
    ''' final "?". A new column belongs before the Num_aci append.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

            cmd.Parameters.Append(Parameters.NumAc_aci)

            cmd.Parameters.Append(Parameters.CodIns_aci)

            cmd.Parameters.Append(Parameters.Preco_aci)

            cmd.Parameters.Append(Parameters.DiasEntrega_aci)

            cmd.Parameters.Append(Parameters.QtdeMinima_aci)

            cmd.Parameters.Append(Parameters.TipoFrete_aci)

            cmd.Parameters.Append(Parameters.Observacao_aci)

            cmd.Parameters.Append(Parameters.Unid_aci)

            cmd.Parameters.Append(Parameters.Multiplo_aci)

            cmd.Parameters.Append(Parameters.PorcIPI_aci)

            cmd.Parameters.Append(Parameters.ValorIPI_aci)

            cmd.Parameters.Append(Parameters.PorcICMS_aci)

            cmd.Parameters.Append(Parameters.ValorICMS_aci)

            cmd.Parameters.Append(Parameters.PorcDifICMS_aci)

            cmd.Parameters.Append(Parameters.ValorDifICMS_aci)

            ' Has to remain the final append, because the insert's output placeholder is the last
            ' "?" in its text.
            cmd.Parameters.Append(Parameters.Num_aci)
    End Sub

    ''' <summary>
    ''' Num_aci is the only primary-key column. GetIdentityField names the same column, which
    ''' matches the insert leaving it out of the VALUES list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk() As String = {"Num_aci"}
        Return pk
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_aci"
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward; out-of-range
    ''' values are clamped to the first or last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index at or above RowCount steps RowCount - 1 times from the first row, which leaves
        ' the cursor on the last row. For example, RowCount 5 and Index 7 gives four MoveNext
        ' calls.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0, any non-negative Index comes here, and the loop 0 To -2 does not
            ' run, so only Rewind happens. With RowCount 1 the loop does not run either.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero or any negative Index lands on the first row without stepping.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index steps from the first row reach row Index; for example, Index 3 calls MoveNext
            ' three times and stops on the fourth row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Registers the proxy with the base Query only when it is first created, so the query sees one
    ''' JoinsProxy per entity. Aliases are then looked up through the proxy's default Item property.
    ''' </summary>
    Public ReadOnly Property Joins() As _AcordoCorporativoInsumos.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New _AcordoCorporativoInsumos.JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "Validação das informações"
    ''' <summary>
    ''' The single validation entry point used by AddNew(info), Insert and Alter, and it runs only
    ''' the not-null check. The Catch rethrows with a bare Throw, which keeps the original stack
    ''' trace, so an exception from the check reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcordoCorporativoInsumosInfo As AcordoCorporativoInsumosInfo)
        Try
            ValidaDadosNotNull(objAcordoCorporativoInsumosInfo)
        Catch exc As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Called by both Delete overloads before anything is removed. Its body is empty, so it accepts
    ''' every key, and a delete by key passes through it twice, once in each overload.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_aci As Integer)
	    'Não há Foreign Key na tabela AcordoCorporativoInsumos
    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are Nothing on the info object and throws once
    ''' with all of them. Only CodIns_aci and Unid_aci are checked, and only for Nothing, so an
    ''' empty string passes. If both are missing the list is "CodIns_aci,Unid_aci,", trailing comma
    ''' included; if neither is missing nothing is thrown.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcordoCorporativoInsumosInfo As AcordoCorporativoInsumosInfo)
        Dim errorList As String = ""
        Try
            If objAcordoCorporativoInsumosInfo.CodIns_aci Is Nothing Then
                errorList += "CodIns_aci,"
            End If

            If objAcordoCorporativoInsumosInfo.Unid_aci Is Nothing Then
                errorList += "Unid_aci,"
            End If

            If errorList <> "" Then
                ' ExceptionValoresInvalidos receives an empty first argument and the comma-joined
                ' column list as its second.
                Throw New ExceptionValoresInvalidos("", errorList)
            End If
        Catch exc As Exception
            Throw
        End Try

    End Sub
#End Region


#Region "Métodos Públicos para TabControl"
    ''' <summary>
    ''' Fills a row from an info object. When rows are already loaded, FindByPrimaryKey looks for
    ''' the info's row first; when nothing is loaded, a row is added without searching. Num_aci
    ''' itself is not copied here, so an added row keeps whatever key a new row starts with.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcordoCorporativoInsumosInfo As AcordoCorporativoInsumosInfo)
        Try
            ValidaDados(objAcordoCorporativoInsumosInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objAcordoCorporativoInsumosInfo)
                ' EOF after the search means the key is not among the loaded rows, so a new row is
                ' added. Otherwise the found row stays current and is overwritten in place by the
                ' assignments below.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Six columns (NumAc_aci, CodIns_aci, Preco_aci, DiasEntrega_aci, TipoFrete_aci,
            ' Unid_aci) are copied as they are. The other nine check the info's null flag first,
            ' so a null on the info becomes a null in the row rather than a default value.
            Me.NumAc_aci = objAcordoCorporativoInsumosInfo.NumAc_aci
            Me.CodIns_aci = objAcordoCorporativoInsumosInfo.CodIns_aci
            Me.Preco_aci = objAcordoCorporativoInsumosInfo.Preco_aci
            Me.DiasEntrega_aci = objAcordoCorporativoInsumosInfo.DiasEntrega_aci
            ' The null test uses the info's own IsColumnNull with the name from the info's
            ' ColumnNames, and SetColumnNull on the base receives that same name, so both sides
            ' have to share the column names.
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.QtdeMinima_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.QtdeMinima_aci)
            Else
                Me.QtdeMinima_aci = objAcordoCorporativoInsumosInfo.QtdeMinima_aci
            End If
            Me.TipoFrete_aci = objAcordoCorporativoInsumosInfo.TipoFrete_aci
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.Observacao_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.Observacao_aci)
            Else
                Me.Observacao_aci = objAcordoCorporativoInsumosInfo.Observacao_aci
            End If
            Me.Unid_aci = objAcordoCorporativoInsumosInfo.Unid_aci
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.Multiplo_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.Multiplo_aci)
            Else
                Me.Multiplo_aci = objAcordoCorporativoInsumosInfo.Multiplo_aci
            End If
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.PorcIPI_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.PorcIPI_aci)
            Else
                Me.PorcIPI_aci = objAcordoCorporativoInsumosInfo.PorcIPI_aci
            End If
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.ValorIPI_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.ValorIPI_aci)
            Else
                Me.ValorIPI_aci = objAcordoCorporativoInsumosInfo.ValorIPI_aci
            End If
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.PorcICMS_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.PorcICMS_aci)
            Else
                Me.PorcICMS_aci = objAcordoCorporativoInsumosInfo.PorcICMS_aci
            End If
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.ValorICMS_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.ValorICMS_aci)
            Else
                Me.ValorICMS_aci = objAcordoCorporativoInsumosInfo.ValorICMS_aci
            End If
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.PorcDifICMS_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.PorcDifICMS_aci)
            Else
                Me.PorcDifICMS_aci = objAcordoCorporativoInsumosInfo.PorcDifICMS_aci
            End If
            If objAcordoCorporativoInsumosInfo.IsColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.ValorDifICMS_aci) Then
                MyBase.SetColumnNull(objAcordoCorporativoInsumosInfo.ColumnNames.ValorDifICMS_aci)
            Else
                Me.ValorDifICMS_aci = objAcordoCorporativoInsumosInfo.ValorDifICMS_aci
            End If
        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base Insert write the row, and then reads Num_aci from the info object,
    ''' so the returned key is whatever value MyBase.Insert left on the info.
    ''' </summary>
    Public Function Insert(ByVal objAcordoCorporativoInsumosInfo As AcordoCorporativoInsumosInfo) As Integer
        Try
            ValidaDados(objAcordoCorporativoInsumosInfo)
            MyBase.Insert(objAcordoCorporativoInsumosInfo)
            Return objAcordoCorporativoInsumosInfo.Num_aci


        Catch exc As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the info before handing it to the base Alter, so a failed check throws before
    ''' MyBase.Alter is called.
    ''' </summary>
    Public Sub Alter(ByVal objAcordoCorporativoInsumosInfo As AcordoCorporativoInsumosInfo)
        Try
            ValidaDados(objAcordoCorporativoInsumosInfo)
            MyBase.Alter(objAcordoCorporativoInsumosInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key and passes it to the other Delete overload, which does
    ''' the actual work.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_aci As Integer)
        Try
            ValidaDELETE(Num_aci)
            Dim objAcordoCorporativoInsumosInfo As AcordoCorporativoInsumosInfo = New AcordoCorporativoInsumosInfo
            objAcordoCorporativoInsumosInfo.Num_aci = Num_aci
            Delete(objAcordoCorporativoInsumosInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the same row from the loaded rowset, so the
    ''' in-memory data matches. The cursor position and filter are saved before the search and
    ''' restored after it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAcordoCorporativoInsumosInfo As AcordoCorporativoInsumosInfo)
        Dim objAcordoCorporativoInsumos As AcordoCorporativoInsumos = New AcordoCorporativoInsumos
        Try
            ValidaDELETE(objAcordoCorporativoInsumosInfo.Num_aci)


            ' The base delete runs first; if it throws, the loaded rows are left untouched.
            MyBase.Delete(objAcordoCorporativoInsumosInfo)
            ' With no rows loaded there is nothing to remove locally, so the position and filter
            ' are not touched.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim temp As AcordoCorporativoInsumosInfo
                ' A fresh info holding only Num_aci is used for the lookup.
                temp = New AcordoCorporativoInsumosInfo
                temp.Num_aci = objAcordoCorporativoInsumosInfo.Num_aci
                MyBase.FindByPrimaryKey(temp)
                ' EOF after the search means the row was not in the loaded set, and nothing is
                ' removed.
                If Not (Me.DefaultView.EOF) Then
                    ' Both calls pass adAffectCurrent, which limits them to the record the search
                    ' landed on.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter saved above. It runs whether or not a row was
                ' found, so the search's cursor movement is undone in both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch exc As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row, with EOF or
    ''' BOF true as in an empty set, a blank info object is returned.
    ''' </summary>
    Public Function GetInfoData() As AcordoCorporativoInsumosInfo
        ' Created before the check so the caller gets an info object even when there is no current
        ' row.
        Dim objAcordoCorporativoInsumosInfo As AcordoCorporativoInsumosInfo = New AcordoCorporativoInsumosInfo()
        ' True only when neither EOF nor BOF is set, that is, when there is a current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Num_aci and the six columns that AddNew(info) copies without a null test are read
            ' directly. The nine nullable columns are copied only when the row value is not null;
            ' otherwise the info property keeps the value a new info object starts with.
            objAcordoCorporativoInsumosInfo.Num_aci = Me.Num_aci
            objAcordoCorporativoInsumosInfo.NumAc_aci = Me.NumAc_aci
            objAcordoCorporativoInsumosInfo.CodIns_aci = Me.CodIns_aci
            objAcordoCorporativoInsumosInfo.Preco_aci = Me.Preco_aci
            objAcordoCorporativoInsumosInfo.DiasEntrega_aci = Me.DiasEntrega_aci
            If Not MyBase.IsColumnNull("QtdeMinima_aci") Then
                objAcordoCorporativoInsumosInfo.QtdeMinima_aci = Me.QtdeMinima_aci
            End If
            objAcordoCorporativoInsumosInfo.TipoFrete_aci = Me.TipoFrete_aci
            If Not MyBase.IsColumnNull("Observacao_aci") Then
                objAcordoCorporativoInsumosInfo.Observacao_aci = Me.Observacao_aci
            End If
            objAcordoCorporativoInsumosInfo.Unid_aci = Me.Unid_aci
            If Not MyBase.IsColumnNull("Multiplo_aci") Then
                objAcordoCorporativoInsumosInfo.Multiplo_aci = Me.Multiplo_aci
            End If
            If Not MyBase.IsColumnNull("PorcIPI_aci") Then
                objAcordoCorporativoInsumosInfo.PorcIPI_aci = Me.PorcIPI_aci
            End If
            If Not MyBase.IsColumnNull("ValorIPI_aci") Then
                objAcordoCorporativoInsumosInfo.ValorIPI_aci = Me.ValorIPI_aci
            End If
            If Not MyBase.IsColumnNull("PorcICMS_aci") Then
                objAcordoCorporativoInsumosInfo.PorcICMS_aci = Me.PorcICMS_aci
            End If
            If Not MyBase.IsColumnNull("ValorICMS_aci") Then
                objAcordoCorporativoInsumosInfo.ValorICMS_aci = Me.ValorICMS_aci
            End If
            If Not MyBase.IsColumnNull("PorcDifICMS_aci") Then
                objAcordoCorporativoInsumosInfo.PorcDifICMS_aci = Me.PorcDifICMS_aci
            End If
            If Not MyBase.IsColumnNull("ValorDifICMS_aci") Then
                objAcordoCorporativoInsumosInfo.ValorDifICMS_aci = Me.ValorDifICMS_aci
            End If
        End If

        Return objAcordoCorporativoInsumosInfo
    End Function

#End Region

    ''' <summary>
    ''' Factory for each column's ADO parameter. Each property calls CriaADODBAParameter again on
    ''' every read, so CreateParameters and the builders each get the result of their own call. The
    ''' names carry the @ prefix that GetInsertCommand and AddJoinCondition strip to get the column
    ''' name.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public class Parameters
        Public Shared ReadOnly Property Num_aci() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aci", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

	    Public Shared ReadOnly Property NumAc_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumAc_aci", System.Data.SqlDbType.Int, 0)
		    End Get
	    End Property

	    Public Shared ReadOnly Property CodIns_aci() As UAUADODB.Parameter
		    Get
			    ' Text columns pass SqlDbType.VarChar with a size argument: 10 here, 500 for
			    ' Observacao_aci and 5 for Unid_aci.
			    Return UAUADODBUtil.CriaADODBAParameter("@CodIns_aci", System.Data.SqlDbType.VarChar, 10)
		    End Get
	    End Property

	    Public Shared ReadOnly Property Preco_aci() As UAUADODB.Parameter
		    Get
			    ' Double columns use the DataTypeEnum.adDouble overload with two extra numeric
			    ' arguments instead of a SqlDbType.
			    Return UAUADODBUtil.CriaADODBAParameter("@Preco_aci", DataTypeEnum.adDouble, 18, 6)
		    End Get
	    End Property

	    Public Shared ReadOnly Property DiasEntrega_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DiasEntrega_aci", System.Data.SqlDbType.Int, 0)
		    End Get
	    End Property

	    Public Shared ReadOnly Property QtdeMinima_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@QtdeMinima_aci", DataTypeEnum.adDouble, 18, 6)
		    End Get
	    End Property

	    Public Shared ReadOnly Property TipoFrete_aci() As UAUADODB.Parameter
		    Get
			    ' TinyInt matches the Byte type of the TipoFrete_aci property.
			    Return UAUADODBUtil.CriaADODBAParameter("@TipoFrete_aci", System.Data.SqlDbType.TinyInt, 0)
		    End Get
	    End Property

	    Public Shared ReadOnly Property Observacao_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Observacao_aci", System.Data.SqlDbType.VarChar, 500)
		    End Get
	    End Property

	    Public Shared ReadOnly Property Unid_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Unid_aci", System.Data.SqlDbType.VarChar, 5)
		    End Get
	    End Property

	    Public Shared ReadOnly Property Multiplo_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Multiplo_aci", DataTypeEnum.adDouble, 18, 6)
		    End Get
	    End Property

	    Public Shared ReadOnly Property PorcIPI_aci() As UAUADODB.Parameter
		    Get
			    ' The Porc columns pass 8 as the first extra argument where the Valor and other
			    ' Double columns pass 18; the second argument is 6 for all of them.
			    Return UAUADODBUtil.CriaADODBAParameter("@PorcIPI_aci", DataTypeEnum.adDouble, 8, 6)
		    End Get
	    End Property

	    Public Shared ReadOnly Property ValorIPI_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@ValorIPI_aci", DataTypeEnum.adDouble, 18, 6)
		    End Get
	    End Property

	    Public Shared ReadOnly Property PorcICMS_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@PorcICMS_aci", DataTypeEnum.adDouble, 8, 6)
		    End Get
	    End Property

	    Public Shared ReadOnly Property ValorICMS_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@ValorICMS_aci", DataTypeEnum.adDouble, 18, 6)
		    End Get
	    End Property

	    Public Shared ReadOnly Property PorcDifICMS_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@PorcDifICMS_aci", DataTypeEnum.adDouble, 8, 6)
		    End Get
	    End Property

	    Public Shared ReadOnly Property ValorDifICMS_aci() As UAUADODB.Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@ValorDifICMS_aci", DataTypeEnum.adDouble, 18, 6)
		    End Get
	    End Property

    End Class

#Region "AcordoCorporativoInsumosColumnNames"
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. The ColumnNames constants are marked ComVisible(False),
    ''' so COM callers read the same strings through these instance properties, reached from
    ''' ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class AcordoCorporativoInsumosColumnNames

        Public ReadOnly Property Num_aci() As String
            Get
                Return ColumnNames.Num_aci
            End Get
        End Property

        Public ReadOnly Property NumAc_aci() As String
            Get
                Return ColumnNames.NumAc_aci
            End Get
        End Property

        Public ReadOnly Property CodIns_aci() As String
            Get
                Return ColumnNames.CodIns_aci
            End Get
        End Property

        Public ReadOnly Property Preco_aci() As String
            Get
                Return ColumnNames.Preco_aci
            End Get
        End Property

        Public ReadOnly Property DiasEntrega_aci() As String
            Get
                Return ColumnNames.DiasEntrega_aci
            End Get
        End Property

        Public ReadOnly Property QtdeMinima_aci() As String
            Get
                Return ColumnNames.QtdeMinima_aci
            End Get
        End Property

        Public ReadOnly Property TipoFrete_aci() As String
            Get
                Return ColumnNames.TipoFrete_aci
            End Get
        End Property

        Public ReadOnly Property Observacao_aci() As String
            Get
                Return ColumnNames.Observacao_aci
            End Get
        End Property

        Public ReadOnly Property Unid_aci() As String
            Get
                Return ColumnNames.Unid_aci
            End Get
        End Property

        Public ReadOnly Property Multiplo_aci() As String
            Get
                Return ColumnNames.Multiplo_aci
            End Get
        End Property

        Public ReadOnly Property PorcIPI_aci() As String
            Get
                Return ColumnNames.PorcIPI_aci
            End Get
        End Property

        Public ReadOnly Property ValorIPI_aci() As String
            Get
                Return ColumnNames.ValorIPI_aci
            End Get
        End Property

        Public ReadOnly Property PorcICMS_aci() As String
            Get
                Return ColumnNames.PorcICMS_aci
            End Get
        End Property

        Public ReadOnly Property ValorICMS_aci() As String
            Get
                Return ColumnNames.ValorICMS_aci
            End Get
        End Property

        Public ReadOnly Property PorcDifICMS_aci() As String
            Get
                Return ColumnNames.PorcDifICMS_aci
            End Get
        End Property

        Public ReadOnly Property ValorDifICMS_aci() As String
            Get
                Return ColumnNames.ValorDifICMS_aci
            End Get
        End Property

    End Class
#End Region

	''' <summary>
	''' Column-name constants used by the where, aggregate and join builders. Each value equals a
	''' parameter name without its @, and AddJoinCondition depends on that when it strips the prefix
	''' to build its dictionary key.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class ColumnNames

		Public Const Num_aci As String = "Num_aci"
		Public Const NumAc_aci As String = "NumAc_aci"
		Public Const CodIns_aci As String = "CodIns_aci"
		Public Const Preco_aci As String = "Preco_aci"
		Public Const DiasEntrega_aci As String = "DiasEntrega_aci"
		Public Const QtdeMinima_aci As String = "QtdeMinima_aci"
		Public Const TipoFrete_aci As String = "TipoFrete_aci"
		Public Const Observacao_aci As String = "Observacao_aci"
		Public Const Unid_aci As String = "Unid_aci"
		Public Const Multiplo_aci As String = "Multiplo_aci"
		Public Const PorcIPI_aci As String = "PorcIPI_aci"
		Public Const ValorIPI_aci As String = "ValorIPI_aci"
		Public Const PorcICMS_aci As String = "PorcICMS_aci"
		Public Const ValorICMS_aci As String = "ValorICMS_aci"
		Public Const PorcDifICMS_aci As String = "PorcDifICMS_aci"
		Public Const ValorDifICMS_aci As String = "ValorDifICMS_aci"

	End Class

    ''' <summary>
    ''' Field slots for each entity, one per column, handed with the column name to GetField by the
    ''' typed and s_ properties; nothing else in this class reads them.
    ''' </summary>
    Private Class MyFields
        Public Property Num_aci() As UAUADODB.Field
        Public Property NumAc_aci() As UAUADODB.Field
        Public Property CodIns_aci() As UAUADODB.Field
        Public Property Preco_aci() As UAUADODB.Field
        Public Property DiasEntrega_aci() As UAUADODB.Field
        Public Property QtdeMinima_aci() As UAUADODB.Field
        Public Property TipoFrete_aci() As UAUADODB.Field
        Public Property Observacao_aci() As UAUADODB.Field
        Public Property Unid_aci() As UAUADODB.Field
        Public Property Multiplo_aci() As UAUADODB.Field
        Public Property PorcIPI_aci() As UAUADODB.Field
        Public Property ValorIPI_aci() As UAUADODB.Field
        Public Property PorcICMS_aci() As UAUADODB.Field
        Public Property ValorICMS_aci() As UAUADODB.Field
        Public Property PorcDifICMS_aci() As UAUADODB.Field
        Public Property ValorDifICMS_aci() As UAUADODB.Field
    End Class


    ''' <summary>
    ''' Where-filter builder for one entity. Each column property creates its WhereParameter through
    ''' TearOff once and caches it, so reading Where.Preco_aci twice yields one condition. Reading
    ''' TearOff.Preco_aci twice registers two separate conditions, which is how the same column can
    ''' be filtered more than once. All conditions start with Operand.Equal.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

		''' <summary>
		''' Takes the owning entity; every parameter this clause creates is added to that entity's
		''' Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One TearOff per clause, created on first use.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisibleAttribute(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' The tear-off reaches the entity through the clause it was made from.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Num_aci() As WhereParameter
					Get
						' Builds an equality parameter for the column and adds it to the entity's
						' Query under QuerySource before returning it, so the filter is registered
						' even if the caller never sets a value on it.
						Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_aci, Parameters.Num_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property NumAc_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.NumAc_aci, Parameters.NumAc_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property CodIns_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.CodIns_aci, Parameters.CodIns_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property Preco_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.Preco_aci, Parameters.Preco_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property DiasEntrega_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.DiasEntrega_aci, Parameters.DiasEntrega_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property QtdeMinima_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.QtdeMinima_aci, Parameters.QtdeMinima_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property TipoFrete_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoFrete_aci, Parameters.TipoFrete_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property Observacao_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.Observacao_aci, Parameters.Observacao_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property Unid_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.Unid_aci, Parameters.Unid_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property Multiplo_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.Multiplo_aci, Parameters.Multiplo_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property PorcIPI_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.PorcIPI_aci, Parameters.PorcIPI_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property ValorIPI_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorIPI_aci, Parameters.ValorIPI_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property PorcICMS_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.PorcICMS_aci, Parameters.PorcICMS_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property ValorICMS_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorICMS_aci, Parameters.ValorICMS_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property PorcDifICMS_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.PorcDifICMS_aci, Parameters.PorcDifICMS_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property

				Public ReadOnly Property ValorDifICMS_aci() As WhereParameter
					Get
						Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorDifICMS_aci, Parameters.ValorDifICMS_aci, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
						Return param
					End Get
				End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first TearOff result in _Num_aci_W; later reads return it without registering
		''' anything new.
		''' </summary>
		Public ReadOnly Property Num_aci() As WhereParameter 
			Get
				If _Num_aci_W Is Nothing Then
					_Num_aci_W = TearOff.Num_aci
				End If
				Return _Num_aci_W
			End Get
		End Property

		Public ReadOnly Property NumAc_aci() As WhereParameter 
			Get
				If _NumAc_aci_W Is Nothing Then
					_NumAc_aci_W = TearOff.NumAc_aci
				End If
				Return _NumAc_aci_W
			End Get
		End Property

		Public ReadOnly Property CodIns_aci() As WhereParameter 
			Get
				If _CodIns_aci_W Is Nothing Then
					_CodIns_aci_W = TearOff.CodIns_aci
				End If
				Return _CodIns_aci_W
			End Get
		End Property

		Public ReadOnly Property Preco_aci() As WhereParameter 
			Get
				If _Preco_aci_W Is Nothing Then
					_Preco_aci_W = TearOff.Preco_aci
				End If
				Return _Preco_aci_W
			End Get
		End Property

		Public ReadOnly Property DiasEntrega_aci() As WhereParameter 
			Get
				If _DiasEntrega_aci_W Is Nothing Then
					_DiasEntrega_aci_W = TearOff.DiasEntrega_aci
				End If
				Return _DiasEntrega_aci_W
			End Get
		End Property

		Public ReadOnly Property QtdeMinima_aci() As WhereParameter 
			Get
				If _QtdeMinima_aci_W Is Nothing Then
					_QtdeMinima_aci_W = TearOff.QtdeMinima_aci
				End If
				Return _QtdeMinima_aci_W
			End Get
		End Property

		Public ReadOnly Property TipoFrete_aci() As WhereParameter 
			Get
				If _TipoFrete_aci_W Is Nothing Then
					_TipoFrete_aci_W = TearOff.TipoFrete_aci
				End If
				Return _TipoFrete_aci_W
			End Get
		End Property

		Public ReadOnly Property Observacao_aci() As WhereParameter 
			Get
				If _Observacao_aci_W Is Nothing Then
					_Observacao_aci_W = TearOff.Observacao_aci
				End If
				Return _Observacao_aci_W
			End Get
		End Property

		Public ReadOnly Property Unid_aci() As WhereParameter 
			Get
				If _Unid_aci_W Is Nothing Then
					_Unid_aci_W = TearOff.Unid_aci
				End If
				Return _Unid_aci_W
			End Get
		End Property

		Public ReadOnly Property Multiplo_aci() As WhereParameter 
			Get
				If _Multiplo_aci_W Is Nothing Then
					_Multiplo_aci_W = TearOff.Multiplo_aci
				End If
				Return _Multiplo_aci_W
			End Get
		End Property

		Public ReadOnly Property PorcIPI_aci() As WhereParameter 
			Get
				If _PorcIPI_aci_W Is Nothing Then
					_PorcIPI_aci_W = TearOff.PorcIPI_aci
				End If
				Return _PorcIPI_aci_W
			End Get
		End Property

		Public ReadOnly Property ValorIPI_aci() As WhereParameter 
			Get
				If _ValorIPI_aci_W Is Nothing Then
					_ValorIPI_aci_W = TearOff.ValorIPI_aci
				End If
				Return _ValorIPI_aci_W
			End Get
		End Property

		Public ReadOnly Property PorcICMS_aci() As WhereParameter 
			Get
				If _PorcICMS_aci_W Is Nothing Then
					_PorcICMS_aci_W = TearOff.PorcICMS_aci
				End If
				Return _PorcICMS_aci_W
			End Get
		End Property

		Public ReadOnly Property ValorICMS_aci() As WhereParameter 
			Get
				If _ValorICMS_aci_W Is Nothing Then
					_ValorICMS_aci_W = TearOff.ValorICMS_aci
				End If
				Return _ValorICMS_aci_W
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_aci() As WhereParameter 
			Get
				If _PorcDifICMS_aci_W Is Nothing Then
					_PorcDifICMS_aci_W = TearOff.PorcDifICMS_aci
				End If
				Return _PorcDifICMS_aci_W
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_aci() As WhereParameter 
			Get
				If _ValorDifICMS_aci_W Is Nothing Then
					_ValorDifICMS_aci_W = TearOff.ValorDifICMS_aci
				End If
				Return _ValorDifICMS_aci_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, all cleared by WhereClauseReset.
		''' </summary>
		Private _Num_aci_W As WhereParameter = Nothing
		Private _NumAc_aci_W As WhereParameter = Nothing
		Private _CodIns_aci_W As WhereParameter = Nothing
		Private _Preco_aci_W As WhereParameter = Nothing
		Private _DiasEntrega_aci_W As WhereParameter = Nothing
		Private _QtdeMinima_aci_W As WhereParameter = Nothing
		Private _TipoFrete_aci_W As WhereParameter = Nothing
		Private _Observacao_aci_W As WhereParameter = Nothing
		Private _Unid_aci_W As WhereParameter = Nothing
		Private _Multiplo_aci_W As WhereParameter = Nothing
		Private _PorcIPI_aci_W As WhereParameter = Nothing
		Private _ValorIPI_aci_W As WhereParameter = Nothing
		Private _PorcICMS_aci_W As WhereParameter = Nothing
		Private _ValorICMS_aci_W As WhereParameter = Nothing
		Private _PorcDifICMS_aci_W As WhereParameter = Nothing
		Private _ValorDifICMS_aci_W As WhereParameter = Nothing

		''' <summary>
		''' Empties every column cache and then flushes the where parameters from the entity's
		''' Query. Clearing only the caches would leave the old parameters registered on the query,
		''' while later reads would add new ones beside them.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_aci_W = Nothing
		_NumAc_aci_W = Nothing
		_CodIns_aci_W = Nothing
		_Preco_aci_W = Nothing
		_DiasEntrega_aci_W = Nothing
		_QtdeMinima_aci_W = Nothing
		_TipoFrete_aci_W = Nothing
		_Observacao_aci_W = Nothing
		_Unid_aci_W = Nothing
		_Multiplo_aci_W = Nothing
		_PorcIPI_aci_W = Nothing
		_ValorIPI_aci_W = Nothing
		_PorcICMS_aci_W = Nothing
		_ValorICMS_aci_W = Nothing
		_PorcDifICMS_aci_W = Nothing
		_ValorDifICMS_aci_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every parameter; TearOffWhereParameter reaches it
		''' through _clause._entity.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Aggregate builder with the same shape as WhereClause: TearOff adds a new AggregateParameter
    ''' to the entity's Query on every read, the column properties cache the first one, and
    ''' AggregateClauseReset clears both. Unlike where parameters, these are registered without
    ''' QuerySource.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class AggregateClause

		''' <summary>
		''' Keeps the entity so TearOffAggregateParameter can reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisibleAttribute(false)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_aci() As AggregateParameter
				Get
					' Each read adds a fresh aggregate parameter for the column to the Query;
					' reading the cached AggregateClause.Num_aci instead avoids adding it again.
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_aci, Parameters.Num_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumAc_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumAc_aci, Parameters.NumAc_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodIns_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_aci, Parameters.CodIns_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Preco_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Preco_aci, Parameters.Preco_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DiasEntrega_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DiasEntrega_aci, Parameters.DiasEntrega_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property QtdeMinima_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.QtdeMinima_aci, Parameters.QtdeMinima_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TipoFrete_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoFrete_aci, Parameters.TipoFrete_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Observacao_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_aci, Parameters.Observacao_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Unid_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Unid_aci, Parameters.Unid_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Multiplo_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Multiplo_aci, Parameters.Multiplo_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PorcIPI_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcIPI_aci, Parameters.PorcIPI_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorIPI_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorIPI_aci, Parameters.ValorIPI_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PorcICMS_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcICMS_aci, Parameters.PorcICMS_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorICMS_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorICMS_aci, Parameters.ValorICMS_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PorcDifICMS_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcDifICMS_aci, Parameters.PorcDifICMS_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorDifICMS_aci() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorDifICMS_aci, Parameters.ValorDifICMS_aci)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_aci() As AggregateParameter 
			Get
				' The first read goes through TearOff and registers the parameter; later reads
				' reuse the cached one.
				If _Num_aci_W Is Nothing Then
					_Num_aci_W = TearOff.Num_aci
				End If
				Return _Num_aci_W
			End Get
		End Property

		Public ReadOnly Property NumAc_aci() As AggregateParameter 
			Get
				If _NumAc_aci_W Is Nothing Then
					_NumAc_aci_W = TearOff.NumAc_aci
				End If
				Return _NumAc_aci_W
			End Get
		End Property

		Public ReadOnly Property CodIns_aci() As AggregateParameter 
			Get
				If _CodIns_aci_W Is Nothing Then
					_CodIns_aci_W = TearOff.CodIns_aci
				End If
				Return _CodIns_aci_W
			End Get
		End Property

		Public ReadOnly Property Preco_aci() As AggregateParameter 
			Get
				If _Preco_aci_W Is Nothing Then
					_Preco_aci_W = TearOff.Preco_aci
				End If
				Return _Preco_aci_W
			End Get
		End Property

		Public ReadOnly Property DiasEntrega_aci() As AggregateParameter 
			Get
				If _DiasEntrega_aci_W Is Nothing Then
					_DiasEntrega_aci_W = TearOff.DiasEntrega_aci
				End If
				Return _DiasEntrega_aci_W
			End Get
		End Property

		Public ReadOnly Property QtdeMinima_aci() As AggregateParameter 
			Get
				If _QtdeMinima_aci_W Is Nothing Then
					_QtdeMinima_aci_W = TearOff.QtdeMinima_aci
				End If
				Return _QtdeMinima_aci_W
			End Get
		End Property

		Public ReadOnly Property TipoFrete_aci() As AggregateParameter 
			Get
				If _TipoFrete_aci_W Is Nothing Then
					_TipoFrete_aci_W = TearOff.TipoFrete_aci
				End If
				Return _TipoFrete_aci_W
			End Get
		End Property

		Public ReadOnly Property Observacao_aci() As AggregateParameter 
			Get
				If _Observacao_aci_W Is Nothing Then
					_Observacao_aci_W = TearOff.Observacao_aci
				End If
				Return _Observacao_aci_W
			End Get
		End Property

		Public ReadOnly Property Unid_aci() As AggregateParameter 
			Get
				If _Unid_aci_W Is Nothing Then
					_Unid_aci_W = TearOff.Unid_aci
				End If
				Return _Unid_aci_W
			End Get
		End Property

		Public ReadOnly Property Multiplo_aci() As AggregateParameter 
			Get
				If _Multiplo_aci_W Is Nothing Then
					_Multiplo_aci_W = TearOff.Multiplo_aci
				End If
				Return _Multiplo_aci_W
			End Get
		End Property

		Public ReadOnly Property PorcIPI_aci() As AggregateParameter 
			Get
				If _PorcIPI_aci_W Is Nothing Then
					_PorcIPI_aci_W = TearOff.PorcIPI_aci
				End If
				Return _PorcIPI_aci_W
			End Get
		End Property

		Public ReadOnly Property ValorIPI_aci() As AggregateParameter 
			Get
				If _ValorIPI_aci_W Is Nothing Then
					_ValorIPI_aci_W = TearOff.ValorIPI_aci
				End If
				Return _ValorIPI_aci_W
			End Get
		End Property

		Public ReadOnly Property PorcICMS_aci() As AggregateParameter 
			Get
				If _PorcICMS_aci_W Is Nothing Then
					_PorcICMS_aci_W = TearOff.PorcICMS_aci
				End If
				Return _PorcICMS_aci_W
			End Get
		End Property

		Public ReadOnly Property ValorICMS_aci() As AggregateParameter 
			Get
				If _ValorICMS_aci_W Is Nothing Then
					_ValorICMS_aci_W = TearOff.ValorICMS_aci
				End If
				Return _ValorICMS_aci_W
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_aci() As AggregateParameter 
			Get
				If _PorcDifICMS_aci_W Is Nothing Then
					_PorcDifICMS_aci_W = TearOff.PorcDifICMS_aci
				End If
				Return _PorcDifICMS_aci_W
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_aci() As AggregateParameter 
			Get
				If _ValorDifICMS_aci_W Is Nothing Then
					_ValorDifICMS_aci_W = TearOff.ValorDifICMS_aci
				End If
				Return _ValorDifICMS_aci_W
			End Get
		End Property

		''' <summary>
		''' Cache slots cleared by AggregateClauseReset.
		''' </summary>
		Private _Num_aci_W As AggregateParameter = Nothing
		Private _NumAc_aci_W As AggregateParameter = Nothing
		Private _CodIns_aci_W As AggregateParameter = Nothing
		Private _Preco_aci_W As AggregateParameter = Nothing
		Private _DiasEntrega_aci_W As AggregateParameter = Nothing
		Private _QtdeMinima_aci_W As AggregateParameter = Nothing
		Private _TipoFrete_aci_W As AggregateParameter = Nothing
		Private _Observacao_aci_W As AggregateParameter = Nothing
		Private _Unid_aci_W As AggregateParameter = Nothing
		Private _Multiplo_aci_W As AggregateParameter = Nothing
		Private _PorcIPI_aci_W As AggregateParameter = Nothing
		Private _ValorIPI_aci_W As AggregateParameter = Nothing
		Private _PorcICMS_aci_W As AggregateParameter = Nothing
		Private _ValorICMS_aci_W As AggregateParameter = Nothing
		Private _PorcDifICMS_aci_W As AggregateParameter = Nothing
		Private _ValorDifICMS_aci_W As AggregateParameter = Nothing

		''' <summary>
		''' Same two-step reset as WhereClauseReset: the caches are cleared, then the aggregate
		''' parameters are flushed from the Query.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_aci_W = Nothing
		_NumAc_aci_W = Nothing
		_CodIns_aci_W = Nothing
		_Preco_aci_W = Nothing
		_DiasEntrega_aci_W = Nothing
		_QtdeMinima_aci_W = Nothing
		_TipoFrete_aci_W = Nothing
		_Observacao_aci_W = Nothing
		_Unid_aci_W = Nothing
		_Multiplo_aci_W = Nothing
		_PorcIPI_aci_W = Nothing
		_ValorIPI_aci_W = Nothing
		_PorcICMS_aci_W = Nothing
		_ValorICMS_aci_W = Nothing
		_PorcDifICMS_aci_W = Nothing
		_ValorDifICMS_aci_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Join wrapper for one alias around a JoinParameter. Column properties return conditions tied
    ''' to this table, created on demand and stored in the JoinParameter's JoinConditions
    ''' dictionary. That dictionary is keyed by column name, which prevents duplicates, and the _J
    ''' fields cache the conditions for each wrapper.
    ''' </summary>
    <ComVisibleAttribute(False)> _
	Public Class JoinClause
				
		''' <summary>
		''' Stores the JoinParameter to which all conditions and result columns of this wrapper are
		''' applied.
		''' </summary>
		Public Sub New(ByVal JParameter as JoinParameter)
			 Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The TearOff holds the JoinParameter itself, not this wrapper, so the
					' conditions it creates go straight into that parameter's dictionary.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		<ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)

                Me._clause = clause

            End Sub


            ''' <summary>
            ''' Looks the column up by its plain name first and creates a condition only when the
            ''' dictionary has none. Unlike the where TearOff, repeated reads therefore return the
            ''' same condition. New conditions use Operand.Equal and name the
            ''' AcordoCorporativoInsumos table.
            ''' </summary>
            Public ReadOnly Property Num_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.Num_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.Num_aci, Parameters.Num_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property NumAc_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAc_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.NumAc_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.NumAc_aci, Parameters.NumAc_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property CodIns_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.CodIns_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.CodIns_aci, Parameters.CodIns_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property Preco_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.Preco_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.Preco_aci, Parameters.Preco_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property DiasEntrega_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DiasEntrega_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.DiasEntrega_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.DiasEntrega_aci, Parameters.DiasEntrega_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property QtdeMinima_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeMinima_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.QtdeMinima_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.QtdeMinima_aci, Parameters.QtdeMinima_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property TipoFrete_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoFrete_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.TipoFrete_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.TipoFrete_aci, Parameters.TipoFrete_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property Observacao_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.Observacao_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.Observacao_aci, Parameters.Observacao_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property Unid_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Unid_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.Unid_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.Unid_aci, Parameters.Unid_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property Multiplo_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Multiplo_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.Multiplo_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.Multiplo_aci, Parameters.Multiplo_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property PorcIPI_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcIPI_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.PorcIPI_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.PorcIPI_aci, Parameters.PorcIPI_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property ValorIPI_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorIPI_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.ValorIPI_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.ValorIPI_aci, Parameters.ValorIPI_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property PorcICMS_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcICMS_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.PorcICMS_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.PorcICMS_aci, Parameters.PorcICMS_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property ValorICMS_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorICMS_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.ValorICMS_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.ValorICMS_aci, Parameters.ValorICMS_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property PorcDifICMS_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcDifICMS_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.PorcDifICMS_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.PorcDifICMS_aci, Parameters.PorcDifICMS_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property

            Public ReadOnly Property ValorDifICMS_aci() _
                As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDifICMS_aci) Then
                         condition = Me._clause.JoinConditions(ColumnNames.ValorDifICMS_aci)
                    Else
                         condition = New JoinCondition(ColumnNames.ValorDifICMS_aci, Parameters.ValorDifICMS_aci, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoInsumos")
                         Me._clause.AddJoinCondition(condition)
                    End If                    
                    return condition
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
		#End Region	

			''' <summary>
			''' Forwards to the JoinParameter so the named column of the joined table is added to
			''' the result; ClearResultColumn forwards the matching clear call.
			''' </summary>
			Public Sub AddResultColumn ( ByVal ColumnName  As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			
			Public Sub ClearResultColumn ( )
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			
			''' <summary>
			''' Clears every condition on the underlying JoinParameter. The cached _J fields of this
			''' wrapper are set back to Nothing as well.
			''' </summary>
			Protected Sub ClearJoinConditions()
				' The dictionary is cleared first, so the next read of a column property finds no
				' key and TearOff builds a fresh condition.
				Me._joinparameter.JoinConditions.Clear()
				Me._Num_aci_J = Nothing
				Me._NumAc_aci_J = Nothing
				Me._CodIns_aci_J = Nothing
				Me._Preco_aci_J = Nothing
				Me._DiasEntrega_aci_J = Nothing
				Me._QtdeMinima_aci_J = Nothing
				Me._TipoFrete_aci_J = Nothing
				Me._Observacao_aci_J = Nothing
				Me._Unid_aci_J = Nothing
				Me._Multiplo_aci_J = Nothing
				Me._PorcIPI_aci_J = Nothing
				Me._ValorIPI_aci_J = Nothing
				Me._PorcICMS_aci_J = Nothing
				Me._ValorICMS_aci_J = Nothing
				Me._PorcDifICMS_aci_J = Nothing
				Me._ValorDifICMS_aci_J = Nothing
			End Sub
			
			''' <summary>
			''' Adds a join condition with the given operand, or returns the existing one with the same name, so
			''' repeated calls do not duplicate conditions.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, 
										ByVal ColumnParameter As UAUADODB.Parameter, 
										Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim condition As JoinCondition
				Dim name As String
				' With no FromJoinClause, the key is the bare column name; a parameter named
				' @Num_aci gives "Num_aci". The column properties use that same key, so
				' AddJoinCondition(Nothing, Parameters.Num_aci) and the Num_aci property can
				' return the same condition object.
				If FromJoinClause is Nothing then
					name = ColumnParameter.Name.Replace("@","")
				Else
					' With a FromJoinClause, the key is qualified by that clause's alias; for
					' example, alias F and @CodIns_aci give "[F].[CodIns_aci]".
					name = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
				End If
				' When the key already exists, the stored condition is returned as it is and the
				' Operand argument is ignored, so passing a different operand for an existing key
				' has no effect.
				If Me._joinparameter.JoinConditions.ContainsKey(name) Then
					condition = Me._joinparameter.JoinConditions.Item(name)
				Else
					' Conditions made here pass Nothing as the table argument, whereas the TearOff
					' conditions pass "AcordoCorporativoInsumos".
					condition = New JoinCondition(name, ColumnParameter,"", Operand, False,Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(condition)
				End If
				Return condition
			End Function
			
			''' <summary>
			''' Caches the TearOff result in _Num_aci_J. Because the TearOff also reuses dictionary
			''' entries, this cache only saves the dictionary lookup.
			''' </summary>
			Public ReadOnly Property Num_aci() _
               As JoinCondition
  
			   Get
				   If _Num_aci_J Is Nothing Then
					   _Num_aci_J = TearOff.Num_aci
				   End If
				   Return _Num_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property NumAc_aci() _
               As JoinCondition
  
			   Get
				   If _NumAc_aci_J Is Nothing Then
					   _NumAc_aci_J = TearOff.NumAc_aci
				   End If
				   Return _NumAc_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property CodIns_aci() _
               As JoinCondition
  
			   Get
				   If _CodIns_aci_J Is Nothing Then
					   _CodIns_aci_J = TearOff.CodIns_aci
				   End If
				   Return _CodIns_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property Preco_aci() _
               As JoinCondition
  
			   Get
				   If _Preco_aci_J Is Nothing Then
					   _Preco_aci_J = TearOff.Preco_aci
				   End If
				   Return _Preco_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property DiasEntrega_aci() _
               As JoinCondition
  
			   Get
				   If _DiasEntrega_aci_J Is Nothing Then
					   _DiasEntrega_aci_J = TearOff.DiasEntrega_aci
				   End If
				   Return _DiasEntrega_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property QtdeMinima_aci() _
               As JoinCondition
  
			   Get
				   If _QtdeMinima_aci_J Is Nothing Then
					   _QtdeMinima_aci_J = TearOff.QtdeMinima_aci
				   End If
				   Return _QtdeMinima_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property TipoFrete_aci() _
               As JoinCondition
  
			   Get
				   If _TipoFrete_aci_J Is Nothing Then
					   _TipoFrete_aci_J = TearOff.TipoFrete_aci
				   End If
				   Return _TipoFrete_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property Observacao_aci() _
               As JoinCondition
  
			   Get
				   If _Observacao_aci_J Is Nothing Then
					   _Observacao_aci_J = TearOff.Observacao_aci
				   End If
				   Return _Observacao_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property Unid_aci() _
               As JoinCondition
  
			   Get
				   If _Unid_aci_J Is Nothing Then
					   _Unid_aci_J = TearOff.Unid_aci
				   End If
				   Return _Unid_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property Multiplo_aci() _
               As JoinCondition
  
			   Get
				   If _Multiplo_aci_J Is Nothing Then
					   _Multiplo_aci_J = TearOff.Multiplo_aci
				   End If
				   Return _Multiplo_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property PorcIPI_aci() _
               As JoinCondition
  
			   Get
				   If _PorcIPI_aci_J Is Nothing Then
					   _PorcIPI_aci_J = TearOff.PorcIPI_aci
				   End If
				   Return _PorcIPI_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property ValorIPI_aci() _
               As JoinCondition
  
			   Get
				   If _ValorIPI_aci_J Is Nothing Then
					   _ValorIPI_aci_J = TearOff.ValorIPI_aci
				   End If
				   Return _ValorIPI_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property PorcICMS_aci() _
               As JoinCondition
  
			   Get
				   If _PorcICMS_aci_J Is Nothing Then
					   _PorcICMS_aci_J = TearOff.PorcICMS_aci
				   End If
				   Return _PorcICMS_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property ValorICMS_aci() _
               As JoinCondition
  
			   Get
				   If _ValorICMS_aci_J Is Nothing Then
					   _ValorICMS_aci_J = TearOff.ValorICMS_aci
				   End If
				   Return _ValorICMS_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property PorcDifICMS_aci() _
               As JoinCondition
  
			   Get
				   If _PorcDifICMS_aci_J Is Nothing Then
					   _PorcDifICMS_aci_J = TearOff.PorcDifICMS_aci
				   End If
				   Return _PorcDifICMS_aci_J
			   End Get
			  
			End Property

			Public ReadOnly Property ValorDifICMS_aci() _
               As JoinCondition
  
			   Get
				   If _ValorDifICMS_aci_J Is Nothing Then
					   _ValorDifICMS_aci_J = TearOff.ValorDifICMS_aci
				   End If
				   Return _ValorDifICMS_aci_J
			   End Get
			  
			End Property


	
			''' <summary>
			''' The wrapped JoinParameter. JoinsProxy creates a new JoinClause around it on every
			''' lookup, so the _J caches below last only as long as one wrapper, while the
			''' conditions themselves stay in the JoinParameter.
			''' </summary>
			Private _joinparameter as JoinParameter
			Private _tearOff As TearOffJoinParameter
			Private _Num_aci_J As JoinCondition = Nothing
			Private _NumAc_aci_J As JoinCondition = Nothing
			Private _CodIns_aci_J As JoinCondition = Nothing
			Private _Preco_aci_J As JoinCondition = Nothing
			Private _DiasEntrega_aci_J As JoinCondition = Nothing
			Private _QtdeMinima_aci_J As JoinCondition = Nothing
			Private _TipoFrete_aci_J As JoinCondition = Nothing
			Private _Observacao_aci_J As JoinCondition = Nothing
			Private _Unid_aci_J As JoinCondition = Nothing
			Private _Multiplo_aci_J As JoinCondition = Nothing
			Private _PorcIPI_aci_J As JoinCondition = Nothing
			Private _ValorIPI_aci_J As JoinCondition = Nothing
			Private _PorcICMS_aci_J As JoinCondition = Nothing
			Private _ValorICMS_aci_J As JoinCondition = Nothing
			Private _PorcDifICMS_aci_J As JoinCondition = Nothing
			Private _ValorDifICMS_aci_J As JoinCondition = Nothing

	End Class
    ''' <summary>
    ''' Join list registered with the base Query by the Joins property. The default Item wraps the
    ''' stored JoinParameter for an alias in a new JoinClause on every call and returns Nothing for
    ''' an unknown alias, so callers have to check the result before using it.
    ''' </summary>
    <ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits  DynamicQuery.ListJoinsParameter 
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) _
               As _AcordoCorporativoInsumos.JoinClause
  
			   Get
			   ' Contains is tested first, so an unknown alias yields Nothing instead of reaching
			   ' the base Item lookup.
			   If MyBase.Contains(JoinedAlias) = true Then 
				   Return new _AcordoCorporativoInsumos.JoinClause(MyBase.Item(JoinedAlias))
			   End If
			   
			   Return Nothing
			   End Get
			  
		End Property
    End Class

End Class
