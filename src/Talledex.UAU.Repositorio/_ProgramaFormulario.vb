' A must-inherit data entity for the ProgramaFormulario table, built on SqlClientEntity, which
' holds the loaded rows and the row cursor. Rows are loaded with SQL text, and each of the eight
' columns is read and written through a typed property and an "s_" string property, both going
' through the shared MyFields holder and the base GetField call. The Parameters factory supplies
' the ADO parameters used for loading by key and for the insert, update and delete commands. The
' Where, Aggregate and Joins builders register conditions on the base Query. The key has five
' columns, always listed in the order Acao_pfrm, CodEvFrm_pfrm, CodFrm_pfrm, CodPrg_pfrm,
' Tipo_pfrm. The Info-based methods validate their argument first and then hand it to the base
' class.
Imports System.Data
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' MustInherit, so it is used through a derived class. All SQL text built below takes the table
''' name from QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _ProgramaFormulario
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Constructor"
    ''' <summary>
    ''' A single MyFields instance is shared by every typed property. Each property passes its own
    ''' slot together with the column name to GetField.
    ''' </summary>
    Private fields As New MyFields

	Public Sub New() 
		' LoadAll, LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and the Where parameters
		' all read QuerySource. Changing it here redirects every one of them to another table.
		Me.QuerySource = "ProgramaFormulario"
	End Sub
#End Region

#Region "AddNew Override"
	Public Overrides Sub AddNew() 
		MyBase.AddNew()
		
	End Sub
#End Region

#Region "LoadAll Methods"
	''' <summary>
	''' Loads every row with no filter and returns whatever LoadFromSql reports. The table name is
	''' not bracketed here, unlike the other statements in this class.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
#End Region

