' Maps the Adquirentes table onto the inherited SqlClientEntity record set. Typed properties read
' and write the current row's columns, and the s_ properties convert those values to and from
' text, with NULL shown as an empty string. Loads run SELECT statements built from QuerySource,
' and the insert, update and delete commands are all built from the same ordered parameter list in
' CreateParameters. The nested Where, Aggregate and Join builders register parameters on the
' entity's shared Query object, where they accumulate until the matching reset or clear call. The
' AddNew, Insert, Alter and Delete overloads take an AdquirentesInfo, run the required-field
' checks first and then hand off to the base class. GetInfoData copies the current row back into a
' new AdquirentesInfo, and it is the only member here that checks for a current row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text

Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

#Region " TipoAdquirentes "
''' <summary>
''' Declared MustInherit, so it is used through a derived class. Every row, field and command
''' operation here delegates to members reached through MyBase.
''' </summary>
Public MustInherit Class _Adquirentes
       Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity holds the Field references that each typed property hands
    ''' to GetField, so every column property on this instance shares the same slots.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' Setting QuerySource here fixes the table name used by LoadAll, LoadByPrimaryKey, the
        ' INSERT and DELETE texts and every where parameter registration, so it is in place before
        ' any of them run.
        Me.QuerySource = "Adquirentes"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class without touching any column. The AdquirentesInfo
    ''' overload further down is the one that also fills the values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Parameters are passed as Nothing because this query has no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        ' The result is whatever LoadFromSql reports. The text is just SELECT * FROM followed by
        ' QuerySource, so with the constructor's value it reads SELECT * FROM Adquirentes and asks
        ' for every row.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The key is a Byte, so only values 0 to 255 can be passed, matching the TinyInt parameter
    ''' declared in Parameters. The Boolean returned is the one LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_adq As Byte) As Boolean
        Dim params As New ListDictionary
        Dim wherePk As String = ""
        ' The key value is stored under a freshly created parameter object, because
        ' Parameters.Num_adq builds a new one on each access. This dictionary is both the source
        ' of the declaration text below and the parameter set passed to LoadFromSql.
        params.Add(Parameters.Num_adq, Num_adq)
        ' The text produced from the parameter dictionary is placed at the very front of the
        ' statement, ahead of the SELECT.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(params, IDictionary))
        ' wherePk is still empty here, so this line ends the text at "WHERE ". The key condition
        ' is appended only in the LoadFromSql call. Assigning wherePk before this line would put
        ' the condition into the text twice.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        ' The key condition comes from the base class. GetPrimaryKeyFields names only Num_adq for
        ' this table.
        wherePk = MyBase.GetWherePrimaryKey()
        ' For key 5 the final text is the declaration text, then SELECT * FROM [Adquirentes]
        ' WHERE, then the base class's key condition, with the value 5 supplied through params.
        Return MyBase.LoadFromSql(sql & wherePk, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The COM-visible column-name object is created on first call and reused after that.
    ''' ColumnNames is marked ComVisible(False), so this is the column-name list COM callers can
    ''' see.
    ''' </summary>
    Public Function ColumnNamesCOM() As AdquirentesColumnNames
        If be Is Nothing Then
            be = New AdquirentesColumnNames
        End If
        ' Returns the cached instance, so repeated COM calls on this entity share one column-name
        ' object.
        Return be
    End Function

    ''' <summary>
    ''' Holds the COM-visible column-name object once ColumnNamesCOM has created it, and stays
    ''' Nothing until then.
    ''' </summary>
    Private be As AdquirentesColumnNames

