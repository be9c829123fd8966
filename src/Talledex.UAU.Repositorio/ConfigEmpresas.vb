' Builds query conditions and aggregates for the ConfigEmpresas entity, and exposes its five
' columns as typed and string properties over the SqlClientEntity row accessors. Where and
' Aggregate each lazily create one clause bound to this entity. Reading a column on a clause
' creates a WhereParameter or AggregateParameter and registers it on the entity's shared Query, so
' the act of reading is what adds a condition. Typed properties read and write the current row
' through base Get/Set methods keyed by the ColumnNames constants. The s_ properties map an empty
' string to a database null in both directions. Calling a Reset method discards both the cached
' parameters and the ones registered on the Query.
#Region "Using directives"
Imports System
Imports System.Data
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
#End Region
#Region "ConfigEmpresas "
''' <summary>
''' Representa a tabela ConfigEmpresas.
''' O esquema da tabela é dado a seguir:
''' <pre>
'''  [ CodEmp_cfg smallint, Not Null ]
''' [ Tipo_cfg tinyint, Not Null ]
''' [ CodTipo_cfg smallint, Not Null ]
''' [ Configuracao_cfg varchar(50), Not Null ]
''' [ Valor_cfg varchar(3000), Null ]
''' </pre>
''' </summary>
Partial Public MustInherit Class _ConfigEmpresas
	Inherits SqlClientEntity

#Region "Where Clause"
        ''' <summary>
        ''' Hidden from COM. There is one instance per entity, created by the Where property. Every
        ''' condition it produces is registered on the owning entity's Query, so apart from the
        ''' cached first parameter per column the clause holds no conditions of its own.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class WhereClause

            Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub

            ''' <summary>
            ''' Created on first use and then reused, so every column property shares this tear-off
            ''' and, through it, the same entity.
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
            ''' Each property here builds a fresh WhereParameter and registers it, with no caching.
            ''' Reading CodEmp_cfg twice therefore adds two separate conditions on that column,
            ''' which is how one column can carry more than one condition.
            ''' </summary>
            <System.Runtime.InteropServices.ComVisible(False)> _
            Public Class TearOffWhereParameter

                Public Sub New(ByVal clause As WhereClause)
                    Me._clause = clause
                End Sub

                Public ReadOnly Property CodEmp_cfg() As WhereParameter
                    Get
                        ' Pairs the column name constant with a new smallint Parameter from
                        ' Parameters.CodEmp_cfg, then registers it under QuerySource so the Query
                        ' knows which table the column belongs to.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_cfg, Parameters.CodEmp_cfg)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Tipo_cfg() As WhereParameter
                    Get
                        ' Tipo_cfg gets a tinyint Parameter; registration is the same as for
                        ' CodEmp_cfg.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cfg, Parameters.Tipo_cfg)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodTipo_cfg() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipo_cfg, Parameters.CodTipo_cfg)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Configuracao_cfg() As WhereParameter
                    Get
                        ' The Configuracao_cfg Parameter is varchar sized 50, matching the column;
                        ' Valor_cfg below is sized 3000.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Valor_cfg() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Private _clause as WhereClause
            End Class
