' Maps the Usuarios table onto an entity backed by a recordset. Typed and string-form column
' accessors read and write the current row, while nested builders collect where, aggregate and
' join conditions on the base query. Writes flow from a UsuariosInfo object through ValidaDados
' into AddNew, Insert or Alter, and GetInfoData copies the current row back out. The insert,
' update and delete commands are built from the Parameters factory in the fixed order
' CreateParameters sets, so their column names and key must stay spelled like ColumnNames and
' GetPrimaryKeyFields. The Where, Aggregate and Joins builders are created lazily for each entity
' and keep their state until their reset methods run.
Option Explicit On

Imports System
Imports System.Data
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract over SqlClientEntity, which supplies the recordset, Query, RowCount, field helpers and
''' the base Load, Insert, Alter and Delete logic. This class adds the Usuarios-specific parts: the
''' table name, the key column and the insert, update and delete commands. Because it is
''' MustInherit, it can only be used through a derived class.
''' </summary>
Public MustInherit Class _Usuarios
    Inherits SqlClientEntity

    ''' <summary>
    ''' Per-entity Field cache passed to GetField by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Nothing until the Where property is first read. After that the same clause object lives as
    ''' long as the entity, and WhereClauseReset empties it without replacing it.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and then kept. AggregateClauseReset empties the
    ''' query's aggregates but never sets this field back to Nothing.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, and the generated INSERT,
    ''' UPDATE and DELETE statements.
    ''' </summary>
    Public Sub New()
        ' Must be set before any load or command is built, since every SQL text below reads it.
        ' LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand wrap it in square brackets,
        ' while LoadAll appends it bare.
        Me.QuerySource = "Usuarios"
    End Sub

    ''' <summary>
    ''' Overrides only to forward to the base. The AddNew(UsuariosInfo) overload below calls
    ''' MyBase.AddNew directly, so it does not pass through this method, and a derived class
    ''' overriding this one does not change that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' ComVisible(False) keeps this builder out of the COM surface. COM clients use ColumnNamesCOM
    ''' instead of the typed filters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Builds one new where condition per property read and registers it at once. It holds only
        ''' the owning WhereClause and reaches the entity through that clause's private _entity,
        ''' which a nested class is allowed to read.
        ''' </summary>
        <ComVisible(False)> _
            Public Class TearOffWhereParameter

            ''' <summary>
            ''' WhereClause.TearOff passes itself here and then keeps the tear-off, so repeated
            ''' TearOff reads on one clause reuse this object.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read of a tear-off property creates a new equality parameter and adds it to
            ''' the query. Reading it twice filters the same column twice, e.g. for a range with two
            ''' different operands.
            ''' </summary>
            Public ReadOnly Property Login_usr() As WhereParameter
                Get
                    ' The new parameter pairs the column name constant with a freshly built
                    ' @Login_usr parameter of VarChar 8 and starts with the Equal operand, so a
                    ' plain read means Login_usr equals some value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Login_usr, Parameters.Login_usr, WhereParameter.Operand.Equal)
                    ' Registration happens on read, so merely touching this property changes the
                    ' query even if no value is ever set on the returned parameter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as Login_usr. The condition is registered under QuerySource, the
            ''' entity's own table name, rather than under a joined alias.
            ''' </summary>
            Public ReadOnly Property Nome_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_usr, Parameters.Nome_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Senha_usr() As WhereParameter
                Get
                    ' @Senha_usr is built as VarChar 15 by Parameters.Senha_usr, and the
                    ' comparison value is carried by that parameter object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Senha_usr, Parameters.Senha_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_usr() As WhereParameter
                Get
                    ' Status_usr is TinyInt, so the value set on this parameter should fit the
                    ' Byte range 0 to 255 used by the Status_usr property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_usr, Parameters.Status_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Grupo_usr, Parameters.Grupo_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCompradorNet_usr() As WhereParameter
                Get
                    ' CodCompradorNet_usr and CodTelefoneNet_usr both use VarChar 10 parameters.
                    ' Each read here still yields a separate condition object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCompradorNet_usr, Parameters.CodCompradorNet_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTelefoneNet_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTelefoneNet_usr, Parameters.CodTelefoneNet_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodLoginExpNet_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodLoginExpNet_usr, Parameters.CodLoginExpNet_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_usr() As WhereParameter
                Get
                    ' Anexos_usr is a TinyInt column read as Byte, so an equality test here
                    ' compares small whole numbers, not text.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_usr, Parameters.Anexos_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Email_usr, Parameters.Email_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_usr() As WhereParameter
                Get
                    ' CodPes_usr is the only Int column. Its typed property is Integer and its
                    ' string form goes through SetIntegerAsString.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_usr, Parameters.CodPes_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RepresentaGrupo_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RepresentaGrupo_usr, Parameters.RepresentaGrupo_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LoginSiteuau_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LoginSiteuau_usr, Parameters.LoginSiteuau_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaSiteuau_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SenhaSiteuau_usr, Parameters.SenhaSiteuau_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_usr() As WhereParameter
                Get
                    ' DataCad_usr, DataAlt_usr and DataloginUau_usr are the three DateTime
                    ' columns. Their conditions carry DateTime parameters declared with size 0.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_usr, Parameters.DataCad_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_usr, Parameters.DataAlt_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Usr, Parameters.UsrCad_Usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Usr, Parameters.UsrAlt_Usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsarSeguranca_Usr() As WhereParameter
                Get
                    ' UsarSeguranca_Usr is a Bit column, so the value compared is a Boolean. Under
                    ' SQL rules a NULL column is not matched by an Equal test with either True or
                    ' False.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsarSeguranca_Usr, Parameters.UsarSeguranca_Usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RepresentaDepartamento_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RepresentaDepartamento_usr, Parameters.RepresentaDepartamento_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataloginUau_usr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataloginUau_usr, Parameters.DataloginUau_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioAD_usr() As WhereParameter
                Get
                    ' UsuarioAD_usr is the last of the 22 columns and, like Email_usr, is VarChar
                    ' 100.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioAD_usr, Parameters.UsuarioAD_usr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never reassigned. It is the only route from a
            ''' tear-off to the entity's query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Caches the first tear-off parameter, so repeated reads of Where.Login_usr refer to one
        ''' condition. Use TearOff for a second condition on the same column.
        ''' </summary>
        Public ReadOnly Property Login_usr() As WhereParameter 
            Get
                ' The first read registers a condition through TearOff and caches it, and later
                ' reads skip registration. For example, reading Where.Login_usr three times adds
                ' one condition, while reading TearOff.Login_usr three times adds three.
                If _Login_usr_W Is Nothing Then
                    _Login_usr_W = TearOff.Login_usr
                End If
                Return _Login_usr_W
            End Get
        End Property

        Public ReadOnly Property Nome_usr() As WhereParameter 
            Get
                ' Only WhereClauseReset sets this cache back to Nothing, so after a reset the next
                ' read registers a new condition.
                If _Nome_usr_W Is Nothing Then
                    _Nome_usr_W = TearOff.Nome_usr
                End If
                Return _Nome_usr_W
            End Get
        End Property

        Public ReadOnly Property Senha_usr() As WhereParameter 
            Get
                ' Same caching as Login_usr. Because every later read returns the same object, a
                ' value or operand set on it through one reference is seen through all of them
                ' until a reset.
                If _Senha_usr_W Is Nothing Then
                    _Senha_usr_W = TearOff.Senha_usr
                End If
                Return _Senha_usr_W
            End Get
        End Property

        Public ReadOnly Property Status_usr() As WhereParameter 
            Get
                If _Status_usr_W Is Nothing Then
                    _Status_usr_W = TearOff.Status_usr
                End If
                Return _Status_usr_W
            End Get
        End Property

        Public ReadOnly Property Grupo_usr() As WhereParameter 
            Get
                If _Grupo_usr_W Is Nothing Then
                    _Grupo_usr_W = TearOff.Grupo_usr
                End If
                Return _Grupo_usr_W
            End Get
        End Property

        Public ReadOnly Property CodCompradorNet_usr() As WhereParameter 
            Get
                If _CodCompradorNet_usr_W Is Nothing Then
                    _CodCompradorNet_usr_W = TearOff.CodCompradorNet_usr
                End If
                Return _CodCompradorNet_usr_W
            End Get
        End Property

        Public ReadOnly Property CodTelefoneNet_usr() As WhereParameter 
            Get
                If _CodTelefoneNet_usr_W Is Nothing Then
                    _CodTelefoneNet_usr_W = TearOff.CodTelefoneNet_usr
                End If
                Return _CodTelefoneNet_usr_W
            End Get
        End Property

        Public ReadOnly Property CodLoginExpNet_usr() As WhereParameter 
            Get
                If _CodLoginExpNet_usr_W Is Nothing Then
                    _CodLoginExpNet_usr_W = TearOff.CodLoginExpNet_usr
                End If
                Return _CodLoginExpNet_usr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_usr() As WhereParameter 
            Get
                If _Anexos_usr_W Is Nothing Then
                    _Anexos_usr_W = TearOff.Anexos_usr
                End If
                Return _Anexos_usr_W
            End Get
        End Property

        Public ReadOnly Property Email_usr() As WhereParameter 
            Get
                ' Email_usr follows the same pattern. Holding the returned object and reading the
                ' property again gives the same instance, so either reference can be used to set
                ' the value.
                If _Email_usr_W Is Nothing Then
                    _Email_usr_W = TearOff.Email_usr
                End If
                Return _Email_usr_W
            End Get
        End Property

        Public ReadOnly Property CodPes_usr() As WhereParameter 
            Get
                If _CodPes_usr_W Is Nothing Then
                    _CodPes_usr_W = TearOff.CodPes_usr
                End If
                Return _CodPes_usr_W
            End Get
        End Property

        Public ReadOnly Property RepresentaGrupo_usr() As WhereParameter 
            Get
                If _RepresentaGrupo_usr_W Is Nothing Then
                    _RepresentaGrupo_usr_W = TearOff.RepresentaGrupo_usr
                End If
                Return _RepresentaGrupo_usr_W
            End Get
        End Property

        Public ReadOnly Property LoginSiteuau_usr() As WhereParameter 
            Get
                If _LoginSiteuau_usr_W Is Nothing Then
                    _LoginSiteuau_usr_W = TearOff.LoginSiteuau_usr
                End If
                Return _LoginSiteuau_usr_W
            End Get
        End Property

        Public ReadOnly Property SenhaSiteuau_usr() As WhereParameter 
            Get
                If _SenhaSiteuau_usr_W Is Nothing Then
                    _SenhaSiteuau_usr_W = TearOff.SenhaSiteuau_usr
                End If
                Return _SenhaSiteuau_usr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_usr() As WhereParameter 
            Get
                If _DataCad_usr_W Is Nothing Then
                    _DataCad_usr_W = TearOff.DataCad_usr
                End If
                Return _DataCad_usr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_usr() As WhereParameter 
            Get
                If _DataAlt_usr_W Is Nothing Then
                    _DataAlt_usr_W = TearOff.DataAlt_usr
                End If
                Return _DataAlt_usr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Usr() As WhereParameter 
            Get
                If _UsrCad_Usr_W Is Nothing Then
                    _UsrCad_Usr_W = TearOff.UsrCad_Usr
                End If
                Return _UsrCad_Usr_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Usr() As WhereParameter 
            Get
                If _UsrAlt_Usr_W Is Nothing Then
                    _UsrAlt_Usr_W = TearOff.UsrAlt_Usr
                End If
                Return _UsrAlt_Usr_W
            End Get
        End Property

        Public ReadOnly Property UsarSeguranca_Usr() As WhereParameter 
            Get
                ' UsarSeguranca_Usr is cached the same way. The object it holds was built on the
                ' Bit parameter.
                If _UsarSeguranca_Usr_W Is Nothing Then
                    _UsarSeguranca_Usr_W = TearOff.UsarSeguranca_Usr
                End If
                Return _UsarSeguranca_Usr_W
            End Get
        End Property

        Public ReadOnly Property RepresentaDepartamento_usr() As WhereParameter 
            Get
                If _RepresentaDepartamento_usr_W Is Nothing Then
                    _RepresentaDepartamento_usr_W = TearOff.RepresentaDepartamento_usr
                End If
                Return _RepresentaDepartamento_usr_W
            End Get
        End Property

        Public ReadOnly Property DataloginUau_usr() As WhereParameter 
            Get
                If _DataloginUau_usr_W Is Nothing Then
                    _DataloginUau_usr_W = TearOff.DataloginUau_usr
                End If
                Return _DataloginUau_usr_W
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_usr() As WhereParameter 
            Get
                ' This is the last cached property. The 22 cached properties match the 22 tear-off
                ' properties and the 22 _W fields one for one.
                If _UsuarioAD_usr_W Is Nothing Then
                    _UsuarioAD_usr_W = TearOff.UsuarioAD_usr
                End If
                Return _UsuarioAD_usr_W
            End Get
        End Property

        ''' <summary>
        ''' One slot per column, all starting as Nothing. A slot is filled on the first read of its
        ''' property and holds the parameter that was registered with the query at that moment.
        ''' </summary>
        Private _Login_usr_W as WhereParameter = Nothing
        Private _Nome_usr_W as WhereParameter = Nothing
        Private _Senha_usr_W as WhereParameter = Nothing
        Private _Status_usr_W as WhereParameter = Nothing
        Private _Grupo_usr_W as WhereParameter = Nothing
        Private _CodCompradorNet_usr_W as WhereParameter = Nothing
        Private _CodTelefoneNet_usr_W as WhereParameter = Nothing
        Private _CodLoginExpNet_usr_W as WhereParameter = Nothing
        Private _Anexos_usr_W as WhereParameter = Nothing
        Private _Email_usr_W as WhereParameter = Nothing
        Private _CodPes_usr_W as WhereParameter = Nothing
        Private _RepresentaGrupo_usr_W as WhereParameter = Nothing
        Private _LoginSiteuau_usr_W as WhereParameter = Nothing
        Private _SenhaSiteuau_usr_W as WhereParameter = Nothing
        Private _DataCad_usr_W as WhereParameter = Nothing
        Private _DataAlt_usr_W as WhereParameter = Nothing
        Private _UsrCad_Usr_W as WhereParameter = Nothing
        Private _UsrAlt_Usr_W as WhereParameter = Nothing
        Private _UsarSeguranca_Usr_W as WhereParameter = Nothing
        Private _RepresentaDepartamento_usr_W as WhereParameter = Nothing
        Private _DataloginUau_usr_W as WhereParameter = Nothing
        Private _UsuarioAD_usr_W as WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the query's where list. Clearing only the cache
        ''' would leave old conditions in the query. Flushing only the query would hand back cached
        ''' parameters no longer registered with it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Login_usr_W = Nothing
            _Nome_usr_W = Nothing
            _Senha_usr_W = Nothing
            _Status_usr_W = Nothing
            _Grupo_usr_W = Nothing
            _CodCompradorNet_usr_W = Nothing
            _CodTelefoneNet_usr_W = Nothing
            _CodLoginExpNet_usr_W = Nothing
            _Anexos_usr_W = Nothing
            _Email_usr_W = Nothing
            _CodPes_usr_W = Nothing
            _RepresentaGrupo_usr_W = Nothing
            _LoginSiteuau_usr_W = Nothing
            _SenhaSiteuau_usr_W = Nothing
            _DataCad_usr_W = Nothing
            _DataAlt_usr_W = Nothing
            _UsrCad_Usr_W = Nothing
            _UsrAlt_Usr_W = Nothing
            _UsarSeguranca_Usr_W = Nothing
            _RepresentaDepartamento_usr_W = Nothing
            _DataloginUau_usr_W = Nothing
            _UsuarioAD_usr_W = Nothing
            ' Flushes the query after all 22 slots are cleared. Parameters taken earlier through
            ' TearOff are flushed too, even though no slot ever held them.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' Where passes the owning entity. The clause keeps it to reach Query and QuerySource for
        ''' every condition it registers.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity) 
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created lazily and kept for the life of this WhereClause. It shares the entity passed to
        ''' the constructor.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' Passes Me so the tear-off reaches the entity through this clause instead of
                    ' holding a second entity reference.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Typed as BusinessEntity. The clause uses only its Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Conditions go through AddAggregateParameter, which takes
    ''' no table name, whereas AddWhereParemeter also receives QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's"
        ''' <summary>
        ''' Same shape as TearOffWhereParameter. It holds the owning AggregateClause and reaches
        ''' that clause's private _entity on every read.
        ''' </summary>
        <ComVisible(False)> _
            Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Like the where tear-offs, each read adds a new aggregate to the query. There is no
            ''' duplicate check.
            ''' </summary>
            Public ReadOnly Property Login_usr() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no operand is supplied. The aggregate carries
                    ' only the column name and a fresh parameter definition for it.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Login_usr, Parameters.Login_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Nome_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Nome_usr, Parameters.Nome_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Senha_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Senha_usr, Parameters.Senha_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Status_usr() As AggregateParameter
                Get
                    ' The Status_usr aggregate is built on the TinyInt parameter, and each read
                    ' adds one more aggregate to the list.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Status_usr, Parameters.Status_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Grupo_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Grupo_usr, Parameters.Grupo_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CodCompradorNet_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodCompradorNet_usr, Parameters.CodCompradorNet_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CodTelefoneNet_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodTelefoneNet_usr, Parameters.CodTelefoneNet_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CodLoginExpNet_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodLoginExpNet_usr, Parameters.CodLoginExpNet_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Anexos_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_usr, Parameters.Anexos_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Email_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Email_usr, Parameters.Email_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CodPes_usr() As AggregateParameter
                Get
                    ' CodPes_usr, the Int column, is built the same way, with parameter type Int
                    ' and size 0.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_usr, Parameters.CodPes_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property RepresentaGrupo_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.RepresentaGrupo_usr, Parameters.RepresentaGrupo_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property LoginSiteuau_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.LoginSiteuau_usr, Parameters.LoginSiteuau_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property SenhaSiteuau_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.SenhaSiteuau_usr, Parameters.SenhaSiteuau_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataCad_usr() As AggregateParameter
                Get
                    ' The DataCad_usr aggregate uses the DateTime parameter. Reading this tear-off
                    ' twice adds two aggregates, while the cached Aggregate.DataCad_usr adds it
                    ' once.
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_usr, Parameters.DataCad_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataAlt_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_usr, Parameters.DataAlt_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrCad_Usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Usr, Parameters.UsrCad_Usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Usr, Parameters.UsrAlt_Usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsarSeguranca_Usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsarSeguranca_Usr, Parameters.UsarSeguranca_Usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property RepresentaDepartamento_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.RepresentaDepartamento_usr, Parameters.RepresentaDepartamento_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataloginUau_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataloginUau_usr, Parameters.DataloginUau_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsuarioAD_usr() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioAD_usr, Parameters.UsuarioAD_usr)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property


            ''' <summary>
            ''' Set in the constructor only. Every aggregate tear-off reads the entity through it.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Caches the first aggregate for the column. TearOff adds further aggregates on the same
        ''' column.
        ''' </summary>
        Public ReadOnly Property Login_usr() As AggregateParameter 
            Get
                ' The first read registers one aggregate through TearOff and caches it, so reading
                ' Aggregate.Login_usr twice still adds a single aggregate.
                If _Login_usr_W Is Nothing Then
                    _Login_usr_W = TearOff.Login_usr
                End If
                Return _Login_usr_W
            End Get
        End Property

        Public ReadOnly Property Nome_usr() As AggregateParameter 
            Get
                If _Nome_usr_W Is Nothing Then
                    _Nome_usr_W = TearOff.Nome_usr
                End If
                Return _Nome_usr_W
            End Get
        End Property

        Public ReadOnly Property Senha_usr() As AggregateParameter 
            Get
                If _Senha_usr_W Is Nothing Then
                    _Senha_usr_W = TearOff.Senha_usr
                End If
                Return _Senha_usr_W
            End Get
        End Property

        Public ReadOnly Property Status_usr() As AggregateParameter 
            Get
                If _Status_usr_W Is Nothing Then
                    _Status_usr_W = TearOff.Status_usr
                End If
                Return _Status_usr_W
            End Get
        End Property

        Public ReadOnly Property Grupo_usr() As AggregateParameter 
            Get
                If _Grupo_usr_W Is Nothing Then
                    _Grupo_usr_W = TearOff.Grupo_usr
                End If
                Return _Grupo_usr_W
            End Get
        End Property

        Public ReadOnly Property CodCompradorNet_usr() As AggregateParameter 
            Get
                If _CodCompradorNet_usr_W Is Nothing Then
                    _CodCompradorNet_usr_W = TearOff.CodCompradorNet_usr
                End If
                Return _CodCompradorNet_usr_W
            End Get
        End Property

        Public ReadOnly Property CodTelefoneNet_usr() As AggregateParameter 
            Get
                If _CodTelefoneNet_usr_W Is Nothing Then
                    _CodTelefoneNet_usr_W = TearOff.CodTelefoneNet_usr
                End If
                Return _CodTelefoneNet_usr_W
            End Get
        End Property

        Public ReadOnly Property CodLoginExpNet_usr() As AggregateParameter 
            Get
                If _CodLoginExpNet_usr_W Is Nothing Then
                    _CodLoginExpNet_usr_W = TearOff.CodLoginExpNet_usr
                End If
                Return _CodLoginExpNet_usr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_usr() As AggregateParameter 
            Get
                If _Anexos_usr_W Is Nothing Then
                    _Anexos_usr_W = TearOff.Anexos_usr
                End If
                Return _Anexos_usr_W
            End Get
        End Property

        Public ReadOnly Property Email_usr() As AggregateParameter 
            Get
                If _Email_usr_W Is Nothing Then
                    _Email_usr_W = TearOff.Email_usr
                End If
                Return _Email_usr_W
            End Get
        End Property

        Public ReadOnly Property CodPes_usr() As AggregateParameter 
            Get
                ' CodPes_usr's cache behaves like the others. AggregateClauseReset is the only
                ' shown code that empties it.
                If _CodPes_usr_W Is Nothing Then
                    _CodPes_usr_W = TearOff.CodPes_usr
                End If
                Return _CodPes_usr_W
            End Get
        End Property

        Public ReadOnly Property RepresentaGrupo_usr() As AggregateParameter 
            Get
                If _RepresentaGrupo_usr_W Is Nothing Then
                    _RepresentaGrupo_usr_W = TearOff.RepresentaGrupo_usr
                End If
                Return _RepresentaGrupo_usr_W
            End Get
        End Property

        Public ReadOnly Property LoginSiteuau_usr() As AggregateParameter 
            Get
                If _LoginSiteuau_usr_W Is Nothing Then
                    _LoginSiteuau_usr_W = TearOff.LoginSiteuau_usr
                End If
                Return _LoginSiteuau_usr_W
            End Get
        End Property

        Public ReadOnly Property SenhaSiteuau_usr() As AggregateParameter 
            Get
                If _SenhaSiteuau_usr_W Is Nothing Then
                    _SenhaSiteuau_usr_W = TearOff.SenhaSiteuau_usr
                End If
                Return _SenhaSiteuau_usr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_usr() As AggregateParameter 
            Get
                If _DataCad_usr_W Is Nothing Then
                    _DataCad_usr_W = TearOff.DataCad_usr
                End If
                Return _DataCad_usr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_usr() As AggregateParameter 
            Get
                If _DataAlt_usr_W Is Nothing Then
                    _DataAlt_usr_W = TearOff.DataAlt_usr
                End If
                Return _DataAlt_usr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Usr() As AggregateParameter 
            Get
                If _UsrCad_Usr_W Is Nothing Then
                    _UsrCad_Usr_W = TearOff.UsrCad_Usr
                End If
                Return _UsrCad_Usr_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Usr() As AggregateParameter 
            Get
                If _UsrAlt_Usr_W Is Nothing Then
                    _UsrAlt_Usr_W = TearOff.UsrAlt_Usr
                End If
                Return _UsrAlt_Usr_W
            End Get
        End Property

        Public ReadOnly Property UsarSeguranca_Usr() As AggregateParameter 
            Get
                If _UsarSeguranca_Usr_W Is Nothing Then
                    _UsarSeguranca_Usr_W = TearOff.UsarSeguranca_Usr
                End If
                Return _UsarSeguranca_Usr_W
            End Get
        End Property

        Public ReadOnly Property RepresentaDepartamento_usr() As AggregateParameter 
            Get
                If _RepresentaDepartamento_usr_W Is Nothing Then
                    _RepresentaDepartamento_usr_W = TearOff.RepresentaDepartamento_usr
                End If
                Return _RepresentaDepartamento_usr_W
            End Get
        End Property

        Public ReadOnly Property DataloginUau_usr() As AggregateParameter 
            Get
                If _DataloginUau_usr_W Is Nothing Then
                    _DataloginUau_usr_W = TearOff.DataloginUau_usr
                End If
                Return _DataloginUau_usr_W
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_usr() As AggregateParameter 
            Get
                If _UsuarioAD_usr_W Is Nothing Then
                    _UsuarioAD_usr_W = TearOff.UsuarioAD_usr
                End If
                Return _UsuarioAD_usr_W
            End Get
        End Property

        ''' <summary>
        ''' These caches are separate from the where caches. They live on the AggregateClause, so
        ''' resetting the where clause leaves them filled.
        ''' </summary>
        Private _Login_usr_W as AggregateParameter = Nothing
        Private _Nome_usr_W as AggregateParameter = Nothing
        Private _Senha_usr_W as AggregateParameter = Nothing
        Private _Status_usr_W as AggregateParameter = Nothing
        Private _Grupo_usr_W as AggregateParameter = Nothing
        Private _CodCompradorNet_usr_W as AggregateParameter = Nothing
        Private _CodTelefoneNet_usr_W as AggregateParameter = Nothing
        Private _CodLoginExpNet_usr_W as AggregateParameter = Nothing
        Private _Anexos_usr_W as AggregateParameter = Nothing
        Private _Email_usr_W as AggregateParameter = Nothing
        Private _CodPes_usr_W as AggregateParameter = Nothing
        Private _RepresentaGrupo_usr_W as AggregateParameter = Nothing
        Private _LoginSiteuau_usr_W as AggregateParameter = Nothing
        Private _SenhaSiteuau_usr_W as AggregateParameter = Nothing
        Private _DataCad_usr_W as AggregateParameter = Nothing
        Private _DataAlt_usr_W as AggregateParameter = Nothing
        Private _UsrCad_Usr_W as AggregateParameter = Nothing
        Private _UsrAlt_Usr_W as AggregateParameter = Nothing
        Private _UsarSeguranca_Usr_W as AggregateParameter = Nothing
        Private _RepresentaDepartamento_usr_W as AggregateParameter = Nothing
        Private _DataloginUau_usr_W as AggregateParameter = Nothing
        Private _UsuarioAD_usr_W as AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the cache and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Login_usr_W = Nothing
            _Nome_usr_W = Nothing
            _Senha_usr_W = Nothing
            _Status_usr_W = Nothing
            _Grupo_usr_W = Nothing
            _CodCompradorNet_usr_W = Nothing
            _CodTelefoneNet_usr_W = Nothing
            _CodLoginExpNet_usr_W = Nothing
            _Anexos_usr_W = Nothing
            _Email_usr_W = Nothing
            _CodPes_usr_W = Nothing
            _RepresentaGrupo_usr_W = Nothing
            _LoginSiteuau_usr_W = Nothing
            _SenhaSiteuau_usr_W = Nothing
            _DataCad_usr_W = Nothing
            _DataAlt_usr_W = Nothing
            _UsrCad_Usr_W = Nothing
            _UsrAlt_Usr_W = Nothing
            _UsarSeguranca_Usr_W = Nothing
            _RepresentaDepartamento_usr_W = Nothing
            _DataloginUau_usr_W = Nothing
            _UsuarioAD_usr_W = Nothing
            ' Flushes the query's aggregates after the 22 slots are cleared. Where conditions on
            ' the same query are left alone.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        ''' <summary>
        ''' Aggregate passes the owning entity. The clause keeps it to reach Query when aggregates
        ''' are added or flushed.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity) 
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created lazily and kept for the life of this clause, the same way as
        ''' WhereClause.TearOff. It passes Me so its properties reach _entity.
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
        ''' <summary>
        ''' Typed as BusinessEntity. Only its Query is used here, since aggregates are added without
        ''' a table name.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Reads every row and column of the table with no filter and no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' The Boolean result is whatever LoadFromSql returns. No parameters dictionary is passed
        ' because the text has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' Loads the row whose Login_usr equals the given value. The key value travels as a parameter
    ''' and is never spliced into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Login_usr As String) As Boolean

        ' Holds the one key parameter for this lookup. For example, calling with "X1" stores a
        ' single entry whose key is a new @Login_usr VarChar 8 parameter and whose value is "X1".
        Dim parameters As ListDictionary = New ListDictionary()
        ' This stays empty. The text after "WHERE " is completed by the condition returned from
        ' GetWherePrimaryKey and appended when the query runs.
        Dim sqlWherePk As String = "" 
        ' The dictionary key is a freshly created Parameter object and the value is the login to
        ' match. Its name must match the one GetWherePrimaryKey refers to.
        parameters.Add(_Usuarios.Parameters.Login_usr, Login_usr) 

        ' The parameter declaration prefix must precede the SELECT so that the WHERE condition can
        ' reference @Login_usr.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
                  _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWherePk

        ' Read from the base class after the SELECT text is built. The same base condition also
        ' ends the DELETE text in GetDeleteCommand.
        Dim sqlWhere As String = MyBase.GetWherePrimaryKey()

        ' Text order is declaration, then "SELECT * FROM [Usuarios] WHERE ", then the key
        ' condition, all sent with the same dictionary.
        Return MyBase.LoadFromSql( _sql + sqlWhere, parameters )

    End Function

    ''' <summary>
    ''' Nothing until ColumnNamesCOM first runs. Each entity gets its own instance, which is never
    ''' shared between entities.
    ''' </summary>
    Private mukUsuarios As UsuariosColumnNames = Nothing
    ''' <summary>
    ''' Created on first call and reused, so COM clients get one instance per entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As UsuariosColumnNames
        If mukUsuarios Is Nothing Then mukUsuarios = New UsuariosColumnNames
        Return mukUsuarios
    End Function

    Public Overridable Property Login_usr As String
        Get
            ' Reads through the cached Field slot for the column. The column name is passed so the
            ' base class can resolve the field by name.
            Return MyBase.GetString(MyBase.GetField(fields.Login_usr, ColumnNames.Login_usr))
        End Get
        Set(ByVal Value As String)			
            ' The setter resolves the field the same way as the getter, so a read after a write on
            ' the same row goes through the same slot.
            MyBase.SetString(MyBase.GetField(fields.Login_usr, ColumnNames.Login_usr), Value)
        End Set
    End Property

    Public Overridable Property Nome_usr As String
        Get
            ' Nome_usr is one of the three columns ValidaDadosNotNull requires. This property does
            ' no check of its own, since only the UsuariosInfo write paths run ValidaDados.
            Return MyBase.GetString(MyBase.GetField(fields.Nome_usr, ColumnNames.Nome_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.Nome_usr, ColumnNames.Nome_usr), Value)
        End Set
    End Property

    Public Overridable Property Senha_usr As String
        Get
            ' Senha_usr is the third required column. Its value is bound through the VarChar 15
            ' @Senha_usr parameter on insert and update.
            Return MyBase.GetString(MyBase.GetField(fields.Senha_usr, ColumnNames.Senha_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.Senha_usr, ColumnNames.Senha_usr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, so values are limited to 0 to 255.
    ''' </summary>
    Public Overridable Property Status_usr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_usr, ColumnNames.Status_usr))
        End Get
        Set(ByVal Value As Byte)			
            MyBase.SetByte(MyBase.GetField(fields.Status_usr, ColumnNames.Status_usr), Value)
        End Set
    End Property

    Public Overridable Property Grupo_usr As String
        Get
            ' Grupo_usr is optional. AddNew copies it only when the info object has it non-NULL,
            ' and GetInfoData copies it back only when the row has it non-NULL.
            Return MyBase.GetString(MyBase.GetField(fields.Grupo_usr, ColumnNames.Grupo_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.Grupo_usr, ColumnNames.Grupo_usr), Value)
        End Set
    End Property

    Public Overridable Property CodCompradorNet_usr As String
        Get
            ' Optional text column, bound as VarChar 10 on insert and update.
            Return MyBase.GetString(MyBase.GetField(fields.CodCompradorNet_usr, ColumnNames.CodCompradorNet_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.CodCompradorNet_usr, ColumnNames.CodCompradorNet_usr), Value)
        End Set
    End Property

    Public Overridable Property CodTelefoneNet_usr As String
        Get
            ' Optional, like CodCompradorNet_usr, and bound through a VarChar 10 parameter of the
            ' same size.
            Return MyBase.GetString(MyBase.GetField(fields.CodTelefoneNet_usr, ColumnNames.CodTelefoneNet_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.CodTelefoneNet_usr, ColumnNames.CodTelefoneNet_usr), Value)
        End Set
    End Property

    Public Overridable Property CodLoginExpNet_usr As String
        Get
            ' Optional text column. Its parameter is VarChar 15, the same size as Senha_usr and
            ' LoginSiteuau_usr.
            Return MyBase.GetString(MyBase.GetField(fields.CodLoginExpNet_usr, ColumnNames.CodLoginExpNet_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.CodLoginExpNet_usr, ColumnNames.CodLoginExpNet_usr), Value)
        End Set
    End Property

    Public Overridable Property Anexos_usr As Byte
        Get
            ' Anexos_usr is TinyInt like Status_usr, but unlike Status_usr it is copied in AddNew
            ' only when not NULL.
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_usr, ColumnNames.Anexos_usr))
        End Get
        Set(ByVal Value As Byte)			
            MyBase.SetByte(MyBase.GetField(fields.Anexos_usr, ColumnNames.Anexos_usr), Value)
        End Set
    End Property

    Public Overridable Property Email_usr As String
        Get
            ' Optional. AddNew and GetInfoData both test it with IsColumnNull before copying.
            Return MyBase.GetString(MyBase.GetField(fields.Email_usr, ColumnNames.Email_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.Email_usr, ColumnNames.Email_usr), Value)
        End Set
    End Property

    Public Overridable Property CodPes_usr As Integer
        Get
            ' GetInteger reads the Field as Integer, matching the Int parameter. CodPes_usr is the
            ' only Integer column in the entity.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_usr, ColumnNames.CodPes_usr))
        End Get
        Set(ByVal Value As Integer)			
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_usr, ColumnNames.CodPes_usr), Value)
        End Set
    End Property

    Public Overridable Property RepresentaGrupo_usr As Byte
        Get
            ' RepresentaGrupo_usr is stored as TinyInt and read as Byte, while the similarly named
            ' RepresentaDepartamento_usr is a Bit read as Boolean.
            Return MyBase.GetByte(MyBase.GetField(fields.RepresentaGrupo_usr, ColumnNames.RepresentaGrupo_usr))
        End Get
        Set(ByVal Value As Byte)			
            MyBase.SetByte(MyBase.GetField(fields.RepresentaGrupo_usr, ColumnNames.RepresentaGrupo_usr), Value)
        End Set
    End Property

    Public Overridable Property LoginSiteuau_usr As String
        Get
            ' Optional text, bound as VarChar 15.
            Return MyBase.GetString(MyBase.GetField(fields.LoginSiteuau_usr, ColumnNames.LoginSiteuau_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.LoginSiteuau_usr, ColumnNames.LoginSiteuau_usr), Value)
        End Set
    End Property

    Public Overridable Property SenhaSiteuau_usr As String
        Get
            ' Optional text, bound as VarChar 30, the same size as Nome_usr.
            Return MyBase.GetString(MyBase.GetField(fields.SenhaSiteuau_usr, ColumnNames.SenhaSiteuau_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.SenhaSiteuau_usr, ColumnNames.SenhaSiteuau_usr), Value)
        End Set
    End Property

    Public Overridable Property DataCad_usr As DateTime
        Get
            ' DataCad_usr is DateTime. When the column is NULL, only IsColumnNull or s_DataCad_usr
            ' show it, and AddNew writes NULL through SetColumnNull instead of this setter.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_usr, ColumnNames.DataCad_usr))
        End Get
        Set(ByVal Value As DateTime)			
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_usr, ColumnNames.DataCad_usr), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_usr As DateTime
        Get
            ' Same handling as DataCad_usr: a DateTime value here, with NULL kept only through
            ' SetColumnNull or the string form.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_usr, ColumnNames.DataAlt_usr))
        End Get
        Set(ByVal Value As DateTime)			
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_usr, ColumnNames.DataAlt_usr), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Usr As String
        Get
            ' Optional text. AddNew writes NULL here when the info object marks the column NULL.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Usr, ColumnNames.UsrCad_Usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.UsrCad_Usr, ColumnNames.UsrCad_Usr), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Usr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Usr, ColumnNames.UsrAlt_Usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Usr, ColumnNames.UsrAlt_Usr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean matches the Bit parameter. A NULL column is only visible through s_UsarSeguranca_Usr
    ''' or IsColumnNull.
    ''' </summary>
    Public Overridable Property UsarSeguranca_Usr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.UsarSeguranca_Usr, ColumnNames.UsarSeguranca_Usr))
        End Get
        Set(ByVal Value As Boolean)			
            MyBase.SetBoolean(MyBase.GetField(fields.UsarSeguranca_Usr, ColumnNames.UsarSeguranca_Usr), Value)
        End Set
    End Property

    Public Overridable Property RepresentaDepartamento_usr As Boolean
        Get
            ' Same Bit mapping as UsarSeguranca_Usr. AddNew and GetInfoData copy it without any
            ' NULL test.
            Return MyBase.GetBoolean(MyBase.GetField(fields.RepresentaDepartamento_usr, ColumnNames.RepresentaDepartamento_usr))
        End Get
        Set(ByVal Value As Boolean)			
            MyBase.SetBoolean(MyBase.GetField(fields.RepresentaDepartamento_usr, ColumnNames.RepresentaDepartamento_usr), Value)
        End Set
    End Property

    Public Overridable Property DataloginUau_usr As DateTime
        Get
            ' The third DateTime column. It is copied in AddNew only when the info object has it
            ' non-NULL.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataloginUau_usr, ColumnNames.DataloginUau_usr))
        End Get
        Set(ByVal Value As DateTime)			
            MyBase.SetDateTime(MyBase.GetField(fields.DataloginUau_usr, ColumnNames.DataloginUau_usr), Value)
        End Set
    End Property

    Public Overridable Property UsuarioAD_usr As String
        Get
            ' Optional text column, handled like Email_usr in AddNew and GetInfoData.
            Return MyBase.GetString(MyBase.GetField(fields.UsuarioAD_usr, ColumnNames.UsuarioAD_usr))
        End Get
        Set(ByVal Value As String)			
            MyBase.SetString(MyBase.GetField(fields.UsuarioAD_usr, ColumnNames.UsuarioAD_usr), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form maps NULL to "" on read and "" to NULL on write. An empty string therefore
    ''' cannot be stored through s_ setters. VB string "=" treats Nothing as "", so assigning
    ''' Nothing also writes NULL.
    ''' </summary>
    Public Overridable Property s_Login_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.Login_usr) Then	
                Return String.Empty
            Else
                ' GetStringAsString is reached only when the column holds a value, so it never
                ' sees a NULL Field here.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Login_usr, ColumnNames.Login_usr))
            End If
        End Get
        Set(ByVal Value As String)
            ' A non-empty value goes through the typed property, so the same column and field
            ' cache are used as for direct typed access.
            If String.Empty = Value Then
                ' SetColumnNull works by column name and does not go through the cached Field slot
                ' used by the typed setter.
                Me.SetColumnNull(ColumnNames.Login_usr)
            Else					
                Me.Login_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nome_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.Nome_usr) Then	
                Return String.Empty
            Else
                ' For example, after s_Nome_usr is set to "" the column is NULL and a later read
                ' returns "" again, so NULL and empty look alike through this property.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_usr, ColumnNames.Nome_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Nome_usr)
            Else					
                Me.Nome_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Senha_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.Senha_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Senha_usr, ColumnNames.Senha_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Senha_usr)
            Else					
                ' Senha_usr written here goes through the same typed setter as a direct
                ' assignment, so AddNew and this property end at the same field.
                Me.Senha_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted to Byte by SetByteAsString before storage. The column range is that of
    ''' the TinyInt parameter, 0 to 255.
    ''' </summary>
    Public Overridable Property s_Status_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.Status_usr) Then	
                Return String.Empty
            Else
                ' Reads the Byte through the same cached slot as Status_usr and returns it as
                ' text.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_usr, ColumnNames.Status_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Status_usr)
            Else					
                ' The result of SetByteAsString is assigned through Status_usr, so the write ends
                ' in SetByte on the cached field.
                Me.Status_usr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Grupo_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.Grupo_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Grupo_usr, ColumnNames.Grupo_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Grupo_usr)
            Else					
                ' Any non-empty text, even a single space, is written as a value. Only exactly ""
                ' or Nothing selects NULL.
                Me.Grupo_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCompradorNet_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.CodCompradorNet_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCompradorNet_usr, ColumnNames.CodCompradorNet_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodCompradorNet_usr)
            Else					
                Me.CodCompradorNet_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodTelefoneNet_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.CodTelefoneNet_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTelefoneNet_usr, ColumnNames.CodTelefoneNet_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodTelefoneNet_usr)
            Else					
                Me.CodTelefoneNet_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodLoginExpNet_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.CodLoginExpNet_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodLoginExpNet_usr, ColumnNames.CodLoginExpNet_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodLoginExpNet_usr)
            Else					
                Me.CodLoginExpNet_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.Anexos_usr) Then	
                Return String.Empty
            Else
                ' Reads the TinyInt through GetByteAsString, as s_Status_usr does.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_usr, ColumnNames.Anexos_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Anexos_usr)
            Else					
                ' Anexos_usr follows the same path as s_Status_usr: the text is converted to Byte,
                ' then passed to the typed setter.
                Me.Anexos_usr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Email_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.Email_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Email_usr, ColumnNames.Email_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Email_usr)
            Else					
                ' Empty text means NULL. Any other text passes through SetStringAsString and then
                ' the typed setter.
                Me.Email_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted to Integer by SetIntegerAsString before storage, matching the Int
    ''' parameter.
    ''' </summary>
    Public Overridable Property s_CodPes_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.CodPes_usr) Then	
                Return String.Empty
            Else
                ' GetIntegerAsString is only reached for a non-NULL column, so NULL reads back as
                ' "" rather than as a number.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_usr, ColumnNames.CodPes_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodPes_usr)
            Else					
                Me.CodPes_usr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RepresentaGrupo_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.RepresentaGrupo_usr) Then	
                Return String.Empty
            Else
                ' RepresentaGrupo_usr is backed by a Byte, so its string form uses the Byte
                ' converters, not the Boolean ones used by s_RepresentaDepartamento_usr.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.RepresentaGrupo_usr, ColumnNames.RepresentaGrupo_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.RepresentaGrupo_usr)
            Else					
                Me.RepresentaGrupo_usr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_LoginSiteuau_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.LoginSiteuau_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.LoginSiteuau_usr, ColumnNames.LoginSiteuau_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.LoginSiteuau_usr)
            Else					
                Me.LoginSiteuau_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_SenhaSiteuau_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.SenhaSiteuau_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.SenhaSiteuau_usr, ColumnNames.SenhaSiteuau_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.SenhaSiteuau_usr)
            Else					
                ' Non-empty text is passed through SetStringAsString before the typed setter.
                Me.SenhaSiteuau_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted to DateTime by SetDateTimeAsString. An empty value stores NULL rather
    ''' than a default date.
    ''' </summary>
    Public Overridable Property s_DataCad_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.DataCad_usr) Then	
                Return String.Empty
            Else
                ' GetDateTimeAsString formats the stored value only when the column is not NULL.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_usr, ColumnNames.DataCad_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_usr)
            Else					
                Me.DataCad_usr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.DataAlt_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_usr, ColumnNames.DataAlt_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_usr)
            Else					
                ' Same as s_DataCad_usr: empty text stores NULL, and other text goes through
                ' SetDateTimeAsString.
                Me.DataAlt_usr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_Usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.UsrCad_Usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Usr, ColumnNames.UsrCad_Usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_Usr)
            Else					
                ' Empty text makes UsrCad_Usr NULL. AddNew does the same when the info object
                ' marks it NULL.
                Me.UsrCad_Usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.UsrAlt_Usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Usr, ColumnNames.UsrAlt_Usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_Usr)
            Else					
                Me.UsrAlt_Usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted by SetBooleanAsString. An empty value stores NULL, the third state the
    ''' Boolean property cannot express.
    ''' </summary>
    Public Overridable Property s_UsarSeguranca_Usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.UsarSeguranca_Usr) Then	
                Return String.Empty
            Else
                ' Reads the Bit through GetBooleanAsString only when the column holds a value.
                ' NULL reads as "", the third state.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.UsarSeguranca_Usr, ColumnNames.UsarSeguranca_Usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsarSeguranca_Usr)
            Else					
                Me.UsarSeguranca_Usr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RepresentaDepartamento_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.RepresentaDepartamento_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RepresentaDepartamento_usr, ColumnNames.RepresentaDepartamento_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.RepresentaDepartamento_usr)
            Else					
                ' Same three states as s_UsarSeguranca_Usr: "" for NULL, otherwise the text that
                ' SetBooleanAsString converts.
                Me.RepresentaDepartamento_usr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataloginUau_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.DataloginUau_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataloginUau_usr, ColumnNames.DataloginUau_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataloginUau_usr)
            Else					
                ' DataloginUau_usr is the third DateTime column with a string form. Empty text
                ' stores NULL.
                Me.DataloginUau_usr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsuarioAD_usr As String
        Get	
            If Me.IsColumnNull(ColumnNames.UsuarioAD_usr) Then	
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioAD_usr, ColumnNames.UsuarioAD_usr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsuarioAD_usr)
            Else					
                ' This is the last string accessor. Like the others, it routes non-empty text
                ' through the typed property, so the cached Field slot is shared.
                Me.UsuarioAD_usr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first use and bound to this entity. All where conditions for this entity go
    ''' through this one instance until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passes Me, so every condition built through this clause is registered on this
                ' entity's Query under its QuerySource.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use. Aggregates accumulate on the query until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Passes Me, so aggregates built through this clause are added to this entity's
                ' Query.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Each property builds a parameter on every access instead of caching one. A command therefore
    ''' never shares a Parameter object with another command.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters  

        Public Shared ReadOnly Property Login_usr As UAUADODB.Parameter
            Get
                ' Size 8 is the declared VarChar length for the key. @UsrCad_Usr and @UsrAlt_Usr
                ' use the same size.
                Return UAUADODBUtil.CriaADODBAParameter("@Login_usr", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' Nome_usr is VarChar 30, the same width as SenhaSiteuau_usr.
        ''' </summary>
        Public Shared ReadOnly Property Nome_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Nome_usr", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Senha_usr As UAUADODB.Parameter
            Get
                ' Senha_usr is VarChar 15, the width it shares with CodLoginExpNet_usr and
                ' LoginSiteuau_usr.
                Return UAUADODBUtil.CriaADODBAParameter("@Senha_usr", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Status_usr As UAUADODB.Parameter
            Get
                ' Fixed-size types (TinyInt, Int, DateTime, Bit) pass size 0. Only VarChar
                ' parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_usr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Grupo_usr As UAUADODB.Parameter
            Get
                ' Grupo_usr is the narrowest text parameter, VarChar 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Grupo_usr", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodCompradorNet_usr As UAUADODB.Parameter
            Get
                ' CodCompradorNet_usr and CodTelefoneNet_usr both use VarChar 10.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCompradorNet_usr", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodTelefoneNet_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTelefoneNet_usr", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodLoginExpNet_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodLoginExpNet_usr", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_usr As UAUADODB.Parameter
            Get
                ' Anexos_usr is TinyInt with size 0, like Status_usr and RepresentaGrupo_usr.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_usr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Email_usr As UAUADODB.Parameter
            Get
                ' @Email_usr and @UsuarioAD_usr are the widest text parameters, at 100 characters
                ' each.
                Return UAUADODBUtil.CriaADODBAParameter("@Email_usr", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_usr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RepresentaGrupo_usr As UAUADODB.Parameter
            Get
                ' RepresentaGrupo_usr is TinyInt, while the similarly named
                ' RepresentaDepartamento_usr below is Bit.
                Return UAUADODBUtil.CriaADODBAParameter("@RepresentaGrupo_usr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LoginSiteuau_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@LoginSiteuau_usr", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property SenhaSiteuau_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SenhaSiteuau_usr", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_usr As UAUADODB.Parameter
            Get
                ' DataCad_usr, DataAlt_usr and DataloginUau_usr are the DateTime parameters, each
                ' with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_usr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_usr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Usr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Usr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property UsarSeguranca_Usr As UAUADODB.Parameter
            Get
                ' UsarSeguranca_Usr and RepresentaDepartamento_usr are the two Bit parameters,
                ' backing the Boolean properties.
                Return UAUADODBUtil.CriaADODBAParameter("@UsarSeguranca_Usr", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RepresentaDepartamento_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RepresentaDepartamento_usr", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataloginUau_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataloginUau_usr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsuarioAD_usr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioAD_usr", SqlDbType.VarChar, 100)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' This class is exposed to COM and returns the same names as ColumnNames. Constants in the
    ''' ComVisible(False) ColumnNames class are not reachable from COM clients.
    ''' </summary>
    <ComClass()> _
    Public Class UsuariosColumnNames

        ''' <summary>
        ''' Each getter returns the ColumnNames constant, so COM callers get exactly the strings
        ''' that .NET callers use. For example, Login_usr returns "Login_usr".
        ''' </summary>
        Public ReadOnly Property Login_usr As String
            Get
                Return ColumnNames.Login_usr
            End Get
        End Property

        Public ReadOnly Property Nome_usr As String
            Get
                Return ColumnNames.Nome_usr
            End Get
        End Property

        Public ReadOnly Property Senha_usr As String
            Get
                Return ColumnNames.Senha_usr
            End Get
        End Property

        Public ReadOnly Property Status_usr As String
            Get
                Return ColumnNames.Status_usr
            End Get
        End Property

        Public ReadOnly Property Grupo_usr As String
            Get
                Return ColumnNames.Grupo_usr
            End Get
        End Property

        Public ReadOnly Property CodCompradorNet_usr As String
            Get
                Return ColumnNames.CodCompradorNet_usr
            End Get
        End Property

        Public ReadOnly Property CodTelefoneNet_usr As String
            Get
                Return ColumnNames.CodTelefoneNet_usr
            End Get
        End Property

        Public ReadOnly Property CodLoginExpNet_usr As String
            Get
                Return ColumnNames.CodLoginExpNet_usr
            End Get
        End Property

        Public ReadOnly Property Anexos_usr As String
            Get
                Return ColumnNames.Anexos_usr
            End Get
        End Property

        Public ReadOnly Property Email_usr As String
            Get
                Return ColumnNames.Email_usr
            End Get
        End Property

        Public ReadOnly Property CodPes_usr As String
            Get
                Return ColumnNames.CodPes_usr
            End Get
        End Property

        Public ReadOnly Property RepresentaGrupo_usr As String
            Get
                Return ColumnNames.RepresentaGrupo_usr
            End Get
        End Property

        Public ReadOnly Property LoginSiteuau_usr As String
            Get
                Return ColumnNames.LoginSiteuau_usr
            End Get
        End Property

        Public ReadOnly Property SenhaSiteuau_usr As String
            Get
                Return ColumnNames.SenhaSiteuau_usr
            End Get
        End Property

        Public ReadOnly Property DataCad_usr As String
            Get
                Return ColumnNames.DataCad_usr
            End Get
        End Property

        Public ReadOnly Property DataAlt_usr As String
            Get
                Return ColumnNames.DataAlt_usr
            End Get
        End Property

        Public ReadOnly Property UsrCad_Usr As String
            Get
                Return ColumnNames.UsrCad_Usr
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Usr As String
            Get
                Return ColumnNames.UsrAlt_Usr
            End Get
        End Property

        Public ReadOnly Property UsarSeguranca_Usr As String
            Get
                Return ColumnNames.UsarSeguranca_Usr
            End Get
        End Property

        Public ReadOnly Property RepresentaDepartamento_usr As String
            Get
                Return ColumnNames.RepresentaDepartamento_usr
            End Get
        End Property

        Public ReadOnly Property DataloginUau_usr As String
            Get
                Return ColumnNames.DataloginUau_usr
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_usr As String
            Get
                Return ColumnNames.UsuarioAD_usr
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These values are used for reads, null checks, where and join conditions. The insert derives
    ''' its column names from the parameter names instead, so both must spell each column the same
    ''' way.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
            ''' <summary>
            ''' Login_usr is the key column. GetPrimaryKeyFields returns the same literal rather
            ''' than this constant, so the two must change together.
            ''' </summary>
            Public Const Login_usr As String = "Login_usr"
            Public Const Nome_usr As String = "Nome_usr"
            Public Const Senha_usr As String = "Senha_usr"
            Public Const Status_usr As String = "Status_usr"
            Public Const Grupo_usr As String = "Grupo_usr"
            Public Const CodCompradorNet_usr As String = "CodCompradorNet_usr"
            Public Const CodTelefoneNet_usr As String = "CodTelefoneNet_usr"
            Public Const CodLoginExpNet_usr As String = "CodLoginExpNet_usr"
            Public Const Anexos_usr As String = "Anexos_usr"
            Public Const Email_usr As String = "Email_usr"
            Public Const CodPes_usr As String = "CodPes_usr"
            Public Const RepresentaGrupo_usr As String = "RepresentaGrupo_usr"
            Public Const LoginSiteuau_usr As String = "LoginSiteuau_usr"
            Public Const SenhaSiteuau_usr As String = "SenhaSiteuau_usr"
            Public Const DataCad_usr As String = "DataCad_usr"
            Public Const DataAlt_usr As String = "DataAlt_usr"
            Public Const UsrCad_Usr As String = "UsrCad_Usr"
            Public Const UsrAlt_Usr As String = "UsrAlt_Usr"
            Public Const UsarSeguranca_Usr As String = "UsarSeguranca_Usr"
            Public Const RepresentaDepartamento_usr As String = "RepresentaDepartamento_usr"
            Public Const DataloginUau_usr As String = "DataloginUau_usr"
            ''' <summary>
            ''' There are 22 names, matching the 22 parameters appended by CreateParameters and the
            ''' 22 slots in MyFields.
            ''' </summary>
            Public Const UsuarioAD_usr As String = "UsuarioAD_usr"
    End Class

    ''' <summary>
    ''' One slot per column for the recordset Field used by the typed accessors. The class is
    ''' private, so only this entity reads or fills the slots.
    ''' </summary>
    Private class MyFields

        ''' <summary>
        ''' Plain get and set with no logic. Each slot starts as Nothing and is handed to GetField
        ''' by the matching typed property.
        ''' </summary>
        Public Property Login_usr As UAUADODB.Field
            Get
                Return _Login_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _Login_usr = value
            End Set
        End Property

        Public Property Nome_usr As UAUADODB.Field
            Get
                Return _Nome_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _Nome_usr = value
            End Set
        End Property

        Public Property Senha_usr As UAUADODB.Field
            Get
                Return _Senha_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _Senha_usr = value
            End Set
        End Property

        Public Property Status_usr As UAUADODB.Field
            Get
                Return _Status_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _Status_usr = value
            End Set
        End Property

        Public Property Grupo_usr As UAUADODB.Field
            Get
                Return _Grupo_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _Grupo_usr = value
            End Set
        End Property

        Public Property CodCompradorNet_usr As UAUADODB.Field
            Get
                Return _CodCompradorNet_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _CodCompradorNet_usr = value
            End Set
        End Property

        Public Property CodTelefoneNet_usr As UAUADODB.Field
            Get
                Return _CodTelefoneNet_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _CodTelefoneNet_usr = value
            End Set
        End Property

        Public Property CodLoginExpNet_usr As UAUADODB.Field
            Get
                Return _CodLoginExpNet_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _CodLoginExpNet_usr = value
            End Set
        End Property

        Public Property Anexos_usr As UAUADODB.Field
            Get
                Return _Anexos_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _Anexos_usr = value
            End Set
        End Property

        Public Property Email_usr As UAUADODB.Field
            Get
                Return _Email_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _Email_usr = value
            End Set
        End Property

        Public Property CodPes_usr As UAUADODB.Field
            Get
                Return _CodPes_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _CodPes_usr = value
            End Set
        End Property

        Public Property RepresentaGrupo_usr As UAUADODB.Field
            Get
                Return _RepresentaGrupo_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _RepresentaGrupo_usr = value
            End Set
        End Property

        Public Property LoginSiteuau_usr As UAUADODB.Field
            Get
                Return _LoginSiteuau_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _LoginSiteuau_usr = value
            End Set
        End Property

        Public Property SenhaSiteuau_usr As UAUADODB.Field
            Get
                Return _SenhaSiteuau_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _SenhaSiteuau_usr = value
            End Set
        End Property

        Public Property DataCad_usr As UAUADODB.Field
            Get
                Return _DataCad_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _DataCad_usr = value
            End Set
        End Property

        Public Property DataAlt_usr As UAUADODB.Field
            Get
                Return _DataAlt_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _DataAlt_usr = value
            End Set
        End Property

        Public Property UsrCad_Usr As UAUADODB.Field
            Get
                Return _UsrCad_Usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _UsrCad_Usr = value
            End Set
        End Property

        Public Property UsrAlt_Usr As UAUADODB.Field
            Get
                Return _UsrAlt_Usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _UsrAlt_Usr = value
            End Set
        End Property

        Public Property UsarSeguranca_Usr As UAUADODB.Field
            Get
                Return _UsarSeguranca_Usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _UsarSeguranca_Usr = value
            End Set
        End Property

        Public Property RepresentaDepartamento_usr As UAUADODB.Field
            Get
                Return _RepresentaDepartamento_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _RepresentaDepartamento_usr = value
            End Set
        End Property

        Public Property DataloginUau_usr As UAUADODB.Field
            Get
                Return _DataloginUau_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _DataloginUau_usr = value
            End Set
        End Property

        Public Property UsuarioAD_usr As UAUADODB.Field
            Get
                Return _UsuarioAD_usr
            End Get
            Set(ByVal value As UAUADODB.Field) 
                _UsuarioAD_usr = value
            End Set
        End Property

        ''' <summary>
        ''' Backing stores for the slots, all Nothing when the entity is created.
        ''' </summary>
        Private _Login_usr As UAUADODB.Field
        Private _Nome_usr As UAUADODB.Field
        Private _Senha_usr As UAUADODB.Field
        Private _Status_usr As UAUADODB.Field
        Private _Grupo_usr As UAUADODB.Field
        Private _CodCompradorNet_usr As UAUADODB.Field
        Private _CodTelefoneNet_usr As UAUADODB.Field
        Private _CodLoginExpNet_usr As UAUADODB.Field
        Private _Anexos_usr As UAUADODB.Field
        Private _Email_usr As UAUADODB.Field
        Private _CodPes_usr As UAUADODB.Field
        Private _RepresentaGrupo_usr As UAUADODB.Field
        Private _LoginSiteuau_usr As UAUADODB.Field
        Private _SenhaSiteuau_usr As UAUADODB.Field
        Private _DataCad_usr As UAUADODB.Field
        Private _DataAlt_usr As UAUADODB.Field
        Private _UsrCad_Usr As UAUADODB.Field
        Private _UsrAlt_Usr As UAUADODB.Field
        Private _UsarSeguranca_Usr As UAUADODB.Field
        Private _RepresentaDepartamento_usr As UAUADODB.Field
        Private _DataloginUau_usr As UAUADODB.Field
        Private _UsuarioAD_usr As UAUADODB.Field
    End Class


    ''' <summary>
    ''' Builds the INSERT text from the command's own parameter collection, so the column list
    ''' cannot drift from the parameters that carry the values.
    ''' </summary>
    Protected overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is built on each call, so parameters from an earlier insert never leak
        ' into the next one.
        Dim _cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' _nl collects the bracketed column list and _vl one "?" per column. Both grow in the same
        ' loop.
        Dim _nl As StringBuilder = New StringBuilder() 
        Dim _vl As StringBuilder = New StringBuilder()
  
        ' Text commands with positional "?" placeholders. Binding depends on parameter order, not
        ' on names.
        _cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Must run before the loop, which reads the parameters this call appends. With none
        ' appended, the builders would stay empty.
        Me.CreateParameters(_cmd)

        ' The loop runs over the parameters just appended by CreateParameters, so the statement
        ' covers every column, including ones the caller left NULL.
        For Each p As UAUADODB.Parameter In _cmd.Parameters
            _nl.Append("[")
            ' Parameter names are the column names with a leading "@", so stripping the "@" yields
            ' the column name. Renaming a parameter away from its column breaks the INSERT column
            ' list.
            _nl.Append(p.Name.Replace("@", ""))
		    ' For @Login_usr the three appends give "[Login_usr],".
		    _nl.Append("],")
            ' Appending one placeholder in the same iteration keeps the two lists the same length.
            _vl.Append("?,")
    	Next

        ' Column list and placeholders come from the same loop, so the Nth "?" binds to the Nth
        ' parameter appended by CreateParameters. ToString(0, Length - 1) drops the trailing
        ' comma, e.g. "[Login_usr],[Nome_usr]," becomes "[Login_usr],[Nome_usr]" and "?,?,"
        ' becomes "?,?". CreateParameters always appends 22 parameters, so the builders are never
        ' empty and Length - 1 is never negative.
        _cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _nl.ToString(0, _nl.Length - 1), _vl.ToString(0, _vl.Length - 1))
		

        ' Only the type, parameters and text are set in this method. Nothing here assigns a
        ' connection or parameter values.
        Return _cmd
    End Function
	
    ''' <summary>
    ''' The UPDATE uses the same 22 parameters in the same order as the insert. The base class
    ''' composes the statement text from that collection.
    ''' </summary>
    Protected overrides Function GetUpdateCommand() As UAUADODB.Command
        ' A fresh command for each call, as in GetInsertCommand.
        Dim _cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' adCmdText, as for insert and delete, so the text from GetSQLUpdate is sent as SQL rather
        ' than as a procedure name.
        _cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(_cmd)

        ' GetSQLUpdate sees the collection only after all 22 appends, so the text it builds
        ' reflects their names and order.
        _cmd.CommandText = MyBase.GetSQLUpdate(_cmd.Parameters)
		

        Return _cmd
    End Function

    ''' <summary>
    ''' Deletes by key only. No other column takes part in the condition.
    ''' </summary>
    Protected overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim _sqlWhere As StringBuilder = New StringBuilder()
        ' A new command for each call, holding only the key parameter.
        Dim _cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        _cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters.Login_usr builds a new parameter object, separate from any used by an insert
        ' or update.
        _cmd.Parameters.Append(Parameters.Login_usr)
        ' The declaration text is built from the parameters already in the command. Login_usr must
        ' therefore be appended before this line, or the DELETE would refer to an undeclared
        ' parameter.
        _cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(_cmd)
        ' The condition comes from the base class, which uses GetPrimaryKeyFields. The only
        ' parameter appended above is Login_usr, so the key list and this command must stay a
        ' single Login_usr column.
        _cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return _cmd
    End Function

    ''' <summary>
    ''' The order of these appends defines both the INSERT column order and the position each "?"
    ''' value binds to. Reordering, adding or removing a line changes the shape of every insert and
    ''' of the parameter collection handed to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Login_usr goes first, and GetDeleteCommand appends the same key parameter alone, so the
        ' key sits at position one in every command built in this class.
        cmd.Parameters.Append(Parameters.Login_usr)
        cmd.Parameters.Append(Parameters.Nome_usr)
        cmd.Parameters.Append(Parameters.Senha_usr)
        cmd.Parameters.Append(Parameters.Status_usr)
        cmd.Parameters.Append(Parameters.Grupo_usr)
        cmd.Parameters.Append(Parameters.CodCompradorNet_usr)
        cmd.Parameters.Append(Parameters.CodTelefoneNet_usr)
        cmd.Parameters.Append(Parameters.CodLoginExpNet_usr)
        cmd.Parameters.Append(Parameters.Anexos_usr)
        cmd.Parameters.Append(Parameters.Email_usr)
        cmd.Parameters.Append(Parameters.CodPes_usr)
        cmd.Parameters.Append(Parameters.RepresentaGrupo_usr)
        cmd.Parameters.Append(Parameters.LoginSiteuau_usr)
        cmd.Parameters.Append(Parameters.SenhaSiteuau_usr)
        cmd.Parameters.Append(Parameters.DataCad_usr)
        cmd.Parameters.Append(Parameters.DataAlt_usr)
        cmd.Parameters.Append(Parameters.UsrCad_Usr)
        cmd.Parameters.Append(Parameters.UsrAlt_Usr)
        cmd.Parameters.Append(Parameters.UsarSeguranca_Usr)
        cmd.Parameters.Append(Parameters.RepresentaDepartamento_usr)
        cmd.Parameters.Append(Parameters.DataloginUau_usr)
        ' The 22nd and last append. GetInsertCommand relies on at least one append when it trims
        ' the trailing commas.
        cmd.Parameters.Append(Parameters.UsuarioAD_usr)
        
    End Sub
	
	''' <summary>
	''' This is the single key column for FindByPrimaryKey, GetWherePrimaryKey and the DELETE. It
	''' must equal ColumnNames.Login_usr and the name behind Parameters.Login_usr without the "@".
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A one-element array. A composite key would need more names here, more parameters in
		' GetDeleteCommand and more arguments to LoadByPrimaryKey.
		return new string() { "Login_usr"}
	End Function 
	
	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so cost grows with Index. Index zero or
	''' below lands on the first row. Index at or past RowCount steps RowCount - 1 times, which
	''' leaves the cursor on the last row. For example, with 3 rows Item(2) moves twice to the third
	''' row, and Item(5) moves twice to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As integer
		
		' Checked first, so with RowCount 0 any Index of 0 or more takes this branch.
		If index >= MyBase.RowCount Then
			' Rewind must come first because MoveNext only counts forward from the current
			' position.
			MyBase.Rewind()
			' Runs RowCount - 1 times. With RowCount 1 the bound is -1, and with RowCount 0 it is
			' -2, so the body never runs and the cursor stays where Rewind left it.
			For i = 0 to MyBase.RowCount - 2
				MyBase.MoveNext()
			Next		
			exit sub
		end if

		' Reached only with Index below RowCount. Negative values land here too and end on the
		' first row.
		If index <= 0 Then
			MyBase.Rewind()
			return
		end if
		
		MyBase.Rewind()
		' Steps Index times from the first row. For example, Index 1 makes one MoveNext and stops
		' on the second row.
		For i = 0 To index - 1
			MyBase.MoveNext()
		Next
	End Sub
			
    ''' <summary>
    ''' Creates the proxy on first use and registers it with the query once. Later calls return the
    ''' same proxy, so joins added through it stay attached to this query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins) 
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read. Once set, it is never replaced.
    ''' </summary>
    Private _joins as JoinsProxy = Nothing

    ''' <summary>
    ''' Indexes the joins registered on the query by alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' Returns Nothing for an alias that was never joined, so callers must test before use.
        ''' Each call wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public ReadOnly Property JoinedAlias(ByVal key As String) As JoinClause
            Get
                ' Contains and Item come from ListJoinsParameter and look the join up by the alias
                ' string passed as key.
                If MyBase.Contains(key) Then
                    ' Each read builds a new wrapper, so its _J caches start empty. For example,
                    ' reading Joins("A").Login_usr twice makes two wrappers but only one
                    ' condition, because the tear-off finds the first one in joinConditions.
                    Return New JoinClause(MyBase.Item(key))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed access to join conditions for one joined alias. It is not exposed to COM.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one holds the JoinParameter itself, not
        ''' its owning clause, and writes conditions straight onto it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' JoinClause.TearOff passes its own JoinParameter, so tear-offs from different
            ''' wrappers of one join edit the same conditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property Login_usr() As JoinCondition
                Get
                    ' An existing condition for the column is returned instead of adding another.
                    ' Repeated access through any JoinClause wrapper for the same join therefore
                    ' never duplicates a condition.
                    if _clause.joinConditions.ContainsKey(ColumnNames.Login_usr) then
                        ' Returns the stored condition as it is, so any operand or value set on it
                        ' earlier is kept.
                        Return _clause.joinConditions(ColumnNames.Login_usr)
                    end if
                    ' The table name is the literal "Usuarios", not QuerySource. If the
                    ' constructor's QuerySource changes, every join condition here must change
                    ' with it.
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.Login_usr, Parameters.Login_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    ' The last argument here is the literal table name.
                    ' JoinClause.AddJoinCondition passes Nothing in that position and qualifies
                    ' the key with an alias instead.
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Nome_usr() As JoinCondition
                Get
                    ' Same lookup-then-add pattern. The dictionary key is the bare column name
                    ' from ColumnNames.
                    if _clause.joinConditions.ContainsKey(ColumnNames.Nome_usr) then
                        Return _clause.joinConditions(ColumnNames.Nome_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.Nome_usr, Parameters.Nome_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Senha_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.Senha_usr) then
                        Return _clause.joinConditions(ColumnNames.Senha_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.Senha_usr, Parameters.Senha_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Status_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.Status_usr) then
                        Return _clause.joinConditions(ColumnNames.Status_usr)
                    end if
                    ' The Status_usr join condition is built on the TinyInt parameter with the
                    ' Equal operand.
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.Status_usr, Parameters.Status_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Grupo_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.Grupo_usr) then
                        ' The Grupo_usr condition uses the VarChar 5 parameter. A condition that
                        ' is found is returned without changes.
                        Return _clause.joinConditions(ColumnNames.Grupo_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.Grupo_usr, Parameters.Grupo_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CodCompradorNet_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.CodCompradorNet_usr) then
                        Return _clause.joinConditions(ColumnNames.CodCompradorNet_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.CodCompradorNet_usr, Parameters.CodCompradorNet_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CodTelefoneNet_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.CodTelefoneNet_usr) then
                        Return _clause.joinConditions(ColumnNames.CodTelefoneNet_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.CodTelefoneNet_usr, Parameters.CodTelefoneNet_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CodLoginExpNet_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.CodLoginExpNet_usr) then
                        Return _clause.joinConditions(ColumnNames.CodLoginExpNet_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.CodLoginExpNet_usr, Parameters.CodLoginExpNet_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Anexos_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.Anexos_usr) then
                        Return _clause.joinConditions(ColumnNames.Anexos_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.Anexos_usr, Parameters.Anexos_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Email_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.Email_usr) then
                        Return _clause.joinConditions(ColumnNames.Email_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.Email_usr, Parameters.Email_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CodPes_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.CodPes_usr) then
                        Return _clause.joinConditions(ColumnNames.CodPes_usr)
                    end if
                    ' The CodPes_usr join condition uses the Int parameter.
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.CodPes_usr, Parameters.CodPes_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property RepresentaGrupo_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.RepresentaGrupo_usr) then
                        Return _clause.joinConditions(ColumnNames.RepresentaGrupo_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.RepresentaGrupo_usr, Parameters.RepresentaGrupo_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property LoginSiteuau_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.LoginSiteuau_usr) then
                        Return _clause.joinConditions(ColumnNames.LoginSiteuau_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.LoginSiteuau_usr, Parameters.LoginSiteuau_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property SenhaSiteuau_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.SenhaSiteuau_usr) then
                        Return _clause.joinConditions(ColumnNames.SenhaSiteuau_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.SenhaSiteuau_usr, Parameters.SenhaSiteuau_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataCad_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.DataCad_usr) then
                        Return _clause.joinConditions(ColumnNames.DataCad_usr)
                    end if
                    ' The DataCad_usr join condition uses the DateTime parameter and the Equal
                    ' operand.
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.DataCad_usr, Parameters.DataCad_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataAlt_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.DataAlt_usr) then
                        Return _clause.joinConditions(ColumnNames.DataAlt_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.DataAlt_usr, Parameters.DataAlt_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrCad_Usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.UsrCad_Usr) then
                        Return _clause.joinConditions(ColumnNames.UsrCad_Usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.UsrCad_Usr, Parameters.UsrCad_Usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.UsrAlt_Usr) then
                        Return _clause.joinConditions(ColumnNames.UsrAlt_Usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.UsrAlt_Usr, Parameters.UsrAlt_Usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsarSeguranca_Usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.UsarSeguranca_Usr) then
                        Return _clause.joinConditions(ColumnNames.UsarSeguranca_Usr)
                    end if
                    ' Bit parameter. The condition starts as Equal, like every other one in this
                    ' class.
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.UsarSeguranca_Usr, Parameters.UsarSeguranca_Usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property RepresentaDepartamento_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.RepresentaDepartamento_usr) then
                        Return _clause.joinConditions(ColumnNames.RepresentaDepartamento_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.RepresentaDepartamento_usr, Parameters.RepresentaDepartamento_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataloginUau_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.DataloginUau_usr) then
                        Return _clause.joinConditions(ColumnNames.DataloginUau_usr)
                    end if
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.DataloginUau_usr, Parameters.DataloginUau_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsuarioAD_usr() As JoinCondition
                Get
                    if _clause.joinConditions.ContainsKey(ColumnNames.UsuarioAD_usr) then
                        Return _clause.joinConditions(ColumnNames.UsuarioAD_usr)
                    end if
                    ' This is the last join tear-off. Every property in this class passes "",
                    ' False and Nothing in the same positions.
                    dim jc as JoinCondition = New JoinCondition(ColumnNames.UsuarioAD_usr, Parameters.UsuarioAD_usr, "", WhereParameter.Operand.Equal, False, Nothing, "Usuarios")
                    _clause.AddJoinCondition(jc)
                    Return jc
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor. All join tear-off properties read and write conditions
            ''' on it.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' The wrapper holds the shared JoinParameter. Conditions and result columns added here
        ''' live on that parameter, not on this wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter) 
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' A tear-off is created once per wrapper. Tear-off properties still check the
        ''' JoinParameter for an existing condition, so a second wrapper does not duplicate
        ''' conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Passes the shared JoinParameter rather than Me, so the tear-off works on the
                    ' same conditions as any other wrapper of this join.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are kept on the shared JoinParameter, so they persist after this
        ''' JoinClause wrapper is discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable ( ColumnName )
        End Sub

        Public Sub ClearResultColumn()
            ' Clears only result columns. Join conditions stay on the JoinParameter.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears conditions on the shared JoinParameter. Conditions cached in the _J fields of
        ''' this wrapper are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Protected, so only a class derived from JoinClause can call it. With the dictionary
            ' cleared, the next property read finds no entry and adds a new condition.
            Me._joinparameter.JoinConditions.Clear()
            Me._Login_usr_J = Nothing
            Me._Nome_usr_J = Nothing
            Me._Senha_usr_J = Nothing
            Me._Status_usr_J = Nothing
            Me._Grupo_usr_J = Nothing
            Me._CodCompradorNet_usr_J = Nothing
            Me._CodTelefoneNet_usr_J = Nothing
            Me._CodLoginExpNet_usr_J = Nothing
            Me._Anexos_usr_J = Nothing
            Me._Email_usr_J = Nothing
            Me._CodPes_usr_J = Nothing
            Me._RepresentaGrupo_usr_J = Nothing
            Me._LoginSiteuau_usr_J = Nothing
            Me._SenhaSiteuau_usr_J = Nothing
            Me._DataCad_usr_J = Nothing
            Me._DataAlt_usr_J = Nothing
            Me._UsrCad_Usr_J = Nothing
            Me._UsrAlt_Usr_J = Nothing
            Me._UsarSeguranca_Usr_J = Nothing
            Me._RepresentaDepartamento_usr_J = Nothing
            Me._DataloginUau_usr_J = Nothing
            Me._UsuarioAD_usr_J = Nothing
        End Sub

        Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition = Nothing
            Dim key As String = String.Empty
            If FromJoinClause Is Nothing Then
                ' The "@" is stripped the same way GetInsertCommand strips it, so parameter names
                ' must equal column names here too.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' The key doubles as the dictionary key, so asking twice for the same column and alias
            ' returns the first condition instead of adding a second.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                jc = CType(Me._joinparameter.JoinConditions(key), JoinCondition)
            Else
                ' The Operand applies only when the condition is first created. A later call for
                ' the same key with another operand returns the existing condition unchanged.
                jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function


        ''' <summary>
        ''' The first condition returned is cached. Later reads of this property on the same wrapper
        ''' skip the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Login_usr() As JoinCondition
            Get
                If _Login_usr_J Is Nothing Then
                    _Login_usr_J = TearOff.Login_usr
                End If
                Return _Login_usr_J
            End Get
        End Property

        Public ReadOnly Property Nome_usr() As JoinCondition
            Get
                If _Nome_usr_J Is Nothing Then
                    ' Cached for this wrapper only. A new wrapper from Joins(alias) starts with
                    ' this slot empty and asks the tear-off, which returns the stored condition.
                    _Nome_usr_J = TearOff.Nome_usr
                End If
                Return _Nome_usr_J
            End Get
        End Property

        Public ReadOnly Property Senha_usr() As JoinCondition
            Get
                If _Senha_usr_J Is Nothing Then
                    _Senha_usr_J = TearOff.Senha_usr
                End If
                Return _Senha_usr_J
            End Get
        End Property

        Public ReadOnly Property Status_usr() As JoinCondition
            Get
                If _Status_usr_J Is Nothing Then
                    _Status_usr_J = TearOff.Status_usr
                End If
                Return _Status_usr_J
            End Get
        End Property

        Public ReadOnly Property Grupo_usr() As JoinCondition
            Get
                If _Grupo_usr_J Is Nothing Then
                    _Grupo_usr_J = TearOff.Grupo_usr
                End If
                Return _Grupo_usr_J
            End Get
        End Property

        Public ReadOnly Property CodCompradorNet_usr() As JoinCondition
            Get
                If _CodCompradorNet_usr_J Is Nothing Then
                    _CodCompradorNet_usr_J = TearOff.CodCompradorNet_usr
                End If
                Return _CodCompradorNet_usr_J
            End Get
        End Property

        Public ReadOnly Property CodTelefoneNet_usr() As JoinCondition
            Get
                If _CodTelefoneNet_usr_J Is Nothing Then
                    _CodTelefoneNet_usr_J = TearOff.CodTelefoneNet_usr
                End If
                Return _CodTelefoneNet_usr_J
            End Get
        End Property

        Public ReadOnly Property CodLoginExpNet_usr() As JoinCondition
            Get
                If _CodLoginExpNet_usr_J Is Nothing Then
                    _CodLoginExpNet_usr_J = TearOff.CodLoginExpNet_usr
                End If
                Return _CodLoginExpNet_usr_J
            End Get
        End Property

        Public ReadOnly Property Anexos_usr() As JoinCondition
            Get
                If _Anexos_usr_J Is Nothing Then
                    _Anexos_usr_J = TearOff.Anexos_usr
                End If
                Return _Anexos_usr_J
            End Get
        End Property

        Public ReadOnly Property Email_usr() As JoinCondition
            Get
                If _Email_usr_J Is Nothing Then
                    _Email_usr_J = TearOff.Email_usr
                End If
                Return _Email_usr_J
            End Get
        End Property

        Public ReadOnly Property CodPes_usr() As JoinCondition
            Get
                If _CodPes_usr_J Is Nothing Then
                    _CodPes_usr_J = TearOff.CodPes_usr
                End If
                Return _CodPes_usr_J
            End Get
        End Property

        Public ReadOnly Property RepresentaGrupo_usr() As JoinCondition
            Get
                If _RepresentaGrupo_usr_J Is Nothing Then
                    _RepresentaGrupo_usr_J = TearOff.RepresentaGrupo_usr
                End If
                Return _RepresentaGrupo_usr_J
            End Get
        End Property

        Public ReadOnly Property LoginSiteuau_usr() As JoinCondition
            Get
                If _LoginSiteuau_usr_J Is Nothing Then
                    _LoginSiteuau_usr_J = TearOff.LoginSiteuau_usr
                End If
                Return _LoginSiteuau_usr_J
            End Get
        End Property

        Public ReadOnly Property SenhaSiteuau_usr() As JoinCondition
            Get
                If _SenhaSiteuau_usr_J Is Nothing Then
                    _SenhaSiteuau_usr_J = TearOff.SenhaSiteuau_usr
                End If
                Return _SenhaSiteuau_usr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_usr() As JoinCondition
            Get
                If _DataCad_usr_J Is Nothing Then
                    _DataCad_usr_J = TearOff.DataCad_usr
                End If
                Return _DataCad_usr_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_usr() As JoinCondition
            Get
                If _DataAlt_usr_J Is Nothing Then
                    _DataAlt_usr_J = TearOff.DataAlt_usr
                End If
                Return _DataAlt_usr_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Usr() As JoinCondition
            Get
                If _UsrCad_Usr_J Is Nothing Then
                    _UsrCad_Usr_J = TearOff.UsrCad_Usr
                End If
                Return _UsrCad_Usr_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Usr() As JoinCondition
            Get
                If _UsrAlt_Usr_J Is Nothing Then
                    _UsrAlt_Usr_J = TearOff.UsrAlt_Usr
                End If
                Return _UsrAlt_Usr_J
            End Get
        End Property

        Public ReadOnly Property UsarSeguranca_Usr() As JoinCondition
            Get
                If _UsarSeguranca_Usr_J Is Nothing Then
                    _UsarSeguranca_Usr_J = TearOff.UsarSeguranca_Usr
                End If
                Return _UsarSeguranca_Usr_J
            End Get
        End Property

        Public ReadOnly Property RepresentaDepartamento_usr() As JoinCondition
            Get
                If _RepresentaDepartamento_usr_J Is Nothing Then
                    _RepresentaDepartamento_usr_J = TearOff.RepresentaDepartamento_usr
                End If
                Return _RepresentaDepartamento_usr_J
            End Get
        End Property

        Public ReadOnly Property DataloginUau_usr() As JoinCondition
            Get
                If _DataloginUau_usr_J Is Nothing Then
                    _DataloginUau_usr_J = TearOff.DataloginUau_usr
                End If
                Return _DataloginUau_usr_J
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_usr() As JoinCondition
            Get
                If _UsuarioAD_usr_J Is Nothing Then
                    _UsuarioAD_usr_J = TearOff.UsuarioAD_usr
                End If
                Return _UsuarioAD_usr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches for this wrapper, all Nothing at construction. ClearJoinConditions resets them
        ''' together with the shared dictionary.
        ''' </summary>
        Private _Login_usr_J as JoinCondition = Nothing
        Private _Nome_usr_J as JoinCondition = Nothing
        Private _Senha_usr_J as JoinCondition = Nothing
        Private _Status_usr_J as JoinCondition = Nothing
        Private _Grupo_usr_J as JoinCondition = Nothing
        Private _CodCompradorNet_usr_J as JoinCondition = Nothing
        Private _CodTelefoneNet_usr_J as JoinCondition = Nothing
        Private _CodLoginExpNet_usr_J as JoinCondition = Nothing
        Private _Anexos_usr_J as JoinCondition = Nothing
        Private _Email_usr_J as JoinCondition = Nothing
        Private _CodPes_usr_J as JoinCondition = Nothing
        Private _RepresentaGrupo_usr_J as JoinCondition = Nothing
        Private _LoginSiteuau_usr_J as JoinCondition = Nothing
        Private _SenhaSiteuau_usr_J as JoinCondition = Nothing
        Private _DataCad_usr_J as JoinCondition = Nothing
        Private _DataAlt_usr_J as JoinCondition = Nothing
        Private _UsrCad_Usr_J as JoinCondition = Nothing
        Private _UsrAlt_Usr_J as JoinCondition = Nothing
        Private _UsarSeguranca_Usr_J as JoinCondition = Nothing
        Private _RepresentaDepartamento_usr_J as JoinCondition = Nothing
        Private _DataloginUau_usr_J as JoinCondition = Nothing
        Private _UsuarioAD_usr_J as JoinCondition = Nothing

        ''' <summary>
        ''' The shared join this wrapper edits. Several wrappers may point to the same one.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created on the first TearOff read and kept for this wrapper.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Every write path (AddNew, Insert, Alter) runs this check before touching the recordset or
    ''' the database.
    ''' </summary>
    Private Sub ValidaDados(ByVal objUsuariosInfo As UsuariosInfo)
        Try
            ' The catch only rethrows, so the ExceptionValoresInvalidos raised by
            ' ValidaDadosNotNull reaches the caller unchanged.
            ValidaDadosNotNull(objUsuariosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Login_usr As String)
    End Sub

    ''' <summary>
    ''' Only Login_usr, Nome_usr and Senha_usr are required, and only Nothing is rejected. An empty
    ''' string passes this check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objUsuariosInfo As UsuariosInfo)
        ' Collects the names of missing columns, each followed by a comma.
        Dim tnn As String = ""
        Try
            If objUsuariosInfo.Login_usr Is Nothing Then
                tnn &= "Login_usr,"
            End If
            If objUsuariosInfo.Nome_usr Is Nothing Then
                tnn &= "Nome_usr,"
            End If
            If objUsuariosInfo.Senha_usr Is Nothing Then
                tnn &= "Senha_usr,"
            End If

            ' All missing names are gathered before throwing, so one exception reports every gap.
            ' For example, a missing login and password give "Login_usr,Senha_usr," with a
            ' trailing comma.
            If tnn <> "" Then
                ' The list of names goes in the second argument, and the first is an empty string.
                Throw (New ExceptionValoresInvalidos("", tnn))
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. This catch
            ' block changes no behaviour.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies a UsuariosInfo into the recordset. When rows are already loaded it first looks the
    ''' key up. A match leaves the cursor on that row, and the assignments below overwrite it in
    ''' memory instead of adding a second row with the same Login_usr.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objUsuariosInfo As UsuariosInfo)
        Try

            ' Validation comes before any cursor move or new row, so a rejected info object leaves
            ' the recordset as it was.
            ValidaDados(objUsuariosInfo)

            '-------------------
            'Trecho para Validar se existe um registro com a mesma PK

            'Se inserindo com Chaves Primárias, validar através de consulta se já existe uma entidade com a mesma chave
            If MyBase.RowCount <> 0 Then 'se for 0, então é a primeira inclusão (nenhum registro inserido)

                MyBase.FindByPrimaryKey(objUsuariosInfo)

                ' EOF after the lookup means no loaded row has this key, so a fresh row is
                ' started. Otherwise the found row becomes the target of the copy.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Uses MyBase.AddNew, the same call the override at the top of the class
                    ' makes, so the effect matches calling that override.
                    MyBase.AddNew()
                End If
            Else
                ' With an empty recordset no lookup is possible, so a new row is always added.
                MyBase.AddNew()
            End If

            ' Login_usr, Nome_usr and Senha_usr have already passed the not-Nothing check in
            ' ValidaDados. Status_usr is copied without a null test, so the row always receives
            ' the value the info object returns.
            Me.Login_usr = objUsuariosInfo.Login_usr
            ' Required columns are written straight through their typed setters. The optional ones
            ' below first test IsColumnNull on the info object.
            Me.Nome_usr = objUsuariosInfo.Nome_usr
            Me.Senha_usr = objUsuariosInfo.Senha_usr
            Me.Status_usr = objUsuariosInfo.Status_usr
            ' For optional columns, NULL in the info object is kept as NULL in the row instead of
            ' being turned into a default value by the typed getter.
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().Grupo_usr) Then
                ' The name comes from objUsuariosInfo.ColumnNames(), so it must spell the column
                ' as _Usuarios.ColumnNames does for SetColumnNull to find the field on this
                ' entity.
                SetColumnNull(objUsuariosInfo.ColumnNames().Grupo_usr)
            Else
                Me.Grupo_usr = objUsuariosInfo.Grupo_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().CodCompradorNet_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().CodCompradorNet_usr)
            Else
                Me.CodCompradorNet_usr = objUsuariosInfo.CodCompradorNet_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().CodTelefoneNet_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().CodTelefoneNet_usr)
            Else
                Me.CodTelefoneNet_usr = objUsuariosInfo.CodTelefoneNet_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().CodLoginExpNet_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().CodLoginExpNet_usr)
            Else
                Me.CodLoginExpNet_usr = objUsuariosInfo.CodLoginExpNet_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().Anexos_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().Anexos_usr)
            Else
                Me.Anexos_usr = objUsuariosInfo.Anexos_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().Email_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().Email_usr)
            Else
                Me.Email_usr = objUsuariosInfo.Email_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().CodPes_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().CodPes_usr)
            Else
                ' For example, an info object with CodPes_usr NULL leaves this row's CodPes_usr
                ' NULL instead of copying the Integer getter's result.
                Me.CodPes_usr = objUsuariosInfo.CodPes_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().RepresentaGrupo_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().RepresentaGrupo_usr)
            Else
                Me.RepresentaGrupo_usr = objUsuariosInfo.RepresentaGrupo_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().LoginSiteuau_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().LoginSiteuau_usr)
            Else
                Me.LoginSiteuau_usr = objUsuariosInfo.LoginSiteuau_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().SenhaSiteuau_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().SenhaSiteuau_usr)
            Else
                Me.SenhaSiteuau_usr = objUsuariosInfo.SenhaSiteuau_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().DataCad_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().DataCad_usr)
            Else
                ' DateTime columns follow the same rule, so a NULL DataCad_usr stays NULL rather
                ' than becoming a date.
                Me.DataCad_usr = objUsuariosInfo.DataCad_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().DataAlt_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().DataAlt_usr)
            Else
                Me.DataAlt_usr = objUsuariosInfo.DataAlt_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().UsrCad_Usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().UsrCad_Usr)
            Else
                Me.UsrCad_Usr = objUsuariosInfo.UsrCad_Usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().UsrAlt_Usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().UsrAlt_Usr)
            Else
                Me.UsrAlt_Usr = objUsuariosInfo.UsrAlt_Usr
            End If
            ' These two Boolean columns are copied without a null test, so the row always gets a
            ' value for them even if the info object marks them NULL.
            Me.UsarSeguranca_Usr = objUsuariosInfo.UsarSeguranca_Usr
            Me.RepresentaDepartamento_usr = objUsuariosInfo.RepresentaDepartamento_usr
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().DataloginUau_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().DataloginUau_usr)
            Else
                Me.DataloginUau_usr = objUsuariosInfo.DataloginUau_usr
            End If
            If objUsuariosInfo.IsColumnNull(objUsuariosInfo.ColumnNames().UsuarioAD_usr) Then
                SetColumnNull(objUsuariosInfo.ColumnNames().UsuarioAD_usr)
            Else
                Me.UsuarioAD_usr = objUsuariosInfo.UsuarioAD_usr
            End If

        Catch ex As Exception
            ' Rethrows unchanged. Columns already assigned before a failure keep their new values,
            ' since nothing here undoes them.
            Throw
        End Try
    End Sub
    Public Overloads Sub Insert(ByVal objUsuariosInfo As UsuariosInfo)
        Try
            ' Validation runs first, so an info object missing a required field never reaches the
            ' base insert.
            ValidaDados(objUsuariosInfo)

            ' The base Insert receives the info object unchanged. This overload adds only the
            ' required-field check.
            MyBase.Insert(objUsuariosInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objUsuariosInfo As UsuariosInfo)
        Try
            ' Same order as Insert: required fields are checked before the base update runs.
            ValidaDados(objUsuariosInfo)

            ' The info object passes to the base Alter unchanged once ValidaDados succeeds.
            MyBase.Alter(objUsuariosInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Only the key is filled in, because the delete command carries just the Login_usr parameter.
    ''' The other fields of the info object are not needed.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Login_usr As String)
        Try
            ValidaDELETE(Login_usr)

            ' Builds an info object carrying only the key. Other columns stay at their
            ' UsuariosInfo defaults.
            Dim objUsuariosInfo As UsuariosInfo = New Talledex.UAU.Repositorio.UsuariosInfo
            objUsuariosInfo.Login_usr = Login_usr

            ' Calls the UsuariosInfo overload below, so the recordset sync there also runs for
            ' this path.
            Me.Delete(objUsuariosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objUsuariosInfo As UsuariosInfo)
        Dim objAux As Usuarios = new Usuarios()
        Try

            ' VB names are case-insensitive, so this calls ValidaDELETE.
            ValidaDelete(objUsuariosInfo.Login_usr)

            ' The database row is removed first. The block below only brings the loaded recordset
            ' in line with it.
            MyBase.Delete(objUsuariosInfo)

            'Trecho para incrementar funcionalidade de deltar registro sem a necessidade de fechar/reabrir o formulário
            '------------------------
            If MyBase.RowCount <> 0 Then

                ' Saves the cursor position and filter so the key lookup below does not leave the
                ' caller on a different row. RestaurarPosicaoFiltro restores them afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                'Trecho de código para buscar o próximo registro depois do DELETE.
                Dim objAuxInfo As UsuariosInfo = New UsuariosInfo()
                ' Only the key is copied to the lookup object. The caller's info object is not
                ' used for the search.
                objAuxInfo.Login_usr = objUsuariosInfo.Login_usr

                'Procura o registro atual dentro do filtro
                MyBase.FindByPrimaryKey(objAuxInfo)

                ' EOF means the deleted key was not among the rows visible under the current
                ' filter, so no local row is removed.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' adAffectCurrent limits the local removal to the row found by the key lookup.
                    ' Other loaded rows stay untouched.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Uses the same adAffectCurrent scope as the Delete above, so only that one
                    ' row's pending change is settled.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not the row was found, so the saved position and filter are
                ' always put back.
                MyBase.RestaurarPosicaoFiltro()
            End If
            '------------------------

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns a snapshot of the current row as a new UsuariosInfo. Changing it later does not
    ''' touch the recordset.
    ''' </summary>
    Public Function GetInfoData() As UsuariosInfo
        Dim objInfo As UsuariosInfo = New UsuariosInfo

        ' The copy is skipped when EOF or BOF is true, which means there is no current row. In
        ' that case a blank UsuariosInfo is returned.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Login_usr, Nome_usr, Senha_usr and Status_usr are read without a null test. Optional
            ' columns below are copied only when they are not NULL.
            objInfo.Login_usr = Me.Login_usr
            objInfo.Nome_usr = Me.Nome_usr
            objInfo.Senha_usr = Me.Senha_usr
            objInfo.Status_usr = Me.Status_usr
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.Grupo_usr) Then
                ' Left unassigned when the row has NULL, matching AddNew's handling of the same
                ' column.
                objInfo.Grupo_usr = Me.Grupo_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.CodCompradorNet_usr) Then
                objInfo.CodCompradorNet_usr = Me.CodCompradorNet_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.CodTelefoneNet_usr) Then
                objInfo.CodTelefoneNet_usr = Me.CodTelefoneNet_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.CodLoginExpNet_usr) Then
                objInfo.CodLoginExpNet_usr = Me.CodLoginExpNet_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.Anexos_usr) Then
                objInfo.Anexos_usr = Me.Anexos_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.Email_usr) Then
                objInfo.Email_usr = Me.Email_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.CodPes_usr) Then
                objInfo.CodPes_usr = Me.CodPes_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.RepresentaGrupo_usr) Then
                objInfo.RepresentaGrupo_usr = Me.RepresentaGrupo_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.LoginSiteuau_usr) Then
                objInfo.LoginSiteuau_usr = Me.LoginSiteuau_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.SenhaSiteuau_usr) Then
                objInfo.SenhaSiteuau_usr = Me.SenhaSiteuau_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.DataCad_usr) Then
                ' DataCad_usr is copied only when present, so a NULL date is not turned into the
                ' DateTime getter's result.
                objInfo.DataCad_usr = Me.DataCad_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.DataAlt_usr) Then
                objInfo.DataAlt_usr = Me.DataAlt_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.UsrCad_Usr) Then
                objInfo.UsrCad_Usr = Me.UsrCad_Usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.UsrAlt_Usr) Then
                objInfo.UsrAlt_Usr = Me.UsrAlt_Usr
            End If
            ' The two Boolean columns are read without a null test, matching how AddNew writes
            ' them.
            objInfo.UsarSeguranca_Usr = Me.UsarSeguranca_Usr
            objInfo.RepresentaDepartamento_usr = Me.RepresentaDepartamento_usr
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.DataloginUau_usr) Then
                objInfo.DataloginUau_usr = Me.DataloginUau_usr
            End If
            If Not MyBase.IsColumnNull(_Usuarios.ColumnNames.UsuarioAD_usr) Then
                objInfo.UsuarioAD_usr = Me.UsuarioAD_usr
            End If

        End If
        ' With no current row, every field is at its UsuariosInfo default.
        Return objInfo
    End Function
End Class
