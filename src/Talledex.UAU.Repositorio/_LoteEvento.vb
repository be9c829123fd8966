' Wraps the LoteEvento table as a recordset-backed entity built on SqlClientEntity. Typed
' properties read and write the current row's columns, and the s_ properties do the same through
' text, mapping an empty string to a database null. Queries are composed by registering where,
' aggregate and join parameters on the inherited Query object through the Where, Aggregate and
' Joins members; each is created once per entity and cached, the tear-off classes build
' parameters, and the outer clause classes keep the first one per column. Insert, update and
' delete are ADO text commands whose positional placeholders follow the order in which
' CreateParameters appends the Parameters objects. The info-object methods run ValidaDados before
' AddNew, Insert or Alter, and GetInfoData copies the current row back into a LoteEventoInfo.
#Region "Usings..."
Imports System
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Text

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
#End Region



#Region "Base"
''' <summary>
''' Encapsulates access to the LoteEvento table.
''' </summary>
Public MustInherit Class _LoteEvento
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property hands its slot and the column name to
    ''' GetField, so this single instance serves all getters and setters of the entity; it is not
    ''' reassigned anywhere in this class.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM first runs; from then on that call returns this same
    ''' instance.
    ''' </summary>
    Private _columnNamesCOM As LoteEventoColumnNames

    ''' <summary>
    ''' QuerySource is set to the table name before anything else runs. LoadAll, LoadByPrimaryKey,
    ''' the insert and delete commands and every tear-off where parameter read it, so a different
    ''' value here redirects all of them to another table.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "LoteEvento"
    End Sub

    ''' <summary>
    ''' Forwards to the base AddNew without adding anything. The info overload further down calls
    ''' MyBase.AddNew directly and so does not pass through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes a Nothing parameter list, so the statement carries no parameter declarations. Unlike
    ''' the other statements here, the table name is not wrapped in brackets. The Boolean comes
    ''' straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParams As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal NumLote_lotEvt As Long) As Boolean
        Dim listParams As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim strWhere As String = ""
        listParams.Add(Parameters.NumLote_lotEvt, NumLote_lotEvt)
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
        ' strWhere is still empty here, so strSql ends right after the WHERE keyword; the
        ' predicate is joined on only in the LoadFromSql call below.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The predicate text comes from the base class. It is concatenated after strSql in the
        ' next line, so the WHERE keyword always precedes it.
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql & strWhere, listParams, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Lazily creates the LoteEventoColumnNames instance on the first call and returns the cached
    ''' one afterwards. Every caller therefore shares one object, whose properties return the same
    ''' strings as the ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As LoteEventoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New LoteEventoColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"
    ''' <summary>
    ''' Maps NumLote_lotEvt, declared BigInt in Parameters and named by GetIdentityField. AddNew
    ''' with an info object never assigns it. The insert command leaves it out of the column list
    ''' and reads it back through an output parameter.
    ''' </summary>
    Public Overridable Property NumLote_lotEvt() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumLote_lotEvt, ColumnNames.NumLote_lotEvt))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NumLote_lotEvt, ColumnNames.NumLote_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps DtGeracao_lotEvt, a DateTime parameter. ValidaDadosNotNull treats it as required, and
    ''' both AddNew and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property DtGeracao_lotEvt() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtGeracao_lotEvt, ColumnNames.DtGeracao_lotEvt))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DtGeracao_lotEvt, ColumnNames.DtGeracao_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps DtEnvio_lotEvt, a DateTime parameter that AddNew and GetInfoData treat as nullable. A
    ''' null on the info object becomes SetColumnNull on the row, and a null column leaves the info
    ''' member at its default.
    ''' </summary>
    Public Overridable Property DtEnvio_lotEvt() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtEnvio_lotEvt, ColumnNames.DtEnvio_lotEvt))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DtEnvio_lotEvt, ColumnNames.DtEnvio_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps DtRecepcao_lotEvt, another DateTime column that AddNew and GetInfoData handle as
    ''' nullable, in the same way as DtEnvio_lotEvt.
    ''' </summary>
    Public Overridable Property DtRecepcao_lotEvt() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtRecepcao_lotEvt, ColumnNames.DtRecepcao_lotEvt))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DtRecepcao_lotEvt, ColumnNames.DtRecepcao_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps VerAplRec_lotEvt, a VarChar parameter of size 20. ValidaDadosNotNull rejects an info
    ''' object whose member is Nothing, so AddNew assigns it directly instead of marking it null.
    ''' </summary>
    Public Overridable Property VerAplRec_lotEvt() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.VerAplRec_lotEvt, ColumnNames.VerAplRec_lotEvt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.VerAplRec_lotEvt, ColumnNames.VerAplRec_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps ProtocoloEnvio_lotEvt, a VarChar parameter of size 40 that AddNew and GetInfoData treat
    ''' as nullable.
    ''' </summary>
    Public Overridable Property ProtocoloEnvio_lotEvt() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ProtocoloEnvio_lotEvt, ColumnNames.ProtocoloEnvio_lotEvt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ProtocoloEnvio_lotEvt, ColumnNames.ProtocoloEnvio_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps GrupoEvento_lotEvt as a Byte, matching the TinyInt parameter, so values run from 0 to
    ''' 255. AddNew and GetInfoData copy it without a null check, and ValidaDadosNotNull does not
    ''' test it.
    ''' </summary>
    Public Overridable Property GrupoEvento_lotEvt() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.GrupoEvento_lotEvt, ColumnNames.GrupoEvento_lotEvt))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.GrupoEvento_lotEvt, ColumnNames.GrupoEvento_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps TempoProcessamento_lotEvt as an Integer, matching the Int parameter. It is copied to
    ''' and from info objects only when not null.
    ''' </summary>
    Public Overridable Property TempoProcessamento_lotEvt() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.TempoProcessamento_lotEvt, ColumnNames.TempoProcessamento_lotEvt))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.TempoProcessamento_lotEvt, ColumnNames.TempoProcessamento_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps StatusEnvio_lotEvt as an Integer (Int parameter). It is handled as nullable when copied
    ''' to and from an info object.
    ''' </summary>
    Public Overridable Property StatusEnvio_lotEvt() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.StatusEnvio_lotEvt, ColumnNames.StatusEnvio_lotEvt))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.StatusEnvio_lotEvt, ColumnNames.StatusEnvio_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps StatusProcessamento_lotEvt as an Integer (Int parameter). Like StatusEnvio_lotEvt, it
    ''' is copied only when not null.
    ''' </summary>
    Public Overridable Property StatusProcessamento_lotEvt() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.StatusProcessamento_lotEvt, ColumnNames.StatusProcessamento_lotEvt))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.StatusProcessamento_lotEvt, ColumnNames.StatusProcessamento_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps UsrAlt_lotEvt, a VarChar parameter of size 8. ValidaDadosNotNull requires it but
    ''' rejects only Nothing, so an empty string gets through. AddNew and GetInfoData copy it
    ''' without a null check.
    ''' </summary>
    Public Overridable Property UsrAlt_lotEvt() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_lotEvt, ColumnNames.UsrAlt_lotEvt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_lotEvt, ColumnNames.UsrAlt_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps CnpjCpfTransmissor_lotEvt, a VarChar parameter of size 14 that AddNew and GetInfoData
    ''' treat as nullable.
    ''' </summary>
    Public Overridable Property CnpjCpfTransmissor_lotEvt() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CnpjCpfTransmissor_lotEvt, ColumnNames.CnpjCpfTransmissor_lotEvt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CnpjCpfTransmissor_lotEvt, ColumnNames.CnpjCpfTransmissor_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps CodEmp_lotEvt as a Short, matching the SmallInt parameter, so the range is -32768 to
    ''' 32767. It is nullable when copied to and from an info object.
    ''' </summary>
    Public Overridable Property CodEmp_lotEvt() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_lotEvt, ColumnNames.CodEmp_lotEvt))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_lotEvt, ColumnNames.CodEmp_lotEvt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps XmlRetorno_lotEvt, declared as a Text parameter whose size is Integer.MaxValue. It is
    ''' nullable when copied to and from an info object.
    ''' </summary>
    Public Overridable Property XmlRetorno_lotEvt() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.XmlRetorno_lotEvt, ColumnNames.XmlRetorno_lotEvt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.XmlRetorno_lotEvt, ColumnNames.XmlRetorno_lotEvt), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Text view of NumLote_lotEvt. The getter checks IsColumnNull before converting, so a null
    ''' column reads as String.Empty. In the setter, VB string = treats Nothing as equal to
    ''' String.Empty, so both Nothing and "" mark the column null. Any other text goes through
    ''' SetLongAsString and then the typed setter, so it is stored exactly as an assigned Long would
    ''' be.
    ''' </summary>
    Public Overridable Property s_NumLote_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumLote_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumLote_lotEvt, ColumnNames.NumLote_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumLote_lotEvt)
            Else
                Me.NumLote_lotEvt = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of DtGeracao_lotEvt; the text is turned into a Date by SetDateTimeAsString before
    ''' the typed setter runs. Assigning "" nulls the column even though ValidaDadosNotNull requires
    ''' the info member, because this path never calls ValidaDados.
    ''' </summary>
    Public Overridable Property s_DtGeracao_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtGeracao_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtGeracao_lotEvt, ColumnNames.DtGeracao_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtGeracao_lotEvt)
            Else
                Me.DtGeracao_lotEvt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of DtEnvio_lotEvt. Null and empty text map onto each other in both directions, so
    ''' reading a null column and writing that result back leaves the column null.
    ''' </summary>
    Public Overridable Property s_DtEnvio_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtEnvio_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtEnvio_lotEvt, ColumnNames.DtEnvio_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtEnvio_lotEvt)
            Else
                Me.DtEnvio_lotEvt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of DtRecepcao_lotEvt, converting through GetDateTimeAsString and
    ''' SetDateTimeAsString. The empty-string test runs before any conversion, so "" never reaches
    ''' the date conversion.
    ''' </summary>
    Public Overridable Property s_DtRecepcao_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtRecepcao_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtRecepcao_lotEvt, ColumnNames.DtRecepcao_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtRecepcao_lotEvt)
            Else
                Me.DtRecepcao_lotEvt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of VerAplRec_lotEvt. Because "" is taken as null, this property has no way to
    ''' write an empty string value; it nulls the column instead.
    ''' </summary>
    Public Overridable Property s_VerAplRec_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.VerAplRec_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.VerAplRec_lotEvt, ColumnNames.VerAplRec_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.VerAplRec_lotEvt)
            Else
                Me.VerAplRec_lotEvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ProtocoloEnvio_lotEvt. Non-empty text passes through SetStringAsString before
    ''' reaching the typed setter, and a null column reads as String.Empty without calling
    ''' GetStringAsString.
    ''' </summary>
    Public Overridable Property s_ProtocoloEnvio_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ProtocoloEnvio_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ProtocoloEnvio_lotEvt, ColumnNames.ProtocoloEnvio_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ProtocoloEnvio_lotEvt)
            Else
                Me.ProtocoloEnvio_lotEvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of GrupoEvento_lotEvt. The getter formats through GetByteAsString, and the setter
    ''' parses through SetByteAsString before assigning the Byte property.
    ''' </summary>
    Public Overridable Property s_GrupoEvento_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.GrupoEvento_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.GrupoEvento_lotEvt, ColumnNames.GrupoEvento_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.GrupoEvento_lotEvt)
            Else
                Me.GrupoEvento_lotEvt = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of TempoProcessamento_lotEvt. It uses the Integer conversions, and
    ''' GetIntegerAsString is reached only for a non-null column.
    ''' </summary>
    Public Overridable Property s_TempoProcessamento_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TempoProcessamento_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TempoProcessamento_lotEvt, ColumnNames.TempoProcessamento_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TempoProcessamento_lotEvt)
            Else
                Me.TempoProcessamento_lotEvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of StatusEnvio_lotEvt. A null column yields String.Empty, while any stored value,
    ''' including 0, yields the text from GetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_StatusEnvio_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.StatusEnvio_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.StatusEnvio_lotEvt, ColumnNames.StatusEnvio_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.StatusEnvio_lotEvt)
            Else
                Me.StatusEnvio_lotEvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of StatusProcessamento_lotEvt, with the same null and empty-string mapping as the
    ''' other Integer columns.
    ''' </summary>
    Public Overridable Property s_StatusProcessamento_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.StatusProcessamento_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.StatusProcessamento_lotEvt, ColumnNames.StatusProcessamento_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.StatusProcessamento_lotEvt)
            Else
                Me.StatusProcessamento_lotEvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of UsrAlt_lotEvt. Assigning "" here nulls a column that ValidaDadosNotNull treats
    ''' as required on info objects; this property does not validate.
    ''' </summary>
    Public Overridable Property s_UsrAlt_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_lotEvt, ColumnNames.UsrAlt_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_lotEvt)
            Else
                Me.UsrAlt_lotEvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of CnpjCpfTransmissor_lotEvt. Non-empty text goes through SetStringAsString and
    ''' then the typed setter.
    ''' </summary>
    Public Overridable Property s_CnpjCpfTransmissor_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CnpjCpfTransmissor_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CnpjCpfTransmissor_lotEvt, ColumnNames.CnpjCpfTransmissor_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CnpjCpfTransmissor_lotEvt)
            Else
                Me.CnpjCpfTransmissor_lotEvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of CodEmp_lotEvt. Conversion goes through GetShortAsString and SetShortAsString,
    ''' and empty text means null.
    ''' </summary>
    Public Overridable Property s_CodEmp_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodEmp_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_lotEvt, ColumnNames.CodEmp_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodEmp_lotEvt)
            Else
                Me.CodEmp_lotEvt = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of XmlRetorno_lotEvt, with the same mapping: a null column reads as String.Empty,
    ''' and empty or Nothing text nulls the column.
    ''' </summary>
    Public Overridable Property s_XmlRetorno_lotEvt() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.XmlRetorno_lotEvt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.XmlRetorno_lotEvt, ColumnNames.XmlRetorno_lotEvt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.XmlRetorno_lotEvt)
            Else
                Me.XmlRetorno_lotEvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity's query. Each column property returns one
    ''' WhereParameter, created through TearOff on first access and then cached, so reading the
    ''' property repeatedly registers only one condition. WhereClauseReset clears the caches and
    ''' flushes the query's where parameters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept as a BusinessEntity. Every parameter is registered on its Query under
        ''' its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off on first use and reuses it afterwards. The tear-off keeps only the
        ''' back reference to this clause, so one instance serves every column.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Uncached factory: each property access builds a new WhereParameter with the Equal
        ''' operand and adds it to the entity's query. Reading the same property twice therefore
        ''' registers two conditions on that column. The outer WhereClause properties are the ones
        ''' that keep just the first.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumLote_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLote_lotEvt, Parameters.NumLote_lotEvt, WhereParameter.Operand.Equal)
                    ' Registration is keyed by the entity's QuerySource, so the condition targets
                    ' whatever table the constructor set, LoteEvento by default.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds a new Equal condition on DtGeracao_lotEvt with a DateTime parameter and
            ''' registers it; every read adds another.
            ''' </summary>
            Public ReadOnly Property DtGeracao_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtGeracao_lotEvt, Parameters.DtGeracao_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for DtEnvio_lotEvt, so repeated reads register repeated conditions.
            ''' </summary>
            Public ReadOnly Property DtEnvio_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtEnvio_lotEvt, Parameters.DtEnvio_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for DtRecepcao_lotEvt, with a new DateTime parameter on each read.
            ''' </summary>
            Public ReadOnly Property DtRecepcao_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtRecepcao_lotEvt, Parameters.DtRecepcao_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for VerAplRec_lotEvt, whose parameter is VarChar of size 20.
            ''' </summary>
            Public ReadOnly Property VerAplRec_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VerAplRec_lotEvt, Parameters.VerAplRec_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for ProtocoloEnvio_lotEvt, whose parameter is VarChar of size 40.
            ''' </summary>
            Public ReadOnly Property ProtocoloEnvio_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProtocoloEnvio_lotEvt, Parameters.ProtocoloEnvio_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for GrupoEvento_lotEvt, with a TinyInt parameter.
            ''' </summary>
            Public ReadOnly Property GrupoEvento_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GrupoEvento_lotEvt, Parameters.GrupoEvento_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for TempoProcessamento_lotEvt, with an Int parameter.
            ''' </summary>
            Public ReadOnly Property TempoProcessamento_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TempoProcessamento_lotEvt, Parameters.TempoProcessamento_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for StatusEnvio_lotEvt, with an Int parameter.
            ''' </summary>
            Public ReadOnly Property StatusEnvio_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusEnvio_lotEvt, Parameters.StatusEnvio_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for StatusProcessamento_lotEvt, with an Int parameter.
            ''' </summary>
            Public ReadOnly Property StatusProcessamento_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusProcessamento_lotEvt, Parameters.StatusProcessamento_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for UsrAlt_lotEvt, whose parameter is VarChar of size 8.
            ''' </summary>
            Public ReadOnly Property UsrAlt_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_lotEvt, Parameters.UsrAlt_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for CnpjCpfTransmissor_lotEvt, whose parameter is VarChar of size 14.
            ''' </summary>
            Public ReadOnly Property CnpjCpfTransmissor_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CnpjCpfTransmissor_lotEvt, Parameters.CnpjCpfTransmissor_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for CodEmp_lotEvt, with a SmallInt parameter.
            ''' </summary>
            Public ReadOnly Property CodEmp_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_lotEvt, Parameters.CodEmp_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for XmlRetorno_lotEvt, whose parameter is Text.
            ''' </summary>
            Public ReadOnly Property XmlRetorno_lotEvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.XmlRetorno_lotEvt, Parameters.XmlRetorno_lotEvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference used only to reach the entity's Query and QuerySource; it is set
            ''' once, by the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the cached condition for NumLote_lotEvt, creating and registering it through
        ''' TearOff only on the first read. After WhereClauseReset, the next read registers a new
        ''' one.
        ''' </summary>
        Public ReadOnly Property NumLote_lotEvt() As WhereParameter
            Get
                If _NumLote_lotEvt_W Is Nothing Then
                    _NumLote_lotEvt_W = TearOff.NumLote_lotEvt
                End If
                Return _NumLote_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for DtGeracao_lotEvt; only the first read since the last reset reaches
        ''' TearOff.
        ''' </summary>
        Public ReadOnly Property DtGeracao_lotEvt() As WhereParameter
            Get
                If _DtGeracao_lotEvt_W Is Nothing Then
                    _DtGeracao_lotEvt_W = TearOff.DtGeracao_lotEvt
                End If
                Return _DtGeracao_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for DtEnvio_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property DtEnvio_lotEvt() As WhereParameter
            Get
                If _DtEnvio_lotEvt_W Is Nothing Then
                    _DtEnvio_lotEvt_W = TearOff.DtEnvio_lotEvt
                End If
                Return _DtEnvio_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for DtRecepcao_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property DtRecepcao_lotEvt() As WhereParameter
            Get
                If _DtRecepcao_lotEvt_W Is Nothing Then
                    _DtRecepcao_lotEvt_W = TearOff.DtRecepcao_lotEvt
                End If
                Return _DtRecepcao_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for VerAplRec_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property VerAplRec_lotEvt() As WhereParameter
            Get
                If _VerAplRec_lotEvt_W Is Nothing Then
                    _VerAplRec_lotEvt_W = TearOff.VerAplRec_lotEvt
                End If
                Return _VerAplRec_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for ProtocoloEnvio_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property ProtocoloEnvio_lotEvt() As WhereParameter
            Get
                If _ProtocoloEnvio_lotEvt_W Is Nothing Then
                    _ProtocoloEnvio_lotEvt_W = TearOff.ProtocoloEnvio_lotEvt
                End If
                Return _ProtocoloEnvio_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for GrupoEvento_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property GrupoEvento_lotEvt() As WhereParameter
            Get
                If _GrupoEvento_lotEvt_W Is Nothing Then
                    _GrupoEvento_lotEvt_W = TearOff.GrupoEvento_lotEvt
                End If
                Return _GrupoEvento_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for TempoProcessamento_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property TempoProcessamento_lotEvt() As WhereParameter
            Get
                If _TempoProcessamento_lotEvt_W Is Nothing Then
                    _TempoProcessamento_lotEvt_W = TearOff.TempoProcessamento_lotEvt
                End If
                Return _TempoProcessamento_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for StatusEnvio_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property StatusEnvio_lotEvt() As WhereParameter
            Get
                If _StatusEnvio_lotEvt_W Is Nothing Then
                    _StatusEnvio_lotEvt_W = TearOff.StatusEnvio_lotEvt
                End If
                Return _StatusEnvio_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for StatusProcessamento_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property StatusProcessamento_lotEvt() As WhereParameter
            Get
                If _StatusProcessamento_lotEvt_W Is Nothing Then
                    _StatusProcessamento_lotEvt_W = TearOff.StatusProcessamento_lotEvt
                End If
                Return _StatusProcessamento_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for UsrAlt_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property UsrAlt_lotEvt() As WhereParameter
            Get
                If _UsrAlt_lotEvt_W Is Nothing Then
                    _UsrAlt_lotEvt_W = TearOff.UsrAlt_lotEvt
                End If
                Return _UsrAlt_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for CnpjCpfTransmissor_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property CnpjCpfTransmissor_lotEvt() As WhereParameter
            Get
                If _CnpjCpfTransmissor_lotEvt_W Is Nothing Then
                    _CnpjCpfTransmissor_lotEvt_W = TearOff.CnpjCpfTransmissor_lotEvt
                End If
                Return _CnpjCpfTransmissor_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for CodEmp_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property CodEmp_lotEvt() As WhereParameter
            Get
                If _CodEmp_lotEvt_W Is Nothing Then
                    _CodEmp_lotEvt_W = TearOff.CodEmp_lotEvt
                End If
                Return _CodEmp_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for XmlRetorno_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property XmlRetorno_lotEvt() As WhereParameter
            Get
                If _XmlRetorno_lotEvt_W Is Nothing Then
                    _XmlRetorno_lotEvt_W = TearOff.XmlRetorno_lotEvt
                End If
                Return _XmlRetorno_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches of the first registered WhereParameter. All fourteen start as Nothing,
        ''' and WhereClauseReset clears them together.
        ''' </summary>
        Private _NumLote_lotEvt_W As WhereParameter = Nothing
        Private _DtGeracao_lotEvt_W As WhereParameter = Nothing
        Private _DtEnvio_lotEvt_W As WhereParameter = Nothing
        Private _DtRecepcao_lotEvt_W As WhereParameter = Nothing
        Private _VerAplRec_lotEvt_W As WhereParameter = Nothing
        Private _ProtocoloEnvio_lotEvt_W As WhereParameter = Nothing
        Private _GrupoEvento_lotEvt_W As WhereParameter = Nothing
        Private _TempoProcessamento_lotEvt_W As WhereParameter = Nothing
        Private _StatusEnvio_lotEvt_W As WhereParameter = Nothing
        Private _StatusProcessamento_lotEvt_W As WhereParameter = Nothing
        Private _UsrAlt_lotEvt_W As WhereParameter = Nothing
        Private _CnpjCpfTransmissor_lotEvt_W As WhereParameter = Nothing
        Private _CodEmp_lotEvt_W As WhereParameter = Nothing
        Private _XmlRetorno_lotEvt_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition before calling FlushWhereParameters on the entity's query.
        ''' With the caches cleared, the next read of a column property goes through TearOff again
        ''' and registers a new parameter instead of returning the old object.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumLote_lotEvt_W = Nothing
            _DtGeracao_lotEvt_W = Nothing
            _DtEnvio_lotEvt_W = Nothing
            _DtRecepcao_lotEvt_W = Nothing
            _VerAplRec_lotEvt_W = Nothing
            _ProtocoloEnvio_lotEvt_W = Nothing
            _GrupoEvento_lotEvt_W = Nothing
            _TempoProcessamento_lotEvt_W = Nothing
            _StatusEnvio_lotEvt_W = Nothing
            _StatusProcessamento_lotEvt_W = Nothing
            _UsrAlt_lotEvt_W = Nothing
            _CnpjCpfTransmissor_lotEvt_W = Nothing
            _CodEmp_lotEvt_W = Nothing
            _XmlRetorno_lotEvt_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Entity whose Query receives every parameter; it is set only in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Creates the WhereClause on first access, passing this entity, and returns the same instance
    ''' afterwards. Its cached conditions therefore persist across reads until WhereClauseReset
    ''' runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Where; it stays Nothing until the first access.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregates. AggregateParameter objects are built from column
    ''' name and parameter without an operand and are registered with AddAggregateParameter. Caching
    ''' and reset follow the same scheme as the where clause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the aggregate tear-off on first use. Like the where tear-off, it holds only the
        ''' back reference.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Uncached: each property read creates and registers a new AggregateParameter, so two
        ''' reads of one column add two aggregate entries to the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Registers an aggregate on NumLote_lotEvt and returns the same object that was passed
            ''' to AddAggregateParameter.
            ''' </summary>
            Public ReadOnly Property NumLote_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLote_lotEvt, Parameters.NumLote_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on DtGeracao_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property DtGeracao_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtGeracao_lotEvt, Parameters.DtGeracao_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on DtEnvio_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property DtEnvio_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtEnvio_lotEvt, Parameters.DtEnvio_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on DtRecepcao_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property DtRecepcao_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtRecepcao_lotEvt, Parameters.DtRecepcao_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on VerAplRec_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property VerAplRec_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VerAplRec_lotEvt, Parameters.VerAplRec_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on ProtocoloEnvio_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property ProtocoloEnvio_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProtocoloEnvio_lotEvt, Parameters.ProtocoloEnvio_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on GrupoEvento_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property GrupoEvento_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoEvento_lotEvt, Parameters.GrupoEvento_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on TempoProcessamento_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property TempoProcessamento_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TempoProcessamento_lotEvt, Parameters.TempoProcessamento_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on StatusEnvio_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property StatusEnvio_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusEnvio_lotEvt, Parameters.StatusEnvio_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on StatusProcessamento_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property StatusProcessamento_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusProcessamento_lotEvt, Parameters.StatusProcessamento_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on UsrAlt_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property UsrAlt_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_lotEvt, Parameters.UsrAlt_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on CnpjCpfTransmissor_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property CnpjCpfTransmissor_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CnpjCpfTransmissor_lotEvt, Parameters.CnpjCpfTransmissor_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on CodEmp_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property CodEmp_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_lotEvt, Parameters.CodEmp_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new aggregate on XmlRetorno_lotEvt on every read.
            ''' </summary>
            Public ReadOnly Property XmlRetorno_lotEvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.XmlRetorno_lotEvt, Parameters.XmlRetorno_lotEvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning AggregateClause, used to reach its entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the cached aggregate for NumLote_lotEvt, registering it through TearOff only on
        ''' the first read since the last AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumLote_lotEvt() As AggregateParameter
            Get
                If _NumLote_lotEvt_W Is Nothing Then
                    _NumLote_lotEvt_W = TearOff.NumLote_lotEvt
                End If
                Return _NumLote_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for DtGeracao_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property DtGeracao_lotEvt() As AggregateParameter
            Get
                If _DtGeracao_lotEvt_W Is Nothing Then
                    _DtGeracao_lotEvt_W = TearOff.DtGeracao_lotEvt
                End If
                Return _DtGeracao_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for DtEnvio_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property DtEnvio_lotEvt() As AggregateParameter
            Get
                If _DtEnvio_lotEvt_W Is Nothing Then
                    _DtEnvio_lotEvt_W = TearOff.DtEnvio_lotEvt
                End If
                Return _DtEnvio_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for DtRecepcao_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property DtRecepcao_lotEvt() As AggregateParameter
            Get
                If _DtRecepcao_lotEvt_W Is Nothing Then
                    _DtRecepcao_lotEvt_W = TearOff.DtRecepcao_lotEvt
                End If
                Return _DtRecepcao_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for VerAplRec_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property VerAplRec_lotEvt() As AggregateParameter
            Get
                If _VerAplRec_lotEvt_W Is Nothing Then
                    _VerAplRec_lotEvt_W = TearOff.VerAplRec_lotEvt
                End If
                Return _VerAplRec_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for ProtocoloEnvio_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property ProtocoloEnvio_lotEvt() As AggregateParameter
            Get
                If _ProtocoloEnvio_lotEvt_W Is Nothing Then
                    _ProtocoloEnvio_lotEvt_W = TearOff.ProtocoloEnvio_lotEvt
                End If
                Return _ProtocoloEnvio_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for GrupoEvento_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property GrupoEvento_lotEvt() As AggregateParameter
            Get
                If _GrupoEvento_lotEvt_W Is Nothing Then
                    _GrupoEvento_lotEvt_W = TearOff.GrupoEvento_lotEvt
                End If
                Return _GrupoEvento_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for TempoProcessamento_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property TempoProcessamento_lotEvt() As AggregateParameter
            Get
                If _TempoProcessamento_lotEvt_W Is Nothing Then
                    _TempoProcessamento_lotEvt_W = TearOff.TempoProcessamento_lotEvt
                End If
                Return _TempoProcessamento_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for StatusEnvio_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property StatusEnvio_lotEvt() As AggregateParameter
            Get
                If _StatusEnvio_lotEvt_W Is Nothing Then
                    _StatusEnvio_lotEvt_W = TearOff.StatusEnvio_lotEvt
                End If
                Return _StatusEnvio_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for StatusProcessamento_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property StatusProcessamento_lotEvt() As AggregateParameter
            Get
                If _StatusProcessamento_lotEvt_W Is Nothing Then
                    _StatusProcessamento_lotEvt_W = TearOff.StatusProcessamento_lotEvt
                End If
                Return _StatusProcessamento_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for UsrAlt_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property UsrAlt_lotEvt() As AggregateParameter
            Get
                If _UsrAlt_lotEvt_W Is Nothing Then
                    _UsrAlt_lotEvt_W = TearOff.UsrAlt_lotEvt
                End If
                Return _UsrAlt_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for CnpjCpfTransmissor_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property CnpjCpfTransmissor_lotEvt() As AggregateParameter
            Get
                If _CnpjCpfTransmissor_lotEvt_W Is Nothing Then
                    _CnpjCpfTransmissor_lotEvt_W = TearOff.CnpjCpfTransmissor_lotEvt
                End If
                Return _CnpjCpfTransmissor_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for CodEmp_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property CodEmp_lotEvt() As AggregateParameter
            Get
                If _CodEmp_lotEvt_W Is Nothing Then
                    _CodEmp_lotEvt_W = TearOff.CodEmp_lotEvt
                End If
                Return _CodEmp_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for XmlRetorno_lotEvt, created on first read.
        ''' </summary>
        Public ReadOnly Property XmlRetorno_lotEvt() As AggregateParameter
            Get
                If _XmlRetorno_lotEvt_W Is Nothing Then
                    _XmlRetorno_lotEvt_W = TearOff.XmlRetorno_lotEvt
                End If
                Return _XmlRetorno_lotEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches of the first registered AggregateParameter; all fourteen are cleared
        ''' together by AggregateClauseReset.
        ''' </summary>
        Private _NumLote_lotEvt_W As AggregateParameter = Nothing
        Private _DtGeracao_lotEvt_W As AggregateParameter = Nothing
        Private _DtEnvio_lotEvt_W As AggregateParameter = Nothing
        Private _DtRecepcao_lotEvt_W As AggregateParameter = Nothing
        Private _VerAplRec_lotEvt_W As AggregateParameter = Nothing
        Private _ProtocoloEnvio_lotEvt_W As AggregateParameter = Nothing
        Private _GrupoEvento_lotEvt_W As AggregateParameter = Nothing
        Private _TempoProcessamento_lotEvt_W As AggregateParameter = Nothing
        Private _StatusEnvio_lotEvt_W As AggregateParameter = Nothing
        Private _StatusProcessamento_lotEvt_W As AggregateParameter = Nothing
        Private _UsrAlt_lotEvt_W As AggregateParameter = Nothing
        Private _CnpjCpfTransmissor_lotEvt_W As AggregateParameter = Nothing
        Private _CodEmp_lotEvt_W As AggregateParameter = Nothing
        Private _XmlRetorno_lotEvt_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears every cached aggregate before calling FlushAggregateParameters on the entity's
        ''' query. The next read of any column property then registers a new aggregate through
        ''' TearOff.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumLote_lotEvt_W = Nothing
            _DtGeracao_lotEvt_W = Nothing
            _DtEnvio_lotEvt_W = Nothing
            _DtRecepcao_lotEvt_W = Nothing
            _VerAplRec_lotEvt_W = Nothing
            _ProtocoloEnvio_lotEvt_W = Nothing
            _GrupoEvento_lotEvt_W = Nothing
            _TempoProcessamento_lotEvt_W = Nothing
            _StatusEnvio_lotEvt_W = Nothing
            _StatusProcessamento_lotEvt_W = Nothing
            _UsrAlt_lotEvt_W = Nothing
            _CnpjCpfTransmissor_lotEvt_W = Nothing
            _CodEmp_lotEvt_W = Nothing
            _XmlRetorno_lotEvt_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Creates the AggregateClause on first access and returns the same instance afterwards,
    ''' keeping its cached aggregates until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Aggregate; it stays Nothing until the first access.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds the INSERT as an ADO text command with positional ? placeholders. CreateParameters
    ''' appends fourteen parameters with NumLote_lotEvt last. The loop lists the other thirteen as
    ''' bracketed column names and placeholders. The final ? after SCOPE_IDENTITY() binds to
    ''' NumLote_lotEvt, which is switched to an output parameter so the generated key comes back
    ''' through it.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim sqlcmd As Command = New CommandClass()
        Dim sqlFields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sqlValues As System.Text.StringBuilder = New System.Text.StringBuilder()

        sqlcmd.CommandType = CommandTypeEnum.adCmdText

        ' The order of appends in CreateParameters is the binding order of the placeholders, so it
        ' must stay aligned with the text built below.
        CreateParameters(sqlcmd)

        Dim sqlparam As Parameter
        For Each sqlparam In sqlcmd.Parameters
            ' Skips the identity column by comparing names, so it appears neither in the column
            ' list nor among the VALUES placeholders.
            If sqlparam.Name <> Parameters.NumLote_lotEvt.Name Then
                sqlFields.Append("[")
                ' Parameter names carry an @ prefix, and removing it yields the column name. For
                ' @DtGeracao_lotEvt the list gains [DtGeracao_lotEvt], and each such column adds
                ' one ? to the values list.
                sqlFields.Append(sqlparam.Name.Replace("@", ""))
                sqlFields.Append("],")
                sqlValues.Append("?")
                sqlValues.Append(",")
            End If
        Next
        Dim parameterPK As Parameter = New ParameterClass()

        ' NumLote_lotEvt is looked up by name in the collection. Marking it as output lets the
        ' SELECT ? = SCOPE_IDENTITY() at the end of the text write the generated key into it.
        sqlcmd.Parameters(Parameters.NumLote_lotEvt.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each list; both lists always hold
        ' thirteen entries here, so neither is empty. The text becomes INSERT INTO [LoteEvento]
        ' ([DtGeracao_lotEvt],...,[XmlRetorno_lotEvt]) VALUES (?,...,?) followed by SELECT ? =
        ' SCOPE_IDENTITY(). The last ? is the fourteenth parameter.
        sqlcmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                New Object() { _
                        QuerySource, _
                        sqlFields.ToString(0, sqlFields.Length - 1), _
                        sqlValues.ToString(0, sqlValues.Length - 1), _
                        "?" _
                })
        Return sqlcmd
    End Function

    ''' <summary>
    ''' Appends the same fourteen parameters and lets the base GetSQLUpdate build the statement text
    ''' from that collection. Any change to CreateParameters therefore changes the update as well.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim sqlcmd As Command = New CommandClass()

        sqlcmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(sqlcmd)
        sqlcmd.CommandText = GetSQLUpdate(sqlcmd.Parameters)

        Return sqlcmd

    End Function

    ''' <summary>
    ''' Only NumLote_lotEvt is appended, so the delete binds just the key. The text from
    ''' UAUADODBUtil.CriaDeclaracaoParametros for this command comes first, and the DELETE with the
    ''' key predicate from GetWherePrimaryKey is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlcmd As Command = New CommandClass()
        Dim sqlWhere As System.Text.StringBuilder = New System.Text.StringBuilder()

        sqlcmd.CommandType = CommandTypeEnum.adCmdText

        sqlcmd.Parameters.Append(Parameters.NumLote_lotEvt)

        sqlcmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sqlcmd)
        sqlcmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return sqlcmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column, each taken from the Parameters properties. Both the insert
    ''' and the update command are built from this collection.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.DtGeracao_lotEvt)

        cmd.Parameters.Append(Parameters.DtEnvio_lotEvt)

        cmd.Parameters.Append(Parameters.DtRecepcao_lotEvt)

        cmd.Parameters.Append(Parameters.VerAplRec_lotEvt)

        cmd.Parameters.Append(Parameters.ProtocoloEnvio_lotEvt)

        cmd.Parameters.Append(Parameters.GrupoEvento_lotEvt)

        cmd.Parameters.Append(Parameters.TempoProcessamento_lotEvt)

        cmd.Parameters.Append(Parameters.StatusEnvio_lotEvt)

        cmd.Parameters.Append(Parameters.StatusProcessamento_lotEvt)

        cmd.Parameters.Append(Parameters.UsrAlt_lotEvt)

        cmd.Parameters.Append(Parameters.CnpjCpfTransmissor_lotEvt)

        cmd.Parameters.Append(Parameters.CodEmp_lotEvt)

        cmd.Parameters.Append(Parameters.XmlRetorno_lotEvt)

        ' Appended last because the insert text ends with SELECT ? = SCOPE_IDENTITY(), and
        ' positional binding gives that final placeholder to the last parameter in the collection.
        ' Moving this line would bind the identity to a different parameter.
        cmd.Parameters.Append(Parameters.NumLote_lotEvt)

    End Sub

    ''' <summary>
    ''' Names the key column with a literal string rather than the ColumnNames constant. The two
    ''' must stay identical so that key lookups and the identity field agree.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumLote_lotEvt"}
    End Function

    ''' <summary>
    ''' The identity column is also the primary key column. That is why inserts omit it from the
    ''' column list and read it back through the output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.NumLote_lotEvt
    End Function

    ''' <summary>
    ''' Positions the recordset on the row at a zero-based Index by rewinding and stepping forward.
    ''' For 5 rows and Index 3, Rewind is followed by 3 MoveNext calls, landing on the fourth row.
    ''' Every call walks from the first row, so the cost grows with Index. With no rows, Index 0
    ''' takes the first branch, and the loop from 0 to -2 does not run, leaving only Rewind.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or beyond RowCount moves to the last row. For example, with 5 rows and
        ' an index of 7, Rewind is followed by 4 MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For indice As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        ' Zero and negative indexes both land on the first row.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()
        For indice As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list and exposes its conditions per LoteEvento
    ''' column. Conditions live in the JoinParameter's JoinConditions dictionary, keyed by column
    ''' text, so the per-column fields here are only a cache. JoinsProxy returns a new wrapper on
    ''' each lookup, so this cache starts empty each time while the dictionary keeps earlier
    ''' conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter itself rather than this wrapper, so it reads and
        ''' writes the shared dictionary directly.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the JoinParameter, passing the column name as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Delegates to the JoinParameter. Join conditions are untouched here; ClearJoinConditions
        ''' handles those.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties this join's conditions. Conditions cached in this wrapper's per-column
        ''' fields are set back to Nothing as well.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumLote_lotEvt_J = Nothing
            _DtGeracao_lotEvt_J = Nothing
            _DtEnvio_lotEvt_J = Nothing
            _DtRecepcao_lotEvt_J = Nothing
            _VerAplRec_lotEvt_J = Nothing
            _ProtocoloEnvio_lotEvt_J = Nothing
            _GrupoEvento_lotEvt_J = Nothing
            _TempoProcessamento_lotEvt_J = Nothing
            _StatusEnvio_lotEvt_J = Nothing
            _StatusProcessamento_lotEvt_J = Nothing
            _UsrAlt_lotEvt_J = Nothing
            _CnpjCpfTransmissor_lotEvt_J = Nothing
            _CodEmp_lotEvt_J = Nothing
            _XmlRetorno_lotEvt_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim col As String

            If FromJoinClause Is Nothing Then
                col = ColumnParameter.Name.Replace("@", "")
            Else
                col = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition is returned unchanged, so the Operand argument has no effect
            ' when the key is already present.
            If _joinparameter.JoinConditions.ContainsKey(col) Then
                Return _joinparameter.JoinConditions(col)
            End If

            ' The new condition is created with the Operand passed in.
            Dim jc As JoinCondition = New JoinCondition(col, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(jc)
            Return jc
        End Function


        ''' <summary>
        ''' Returns the cached condition, or gets one from the tear-off, which reuses an existing
        ''' dictionary entry for NumLote_lotEvt before creating a new one.
        ''' </summary>
        Public ReadOnly Property NumLote_lotEvt() As JoinCondition
            Get
                If _NumLote_lotEvt_J Is Nothing Then
                    _NumLote_lotEvt_J = TearOff.NumLote_lotEvt
                End If
                Return _NumLote_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for DtGeracao_lotEvt; the dictionary lookup in the tear-off
        ''' prevents duplicates even after the cache is cleared.
        ''' </summary>
        Public ReadOnly Property DtGeracao_lotEvt() As JoinCondition
            Get
                If _DtGeracao_lotEvt_J Is Nothing Then
                    _DtGeracao_lotEvt_J = TearOff.DtGeracao_lotEvt
                End If
                Return _DtGeracao_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for DtEnvio_lotEvt, obtained through the tear-off on first read.
        ''' </summary>
        Public ReadOnly Property DtEnvio_lotEvt() As JoinCondition
            Get
                If _DtEnvio_lotEvt_J Is Nothing Then
                    _DtEnvio_lotEvt_J = TearOff.DtEnvio_lotEvt
                End If
                Return _DtEnvio_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for DtRecepcao_lotEvt, obtained through the tear-off on first
        ''' read.
        ''' </summary>
        Public ReadOnly Property DtRecepcao_lotEvt() As JoinCondition
            Get
                If _DtRecepcao_lotEvt_J Is Nothing Then
                    _DtRecepcao_lotEvt_J = TearOff.DtRecepcao_lotEvt
                End If
                Return _DtRecepcao_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for VerAplRec_lotEvt, obtained through the tear-off on first read.
        ''' </summary>
        Public ReadOnly Property VerAplRec_lotEvt() As JoinCondition
            Get
                If _VerAplRec_lotEvt_J Is Nothing Then
                    _VerAplRec_lotEvt_J = TearOff.VerAplRec_lotEvt
                End If
                Return _VerAplRec_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for ProtocoloEnvio_lotEvt, obtained through the tear-off on first
        ''' read.
        ''' </summary>
        Public ReadOnly Property ProtocoloEnvio_lotEvt() As JoinCondition
            Get
                If _ProtocoloEnvio_lotEvt_J Is Nothing Then
                    _ProtocoloEnvio_lotEvt_J = TearOff.ProtocoloEnvio_lotEvt
                End If
                Return _ProtocoloEnvio_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for GrupoEvento_lotEvt, obtained through the tear-off on first
        ''' read.
        ''' </summary>
        Public ReadOnly Property GrupoEvento_lotEvt() As JoinCondition
            Get
                If _GrupoEvento_lotEvt_J Is Nothing Then
                    _GrupoEvento_lotEvt_J = TearOff.GrupoEvento_lotEvt
                End If
                Return _GrupoEvento_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for TempoProcessamento_lotEvt, obtained through the tear-off on
        ''' first read.
        ''' </summary>
        Public ReadOnly Property TempoProcessamento_lotEvt() As JoinCondition
            Get
                If _TempoProcessamento_lotEvt_J Is Nothing Then
                    _TempoProcessamento_lotEvt_J = TearOff.TempoProcessamento_lotEvt
                End If
                Return _TempoProcessamento_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for StatusEnvio_lotEvt, obtained through the tear-off on first
        ''' read.
        ''' </summary>
        Public ReadOnly Property StatusEnvio_lotEvt() As JoinCondition
            Get
                If _StatusEnvio_lotEvt_J Is Nothing Then
                    _StatusEnvio_lotEvt_J = TearOff.StatusEnvio_lotEvt
                End If
                Return _StatusEnvio_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for StatusProcessamento_lotEvt, obtained through the tear-off on
        ''' first read.
        ''' </summary>
        Public ReadOnly Property StatusProcessamento_lotEvt() As JoinCondition
            Get
                If _StatusProcessamento_lotEvt_J Is Nothing Then
                    _StatusProcessamento_lotEvt_J = TearOff.StatusProcessamento_lotEvt
                End If
                Return _StatusProcessamento_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for UsrAlt_lotEvt, obtained through the tear-off on first read.
        ''' </summary>
        Public ReadOnly Property UsrAlt_lotEvt() As JoinCondition
            Get
                If _UsrAlt_lotEvt_J Is Nothing Then
                    _UsrAlt_lotEvt_J = TearOff.UsrAlt_lotEvt
                End If
                Return _UsrAlt_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for CnpjCpfTransmissor_lotEvt, obtained through the tear-off on
        ''' first read.
        ''' </summary>
        Public ReadOnly Property CnpjCpfTransmissor_lotEvt() As JoinCondition
            Get
                If _CnpjCpfTransmissor_lotEvt_J Is Nothing Then
                    _CnpjCpfTransmissor_lotEvt_J = TearOff.CnpjCpfTransmissor_lotEvt
                End If
                Return _CnpjCpfTransmissor_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for CodEmp_lotEvt, obtained through the tear-off on first read.
        ''' </summary>
        Public ReadOnly Property CodEmp_lotEvt() As JoinCondition
            Get
                If _CodEmp_lotEvt_J Is Nothing Then
                    _CodEmp_lotEvt_J = TearOff.CodEmp_lotEvt
                End If
                Return _CodEmp_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for XmlRetorno_lotEvt, obtained through the tear-off on first
        ''' read.
        ''' </summary>
        Public ReadOnly Property XmlRetorno_lotEvt() As JoinCondition
            Get
                If _XmlRetorno_lotEvt_J Is Nothing Then
                    _XmlRetorno_lotEvt_J = TearOff.XmlRetorno_lotEvt
                End If
                Return _XmlRetorno_lotEvt_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches, cleared by ClearJoinConditions. They do not survive a new JoinsProxy
        ''' lookup, because that lookup builds a new wrapper.
        ''' </summary>
        Private _NumLote_lotEvt_J As JoinCondition = Nothing
        Private _DtGeracao_lotEvt_J As JoinCondition = Nothing
        Private _DtEnvio_lotEvt_J As JoinCondition = Nothing
        Private _DtRecepcao_lotEvt_J As JoinCondition = Nothing
        Private _VerAplRec_lotEvt_J As JoinCondition = Nothing
        Private _ProtocoloEnvio_lotEvt_J As JoinCondition = Nothing
        Private _GrupoEvento_lotEvt_J As JoinCondition = Nothing
        Private _TempoProcessamento_lotEvt_J As JoinCondition = Nothing
        Private _StatusEnvio_lotEvt_J As JoinCondition = Nothing
        Private _StatusProcessamento_lotEvt_J As JoinCondition = Nothing
        Private _UsrAlt_lotEvt_J As JoinCondition = Nothing
        Private _CnpjCpfTransmissor_lotEvt_J As JoinCondition = Nothing
        Private _CodEmp_lotEvt_J As JoinCondition = Nothing
        Private _XmlRetorno_lotEvt_J As JoinCondition = Nothing
        ''' <summary>
        ''' Shared join description; everything this wrapper adds or reads goes through it.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties check the dictionary first.
        ''' Repeated reads of one column therefore return the same JoinCondition rather than adding
        ''' a duplicate.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Looks up NumLote_lotEvt by its bare column name and creates the condition only when
            ''' that key is absent.
            ''' </summary>
            Public ReadOnly Property NumLote_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The key is the bare column name, matching the key AddJoinCondition uses when
                    ' FromJoinClause is Nothing.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumLote_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.NumLote_lotEvt)
                    End If

                    ' Reached only when the key is absent, so this path adds at most one condition
                    ' per column to the JoinParameter.
                    where = New JoinCondition(ColumnNames.NumLote_lotEvt, Parameters.NumLote_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the DtGeracao_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property DtGeracao_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtGeracao_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.DtGeracao_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.DtGeracao_lotEvt, Parameters.DtGeracao_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the DtEnvio_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property DtEnvio_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtEnvio_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.DtEnvio_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.DtEnvio_lotEvt, Parameters.DtEnvio_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the DtRecepcao_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property DtRecepcao_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtRecepcao_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.DtRecepcao_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.DtRecepcao_lotEvt, Parameters.DtRecepcao_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the VerAplRec_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property VerAplRec_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.VerAplRec_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.VerAplRec_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.VerAplRec_lotEvt, Parameters.VerAplRec_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the ProtocoloEnvio_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property ProtocoloEnvio_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ProtocoloEnvio_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.ProtocoloEnvio_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.ProtocoloEnvio_lotEvt, Parameters.ProtocoloEnvio_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the GrupoEvento_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property GrupoEvento_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.GrupoEvento_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.GrupoEvento_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.GrupoEvento_lotEvt, Parameters.GrupoEvento_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the TempoProcessamento_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property TempoProcessamento_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.TempoProcessamento_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.TempoProcessamento_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.TempoProcessamento_lotEvt, Parameters.TempoProcessamento_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the StatusEnvio_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property StatusEnvio_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.StatusEnvio_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.StatusEnvio_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.StatusEnvio_lotEvt, Parameters.StatusEnvio_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the StatusProcessamento_lotEvt condition, keyed by its column
            ''' name.
            ''' </summary>
            Public ReadOnly Property StatusProcessamento_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.StatusProcessamento_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.StatusProcessamento_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.StatusProcessamento_lotEvt, Parameters.StatusProcessamento_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the UsrAlt_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property UsrAlt_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.UsrAlt_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.UsrAlt_lotEvt, Parameters.UsrAlt_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the CnpjCpfTransmissor_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property CnpjCpfTransmissor_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CnpjCpfTransmissor_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.CnpjCpfTransmissor_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.CnpjCpfTransmissor_lotEvt, Parameters.CnpjCpfTransmissor_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the CodEmp_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property CodEmp_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.CodEmp_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.CodEmp_lotEvt, Parameters.CodEmp_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reuses or creates the XmlRetorno_lotEvt condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property XmlRetorno_lotEvt() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.XmlRetorno_lotEvt) Then
                        Return _clause.JoinConditions(ColumnNames.XmlRetorno_lotEvt)
                    End If

                    where = New JoinCondition(ColumnNames.XmlRetorno_lotEvt, Parameters.XmlRetorno_lotEvt, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEvento")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Holds the shared JoinParameter, not a JoinClause, even though the field is named
            ''' _clause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The join list that the Joins property hands to the query. Its indexer looks joins up by
    ''' alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check the result before using it.
        ''' Each successful lookup wraps the stored JoinParameter in a new JoinClause, and that
        ''' wrapper is not stored.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Creates the proxy once and registers it with Query.SetJoins at that moment. Later reads
    ''' return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "CRUD"

    ''' <summary>
    ''' Runs the not-null checks and rethrows whatever they raise. Throw without an argument keeps
    ''' the original stack trace. AddNew, Insert and Alter all call this first.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLoteEventoInfo As LoteEventoInfo)
        Try
            Me.ValidaDadosNotNull(objLoteEventoInfo)

        Catch ex As Exception

            Throw
        Finally

        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal NumLote_lotEvt As Long)
        Try

        Catch ex As Exception

            Throw
        Finally

        End Try
    End Sub

    'VALIDACOES
    Private Sub ValidaDadosNotNull(ByVal objLoteEventoInfo As LoteEventoInfo)
        ' Collects the names of missing members, each followed by a comma, and raises one
        ' ExceptionValoresInvalidos covering all of them. With VerAplRec_lotEvt and UsrAlt_lotEvt
        ' both Nothing and DtGeracao_lotEvt set, the second argument is
        ' VerAplRec_lotEvt,UsrAlt_lotEvt, with the trailing comma kept.
        Dim strErrors As String = ""

        Try

            ' DtGeracao_lotEvt counts as missing when it equals the Date that CDate produces from
            ' this text; any other value passes.
            If objLoteEventoInfo.DtGeracao_lotEvt = (CDate("#12:00:00 AM#")) Then
                strErrors += "DtGeracao_lotEvt,"
            End If

            ' Only Nothing fails this test; an empty string is accepted.
            If objLoteEventoInfo.VerAplRec_lotEvt Is Nothing Then
                strErrors += "VerAplRec_lotEvt,"
            End If

            If objLoteEventoInfo.UsrAlt_lotEvt Is Nothing Then
                strErrors += "UsrAlt_lotEvt,"
            End If


            ' An empty strErrors means every checked member passed, and the method returns without
            ' raising.
            If (strErrors <> "") Then

                Throw New ExceptionValoresInvalidos("", strErrors)
            End If

        Catch ex As Exception

            Throw
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object, chooses the row to fill, and copies every member except
    ''' NumLote_lotEvt into it. When rows are loaded, FindByPrimaryKey searches for the info
    ''' object's key. If the key is found, that row is overwritten in place; a new row is added only
    ''' when the search ends at EOF or when nothing is loaded.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLoteEventoInfo As LoteEventoInfo)
        Try
            'Validacao de dados
            Me.ValidaDados(objLoteEventoInfo)


            ' RowCount is converted to Boolean, so any non-zero count takes this branch, and zero
            ' goes straight to adding a row.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objLoteEventoInfo)
                ' EOF after the search means no loaded row has the key, so a new row is added;
                ' otherwise the found row becomes the target.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If



            ' DtGeracao_lotEvt, VerAplRec_lotEvt, GrupoEvento_lotEvt and UsrAlt_lotEvt are
            ' assigned directly. Each of the other nine non-key columns is either copied or
            ' explicitly set null, so a reused row keeps no earlier value in any of the thirteen.
            Me.DtGeracao_lotEvt = objLoteEventoInfo.DtGeracao_lotEvt

            ' A null on the info object becomes a null column rather than a default value. The
            ' same pattern repeats for every optional column below.
            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.DtEnvio_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.DtEnvio_lotEvt)
            Else
                Me.DtEnvio_lotEvt = objLoteEventoInfo.DtEnvio_lotEvt
            End If

            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.DtRecepcao_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.DtRecepcao_lotEvt)
            Else
                Me.DtRecepcao_lotEvt = objLoteEventoInfo.DtRecepcao_lotEvt
            End If

            Me.VerAplRec_lotEvt = objLoteEventoInfo.VerAplRec_lotEvt

            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.ProtocoloEnvio_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.ProtocoloEnvio_lotEvt)
            Else
                Me.ProtocoloEnvio_lotEvt = objLoteEventoInfo.ProtocoloEnvio_lotEvt
            End If

            Me.GrupoEvento_lotEvt = objLoteEventoInfo.GrupoEvento_lotEvt

            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.TempoProcessamento_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.TempoProcessamento_lotEvt)
            Else
                Me.TempoProcessamento_lotEvt = objLoteEventoInfo.TempoProcessamento_lotEvt
            End If

            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.StatusEnvio_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.StatusEnvio_lotEvt)
            Else
                Me.StatusEnvio_lotEvt = objLoteEventoInfo.StatusEnvio_lotEvt
            End If

            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.StatusProcessamento_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.StatusProcessamento_lotEvt)
            Else
                Me.StatusProcessamento_lotEvt = objLoteEventoInfo.StatusProcessamento_lotEvt
            End If

            Me.UsrAlt_lotEvt = objLoteEventoInfo.UsrAlt_lotEvt

            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.CnpjCpfTransmissor_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.CnpjCpfTransmissor_lotEvt)
            Else
                Me.CnpjCpfTransmissor_lotEvt = objLoteEventoInfo.CnpjCpfTransmissor_lotEvt
            End If

            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.CodEmp_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.CodEmp_lotEvt)
            Else
                Me.CodEmp_lotEvt = objLoteEventoInfo.CodEmp_lotEvt
            End If

            If objLoteEventoInfo.IsColumnNull(objLoteEventoInfo.ColumnNames.XmlRetorno_lotEvt) Then
                Me.SetColumnNull(objLoteEventoInfo.ColumnNames.XmlRetorno_lotEvt)
            Else
                Me.XmlRetorno_lotEvt = objLoteEventoInfo.XmlRetorno_lotEvt
            End If


        Catch ex As Exception

            Throw
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Validates, then hands the info object to the base Insert. The return value is read
    ''' afterwards from the info object's NumLote_lotEvt and narrowed with CInt, which throws
    ''' OverflowException for a Long outside the Integer range, for example 2147483648.
    ''' </summary>
    Public Overloads Function Insert(ByVal objLoteEventoInfo As LoteEventoInfo) As Integer
        Dim Key As Integer

        Try
            'Validacao de dados
            Me.ValidaDados(objLoteEventoInfo)

            MyBase.Insert(CType(objLoteEventoInfo, Info))

            Key = CInt(objLoteEventoInfo.NumLote_lotEvt)
            Return CInt(Key)

        Catch ex As Exception

            Throw
        Finally

        End Try

    End Function
    ''' <summary>
    ''' Validates with the same required-member rules as Insert before the base Alter runs. An info
    ''' object missing DtGeracao_lotEvt, VerAplRec_lotEvt or UsrAlt_lotEvt never reaches it.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objLoteEventoInfo As LoteEventoInfo)
        Try
            'Validacao de dados
            Me.ValidaDados(objLoteEventoInfo)
            MyBase.Alter(CType(objLoteEventoInfo, Info))

        Catch ex As Exception

            Throw
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Builds an info object holding only the key and delegates to the info overload, so both
    ''' overloads share the same base delete and local cleanup.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumLote_lotEvt As Long)
        Try

            Me.ValidaDELETE(NumLote_lotEvt)

            Dim p As LoteEventoInfo = New LoteEventoInfo
            p.NumLote_lotEvt = NumLote_lotEvt

            Me.Delete(p)

        Catch ex As Exception

            Throw
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset. When
    ''' rows are loaded, ArmazenarPosicaoEFiltro is called first, and FindByPrimaryKey moves to the
    ''' row with the key. The row is deleted and accepted on the current record only, and
    ''' RestaurarPosicaoFiltro is called at the end. With no loaded rows, the local step is skipped.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objLoteEventoInfo As LoteEventoInfo)
        Dim p As LoteEvento = New LoteEvento

        Try
            Me.ValidaDELETE(objLoteEventoInfo.NumLote_lotEvt)

            MyBase.Delete(CType(objLoteEventoInfo, Info))

            If (Me.RowCount <> 0) Then
                Me.ArmazenarPosicaoEFiltro()

                Dim infoChave As LoteEventoInfo = New LoteEventoInfo
                infoChave.NumLote_lotEvt = objLoteEventoInfo.NumLote_lotEvt

                ' A separate info object carrying only the key is used for the lookup.
                Me.FindByPrimaryKey(infoChave)

                ' A key absent from the loaded rows leaves EOF true, and nothing is removed
                ' locally.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' AcceptChanges with adAffectCurrent applies only to the row just deleted, so
                    ' pending edits on other rows stay pending.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Copies the current row into a new LoteEventoInfo. The key and the four columns that AddNew
    ''' assigns without a null check are read directly; the rest are read only when not null.
    ''' </summary>
    Public Function GetInfoData() As LoteEventoInfo
        Dim infoData As LoteEventoInfo = New LoteEventoInfo


        ' The body runs only when neither EOF nor BOF is true, that is, when there is a
        ' current row. With no current row, an info object with every member at its default
        ' value is returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then

            ' The key is copied as well, so passing this object to Delete finds the same row when
            ' it removes it from the loaded rows.
            infoData.NumLote_lotEvt = Me.NumLote_lotEvt

            infoData.DtGeracao_lotEvt = Me.DtGeracao_lotEvt

            ' When a column is null, its member on the info object keeps its default.
            If Not IsColumnNull("DtEnvio_lotEvt") Then
                infoData.DtEnvio_lotEvt = Me.DtEnvio_lotEvt
            End If

            If Not IsColumnNull("DtRecepcao_lotEvt") Then
                infoData.DtRecepcao_lotEvt = Me.DtRecepcao_lotEvt
            End If

            ' Read without a null check, matching AddNew, which always assigns this column.
            infoData.VerAplRec_lotEvt = Me.VerAplRec_lotEvt

            If Not IsColumnNull("ProtocoloEnvio_lotEvt") Then
                infoData.ProtocoloEnvio_lotEvt = Me.ProtocoloEnvio_lotEvt
            End If

            infoData.GrupoEvento_lotEvt = Me.GrupoEvento_lotEvt

            If Not IsColumnNull("TempoProcessamento_lotEvt") Then
                infoData.TempoProcessamento_lotEvt = Me.TempoProcessamento_lotEvt
            End If

            If Not IsColumnNull("StatusEnvio_lotEvt") Then
                infoData.StatusEnvio_lotEvt = Me.StatusEnvio_lotEvt
            End If

            If Not IsColumnNull("StatusProcessamento_lotEvt") Then
                infoData.StatusProcessamento_lotEvt = Me.StatusProcessamento_lotEvt
            End If

            infoData.UsrAlt_lotEvt = Me.UsrAlt_lotEvt

            If Not IsColumnNull("CnpjCpfTransmissor_lotEvt") Then
                infoData.CnpjCpfTransmissor_lotEvt = Me.CnpjCpfTransmissor_lotEvt
            End If

            If Not IsColumnNull("CodEmp_lotEvt") Then
                infoData.CodEmp_lotEvt = Me.CodEmp_lotEvt
            End If

            If Not IsColumnNull("XmlRetorno_lotEvt") Then
                infoData.XmlRetorno_lotEvt = Me.XmlRetorno_lotEvt
            End If



        End If

        Return infoData


    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for ADO parameters: each property calls UAUADODBUtil.CriaADODBAParameter on every
    ''' read instead of caching a result. Names carry the @ prefix that the insert and join code
    ''' strip to get column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters


        ''' <summary>
        ''' BigInt, matching the Long NumLote_lotEvt property; size 0 is passed for fixed-size
        ''' types.
        ''' </summary>
        Public Shared ReadOnly Property NumLote_lotEvt() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLote_lotEvt", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtGeracao_lotEvt() As Parameter
            Get
                ' DateTime for DtGeracao_lotEvt, with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DtGeracao_lotEvt", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtEnvio_lotEvt() As Parameter
            Get
                ' DateTime for DtEnvio_lotEvt, with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DtEnvio_lotEvt", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtRecepcao_lotEvt() As Parameter
            Get
                ' DateTime for DtRecepcao_lotEvt, with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DtRecepcao_lotEvt", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VerAplRec_lotEvt() As Parameter
            Get
                ' VarChar of size 20 for VerAplRec_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@VerAplRec_lotEvt", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property ProtocoloEnvio_lotEvt() As Parameter
            Get
                ' VarChar of size 40 for ProtocoloEnvio_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@ProtocoloEnvio_lotEvt", System.Data.SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoEvento_lotEvt() As Parameter
            Get
                ' TinyInt, matching the Byte property GrupoEvento_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@GrupoEvento_lotEvt", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TempoProcessamento_lotEvt() As Parameter
            Get
                ' Int, matching the Integer property TempoProcessamento_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@TempoProcessamento_lotEvt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusEnvio_lotEvt() As Parameter
            Get
                ' Int, matching the Integer property StatusEnvio_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusEnvio_lotEvt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusProcessamento_lotEvt() As Parameter
            Get
                ' Int, matching the Integer property StatusProcessamento_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusProcessamento_lotEvt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_lotEvt() As Parameter
            Get
                ' VarChar of size 8 for UsrAlt_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_lotEvt", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CnpjCpfTransmissor_lotEvt() As Parameter
            Get
                ' VarChar of size 14 for CnpjCpfTransmissor_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@CnpjCpfTransmissor_lotEvt", System.Data.SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmp_lotEvt() As Parameter
            Get
                ' SmallInt, matching the Short property CodEmp_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_lotEvt", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property XmlRetorno_lotEvt() As Parameter
            Get
                ' Text with size Integer.MaxValue for XmlRetorno_lotEvt.
                Return UAUADODBUtil.CriaADODBAParameter("@XmlRetorno_lotEvt", System.Data.SqlDbType.Text, Integer.MaxValue)
            End Get
        End Property


    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' ComClass makes the compiler expose this class and its properties to COM, unlike the nested
    ''' classes marked ComVisible(False). Each property returns the same text as the ColumnNames
    ''' constant of the same name.
    ''' </summary>
    <ComClass()> _
    Public Class LoteEventoColumnNames

        Public ReadOnly Property NumLote_lotEvt() As String
            Get
                Return "NumLote_lotEvt"
            End Get
        End Property

        Public ReadOnly Property DtGeracao_lotEvt() As String
            Get
                Return "DtGeracao_lotEvt"
            End Get
        End Property

        Public ReadOnly Property DtEnvio_lotEvt() As String
            Get
                Return "DtEnvio_lotEvt"
            End Get
        End Property

        Public ReadOnly Property DtRecepcao_lotEvt() As String
            Get
                Return "DtRecepcao_lotEvt"
            End Get
        End Property

        Public ReadOnly Property VerAplRec_lotEvt() As String
            Get
                Return "VerAplRec_lotEvt"
            End Get
        End Property

        Public ReadOnly Property ProtocoloEnvio_lotEvt() As String
            Get
                Return "ProtocoloEnvio_lotEvt"
            End Get
        End Property

        Public ReadOnly Property GrupoEvento_lotEvt() As String
            Get
                Return "GrupoEvento_lotEvt"
            End Get
        End Property

        Public ReadOnly Property TempoProcessamento_lotEvt() As String
            Get
                Return "TempoProcessamento_lotEvt"
            End Get
        End Property

        Public ReadOnly Property StatusEnvio_lotEvt() As String
            Get
                Return "StatusEnvio_lotEvt"
            End Get
        End Property

        Public ReadOnly Property StatusProcessamento_lotEvt() As String
            Get
                Return "StatusProcessamento_lotEvt"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_lotEvt() As String
            Get
                Return "UsrAlt_lotEvt"
            End Get
        End Property

        Public ReadOnly Property CnpjCpfTransmissor_lotEvt() As String
            Get
                Return "CnpjCpfTransmissor_lotEvt"
            End Get
        End Property

        Public ReadOnly Property CodEmp_lotEvt() As String
            Get
                Return "CodEmp_lotEvt"
            End Get
        End Property

        Public ReadOnly Property XmlRetorno_lotEvt() As String
            Get
                Return "XmlRetorno_lotEvt"
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' These constants serve as keys throughout this file: in GetField, IsColumnNull,
    ''' SetColumnNull, the where, aggregate and join parameters, and the join dictionary. Renaming a
    ''' column means changing together its constant, the matching LoteEventoColumnNames property,
    ''' the Parameters name, and the literals in GetPrimaryKeyFields and GetInfoData.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumLote_lotEvt As String = "NumLote_lotEvt"
        Public Const DtGeracao_lotEvt As String = "DtGeracao_lotEvt"
        Public Const DtEnvio_lotEvt As String = "DtEnvio_lotEvt"
        Public Const DtRecepcao_lotEvt As String = "DtRecepcao_lotEvt"
        Public Const VerAplRec_lotEvt As String = "VerAplRec_lotEvt"
        Public Const ProtocoloEnvio_lotEvt As String = "ProtocoloEnvio_lotEvt"
        Public Const GrupoEvento_lotEvt As String = "GrupoEvento_lotEvt"
        Public Const TempoProcessamento_lotEvt As String = "TempoProcessamento_lotEvt"
        Public Const StatusEnvio_lotEvt As String = "StatusEnvio_lotEvt"
        Public Const StatusProcessamento_lotEvt As String = "StatusProcessamento_lotEvt"
        Public Const UsrAlt_lotEvt As String = "UsrAlt_lotEvt"
        Public Const CnpjCpfTransmissor_lotEvt As String = "CnpjCpfTransmissor_lotEvt"
        Public Const CodEmp_lotEvt As String = "CodEmp_lotEvt"
        Public Const XmlRetorno_lotEvt As String = "XmlRetorno_lotEvt"


    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Plain holder of one Field reference per column, with no logic of its own. The entity's typed
    ''' properties pass these slots to GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        Private _NumLote_lotEvt As Field
        Private _DtGeracao_lotEvt As Field
        Private _DtEnvio_lotEvt As Field
        Private _DtRecepcao_lotEvt As Field
        Private _VerAplRec_lotEvt As Field
        Private _ProtocoloEnvio_lotEvt As Field
        Private _GrupoEvento_lotEvt As Field
        Private _TempoProcessamento_lotEvt As Field
        Private _StatusEnvio_lotEvt As Field
        Private _StatusProcessamento_lotEvt As Field
        Private _UsrAlt_lotEvt As Field
        Private _CnpjCpfTransmissor_lotEvt As Field
        Private _CodEmp_lotEvt As Field
        Private _XmlRetorno_lotEvt As Field

        Public Property NumLote_lotEvt() As Field
            Get
                Return _NumLote_lotEvt
            End Get
            Set(ByVal Value As Field)
                _NumLote_lotEvt = Value
            End Set
        End Property

        Public Property DtGeracao_lotEvt() As Field
            Get
                Return _DtGeracao_lotEvt
            End Get
            Set(ByVal Value As Field)
                _DtGeracao_lotEvt = Value
            End Set
        End Property

        Public Property DtEnvio_lotEvt() As Field
            Get
                Return _DtEnvio_lotEvt
            End Get
            Set(ByVal Value As Field)
                _DtEnvio_lotEvt = Value
            End Set
        End Property

        Public Property DtRecepcao_lotEvt() As Field
            Get
                Return _DtRecepcao_lotEvt
            End Get
            Set(ByVal Value As Field)
                _DtRecepcao_lotEvt = Value
            End Set
        End Property

        Public Property VerAplRec_lotEvt() As Field
            Get
                Return _VerAplRec_lotEvt
            End Get
            Set(ByVal Value As Field)
                _VerAplRec_lotEvt = Value
            End Set
        End Property

        Public Property ProtocoloEnvio_lotEvt() As Field
            Get
                Return _ProtocoloEnvio_lotEvt
            End Get
            Set(ByVal Value As Field)
                _ProtocoloEnvio_lotEvt = Value
            End Set
        End Property

        Public Property GrupoEvento_lotEvt() As Field
            Get
                Return _GrupoEvento_lotEvt
            End Get
            Set(ByVal Value As Field)
                _GrupoEvento_lotEvt = Value
            End Set
        End Property

        Public Property TempoProcessamento_lotEvt() As Field
            Get
                Return _TempoProcessamento_lotEvt
            End Get
            Set(ByVal Value As Field)
                _TempoProcessamento_lotEvt = Value
            End Set
        End Property

        Public Property StatusEnvio_lotEvt() As Field
            Get
                Return _StatusEnvio_lotEvt
            End Get
            Set(ByVal Value As Field)
                _StatusEnvio_lotEvt = Value
            End Set
        End Property

        Public Property StatusProcessamento_lotEvt() As Field
            Get
                Return _StatusProcessamento_lotEvt
            End Get
            Set(ByVal Value As Field)
                _StatusProcessamento_lotEvt = Value
            End Set
        End Property

        Public Property UsrAlt_lotEvt() As Field
            Get
                Return _UsrAlt_lotEvt
            End Get
            Set(ByVal Value As Field)
                _UsrAlt_lotEvt = Value
            End Set
        End Property

        Public Property CnpjCpfTransmissor_lotEvt() As Field
            Get
                Return _CnpjCpfTransmissor_lotEvt
            End Get
            Set(ByVal Value As Field)
                _CnpjCpfTransmissor_lotEvt = Value
            End Set
        End Property

        Public Property CodEmp_lotEvt() As Field
            Get
                Return _CodEmp_lotEvt
            End Get
            Set(ByVal Value As Field)
                _CodEmp_lotEvt = Value
            End Set
        End Property

        Public Property XmlRetorno_lotEvt() As Field
            Get
                Return _XmlRetorno_lotEvt
            End Get
            Set(ByVal Value As Field)
                _XmlRetorno_lotEvt = Value
            End Set
        End Property
    End Class
#End Region

End Class
#End Region