#End Region	

            ''' <summary>
            ''' Caches the first tear-off parameter for the column. Repeated reads of
            ''' Where.CodEmp_cfg return and configure that same registered condition instead of
            ''' adding new ones.
            ''' </summary>
            Public ReadOnly Property CodEmp_cfg() As WhereParameter 
                Get
                    If _CodEmp_cfg_W Is Nothing Then
                        _CodEmp_cfg_W = TearOff.CodEmp_cfg
                    End If
                    Return _CodEmp_cfg_W
                End Get
            End Property

            Public ReadOnly Property Tipo_cfg() As WhereParameter 
                Get
                    If _Tipo_cfg_W Is Nothing Then
                        _Tipo_cfg_W = TearOff.Tipo_cfg
                    End If
                    Return _Tipo_cfg_W
                End Get
            End Property

            Public ReadOnly Property CodTipo_cfg() As WhereParameter 
                Get
                    If _CodTipo_cfg_W Is Nothing Then
                        _CodTipo_cfg_W = TearOff.CodTipo_cfg
                    End If
                    Return _CodTipo_cfg_W
                End Get
            End Property

            Public ReadOnly Property Configuracao_cfg() As WhereParameter 
                Get
                    If _Configuracao_cfg_W Is Nothing Then
                        _Configuracao_cfg_W = TearOff.Configuracao_cfg
                    End If
                    Return _Configuracao_cfg_W
                End Get
            End Property

            Public ReadOnly Property Valor_cfg() As WhereParameter 
                Get
                    If _Valor_cfg_W Is Nothing Then
                        _Valor_cfg_W = TearOff.Valor_cfg
                    End If
                    Return _Valor_cfg_W
                End Get
            End Property

            ''' <summary>
            ''' Caches for the column properties above. Nothing means no condition has been created
            ''' through the cached path since construction or since the last WhereClauseReset.
            ''' </summary>
            Private _CodEmp_cfg_W As WhereParameter = Nothing
            Private _Tipo_cfg_W As WhereParameter = Nothing
            Private _CodTipo_cfg_W As WhereParameter = Nothing
            Private _Configuracao_cfg_W As WhereParameter = Nothing
            Private _Valor_cfg_W As WhereParameter = Nothing


            ''' <summary>
            ''' The caches are cleared as well as the Query. If only the Query were flushed, the
            ''' caches would still hand back parameters that are no longer in it, and later reads
            ''' would register nothing.
            ''' </summary>
            Public Sub WhereClauseReset()

            _CodEmp_cfg_W = Nothing
            _Tipo_cfg_W = Nothing
            _CodTipo_cfg_W = Nothing
            _Configuracao_cfg_W = Nothing
            _Valor_cfg_W = Nothing
                ' Empties the Query's where list, which also drops any conditions added directly
                ' through TearOff.
                Me._entity.Query.FlushWhereParameters()

            End Sub
	
            ''' <summary>
            ''' The entity whose Query receives every parameter; it is set once, in the constructor.
            ''' </summary>
            Private _entity As BusinessEntity
            Private _tearOff As TearOffWhereParameter
		End Class
#End Region	

#Region "Aggregate Clause"
        ''' <summary>
        ''' Same pattern as WhereClause, but for aggregate expressions. Parameters go to the
        ''' entity's Query through AddAggregateParameter, which, unlike the where case, is not given
        ''' the QuerySource.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class AggregateClause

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

#Region "TearOff's"
            ''' <summary>
            ''' Every read adds another AggregateParameter for the column, so two reads yield two
            ''' aggregates.
            ''' </summary>
            <System.Runtime.InteropServices.ComVisible(False)> _
            Public Class TearOffAggregateParameter

                Public Sub New(ByVal clause As AggregateClause)
                    Me._clause = clause
                End Sub

                Public ReadOnly Property CodEmp_cfg() As AggregateParameter
                    Get
                        Dim agregado As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_cfg, Parameters.CodEmp_cfg)
                        Me._clause._entity.Query.AddAggregateParameter(agregado)
                        Return agregado
                    End Get
                End Property

                Public ReadOnly Property Tipo_cfg() As AggregateParameter
                    Get
                        Dim agregado As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cfg, Parameters.Tipo_cfg)
                        Me._clause._entity.Query.AddAggregateParameter(agregado)
                        Return agregado
                    End Get
                End Property

                Public ReadOnly Property CodTipo_cfg() As AggregateParameter
                    Get
                        Dim agregado As AggregateParameter = New AggregateParameter(ColumnNames.CodTipo_cfg, Parameters.CodTipo_cfg)
                        Me._clause._entity.Query.AddAggregateParameter(agregado)
                        Return agregado
                    End Get
                End Property

                Public ReadOnly Property Configuracao_cfg() As AggregateParameter
                    Get
                        Dim agregado As AggregateParameter = New AggregateParameter(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg)
                        Me._clause._entity.Query.AddAggregateParameter(agregado)
                        Return agregado
                    End Get
                End Property

                Public ReadOnly Property Valor_cfg() As AggregateParameter
                    Get
                        Dim agregado As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg)
                        Me._clause._entity.Query.AddAggregateParameter(agregado)
                        Return agregado
                    End Get
                End Property

                Private _clause As AggregateClause
            End Class
#End Region
			
            ''' <summary>
            ''' The first read creates and registers the aggregate through the tear-off. Later reads
            ''' return that same aggregate until AggregateClauseReset.
            ''' </summary>
            Public ReadOnly Property CodEmp_cfg() As AggregateParameter 
                Get
                    If _CodEmp_cfg_W Is Nothing Then
                        _CodEmp_cfg_W = TearOff.CodEmp_cfg
                    End If
                    Return _CodEmp_cfg_W
                End Get
            End Property

            Public ReadOnly Property Tipo_cfg() As AggregateParameter 
                Get
                    If _Tipo_cfg_W Is Nothing Then
                        _Tipo_cfg_W = TearOff.Tipo_cfg
                    End If
                    Return _Tipo_cfg_W
                End Get
            End Property

            Public ReadOnly Property CodTipo_cfg() As AggregateParameter 
                Get
                    If _CodTipo_cfg_W Is Nothing Then
                        _CodTipo_cfg_W = TearOff.CodTipo_cfg
                    End If
                    Return _CodTipo_cfg_W
                End Get
            End Property

            Public ReadOnly Property Configuracao_cfg() As AggregateParameter 
                Get
                    If _Configuracao_cfg_W Is Nothing Then
                        _Configuracao_cfg_W = TearOff.Configuracao_cfg
                    End If
                    Return _Configuracao_cfg_W
                End Get
            End Property

            Public ReadOnly Property Valor_cfg() As AggregateParameter 
                Get
                    If _Valor_cfg_W Is Nothing Then
                        _Valor_cfg_W = TearOff.Valor_cfg
                    End If
                    Return _Valor_cfg_W
                End Get
            End Property

            Private _CodEmp_cfg_W As AggregateParameter = Nothing
            Private _Tipo_cfg_W As AggregateParameter = Nothing
            Private _CodTipo_cfg_W As AggregateParameter = Nothing
            Private _Configuracao_cfg_W As AggregateParameter = Nothing
            Private _Valor_cfg_W As AggregateParameter = Nothing

            ''' <summary>
            ''' Same order as WhereClauseReset: caches first, then FlushAggregateParameters, so the
            ''' next column read registers a fresh aggregate.
            ''' </summary>
            Public Sub AggregateClauseReset()

            _CodEmp_cfg_W = Nothing
            _Tipo_cfg_W = Nothing
            _CodTipo_cfg_W = Nothing
            _Configuracao_cfg_W = Nothing
            _Valor_cfg_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

            End Sub
	
            ''' <summary>
            ''' The entity whose Query receives every aggregate; it is set once, in the constructor.
            ''' </summary>
            Private _entity As BusinessEntity
            Private _tearOff As TearOffAggregateParameter
		End Class
