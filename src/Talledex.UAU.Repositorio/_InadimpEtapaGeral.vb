' Maps the InadimpEtapaGeral table onto a row-cursor entity built on SqlClientEntity. Typed and
' string properties read and write the seven columns of the current row, and LoadAll and
' LoadByPrimaryKey fill the rows with SQL built from QuerySource. Parameters supplies one ADODB
' parameter per column. Those parameters feed the insert, update and delete commands, and also the
' Where, Aggregate and Joins builders, which register their conditions on the entity's shared
' Query. The Info-based methods check required values before calling the base add, insert, alter
' or delete, and GetInfoData copies the current row back out.
#Region "Usings"
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
#End Region

''' <summary>
''' Represents the base class for the InadimpEtapaGeral entity.
''' </summary>
Public MustInherit Class _InadimpEtapaGeral
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot to MyBase.GetField together
    ''' with the column name, so every typed read and write in this class goes through this single
    ''' instance.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()
        ' Every SQL string in this class reads QuerySource, from LoadAll through the insert and
        ' delete commands to where-parameter registration. It is set here so it is in place before
        ' any load or command is built.
        Me.QuerySource = "InadimpEtapaGeral"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        ' params is Nothing because the statement has no placeholders. adCmdText makes the base
        ' run the string as literal SQL text.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_ieg As Int16) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim sWhere As String = ""
        params.Add(Parameters.Num_ieg, Num_ieg)
        ' The list maps the Parameters.Num_ieg object to the requested value.
        ' CriaDeclaracaoParametros turns that list into declaration text, which must come before
        ' the SELECT in the same command text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' sWhere is still empty at this point, so this text ends with "WHERE ". The key condition
        ' is fetched on the next line and appended in the return statement.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sWhere, params, CommandTypeEnum.adCmdText)
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Represents the parameters for the InadimpEtapaGeral table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        ''' <summary>
        ''' Each property calls the factory on every access rather than caching a parameter. The
        ''' call gives the parameter name, SQL type and size. Size is 0 for the fixed-width types
        ''' and the column width (20, 1000 or 8) for the VarChar columns.
        ''' </summary>
        Public Shared ReadOnly Property Num_ieg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ieg", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DiasAtraso_ieg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DiasAtraso_ieg", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TituloEtapa_ieg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TituloEtapa_ieg", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_ieg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_ieg", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ieg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ieg", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ieg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ieg", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_ieg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ieg", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants for .NET callers. Every typed property, s_ property, where
    ''' parameter and aggregate parameter in this class finds its column through these values, so
    ''' each must equal the real column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const Num_ieg As String = "Num_ieg"
        Public Const DiasAtraso_ieg As String = "DiasAtraso_ieg"
        Public Const TituloEtapa_ieg As String = "TituloEtapa_ieg"
        Public Const Descr_ieg As String = "Descr_ieg"
        Public Const UsrCad_ieg As String = "UsrCad_ieg"
        Public Const DataCad_ieg As String = "DataCad_ieg"
        Public Const AtInat_ieg As String = "AtInat_ieg"

    End Class

    ''' <summary>
    ''' Holds the same seven names as instance properties, the member kind a ComClass exposes to COM
    ''' clients; shared constants like those in ColumnNames are not exposed that way. The strings
    ''' here are separate literals and must be kept equal to ColumnNames by hand.
    ''' </summary>
    <ComClass()> Public Class InadimpEtapaGeralColumnNames

        Public ReadOnly Property Num_ieg() As String
            Get
                Return "Num_ieg"
            End Get
        End Property

        Public ReadOnly Property DiasAtraso_ieg() As String
            Get
                Return "DiasAtraso_ieg"
            End Get
        End Property

        Public ReadOnly Property TituloEtapa_ieg() As String
            Get
                Return "TituloEtapa_ieg"
            End Get
        End Property

        Public ReadOnly Property Descr_ieg() As String
            Get
                Return "Descr_ieg"
            End Get
        End Property

        Public ReadOnly Property UsrCad_ieg() As String
            Get
                Return "UsrCad_ieg"
            End Get
        End Property

        Public ReadOnly Property DataCad_ieg() As String
            Get
                Return "DataCad_ieg"
            End Get
        End Property

        Public ReadOnly Property AtInat_ieg() As String
            Get
                Return "AtInat_ieg"
            End Get
        End Property

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds the Field handle for each column. The handles start as Nothing and are touched only
    ''' through these properties, with each one passed to MyBase.GetField alongside its column name.
    ''' </summary>
    Private Class MyFields

        Private _Num_ieg As Field
        Private _DiasAtraso_ieg As Field
        Private _TituloEtapa_ieg As Field
        Private _Descr_ieg As Field
        Private _UsrCad_ieg As Field
        Private _DataCad_ieg As Field
        Private _AtInat_ieg As Field

        Public Property Num_ieg() As Field
            Get
                Return _Num_ieg
            End Get
            Set(ByVal Value As Field)
                _Num_ieg = Value
            End Set
        End Property

        Public Property DiasAtraso_ieg() As Field
            Get
                Return _DiasAtraso_ieg
            End Get
            Set(ByVal Value As Field)
                _DiasAtraso_ieg = Value
            End Set
        End Property

        Public Property TituloEtapa_ieg() As Field
            Get
                Return _TituloEtapa_ieg
            End Get
            Set(ByVal Value As Field)
                _TituloEtapa_ieg = Value
            End Set
        End Property

        Public Property Descr_ieg() As Field
            Get
                Return _Descr_ieg
            End Get
            Set(ByVal Value As Field)
                _Descr_ieg = Value
            End Set
        End Property

        Public Property UsrCad_ieg() As Field
            Get
                Return _UsrCad_ieg
            End Get
            Set(ByVal Value As Field)
                _UsrCad_ieg = Value
            End Set
        End Property

        Public Property DataCad_ieg() As Field
            Get
                Return _DataCad_ieg
            End Get
            Set(ByVal Value As Field)
                _DataCad_ieg = Value
            End Set
        End Property

        Public Property AtInat_ieg() As Field
            Get
                Return _AtInat_ieg
            End Get
            Set(ByVal Value As Field)
                _AtInat_ieg = Value
            End Set
        End Property

    End Class
#End Region

#Region "Properties"

#Region " ColumnNames As Properties (COM) "
    ''' <summary>
    ''' Creates the COM column-name object on the first call. Every later call returns the same
    ''' instance cached in wf.
    ''' </summary>
    Public Function ColumnNamesCOM() As InadimpEtapaGeralColumnNames
        If wf Is Nothing Then
            wf = New InadimpEtapaGeralColumnNames()
        End If
        Return wf
    End Function
    Private wf As InadimpEtapaGeralColumnNames
#End Region


    ''' <summary>
    ''' Typed accessors work on the current row. Each resolves its Field through MyBase.GetField,
    ''' then converts with the base Get/Set method that matches the column type: short, string,
    ''' DateTime or Boolean.
    ''' </summary>
    Public Overridable Property Num_ieg() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_ieg, ColumnNames.Num_ieg))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Num_ieg, ColumnNames.Num_ieg), Value)
        End Set
    End Property

    Public Overridable Property DiasAtraso_ieg() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.DiasAtraso_ieg, ColumnNames.DiasAtraso_ieg))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.DiasAtraso_ieg, ColumnNames.DiasAtraso_ieg), Value)
        End Set
    End Property

    Public Overridable Property TituloEtapa_ieg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TituloEtapa_ieg, ColumnNames.TituloEtapa_ieg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TituloEtapa_ieg, ColumnNames.TituloEtapa_ieg), Value)
        End Set
    End Property

    Public Overridable Property Descr_ieg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_ieg, ColumnNames.Descr_ieg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_ieg, ColumnNames.Descr_ieg), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ieg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ieg, ColumnNames.UsrCad_ieg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ieg, ColumnNames.UsrCad_ieg), Value)
        End Set
    End Property

    Public Overridable Property DataCad_ieg() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ieg, ColumnNames.DataCad_ieg))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ieg, ColumnNames.DataCad_ieg), Value)
        End Set
    End Property

    Public Overridable Property AtInat_ieg() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_ieg, ColumnNames.AtInat_ieg))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtInat_ieg, ColumnNames.AtInat_ieg), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map column null to and from the empty string. Reading a null column gives
    ''' "", and assigning "" sets the column null instead of parsing. Any other text goes through
    ''' the base SetXAsString method and is stored via the typed property, so s_Num_ieg = "12" ends
    ''' up as Num_ieg = 12.
    ''' </summary>
    Public Overridable Property s_Num_ieg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_ieg) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_ieg, ColumnNames.Num_ieg))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = comparison on strings treats Nothing as equal to String.Empty, so assigning
            ' Nothing also sets the column null. Text made only of spaces is not empty and goes on
            ' to SetShortAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_ieg)
            Else
                Num_ieg = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasAtraso_ieg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DiasAtraso_ieg) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.DiasAtraso_ieg, ColumnNames.DiasAtraso_ieg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DiasAtraso_ieg)
            Else
                DiasAtraso_ieg = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TituloEtapa_ieg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TituloEtapa_ieg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TituloEtapa_ieg, ColumnNames.TituloEtapa_ieg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TituloEtapa_ieg)
            Else
                TituloEtapa_ieg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_ieg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descr_ieg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_ieg, ColumnNames.Descr_ieg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descr_ieg)
            Else
                Descr_ieg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ieg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ieg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ieg, ColumnNames.UsrCad_ieg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ieg)
            Else
                UsrCad_ieg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_ieg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ieg) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ieg, ColumnNames.DataCad_ieg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ieg)
            Else
                DataCad_ieg = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_ieg() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_ieg) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_ieg, ColumnNames.AtInat_ieg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_ieg)
            Else
                AtInat_ieg = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. The column properties cache the first
    ''' WhereParameter for each column, so reading Where.Num_ieg twice registers one condition. The
    ''' TearOff properties register a new condition on every read, so reading TearOff.Num_ieg twice
    ''' adds two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so the tear-off can reach its Query and QuerySource through
        ''' _clause._entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Only the tear-off helper itself is created once and reused; each of its column
        ''' properties still creates a new parameter per read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ieg() As WhereParameter
                Get
                    ' Every condition starts with the Equal operand and the column's parameter. It
                    ' is added to the query under QuerySource before being returned to the caller.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ieg, Parameters.Num_ieg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasAtraso_ieg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasAtraso_ieg, Parameters.DiasAtraso_ieg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TituloEtapa_ieg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TituloEtapa_ieg, Parameters.TituloEtapa_ieg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ieg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ieg, Parameters.Descr_ieg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ieg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ieg, Parameters.UsrCad_ieg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ieg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ieg, Parameters.DataCad_ieg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ieg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ieg, Parameters.AtInat_ieg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The value is cached in the matching _W field until WhereClauseReset. The cache belongs
        ''' to this WhereClause instance, and the entity keeps exactly one instance through Where.
        ''' </summary>
        Public ReadOnly Property Num_ieg() As WhereParameter
            Get
                If _Num_ieg_W Is Nothing Then
                    _Num_ieg_W = TearOff.Num_ieg
                End If
                Return _Num_ieg_W
            End Get
        End Property

        Public ReadOnly Property DiasAtraso_ieg() As WhereParameter
            Get
                If _DiasAtraso_ieg_W Is Nothing Then
                    _DiasAtraso_ieg_W = TearOff.DiasAtraso_ieg
                End If
                Return _DiasAtraso_ieg_W
            End Get
        End Property

        Public ReadOnly Property TituloEtapa_ieg() As WhereParameter
            Get
                If _TituloEtapa_ieg_W Is Nothing Then
                    _TituloEtapa_ieg_W = TearOff.TituloEtapa_ieg
                End If
                Return _TituloEtapa_ieg_W
            End Get
        End Property

        Public ReadOnly Property Descr_ieg() As WhereParameter
            Get
                If _Descr_ieg_W Is Nothing Then
                    _Descr_ieg_W = TearOff.Descr_ieg
                End If
                Return _Descr_ieg_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ieg() As WhereParameter
            Get
                If _UsrCad_ieg_W Is Nothing Then
                    _UsrCad_ieg_W = TearOff.UsrCad_ieg
                End If
                Return _UsrCad_ieg_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ieg() As WhereParameter
            Get
                If _DataCad_ieg_W Is Nothing Then
                    _DataCad_ieg_W = TearOff.DataCad_ieg
                End If
                Return _DataCad_ieg_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ieg() As WhereParameter
            Get
                If _AtInat_ieg_W Is Nothing Then
                    _AtInat_ieg_W = TearOff.AtInat_ieg
                End If
                Return _AtInat_ieg_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the seven cached parameters and flushes the query's where list together. Clearing
        ''' only the caches would let a fresh read add a second copy of a condition still in the
        ''' query. Flushing only the query would leave cached parameters that are no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ieg_W = Nothing
            _DiasAtraso_ieg_W = Nothing
            _TituloEtapa_ieg_W = Nothing
            _Descr_ieg_W = Nothing
            _UsrCad_ieg_W = Nothing
            _DataCad_ieg_W = Nothing
            _AtInat_ieg_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_ieg_W As WhereParameter = Nothing
        Private _DiasAtraso_ieg_W As WhereParameter = Nothing
        Private _TituloEtapa_ieg_W As WhereParameter = Nothing
        Private _Descr_ieg_W As WhereParameter = Nothing
        Private _UsrCad_ieg_W As WhereParameter = Nothing
        Private _DataCad_ieg_W As WhereParameter = Nothing
        Private _AtInat_ieg_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime, so the cached where parameters
    ''' persist across reads of Where.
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
    ''' Same shape as WhereClause, for aggregate columns. Cached properties register one
    ''' AggregateParameter per column, TearOff properties register a new one on each read, and
    ''' AggregateClauseReset clears both the caches and the query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ieg() As AggregateParameter
                Get
                    ' Aggregate parameters are added to the query without a table name, whereas
                    ' where parameters are added under QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ieg, Parameters.Num_ieg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasAtraso_ieg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasAtraso_ieg, Parameters.DiasAtraso_ieg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TituloEtapa_ieg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TituloEtapa_ieg, Parameters.TituloEtapa_ieg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ieg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ieg, Parameters.Descr_ieg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ieg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ieg, Parameters.UsrCad_ieg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ieg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ieg, Parameters.DataCad_ieg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ieg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_ieg, Parameters.AtInat_ieg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Num_ieg() As AggregateParameter
            Get
                If _Num_ieg_W Is Nothing Then
                    _Num_ieg_W = TearOff.Num_ieg
                End If
                Return _Num_ieg_W
            End Get
        End Property

        Public ReadOnly Property DiasAtraso_ieg() As AggregateParameter
            Get
                If _DiasAtraso_ieg_W Is Nothing Then
                    _DiasAtraso_ieg_W = TearOff.DiasAtraso_ieg
                End If
                Return _DiasAtraso_ieg_W
            End Get
        End Property

        Public ReadOnly Property TituloEtapa_ieg() As AggregateParameter
            Get
                If _TituloEtapa_ieg_W Is Nothing Then
                    _TituloEtapa_ieg_W = TearOff.TituloEtapa_ieg
                End If
                Return _TituloEtapa_ieg_W
            End Get
        End Property

        Public ReadOnly Property Descr_ieg() As AggregateParameter
            Get
                If _Descr_ieg_W Is Nothing Then
                    _Descr_ieg_W = TearOff.Descr_ieg
                End If
                Return _Descr_ieg_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ieg() As AggregateParameter
            Get
                If _UsrCad_ieg_W Is Nothing Then
                    _UsrCad_ieg_W = TearOff.UsrCad_ieg
                End If
                Return _UsrCad_ieg_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ieg() As AggregateParameter
            Get
                If _DataCad_ieg_W Is Nothing Then
                    _DataCad_ieg_W = TearOff.DataCad_ieg
                End If
                Return _DataCad_ieg_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ieg() As AggregateParameter
            Get
                If _AtInat_ieg_W Is Nothing Then
                    _AtInat_ieg_W = TearOff.AtInat_ieg
                End If
                Return _AtInat_ieg_W
            End Get
        End Property


        Public Sub AggregateClauseReset()

            _Num_ieg_W = Nothing
            _DiasAtraso_ieg_W = Nothing
            _TituloEtapa_ieg_W = Nothing
            _Descr_ieg_W = Nothing
            _UsrCad_ieg_W = Nothing
            _DataCad_ieg_W = Nothing
            _AtInat_ieg_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_ieg_W As AggregateParameter = Nothing
        Private _DiasAtraso_ieg_W As AggregateParameter = Nothing
        Private _TituloEtapa_ieg_W As AggregateParameter = Nothing
        Private _Descr_ieg_W As AggregateParameter = Nothing
        Private _UsrCad_ieg_W As AggregateParameter = Nothing
        Private _DataCad_ieg_W As AggregateParameter = Nothing
        Private _AtInat_ieg_W As AggregateParameter = Nothing


        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' A single AggregateClause is created lazily and kept for the entity's lifetime, so its cached
    ''' parameters persist between reads.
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

    ''' <summary>
    ''' Builds a positional INSERT. Each parameter name, with "@" removed, becomes a bracketed
    ''' column, and each parameter adds one "?" placeholder. The text reads INSERT INTO
    ''' [InadimpEtapaGeral] ([Num_ieg],[DiasAtraso_ieg],...,[AtInat_ieg]) VALUES (?,?,?,?,?,?,?).
    ''' Values bind by position, and the column list and the placeholders come from the same loop,
    ''' so they stay aligned.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim sql As StringBuilder = New StringBuilder()
        Dim sqlV As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters must be appended before the loop below, because the loop reads their names
        ' from cmd.Parameters to build the column list.
        Me.CreateParameters(cmd)

        Dim param As Parameter
        For Each param In cmd.Parameters
            sql.Append("[")
            sql.Append(param.Name.Replace("@", ""))
            sql.Append("],")
            sqlV.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma that each builder carries. This needs
        ' at least one parameter, and CreateParameters always appends seven.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
            sql.ToString(0, sql.Length - 1), _
            sqlV.ToString(0, sqlV.Length - 1))

        Return cmd

    End Function

