' Maps one table with a two-column key onto an entity that reads and writes the current row
' through typed and string-typed column properties, and that builds the SQL for loading,
' inserting, updating and deleting rows. The nested WhereClause, AggregateClause and JoinClause
' types register conditions and aggregates on the entity's Query. Their tear-off objects add a new
' entry on each read, while the per-column properties cache the first one, and each reset clears
' that cache together with the query's list. Parameters hands out new parameter objects named
' after the columns, which CreateParameters, LoadByPrimaryKey and GetDeleteCommand append in fixed
' orders that the SQL text depends on. The info-based AddNew, Insert and Alter validate first, and
' Delete calls the base delete before dropping the matching loaded row from the view.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Runtime.InteropServices
''' <summary>
''' Typed access to the ListaPrecoReferForn table. It has a composite key (CodForn_lprf,
''' NumLista_lprf), fluent WHERE, aggregate and join builders, and validated add, insert, alter
''' and delete operations.
''' </summary>
Public MustInherit Class _ListaPrecoReferForn
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name put into every SELECT, INSERT, UPDATE and DELETE built
        ' here, and the source under which WHERE conditions are registered.
        Me.QuerySource = "ListaPrecoReferForn"
    End Sub

    ''' <summary>
    ''' Every typed property follows this pattern: it passes the column's slot in fields together
    ''' with its name in ColumnNames to GetField, then reads or writes through the base accessor for
    ''' the column's type. The slot and the name passed to GetField must refer to the same column.
    ''' NumLista_lprf is the second column of the composite key returned by GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Property NumLista_lprf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumLista_lprf, ColumnNames.NumLista_lprf))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumLista_lprf, ColumnNames.NumLista_lprf), Value)
        End Set
    End Property
    ''' <summary>
    ''' First column of the composite key. LoadByPrimaryKey, GetDeleteCommand and
    ''' GetPrimaryKeyFields all list it before NumLista_lprf.
    ''' </summary>
    Public Overridable Property CodForn_lprf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_lprf, ColumnNames.CodForn_lprf))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodForn_lprf, ColumnNames.CodForn_lprf), Value)
        End Set
    End Property
    Public Overridable Property Email_lprf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Email_lprf, ColumnNames.Email_lprf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Email_lprf, ColumnNames.Email_lprf), Value)
        End Set
    End Property
    Public Overridable Property UsrAlt_lprf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_lprf, ColumnNames.UsrAlt_lprf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_lprf, ColumnNames.UsrAlt_lprf), Value)
        End Set
    End Property
    ''' <summary>
    ''' Read and written through the base DateTime accessors. ValidaDadosNotNull checks the info's
    ''' copy of this column before AddNew, Insert or Alter go ahead.
    ''' </summary>
    Public Overridable Property DataAlt_lprf() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_lprf, ColumnNames.DataAlt_lprf))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_lprf, ColumnNames.DataAlt_lprf), Value)
        End Set
    End Property
    Public Overridable Property Status_lprf() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_lprf, ColumnNames.Status_lprf))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_lprf, ColumnNames.Status_lprf), Value)
        End Set
    End Property
    ''' <summary>
    ''' Held as Double. The matching parameter is created with the ADO double type rather than a
    ''' SqlDbType, so the value read here is the one bound on insert and update.
    ''' </summary>
    Public Overridable Property ValorMinPedFOB_lprf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorMinPedFOB_lprf, ColumnNames.ValorMinPedFOB_lprf))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorMinPedFOB_lprf, ColumnNames.ValorMinPedFOB_lprf), Value)
        End Set
    End Property
    Public Overridable Property ValorMinPedCIF_lprf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorMinPedCIF_lprf, ColumnNames.ValorMinPedCIF_lprf))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorMinPedCIF_lprf, ColumnNames.ValorMinPedCIF_lprf), Value)
        End Set
    End Property
    Public Overridable Property DataInicio_lprf() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_lprf, ColumnNames.DataInicio_lprf))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_lprf, ColumnNames.DataInicio_lprf), Value)
        End Set
    End Property
    Public Overridable Property DataTermino_lprf() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_lprf, ColumnNames.DataTermino_lprf))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_lprf, ColumnNames.DataTermino_lprf), Value)
        End Set
    End Property
    Public Overridable Property Contato_lprf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Contato_lprf, ColumnNames.Contato_lprf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Contato_lprf, ColumnNames.Contato_lprf), Value)
        End Set
    End Property
    Public Overridable Property FoneContato_lprf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FoneContato_lprf, ColumnNames.FoneContato_lprf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.FoneContato_lprf, ColumnNames.FoneContato_lprf), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of a column. A null column reads as String.Empty, and assigning String.Empty
    ''' writes null rather than a value.
    ''' </summary>
    Public Overridable Property s_NumLista_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumLista_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLista_lprf, ColumnNames.NumLista_lprf))
            End If
        End Get
        Set(ByVal value As String)
            ' In VB, string equality treats Nothing as equal to String.Empty, so assigning
            ' Nothing also sets the column to null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumLista_lprf)
            Else
                Me.NumLista_lprf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter converts the text with SetIntegerAsString and then goes through CodForn_lprf, so
    ''' the value is stored the same way as a direct integer assignment. For example, assigning "42"
    ''' stores the integer 42, while assigning an empty string marks the key column null instead.
    ''' </summary>
    Public Overridable Property s_CodForn_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodForn_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_lprf, ColumnNames.CodForn_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodForn_lprf)
            Else
                Me.CodForn_lprf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Strings pass through GetStringAsString and SetStringAsString unchanged in shape. Because an
    ''' empty string means null here, this view cannot store a zero-length e-mail; it stores null
    ''' instead.
    ''' </summary>
    Public Overridable Property s_Email_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Email_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Email_lprf, ColumnNames.Email_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Email_lprf)
            Else
                Me.Email_lprf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAlt_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_lprf, ColumnNames.UsrAlt_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_lprf)
            Else
                Me.UsrAlt_lprf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text is turned into a date by SetDateTimeAsString before it reaches DataAlt_lprf, and the
    ''' getter formats the stored date back to text with GetDateTimeAsString. The format of the text
    ''' depends on those two base conversions.
    ''' </summary>
    Public Overridable Property s_DataAlt_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_lprf, ColumnNames.DataAlt_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_lprf)
            Else
                Me.DataAlt_lprf = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Status is a byte, so only 0 to 255 fits, matching the TinyInt parameter.
    ''' </summary>
    Public Overridable Property s_Status_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_lprf, ColumnNames.Status_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_lprf)
            Else
                Me.Status_lprf = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter formats the double with GetDoubleAsString, and the setter parses with
    ''' SetDoubleAsString before assigning ValorMinPedFOB_lprf. An empty string stores null rather
    ''' than zero.
    ''' </summary>
    Public Overridable Property s_ValorMinPedFOB_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorMinPedFOB_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorMinPedFOB_lprf, ColumnNames.ValorMinPedFOB_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorMinPedFOB_lprf)
            Else
                Me.ValorMinPedFOB_lprf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValorMinPedCIF_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorMinPedCIF_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorMinPedCIF_lprf, ColumnNames.ValorMinPedCIF_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorMinPedCIF_lprf)
            Else
                Me.ValorMinPedCIF_lprf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same date conversion as s_DataAlt_lprf. An empty string leaves the start date null rather
    ''' than a default date.
    ''' </summary>
    Public Overridable Property s_DataInicio_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataInicio_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_lprf, ColumnNames.DataInicio_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataInicio_lprf)
            Else
                Me.DataInicio_lprf = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataTermino_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataTermino_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_lprf, ColumnNames.DataTermino_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataTermino_lprf)
            Else
                Me.DataTermino_lprf = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Contato_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contato_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Contato_lprf, ColumnNames.Contato_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Contato_lprf)
            Else
                Me.Contato_lprf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_FoneContato_lprf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.FoneContato_lprf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.FoneContato_lprf, ColumnNames.FoneContato_lprf))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.FoneContato_lprf)
            Else
                Me.FoneContato_lprf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Representa a cláusula <c>WHERE</c> do comando SQL.
    ''' </summary>        
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first use and kept for the life of the entity, so conditions added
            ' through Where accumulate until WhereClauseReset.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Where. It stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Representa a cláusula <c>AGGREGATE</c> do comando SQL (COUNT, SUM, AVG, etc.).
    ''' </summary>        
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created on first use, so aggregates accumulate until AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                ' AggregateClause receives this entity and reaches its Query through it, so
                ' aggregates land on the same query object as the WHERE conditions.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Aggregate. It stays Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for this table. Each column has two entry points: TearOff, which
    ''' adds a fresh condition on every read, and a cached property of the same name, which adds one
    ''' condition and then returns it on later reads.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Holds a reference back to the owning WhereClause only to reach the entity's Query and
        ''' QuerySource. It keeps no conditions of its own.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumLista_lprf() As WhereParameter
                Get
                    ' Each read of a tear-off property builds a new WhereParameter and
                    ' registers it with the query. Reading it twice adds two conditions on the
                    ' same column, for example a lower and an upper bound.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLista_lprf, Parameters.NumLista_lprf, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, the table name, so it is tied
                    ' to this table in the query rather than to a joined one.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_lprf, Parameters.CodForn_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Email_lprf, Parameters.Email_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_lprf, Parameters.UsrAlt_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_lprf, Parameters.DataAlt_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_lprf, Parameters.Status_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinPedFOB_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorMinPedFOB_lprf, Parameters.ValorMinPedFOB_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinPedCIF_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorMinPedCIF_lprf, Parameters.ValorMinPedCIF_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_lprf, Parameters.DataInicio_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_lprf, Parameters.DataTermino_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contato_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contato_lprf, Parameters.Contato_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FoneContato_lprf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FoneContato_lprf, Parameters.FoneContato_lprf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause, set once in the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Representa o fechamento da cláusula <c>WHERE</c> do comando SQL.
        ''' </summary>
        ''' <seealso cref="TearOffWhereParameter"/>		
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One tear-off object per WhereClause. It holds no per-column state, so sharing it
                ' does not share conditions; each property read still builds its own
                ' WhereParameter.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter = Nothing

        ''' <summary>
        ''' Clearing the cached parameters and flushing the query must happen together. If only
        ''' the query were flushed, the cache would keep handing out parameters that are no
        ''' longer part of it, and the next filter would be silently dropped.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumLista_lprf_W = Nothing
            _CodForn_lprf_W = Nothing
            _Email_lprf_W = Nothing
            _UsrAlt_lprf_W = Nothing
            _DataAlt_lprf_W = Nothing
            _Status_lprf_W = Nothing
            _ValorMinPedFOB_lprf_W = Nothing
            _ValorMinPedCIF_lprf_W = Nothing
            _DataInicio_lprf_W = Nothing
            _DataTermino_lprf_W = Nothing
            _Contato_lprf_W = Nothing
            _FoneContato_lprf_W = Nothing
            ' Flushing the query's WHERE list removes every registered condition, including ones
            ' added through TearOff that were never cached in the fields above.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column, filled on the first read of the matching property and cleared
        ''' only by WhereClauseReset.
        ''' </summary>
        Private _NumLista_lprf_W As WhereParameter = Nothing
        Private _CodForn_lprf_W As WhereParameter = Nothing
        Private _Email_lprf_W As WhereParameter = Nothing
        Private _UsrAlt_lprf_W As WhereParameter = Nothing
        Private _DataAlt_lprf_W As WhereParameter = Nothing
        Private _Status_lprf_W As WhereParameter = Nothing
        Private _ValorMinPedFOB_lprf_W As WhereParameter = Nothing
        Private _ValorMinPedCIF_lprf_W As WhereParameter = Nothing
        Private _DataInicio_lprf_W As WhereParameter = Nothing
        Private _DataTermino_lprf_W As WhereParameter = Nothing
        Private _Contato_lprf_W As WhereParameter = Nothing
        Private _FoneContato_lprf_W As WhereParameter = Nothing

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it. Later reads
        ''' return that same object, so setting its value again changes one condition rather
        ''' than adding another.
        ''' </summary>
        Public ReadOnly Property NumLista_lprf() As WhereParameter
            Get
                If _NumLista_lprf_W Is Nothing Then
                    _NumLista_lprf_W = TearOff.NumLista_lprf
                End If
                Return _NumLista_lprf_W
            End Get
        End Property
        Public ReadOnly Property CodForn_lprf() As WhereParameter
            Get
                If _CodForn_lprf_W Is Nothing Then
                    _CodForn_lprf_W = TearOff.CodForn_lprf
                End If
                Return _CodForn_lprf_W
            End Get
        End Property
        Public ReadOnly Property Email_lprf() As WhereParameter
            Get
                If _Email_lprf_W Is Nothing Then
                    _Email_lprf_W = TearOff.Email_lprf
                End If
                Return _Email_lprf_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_lprf() As WhereParameter
            Get
                If _UsrAlt_lprf_W Is Nothing Then
                    _UsrAlt_lprf_W = TearOff.UsrAlt_lprf
                End If
                Return _UsrAlt_lprf_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_lprf() As WhereParameter
            Get
                If _DataAlt_lprf_W Is Nothing Then
                    _DataAlt_lprf_W = TearOff.DataAlt_lprf
                End If
                Return _DataAlt_lprf_W
            End Get
        End Property
        Public ReadOnly Property Status_lprf() As WhereParameter
            Get
                If _Status_lprf_W Is Nothing Then
                    _Status_lprf_W = TearOff.Status_lprf
                End If
                Return _Status_lprf_W
            End Get
        End Property
        Public ReadOnly Property ValorMinPedFOB_lprf() As WhereParameter
            Get
                If _ValorMinPedFOB_lprf_W Is Nothing Then
                    _ValorMinPedFOB_lprf_W = TearOff.ValorMinPedFOB_lprf
                End If
                Return _ValorMinPedFOB_lprf_W
            End Get
        End Property
        Public ReadOnly Property ValorMinPedCIF_lprf() As WhereParameter
            Get
                If _ValorMinPedCIF_lprf_W Is Nothing Then
                    _ValorMinPedCIF_lprf_W = TearOff.ValorMinPedCIF_lprf
                End If
                Return _ValorMinPedCIF_lprf_W
            End Get
        End Property
        Public ReadOnly Property DataInicio_lprf() As WhereParameter
            Get
                If _DataInicio_lprf_W Is Nothing Then
                    _DataInicio_lprf_W = TearOff.DataInicio_lprf
                End If
                Return _DataInicio_lprf_W
            End Get
        End Property
        Public ReadOnly Property DataTermino_lprf() As WhereParameter
            Get
                If _DataTermino_lprf_W Is Nothing Then
                    _DataTermino_lprf_W = TearOff.DataTermino_lprf
                End If
                Return _DataTermino_lprf_W
            End Get
        End Property
        Public ReadOnly Property Contato_lprf() As WhereParameter
            Get
                If _Contato_lprf_W Is Nothing Then
                    _Contato_lprf_W = TearOff.Contato_lprf
                End If
                Return _Contato_lprf_W
            End Get
        End Property
        Public ReadOnly Property FoneContato_lprf() As WhereParameter
            Get
                If _FoneContato_lprf_W Is Nothing Then
                    _FoneContato_lprf_W = TearOff.FoneContato_lprf
                End If
                Return _FoneContato_lprf_W
            End Get
        End Property

        ''' <summary>
        ''' Typed as BusinessEntity, so the clause depends only on the entity's Query and
        ''' QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate columns for this table through the same two-level pattern as WhereClause: a
    ''' tear-off that adds on every read and cached per-column properties.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumLista_lprf() As AggregateParameter
                Get
                    ' As with the WHERE tear-off, every read adds a new aggregate to the
                    ' query, so the same column can be aggregated more than once.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLista_lprf, Parameters.NumLista_lprf)
                    ' Unlike the WHERE tear-off, the aggregate is added without the table name, so
                    ' it is keyed only by its column and parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_lprf, Parameters.CodForn_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Email_lprf, Parameters.Email_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_lprf, Parameters.UsrAlt_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_lprf, Parameters.DataAlt_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_lprf, Parameters.Status_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinPedFOB_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorMinPedFOB_lprf, Parameters.ValorMinPedFOB_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinPedCIF_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorMinPedCIF_lprf, Parameters.ValorMinPedCIF_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_lprf, Parameters.DataInicio_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_lprf, Parameters.DataTermino_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contato_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contato_lprf, Parameters.Contato_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FoneContato_lprf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FoneContato_lprf, Parameters.FoneContato_lprf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning AggregateClause, set once in the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Representa o fechamento da cláusula <c>AGGREGATE</c>.
        ''' </summary>
        ''' <seealso cref="TearOffAggregateParameter"/>   		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created once per AggregateClause and reused afterwards.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter = Nothing


        ''' <summary>
        ''' Resets the cache and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumLista_lprf_W = Nothing
            _CodForn_lprf_W = Nothing
            _Email_lprf_W = Nothing
            _UsrAlt_lprf_W = Nothing
            _DataAlt_lprf_W = Nothing
            _Status_lprf_W = Nothing
            _ValorMinPedFOB_lprf_W = Nothing
            _ValorMinPedCIF_lprf_W = Nothing
            _DataInicio_lprf_W = Nothing
            _DataTermino_lprf_W = Nothing
            _Contato_lprf_W = Nothing
            _FoneContato_lprf_W = Nothing
            ' Flushing the query's aggregate list also drops aggregates added through TearOff that
            ' the cache fields never held.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column, filled by the first read of the matching property and cleared
        ''' only by AggregateClauseReset.
        ''' </summary>
        Private _NumLista_lprf_W As AggregateParameter = Nothing
        Private _CodForn_lprf_W As AggregateParameter = Nothing
        Private _Email_lprf_W As AggregateParameter = Nothing
        Private _UsrAlt_lprf_W As AggregateParameter = Nothing
        Private _DataAlt_lprf_W As AggregateParameter = Nothing
        Private _Status_lprf_W As AggregateParameter = Nothing
        Private _ValorMinPedFOB_lprf_W As AggregateParameter = Nothing
        Private _ValorMinPedCIF_lprf_W As AggregateParameter = Nothing
        Private _DataInicio_lprf_W As AggregateParameter = Nothing
        Private _DataTermino_lprf_W As AggregateParameter = Nothing
        Private _Contato_lprf_W As AggregateParameter = Nothing
        Private _FoneContato_lprf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached after the first read, so repeated access configures a single aggregate for
        ''' this column.
        ''' </summary>
        Public ReadOnly Property NumLista_lprf() As AggregateParameter
            Get
                If _NumLista_lprf_W Is Nothing Then
                    _NumLista_lprf_W = TearOff.NumLista_lprf
                End If
                Return _NumLista_lprf_W
            End Get
        End Property
        Public ReadOnly Property CodForn_lprf() As AggregateParameter
            Get
                If _CodForn_lprf_W Is Nothing Then
                    _CodForn_lprf_W = TearOff.CodForn_lprf
                End If
                Return _CodForn_lprf_W
            End Get
        End Property
        Public ReadOnly Property Email_lprf() As AggregateParameter
            Get
                If _Email_lprf_W Is Nothing Then
                    _Email_lprf_W = TearOff.Email_lprf
                End If
                Return _Email_lprf_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_lprf() As AggregateParameter
            Get
                If _UsrAlt_lprf_W Is Nothing Then
                    _UsrAlt_lprf_W = TearOff.UsrAlt_lprf
                End If
                Return _UsrAlt_lprf_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_lprf() As AggregateParameter
            Get
                If _DataAlt_lprf_W Is Nothing Then
                    _DataAlt_lprf_W = TearOff.DataAlt_lprf
                End If
                Return _DataAlt_lprf_W
            End Get
        End Property
        Public ReadOnly Property Status_lprf() As AggregateParameter
            Get
                If _Status_lprf_W Is Nothing Then
                    _Status_lprf_W = TearOff.Status_lprf
                End If
                Return _Status_lprf_W
            End Get
        End Property
        Public ReadOnly Property ValorMinPedFOB_lprf() As AggregateParameter
            Get
                If _ValorMinPedFOB_lprf_W Is Nothing Then
                    _ValorMinPedFOB_lprf_W = TearOff.ValorMinPedFOB_lprf
                End If
                Return _ValorMinPedFOB_lprf_W
            End Get
        End Property
        Public ReadOnly Property ValorMinPedCIF_lprf() As AggregateParameter
            Get
                If _ValorMinPedCIF_lprf_W Is Nothing Then
                    _ValorMinPedCIF_lprf_W = TearOff.ValorMinPedCIF_lprf
                End If
                Return _ValorMinPedCIF_lprf_W
            End Get
        End Property
        Public ReadOnly Property DataInicio_lprf() As AggregateParameter
            Get
                If _DataInicio_lprf_W Is Nothing Then
                    _DataInicio_lprf_W = TearOff.DataInicio_lprf
                End If
                Return _DataInicio_lprf_W
            End Get
        End Property
        Public ReadOnly Property DataTermino_lprf() As AggregateParameter
            Get
                If _DataTermino_lprf_W Is Nothing Then
                    _DataTermino_lprf_W = TearOff.DataTermino_lprf
                End If
                Return _DataTermino_lprf_W
            End Get
        End Property
        Public ReadOnly Property Contato_lprf() As AggregateParameter
            Get
                If _Contato_lprf_W Is Nothing Then
                    _Contato_lprf_W = TearOff.Contato_lprf
                End If
                Return _Contato_lprf_W
            End Get
        End Property
        Public ReadOnly Property FoneContato_lprf() As AggregateParameter
            Get
                If _FoneContato_lprf_W Is Nothing Then
                    _FoneContato_lprf_W = TearOff.FoneContato_lprf
                End If
                Return _FoneContato_lprf_W
            End Get
        End Property

        ''' <summary>
        ''' Through this entity the aggregate tear-off reaches the Query that receives each
        ''' AggregateParameter.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    End Class