#End Region	

#Region "ConfigEmpresasColumnNames COM"
''' <summary>
''' Veja ConfigEmpresasColumnNames em Columns inner classe.
''' <p/>
''' Use por clientes que para fazer o Bind Com são
''' obrigados a fornecer o nome das propriedades como string
''' e portanto temos que garantir que não ocorra erro de
''' digitação.
''' </summary>
<ComClass()> _
Public Class ConfigEmpresasColumnNames

	''' <summary>
	''' The returned text matches the ColumnNames constants one for one; a renamed column has to
	''' change in both places.
	''' </summary>
	Public ReadOnly Property CodEmp_cfg() As String
		Get
			Return "CodEmp_cfg"
		End Get
	End Property

	Public ReadOnly Property Tipo_cfg() As String
		Get
			Return "Tipo_cfg"
		End Get
	End Property

	Public ReadOnly Property CodTipo_cfg() As String
		Get
			Return "CodTipo_cfg"
		End Get
	End Property

	Public ReadOnly Property Configuracao_cfg() As String
		Get
			Return "Configuracao_cfg"
		End Get
	End Property

	Public ReadOnly Property Valor_cfg() As String
		Get
			Return "Valor_cfg"
		End Get
	End Property
End Class

    ''' <summary>
    ''' Creates the COM name holder on the first call and returns the same instance from js
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigEmpresasColumnNames
        If js Is Nothing Then
            js = New ConfigEmpresasColumnNames()
        End If
        Return js
    End Function

    Private js As ConfigEmpresasColumnNames
#End Region	