''' <summary>
''' Appends the same seven parameters as the insert. The base GetSQLUpdate then builds the statement
''' text from that collection, so the parameters must be appended first.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command

Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

Return cmd
End Function

''' <summary>
''' Only the key parameter is appended, matching the single key in GetPrimaryKeyFields. The command
''' text is the declaration for that parameter followed by the DELETE and the base key condition.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command

Dim sql As StringBuilder = New StringBuilder()
Dim cmd As Command = New CommandClass()

cmd.CommandType = CommandTypeEnum.adCmdText

cmd.Parameters.Append(Parameters.Num_ieg)

cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

Return cmd
End Function

''' <summary>
''' Appends one parameter per column, in the order the insert's column list and placeholders follow.
''' A column added to the table needs a line here before insert or update will include it.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Num_ieg)
        cmd.Parameters.Append(Parameters.DiasAtraso_ieg)
        cmd.Parameters.Append(Parameters.TituloEtapa_ieg)
        cmd.Parameters.Append(Parameters.Descr_ieg)
        cmd.Parameters.Append(Parameters.UsrCad_ieg)
        cmd.Parameters.Append(Parameters.DataCad_ieg)
        cmd.Parameters.Append(Parameters.AtInat_ieg)

End Sub


''' <summary>
''' Num_ieg is the only key column. It is also the single column that LoadByPrimaryKey and
''' GetDeleteCommand bind as a parameter.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
        'Retornar as chaves primarias da tabela em um string() Ex: return new String[] {"Field1"}
        Return New String() {"Num_ieg"}