#End Region

#Region "Fields Struct"
    ''' <summary>
    ''' Holds one field slot per column. Each typed accessor passes its slot together with the
    ''' column name to GetField.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot is passed by the typed properties to GetField along with the column name. No
        ''' code in this class assigns the slots directly.
        ''' </summary>
        Public Property NumLista_lprf As UAUADODB.Field
        Public Property CodForn_lprf As UAUADODB.Field
        Public Property Email_lprf As UAUADODB.Field
        Public Property UsrAlt_lprf As UAUADODB.Field
        Public Property DataAlt_lprf As UAUADODB.Field
        Public Property Status_lprf As UAUADODB.Field
        Public Property ValorMinPedFOB_lprf As UAUADODB.Field
        Public Property ValorMinPedCIF_lprf As UAUADODB.Field
        Public Property DataInicio_lprf As UAUADODB.Field
        Public Property DataTermino_lprf As UAUADODB.Field
        Public Property Contato_lprf As UAUADODB.Field
        Public Property FoneContato_lprf As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Factory for the command parameters of each column. Each name is the column name with a
    ''' leading "@", and each type and size matches the column's typed property.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read builds a new parameter object, so commands never share one. The name
        ''' without "@" must equal the column name, because the INSERT builds its column list
        ''' from it.
        ''' </summary>
        Public Shared ReadOnly Property NumLista_lprf() As UAUADODB.Parameter
            Get
                ' Fixed-size types are created with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumLista_lprf", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodForn_lprf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_lprf", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Email_lprf() As UAUADODB.Parameter
            Get
                ' The length given here limits the value sent: 400 characters for Email_lprf,
                ' 8 for UsrAlt_lprf, 100 for Contato_lprf and 11 for FoneContato_lprf.
                Return UAUADODBUtil.CriaADODBAParameter("@Email_lprf", SqlDbType.VarChar, 400)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_lprf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_lprf", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_lprf() As UAUADODB.Parameter
            Get
                ' The three date columns use SqlDbType.DateTime with size 0, as the integer
                ' columns do.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_lprf", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Status_lprf() As UAUADODB.Parameter
            Get
                ' Created as TinyInt, the SQL type that matches the Byte property Status_lprf.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_lprf", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValorMinPedFOB_lprf() As UAUADODB.Parameter
            Get
                ' The FOB and CIF minimums use the ADO type enumeration with extra arguments
                ' 18 and 6, unlike the other parameters, which use SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMinPedFOB_lprf", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorMinPedCIF_lprf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMinPedCIF_lprf", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicio_lprf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_lprf", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataTermino_lprf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_lprf", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Contato_lprf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contato_lprf", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property FoneContato_lprf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FoneContato_lprf", SqlDbType.VarChar, 11)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Constant names used by GetField, IsColumnNull, SetColumnNull, GetPrimaryKeyFields and
        ''' the join tear-off keys. The join lookup relies on each constant equalling the name the
        ''' join condition is stored under.
        ''' </summary>
        Public Const NumLista_lprf As String = "NumLista_lprf"
        Public Const CodForn_lprf As String = "CodForn_lprf"
        Public Const Email_lprf As String = "Email_lprf"
        Public Const UsrAlt_lprf As String = "UsrAlt_lprf"
        Public Const DataAlt_lprf As String = "DataAlt_lprf"
        Public Const Status_lprf As String = "Status_lprf"
        Public Const ValorMinPedFOB_lprf As String = "ValorMinPedFOB_lprf"
        Public Const ValorMinPedCIF_lprf As String = "ValorMinPedCIF_lprf"
        Public Const DataInicio_lprf As String = "DataInicio_lprf"
        Public Const DataTermino_lprf As String = "DataTermino_lprf"
        Public Const Contato_lprf As String = "Contato_lprf"
        Public Const FoneContato_lprf As String = "FoneContato_lprf"

    End Class

    ''' <summary>
    ''' Exposes the column names as instance properties, which COM interop can expose, unlike
    ''' the Const fields of ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class ListaPrecoReferFornColumnNames

        ''' <summary>
        ''' Each property returns the same literal as the constant of the same name in ColumnNames,
        ''' so both classes must be changed together.
        ''' </summary>
        Public ReadOnly Property NumLista_lprf() As String
            Get
                Return "NumLista_lprf"
            End Get
        End Property
        Public ReadOnly Property CodForn_lprf() As String
            Get
                Return "CodForn_lprf"
            End Get
        End Property
        Public ReadOnly Property Email_lprf() As String
            Get
                Return "Email_lprf"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_lprf() As String
            Get
                Return "UsrAlt_lprf"
            End Get
        End Property
        Public ReadOnly Property DataAlt_lprf() As String
            Get
                Return "DataAlt_lprf"
            End Get
        End Property
        Public ReadOnly Property Status_lprf() As String
            Get
                Return "Status_lprf"
            End Get
        End Property
        Public ReadOnly Property ValorMinPedFOB_lprf() As String
            Get
                Return "ValorMinPedFOB_lprf"
            End Get
        End Property
        Public ReadOnly Property ValorMinPedCIF_lprf() As String
            Get
                Return "ValorMinPedCIF_lprf"
            End Get
        End Property
        Public ReadOnly Property DataInicio_lprf() As String
            Get
                Return "DataInicio_lprf"
            End Get
        End Property
        Public ReadOnly Property DataTermino_lprf() As String
            Get
                Return "DataTermino_lprf"
            End Get
        End Property
        Public ReadOnly Property Contato_lprf() As String
            Get
                Return "Contato_lprf"
            End Get
        End Property
        Public ReadOnly Property FoneContato_lprf() As String
            Get
                Return "FoneContato_lprf"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Backing field for ColumnNamesCOM, Nothing until the first call.
    ''' </summary>
    Private _columnNamesCOM As ListaPrecoReferFornColumnNames
    ''' <summary>
    ''' Created once per entity and reused on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As ListaPrecoReferFornColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ListaPrecoReferFornColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#End Region

    ''' <summary>
    ''' One MyFields per entity instance, so field slots are never shared between entities.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Delegates straight to the base AddNew. The overload that takes an info object adds
    ''' validation and an upsert lookup on top of this.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The table name is used without square brackets here, unlike in LoadByPrimaryKey,
    ''' GetInsertCommand and GetDeleteCommand. The result is the Boolean returned by LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim ld As System.Collections.Specialized.ListDictionary = Nothing

        ' Loads every row of the table with no parameters, so ld stays Nothing.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, ld, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The argument order is supplier code first, then list number, the same order the key
    ''' parameters are added below.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodForn_lprf As Integer, ByVal NumLista_lprf As Integer) As Boolean

        ' Maps each new key parameter object to its value. The same dictionary is passed to
        ' CriaDeclaracaoParametros for the declaration text and to LoadFromSql for binding.
        Dim parms As New System.Collections.Specialized.ListDictionary()
        Dim w As String = ""
        parms.Add(Parameters.CodForn_lprf, CodForn_lprf)
        parms.Add(Parameters.NumLista_lprf, NumLista_lprf)

        ' CriaDeclaracaoParametros builds its text from parms, so the SELECT is appended after
        ' it. The keys go in as CodForn_lprf, then NumLista_lprf, the same order
        ' GetPrimaryKeyFields and GetDeleteCommand use.
        Dim cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' The WHERE text is appended while w is still empty, and the primary-key condition is
        ' added only in the final LoadFromSql call. The SQL text is therefore the parameter
        ' declarations, then "SELECT ... WHERE ", then the key condition. Assigning w earlier
        ' would put the condition in twice.
        cmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + w
        ' GetWherePrimaryKey builds the key condition in the base class, which relies on
        ' GetPrimaryKeyFields for the column order.
        w = MyBase.GetWherePrimaryKey()

        ' The command text is the parameter declarations, the SELECT with its WHERE keyword, and
        ' the base key condition, all run as plain text with parms bound.
        Return MyBase.LoadFromSql(cmd + w, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Builds an INSERT that names every column of the table, not only the ones that were set.
    ''' Columns left null in the row still appear in the list and receive whatever value is bound to
    ''' their placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' INSERT INTO Tabela (campo1, campo2, ..., campon) VALUES (valor1, valor2, ..., valorn)
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim strFields As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends all twelve column parameters to cmd in the order CreateParameters sets; the loop
        ' below reads them back in that order.
        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        ' Column names come from the parameter names with "@" removed. A parameter added to
        ' CreateParameters must therefore be named exactly after its column, or the INSERT
        ' names a column that does not exist.
        For Each p In cmd.Parameters

            strFields.Append("[")
            strFields.Append(p.Name.Replace("@", ""))
            strFields.Append("],")

            ' The "?" placeholders are positional. Columns and values stay aligned only
            ' because both lists come from this one pass over cmd.Parameters.
            strValues.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the twelve
        ' parameters from CreateParameters this gives twelve bracketed names and "?,?,...,?"
        ' with twelve marks. The lists are never empty here, so the length is never below one.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
            strFields.ToString(0, strFields.Length - 1), _
            strValues.ToString(0, strValues.Length - 1))

        ' The command has parameters and text but no connection here; it is returned for the base
        ' class to bind and run.
        Return cmd

    End Function

    ''' <summary>
    ''' Parameters and column order come from the same CreateParameters as the insert, so the bound
    ''' values follow one sequence in both commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' generica : UPDATE tabela SET nmcampo01 = ?, nmcampo02 = ?, .... WHERE nmcampo01 = ?

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The base builds the SET list and the key condition from the same twelve parameters
        ' that CreateParameters appends, so every column is written on each update.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' Only the two key parameters are appended here; no other column takes part in the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' generica : DELETE FROM tabela WHERE nmcampo01 = ?
        ' gera um import com os param para pegar as pks
        Dim strFields As StringBuilder = New StringBuilder()

        ' Plain text command, like the insert and update commands.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The two key parameters are appended in the same order that GetPrimaryKeyFields lists
        ' the key columns.
        cmd.Parameters.Append(Parameters.CodForn_lprf)
        cmd.Parameters.Append(Parameters.NumLista_lprf)


        ' The declaration text is built from the parameters already on cmd, so both key
        ' parameters must be appended before this call.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE follows the parameter declarations in the same command text, so the
        ' declarations must be created before the DELETE is appended. The table name is bracketed
        ' and the key condition comes from the base class.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order here sets the column order of the INSERT and the parameter order handed to
    ''' GetSQLUpdate. Values bound by position must follow the same sequence.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Twelve parameters, one per column, starting with the two key columns. NumLista_lprf
        ' comes first here, while the key lists elsewhere start with CodForn_lprf.
        cmd.Parameters.Append(Parameters.NumLista_lprf)
        cmd.Parameters.Append(Parameters.CodForn_lprf)
        cmd.Parameters.Append(Parameters.Email_lprf)
        cmd.Parameters.Append(Parameters.UsrAlt_lprf)
        cmd.Parameters.Append(Parameters.DataAlt_lprf)
        cmd.Parameters.Append(Parameters.Status_lprf)
        cmd.Parameters.Append(Parameters.ValorMinPedFOB_lprf)
        cmd.Parameters.Append(Parameters.ValorMinPedCIF_lprf)
        cmd.Parameters.Append(Parameters.DataInicio_lprf)
        cmd.Parameters.Append(Parameters.DataTermino_lprf)
        cmd.Parameters.Append(Parameters.Contato_lprf)
        cmd.Parameters.Append(Parameters.FoneContato_lprf)
    End Sub

    ''' <summary>
    ''' The key is composite: a row is identified by supplier and list number together, never by
    ''' list number alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Order matters: CodForn_lprf first, then NumLista_lprf, matching LoadByPrimaryKey and
        ' GetDeleteCommand.
        Return New String() {ColumnNames.CodForn_lprf, ColumnNames.NumLista_lprf}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. For example,
    ''' Index = 2 rewinds and calls MoveNext twice, landing on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index equal to or past RowCount steps over every row and leaves the cursor on
        ' the last row. For example, with RowCount = 3, MoveNext runs twice.
        If Index >= MyBase.RowCount Then
            ' Covers an empty result too: with RowCount = 0 and Index = 0 the method only rewinds,
            ' because the loop runs from 0 to -2 and never calls MoveNext.
            MyBase.Rewind()

            Dim i As Integer = 0
            For i = 0 To MyBase.RowCount - 2

                MyBase.MoveNext()

            Next

            Return

        ElseIf Index <= 0 Then

            ' Negative indexes are treated like 0 and leave the cursor on the first row.
            MyBase.Rewind()

            Return

        End If


        ' Every call starts from the first row, so reaching row n costs n moves regardless of
        ' where the cursor was.
        MyBase.Rewind()

        Dim j As Integer = 0
        ' Index - 1 is the last loop value, so the cursor moves exactly Index times. For example,
        ' Index = 1 moves once, from the first to the second row.
        For j = 0 To Index - 1

            MyBase.MoveNext()

        Next

    End Sub

    ''' <summary>
    ''' A single JoinsProxy per entity. It is created lazily and handed to the query with SetJoins
    ''' on first access, and later reads return the same proxy the query holds.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The proxy is handed to the query only once, on first creation. Later reads
            ' return the same list the query already holds.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Joins; Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "JoinClauses"

    ''' <summary>
    ''' Adds an indexer by joined alias on top of ListJoinsParameter, so callers get a typed
    ''' JoinClause for this table's columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                ' Returns Nothing when no join has been registered under JoinedAlias.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is built on every lookup, so its cached _J
                    ' fields last only as long as the caller keeps the wrapper. Duplicates are
                    ' still avoided because the tear-off checks JoinConditions.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                ' The alias was not found, so no wrapper is built.
                Return Nothing
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter and exposes this table's columns as join conditions. A tear-off is
    ''' used for the lookup-or-add logic, and cached fields are kept per wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter whose JoinConditions collection the properties below read and
            ''' extend.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumLista_lprf() As JoinCondition
                Get
                    ' Unlike the WHERE tear-off, this looks up an existing condition for the
                    ' column first. Repeated reads never add a second join condition for the
                    ' same column name.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLista_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumLista_lprf)
                    End If

                    ' The column name doubles as the key in JoinConditions, which lets the
                    ' ContainsKey check above find this condition on later reads. The last
                    ' argument names this table for the condition.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumLista_lprf, Parameters.NumLista_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodForn_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodForn_lprf, Parameters.CodForn_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Email_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.Email_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Email_lprf, Parameters.Email_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrAlt_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_lprf, Parameters.UsrAlt_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataAlt_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAlt_lprf, Parameters.DataAlt_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.Status_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Status_lprf, Parameters.Status_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinPedFOB_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorMinPedFOB_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.ValorMinPedFOB_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.ValorMinPedFOB_lprf, Parameters.ValorMinPedFOB_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMinPedCIF_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorMinPedCIF_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.ValorMinPedCIF_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.ValorMinPedCIF_lprf, Parameters.ValorMinPedCIF_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataInicio_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataInicio_lprf, Parameters.DataInicio_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataTermino_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataTermino_lprf, Parameters.DataTermino_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contato_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contato_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.Contato_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Contato_lprf, Parameters.Contato_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FoneContato_lprf() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.FoneContato_lprf) Then
                        Return Me._clause.JoinConditions(ColumnNames.FoneContato_lprf)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.FoneContato_lprf, Parameters.FoneContato_lprf, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferForn")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter handed in by JoinClause, shared with that wrapper.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' The wrapper keeps the JoinParameter itself, not a copy, so conditions added through any
        ''' wrapper of the same alias land in one collection.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built over the same JoinParameter as this wrapper, so both
                    ' read and write one set of conditions.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Adds a column of the joined table to the result set of the query.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column added through AddResultColumn for this joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every join condition of this joined table, including any returned earlier
        ''' through TearOff. The cached _J fields of this wrapper are also set back to
        ''' Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The shared collection is cleared first. A wrapper whose cached fields were not reset
            ' could still hand back conditions that are no longer in the collection, so the fields
            ' are cleared in the same step.
            Me._joinparameter.JoinConditions.Clear()
            Me._NumLista_lprf_J = Nothing
            Me._CodForn_lprf_J = Nothing
            Me._Email_lprf_J = Nothing
            Me._UsrAlt_lprf_J = Nothing
            Me._DataAlt_lprf_J = Nothing
            Me._Status_lprf_J = Nothing
            Me._ValorMinPedFOB_lprf_J = Nothing
            Me._ValorMinPedCIF_lprf_J = Nothing
            Me._DataInicio_lprf_J = Nothing
            Me._DataTermino_lprf_J = Nothing
            Me._Contato_lprf_J = Nothing
            Me._FoneContato_lprf_J = Nothing
        End Sub

        ''' <summary>
        ''' Joins a column of another joined table, or of a bare column name, to this joined table.
        ''' The key built below decides whether a second call adds a new condition or returns the
        ''' existing one.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' The condition key is the bare column name when no source clause is given.
            ' Otherwise it is qualified with the source alias. For example, alias F and
            ' parameter @CodForn_lprf give "[F].[CodForn_lprf]".
            Dim fromAlias As String
            If FromJoinClause Is Nothing Then
                fromAlias = ColumnParameter.Name.Replace("@", "")
            Else
                fromAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim join As JoinCondition

            ' If a condition under the same key already exists, that existing condition is
            ' returned and nothing is added.
            If Me._joinparameter.JoinConditions.ContainsKey(fromAlias) = True Then
                join = Me._joinparameter.JoinConditions(fromAlias)
            Else
                ' Unlike the per-column tear-off properties, this condition passes Nothing as the
                ' last argument instead of this table's name.
                join = New JoinCondition(fromAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' The first read gets the condition from the tear-off, which looks it up or adds it, and
        ''' caches it in this wrapper. Later reads return the cached object without checking the
        ''' collection again.
        ''' </summary>
        Public ReadOnly Property NumLista_lprf() As JoinCondition
            Get
                If _NumLista_lprf_J IsNot Nothing Then
                    Return _NumLista_lprf_J
                End If

                _NumLista_lprf_J = TearOff.NumLista_lprf
                Return _NumLista_lprf_J
            End Get
        End Property

        Public ReadOnly Property CodForn_lprf() As JoinCondition
            Get
                If _CodForn_lprf_J IsNot Nothing Then
                    Return _CodForn_lprf_J
                End If

                _CodForn_lprf_J = TearOff.CodForn_lprf
                Return _CodForn_lprf_J
            End Get
        End Property

        Public ReadOnly Property Email_lprf() As JoinCondition
            Get
                If _Email_lprf_J IsNot Nothing Then
                    Return _Email_lprf_J
                End If

                _Email_lprf_J = TearOff.Email_lprf
                Return _Email_lprf_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_lprf() As JoinCondition
            Get
                If _UsrAlt_lprf_J IsNot Nothing Then
                    Return _UsrAlt_lprf_J
                End If

                _UsrAlt_lprf_J = TearOff.UsrAlt_lprf
                Return _UsrAlt_lprf_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_lprf() As JoinCondition
            Get
                If _DataAlt_lprf_J IsNot Nothing Then
                    Return _DataAlt_lprf_J
                End If

                _DataAlt_lprf_J = TearOff.DataAlt_lprf
                Return _DataAlt_lprf_J
            End Get
        End Property

        Public ReadOnly Property Status_lprf() As JoinCondition
            Get
                If _Status_lprf_J IsNot Nothing Then
                    Return _Status_lprf_J
                End If

                _Status_lprf_J = TearOff.Status_lprf
                Return _Status_lprf_J
            End Get
        End Property

        Public ReadOnly Property ValorMinPedFOB_lprf() As JoinCondition
            Get
                If _ValorMinPedFOB_lprf_J IsNot Nothing Then
                    Return _ValorMinPedFOB_lprf_J
                End If

                _ValorMinPedFOB_lprf_J = TearOff.ValorMinPedFOB_lprf
                Return _ValorMinPedFOB_lprf_J
            End Get
        End Property

        Public ReadOnly Property ValorMinPedCIF_lprf() As JoinCondition
            Get
                If _ValorMinPedCIF_lprf_J IsNot Nothing Then
                    Return _ValorMinPedCIF_lprf_J
                End If

                _ValorMinPedCIF_lprf_J = TearOff.ValorMinPedCIF_lprf
                Return _ValorMinPedCIF_lprf_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_lprf() As JoinCondition
            Get
                If _DataInicio_lprf_J IsNot Nothing Then
                    Return _DataInicio_lprf_J
                End If

                _DataInicio_lprf_J = TearOff.DataInicio_lprf
                Return _DataInicio_lprf_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_lprf() As JoinCondition
            Get
                If _DataTermino_lprf_J IsNot Nothing Then
                    Return _DataTermino_lprf_J
                End If

                _DataTermino_lprf_J = TearOff.DataTermino_lprf
                Return _DataTermino_lprf_J
            End Get
        End Property

        Public ReadOnly Property Contato_lprf() As JoinCondition
            Get
                If _Contato_lprf_J IsNot Nothing Then
                    Return _Contato_lprf_J
                End If

                _Contato_lprf_J = TearOff.Contato_lprf
                Return _Contato_lprf_J
            End Get
        End Property

        Public ReadOnly Property FoneContato_lprf() As JoinCondition
            Get
                If _FoneContato_lprf_J IsNot Nothing Then
                    Return _FoneContato_lprf_J
                End If

                _FoneContato_lprf_J = TearOff.FoneContato_lprf
                Return _FoneContato_lprf_J
            End Get
        End Property


        ''' <summary>
        ''' Per-wrapper caches for the column properties. They are reset only by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _NumLista_lprf_J As JoinCondition = Nothing
        Private _CodForn_lprf_J As JoinCondition = Nothing
        Private _Email_lprf_J As JoinCondition = Nothing
        Private _UsrAlt_lprf_J As JoinCondition = Nothing
        Private _DataAlt_lprf_J As JoinCondition = Nothing
        Private _Status_lprf_J As JoinCondition = Nothing
        Private _ValorMinPedFOB_lprf_J As JoinCondition = Nothing
        Private _ValorMinPedCIF_lprf_J As JoinCondition = Nothing
        Private _DataInicio_lprf_J As JoinCondition = Nothing
        Private _DataTermino_lprf_J As JoinCondition = Nothing
        Private _Contato_lprf_J As JoinCondition = Nothing
        Private _FoneContato_lprf_J As JoinCondition = Nothing


        ''' <summary>
        ''' The JoinParameter shared with the tear-off and with the joins list of the query.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class
#End Region


    ''' <summary>
    ''' Single entry point for validation before AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(ByVal objListaPrecoReferFornInfo As ListaPrecoReferFornInfo)
        ' The try block only rethrows, so any exception from ValidaDadosNotNull reaches the caller
        ' unchanged.
        Try

            Me.ValidaDadosNotNull(objListaPrecoReferFornInfo)

        Catch ex As Exception

            ' Throw without an argument rethrows the same exception and keeps its original
            ' stack trace.
            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodForn_lprf As Int32, ByVal NumLista_lprf As Int32)
    End Sub

    ''' <summary>
    ''' Checks the info for the two audit columns and collects every missing name before throwing,
    ''' so one call reports all missing fields at once.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objListaPrecoReferFornInfo As ListaPrecoReferFornInfo)
        Dim strMensagemErro As String = ""
        Try

            ' Only Nothing is reported here. An empty string is not Nothing in VB and passes
            ' this check.
            If objListaPrecoReferFornInfo.UsrAlt_lprf Is Nothing Then _
            strMensagemErro = strMensagemErro & "UsrAlt_lprf" & ","

            If objListaPrecoReferFornInfo.DataAlt_lprf = "#12:00:00 AM#" Then _
            strMensagemErro = strMensagemErro & "DataAlt_lprf" & ","

            ' Missing fields are collected first and reported in one exception. The list is
            ' comma-separated with a trailing comma, for example "UsrAlt_lprf,".
            If strMensagemErro <> "" Then
                ' The first argument is an empty string; the collected column list is passed as
                ' the second argument.
                Throw New ExceptionValoresInvalidos("", strMensagemErro)
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the loaded rows as an upsert: the row with the same key is
    ''' overwritten if present, otherwise a new row is added. Nothing is sent to the database here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objListaPrecoReferFornInfo As ListaPrecoReferFornInfo)
        Try
            ' Validation runs before any row is added, so invalid input leaves the loaded rows
            ' unchanged.
            Me.ValidaDados(objListaPrecoReferFornInfo)

            ' When rows are loaded, the record with the same key is looked up first. If it is
            ' found, that row is overwritten in place rather than duplicated. A new row is
            ' added only when the search ends at EOF.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, and the EOF test below decides whether the
                ' key was found. When it was, the assignments that follow write into that existing
                ' row.
                MyBase.FindByPrimaryKey(objListaPrecoReferFornInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The keys, UsrAlt_lprf, DataAlt_lprf and Status_lprf are always copied. The other
            ' columns copy the source's null state, so a null column in the info becomes a
            ' null column here instead of a default value.
            NumLista_lprf = objListaPrecoReferFornInfo.NumLista_lprf
            CodForn_lprf = objListaPrecoReferFornInfo.CodForn_lprf
            If objListaPrecoReferFornInfo.IsColumnNull(objListaPrecoReferFornInfo.ColumnNames().Email_lprf) Then
                MyBase.SetColumnNull(objListaPrecoReferFornInfo.ColumnNames().Email_lprf)
            Else
                Email_lprf = objListaPrecoReferFornInfo.Email_lprf
            End If

            ' These three columns are copied without a null check. UsrAlt_lprf and DataAlt_lprf
            ' have already passed ValidaDadosNotNull.
            UsrAlt_lprf = objListaPrecoReferFornInfo.UsrAlt_lprf
            DataAlt_lprf = objListaPrecoReferFornInfo.DataAlt_lprf
            Status_lprf = objListaPrecoReferFornInfo.Status_lprf
            If objListaPrecoReferFornInfo.IsColumnNull(objListaPrecoReferFornInfo.ColumnNames().ValorMinPedFOB_lprf) Then
                MyBase.SetColumnNull(objListaPrecoReferFornInfo.ColumnNames().ValorMinPedFOB_lprf)
            Else
                ValorMinPedFOB_lprf = objListaPrecoReferFornInfo.ValorMinPedFOB_lprf
            End If


            If objListaPrecoReferFornInfo.IsColumnNull(objListaPrecoReferFornInfo.ColumnNames().ValorMinPedCIF_lprf) Then
                MyBase.SetColumnNull(objListaPrecoReferFornInfo.ColumnNames().ValorMinPedCIF_lprf)
            Else
                ValorMinPedCIF_lprf = objListaPrecoReferFornInfo.ValorMinPedCIF_lprf
            End If


            If objListaPrecoReferFornInfo.IsColumnNull(objListaPrecoReferFornInfo.ColumnNames().DataInicio_lprf) Then
                MyBase.SetColumnNull(objListaPrecoReferFornInfo.ColumnNames().DataInicio_lprf)
            Else
                DataInicio_lprf = objListaPrecoReferFornInfo.DataInicio_lprf
            End If


            If objListaPrecoReferFornInfo.IsColumnNull(objListaPrecoReferFornInfo.ColumnNames().DataTermino_lprf) Then
                MyBase.SetColumnNull(objListaPrecoReferFornInfo.ColumnNames().DataTermino_lprf)
            Else
                DataTermino_lprf = objListaPrecoReferFornInfo.DataTermino_lprf
            End If


            If objListaPrecoReferFornInfo.IsColumnNull(objListaPrecoReferFornInfo.ColumnNames().Contato_lprf) Then
                MyBase.SetColumnNull(objListaPrecoReferFornInfo.ColumnNames().Contato_lprf)
            Else
                Contato_lprf = objListaPrecoReferFornInfo.Contato_lprf
            End If


            If objListaPrecoReferFornInfo.IsColumnNull(objListaPrecoReferFornInfo.ColumnNames().FoneContato_lprf) Then
                MyBase.SetColumnNull(objListaPrecoReferFornInfo.ColumnNames().FoneContato_lprf)
            Else
                FoneContato_lprf = objListaPrecoReferFornInfo.FoneContato_lprf
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the whole info object to the base Insert, which runs the command built
    ''' by GetInsertCommand.
    ''' </summary>
    Public Sub Insert(ByVal objListaPrecoReferFornInfo As ListaPrecoReferFornInfo)
        Try
            ' Validation runs before the base Insert, so a failed check never reaches the
            ' database.
            Me.ValidaDados(objListaPrecoReferFornInfo)

            ' The loaded rows of this entity are not touched here; only the base Insert acts on
            ' the info.
            MyBase.Insert(objListaPrecoReferFornInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates the same two columns as Insert, then passes the info to the base Alter, which uses
    ''' the update command from GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(ByVal objListaPrecoReferFornInfo As ListaPrecoReferFornInfo)
        Try
            ' Same validation as Insert, run before the base Alter.
            Me.ValidaDados(objListaPrecoReferFornInfo)

            MyBase.Alter(objListaPrecoReferFornInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Only the two key values are filled in. Everything else in the info is left at its
    ''' default, which is enough to identify the row to delete.
    ''' </summary>
    Public Sub Delete(ByVal CodForn_lprf As Int32, ByVal NumLista_lprf As Int32)
        Try
            Me.ValidaDELETE(CodForn_lprf, NumLista_lprf)

            ' A new info with only the two key values set, enough for the info-based Delete, which
            ' reads nothing else.
            Dim objListaPrecoReferFornInfo As New ListaPrecoReferFornInfo

            objListaPrecoReferFornInfo.CodForn_lprf = CodForn_lprf
            objListaPrecoReferFornInfo.NumLista_lprf = NumLista_lprf

            ' Delegates to the info-based overload, which deletes through the base class and then
            ' syncs the loaded rows.
            Delete(objListaPrecoReferFornInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes by the key in the info, then removes the matching row from the rows already loaded,
    ''' if any, leaving the cursor and filter as they were.
    ''' </summary>
    Public Sub Delete(ByVal objListaPrecoReferFornInfo As ListaPrecoReferFornInfo)
        Dim objListaPrecoReferForn As New ListaPrecoReferForn
        Try
            Me.ValidaDELETE(objListaPrecoReferFornInfo.CodForn_lprf, objListaPrecoReferFornInfo.NumLista_lprf)

            ' The base Delete receives the whole info object. The steps below only keep the
            ' rows already loaded in this entity in step with that delete.
            MyBase.Delete(objListaPrecoReferFornInfo)

            ' With no rows loaded there is nothing to keep in step, so the method stops here.
            If MyBase.RowCount = 0 Then
                Return
            End If

            ' FindByPrimaryKey moves the cursor and may change the filter. The current
            ' position and filter are saved here and restored after the row is removed.
            MyBase.ArmazenarPosicaoEFiltro()

            ' A fresh info carries only the key, so FindByPrimaryKey searches by key alone and not
            ' by other values the caller's info may hold.
            Dim objListaPrecoReferFornInfoPK As New ListaPrecoReferFornInfo
            objListaPrecoReferFornInfoPK.CodForn_lprf = objListaPrecoReferFornInfo.CodForn_lprf
            objListaPrecoReferFornInfoPK.NumLista_lprf = objListaPrecoReferFornInfo.NumLista_lprf

            MyBase.FindByPrimaryKey(objListaPrecoReferFornInfoPK)
            ' If the key is not among the loaded rows, the view is left as it was.
            If Not Me.DefaultView.EOF Then
                ' Only the current row, found by the composite key, is removed from the view.
                ' AcceptChanges is limited to that row, so other pending changes in the view
                ' are left alone.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Runs whether or not the row was found, so the saved position and filter are always
            ' put back once they were stored.
            MyBase.RestaurarPosicaoFiltro()
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The result is never Nothing; an empty view
    ''' gives an info with default values.
    ''' </summary>
    Public Function GetInfoData() As ListaPrecoReferFornInfo
        Dim objListaPrecoReferFornInfo As New ListaPrecoReferFornInfo

        ' With no current row (BOF or EOF), a new info with default values is returned instead
        ' of reading fields.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then Return objListaPrecoReferFornInfo

        ' The key columns are copied without a null check.
        objListaPrecoReferFornInfo.NumLista_lprf = NumLista_lprf
        objListaPrecoReferFornInfo.CodForn_lprf = CodForn_lprf

        ' For a null column the info field is not assigned and keeps its default. Callers
        ' cannot tell a null from a stored default by the value alone.
        If Not MyBase.IsColumnNull(ColumnNames.Email_lprf) Then
            objListaPrecoReferFornInfo.Email_lprf = Email_lprf
        End If

        ' The audit columns and Status_lprf are copied without a null check, mirroring the fields
        ' AddNew copies unconditionally.
        objListaPrecoReferFornInfo.UsrAlt_lprf = UsrAlt_lprf
        objListaPrecoReferFornInfo.DataAlt_lprf = DataAlt_lprf
        objListaPrecoReferFornInfo.Status_lprf = Status_lprf

        If Not MyBase.IsColumnNull(ColumnNames.ValorMinPedFOB_lprf) Then
            objListaPrecoReferFornInfo.ValorMinPedFOB_lprf = ValorMinPedFOB_lprf
        End If


        If Not MyBase.IsColumnNull(ColumnNames.ValorMinPedCIF_lprf) Then
            objListaPrecoReferFornInfo.ValorMinPedCIF_lprf = ValorMinPedCIF_lprf
        End If


        If Not MyBase.IsColumnNull(ColumnNames.DataInicio_lprf) Then
            objListaPrecoReferFornInfo.DataInicio_lprf = DataInicio_lprf
        End If


        If Not MyBase.IsColumnNull(ColumnNames.DataTermino_lprf) Then
            objListaPrecoReferFornInfo.DataTermino_lprf = DataTermino_lprf
        End If


        If Not MyBase.IsColumnNull(ColumnNames.Contato_lprf) Then
            objListaPrecoReferFornInfo.Contato_lprf = Contato_lprf
        End If


        If Not MyBase.IsColumnNull(ColumnNames.FoneContato_lprf) Then
            objListaPrecoReferFornInfo.FoneContato_lprf = FoneContato_lprf
        End If


        ' The caller receives a new object each time; changing it does not change the loaded row
        ' until it is passed back to AddNew, Insert or Alter.
        Return objListaPrecoReferFornInfo

    End Function

End Class