#Region "ConfigEmpresas Properties"
    ''' <summary>
    ''' Reads and writes the current row's value through SqlClientEntity, keyed by the column name
    ''' constant; smallint maps to Short.
    ''' </summary>
    Public Overridable Property CodEmp_cfg As Short
        Get
            Return MyBase.GetShort(ColumnNames.CodEmp_cfg)
        End Get
        Set
            MyBase.SetShort(ColumnNames.CodEmp_cfg, Value)
        End Set
    End Property
	
    ''' <summary>
    ''' tinyint maps to Byte, so the value range is 0 to 255.
    ''' </summary>
    Public Overridable Property Tipo_cfg As Byte
        Get
            Return MyBase.GetByte(ColumnNames.Tipo_cfg)
        End Get
        Set
            MyBase.SetByte(ColumnNames.Tipo_cfg, Value)
        End Set
    End Property
	
    Public Overridable Property CodTipo_cfg As Short
        Get
            Return MyBase.GetShort(ColumnNames.CodTipo_cfg)
        End Get
        Set
            MyBase.SetShort(ColumnNames.CodTipo_cfg, Value)
        End Set
    End Property
	
    ''' <summary>
    ''' Backed by a varchar(50) column; this property does no length check of its own.
    ''' </summary>
    Public Overridable Property Configuracao_cfg As String
        Get
            Return MyBase.GetString(ColumnNames.Configuracao_cfg)
        End Get
        Set
            MyBase.SetString(ColumnNames.Configuracao_cfg, Value)
        End Set
    End Property
	
    ''' <summary>
    ''' Valor_cfg is the one nullable column. GetInfoData and AddNew test IsColumnNull instead of
    ''' reading or writing it unconditionally.
    ''' </summary>
    Public Overridable Property Valor_cfg As String
        Get
            Return MyBase.GetString(ColumnNames.Valor_cfg)
        End Get
        Set
            MyBase.SetString(ColumnNames.Valor_cfg, Value)
        End Set
    End Property
	


#End Region	

#Region "ConfigEmpresas Properties - Enumerable"
    ''' <summary>
    ''' String view of the column: a null column reads as String.Empty, otherwise the base formats
    ''' the Short as text.
    ''' </summary>
    Public Overridable Property s_CodEmp_cfg As String
        Get
            If Me.IsColumnNull(ColumnNames.CodEmp_cfg) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(ColumnNames.CodEmp_cfg)
            End If
        End Get
        Set
             ' VB's = treats Nothing as an empty string, so assigning Nothing or "" stores a
             ' database null. Any other text is converted by SetShortAsString and written through
             ' the Overridable CodEmp_cfg property, so an override of that property also sees the
             ' write.
             If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodEmp_cfg)
            Else
                Me.CodEmp_cfg = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Tipo_cfg As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_cfg) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(ColumnNames.Tipo_cfg)
            End If
        End Get
        Set
             ' Same mapping for the Byte column: "" or Nothing becomes null, and other text goes
             ' through SetByteAsString into Tipo_cfg.
             If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_cfg)
            Else
                Me.Tipo_cfg = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_CodTipo_cfg As String
        Get
            If Me.IsColumnNull(ColumnNames.CodTipo_cfg) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(ColumnNames.CodTipo_cfg)
            End If
        End Get
        Set
             If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodTipo_cfg)
            Else
                Me.CodTipo_cfg = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Configuracao_cfg As String
        Get
            If Me.IsColumnNull(ColumnNames.Configuracao_cfg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.Configuracao_cfg)
            End If
        End Get
        Set
             ' As with the numeric columns, "" or Nothing stores a database null here, and any
             ' other text passes through SetStringAsString into Configuracao_cfg.
             If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Configuracao_cfg)
            Else
                Me.Configuracao_cfg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_Valor_cfg As String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_cfg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.Valor_cfg)
            End If
        End Get
        Set
             ' For Valor_cfg, the nullable column, assigning "" is the way to clear the value to
             ' null through the string view.
             If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Valor_cfg)
            Else
                Me.Valor_cfg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	


#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity and bound to Me, so conditions accumulate on this entity's Query
    ''' across reads until WhereClauseReset.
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
    ''' Created once per entity; aggregates accumulate on its Query until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "QuerySource"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, as declared by MyFields, and is created together
    ''' with the entity.
    ''' </summary>
    Private fields As MyFields = New MyFields
#End Region


End Class
#End Region