#Region "LoadByPrimaryKey Method"
    ''' <summary>
    ''' The arguments arrive in the same alphabetical key order that GetPrimaryKeyFields returns.
    ''' The Boolean is the LoadFromSql result.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(  ByVal Acao_pfrm As Int16,  ByVal CodEvFrm_pfrm As String,  ByVal CodFrm_pfrm As String,  ByVal CodPrg_pfrm As String,  ByVal Tipo_pfrm As Int16 ) As Boolean

        ' Each entry pairs a Parameter object, obtained from a fresh Parameters getter call, with
        ' the value to bind to it. The same list is passed both to the declaration builder and to
        ' LoadFromSql.
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        listaParametros.Add(Parameters.Acao_pfrm, Acao_pfrm)
        listaParametros.Add(Parameters.CodEvFrm_pfrm, CodEvFrm_pfrm)
        listaParametros.Add(Parameters.CodFrm_pfrm, CodFrm_pfrm)
        listaParametros.Add(Parameters.CodPrg_pfrm, CodPrg_pfrm)
        listaParametros.Add(Parameters.Tipo_pfrm, Tipo_pfrm)
        ' Builds the parameter declaration text that prefixes the SELECT, from the five entries
        ' above.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' At this point wherePrimaryKey is still the empty string. This step therefore only adds
        ' "SELECT * FROM [ProgramaFormulario] WHERE " after the declarations.
        sql = sql & _
        "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _
        wherePrimaryKey
        ' The key condition text comes from the base class. It is appended only in the final call
        ' below, so the statement ends up as declarations + SELECT ... WHERE + key condition.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & wherePrimaryKey, listaParametros)

    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' Exposes the same eight column names as read-only instance properties, so COM callers can
    ''' reach them. ColumnNames below holds them as constants but is hidden from COM.
    ''' </summary>
    <ComClass()> Public Class ProgramaFormularioColumnNames

        Public ReadOnly Property CodPrg_pfrm() As String
            Get
                Return "CodPrg_pfrm"
            End Get
        End Property

        Public ReadOnly Property CodFrm_pfrm() As String
            Get
                Return "CodFrm_pfrm"
            End Get
        End Property

        Public ReadOnly Property Acao_pfrm() As String
            Get
                Return "Acao_pfrm"
            End Get
        End Property

        Public ReadOnly Property CodEvFrm_pfrm() As String
            Get
                Return "CodEvFrm_pfrm"
            End Get
        End Property

        Public ReadOnly Property Atividade_pfrm() As String
            Get
                Return "Atividade_pfrm"
            End Get
        End Property

        Public ReadOnly Property Tipo_pfrm() As String
            Get
                Return "Tipo_pfrm"
            End Get
        End Property

        Public ReadOnly Property UsrCad_pfrm() As String
            Get
                Return "UsrCad_pfrm"
            End Get
        End Property

        Public ReadOnly Property DataCad_pfrm() As String
            Get
                Return "DataCad_pfrm"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates the ProgramaFormularioColumnNames object on the first call and returns that same
    ''' instance on later calls on this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProgramaFormularioColumnNames
        If _ProgramaFormularioColumnNames Is Nothing Then _ProgramaFormularioColumnNames = New ProgramaFormularioColumnNames
        Return _ProgramaFormularioColumnNames
    End Function

    Private _ProgramaFormularioColumnNames As ProgramaFormularioColumnNames

    ''' <summary>
    ''' Plain column-name constants used by the Where, Aggregate and Join builders. Each value is
    ''' exactly the column name, with no "@" prefix.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const CodPrg_pfrm As String = "CodPrg_pfrm"
        Public Const CodFrm_pfrm As String = "CodFrm_pfrm"
        Public Const Acao_pfrm As String = "Acao_pfrm"
        Public Const CodEvFrm_pfrm As String = "CodEvFrm_pfrm"
        Public Const Atividade_pfrm As String = "Atividade_pfrm"
        Public Const Tipo_pfrm As String = "Tipo_pfrm"
        Public Const UsrCad_pfrm As String = "UsrCad_pfrm"
        Public Const DataCad_pfrm As String = "DataCad_pfrm"
    End Class


    ''' <summary>
    ''' One Field slot per column. A slot is only ever passed into GetField by the matching typed
    ''' property, together with the column name as a string.
    ''' </summary>
    Private Class MyFields

        Public Property CodPrg_pfrm As UAUADODB.Field

        Public Property CodFrm_pfrm As UAUADODB.Field

        Public Property Acao_pfrm As UAUADODB.Field

        Public Property CodEvFrm_pfrm As UAUADODB.Field

        Public Property Atividade_pfrm As UAUADODB.Field

        Public Property Tipo_pfrm As UAUADODB.Field

        Public Property UsrCad_pfrm As UAUADODB.Field

        Public Property DataCad_pfrm As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Each typed property reads and writes the current row of the loaded data through GetField and
    ''' the base typed getter or setter. Nothing is cached in this class beyond what the MyFields
    ''' slot holds.
    ''' </summary>
    Public Overridable Property CodPrg_pfrm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodPrg_pfrm, "CodPrg_pfrm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodPrg_pfrm, "CodPrg_pfrm"), Value)
        End Set
    End Property

    Public Overridable Property CodFrm_pfrm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodFrm_pfrm, "CodFrm_pfrm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodFrm_pfrm, "CodFrm_pfrm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Acao_pfrm and Tipo_pfrm are the two Short columns. They match the SmallInt parameters in the
    ''' Parameters class.
    ''' </summary>
    Public Overridable Property Acao_pfrm() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Acao_pfrm, "Acao_pfrm"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Acao_pfrm, "Acao_pfrm"), Value)
        End Set
    End Property

    Public Overridable Property CodEvFrm_pfrm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEvFrm_pfrm, "CodEvFrm_pfrm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodEvFrm_pfrm, "CodEvFrm_pfrm"), Value)
        End Set
    End Property

    Public Overridable Property Atividade_pfrm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Atividade_pfrm, "Atividade_pfrm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Atividade_pfrm, "Atividade_pfrm"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_pfrm() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Tipo_pfrm, "Tipo_pfrm"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Tipo_pfrm, "Tipo_pfrm"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_pfrm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pfrm, "UsrCad_pfrm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_pfrm, "UsrCad_pfrm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only DateTime column. Its string form is handled by the base DateTimeAsString helpers in
    ''' s_DataCad_pfrm.
    ''' </summary>
    Public Overridable Property DataCad_pfrm() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pfrm, "DataCad_pfrm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pfrm, "DataCad_pfrm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Each "s_" property maps a null column to String.Empty when read. When written, String.Empty
    ''' turns into SetColumnNull and any other text is converted by the base helper and stored
    ''' through the typed property. So through these properties an empty string and a null column
    ''' look the same.
    ''' </summary>
    Public Overridable Property s_CodPrg_pfrm() As String
        Get
            If MyBase.IsColumnNull("CodPrg_pfrm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodPrg_pfrm, "CodPrg_pfrm"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The comparison is an exact equality with String.Empty. A string of spaces is
            ' therefore not treated as null and is passed on to SetStringAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPrg_pfrm")
            Else
                Me.CodPrg_pfrm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodFrm_pfrm() As String
        Get
            If MyBase.IsColumnNull("CodFrm_pfrm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodFrm_pfrm, "CodFrm_pfrm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodFrm_pfrm")
            Else
                Me.CodFrm_pfrm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a Short column, writing "7" goes through SetShortAsString and then the Acao_pfrm setter,
    ''' while writing "" nulls the column. Reading a null column returns "" rather than "0".
    ''' </summary>
    Public Overridable Property s_Acao_pfrm() As String
        Get
            If MyBase.IsColumnNull("Acao_pfrm") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Acao_pfrm, "Acao_pfrm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Acao_pfrm")
            Else
                Me.Acao_pfrm = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEvFrm_pfrm() As String
        Get
            If MyBase.IsColumnNull("CodEvFrm_pfrm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEvFrm_pfrm, "CodEvFrm_pfrm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodEvFrm_pfrm")
            Else
                Me.CodEvFrm_pfrm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Atividade_pfrm() As String
        Get
            If MyBase.IsColumnNull("Atividade_pfrm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Atividade_pfrm, "Atividade_pfrm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Atividade_pfrm")
            Else
                Me.Atividade_pfrm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_pfrm() As String
        Get
            If MyBase.IsColumnNull("Tipo_pfrm") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Tipo_pfrm, "Tipo_pfrm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_pfrm")
            Else
                Me.Tipo_pfrm = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pfrm() As String
        Get
            If MyBase.IsColumnNull("UsrCad_pfrm") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pfrm, "UsrCad_pfrm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_pfrm")
            Else
                Me.UsrCad_pfrm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text written here is converted to DateTime by SetDateTimeAsString, and the reverse goes
    ''' through GetDateTimeAsString. The text format is decided in the base class.
    ''' </summary>
    Public Overridable Property s_DataCad_pfrm() As String
        Get
            If MyBase.IsColumnNull("DataCad_pfrm") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pfrm, "DataCad_pfrm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_pfrm")
            Else
                Me.DataCad_pfrm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Holds the entity it was built from and registers WhereParameter objects on that entity's
    ''' Query, under the entity's QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's class"

        ''' <summary>
        ''' Every access to one of these properties creates a new WhereParameter and adds it to the
        ''' Query. Reading TearOff.CodPrg_pfrm twice therefore registers two separate conditions on
        ''' the same column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each condition starts with the Equal operand and is bound to the matching Parameters
            ''' entry. The returned object is the one registered, so changes made to it afterwards
            ''' affect the registered condition.
            ''' </summary>
            Public ReadOnly Property CodPrg_pfrm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPrg_pfrm, Parameters.CodPrg_pfrm, (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)))
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodFrm_pfrm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFrm_pfrm, Parameters.CodFrm_pfrm, (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)))
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_pfrm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_pfrm, Parameters.Acao_pfrm, (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)))
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvFrm_pfrm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEvFrm_pfrm, Parameters.CodEvFrm_pfrm, (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)))
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Atividade_pfrm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Atividade_pfrm, Parameters.Atividade_pfrm, (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)))
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pfrm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pfrm, Parameters.Tipo_pfrm, (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)))
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pfrm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pfrm, Parameters.UsrCad_pfrm, (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)))
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pfrm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pfrm, Parameters.DataCad_pfrm, (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)))
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Creates the TearOffWhereParameter on first access and reuses it afterwards. This is
        ''' cheap to share, because the tear-off itself holds no per-column state.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
#End Region

	''' <summary>
	''' The cached properties call TearOff only while their field is Nothing. Reading
	''' Where.CodPrg_pfrm twice therefore registers a single condition and returns the same object
	''' both times.
	''' </summary>
	Public ReadOnly Property CodPrg_pfrm() As WhereParameter 
		Get
			If _CodPrg_pfrm_W Is Nothing Then
				_CodPrg_pfrm_W = TearOff.CodPrg_pfrm
			End If
			Return _CodPrg_pfrm_W
		End Get
	End Property

	Public ReadOnly Property CodFrm_pfrm() As WhereParameter 
		Get
			If _CodFrm_pfrm_W Is Nothing Then
				_CodFrm_pfrm_W = TearOff.CodFrm_pfrm
			End If
			Return _CodFrm_pfrm_W
		End Get
	End Property

	Public ReadOnly Property Acao_pfrm() As WhereParameter 
		Get
			If _Acao_pfrm_W Is Nothing Then
				_Acao_pfrm_W = TearOff.Acao_pfrm
			End If
			Return _Acao_pfrm_W
		End Get
	End Property

	Public ReadOnly Property CodEvFrm_pfrm() As WhereParameter 
		Get
			If _CodEvFrm_pfrm_W Is Nothing Then
				_CodEvFrm_pfrm_W = TearOff.CodEvFrm_pfrm
			End If
			Return _CodEvFrm_pfrm_W
		End Get
	End Property

	Public ReadOnly Property Atividade_pfrm() As WhereParameter 
		Get
			If _Atividade_pfrm_W Is Nothing Then
				_Atividade_pfrm_W = TearOff.Atividade_pfrm
			End If
			Return _Atividade_pfrm_W
		End Get
	End Property

	Public ReadOnly Property Tipo_pfrm() As WhereParameter 
		Get
			If _Tipo_pfrm_W Is Nothing Then
				_Tipo_pfrm_W = TearOff.Tipo_pfrm
			End If
			Return _Tipo_pfrm_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_pfrm() As WhereParameter 
		Get
			If _UsrCad_pfrm_W Is Nothing Then
				_UsrCad_pfrm_W = TearOff.UsrCad_pfrm
			End If
			Return _UsrCad_pfrm_W
		End Get
	End Property

	Public ReadOnly Property DataCad_pfrm() As WhereParameter 
		Get
			If _DataCad_pfrm_W Is Nothing Then
				_DataCad_pfrm_W = TearOff.DataCad_pfrm
			End If
			Return _DataCad_pfrm_W
		End Get
	End Property


	''' <summary>
	''' One cache per column for the WhereParameter returned by the cached properties above. Each
	''' stays set until WhereClauseReset runs.
	''' </summary>
	Private _CodPrg_pfrm_W As WhereParameter = Nothing
	Private _CodFrm_pfrm_W As WhereParameter = Nothing
	Private _Acao_pfrm_W As WhereParameter = Nothing
	Private _CodEvFrm_pfrm_W As WhereParameter = Nothing
	Private _Atividade_pfrm_W As WhereParameter = Nothing
	Private _Tipo_pfrm_W As WhereParameter = Nothing
	Private _UsrCad_pfrm_W As WhereParameter = Nothing
	Private _DataCad_pfrm_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the eight caches so that the next cached access goes through TearOff again and
	''' registers a new condition.
	''' </summary>
	Public Sub WhereClauseReset()

		_CodPrg_pfrm_W = Nothing
		_CodFrm_pfrm_W = Nothing
		_Acao_pfrm_W = Nothing
		_CodEvFrm_pfrm_W = Nothing
		_Atividade_pfrm_W = Nothing
		_Tipo_pfrm_W = Nothing
		_UsrCad_pfrm_W = Nothing
		_DataCad_pfrm_W = Nothing
		' The Query's where parameters are flushed in the same call as the caches are cleared.
		' This keeps the cached objects and the Query's list reset together.
		Me._entity.Query.FlushWhereParameters()

	End Sub
	
	Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' One WhereClause per entity, created lazily and bound to this entity through its constructor.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same structure as WhereClause, but it registers AggregateParameter objects, and
    ''' AddAggregateParameter is not given QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' As with the where tear-off, every property access creates and registers a new
    ''' AggregateParameter, so reading one twice yields two entries.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub


	Public ReadOnly Property CodPrg_pfrm() As AggregateParameter
		Get
			' The aggregate entry is built only from the column name and its Parameters entry. Any
			' further setup is left to the caller, on the returned object.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPrg_pfrm, Parameters.CodPrg_pfrm)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodFrm_pfrm() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFrm_pfrm, Parameters.CodFrm_pfrm)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Acao_pfrm() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_pfrm, Parameters.Acao_pfrm)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEvFrm_pfrm() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEvFrm_pfrm, Parameters.CodEvFrm_pfrm)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Atividade_pfrm() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Atividade_pfrm, Parameters.Atividade_pfrm)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Tipo_pfrm() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pfrm, Parameters.Tipo_pfrm)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_pfrm() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pfrm, Parameters.UsrCad_pfrm)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_pfrm() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pfrm, Parameters.DataCad_pfrm)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


        Private _clause as AggregateClause
    End Class