End Function


''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 2
''' rewinds and calls MoveNext twice, landing on the third row. Zero or any negative value
''' stays on the first row. Index &gt;= RowCount steps RowCount - 1 times, which moves to
''' the last row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
' With no rows loaded, any Index of 0 or more lands in this branch, and the loop from 0 to -2 does
' nothing, so only the Rewind happens. With RowCount 5 and Index 9, the loop runs for 0 to 3,
' making four moves and stopping on the fifth row.
If Index >= MyBase.RowCount Then
MyBase.Rewind()
For index2 As Integer = 0 To MyBase.RowCount - 2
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

#Region "JoinClase"
''' <summary>
''' Wraps one JoinParameter from the entity's join list. Conditions live in that JoinParameter's
''' JoinConditions dictionary, keyed by column text. The _J fields only cache conditions this
''' wrapper has already handed out.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

Public Sub New(ByVal JParameter As JoinParameter)
Me._joinparameter = JParameter
End Sub

Public ReadOnly Property TearOff() As TearOffJoinParameter
Get
	If _tearOff Is Nothing Then
		' The tear-off is built over the JoinParameter, not over this wrapper, so its conditions
		' go straight into the shared dictionary.
		_tearOff = New TearOffJoinParameter(Me._joinparameter)
	End If

	Return _tearOff
End Get
End Property

Public Sub AddResultColumn(ByVal ColumnName As String)
Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Empties the shared dictionary and the local caches together. A later column property therefore
''' builds a fresh condition instead of returning one that was removed.
''' </summary>
Protected Sub ClearJoinConditions()
Me._joinparameter.JoinConditions.Clear()
Me._Num_ieg_J = Nothing
Me._DiasAtraso_ieg_J = Nothing
Me._TituloEtapa_ieg_J = Nothing
Me._Descr_ieg_J = Nothing
Me._UsrCad_ieg_J = Nothing
Me._DataCad_ieg_J = Nothing
Me._AtInat_ieg_J = Nothing
End Sub

Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal [Operand] As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

Dim condition As JoinCondition = Nothing
Dim key As String = Nothing

If FromJoinClause Is Nothing Then
	key = ColumnParameter.Name.Replace("@", "")
Else
	key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If

' Looking up before adding keeps one condition per key. Two calls with the same column and no
' FromJoinClause both return the condition created by the first call.
If Me._joinparameter.JoinConditions.ContainsKey(key) Then
	condition = Me._joinparameter.JoinConditions(key)
Else
	condition = New JoinCondition(key, ColumnParameter, "", [Operand], False, Nothing, Nothing)
	Me._joinparameter.AddJoinCondition(condition)
End If

Return condition
End Function


''' <summary>
''' Cached per wrapper. JoinsProxy builds a new JoinClause on each lookup, so this cache lasts only
''' as long as one wrapper. Across lookups, the shared dictionary is what brings back the same
''' condition.
''' </summary>
Public ReadOnly Property Num_ieg() As JoinCondition
Get
	If _Num_ieg_J Is Nothing Then
		_Num_ieg_J = TearOff.Num_ieg
	End If
	Return _Num_ieg_J
