' Maps one table, named by QuerySource, onto a recordset-backed entity whose current row is read
' and written through typed and string accessors. The Parameters class builds the ADO parameters
' that CreateParameters arranges for the insert and update commands. Where, Aggregate and Joins
' hand out lazily created helper objects whose per-column properties register WhereParameter,
' AggregateParameter or JoinCondition entries on the base Query, caching each so a column is
' registered once until the matching reset. AddNew, Insert, Alter and Delete take an Info object,
' validate it, call the base class, and AddNew and Delete also keep the loaded rows in step by
' locating the row with FindByPrimaryKey. Identificador_nfets is both key and identity: it is left
' out of the insert column list and read back through an output parameter.
Option Strict Off
Option Explicit On

Imports System.Text

Imports Talledex.UAU
Imports Talledex.UAU.DAL

Imports gblt_UAUADODB = UAUADODB
Imports System
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlTypes

''' <summary>
''' Declared MustInherit, so callers work with a derived class. The state kept here is the recordset
''' inherited from SqlClientEntity, the MyFields slots, and the helper objects behind Where,
''' Aggregate, Joins and ColumnNamesCOM, each built on first use.
''' </summary>
Public MustInherit Class _NotaFiscalEntTotalServicoXML
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource must be set before any load, command or clause call, because LoadAll,
    ''' LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and the where-parameter registration
    ''' all read it to name the table.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NotaFiscalEntTotalServicoXML"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew; the Overloads AddNew further down takes an Info object and
    ''' decides between adding a row and editing an existing one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the QuerySource table and returns whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed because the statement has no placeholders to bind.
        Dim [paramArray] As System.Collections.Specialized.ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray])

    End Function

    ''' <summary>
    ''' Builds a parameter-declaration prefix from the key value, then a SELECT whose WHERE
    ''' condition comes from the base class's GetWherePrimaryKey, so the key condition text is
    ''' written by the base rather than here.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Identificador_nfets As Integer) As Boolean

        Dim [paramArray] As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim strWherePrimaryKey As String = ""
        ' The dictionary maps the Parameters.Identificador_nfets object to the requested value;
        ' CriaDeclaracaoParametros turns it into the text placed before the SELECT, and the same
        ' dictionary is passed to LoadFromSql for binding.
        [paramArray].Add(Parameters.Identificador_nfets, Identificador_nfets)
        Dim WithParameters As String = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])

        ' strWherePrimaryKey is still empty at this point, so this step appends only the SELECT
        ' and the WHERE keyword; the condition itself joins on the final line.
        WithParameters += ("SELECT * FROM [" + Me.QuerySource + "] WHERE ") & strWherePrimaryKey

        ' Reading the WHERE text here works because it is concatenated only in the return
        ' statement; moving that concatenation above this line would leave the statement without a
        ' condition.
        strWherePrimaryKey = MyBase.GetWherePrimaryKey

        ' With key 42 the text is the declaration prefix, then SELECT * FROM
        ' [NotaFiscalEntTotalServicoXML] WHERE, then the condition from GetWherePrimaryKey.
        Return MyBase.LoadFromSql(WithParameters + strWherePrimaryKey, [paramArray])

    End Function

    ''' <summary>
    ''' Column-name constants shared by the helpers: WhereParameter and AggregateParameter take them
    ''' as the column, and TearOffJoinParameter uses them as JoinConditions keys. ComVisible(False)
    ''' keeps this class out of COM; NotaFiscalEntTotalServicoXMLColumnNames gives COM code the same
    ''' strings.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Identificador_nfets As String = "Identificador_nfets"
        Public Const IdentificadorNFe_nfets As String = "IdentificadorNFe_nfets"
        Public Const ValTotServ_nfets As String = "ValTotServ_nfets"
        Public Const ValISS_nfets As String = "ValISS_nfets"
        Public Const ValIRRF_nfets As String = "ValIRRF_nfets"
        Public Const ValPIS_nfets As String = "ValPIS_nfets"
        Public Const ValCOFINS_nfets As String = "ValCOFINS_nfets"
        Public Const ValCSLL_nfets As String = "ValCSLL_nfets"
        Public Const ValINSS_nfets As String = "ValINSS_nfets"
    End Class

    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused for the life of the entity.
    ''' </summary>
    Private mColumnNamesCOM As NotaFiscalEntTotalServicoXMLColumnNames

    ''' <summary>
    ''' Returns the single cached instance, so repeated calls hand back the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotaFiscalEntTotalServicoXMLColumnNames
        If Me.mColumnNamesCOM Is Nothing Then
            Me.mColumnNamesCOM = New NotaFiscalEntTotalServicoXMLColumnNames
        End If
        Return Me.mColumnNamesCOM
    End Function

    ''' <summary>
    ''' ComClass exposes this class to COM. Each read-only property returns the matching ColumnNames
    ''' constant, so a column name is changed in one place and both views follow.
    ''' </summary>
    <ComClass()> _
    Public Class NotaFiscalEntTotalServicoXMLColumnNames
        Public ReadOnly Property Identificador_nfets() As String
            Get
                Return ColumnNames.Identificador_nfets
            End Get
        End Property
        Public ReadOnly Property IdentificadorNFe_nfets() As String
            Get
                Return ColumnNames.IdentificadorNFe_nfets
            End Get
        End Property
        Public ReadOnly Property ValTotServ_nfets() As String
            Get
                Return ColumnNames.ValTotServ_nfets
            End Get
        End Property
        Public ReadOnly Property ValISS_nfets() As String
            Get
                Return ColumnNames.ValISS_nfets
            End Get
        End Property
        Public ReadOnly Property ValIRRF_nfets() As String
            Get
                Return ColumnNames.ValIRRF_nfets
            End Get
        End Property
        Public ReadOnly Property ValPIS_nfets() As String
            Get
                Return ColumnNames.ValPIS_nfets
            End Get
        End Property
        Public ReadOnly Property ValCOFINS_nfets() As String
            Get
                Return ColumnNames.ValCOFINS_nfets
            End Get
        End Property
        Public ReadOnly Property ValCSLL_nfets() As String
            Get
                Return ColumnNames.ValCSLL_nfets
            End Get
        End Property
        Public ReadOnly Property ValINSS_nfets() As String
            Get
                Return ColumnNames.ValINSS_nfets
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Holds one gblt_UAUADODB.Field slot per column; each typed accessor passes its slot together
    ''' with the column name to GetField, and the result is what GetInteger, SetInteger, GetDouble
    ''' or SetDouble work on.
    ''' </summary>
    Private Class MyFields
        Public Property Identificador_nfets() As gblt_UAUADODB.Field
            Get
                Return _Identificador_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _Identificador_nfets = Value
            End Set
        End Property
        Public Property IdentificadorNFe_nfets() As gblt_UAUADODB.Field
            Get
                Return _IdentificadorNFe_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _IdentificadorNFe_nfets = Value
            End Set
        End Property
        Public Property ValTotServ_nfets() As gblt_UAUADODB.Field
            Get
                Return _ValTotServ_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _ValTotServ_nfets = Value
            End Set
        End Property
        Public Property ValISS_nfets() As gblt_UAUADODB.Field
            Get
                Return _ValISS_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _ValISS_nfets = Value
            End Set
        End Property
        Public Property ValIRRF_nfets() As gblt_UAUADODB.Field
            Get
                Return _ValIRRF_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _ValIRRF_nfets = Value
            End Set
        End Property
        Public Property ValPIS_nfets() As gblt_UAUADODB.Field
            Get
                Return _ValPIS_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _ValPIS_nfets = Value
            End Set
        End Property
        Public Property ValCOFINS_nfets() As gblt_UAUADODB.Field
            Get
                Return _ValCOFINS_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _ValCOFINS_nfets = Value
            End Set
        End Property
        Public Property ValCSLL_nfets() As gblt_UAUADODB.Field
            Get
                Return _ValCSLL_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _ValCSLL_nfets = Value
            End Set
        End Property
        Public Property ValINSS_nfets() As gblt_UAUADODB.Field
            Get
                Return _ValINSS_nfets
            End Get
            Set(ByVal Value As gblt_UAUADODB.Field)
                _ValINSS_nfets = Value
            End Set
        End Property
        Private _Identificador_nfets As gblt_UAUADODB.Field
        Private _IdentificadorNFe_nfets As gblt_UAUADODB.Field
        Private _ValTotServ_nfets As gblt_UAUADODB.Field
        Private _ValISS_nfets As gblt_UAUADODB.Field
        Private _ValIRRF_nfets As gblt_UAUADODB.Field
        Private _ValPIS_nfets As gblt_UAUADODB.Field
        Private _ValCOFINS_nfets As gblt_UAUADODB.Field
        Private _ValCSLL_nfets As gblt_UAUADODB.Field
        Private _ValINSS_nfets As gblt_UAUADODB.Field
    End Class


    ''' <summary>
    ''' One MyFields instance per entity, shared by every typed and string accessor below.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Reads and writes the current row's key column as Integer. It is the identity column:
    ''' GetInsertCommand leaves it out of the column list, and AddNew does not copy it from the Info
    ''' object.
    ''' </summary>
    Public Overridable Property Identificador_nfets() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Identificador_nfets, "Identificador_nfets"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Identificador_nfets, "Identificador_nfets"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer column handled through GetInteger and SetInteger like the key, but unlike the key it
    ''' is part of the insert column list and is copied by AddNew.
    ''' </summary>
    Public Overridable Property IdentificadorNFe_nfets() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.IdentificadorNFe_nfets, "IdentificadorNFe_nfets"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.IdentificadorNFe_nfets, "IdentificadorNFe_nfets"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This and the six Val properties after it are Double columns read and written through
    ''' GetDouble and SetDouble; their ADO parameters are built as adDouble with 18 and 6 passed to
    ''' CriaADODBAParameter.
    ''' </summary>
    Public Overridable Property ValTotServ_nfets() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotServ_nfets, "ValTotServ_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotServ_nfets, "ValTotServ_nfets"), Value)
        End Set
    End Property
    Public Overridable Property ValISS_nfets() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValISS_nfets, "ValISS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValISS_nfets, "ValISS_nfets"), Value)
        End Set
    End Property
    Public Overridable Property ValIRRF_nfets() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIRRF_nfets, "ValIRRF_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValIRRF_nfets, "ValIRRF_nfets"), Value)
        End Set
    End Property
    Public Overridable Property ValPIS_nfets() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValPIS_nfets, "ValPIS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValPIS_nfets, "ValPIS_nfets"), Value)
        End Set
    End Property
    Public Overridable Property ValCOFINS_nfets() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCOFINS_nfets, "ValCOFINS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValCOFINS_nfets, "ValCOFINS_nfets"), Value)
        End Set
    End Property
    Public Overridable Property ValCSLL_nfets() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCSLL_nfets, "ValCSLL_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValCSLL_nfets, "ValCSLL_nfets"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Last of the column properties; CreateParameters appends this column's parameter just before
    ''' the key, and AddNew and GetInfoData copy it last.
    ''' </summary>
    Public Overridable Property ValINSS_nfets() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValINSS_nfets, "ValINSS_nfets"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValINSS_nfets, "ValINSS_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the key in which an empty string stands for database NULL both ways: a NULL
    ''' column reads as String.Empty without calling GetIntegerAsString, and assigning String.Empty
    ''' calls SetColumnNull instead of converting.
    ''' </summary>
    Public Overridable Property s_Identificador_nfets() As String
        Get
            If MyBase.IsColumnNull("Identificador_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Identificador_nfets, "Identificador_nfets"))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column to NULL; a string of spaces is not equal and goes to the
            ' converter.
            If String.Empty = value Then
                MyBase.SetColumnNull("Identificador_nfets")
            Else
                ' A non-empty value is converted by SetIntegerAsString and stored through the
                ' typed setter, so it follows the same SetInteger path as a direct Integer
                ' assignment.
                Me.Identificador_nfets = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_IdentificadorNFe_nfets() As String
        Get
            If MyBase.IsColumnNull("IdentificadorNFe_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.IdentificadorNFe_nfets, "IdentificadorNFe_nfets"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("IdentificadorNFe_nfets")
            Else
                Me.IdentificadorNFe_nfets = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double form of the same pattern: NULL reads as String.Empty and String.Empty or Nothing
    ''' writes NULL, while other text goes through GetDoubleAsString or SetDoubleAsString; the
    ''' remaining Val string properties behave identically.
    ''' </summary>
    Public Overridable Property s_ValTotServ_nfets() As String
        Get
            If MyBase.IsColumnNull("ValTotServ_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValTotServ_nfets, "ValTotServ_nfets"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValTotServ_nfets")
            Else
                ' Assigning through ValTotServ_nfets rather than calling SetDouble here keeps a
                ' single write path for the column.
                Me.ValTotServ_nfets = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValISS_nfets() As String
        Get
            If MyBase.IsColumnNull("ValISS_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValISS_nfets, "ValISS_nfets"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValISS_nfets")
            Else
                Me.ValISS_nfets = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValIRRF_nfets() As String
        Get
            If MyBase.IsColumnNull("ValIRRF_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValIRRF_nfets, "ValIRRF_nfets"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValIRRF_nfets")
            Else
                Me.ValIRRF_nfets = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValPIS_nfets() As String
        Get
            If MyBase.IsColumnNull("ValPIS_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValPIS_nfets, "ValPIS_nfets"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValPIS_nfets")
            Else
                Me.ValPIS_nfets = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValCOFINS_nfets() As String
        Get
            If MyBase.IsColumnNull("ValCOFINS_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValCOFINS_nfets, "ValCOFINS_nfets"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValCOFINS_nfets")
            Else
                Me.ValCOFINS_nfets = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValCSLL_nfets() As String
        Get
            If MyBase.IsColumnNull("ValCSLL_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValCSLL_nfets, "ValCSLL_nfets"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValCSLL_nfets")
            Else
                Me.ValCSLL_nfets = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValINSS_nfets() As String
        Get
            If MyBase.IsColumnNull("ValINSS_nfets") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValINSS_nfets, "ValINSS_nfets"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValINSS_nfets")
            Else
                Me.ValINSS_nfets = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


#Region "Where Clause"
    ''' <summary>
    ''' Created on first access with this entity as owner and kept afterwards, so the where
    ''' parameters cached inside it persist between calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    <ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per WhereClause and reused, so every cached property goes through the same
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter = Nothing

        <ComVisible(False)> _
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Identificador_nfets() As WhereParameter
                Get
                    ' The condition is built with Operand.Equal, the column name from ColumnNames
                    ' and a newly built Parameters entry, and it is registered before being
                    ' returned, so the caller sets values on an object the query already holds.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_nfets, Parameters.Identificador_nfets, WhereParameter.Operand.Equal)
                    ' Registration passes the entity's QuerySource, the table name stored in the
                    ' constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property IdentificadorNFe_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdentificadorNFe_nfets, Parameters.IdentificadorNFe_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValTotServ_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotServ_nfets, Parameters.ValTotServ_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValISS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValISS_nfets, Parameters.ValISS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValIRRF_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValIRRF_nfets, Parameters.ValIRRF_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValPIS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPIS_nfets, Parameters.ValPIS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValCOFINS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCOFINS_nfets, Parameters.ValCOFINS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValCSLL_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCSLL_nfets, Parameters.ValCSLL_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValINSS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValINSS_nfets, Parameters.ValINSS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' First read goes through TearOff and stores the result; later reads return the stored
        ''' parameter without registering another.
        ''' </summary>
        Public ReadOnly Property Identificador_nfets() As WhereParameter 
            Get
                If _Identificador_nfets_W Is Nothing Then
                    _Identificador_nfets_W = TearOff.Identificador_nfets
                End If
                Return _Identificador_nfets_W
            End Get
        End Property
        Public ReadOnly Property IdentificadorNFe_nfets() As WhereParameter 
            Get
                If _IdentificadorNFe_nfets_W Is Nothing Then
                    _IdentificadorNFe_nfets_W = TearOff.IdentificadorNFe_nfets
                End If
                Return _IdentificadorNFe_nfets_W
            End Get
        End Property
        Public ReadOnly Property ValTotServ_nfets() As WhereParameter 
            Get
                If _ValTotServ_nfets_W Is Nothing Then
                    _ValTotServ_nfets_W = TearOff.ValTotServ_nfets
                End If
                Return _ValTotServ_nfets_W
            End Get
        End Property
        Public ReadOnly Property ValISS_nfets() As WhereParameter 
            Get
                If _ValISS_nfets_W Is Nothing Then
                    _ValISS_nfets_W = TearOff.ValISS_nfets
                End If
                Return _ValISS_nfets_W
            End Get
        End Property
        Public ReadOnly Property ValIRRF_nfets() As WhereParameter 
            Get
                If _ValIRRF_nfets_W Is Nothing Then
                    _ValIRRF_nfets_W = TearOff.ValIRRF_nfets
                End If
                Return _ValIRRF_nfets_W
            End Get
        End Property
        Public ReadOnly Property ValPIS_nfets() As WhereParameter 
            Get
                If _ValPIS_nfets_W Is Nothing Then
                    _ValPIS_nfets_W = TearOff.ValPIS_nfets
                End If
                Return _ValPIS_nfets_W
            End Get
        End Property
        Public ReadOnly Property ValCOFINS_nfets() As WhereParameter 
            Get
                If _ValCOFINS_nfets_W Is Nothing Then
                    _ValCOFINS_nfets_W = TearOff.ValCOFINS_nfets
                End If
                Return _ValCOFINS_nfets_W
            End Get
        End Property
        Public ReadOnly Property ValCSLL_nfets() As WhereParameter 
            Get
                If _ValCSLL_nfets_W Is Nothing Then
                    _ValCSLL_nfets_W = TearOff.ValCSLL_nfets
                End If
                Return _ValCSLL_nfets_W
            End Get
        End Property
        Public ReadOnly Property ValINSS_nfets() As WhereParameter 
            Get
                If _ValINSS_nfets_W Is Nothing Then
                    _ValINSS_nfets_W = TearOff.ValINSS_nfets
                End If
                Return _ValINSS_nfets_W
            End Get
        End Property
        Private _Identificador_nfets_W As WhereParameter = Nothing
        Private _IdentificadorNFe_nfets_W As WhereParameter = Nothing
        Private _ValTotServ_nfets_W As WhereParameter = Nothing
        Private _ValISS_nfets_W As WhereParameter = Nothing
        Private _ValIRRF_nfets_W As WhereParameter = Nothing
        Private _ValPIS_nfets_W As WhereParameter = Nothing
        Private _ValCOFINS_nfets_W As WhereParameter = Nothing
        Private _ValCSLL_nfets_W As WhereParameter = Nothing
        Private _ValINSS_nfets_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the nine cached parameters and then flushes the query. Both halves are needed:
        ''' clearing only the fields would leave the parameters registered on Query, and flushing
        ''' only would let the properties keep returning parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Identificador_nfets_W = Nothing
        _IdentificadorNFe_nfets_W = Nothing
        _ValTotServ_nfets_W = Nothing
        _ValISS_nfets_W = Nothing
        _ValIRRF_nfets_W = Nothing
        _ValPIS_nfets_W = Nothing
        _ValCOFINS_nfets_W = Nothing
        _ValCSLL_nfets_W = Nothing
        _ValINSS_nfets_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The owning entity, whose Query and QuerySource the tear-off reaches through
        ''' _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy pattern as Where: one AggregateClause per entity, created on first read and kept
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing

    <ComVisible(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = new TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter = Nothing

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Identificador_nfets() As AggregateParameter
                Get
                    ' Each read builds an AggregateParameter from the column name and a newly
                    ' built Parameters entry and appends it to the query's aggregate list, so two
                    ' reads append two entries.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_nfets, Parameters.Identificador_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdentificadorNFe_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdentificadorNFe_nfets, Parameters.IdentificadorNFe_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotServ_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTotServ_nfets, Parameters.ValTotServ_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValISS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValISS_nfets, Parameters.ValISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValIRRF_nfets, Parameters.ValIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPIS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPIS_nfets, Parameters.ValPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCOFINS_nfets, Parameters.ValCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLL_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCSLL_nfets, Parameters.ValCSLL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValINSS_nfets, Parameters.ValINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate parameter for the column, so it is appended to Query once
        ''' until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Identificador_nfets() As AggregateParameter 
            Get
                If _Identificador_nfets_W Is Nothing Then
                    _Identificador_nfets_W = TearOff.Identificador_nfets
                End If
                Return _Identificador_nfets_W
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_nfets() As AggregateParameter 
            Get
                If _IdentificadorNFe_nfets_W Is Nothing Then
                    _IdentificadorNFe_nfets_W = TearOff.IdentificadorNFe_nfets
                End If
                Return _IdentificadorNFe_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValTotServ_nfets() As AggregateParameter 
            Get
                If _ValTotServ_nfets_W Is Nothing Then
                    _ValTotServ_nfets_W = TearOff.ValTotServ_nfets
                End If
                Return _ValTotServ_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValISS_nfets() As AggregateParameter 
            Get
                If _ValISS_nfets_W Is Nothing Then
                    _ValISS_nfets_W = TearOff.ValISS_nfets
                End If
                Return _ValISS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValIRRF_nfets() As AggregateParameter 
            Get
                If _ValIRRF_nfets_W Is Nothing Then
                    _ValIRRF_nfets_W = TearOff.ValIRRF_nfets
                End If
                Return _ValIRRF_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValPIS_nfets() As AggregateParameter 
            Get
                If _ValPIS_nfets_W Is Nothing Then
                    _ValPIS_nfets_W = TearOff.ValPIS_nfets
                End If
                Return _ValPIS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValCOFINS_nfets() As AggregateParameter 
            Get
                If _ValCOFINS_nfets_W Is Nothing Then
                    _ValCOFINS_nfets_W = TearOff.ValCOFINS_nfets
                End If
                Return _ValCOFINS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValCSLL_nfets() As AggregateParameter 
            Get
                If _ValCSLL_nfets_W Is Nothing Then
                    _ValCSLL_nfets_W = TearOff.ValCSLL_nfets
                End If
                Return _ValCSLL_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValINSS_nfets() As AggregateParameter 
            Get
                If _ValINSS_nfets_W Is Nothing Then
                    _ValINSS_nfets_W = TearOff.ValINSS_nfets
                End If
                Return _ValINSS_nfets_W
            End Get
        End Property

        Private _Identificador_nfets_W As AggregateParameter = Nothing
        Private _IdentificadorNFe_nfets_W As AggregateParameter = Nothing
        Private _ValTotServ_nfets_W As AggregateParameter = Nothing
        Private _ValISS_nfets_W As AggregateParameter = Nothing
        Private _ValIRRF_nfets_W As AggregateParameter = Nothing
        Private _ValPIS_nfets_W As AggregateParameter = Nothing
        Private _ValCOFINS_nfets_W As AggregateParameter = Nothing
        Private _ValCSLL_nfets_W As AggregateParameter = Nothing
        Private _ValINSS_nfets_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's aggregate list together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Identificador_nfets_W = Nothing
        _IdentificadorNFe_nfets_W = Nothing
        _ValTotServ_nfets_W = Nothing
        _ValISS_nfets_W = Nothing
        _ValIRRF_nfets_W = Nothing
        _ValPIS_nfets_W = Nothing
        _ValCOFINS_nfets_W = Nothing
        _ValCSLL_nfets_W = Nothing
        _ValINSS_nfets_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT from CreateParameters: every parameter except the key adds a
    ''' bracketed column name and a ? placeholder, and the key, appended last by CreateParameters,
    ''' becomes an output parameter bound to the trailing SELECT ? = SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As gblt_UAUADODB.Command

        Dim cmd As gblt_UAUADODB.Command = New gblt_UAUADODB.CommandClass()
        Dim sqlstring As StringBuilder = New StringBuilder()
        Dim sqlstring2 As StringBuilder = New StringBuilder()

        ' A text command, so the ? placeholders are matched to cmd.Parameters by position rather
        ' than by name.
        cmd.CommandType = gblt_UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim prm As gblt_UAUADODB.Parameter
        For Each prm In cmd.Parameters
' Compares by Name rather than by object, since each read of Parameters.Identificador_nfets calls
' CriaADODBAParameter again.
If(prm.Name <> Parameters.Identificador_nfets.Name) Then
                sqlstring.Append("[")
	' Strips the @ prefix so the list holds plain column names; @ValISS_nfets becomes
	' [ValISS_nfets], with its trailing comma.
	sqlstring.Append(prm.Name.Replace("@",""))
	sqlstring.Append("],")
	sqlstring2.Append("?,")
End If
        Next
        Dim id = New gblt_UAUADODB.ParameterClass
' The key parameter is found by name and switched to output so the identity produced by the insert
' comes back in it; it stays at the end of the collection, matching the last ?.
cmd.Parameters(Parameters.Identificador_nfets.Name).Direction = gblt_UAUADODB.ParameterDirectionEnum.adParamOutput
        ' With the eight non-key parameters, ToString(0, Length - 1) cuts the trailing comma,
        ' giving ([IdentificadorNFe_nfets],...,[ValINSS_nfets]) VALUES (?,?,?,?,?,?,?,?) and then
        ' SELECT ? = SCOPE_IDENTITY(), whose ? is the ninth, the key. At least one non-key
        ' parameter is required, since an empty builder would give a length of -1 and ToString
        ' would throw. SCOPE_IDENTITY is the SQL Server function for the last identity value
        ' generated in the current scope.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY()  " , Me.QuerySource, sqlstring.ToString(0, sqlstring.Length - 1), sqlstring2.ToString(0, sqlstring2.Length - 1), "?") 

        Return cmd

    End Function
    ''' <summary>
    ''' Binds the same nine parameters as the insert; the statement text, including how the key is
    ''' used, comes from the base GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As gblt_UAUADODB.Command

        Dim cmd As gblt_UAUADODB.Command = New gblt_UAUADODB.CommandClass()

        cmd.CommandType = gblt_UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
    ''' <summary>
    ''' Only the key is bound. The declaration prefix comes from CriaDeclaracaoParametros and the
    ''' condition from GetWherePrimaryKey, the same source LoadByPrimaryKey uses, so loading and
    ''' deleting by key agree on the condition text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As gblt_UAUADODB.Command
        Dim sqlstring As StringBuilder = New StringBuilder()

        Dim cmd As gblt_UAUADODB.Command = New gblt_UAUADODB.CommandClass()
        cmd.CommandType = gblt_UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Identificador_nfets) 
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
        .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey()

        End With

        Return cmd

    End Function
    ''' <summary>
    ''' Fixes the parameter order shared by insert and update: the eight non-key columns in
    ''' ColumnNames order, then the key last. GetInsertCommand relies on the key coming last,
    ''' because the ? it binds the identity to is the final placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As gblt_UAUADODB.Command)

        cmd.Parameters.Append(Parameters.IdentificadorNFe_nfets) 
        cmd.Parameters.Append(Parameters.ValTotServ_nfets) 
        cmd.Parameters.Append(Parameters.ValISS_nfets) 
        cmd.Parameters.Append(Parameters.ValIRRF_nfets) 
        cmd.Parameters.Append(Parameters.ValPIS_nfets) 
        cmd.Parameters.Append(Parameters.ValCOFINS_nfets) 
        cmd.Parameters.Append(Parameters.ValCSLL_nfets) 
        cmd.Parameters.Append(Parameters.ValINSS_nfets) 
        cmd.Parameters.Append(Parameters.Identificador_nfets) 

    End Sub
    ''' <summary>
    ''' Dim keys(0) declares upper bound 0, so the array holds exactly one element: the identity
    ''' column alone is the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim keys(0) As String
        
        keys(0) = "Identificador_nfets"
        Return keys

    End Function
    ''' <summary>
    ''' Same column as the key, reported to the base class as the identity.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Identificador_nfets"
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so each call costs Index moves.
    ''' An Index of 0 or below lands on the first row. An Index at or above RowCount steps
    ''' RowCount - 1 times and ends on the last row. With RowCount 3, Item(2) stops on the
    ''' third row and Item(5) ends on it too.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 0 and Index 0 this branch is taken: Rewind runs and the loop from 0 to -2
        ' does not execute.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#Region "Joins"
    ''' <summary>
    ''' On first read the proxy is created and handed to Query.SetJoins once; later reads return it
    ''' without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    ' The tear-off is given the same JoinParameter, so conditions it adds show up
                    ' in JoinConditions here.
                    Me._tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter = Nothing

        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and the nine cached conditions together; leaving
        ''' the caches set would let the properties keep returning conditions that are no longer in
        ''' JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Identificador_nfets_J = Nothing
            Me._IdentificadorNFe_nfets_J = Nothing
            Me._ValTotServ_nfets_J = Nothing
            Me._ValISS_nfets_J = Nothing
            Me._ValIRRF_nfets_J = Nothing
            Me._ValPIS_nfets_J = Nothing
            Me._ValCOFINS_nfets_J = Nothing
            Me._ValCSLL_nfets_J = Nothing
            Me._ValINSS_nfets_J = Nothing
        End Sub


        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As gblt_UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As DAL.JoinCondition
            Dim joincond As JoinCondition
            Dim key As String
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@","")
            Else
           	    key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                joincond = Me._joinparameter.JoinConditions(key)
            Else
                joincond = New DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincond)
            End If
            Return joincond
        End Function

        ''' <summary>
        ''' Returns the cached condition after the first read; the tear-off also reuses an existing
        ''' dictionary entry, so both caches refer to the same JoinCondition.
        ''' </summary>
        Public ReadOnly Property Identificador_nfets() As JoinCondition 
            Get
                If _Identificador_nfets_J Is Nothing Then
                    _Identificador_nfets_J = TearOff.Identificador_nfets
                End If
                Return _Identificador_nfets_J
            End Get
        End Property

        Public ReadOnly Property IdentificadorNFe_nfets() As JoinCondition 
            Get
                If _IdentificadorNFe_nfets_J Is Nothing Then
                    _IdentificadorNFe_nfets_J = TearOff.IdentificadorNFe_nfets
                End If
                Return _IdentificadorNFe_nfets_J
            End Get
        End Property

        Public ReadOnly Property ValTotServ_nfets() As JoinCondition 
            Get
                If _ValTotServ_nfets_J Is Nothing Then
                    _ValTotServ_nfets_J = TearOff.ValTotServ_nfets
                End If
                Return _ValTotServ_nfets_J
            End Get
        End Property

        Public ReadOnly Property ValISS_nfets() As JoinCondition 
            Get
                If _ValISS_nfets_J Is Nothing Then
                    _ValISS_nfets_J = TearOff.ValISS_nfets
                End If
                Return _ValISS_nfets_J
            End Get
        End Property

        Public ReadOnly Property ValIRRF_nfets() As JoinCondition 
            Get
                If _ValIRRF_nfets_J Is Nothing Then
                    _ValIRRF_nfets_J = TearOff.ValIRRF_nfets
                End If
                Return _ValIRRF_nfets_J
            End Get
        End Property

        Public ReadOnly Property ValPIS_nfets() As JoinCondition 
            Get
                If _ValPIS_nfets_J Is Nothing Then
                    _ValPIS_nfets_J = TearOff.ValPIS_nfets
                End If
                Return _ValPIS_nfets_J
            End Get
        End Property

        Public ReadOnly Property ValCOFINS_nfets() As JoinCondition 
            Get
                If _ValCOFINS_nfets_J Is Nothing Then
                    _ValCOFINS_nfets_J = TearOff.ValCOFINS_nfets
                End If
                Return _ValCOFINS_nfets_J
            End Get
        End Property

        Public ReadOnly Property ValCSLL_nfets() As JoinCondition 
            Get
                If _ValCSLL_nfets_J Is Nothing Then
                    _ValCSLL_nfets_J = TearOff.ValCSLL_nfets
                End If
                Return _ValCSLL_nfets_J
            End Get
        End Property

        Public ReadOnly Property ValINSS_nfets() As JoinCondition 
            Get
                If _ValINSS_nfets_J Is Nothing Then
                    _ValINSS_nfets_J = TearOff.ValINSS_nfets
                End If
                Return _ValINSS_nfets_J
            End Get
        End Property

        Private _Identificador_nfets_J As JoinCondition = Nothing
        Private _IdentificadorNFe_nfets_J As JoinCondition = Nothing
        Private _ValTotServ_nfets_J As JoinCondition = Nothing
        Private _ValISS_nfets_J As JoinCondition = Nothing
        Private _ValIRRF_nfets_J As JoinCondition = Nothing
        Private _ValPIS_nfets_J As JoinCondition = Nothing
        Private _ValCOFINS_nfets_J As JoinCondition = Nothing
        Private _ValCSLL_nfets_J As JoinCondition = Nothing
        Private _ValINSS_nfets_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join this clause edits, set once in the constructor and shared with its tear-off.
        ''' </summary>
        Private _joinparameter As DAL.JoinParameter

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As DAL.JoinParameter)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Looks the column up in JoinConditions by its plain ColumnNames key and creates an
            ''' equality condition only when none exists, so this property never adds a second entry
            ''' for the same key. The last constructor argument is the same table-name string the
            ''' constructor stores in QuerySource.
            ''' </summary>
            Public ReadOnly Property Identificador_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Identificador_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.Identificador_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.Identificador_nfets, Parameters.Identificador_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property IdentificadorNFe_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdentificadorNFe_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.IdentificadorNFe_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.IdentificadorNFe_nfets, Parameters.IdentificadorNFe_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValTotServ_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValTotServ_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.ValTotServ_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ValTotServ_nfets, Parameters.ValTotServ_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValISS_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValISS_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.ValISS_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ValISS_nfets, Parameters.ValISS_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValIRRF_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValIRRF_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.ValIRRF_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ValIRRF_nfets, Parameters.ValIRRF_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValPIS_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValPIS_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.ValPIS_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ValPIS_nfets, Parameters.ValPIS_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValCOFINS_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValCOFINS_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.ValCOFINS_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ValCOFINS_nfets, Parameters.ValCOFINS_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValCSLL_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValCSLL_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.ValCSLL_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ValCSLL_nfets, Parameters.ValCSLL_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ValINSS_nfets() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValINSS_nfets) Then
                         return Me._clause.JoinConditions(ColumnNames.ValINSS_nfets)
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ValINSS_nfets, Parameters.ValINSS_nfets, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServicoXML")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property


            Private _clause as DAL.JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Adds a string indexer to ListJoinsParameter. Each lookup wraps the stored JoinParameter in a
    ''' new JoinClause, so the JoinClause-level caches do not carry over between lookups, while
    ''' conditions stored on the JoinParameter do.
    ''' </summary>
    <ComVisible(False)> _
    Public class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                ' An alias not in the list yields Nothing rather than an exception, so callers
                ' must check before using the result.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

     ''' <summary>
     ''' Validation run by AddNew, Insert and Alter before they touch the recordset or the base
     ''' class; it runs ValidaDadosNotNull. Throw with no operand rethrows the caught exception with
     ''' its stack trace, so the Try block adds no handling of its own.
     ''' </summary>
     Private Sub ValidaDados(ByVal objNotaFiscalEntTotalServicoXMLInfo as NotaFiscalEntTotalServicoXMLInfo)
        Try

            ValidaDadosNotNull(objNotaFiscalEntTotalServicoXMLInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    Private Sub ValidaDELETE(ByVal Identificador_nfets as Integer)  
    End Sub
    ''' <summary>
    ''' Throws ExceptionValoresInvalidos carrying strExcecao when any text has been gathered into
    ''' it; with the text left empty, as here, the call returns normally.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotaFiscalEntTotalServicoXMLInfo as NotaFiscalEntTotalServicoXMLInfo)
        Dim strExcecao As String = ""
        Try
            If Not (strExcecao = "") Then
                Throw New ExceptionValoresInvalidos("", strExcecao)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub       

    ''' <summary>
    ''' Add-or-edit: when rows are loaded, FindByPrimaryKey with the Info object positions the view,
    ''' and a new row is added only if the view then sits at EOF; otherwise the located row is
    ''' overwritten. With no rows loaded a row is added directly. The key is not copied, because it
    ''' is the identity.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotaFiscalEntTotalServicoXMLInfo as NotaFiscalEntTotalServicoXMLInfo)
        Try

            ValidaDados(objNotaFiscalEntTotalServicoXMLInfo)

 ' Checking RowCount first skips the lookup when nothing is loaded, since there is no row to find.
 If Me.RowCount <> 0 Then
            Me.FindByPrimaryKey(objNotaFiscalEntTotalServicoXMLInfo)
            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If
          Else
             MyBase.AddNew()
          End If 

            ' These eight assignments write to either the new row or the located one, and they go
            ' through the typed setters, so SetInteger and SetDouble do the writes.
            Me.IdentificadorNFe_nfets = objNotaFiscalEntTotalServicoXMLInfo.IdentificadorNFe_nfets
            Me.ValTotServ_nfets = objNotaFiscalEntTotalServicoXMLInfo.ValTotServ_nfets
            Me.ValISS_nfets = objNotaFiscalEntTotalServicoXMLInfo.ValISS_nfets
            Me.ValIRRF_nfets = objNotaFiscalEntTotalServicoXMLInfo.ValIRRF_nfets
            Me.ValPIS_nfets = objNotaFiscalEntTotalServicoXMLInfo.ValPIS_nfets
            Me.ValCOFINS_nfets = objNotaFiscalEntTotalServicoXMLInfo.ValCOFINS_nfets
            Me.ValCSLL_nfets = objNotaFiscalEntTotalServicoXMLInfo.ValCSLL_nfets
            Me.ValINSS_nfets = objNotaFiscalEntTotalServicoXMLInfo.ValINSS_nfets
           
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, hands the Info object to the base Insert, and returns the Identificador_nfets
    ''' held by that object afterwards, which is whatever the base call left in it.
    ''' </summary>
    Public Function Insert(ByVal objNotaFiscalEntTotalServicoXMLInfo as NotaFiscalEntTotalServicoXMLInfo) As Integer
        Try

            ValidaDados(objNotaFiscalEntTotalServicoXMLInfo)
            MyBase.Insert(objNotaFiscalEntTotalServicoXMLInfo)
            Return objNotaFiscalEntTotalServicoXMLInfo.Identificador_nfets

        Catch ex As Exception
            Throw
        End Try
    End Function

     ''' <summary>
     ''' Validates, then delegates the update to the base Alter; the loaded rows are not touched
     ''' here.
     ''' </summary>
     Public Sub Alter(ByVal objNotaFiscalEntTotalServicoXMLInfo as NotaFiscalEntTotalServicoXMLInfo)
         Try
            ValidaDados(objNotaFiscalEntTotalServicoXMLInfo)
            MyBase.Alter(objNotaFiscalEntTotalServicoXMLInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new Info object carrying only Identificador_nfets and calls the Info
    ''' overload, so both entry points share one delete sequence.
    ''' </summary>
    Public Sub Delete(ByVal Identificador_nfets as Integer)
        Try

            ValidaDELETE(Identificador_nfets)
            Dim objNotaFiscalEntTotalServicoXMLInfo As New NotaFiscalEntTotalServicoXMLInfo()
            objNotaFiscalEntTotalServicoXMLInfo.Identificador_nfets = Identificador_nfets
            Delete(objNotaFiscalEntTotalServicoXMLInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same row from the loaded recordset so
    ''' the two stay in step; when no rows are loaded, only the base delete happens.
    ''' </summary>
    Public Sub Delete(ByVal objNotaFiscalEntTotalServicoXMLInfo As NotaFiscalEntTotalServicoXMLInfo)
        Dim objTemp As New NotaFiscalEntTotalServicoXML()
        Try

            ValidaDELETE(objNotaFiscalEntTotalServicoXMLInfo.Identificador_nfets)
            MyBase.Delete(objNotaFiscalEntTotalServicoXMLInfo)

            ' Exiting before ArmazenarPosicaoEFiltro keeps the save and RestaurarPosicaoFiltro
            ' calls paired.
            If Me.RowCount = 0 Then Exit Sub
            ' Saves position and filter because FindByPrimaryKey moves the view;
            ' RestaurarPosicaoFiltro puts them back afterwards.
            Me.ArmazenarPosicaoEFiltro()

            ' A fresh Info object carrying only the key is used for the lookup, so other values in
            ' the caller's object play no part in finding the row.
            Dim objWrkNotaFiscalEntTotalServicoXMLInfo As New NotaFiscalEntTotalServicoXMLInfo()
            objWrkNotaFiscalEntTotalServicoXMLInfo.Identificador_nfets = objNotaFiscalEntTotalServicoXMLInfo.Identificador_nfets
            Me.FindByPrimaryKey(objWrkNotaFiscalEntTotalServicoXMLInfo)
            ' EOF after the lookup means the row is not loaded, and nothing is removed locally.
            ' When it is found, adAffectCurrent limits both the delete and AcceptChanges to that
            ' one row.
            If Not Me.DefaultView.EOF Then
                Me.DefaultView.Delete(gblt_UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(gblt_UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' If any step above throws, this line is skipped and the view keeps the position
            ' FindByPrimaryKey left.
            Me.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new Info object on every call from the current row, reading each of the nine
    ''' columns, key included, through the typed getters.
    ''' </summary>
    Public Function GetInfoData() As NotaFiscalEntTotalServicoXMLInfo
        Dim objNotaFiscalEntTotalServicoXMLInfo as New NotaFiscalEntTotalServicoXMLInfo()
        ' Values are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise the returned object carries only its default
        ' values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.Bof) Then
        
            objNotaFiscalEntTotalServicoXMLInfo.Identificador_nfets = Me.Identificador_nfets
            objNotaFiscalEntTotalServicoXMLInfo.IdentificadorNFe_nfets = Me.IdentificadorNFe_nfets
            objNotaFiscalEntTotalServicoXMLInfo.ValTotServ_nfets = Me.ValTotServ_nfets
            objNotaFiscalEntTotalServicoXMLInfo.ValISS_nfets = Me.ValISS_nfets
            objNotaFiscalEntTotalServicoXMLInfo.ValIRRF_nfets = Me.ValIRRF_nfets
            objNotaFiscalEntTotalServicoXMLInfo.ValPIS_nfets = Me.ValPIS_nfets
            objNotaFiscalEntTotalServicoXMLInfo.ValCOFINS_nfets = Me.ValCOFINS_nfets
            objNotaFiscalEntTotalServicoXMLInfo.ValCSLL_nfets = Me.ValCSLL_nfets
            objNotaFiscalEntTotalServicoXMLInfo.ValINSS_nfets = Me.ValINSS_nfets
            
        End If
        Return objNotaFiscalEntTotalServicoXMLInfo
    End Function


    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than storing a parameter, which
    ''' is why GetInsertCommand identifies the key by Name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Identificador_nfets() As gblt_UAUADODB.Parameter
            Get
                ' The Integer parameters pass SqlDbType.Int with size 0, while the Double
                ' parameters below pass adDouble with 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Identificador_nfets", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IdentificadorNFe_nfets() As gblt_UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IdentificadorNFe_nfets", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValTotServ_nfets() As gblt_UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotServ_nfets", gblt_UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValISS_nfets() As gblt_UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValISS_nfets", gblt_UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValIRRF_nfets() As gblt_UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIRRF_nfets", gblt_UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValPIS_nfets() As gblt_UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValPIS_nfets", gblt_UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCOFINS_nfets() As gblt_UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCOFINS_nfets", gblt_UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCSLL_nfets() As gblt_UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCSLL_nfets", gblt_UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValINSS_nfets() As gblt_UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValINSS_nfets", gblt_UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    End Class
End Class