#End Region	

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Lazily created and reused for the life of this AggregateClause. It is separate from the
    ''' WhereClause tear-off.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffAggregateParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property

    Private _tearOff As TearOffAggregateParameter
#End Region

	''' <summary>
	''' Cached like the Where properties: the first read registers through TearOff, and later reads
	''' return the same object until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property CodPrg_pfrm() As AggregateParameter 
		Get
			If _CodPrg_pfrm_W Is Nothing Then
				_CodPrg_pfrm_W = TearOff.CodPrg_pfrm
			End If
			Return _CodPrg_pfrm_W
		End Get
	End Property

	Public ReadOnly Property CodFrm_pfrm() As AggregateParameter 
		Get
			If _CodFrm_pfrm_W Is Nothing Then
				_CodFrm_pfrm_W = TearOff.CodFrm_pfrm
			End If
			Return _CodFrm_pfrm_W
		End Get
	End Property

	Public ReadOnly Property Acao_pfrm() As AggregateParameter 
		Get
			If _Acao_pfrm_W Is Nothing Then
				_Acao_pfrm_W = TearOff.Acao_pfrm
			End If
			Return _Acao_pfrm_W
		End Get
	End Property

	Public ReadOnly Property CodEvFrm_pfrm() As AggregateParameter 
		Get
			If _CodEvFrm_pfrm_W Is Nothing Then
				_CodEvFrm_pfrm_W = TearOff.CodEvFrm_pfrm
			End If
			Return _CodEvFrm_pfrm_W
		End Get
	End Property

	Public ReadOnly Property Atividade_pfrm() As AggregateParameter 
		Get
			If _Atividade_pfrm_W Is Nothing Then
				_Atividade_pfrm_W = TearOff.Atividade_pfrm
			End If
			Return _Atividade_pfrm_W
		End Get
	End Property

	Public ReadOnly Property Tipo_pfrm() As AggregateParameter 
		Get
			If _Tipo_pfrm_W Is Nothing Then
				_Tipo_pfrm_W = TearOff.Tipo_pfrm
			End If
			Return _Tipo_pfrm_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_pfrm() As AggregateParameter 
		Get
			If _UsrCad_pfrm_W Is Nothing Then
				_UsrCad_pfrm_W = TearOff.UsrCad_pfrm
			End If
			Return _UsrCad_pfrm_W
		End Get
	End Property

	Public ReadOnly Property DataCad_pfrm() As AggregateParameter 
		Get
			If _DataCad_pfrm_W Is Nothing Then
				_DataCad_pfrm_W = TearOff.DataCad_pfrm
			End If
			Return _DataCad_pfrm_W
		End Get
	End Property


	Private _CodPrg_pfrm_W As AggregateParameter = Nothing
	Private _CodFrm_pfrm_W As AggregateParameter = Nothing
	Private _Acao_pfrm_W As AggregateParameter = Nothing
	Private _CodEvFrm_pfrm_W As AggregateParameter = Nothing
	Private _Atividade_pfrm_W As AggregateParameter = Nothing
	Private _Tipo_pfrm_W As AggregateParameter = Nothing
	Private _UsrCad_pfrm_W As AggregateParameter = Nothing
	Private _DataCad_pfrm_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the eight aggregate caches and then flushes the aggregate parameters from the Query,
	''' leaving both empty together.
	''' </summary>
	Public Sub AggregateClauseReset()

		_CodPrg_pfrm_W = Nothing
		_CodFrm_pfrm_W = Nothing
		_Acao_pfrm_W = Nothing
		_CodEvFrm_pfrm_W = Nothing
		_Atividade_pfrm_W = Nothing
		_Tipo_pfrm_W = Nothing
		_UsrCad_pfrm_W = Nothing
		_DataCad_pfrm_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub
	
	Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "SQL GetInsertCommand"
    ''' <summary>
    ''' Builds an ADO text command whose column list and "?" placeholders both follow the order in
    ''' which CreateParameters appends the eight parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass

        Dim sql As New StringBuilder
        Dim sqlValues As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters are appended before the text is built, because the loop below derives the
        ' column list from cmd.Parameters.
        Me.CreateParameters(cmd)

        ' For each parameter, "@CodPrg_pfrm" becomes "[CodPrg_pfrm]," and one "?," is added. After
        ' eight parameters both builders end in a trailing comma.
        For Each p As Parameter In cmd.Parameters
            sql.Append("[" & p.Name.Replace("@", "") & "],")
            sqlValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops that trailing comma. The result is INSERT INTO
        ' [ProgramaFormulario] ([CodPrg_pfrm],...,[DataCad_pfrm]) VALUES (?,?,?,?,?,?,?,?), with
        ' the values bound by position.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                        sql.ToString(0, sql.Length - 1), _
                                        sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd
    End Function	

#End Region

#Region "SQL GetUpdateCommand"
	''' <summary>
	''' Uses the same eight parameters, in the same order as the insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The UPDATE text itself, including how the key columns are used, is produced by
		' GetSQLUpdate from this parameter collection.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function	
#End Region	

#Region "SQL GetDeleteCommand"
	''' <summary>
	''' The delete command carries only the five key parameters, not the other three columns.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As New StringBuilder
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText

		' These follow the alphabetical key order used by GetPrimaryKeyFields, LoadByPrimaryKey
		' and the Delete overload, so all these key lists stay in step.
		cmd.Parameters.Append(Parameters.Acao_pfrm)
        cmd.Parameters.Append(Parameters.CodEvFrm_pfrm)
        cmd.Parameters.Append(Parameters.CodFrm_pfrm)
        cmd.Parameters.Append(Parameters.CodPrg_pfrm)
        cmd.Parameters.Append(Parameters.Tipo_pfrm)

        ' The declaration text is built from the parameters already appended, so this line must
        ' come after the five appends.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after the declarations, and its key condition comes from
        ' GetWherePrimaryKey, as in LoadByPrimaryKey.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	End Function
#End Region	

#Region "CreateParameters"
    ''' <summary>
    ''' The append order here fixes the column order and the positional placeholder order for both
    ''' the insert and update commands.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.CodPrg_pfrm)
        cmd.Parameters.Append(Parameters.CodFrm_pfrm)
        cmd.Parameters.Append(Parameters.Acao_pfrm)
        cmd.Parameters.Append(Parameters.CodEvFrm_pfrm)
        cmd.Parameters.Append(Parameters.Atividade_pfrm)
        cmd.Parameters.Append(Parameters.Tipo_pfrm)
        cmd.Parameters.Append(Parameters.UsrCad_pfrm)
        cmd.Parameters.Append(Parameters.DataCad_pfrm)

    End Sub