End Get
End Property
Public ReadOnly Property DiasAtraso_ieg() As JoinCondition
Get
	If _DiasAtraso_ieg_J Is Nothing Then
		_DiasAtraso_ieg_J = TearOff.DiasAtraso_ieg
	End If
	Return _DiasAtraso_ieg_J
End Get
End Property
Public ReadOnly Property TituloEtapa_ieg() As JoinCondition
Get
	If _TituloEtapa_ieg_J Is Nothing Then
		_TituloEtapa_ieg_J = TearOff.TituloEtapa_ieg
	End If
	Return _TituloEtapa_ieg_J
End Get
End Property
Public ReadOnly Property Descr_ieg() As JoinCondition
Get
	If _Descr_ieg_J Is Nothing Then
		_Descr_ieg_J = TearOff.Descr_ieg
	End If
	Return _Descr_ieg_J
End Get
End Property
Public ReadOnly Property UsrCad_ieg() As JoinCondition
Get
	If _UsrCad_ieg_J Is Nothing Then
		_UsrCad_ieg_J = TearOff.UsrCad_ieg
	End If
	Return _UsrCad_ieg_J
End Get
End Property
Public ReadOnly Property DataCad_ieg() As JoinCondition
Get
	If _DataCad_ieg_J Is Nothing Then
		_DataCad_ieg_J = TearOff.DataCad_ieg
	End If
	Return _DataCad_ieg_J