#Region "Properties"
    ''' <summary>
    ''' Each typed property passes its MyFields slot together with the column name to GetField, then
    ''' reads or writes through the base class's typed accessor. The name string must match the
    ''' ColumnNames constant for the same column.
    ''' </summary>
    Public Overridable Property Num_adq() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Num_adq, "Num_adq"))
        End Get
        Set(ByVal Value As Byte)
            ' Writes go through the same GetField lookup as reads, so a setter and its getter
            ' always touch the same column of the current row.
            MyBase.SetByte(MyBase.GetField(fields.Num_adq, "Num_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_adq is a Date here and a DateTime parameter in Parameters. ValidaDadosNotNull checks
    ''' this value before AddNew, Insert and Alter pass an info object on.
    ''' </summary>
    Public Overridable Property DataCad_adq() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_adq, "DataCad_adq"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_adq, "DataCad_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_adq is declared as VarChar of length 8 in Parameters. ValidaDadosNotNull rejects an
    ''' info object whose value for it is Nothing.
    ''' </summary>
    Public Overridable Property UsrCad_adq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_adq, "UsrCad_adq"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_adq, "UsrCad_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AtInat_adq is a Boolean over a Bit column. GetInfoData and AddNew copy it without a NULL
    ''' check, like the other three leading columns.
    ''' </summary>
    Public Overridable Property AtInat_adq() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_adq, "AtInat_adq"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtInat_adq, "AtInat_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CAPAluguel_adq is the first of the six optional columns. AddNew copies a NULL with
    ''' SetColumnNull, and GetInfoData skips the column when it is NULL instead of reading it
    ''' through this property.
    ''' </summary>
    Public Overridable Property CAPAluguel_adq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CAPAluguel_adq, "CAPAluguel_adq"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CAPAluguel_adq, "CAPAluguel_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared as VarChar 30 in Parameters. The getter has no NULL check of its own, so callers
    ''' test IsColumnNull first when NULL matters, as GetInfoData does.
    ''' </summary>
    Public Overridable Property CodCategFinanAluguel_adq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCategFinanAluguel_adq, "CodCategFinanAluguel_adq"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCategFinanAluguel_adq, "CodCategFinanAluguel_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This code column is declared with length 5 in Parameters, the shortest of the VarChar
    ''' columns.
    ''' </summary>
    Public Overridable Property CodCategFinanDep_adq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCategFinanDep_adq, "CodCategFinanDep_adq"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCategFinanDep_adq, "CodCategFinanDep_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CAPAjustes_adq shares the VarChar 30 size of CAPAluguel_adq and gets the same
    ''' optional-column handling in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property CAPAjustes_adq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CAPAjustes_adq, "CAPAjustes_adq"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CAPAjustes_adq, "CAPAjustes_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared as VarChar 30 in Parameters and treated as optional in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property CodCategFinanAjustes_adq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCategFinanAjustes_adq, "CodCategFinanAjustes_adq"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCategFinanAjustes_adq, "CodCategFinanAjustes_adq"), Value)
        End Set
    End Property

    ''' <summary>
    ''' HistLancPadrao_adq has the largest declared size, VarChar 500. It is last in
    ''' CreateParameters, so it is also the last column and placeholder of the INSERT.
    ''' </summary>
    Public Overridable Property HistLancPadrao_adq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancPadrao_adq, "HistLancPadrao_adq"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancPadrao_adq, "HistLancPadrao_adq"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The text properties map NULL to an empty string on read and an empty string to NULL on
    ''' write. As a result, an empty string can never be stored through them; it becomes NULL.
    ''' </summary>
    Public Overridable Property s_Num_adq() As String
        Get
            ' The NULL test uses the column name directly, not the MyFields slot the typed getter
            ' uses. A value that is present is formatted by the base class's GetByteAsString.
            If MyBase.IsColumnNull("Num_adq") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Num_adq, "Num_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Any other text is converted to the column type and goes through the typed setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_adq")
            Else
                ' The text is converted by SetByteAsString and stored through the typed Num_adq
                ' setter, so the key column is handled the same way as a direct Byte assignment.
                Me.Num_adq = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_adq() As String
        Get
            If MyBase.IsColumnNull("DataCad_adq") Then
                Return String.Empty
            Else
                ' A stored date is turned into text by GetDateTimeAsString. The setter below
                ' reverses this, through SetDateTimeAsString and then the typed DataCad_adq
                ' setter.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_adq, "DataCad_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Clearing the date to NULL bypasses the typed setter, so no conversion runs in
                ' that case.
                MyBase.SetColumnNull("DataCad_adq")
            Else
                Me.DataCad_adq = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_adq() As String
        Get
            If MyBase.IsColumnNull("UsrCad_adq") Then
                Return String.Empty
            Else
                ' Text columns still pass through GetStringAsString rather than being returned
                ' directly, which keeps the same read path as the other typed columns.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_adq, "UsrCad_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_adq")
            Else
                ' A user name other than the empty string passes through SetStringAsString and
                ' then the typed UsrCad_adq setter.
                Me.UsrCad_adq = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_adq() As String
        Get
            If MyBase.IsColumnNull("AtInat_adq") Then
                Return String.Empty
            Else
                ' The Boolean is rendered by GetBooleanAsString. Text written back through the
                ' setter is read by SetBooleanAsString.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_adq, "AtInat_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' The empty string stores NULL in AtInat_adq, the same as it does for the optional
                ' columns.
                MyBase.SetColumnNull("AtInat_adq")
            Else
                Me.AtInat_adq = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAPAluguel_adq() As String
        Get
            If MyBase.IsColumnNull("CAPAluguel_adq") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAPAluguel_adq, "CAPAluguel_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CAPAluguel_adq")
            Else
                Me.CAPAluguel_adq = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCategFinanAluguel_adq() As String
        Get
            If MyBase.IsColumnNull("CodCategFinanAluguel_adq") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCategFinanAluguel_adq, "CodCategFinanAluguel_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodCategFinanAluguel_adq")
            Else
                Me.CodCategFinanAluguel_adq = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCategFinanDep_adq() As String
        Get
            If MyBase.IsColumnNull("CodCategFinanDep_adq") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCategFinanDep_adq, "CodCategFinanDep_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodCategFinanDep_adq")
            Else
                Me.CodCategFinanDep_adq = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAPAjustes_adq() As String
        Get
            If MyBase.IsColumnNull("CAPAjustes_adq") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAPAjustes_adq, "CAPAjustes_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CAPAjustes_adq")
            Else
                Me.CAPAjustes_adq = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCategFinanAjustes_adq() As String
        Get
            If MyBase.IsColumnNull("CodCategFinanAjustes_adq") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCategFinanAjustes_adq, "CodCategFinanAjustes_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodCategFinanAjustes_adq")
            Else
                Me.CodCategFinanAjustes_adq = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLancPadrao_adq() As String
        Get
            If MyBase.IsColumnNull("HistLancPadrao_adq") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLancPadrao_adq, "HistLancPadrao_adq"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("HistLancPadrao_adq")
            Else
                Me.HistLancPadrao_adq = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each property registers a WhereParameter with Query on first access and then returns the
    ''' cached one. TearOff creates and registers a new parameter on every access, so use it for a
    ''' second condition on the same column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so the parameters can be registered on its Query together with its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' One tear-off object is made per clause and shared by all the cached column properties
        ''' below. Each of them calls it to build and register its parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    #Region "TearOff's"
		<ComVisible(False)>
        Public class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off reaches the entity through the clause's private _entity field, which a
            ''' nested class is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	
            Public ReadOnly Property Num_adq() As WhereParameter
                Get
                    ' Every tear-off parameter is made with the Equal operand, the ColumnNames
                    ' constant and a newly created Parameters object for the column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_adq, Parameters.Num_adq, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading a tear-off
                    ' property adds a condition to Query. Reading it twice adds two conditions on
                    ' the same column.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_adq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_adq, Parameters.DataCad_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_adq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_adq, Parameters.UsrCad_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_adq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_adq, Parameters.AtInat_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAPAluguel_adq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAPAluguel_adq, Parameters.CAPAluguel_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCategFinanAluguel_adq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategFinanAluguel_adq, Parameters.CodCategFinanAluguel_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCategFinanDep_adq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategFinanDep_adq, Parameters.CodCategFinanDep_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAPAjustes_adq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAPAjustes_adq, Parameters.CAPAjustes_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCategFinanAjustes_adq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategFinanAjustes_adq, Parameters.CodCategFinanAjustes_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancPadrao_adq() As WhereParameter
                Get
                    ' The tear-off properties differ only in their column. None of them checks
                    ' whether a condition for that column is already registered.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLancPadrao_adq, Parameters.HistLancPadrao_adq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Points back to the owning clause, which in turn holds the entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
		#End Region	

        ''' <summary>
        ''' The first read registers one condition through TearOff. Later reads return that same
        ''' condition until WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_adq() As WhereParameter 
            Get
                If _Num_adq_W Is Nothing Then
                    _Num_adq_W = TearOff.Num_adq
                End If
                Return _Num_adq_W
            End Get
        End Property

        Public ReadOnly Property DataCad_adq() As WhereParameter 
            Get
                If _DataCad_adq_W Is Nothing Then
                    _DataCad_adq_W = TearOff.DataCad_adq
                End If
                Return _DataCad_adq_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_adq() As WhereParameter 
            Get
                If _UsrCad_adq_W Is Nothing Then
                    _UsrCad_adq_W = TearOff.UsrCad_adq
                End If
                Return _UsrCad_adq_W
            End Get
        End Property

        Public ReadOnly Property AtInat_adq() As WhereParameter 
            Get
                If _AtInat_adq_W Is Nothing Then
                    _AtInat_adq_W = TearOff.AtInat_adq
                End If
                Return _AtInat_adq_W
            End Get
        End Property

        Public ReadOnly Property CAPAluguel_adq() As WhereParameter 
            Get
                If _CAPAluguel_adq_W Is Nothing Then
                    _CAPAluguel_adq_W = TearOff.CAPAluguel_adq
                End If
                Return _CAPAluguel_adq_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinanAluguel_adq() As WhereParameter 
            Get
                If _CodCategFinanAluguel_adq_W Is Nothing Then
                    _CodCategFinanAluguel_adq_W = TearOff.CodCategFinanAluguel_adq
                End If
                Return _CodCategFinanAluguel_adq_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinanDep_adq() As WhereParameter 
            Get
                If _CodCategFinanDep_adq_W Is Nothing Then
                    _CodCategFinanDep_adq_W = TearOff.CodCategFinanDep_adq
                End If
                Return _CodCategFinanDep_adq_W
            End Get
        End Property

        Public ReadOnly Property CAPAjustes_adq() As WhereParameter 
            Get
                If _CAPAjustes_adq_W Is Nothing Then
                    _CAPAjustes_adq_W = TearOff.CAPAjustes_adq
                End If
                Return _CAPAjustes_adq_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinanAjustes_adq() As WhereParameter 
            Get
                If _CodCategFinanAjustes_adq_W Is Nothing Then
                    _CodCategFinanAjustes_adq_W = TearOff.CodCategFinanAjustes_adq
                End If
                Return _CodCategFinanAjustes_adq_W
            End Get
        End Property

        Public ReadOnly Property HistLancPadrao_adq() As WhereParameter 
            Get
                If _HistLancPadrao_adq_W Is Nothing Then
                    _HistLancPadrao_adq_W = TearOff.HistLancPadrao_adq
                End If
                Return _HistLancPadrao_adq_W
            End Get
        End Property


        ''' <summary>
        ''' Each cache field stays Nothing until its property is first read, and WhereClauseReset
        ''' puts all ten back to Nothing.
        ''' </summary>
        Private _Num_adq_W As WhereParameter = Nothing
        Private _DataCad_adq_W As WhereParameter = Nothing
        Private _UsrCad_adq_W As WhereParameter = Nothing
        Private _AtInat_adq_W As WhereParameter = Nothing
        Private _CAPAluguel_adq_W As WhereParameter = Nothing
        Private _CodCategFinanAluguel_adq_W As WhereParameter = Nothing
        Private _CodCategFinanDep_adq_W As WhereParameter = Nothing
        Private _CAPAjustes_adq_W As WhereParameter = Nothing
        Private _CodCategFinanAjustes_adq_W As WhereParameter = Nothing
        Private _HistLancPadrao_adq_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cache leaves the old conditions in Query.
        ''' Flushing only Query leaves the cached parameters pointing at conditions that are no
        ''' longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_adq_W = Nothing
            _DataCad_adq_W = Nothing
            _UsrCad_adq_W = Nothing
            _AtInat_adq_W = Nothing
            _CAPAluguel_adq_W = Nothing
            _CodCategFinanAluguel_adq_W = Nothing
            _CodCategFinanDep_adq_W = Nothing
            _CAPAjustes_adq_W = Nothing
            _CodCategFinanAjustes_adq_W = Nothing
            _HistLancPadrao_adq_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' Set once in the constructor. Both the tear-off and WhereClauseReset use it to reach
        ''' Query.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
	
	
    ''' <summary>
    ''' There is one WhereClause per entity, created on first use. Conditions added through it
    ''' accumulate on this entity's Query until WhereClauseReset is called.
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
    ''' Stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' This follows the same pattern as WhereClause. The cached properties register once, and
    ''' TearOff adds a new AggregateParameter on every access.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Kept so that aggregate parameters can be added to the entity's Query.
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

        Private _tearOff As TearOffAggregateParameter

    #Region "AggregateParameter TearOff's"
		<ComVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		

            Public ReadOnly Property Num_adq() As AggregateParameter
                Get
                    ' Unlike a where parameter, an aggregate parameter is built from the column
                    ' name and parameter only, and AddAggregateParameter is called without
                    ' QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_adq, Parameters.Num_adq)
                    ' The parameter is added on every read of the getter, so each access appends
                    ' another aggregate for the column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_adq, Parameters.DataCad_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_adq, Parameters.UsrCad_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_adq, Parameters.AtInat_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAPAluguel_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAPAluguel_adq, Parameters.CAPAluguel_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCategFinanAluguel_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCategFinanAluguel_adq, Parameters.CodCategFinanAluguel_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCategFinanDep_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCategFinanDep_adq, Parameters.CodCategFinanDep_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAPAjustes_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAPAjustes_adq, Parameters.CAPAjustes_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCategFinanAjustes_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCategFinanAjustes_adq, Parameters.CodCategFinanAjustes_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancPadrao_adq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLancPadrao_adq, Parameters.HistLancPadrao_adq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

	
			Private _clause as AggregateClause
        End Class
		#End Region	

        ''' <summary>
        ''' The first read adds one aggregate through TearOff and caches it. AggregateClauseReset
        ''' clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_adq() As AggregateParameter 
            Get
                If _Num_adq_W Is Nothing Then
                    _Num_adq_W = TearOff.Num_adq
                End If
                Return _Num_adq_W
            End Get
        End Property

        Public ReadOnly Property DataCad_adq() As AggregateParameter 
            Get
                If _DataCad_adq_W Is Nothing Then
                    _DataCad_adq_W = TearOff.DataCad_adq
                End If
                Return _DataCad_adq_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_adq() As AggregateParameter 
            Get
                If _UsrCad_adq_W Is Nothing Then
                    _UsrCad_adq_W = TearOff.UsrCad_adq
                End If
                Return _UsrCad_adq_W
            End Get
        End Property

        Public ReadOnly Property AtInat_adq() As AggregateParameter 
            Get
                If _AtInat_adq_W Is Nothing Then
                    _AtInat_adq_W = TearOff.AtInat_adq
                End If
                Return _AtInat_adq_W
            End Get
        End Property

        Public ReadOnly Property CAPAluguel_adq() As AggregateParameter 
            Get
                If _CAPAluguel_adq_W Is Nothing Then
                    _CAPAluguel_adq_W = TearOff.CAPAluguel_adq
                End If
                Return _CAPAluguel_adq_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinanAluguel_adq() As AggregateParameter 
            Get
                If _CodCategFinanAluguel_adq_W Is Nothing Then
                    _CodCategFinanAluguel_adq_W = TearOff.CodCategFinanAluguel_adq
                End If
                Return _CodCategFinanAluguel_adq_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinanDep_adq() As AggregateParameter 
            Get
                If _CodCategFinanDep_adq_W Is Nothing Then
                    _CodCategFinanDep_adq_W = TearOff.CodCategFinanDep_adq
                End If
                Return _CodCategFinanDep_adq_W
            End Get
        End Property

        Public ReadOnly Property CAPAjustes_adq() As AggregateParameter 
            Get
                If _CAPAjustes_adq_W Is Nothing Then
                    _CAPAjustes_adq_W = TearOff.CAPAjustes_adq
                End If
                Return _CAPAjustes_adq_W
            End Get
        End Property

        Public ReadOnly Property CodCategFinanAjustes_adq() As AggregateParameter 
            Get
                If _CodCategFinanAjustes_adq_W Is Nothing Then
                    _CodCategFinanAjustes_adq_W = TearOff.CodCategFinanAjustes_adq
                End If
                Return _CodCategFinanAjustes_adq_W
            End Get
        End Property

        Public ReadOnly Property HistLancPadrao_adq() As AggregateParameter 
            Get
                If _HistLancPadrao_adq_W Is Nothing Then
                    _HistLancPadrao_adq_W = TearOff.HistLancPadrao_adq
                End If
                Return _HistLancPadrao_adq_W
            End Get
        End Property


        ''' <summary>
        ''' All ten aggregate caches start as Nothing and are filled one at a time as their
        ''' properties are read.
        ''' </summary>
        Private _Num_adq_W As AggregateParameter = Nothing
        Private _DataCad_adq_W As AggregateParameter = Nothing
        Private _UsrCad_adq_W As AggregateParameter = Nothing
        Private _AtInat_adq_W As AggregateParameter = Nothing
        Private _CAPAluguel_adq_W As AggregateParameter = Nothing
        Private _CodCategFinanAluguel_adq_W As AggregateParameter = Nothing
        Private _CodCategFinanDep_adq_W As AggregateParameter = Nothing
        Private _CAPAjustes_adq_W As AggregateParameter = Nothing
        Private _CodCategFinanAjustes_adq_W As AggregateParameter = Nothing
        Private _HistLancPadrao_adq_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Both steps are needed for the same reason as WhereClauseReset: the cached parameters and
        ''' the parameters registered in Query must be cleared together.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_adq_W = Nothing
        _DataCad_adq_W = Nothing
        _UsrCad_adq_W = Nothing
        _AtInat_adq_W = Nothing
        _CAPAluguel_adq_W = Nothing
        _CodCategFinanAluguel_adq_W = Nothing
        _CodCategFinanDep_adq_W = Nothing
        _CAPAjustes_adq_W = Nothing
        _CodCategFinanAjustes_adq_W = Nothing
        _HistLancPadrao_adq_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
    End Class
	
	
    ''' <summary>
    ''' There is one AggregateClause per entity, created on first use. Parameters added through it
    ''' stay in this entity's Query until AggregateClauseReset is called.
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
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause  = Nothing
#End Region	

	
    ''' <summary>
    ''' Both the column list and the placeholder list come from one pass over the parameters that
    ''' CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        ' A new command object is created on every call, so one save never reuses the command of
        ' another.
        Dim cmd As Command = New CommandClass
        Dim strSQL As StringBuilder = New StringBuilder
        Dim strValues As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop, because the column and placeholder
        ' lists are read from cmd.Parameters.
        CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            ' Removing the at sign turns a parameter name into a bracketed column name, for
            ' example @UsrCad_adq into [UsrCad_adq]. This works only while each parameter name
            ' equals its column name.
            strSQL.Append("[" & p.Name.Replace("@","") & "]")
            strSQL.Append(",")
            ' One question mark per parameter keeps the two lists the same length.
            strValues.Append("?")
            strValues.Append(",")
        Next

        ' The "?" placeholders are positional, so values bind in the order CreateParameters
        ' appends them. With ten parameters this gives ([Num_adq],[DataCad_adq],...) VALUES
        ' (?,?,...), with ten of each. Length - 1 drops the trailing comma, and the lists are
        ' never empty because CreateParameters always appends ten.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length -1), strValues.ToString(0, strValues.Length -1))

        Return cmd
    End Function

    ''' <summary>
    ''' This uses the same ten parameters in the same order as the insert command. GetSQLUpdate
    ''' builds its text from that list.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        ' Built the same way as the insert command. The statement text comes from GetSQLUpdate,
        ' applied to the ten appended parameters.
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' GetSQLUpdate receives the filled Parameters collection, so CreateParameters has to run
        ' before this line.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, because the WHERE text comes from GetWherePrimaryKey,
    ''' which matches on Num_adq.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim str As StringBuilder = new StringBuilder()
		
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
		
        cmd.Parameters.Append(Parameters.Num_adq)

        ' The text built from the command's parameters goes first, and the DELETE statement is
        ' appended after it with +=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(CType(cmd,Command))
	
        ' For the default table the appended text is DELETE FROM [Adquirentes] WHERE, followed by
        ' the key condition from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' This order is the column and placeholder order of the INSERT, and it is the parameter list
    ''' handed to GetSQLUpdate. Reordering, adding or removing a line changes both commands
    ''' together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as Command)

        ' Num_adq comes first, so it is the first column and the first placeholder in the INSERT.
        cmd.Parameters.Append(Parameters.Num_adq)
        cmd.Parameters.Append(Parameters.DataCad_adq)
        cmd.Parameters.Append(Parameters.UsrCad_adq)
        cmd.Parameters.Append(Parameters.AtInat_adq)
        cmd.Parameters.Append(Parameters.CAPAluguel_adq)
        cmd.Parameters.Append(Parameters.CodCategFinanAluguel_adq)
        cmd.Parameters.Append(Parameters.CodCategFinanDep_adq)
        cmd.Parameters.Append(Parameters.CAPAjustes_adq)
        cmd.Parameters.Append(Parameters.CodCategFinanAjustes_adq)
        cmd.Parameters.Append(Parameters.HistLancPadrao_adq)

    End Sub

    ''' <summary>
    ''' Num_adq is the only key column. LoadByPrimaryKey and GetDeleteCommand each supply just that
    ''' parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Returns a new one-element array on every call, naming Num_adq as the whole key.
        Return New String() {"Num_adq"}
    End Function

    ''' <summary>
    ''' This moves the cursor to the zero-based row Index by rewinding and stepping forward. With
    ''' RowCount 3 and Index 2 it makes two moves and lands on the third row. With Index 3 or more
    ''' it makes two moves from the first row and lands on the last row. Zero or
    ''' negative stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim n As Integer
        ' With RowCount 0, any Index of zero or more takes this branch. It rewinds and makes no
        ' moves, because the loop then runs from 0 to -2.
        If Index >= RowCount Then
            Rewind()
            For n = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            ' Index moves from the first row land on the row at zero-based position Index. For
            ' example, Index 1 makes one move and lands on the second row.
            For n = 0 To Index - 1
                MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' The proxy is created once and registered with Query at that moment. Query keeps that
    ''' instance, so _joins must not be replaced afterwards or the two would diverge.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The field, not Query, decides whether a proxy exists. The first read creates the
            ' proxy and hands it to Query.SetJoins.
            If Me._joins Is Nothing Then
                Me._joins = new JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

	<ComVisible(False)>
    Public class JoinsProxy
        inherits DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' As the default property, this lets a caller write Joins(alias) to get a JoinClause for a
        ''' join already held in the list.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                ' Contains is checked first, so a missing alias returns Nothing instead of looking
                ' up a key that is absent.
                If MyBase.Contains(JoinedAlias) Then
				    ' This builds a new JoinClause wrapper on every lookup, so its cached _J
				    ' fields last only for that wrapper. Repeat lookups still reach the same
				    ' conditions, because the tear-off looks them up by key in the stored
				    ' JoinParameter. An alias that is not present gives Nothing.
				    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
			
                Return Nothing
            End Get
        End Property
	
    End Class

	<ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The clause wraps an existing JoinParameter. All result columns and conditions it adds
        ''' are stored in that object, not in the clause.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' Calls the Object constructor, as the class has no other base.
            MyBase.New()
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off wraps the same JoinParameter as this clause, so conditions it adds become
        ''' part of this join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Created once per clause, and every cached column property below goes through
                ' this single tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Adds a column from the joined table to the result, through the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes the result columns previously added for the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clearing the stored conditions and the ten cached fields together keeps the cache from
        ''' returning conditions that JoinConditions no longer holds. Being Protected, it can be
        ''' called only from this class or a class derived from it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_adq_J = Nothing
            Me._DataCad_adq_J = Nothing
            Me._UsrCad_adq_J = Nothing
            Me._AtInat_adq_J = Nothing
            Me._CAPAluguel_adq_J = Nothing
            Me._CodCategFinanAluguel_adq_J = Nothing
            Me._CodCategFinanDep_adq_J = Nothing
            Me._CAPAjustes_adq_J = Nothing
            Me._CodCategFinanAjustes_adq_J = Nothing
            Me._HistLancPadrao_adq_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the existing condition when one is already stored under the computed key, so two
        ''' calls for the same column and source alias yield one condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
            Dim ParameterName As String

            If FromJoinClause Is Nothing Then
                ' Without a source clause the key is the bare column name, for example @Num_adq
                ' becomes Num_adq. This is the same key the tear-off uses.
                ParameterName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is A, the key becomes [A].[Num_adq], so the
                ' same column from different joined aliases gives separate conditions.
                ParameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim joinCondition As JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(ParameterName) Then
                ' On reuse the Operand argument is not applied, and the existing condition keeps
                ' the operand it was created with.
                joinCondition = Me._joinparameter.JoinConditions(ParameterName)
            Else
                ' A new condition takes the computed key, the given parameter and Operand. Unlike
                ' the tear-off's conditions, it passes Nothing rather than a table name as the
                ' last argument.
                joinCondition = New JoinCondition(ParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition
        End Function

            ''' <summary>
            ''' The first read gets the condition through TearOff, which creates it or reuses it
            ''' from JoinConditions. ClearJoinConditions resets this cache.
            ''' </summary>
            Public ReadOnly Property Num_adq() As JoinCondition
                Get
                    If Me._Num_adq_J Is Nothing Then
                        Me._Num_adq_J = Me.TearOff.Num_adq
                    End If
                    Return Me._Num_adq_J
                End Get
            End Property

            Public ReadOnly Property DataCad_adq() As JoinCondition
                Get
                    If Me._DataCad_adq_J Is Nothing Then
                        Me._DataCad_adq_J = Me.TearOff.DataCad_adq
                    End If
                    Return Me._DataCad_adq_J
                End Get
            End Property

            Public ReadOnly Property UsrCad_adq() As JoinCondition
                Get
                    If Me._UsrCad_adq_J Is Nothing Then
                        Me._UsrCad_adq_J = Me.TearOff.UsrCad_adq
                    End If
                    Return Me._UsrCad_adq_J
                End Get
            End Property

            Public ReadOnly Property AtInat_adq() As JoinCondition
                Get
                    If Me._AtInat_adq_J Is Nothing Then
                        Me._AtInat_adq_J = Me.TearOff.AtInat_adq
                    End If
                    Return Me._AtInat_adq_J
                End Get
            End Property

            Public ReadOnly Property CAPAluguel_adq() As JoinCondition
                Get
                    If Me._CAPAluguel_adq_J Is Nothing Then
                        Me._CAPAluguel_adq_J = Me.TearOff.CAPAluguel_adq
                    End If
                    Return Me._CAPAluguel_adq_J
                End Get
            End Property

            Public ReadOnly Property CodCategFinanAluguel_adq() As JoinCondition
                Get
                    If Me._CodCategFinanAluguel_adq_J Is Nothing Then
                        Me._CodCategFinanAluguel_adq_J = Me.TearOff.CodCategFinanAluguel_adq
                    End If
                    Return Me._CodCategFinanAluguel_adq_J
                End Get
            End Property

            Public ReadOnly Property CodCategFinanDep_adq() As JoinCondition
                Get
                    If Me._CodCategFinanDep_adq_J Is Nothing Then
                        Me._CodCategFinanDep_adq_J = Me.TearOff.CodCategFinanDep_adq
                    End If
                    Return Me._CodCategFinanDep_adq_J
                End Get
            End Property

            Public ReadOnly Property CAPAjustes_adq() As JoinCondition
                Get
                    If Me._CAPAjustes_adq_J Is Nothing Then
                        Me._CAPAjustes_adq_J = Me.TearOff.CAPAjustes_adq
                    End If
                    Return Me._CAPAjustes_adq_J
                End Get
            End Property

            Public ReadOnly Property CodCategFinanAjustes_adq() As JoinCondition
                Get
                    If Me._CodCategFinanAjustes_adq_J Is Nothing Then
                        Me._CodCategFinanAjustes_adq_J = Me.TearOff.CodCategFinanAjustes_adq
                    End If
                    Return Me._CodCategFinanAjustes_adq_J
                End Get
            End Property

            Public ReadOnly Property HistLancPadrao_adq() As JoinCondition
                Get
                    If Me._HistLancPadrao_adq_J Is Nothing Then
                        Me._HistLancPadrao_adq_J = Me.TearOff.HistLancPadrao_adq
                    End If
                    Return Me._HistLancPadrao_adq_J
                End Get
            End Property

        ''' <summary>
        ''' These are per-clause caches for the column conditions. Because JoinsProxy builds a new
        ''' clause on each lookup, they start empty on every lookup.
        ''' </summary>
        Private _Num_adq_J As JoinCondition = Nothing
        Private _DataCad_adq_J As JoinCondition = Nothing
        Private _UsrCad_adq_J As JoinCondition = Nothing
        Private _AtInat_adq_J As JoinCondition = Nothing
        Private _CAPAluguel_adq_J As JoinCondition = Nothing
        Private _CodCategFinanAluguel_adq_J As JoinCondition = Nothing
        Private _CodCategFinanDep_adq_J As JoinCondition = Nothing
        Private _CAPAjustes_adq_J As JoinCondition = Nothing
        Private _CodCategFinanAjustes_adq_J As JoinCondition = Nothing
        Private _HistLancPadrao_adq_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join this clause edits, supplied by the constructor.
        ''' </summary>
        Private _joinparameter As JoinParameter

		#Region "JoinCondition List TearOff's"
        ''' <summary>
        ''' Every condition made here names the Adquirentes table. An existing condition for the
        ''' column is reused rather than added again.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter directly rather than the JoinClause, so it cannot reach the
            ''' clause's cached fields.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

                Public ReadOnly Property Num_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        ' Conditions are keyed by the bare column name, the same key
                        ' AddJoinCondition uses when FromJoinClause is Nothing. Both paths
                        ' therefore return one shared condition for a column.
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.Num_adq)
                        Else
                            ' Every new condition made here uses the Equal operand and passes
                            ' Adquirentes as the final argument.
                            where = New JoinCondition(ColumnNames.Num_adq, Parameters.Num_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            ' Adding the condition to the JoinParameter stores it under its key,
                            ' so the next read for this column finds it through ContainsKey.
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataCad_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.DataCad_adq)
                        Else
                            where = New JoinCondition(ColumnNames.DataCad_adq, Parameters.DataCad_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrCad_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.UsrCad_adq)
                        Else
                            where = New JoinCondition(ColumnNames.UsrCad_adq, Parameters.UsrCad_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property AtInat_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.AtInat_adq)
                        Else
                            where = New JoinCondition(ColumnNames.AtInat_adq, Parameters.AtInat_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property CAPAluguel_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAPAluguel_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.CAPAluguel_adq)
                        Else
                            where = New JoinCondition(ColumnNames.CAPAluguel_adq, Parameters.CAPAluguel_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodCategFinanAluguel_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCategFinanAluguel_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.CodCategFinanAluguel_adq)
                        Else
                            where = New JoinCondition(ColumnNames.CodCategFinanAluguel_adq, Parameters.CodCategFinanAluguel_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodCategFinanDep_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCategFinanDep_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.CodCategFinanDep_adq)
                        Else
                            where = New JoinCondition(ColumnNames.CodCategFinanDep_adq, Parameters.CodCategFinanDep_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property CAPAjustes_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAPAjustes_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.CAPAjustes_adq)
                        Else
                            where = New JoinCondition(ColumnNames.CAPAjustes_adq, Parameters.CAPAjustes_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodCategFinanAjustes_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCategFinanAjustes_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.CodCategFinanAjustes_adq)
                        Else
                            where = New JoinCondition(ColumnNames.CodCategFinanAjustes_adq, Parameters.CodCategFinanAjustes_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property

                Public ReadOnly Property HistLancPadrao_adq() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLancPadrao_adq) Then
                            where = Me._clause.JoinConditions(ColumnNames.HistLancPadrao_adq)
                        Else
                            ' The lookup-or-create steps are the same for every column. Only the
                            ' ColumnNames constant and the Parameters entry change.
                            where = New JoinCondition(ColumnNames.HistLancPadrao_adq, Parameters.HistLancPadrao_adq, "", WhereParameter.Operand.Equal, False, Nothing, "Adquirentes")
                            Me._clause.AddJoinCondition(where)
                        End If

                        Return where
                    End Get
                End Property


            Private _clause as JoinParameter
        End Class
		#End Region	

    End Class

    Public Overloads Sub AddNew(ByVal objAdquirentesInfo As AdquirentesInfo)
        ' Any failure in validation, the key search or an assignment is rethrown to the caller.
        ' Nothing here undoes row changes made before the failure.
        Try
            ' validar dados
            ValidaDados(objAdquirentesInfo)

            ' Verificar se o registro já existe
            If RowCount <> 0 Then
                ' This runs only when rows are loaded. If the key search ends at EOF, no loaded
                ' row has that key and a new row is added. Otherwise the assignments below
                ' overwrite the row the search ended on, so the same key is not added twice.
                FindByPrimaryKey(objAdquirentesInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded, the key is not searched and a new row is always added.
                MyBase.AddNew()
            End If

            ' The key is assigned in both cases. On a row that was found, it is set to the value
            ' it already matched.
            Me.Num_adq = objAdquirentesInfo.Num_adq
            Me.DataCad_adq = objAdquirentesInfo.DataCad_adq
            Me.UsrCad_adq = objAdquirentesInfo.UsrCad_adq
            Me.AtInat_adq = objAdquirentesInfo.AtInat_adq
            ' The four required columns are copied directly. Each optional column below copies a
            ' NULL as NULL instead of reading a value from the info object.
            If objAdquirentesInfo.IsColumnNull(objAdquirentesInfo.ColumnNames.CAPAluguel_adq) Then
                ' The column name comes from the info object's ColumnNames, so it must equal the
                ' name this entity uses for the same column.
                Me.SetColumnNull(objAdquirentesInfo.ColumnNames.CAPAluguel_adq)
            Else
                Me.CAPAluguel_adq = objAdquirentesInfo.CAPAluguel_adq
            End If
            If objAdquirentesInfo.IsColumnNull(objAdquirentesInfo.ColumnNames.CodCategFinanAluguel_adq) Then
                Me.SetColumnNull(objAdquirentesInfo.ColumnNames.CodCategFinanAluguel_adq)
            Else
                Me.CodCategFinanAluguel_adq = objAdquirentesInfo.CodCategFinanAluguel_adq
            End If
            If objAdquirentesInfo.IsColumnNull(objAdquirentesInfo.ColumnNames.CodCategFinanDep_adq) Then
                Me.SetColumnNull(objAdquirentesInfo.ColumnNames.CodCategFinanDep_adq)
            Else
                Me.CodCategFinanDep_adq = objAdquirentesInfo.CodCategFinanDep_adq
            End If
            If objAdquirentesInfo.IsColumnNull(objAdquirentesInfo.ColumnNames.CAPAjustes_adq) Then
                Me.SetColumnNull(objAdquirentesInfo.ColumnNames.CAPAjustes_adq)
            Else
                Me.CAPAjustes_adq = objAdquirentesInfo.CAPAjustes_adq
            End If
            If objAdquirentesInfo.IsColumnNull(objAdquirentesInfo.ColumnNames.CodCategFinanAjustes_adq) Then
                Me.SetColumnNull(objAdquirentesInfo.ColumnNames.CodCategFinanAjustes_adq)
            Else
                Me.CodCategFinanAjustes_adq = objAdquirentesInfo.CodCategFinanAjustes_adq
            End If
            If objAdquirentesInfo.IsColumnNull(objAdquirentesInfo.ColumnNames.HistLancPadrao_adq) Then
                Me.SetColumnNull(objAdquirentesInfo.ColumnNames.HistLancPadrao_adq)
            Else
                Me.HistLancPadrao_adq = objAdquirentesInfo.HistLancPadrao_adq
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates first and then passes the info object to the base Insert, so an object that fails
    ''' validation throws before the base is called.
    ''' </summary>
    Public Sub Insert(ByVal objAdquirentesInfo As AdquirentesInfo)
        Try
            ' validar dados
            ValidaDados(objAdquirentesInfo)
            MyBase.Insert(objAdquirentesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Follows the same steps as Insert: validate, then pass the object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAdquirentesInfo As AdquirentesInfo)
        Try
            ' validar dados
            ValidaDados(objAdquirentesInfo)
            MyBase.Alter(objAdquirentesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' This builds an info object that carries only the key and then deletes through the overload
    ''' below.
    ''' </summary>
    Public Sub Delete(ByVal Num_adq As Byte)
        Try
            ' The key check runs here and runs again in the overload this method calls.
            ValidaDELETE(Num_adq)
			
            ' Only Num_adq is set on the new info object, and every other field keeps its default.
            Dim objAdquirentesInfo As New AdquirentesInfo
		
            objAdquirentesInfo.Num_adq = Num_adq
			
            Delete(objAdquirentesInfo)
			
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objAdquirentesInfo as AdquirentesInfo)
        Dim AdquirentesController As New Adquirentes
        Try
            ValidaDELETE(objAdquirentesInfo.Num_adq)
            ' The base delete runs first. The block below only removes the same key from the
            ' loaded rows if it is still among them.
            MyBase.Delete(objAdquirentesInfo)

            ' Verifica se ainda existe Registro somente para atualizar o DataSet.
            If RowCount <> 0 Then
				
                ' The current position and filter are saved because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts them back at the end.
                ArmazenarPosicaoEFiltro()
				
                ' A fresh info object that carries only the key is used for the search.
                Dim objRetorno As New AdquirentesInfo
                            objRetorno.Num_adq = objAdquirentesInfo.Num_adq
                FindByPrimaryKey(objRetorno)
				
                ' EOF after the search means the key is no longer among the loaded rows, so there
                ' is nothing to remove locally.
                If Not DefaultView.EOF Then
                    ' Both calls affect only the current row, which is the one FindByPrimaryKey
                    ' landed on.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
				
                ' Runs whether or not a row was found, so the caller's position and filter are
                ' restored in both cases.
                RestaurarPosicaoFiltro()
            End If
			
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    Public Function GetInfoData() As AdquirentesInfo

        ' Created before the row check, so the method never returns Nothing.
        Dim MimEntity As New AdquirentesInfo

        ' When EOF or BOF is true, there is no current row, and a blank AdquirentesInfo with
        ' default values is returned. A NULL column leaves the matching info field at its default.
        If DefaultView.EOF OrElse DefaultView.BOF Then
        Else
            ' The four leading columns are copied without a NULL check. The six optional ones are
            ' copied only when they are not NULL.
            MimEntity.Num_adq = Me.Num_adq
            MimEntity.DataCad_adq = Me.DataCad_adq
            MimEntity.UsrCad_adq = Me.UsrCad_adq
            MimEntity.AtInat_adq = Me.AtInat_adq
            If Not Me.IsColumnNull("CAPAluguel_adq") Then
                MimEntity.CAPAluguel_adq = Me.CAPAluguel_adq
            End If
            If Not Me.IsColumnNull("CodCategFinanAluguel_adq") Then
                MimEntity.CodCategFinanAluguel_adq = Me.CodCategFinanAluguel_adq
            End If
            If Not Me.IsColumnNull("CodCategFinanDep_adq") Then
                MimEntity.CodCategFinanDep_adq = Me.CodCategFinanDep_adq
            End If
            If Not Me.IsColumnNull("CAPAjustes_adq") Then
                MimEntity.CAPAjustes_adq = Me.CAPAjustes_adq
            End If
            If Not Me.IsColumnNull("CodCategFinanAjustes_adq") Then
                MimEntity.CodCategFinanAjustes_adq = Me.CodCategFinanAjustes_adq
            End If
            If Not Me.IsColumnNull("HistLancPadrao_adq") Then
                MimEntity.HistLancPadrao_adq = Me.HistLancPadrao_adq
            End If
        End If

        Return MimEntity
    End Function

    ''' <summary>
    ''' The single validation entry point, called by AddNew, Insert and Alter. It runs only the
    ''' required-field checks.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAdquirentesInfo As AdquirentesInfo)
        Try
            ValidaDadosNotNull(objAdquirentesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_adq As Byte)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objAdquirentesInfo As AdquirentesInfo)

        ' Names of missing required fields are collected, each followed by a comma, and thrown
        ' together in one exception. For example, if only the user is Nothing, the message is
        ' "UsrCad_adq,". Only DataCad_adq and UsrCad_adq are checked here.
        Dim ErrorMensage As String = ""
        Try

            If objAdquirentesInfo.DataCad_adq = "#12:00:00 AM#" Then ErrorMensage += "DataCad_adq,"
            ' For UsrCad_adq only a Nothing value is rejected, and any string object passes.
            If objAdquirentesInfo.UsrCad_adq Is Nothing Then ErrorMensage += "UsrCad_adq,"

            ' The exception is thrown only when at least one name was collected, so a valid object
            ' returns without any effect.
            If ErrorMensage <> "" Then Throw New ExceptionValoresInvalidos("", ErrorMensage)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Nested type: Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every access instead of returning a stored
	''' instance. The size argument is 0 for fixed-size types, and for VarChar columns it is the
	''' character length.
	''' </summary>
	<ComVisible(False)>
    Public class Parameters
        ''' <summary>
        ''' Each shared property builds a new Parameter named after its column with an at sign.
        ''' GetInsertCommand and AddJoinCondition strip that sign to get the column name.
        ''' </summary>
        Public shared ReadOnly property Num_adq As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, the same range as the Byte used for Num_adq throughout
                ' this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_adq", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public shared ReadOnly property DataCad_adq As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_adq", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public shared ReadOnly property UsrCad_adq As UAUADODB.Parameter
            Get
                ' The 8 is the declared length for user names sent through the insert and update
                ' commands.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_adq", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public shared ReadOnly property AtInat_adq As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_adq", SqlDbType.Bit, 0)
            End Get
        End Property

        Public shared ReadOnly property CAPAluguel_adq As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAPAluguel_adq", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public shared ReadOnly property CodCategFinanAluguel_adq As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCategFinanAluguel_adq", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public shared ReadOnly property CodCategFinanDep_adq As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCategFinanDep_adq", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public shared ReadOnly property CAPAjustes_adq As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAPAjustes_adq", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public shared ReadOnly property CodCategFinanAjustes_adq As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCategFinanAjustes_adq", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public shared ReadOnly property HistLancPadrao_adq As UAUADODB.Parameter
            Get
                ' At 500 characters, this is the longest declared column.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancPadrao_adq", SqlDbType.VarChar, 500)
            End Get
        End Property

    End Class
#End Region	

''' <summary>
''' The property values here must stay equal to the ColumnNames constants below, because both name
''' the same columns.
''' </summary>
<ComClass()>
    Public class AdquirentesColumnNames
	
        ''' <summary>
        ''' Each property returns the literal name of one column. The brackets only allow the name
        ''' as an identifier and are not part of the returned text.
        ''' </summary>
        Public ReadOnly property [Num_adq]() As String
            Get
                Return "Num_adq"
            End Get
        End Property

        Public ReadOnly property [DataCad_adq]() As String
            Get
                Return "DataCad_adq"
            End Get
        End Property

        Public ReadOnly property [UsrCad_adq]() As String
            Get
                Return "UsrCad_adq"
            End Get
        End Property

        Public ReadOnly property [AtInat_adq]() As String
            Get
                Return "AtInat_adq"
            End Get
        End Property

        Public ReadOnly property [CAPAluguel_adq]() As String
            Get
                Return "CAPAluguel_adq"
            End Get
        End Property

        Public ReadOnly property [CodCategFinanAluguel_adq]() As String
            Get
                Return "CodCategFinanAluguel_adq"
            End Get
        End Property

        Public ReadOnly property [CodCategFinanDep_adq]() As String
            Get
                Return "CodCategFinanDep_adq"
            End Get
        End Property

        Public ReadOnly property [CAPAjustes_adq]() As String
            Get
                Return "CAPAjustes_adq"
            End Get
        End Property

        Public ReadOnly property [CodCategFinanAjustes_adq]() As String
            Get
                Return "CodCategFinanAjustes_adq"
            End Get
        End Property

        Public ReadOnly property [HistLancPadrao_adq]() As String
            Get
                Return "HistLancPadrao_adq"
            End Get
        End Property

    End Class

#Region "Nested type: ColumnNames"
		''' <summary>
		''' These constants are the keys for WhereParameter, AggregateParameter and JoinCondition.
		''' They must match the column names used in the property getters.
		''' </summary>
		<ComVisible(False)>
    Public class ColumnNames

        ''' <summary>
        ''' As Const values, these are compiled into every place that uses them, including the
        ''' where, aggregate and join tear-offs.
        ''' </summary>
        Public Const Num_adq As String = "Num_adq"
        Public Const DataCad_adq As String = "DataCad_adq"
        Public Const UsrCad_adq As String = "UsrCad_adq"
        Public Const AtInat_adq As String = "AtInat_adq"
        Public Const CAPAluguel_adq As String = "CAPAluguel_adq"
        Public Const CodCategFinanAluguel_adq As String = "CodCategFinanAluguel_adq"
        Public Const CodCategFinanDep_adq As String = "CodCategFinanDep_adq"
        Public Const CAPAjustes_adq As String = "CAPAjustes_adq"
        Public Const CodCategFinanAjustes_adq As String = "CodCategFinanAjustes_adq"
        Public Const HistLancPadrao_adq As String = "HistLancPadrao_adq"

    End Class
#End Region	

#Region "Nested type: MyFields"
    ''' <summary>
    ''' This holds one Field reference per column, and every reference starts as Nothing. Each typed
    ''' property passes its reference to GetField together with the column name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Backing storage for the ten Field properties below.
        ''' </summary>
        Private _Num_adq As UAUADODB.Field
        Private _DataCad_adq As UAUADODB.Field
        Private _UsrCad_adq As UAUADODB.Field
        Private _AtInat_adq As UAUADODB.Field
        Private _CAPAluguel_adq As UAUADODB.Field
        Private _CodCategFinanAluguel_adq As UAUADODB.Field
        Private _CodCategFinanDep_adq As UAUADODB.Field
        Private _CAPAjustes_adq As UAUADODB.Field
        Private _CodCategFinanAjustes_adq As UAUADODB.Field
        Private _HistLancPadrao_adq As UAUADODB.Field

        ''' <summary>
        ''' A plain get and set over the backing slot, with no lookup of its own.
        ''' </summary>
        Public Property Num_adq() As UAUADODB.Field
            Get
                Return _Num_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_adq = Value
            End Set
        End Property

        Public Property DataCad_adq() As UAUADODB.Field
            Get
                Return _DataCad_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_adq = Value
            End Set
        End Property

        Public Property UsrCad_adq() As UAUADODB.Field
            Get
                Return _UsrCad_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_adq = Value
            End Set
        End Property

        Public Property AtInat_adq() As UAUADODB.Field
            Get
                Return _AtInat_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_adq = Value
            End Set
        End Property

        Public Property CAPAluguel_adq() As UAUADODB.Field
            Get
                Return _CAPAluguel_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CAPAluguel_adq = Value
            End Set
        End Property

        Public Property CodCategFinanAluguel_adq() As UAUADODB.Field
            Get
                Return _CodCategFinanAluguel_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodCategFinanAluguel_adq = Value
            End Set
        End Property

        Public Property CodCategFinanDep_adq() As UAUADODB.Field
            Get
                Return _CodCategFinanDep_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodCategFinanDep_adq = Value
            End Set
        End Property

        Public Property CAPAjustes_adq() As UAUADODB.Field
            Get
                Return _CAPAjustes_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CAPAjustes_adq = Value
            End Set
        End Property

        Public Property CodCategFinanAjustes_adq() As UAUADODB.Field
            Get
                Return _CodCategFinanAjustes_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodCategFinanAjustes_adq = Value
            End Set
        End Property

        Public Property HistLancPadrao_adq() As UAUADODB.Field
            Get
                Return _HistLancPadrao_adq
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _HistLancPadrao_adq = Value
            End Set
        End Property

    End Class
#End Region

End Class
#End Region