#End Region

    ''' <summary>
    ''' Returns a new array on each call, with the five key column names in alphabetical order. Keep
    ''' it in the same order as the key parameters in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pks() As String = {"Acao_pfrm", "CodEvFrm_pfrm", "CodFrm_pfrm", "CodPrg_pfrm", "Tipo_pfrm"}
        Return pks
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again on every access, so callers get the result of a
    ''' new call rather than a stored shared parameter. The names carry the "@" prefix, which the
    ''' insert and join code strips off.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property CodPrg_pfrm() As UAUADODB.Parameter
            Get
                ' The VarChar sizes passed are 30, 150, 50, 255 and 8 for CodPrg, CodFrm,
                ' CodEvFrm, Atividade and UsrCad.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPrg_pfrm", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CodFrm_pfrm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodFrm_pfrm", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Acao_pfrm() As UAUADODB.Parameter
            Get
                ' SmallInt and DateTime parameters pass a size of 0, leaving the size to the
                ' factory.
                Return UAUADODBUtil.CriaADODBAParameter("@Acao_pfrm", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEvFrm_pfrm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEvFrm_pfrm", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Atividade_pfrm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Atividade_pfrm", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_pfrm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pfrm", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pfrm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pfrm", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pfrm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pfrm", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "Item(Index)"
    ''' <summary>
    ''' With zero rows, every non-negative Index takes the first branch, where the loop from 0 to -2
    ''' runs no times, so only Rewind happens.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An Index at or past RowCount leaves the cursor on the last row. For example, with 3
        ' rows and Index 5 it rewinds and then moves 2 times. Zero and negative values go to the
        ' first row. Otherwise it moves Index times from the first row, so Index 2 lands on the
        ' third row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub
#End Region


#Region "Joins"
		''' <summary>
		''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every indexer access, so
		''' the caches and the tear-off below last only as long as that wrapper.
		''' </summary>
		<ComVisible(False)> Public Class JoinClause

		#Region "TearOff's class"

			''' <summary>
			''' Unlike the where and aggregate tear-offs, these properties look up an existing
			''' condition before creating one. Repeated access therefore returns the condition
			''' already stored on the JoinParameter.
			''' </summary>
			<ComVisible(False)> Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	
		''' <summary>
		''' This lookup is what prevents duplicates across separate JoinClause wrappers.
		''' Joins("A").CodPrg_pfrm read twice still yields one stored condition.
		''' </summary>
		Public ReadOnly Property CodPrg_pfrm() As JoinCondition
            Get
                Dim where As JoinCondition
                ' The key is the plain column name, "CodPrg_pfrm". A condition added through
                ' AddJoinCondition with a source alias is stored under "[alias].[CodPrg_pfrm]" and
                ' is not found by this lookup.
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodPrg_pfrm) Then
                    where = _clause.JoinConditions(ColumnNames.CodPrg_pfrm)
                Else
                    ' New conditions use Equal, an empty string third argument, False, Nothing,
                    ' and the table name "ProgramaFormulario" as the last argument.
                    where = New JoinCondition(ColumnNames.CodPrg_pfrm, Parameters.CodPrg_pfrm, "", (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)), False, Nothing, "ProgramaFormulario")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

		Public ReadOnly Property CodFrm_pfrm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodFrm_pfrm) Then
                    where = _clause.JoinConditions(ColumnNames.CodFrm_pfrm)
                Else
                    where = New JoinCondition(ColumnNames.CodFrm_pfrm, Parameters.CodFrm_pfrm, "", (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)), False, Nothing, "ProgramaFormulario")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

		Public ReadOnly Property Acao_pfrm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Acao_pfrm) Then
                    where = _clause.JoinConditions(ColumnNames.Acao_pfrm)
                Else
                    where = New JoinCondition(ColumnNames.Acao_pfrm, Parameters.Acao_pfrm, "", (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)), False, Nothing, "ProgramaFormulario")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

		Public ReadOnly Property CodEvFrm_pfrm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodEvFrm_pfrm) Then
                    where = _clause.JoinConditions(ColumnNames.CodEvFrm_pfrm)
                Else
                    where = New JoinCondition(ColumnNames.CodEvFrm_pfrm, Parameters.CodEvFrm_pfrm, "", (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)), False, Nothing, "ProgramaFormulario")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

		Public ReadOnly Property Atividade_pfrm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Atividade_pfrm) Then
                    where = _clause.JoinConditions(ColumnNames.Atividade_pfrm)
                Else
                    where = New JoinCondition(ColumnNames.Atividade_pfrm, Parameters.Atividade_pfrm, "", (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)), False, Nothing, "ProgramaFormulario")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

		Public ReadOnly Property Tipo_pfrm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_pfrm) Then
                    where = _clause.JoinConditions(ColumnNames.Tipo_pfrm)
                Else
                    where = New JoinCondition(ColumnNames.Tipo_pfrm, Parameters.Tipo_pfrm, "", (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)), False, Nothing, "ProgramaFormulario")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

		Public ReadOnly Property UsrCad_pfrm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pfrm) Then
                    where = _clause.JoinConditions(ColumnNames.UsrCad_pfrm)
                Else
                    where = New JoinCondition(ColumnNames.UsrCad_pfrm, Parameters.UsrCad_pfrm, "", (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)), False, Nothing, "ProgramaFormulario")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

		Public ReadOnly Property DataCad_pfrm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pfrm) Then
                    where = _clause.JoinConditions(ColumnNames.DataCad_pfrm)
                Else
                    where = New JoinCondition(ColumnNames.DataCad_pfrm, Parameters.DataCad_pfrm, "", (CType(WhereParameter.Operand.Equal, WhereParameter.Operand)), False, Nothing, "ProgramaFormulario")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property


				Private _clause as JoinParameter
			End Class
		#End Region	

		#Region "JoinParameter TearOff's"

            ''' <summary>
            ''' Both result-column methods pass straight through to the wrapped JoinParameter.
            ''' Nothing is tracked on this wrapper.
            ''' </summary>
            Public Sub AddResultColumn(ByVal ColumnName As String)
                _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

		    Public Sub ClearResultColumn()
		        _joinparameter.ClearResultColumnFromJoinedTable()
		    End Sub
		
    
        ''' <summary>
        ''' Clears every condition of the underlying JoinParameter, including those registered
        ''' through TearOff. The cached _J fields on this clause are set back to Nothing too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodPrg_pfrm_J = Nothing
            _CodFrm_pfrm_J = Nothing
            _Acao_pfrm_J = Nothing
            _CodEvFrm_pfrm_J = Nothing
            _Atividade_pfrm_J = Nothing
            _Tipo_pfrm_J = Nothing
            _UsrCad_pfrm_J = Nothing
            _DataCad_pfrm_J = Nothing
        End Sub

        ''' <summary>
        ''' Joins a column of the other table to this join. The key and the column text are derived
        ''' from the parameter name and, when given, the other clause's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim Alias_Coluna As String
            ' With no source clause the key is the bare name, so "@Tipo_pfrm" becomes "Tipo_pfrm".
            ' With a source aliased "T1" it becomes "[T1].[Tipo_pfrm]".
            If FromJoinClause Is Nothing Then
                Alias_Coluna = ColumnParameter.Name.Replace("@", "")
            Else
                Alias_Coluna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If


            ' When a condition already exists under that key it is returned unchanged, and the
            ' Operand passed in this call is ignored.
            If _joinparameter.JoinConditions.ContainsKey(Alias_Coluna) Then
                Return _joinparameter.JoinConditions(Alias_Coluna)
            End If

            Dim joincondition As JoinCondition = New JoinCondition(Alias_Coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(joincondition)
            Return joincondition
        End Function


        ''' <summary>
        ''' Built on first access around the same JoinParameter and reused by the cached properties
        ''' below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then                    
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
		#End Region	
 
		#Region "JoinParameter TearOff's"

            ''' <summary>
            ''' The first read on this wrapper goes through TearOff, which reuses any stored
            ''' condition. Later reads return the cached object until ClearJoinConditions.
            ''' </summary>
            Public ReadOnly Property CodPrg_pfrm() As JoinCondition 
                Get
                    If _CodPrg_pfrm_J Is Nothing Then
                        _CodPrg_pfrm_J = TearOff.CodPrg_pfrm
                    End If
                    Return _CodPrg_pfrm_J
                End Get
            End Property

            Public ReadOnly Property CodFrm_pfrm() As JoinCondition 
                Get
                    If _CodFrm_pfrm_J Is Nothing Then
                        _CodFrm_pfrm_J = TearOff.CodFrm_pfrm
                    End If
                    Return _CodFrm_pfrm_J
                End Get
            End Property

            Public ReadOnly Property Acao_pfrm() As JoinCondition 
                Get
                    If _Acao_pfrm_J Is Nothing Then
                        _Acao_pfrm_J = TearOff.Acao_pfrm
                    End If
                    Return _Acao_pfrm_J
                End Get
            End Property

            Public ReadOnly Property CodEvFrm_pfrm() As JoinCondition 
                Get
                    If _CodEvFrm_pfrm_J Is Nothing Then
                        _CodEvFrm_pfrm_J = TearOff.CodEvFrm_pfrm
                    End If
                    Return _CodEvFrm_pfrm_J
                End Get
            End Property

            Public ReadOnly Property Atividade_pfrm() As JoinCondition 
                Get
                    If _Atividade_pfrm_J Is Nothing Then
                        _Atividade_pfrm_J = TearOff.Atividade_pfrm
                    End If
                    Return _Atividade_pfrm_J
                End Get
            End Property

            Public ReadOnly Property Tipo_pfrm() As JoinCondition 
                Get
                    If _Tipo_pfrm_J Is Nothing Then
                        _Tipo_pfrm_J = TearOff.Tipo_pfrm
                    End If
                    Return _Tipo_pfrm_J
                End Get
            End Property

            Public ReadOnly Property UsrCad_pfrm() As JoinCondition 
                Get
                    If _UsrCad_pfrm_J Is Nothing Then
                        _UsrCad_pfrm_J = TearOff.UsrCad_pfrm
                    End If
                    Return _UsrCad_pfrm_J
                End Get
            End Property

            Public ReadOnly Property DataCad_pfrm() As JoinCondition 
                Get
                    If _DataCad_pfrm_J Is Nothing Then
                        _DataCad_pfrm_J = TearOff.DataCad_pfrm
                    End If
                    Return _DataCad_pfrm_J
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor and never replaced, so every member of this wrapper
            ''' works on the same JoinParameter.
            ''' </summary>
            Private _joinparameter As JoinParameter

            Public Sub New(ByVal JParameter As JoinParameter)
                _joinparameter = JParameter
            End Sub

            Private _CodPrg_pfrm_J As JoinCondition = Nothing
            Private _CodFrm_pfrm_J As JoinCondition = Nothing
            Private _Acao_pfrm_J As JoinCondition = Nothing
            Private _CodEvFrm_pfrm_J As JoinCondition = Nothing
            Private _Atividade_pfrm_J As JoinCondition = Nothing
            Private _Tipo_pfrm_J As JoinCondition = Nothing
            Private _UsrCad_pfrm_J As JoinCondition = Nothing
            Private _DataCad_pfrm_J As JoinCondition = Nothing
		#End Region		
	End Class
		
	''' <summary>
	''' Passed to Query.SetJoins by the Joins property. The indexer returns JoinClause wrappers over
	''' the stored join parameters.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an alias that is not present, so callers must check the result
        ''' before reading its column properties. Each successful access returns a new wrapper.
        ''' </summary>
        Default Public ReadOnly Property JoinConditions(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property        
    End Class
    

    ''' <summary>
    ''' Creates the proxy once per entity and registers it with the Query at that moment. Later
    ''' accesses return the same proxy without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region		

#Region "Métodos ADD, INSERT, ALTER, DELETE"
    ''' <summary>
    ''' Currently the only validation is the not-null check. A bare Throw rethrows the original
    ''' exception with its stack trace, as it does in every catch block below.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProgramaFormularioInfo As ProgramaFormularioInfo)
        Try
            ValidaDadosNotNull(objProgramaFormularioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Acao_pfrm As Int16, _
    ByVal CodEvFrm_pfrm As String, _
    ByVal CodFrm_pfrm As String, _
    ByVal CodPrg_pfrm As String, _
    ByVal Tipo_pfrm As Int16)
    End Sub

    ''' <summary>
    ''' Collects the name of every failing field, not only the first one, into a comma-separated
    ''' list with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProgramaFormularioInfo As ProgramaFormularioInfo)
        Dim Filel As String = ""
        Try

            ' Only the reference-typed fields and the date are checked. Acao_pfrm and Tipo_pfrm
            ' are not tested here.
            If objProgramaFormularioInfo.CodPrg_pfrm Is Nothing Then
                Filel += "CodPrg_pfrm,"
            End If
            If objProgramaFormularioInfo.CodFrm_pfrm Is Nothing Then
                Filel += "CodFrm_pfrm,"
            End If
            If objProgramaFormularioInfo.CodEvFrm_pfrm Is Nothing Then
                Filel += "CodEvFrm_pfrm,"
            End If
            If objProgramaFormularioInfo.Atividade_pfrm Is Nothing Then
                Filel += "Atividade_pfrm,"
            End If
            If objProgramaFormularioInfo.UsrCad_pfrm Is Nothing Then
                Filel += "UsrCad_pfrm,"
            End If
            ' The date is flagged when it compares equal to the literal on this line.
            If objProgramaFormularioInfo.DataCad_pfrm = "#12:00:00 AM#" Then
                Filel += "DataCad_pfrm,"
            End If

            ' For example, if CodPrg_pfrm and UsrCad_pfrm are Nothing, the exception receives ""
            ' and "CodPrg_pfrm,UsrCad_pfrm,".
            If Filel <> "" Then
                Throw New ExceptionValoresInvalidos("", Filel)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "ADD"
    ''' <summary>
    ''' Writes the Info values into the cursor row. When rows are loaded and the key is found, that
    ''' existing row is overwritten instead of a second one being added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProgramaFormularioInfo As ProgramaFormularioInfo)
        Try
            'Validar campos para tabela
            ValidaDados(objProgramaFormularioInfo)

            ' With rows loaded, the key is searched first. For example, with 3 rows loaded and the
            ' key present, no row is added and the found row receives the values.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objProgramaFormularioInfo)
                ' EOF after the search is taken to mean the key was not found, so only then is a
                ' new row added.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All eight columns are copied through the typed setters onto whichever row is
            ' current, found or new.
            Me.CodPrg_pfrm = objProgramaFormularioInfo.CodPrg_pfrm
            Me.CodFrm_pfrm = objProgramaFormularioInfo.CodFrm_pfrm
            Me.Acao_pfrm = objProgramaFormularioInfo.Acao_pfrm
            Me.CodEvFrm_pfrm = objProgramaFormularioInfo.CodEvFrm_pfrm
            Me.Atividade_pfrm = objProgramaFormularioInfo.Atividade_pfrm
            Me.Tipo_pfrm = objProgramaFormularioInfo.Tipo_pfrm
            Me.UsrCad_pfrm = objProgramaFormularioInfo.UsrCad_pfrm
            Me.DataCad_pfrm = objProgramaFormularioInfo.DataCad_pfrm
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "INSERT"
    ''' <summary>
    ''' Validation happens before the base Insert sees the object, so an invalid object never
    ''' reaches the base.
    ''' </summary>
    Public Sub Insert(ByVal objProgramaFormularioInfo As ProgramaFormularioInfo)
        Try
            'Validar campos para tabela
            ValidaDados(objProgramaFormularioInfo)

            MyBase.Insert(objProgramaFormularioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ALTER"
    ''' <summary>
    ''' Same order as Insert: validate first, then let the base Alter apply the object.
    ''' </summary>
    Public Sub Alter(ByVal objProgramaFormularioInfo As ProgramaFormularioInfo)
        Try
            'Validar campos para tabela
            ValidaDados(objProgramaFormularioInfo)

            MyBase.Alter(objProgramaFormularioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "DELETE"
    ''' <summary>
    ''' Builds an Info carrying only the five key fields, then uses the Info overload. The other
    ''' fields keep their defaults, which are not validated on this path.
    ''' </summary>
    Public Sub Delete(ByVal Acao_pfrm As Int16, _
        ByVal CodEvFrm_pfrm As String, _
        ByVal CodFrm_pfrm As String, _
        ByVal CodPrg_pfrm As String, _
        ByVal Tipo_pfrm As Int16)
        Try
            'Validar campos para tabela
            ValidaDELETE(Acao_pfrm, CodEvFrm_pfrm, CodFrm_pfrm, CodPrg_pfrm, Tipo_pfrm)

            'cria novo objeto de negocio para o registro
            Dim objProgramaFormulario = New ProgramaFormularioInfo()
            ' The key values are copied in the same alphabetical order as the method's parameters.
            objProgramaFormulario.Acao_pfrm = Acao_pfrm
            objProgramaFormulario.CodEvFrm_pfrm = CodEvFrm_pfrm
            objProgramaFormulario.CodFrm_pfrm = CodFrm_pfrm
            objProgramaFormulario.CodPrg_pfrm = CodPrg_pfrm
            objProgramaFormulario.Tipo_pfrm = Tipo_pfrm

            Delete(objProgramaFormulario)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    '''Método utilizado para a exclusão um registro da tabela
    ''' </summary>
    Public Sub Delete(ByVal objProgramaFormularioInfo As ProgramaFormularioInfo)

        Dim objProgramaFormulario As New ProgramaFormulario
        Try
            'Validar campos para tabela
            ValidaDELETE(objProgramaFormularioInfo.Acao_pfrm, _
                        objProgramaFormularioInfo.CodEvFrm_pfrm, _
                        objProgramaFormularioInfo.CodFrm_pfrm, _
                        objProgramaFormularioInfo.CodPrg_pfrm, _
                        objProgramaFormularioInfo.Tipo_pfrm)

            ' exclusão de registro
            MyBase.Delete(objProgramaFormularioInfo)

            ' The base Delete runs first. The loaded data is only searched afterwards, when rows
            ' remain.
            If MyBase.RowCount <> 0 Then 'se o RowCount = 0, então o registro foi eliminado da tabela.
                'armazena o estado atual(filtro, etc..) para que se possa restaurar posteriormente
                MyBase.ArmazenarPosicaoEFiltro()


                ' The search criteria carry only the five key fields, so FindByPrimaryKey matches
                ' on the key alone.
                Dim objChaveCriteriosProgramaFormularioInfo As ProgramaFormularioInfo
                objChaveCriteriosProgramaFormularioInfo = New ProgramaFormularioInfo()
                objChaveCriteriosProgramaFormularioInfo.Acao_pfrm = objProgramaFormularioInfo.Acao_pfrm
                objChaveCriteriosProgramaFormularioInfo.CodEvFrm_pfrm = objProgramaFormularioInfo.CodEvFrm_pfrm
                objChaveCriteriosProgramaFormularioInfo.CodFrm_pfrm = objProgramaFormularioInfo.CodFrm_pfrm
                objChaveCriteriosProgramaFormularioInfo.CodPrg_pfrm = objProgramaFormularioInfo.CodPrg_pfrm
                objChaveCriteriosProgramaFormularioInfo.Tipo_pfrm = objProgramaFormularioInfo.Tipo_pfrm
                'tenta achar um registro com estes valores
                MyBase.FindByPrimaryKey(objChaveCriteriosProgramaFormularioInfo)

                If Me.DefaultView.EOF = False Then
                    'se não esta no final(EOF), significa que o registro pode ter sido localizado
                    'então, apaga ele
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    'e, efetua o batch
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'restaura a posição e o filtro para o objeto
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
#End Region

#Region "Métodos de retorno de informações"
    ''' <summary>
    ''' Returns a new Info object on every call. It is filled from the current row through the typed
    ''' properties, so null columns come through as the base getters return them.
    ''' </summary>
    Public Function GetInfoData() As ProgramaFormularioInfo

        Dim objProgramaFormulario As New ProgramaFormularioInfo

        ' Fields are copied only when the view is at neither BOF nor EOF. Otherwise the returned
        ' info keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' These are the same eight columns, in the same order that AddNew writes them back, so
            ' GetInfoData followed by AddNew round-trips a row.
            objProgramaFormulario.CodPrg_pfrm = Me.CodPrg_pfrm
            objProgramaFormulario.CodFrm_pfrm = Me.CodFrm_pfrm
            objProgramaFormulario.Acao_pfrm = Me.Acao_pfrm
            objProgramaFormulario.CodEvFrm_pfrm = Me.CodEvFrm_pfrm
            objProgramaFormulario.Atividade_pfrm = Me.Atividade_pfrm
            objProgramaFormulario.Tipo_pfrm = Me.Tipo_pfrm
            objProgramaFormulario.UsrCad_pfrm = Me.UsrCad_pfrm
            objProgramaFormulario.DataCad_pfrm = Me.DataCad_pfrm
        End If

        Return objProgramaFormulario
    End Function

#End Region

End Class