End Get
End Property
Public ReadOnly Property AtInat_ieg() As JoinCondition
Get
	If _AtInat_ieg_J Is Nothing Then
		_AtInat_ieg_J = TearOff.AtInat_ieg
	End If
	Return _AtInat_ieg_J
End Get
End Property

#Region "TearOff's"
''' <summary>
''' Each column property looks up its condition by bare column name. On first use it creates the
''' condition with the Equal operand and the literal table name as the last argument. Any later read
''' for the same column, from any wrapper over this JoinParameter, returns the stored condition.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter


Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub

Public ReadOnly Property Num_ieg() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If Me._clause.JoinConditions.ContainsKey("Num_ieg") Then
			where = Me._clause.JoinConditions("Num_ieg")
		Else
			where = New JoinCondition("Num_ieg", Parameters.Num_ieg, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaGeral")
			Me._clause.AddJoinCondition(where)
		End If

		Return where
	End Get
End Property

Public ReadOnly Property DiasAtraso_ieg() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If Me._clause.JoinConditions.ContainsKey("DiasAtraso_ieg") Then
			where = Me._clause.JoinConditions("DiasAtraso_ieg")
		Else
			where = New JoinCondition("DiasAtraso_ieg", Parameters.DiasAtraso_ieg, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaGeral")
			Me._clause.AddJoinCondition(where)
		End If

		Return where
	End Get
End Property

Public ReadOnly Property TituloEtapa_ieg() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If Me._clause.JoinConditions.ContainsKey("TituloEtapa_ieg") Then
			where = Me._clause.JoinConditions("TituloEtapa_ieg")
		Else
			where = New JoinCondition("TituloEtapa_ieg", Parameters.TituloEtapa_ieg, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaGeral")
			Me._clause.AddJoinCondition(where)
		End If

		Return where
	End Get
End Property

Public ReadOnly Property Descr_ieg() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If Me._clause.JoinConditions.ContainsKey("Descr_ieg") Then
			where = Me._clause.JoinConditions("Descr_ieg")
		Else
			where = New JoinCondition("Descr_ieg", Parameters.Descr_ieg, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaGeral")
			Me._clause.AddJoinCondition(where)
		End If

		Return where
	End Get
End Property

Public ReadOnly Property UsrCad_ieg() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If Me._clause.JoinConditions.ContainsKey("UsrCad_ieg") Then
			where = Me._clause.JoinConditions("UsrCad_ieg")
		Else
			where = New JoinCondition("UsrCad_ieg", Parameters.UsrCad_ieg, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaGeral")
			Me._clause.AddJoinCondition(where)
		End If

		Return where
	End Get
End Property

Public ReadOnly Property DataCad_ieg() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If Me._clause.JoinConditions.ContainsKey("DataCad_ieg") Then
			where = Me._clause.JoinConditions("DataCad_ieg")
		Else
			where = New JoinCondition("DataCad_ieg", Parameters.DataCad_ieg, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaGeral")
			Me._clause.AddJoinCondition(where)
		End If

		Return where
	End Get
End Property

Public ReadOnly Property AtInat_ieg() As JoinCondition
	Get
		Dim where As JoinCondition = Nothing
		If Me._clause.JoinConditions.ContainsKey("AtInat_ieg") Then
			where = Me._clause.JoinConditions("AtInat_ieg")
		Else
			where = New JoinCondition("AtInat_ieg", Parameters.AtInat_ieg, "", WhereParameter.Operand.Equal, False, Nothing, "InadimpEtapaGeral")
			Me._clause.AddJoinCondition(where)
		End If

		Return where
	End Get
End Property


Private _clause As JoinParameter
End Class
#End Region

Private _Num_ieg_J As JoinCondition = Nothing
Private _DiasAtraso_ieg_J As JoinCondition = Nothing
Private _TituloEtapa_ieg_J As JoinCondition = Nothing
Private _Descr_ieg_J As JoinCondition = Nothing
Private _UsrCad_ieg_J As JoinCondition = Nothing
Private _DataCad_ieg_J As JoinCondition = Nothing
Private _AtInat_ieg_J As JoinCondition = Nothing

Private _joinparameter As JoinParameter
Private _tearOff As TearOffJoinParameter
End Class

''' <summary>
''' Esta classe representa as Constraints da tabela
''' </summary>
''' <remarks></remarks>
<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

''' <summary>
''' Returns a new JoinClause over the stored JoinParameter on every call, or Nothing when the alias
''' is not in the list. Callers must check for Nothing before using the result.
''' </summary>
Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
'''  Retorna as joins da tabela.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
Get
' The proxy is created once and handed to Query.SetJoins at the same moment. That makes it the
' join list the query works from.
If _joins Is Nothing Then
	_joins = New JoinsProxy()
	Query.SetJoins(_joins)
End If
Return _joins
End Get
End Property

' Member joins of the entity
Private _joins As JoinsProxy = Nothing
#End Region

#Region "Métodos"

''' <summary>
''' Runs the required-value checks. The Try only rethrows, so any ExceptionValoresInvalidos reaches
''' the caller unchanged.
''' </summary>
Private Sub ValidaDados(ByVal objInadimpEtapaGeralInfo As InadimpEtapaGeralInfo)
Try
Me.ValidaDadosNotNull(objInadimpEtapaGeralInfo)
Catch ex As Exception
Throw
End Try
End Sub


Private Sub ValidaDELETE(ByVal Num_ieg As Int16)
End Sub

Private Sub ValidaDadosNotNull(ByVal objInadimpEtapaGeralInfo As InadimpEtapaGeralInfo)
' Collects the name of every missing required column, each followed by a comma, then throws once
' with the whole list. If TituloEtapa_ieg and UsrCad_ieg are Nothing, the list is
' "TituloEtapa_ieg,UsrCad_ieg,". DiasAtraso_ieg and AtInat_ieg are not checked.
Dim sSql As String = ""
Try
If objInadimpEtapaGeralInfo.TituloEtapa_ieg Is Nothing Then
	sSql &= "TituloEtapa_ieg,"
End If
If objInadimpEtapaGeralInfo.Descr_ieg Is Nothing Then
	sSql &= "Descr_ieg,"
End If
If objInadimpEtapaGeralInfo.UsrCad_ieg Is Nothing Then
	sSql &= "UsrCad_ieg,"
End If
If objInadimpEtapaGeralInfo.DataCad_ieg = "#12:00:00 AM#" Then
	sSql &= "DataCad_ieg,"
End If

If sSql <> "" Then
	Throw New ExceptionValoresInvalidos("", sSql)
End If

Return

Catch ex As Exception
Throw
End Try
End Sub


''' <summary>
''' Fills a row from the info object, updating in place when a row with the same key is already
''' loaded. With no rows loaded it always adds a row. Otherwise FindByPrimaryKey moves the cursor to
''' the matching row, and a new row is added only when nothing matched (EOF).
''' </summary>
Public Overloads Sub AddNew(ByVal objInadimpEtapaGeralInfo As InadimpEtapaGeralInfo)
Try

ValidaDados(objInadimpEtapaGeralInfo)

If Me.RowCount = 0 Then
	MyBase.AddNew()
Else
	MyBase.FindByPrimaryKey(objInadimpEtapaGeralInfo)
	If Me.DefaultView.EOF Then
		MyBase.AddNew()
	End If
End If

' The key is written in both cases; on a matched row it receives the value it already holds. The
' remaining assignments land on whichever row the cursor now points at.
Me.Num_ieg = objInadimpEtapaGeralInfo.Num_ieg
' A null DiasAtraso_ieg in the info object is carried over as a column null rather than converted
' to a number.
If objInadimpEtapaGeralInfo.IsColumnNull(objInadimpEtapaGeralInfo.ColumnNames.DiasAtraso_ieg) Then
	Me.SetColumnNull(objInadimpEtapaGeralInfo.ColumnNames.DiasAtraso_ieg)
Else
	Me.DiasAtraso_ieg = objInadimpEtapaGeralInfo.DiasAtraso_ieg
End If
Me.TituloEtapa_ieg = objInadimpEtapaGeralInfo.TituloEtapa_ieg
Me.Descr_ieg = objInadimpEtapaGeralInfo.Descr_ieg
Me.UsrCad_ieg = objInadimpEtapaGeralInfo.UsrCad_ieg
Me.DataCad_ieg = objInadimpEtapaGeralInfo.DataCad_ieg
Me.AtInat_ieg = objInadimpEtapaGeralInfo.AtInat_ieg

Catch ex As Exception
Throw
End Try
End Sub


''' <summary>
''' Validation runs before the base insert, so an info object missing a required value never reaches
''' MyBase.Insert.
''' </summary>
Public Sub Insert(ByVal objInadimpEtapaGeralInfo As InadimpEtapaGeralInfo)
Try
ValidaDados(objInadimpEtapaGeralInfo)
MyBase.Insert(objInadimpEtapaGeralInfo)
Catch ex As Exception
Throw
End Try
End Sub


''' <summary>
''' Same validation step as Insert, placed in front of MyBase.Alter.
''' </summary>
Public Sub Alter(ByVal objInadimpEtapaGeralInfo As InadimpEtapaGeralInfo)
Try
ValidaDados(objInadimpEtapaGeralInfo)
MyBase.Alter(objInadimpEtapaGeralInfo)
Catch ex As Exception
Throw
End Try
End Sub


''' <summary>
''' Builds an info object carrying only the key and passes it to the info overload. That overload
''' uses only Num_ieg, both to delete and to find the loaded row.
''' </summary>
Public Sub Delete(ByVal Num_ieg As Int16)
Try
Me.ValidaDELETE(Num_ieg)
Dim objInadimpEtapaGeralInfo As InadimpEtapaGeralInfo = New InadimpEtapaGeralInfo()
objInadimpEtapaGeralInfo.Num_ieg = Num_ieg
Me.Delete(objInadimpEtapaGeralInfo)
Catch ex As Exception
Throw
End Try
End Sub

Public Sub Delete(ByVal objInadimpEtapaGeralInfo As InadimpEtapaGeralInfo)
Dim objRepositorioLocal As Talledex.UAU.Repositorio.InadimpEtapaGeral = New Talledex.UAU.Repositorio.InadimpEtapaGeral
Try
Me.ValidaDELETE(objInadimpEtapaGeralInfo.Num_ieg)
MyBase.Delete(objInadimpEtapaGeralInfo)

' After MyBase.Delete, the matching loaded row is also removed so the in-memory rows agree. With
' no rows loaded there is nothing to remove, so the method returns here.
If Me.RowCount = 0 Then Exit Sub

' Position and filter are saved before FindByPrimaryKey moves the cursor. They are restored after
' the removal, so the caller's current row and filter survive it.
MyBase.ArmazenarPosicaoEFiltro()
Dim objInadimpEtapaGeralInfoAux As InadimpEtapaGeralInfo = New InadimpEtapaGeralInfo()

' A fresh info object holding only the key is used for the search, so other values in the caller's
' object play no part in matching.
objInadimpEtapaGeralInfoAux.Num_ieg = objInadimpEtapaGeralInfo.Num_ieg

MyBase.FindByPrimaryKey(objInadimpEtapaGeralInfoAux)

' EOF after the search means no loaded row has the key, so the loaded rows are left as they are.
If Not Me.DefaultView.EOF Then
	Me.DefaultView.Delete()
	Me.AcceptChanges()
End If

MyBase.RestaurarPosicaoFiltro()

Catch ex As Exception
Throw
End Try
End Sub

Public Function GetInfoData() As InadimpEtapaGeralInfo
Dim objInadimpEtapaGeralInfo As InadimpEtapaGeralInfo = New InadimpEtapaGeralInfo()

' EOF or BOF true means no row is current. An empty info object is returned instead of
' reading columns from a missing row.
If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
Return objInadimpEtapaGeralInfo
End If

objInadimpEtapaGeralInfo.Num_ieg = Me.Num_ieg

' DiasAtraso_ieg is copied only when not null, so a null value leaves the info object's own column
' null. The remaining columns are copied straight from the typed properties.
If Not Me.IsColumnNull(ColumnNames.DiasAtraso_ieg) Then
objInadimpEtapaGeralInfo.DiasAtraso_ieg = DiasAtraso_ieg
End If

objInadimpEtapaGeralInfo.TituloEtapa_ieg = TituloEtapa_ieg
objInadimpEtapaGeralInfo.Descr_ieg = Descr_ieg
objInadimpEtapaGeralInfo.UsrCad_ieg = UsrCad_ieg
objInadimpEtapaGeralInfo.DataCad_ieg = DataCad_ieg
objInadimpEtapaGeralInfo.AtInat_ieg = AtInat_ieg
Return objInadimpEtapaGeralInfo
End Function


#End Region


End Class
