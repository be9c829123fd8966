' Maps the BoletoHibrido table onto a SqlClientEntity: typed properties read and write the columns
' of the current row, and their string twins turn an empty string into a null column. Where,
' Aggregate and Joins hand out builder objects that register conditions on the entity's Query the
' first time each column is touched, then cache them until a reset. Insert, update and delete
' commands are built from the parameter list in CreateParameters, whose order drives the
' positional "?" markers, with ID_bhc returned as an identity through SCOPE_IDENTITY. QuerySource,
' set in the constructor, names the table in every statement and condition built here.
Option Strict On

Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _BoletoHibrido
    Inherits SqlClientEntity

#Region "Constructor"
    ''' <summary>
    ''' QuerySource must be set before anything is loaded or built. LoadAll, LoadByPrimaryKey,
    ''' GetInsertCommand, GetDeleteCommand and the where tear-offs all read it to name the table.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "BoletoHibrido"
    End Sub
#End Region

    ''' <summary>
    ''' Forwards straight to SqlClientEntity. The AddNew(info) overload in the other partial file
    ''' reaches the base version through MyBase, not through this override.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' No parameters are declared, so the statement goes to LoadFromSql unchanged and loads
        ' every column of every row. The Boolean result is whatever LoadFromSql returns.
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal ID_bhc As Long) As Boolean

        ' The dictionary pairs the @ID_bhc parameter with the key value. CriaDeclaracaoParametros
        ' turns it into text that is placed in front of the SELECT.
        Dim parms As ListDictionary = New ListDictionary()
        Dim strWherePrimaryKey As String = ""
        parms.Add(Parameters.ID_bhc, ID_bhc)
        Dim strSQLParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' The SELECT is written up to and including WHERE before the key condition exists. The
        ' condition from GetWherePrimaryKey is appended on the next two lines, so the final text
        ' is the declaration, then SELECT ... WHERE, then the key test. GetPrimaryKeyFields lists
        ' only ID_bhc.
        strSQLParams = strSQLParams & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey
        strWherePrimaryKey = MyBase.GetWherePrimaryKey()
        strSQLParams = strSQLParams & strWherePrimaryKey
        Return MyBase.LoadFromSql(strSQLParams, parms, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column. The first read of a column property asks the
    ''' tear-off, which creates an Equal condition and adds it to the entity's Query; later reads
    ''' return that same object, so setting its value again reuses the one registered condition.
    ''' WhereClauseReset empties the caches and the query's where list together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' Each of these eleven caches is Nothing until its column is first read through this
        ''' clause, and again after WhereClauseReset.
        ''' </summary>
        Private _ID_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Banco_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _SeuNum_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TxId_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PixCopiaCola_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ChavePixEmissor_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCadastro_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsuarioCadastro_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ClienteBol_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _EmpresaPixEmissor_bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumPadraoCob__bhc_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The owning entity. The tear-off reaches its Query and QuerySource through this field, so
        ''' every condition lands on the entity that created this clause.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Only one tear-off is created per clause. Reading TearOff.&lt;column&gt; directly
        ''' bypasses the per-column cache and calls AddWhereParemeter with a new object on every
        ''' read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property ID_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The tear-off both creates and registers the condition; this getter only stores
                ' the result so the next read returns it without registering another.
                If _ID_bhc_W Is Nothing Then
                    _ID_bhc_W = TearOff.ID_bhc
                End If
                Return _ID_bhc_W
            End Get
        End Property

        Public ReadOnly Property Banco_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Banco_bhc_W Is Nothing Then
                    _Banco_bhc_W = TearOff.Banco_bhc
                End If
                Return _Banco_bhc_W
            End Get
        End Property

        Public ReadOnly Property SeuNum_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Same first-read registration as ID_bhc. The SeuNum_bhc condition binds a BigInt
                ' parameter, matching its Int64 property.
                If _SeuNum_bhc_W Is Nothing Then
                    _SeuNum_bhc_W = TearOff.SeuNum_bhc
                End If
                Return _SeuNum_bhc_W
            End Get
        End Property

        Public ReadOnly Property TxId_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TxId_bhc_W Is Nothing Then
                    _TxId_bhc_W = TearOff.TxId_bhc
                End If
                Return _TxId_bhc_W
            End Get
        End Property

        Public ReadOnly Property PixCopiaCola_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PixCopiaCola_bhc_W Is Nothing Then
                    _PixCopiaCola_bhc_W = TearOff.PixCopiaCola_bhc
                End If
                Return _PixCopiaCola_bhc_W
            End Get
        End Property

        Public ReadOnly Property ChavePixEmissor_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' ChavePixEmissor_bhc conditions compare through a VarChar parameter of size 77.
                If _ChavePixEmissor_bhc_W Is Nothing Then
                    _ChavePixEmissor_bhc_W = TearOff.ChavePixEmissor_bhc
                End If
                Return _ChavePixEmissor_bhc_W
            End Get
        End Property

        Public ReadOnly Property DataCadastro_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCadastro_bhc_W Is Nothing Then
                    _DataCadastro_bhc_W = TearOff.DataCadastro_bhc
                End If
                Return _DataCadastro_bhc_W
            End Get
        End Property

        Public ReadOnly Property UsuarioCadastro_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsuarioCadastro_bhc_W Is Nothing Then
                    _UsuarioCadastro_bhc_W = TearOff.UsuarioCadastro_bhc
                End If
                Return _UsuarioCadastro_bhc_W
            End Get
        End Property

        Public ReadOnly Property ClienteBol_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ClienteBol_bhc_W Is Nothing Then
                    _ClienteBol_bhc_W = TearOff.ClienteBol_bhc
                End If
                Return _ClienteBol_bhc_W
            End Get
        End Property

        Public ReadOnly Property EmpresaPixEmissor_bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EmpresaPixEmissor_bhc_W Is Nothing Then
                    _EmpresaPixEmissor_bhc_W = TearOff.EmpresaPixEmissor_bhc
                End If
                Return _EmpresaPixEmissor_bhc_W
            End Get
        End Property

        Public ReadOnly Property NumPadraoCob__bhc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Like the other columns, the cache here is cleared only by WhereClauseReset.
                ' Until then, every condition on NumPadraoCob__bhc goes through this one object.
                If _NumPadraoCob__bhc_W Is Nothing Then
                    _NumPadraoCob__bhc_W = TearOff.NumPadraoCob__bhc
                End If
                Return _NumPadraoCob__bhc_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Without nulling the caches, later reads would return the old
        ''' objects and never call the tear-off to register new ones. Without the flush, the Query
        ''' would keep the conditions the caches have just forgotten.
        ''' </summary>
        Public Sub WhereClauseReset()
            _ID_bhc_W = Nothing
            _Banco_bhc_W = Nothing
            _SeuNum_bhc_W = Nothing
            _TxId_bhc_W = Nothing
            _PixCopiaCola_bhc_W = Nothing
            _ChavePixEmissor_bhc_W = Nothing
            _DataCadastro_bhc_W = Nothing
            _UsuarioCadastro_bhc_W = Nothing
            _ClienteBol_bhc_W = Nothing
            _EmpresaPixEmissor_bhc_W = Nothing
            _NumPadraoCob__bhc_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Builds conditions without caching. Each property read creates a new WhereParameter that
        ''' compares the column with Equal through a parameter from Parameters, adds it to the Query
        ''' under the entity's QuerySource, and returns it. WhereClause puts its cache in front of
        ''' these properties.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

#Region "BoletoHibrido.ID_bhc"
            Public ReadOnly Property ID_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' ColumnNames.ID_bhc names the column and Parameters.ID_bhc supplies the
                    ' BigInt parameter @ID_bhc; Equal is the only operand these tear-offs use.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ID_bhc, Parameters.ID_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.Banco_bhc"
            Public ReadOnly Property Banco_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Banco_bhc is compared through a SmallInt parameter, matching the Int16
                    ' property that reads the column.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Banco_bhc, Parameters.Banco_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.SeuNum_bhc"
            Public ReadOnly Property SeuNum_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.SeuNum_bhc, Parameters.SeuNum_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.TxId_bhc"
            Public ReadOnly Property TxId_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' TxId_bhc conditions bind a VarChar parameter declared with size 36.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TxId_bhc, Parameters.TxId_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.PixCopiaCola_bhc"
            Public ReadOnly Property PixCopiaCola_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' PixCopiaCola_bhc uses the widest string parameter in this class, a VarChar
                    ' of size 390.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.PixCopiaCola_bhc, Parameters.PixCopiaCola_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.ChavePixEmissor_bhc"
            Public ReadOnly Property ChavePixEmissor_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ChavePixEmissor_bhc, Parameters.ChavePixEmissor_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.DataCadastro_bhc"
            Public ReadOnly Property DataCadastro_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' DataCadastro_bhc binds a DateTime parameter, the same type its property
                    ' reads and writes.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCadastro_bhc, Parameters.DataCadastro_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.UsuarioCadastro_bhc"
            Public ReadOnly Property UsuarioCadastro_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' UsuarioCadastro_bhc conditions bind a VarChar of size 8, the narrowest
                    ' string parameter here.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsuarioCadastro_bhc, Parameters.UsuarioCadastro_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.ClienteBol_bhc"
            Public ReadOnly Property ClienteBol_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ClienteBol_bhc, Parameters.ClienteBol_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.EmpresaPixEmissor_bhc"
            Public ReadOnly Property EmpresaPixEmissor_bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaPixEmissor_bhc, Parameters.EmpresaPixEmissor_bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "BoletoHibrido.NumPadraoCob__bhc"
            Public ReadOnly Property NumPadraoCob__bhc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The double underscore in NumPadraoCob__bhc appears in both the column name
                    ' and the parameter name. Both come from ColumnNames and Parameters, so a
                    ' rename must change both.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPadraoCob__bhc, Parameters.NumPadraoCob__bhc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

        End Class
#End Region	'End of TearOff's

    End Class
#End Region 'End of Where Clause

#Region "Aggregate Clause Class"
    ''' <summary>
    ''' Same caching scheme as WhereClause, but for aggregate parameters. The first read of a column
    ''' property registers an AggregateParameter on the entity's Query through the tear-off, and
    ''' later reads return it. AggregateClauseReset empties the caches and flushes the query's
    ''' aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Private _ID_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Banco_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _SeuNum_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TxId_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _PixCopiaCola_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ChavePixEmissor_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataCadastro_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsuarioCadastro_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ClienteBol_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _EmpresaPixEmissor_bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumPadraoCob__bhc_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Reading the tear-off's properties directly skips the cache and
        ''' calls AddAggregateParameter with a new object on every read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property ID_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' The returned object is the same one passed to AddAggregateParameter, so anything
                ' set on it later affects that registered aggregate.
                If _ID_bhc_W Is Nothing Then
                    _ID_bhc_W = TearOff.ID_bhc
                End If
                Return _ID_bhc_W
            End Get
        End Property

        Public ReadOnly Property Banco_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Banco_bhc_W Is Nothing Then
                    _Banco_bhc_W = TearOff.Banco_bhc
                End If
                Return _Banco_bhc_W
            End Get
        End Property

        Public ReadOnly Property SeuNum_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _SeuNum_bhc_W Is Nothing Then
                    _SeuNum_bhc_W = TearOff.SeuNum_bhc
                End If
                Return _SeuNum_bhc_W
            End Get
        End Property

        Public ReadOnly Property TxId_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TxId_bhc_W Is Nothing Then
                    _TxId_bhc_W = TearOff.TxId_bhc
                End If
                Return _TxId_bhc_W
            End Get
        End Property

        Public ReadOnly Property PixCopiaCola_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _PixCopiaCola_bhc_W Is Nothing Then
                    _PixCopiaCola_bhc_W = TearOff.PixCopiaCola_bhc
                End If
                Return _PixCopiaCola_bhc_W
            End Get
        End Property

        Public ReadOnly Property ChavePixEmissor_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ChavePixEmissor_bhc_W Is Nothing Then
                    _ChavePixEmissor_bhc_W = TearOff.ChavePixEmissor_bhc
                End If
                Return _ChavePixEmissor_bhc_W
            End Get
        End Property

        Public ReadOnly Property DataCadastro_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataCadastro_bhc_W Is Nothing Then
                    _DataCadastro_bhc_W = TearOff.DataCadastro_bhc
                End If
                Return _DataCadastro_bhc_W
            End Get
        End Property

        Public ReadOnly Property UsuarioCadastro_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsuarioCadastro_bhc_W Is Nothing Then
                    _UsuarioCadastro_bhc_W = TearOff.UsuarioCadastro_bhc
                End If
                Return _UsuarioCadastro_bhc_W
            End Get
        End Property

        Public ReadOnly Property ClienteBol_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ClienteBol_bhc_W Is Nothing Then
                    _ClienteBol_bhc_W = TearOff.ClienteBol_bhc
                End If
                Return _ClienteBol_bhc_W
            End Get
        End Property

        Public ReadOnly Property EmpresaPixEmissor_bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _EmpresaPixEmissor_bhc_W Is Nothing Then
                    _EmpresaPixEmissor_bhc_W = TearOff.EmpresaPixEmissor_bhc
                End If
                Return _EmpresaPixEmissor_bhc_W
            End Get
        End Property

        Public ReadOnly Property NumPadraoCob__bhc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumPadraoCob__bhc_W Is Nothing Then
                    _NumPadraoCob__bhc_W = TearOff.NumPadraoCob__bhc
                End If
                Return _NumPadraoCob__bhc_W
            End Get
        End Property

        ''' <summary>
        ''' As with WhereClauseReset, clearing the caches and flushing the Query go together.
        ''' Without nulling the caches, later reads would return the old objects and never call
        ''' AddAggregateParameter again.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _ID_bhc_W = Nothing
            _Banco_bhc_W = Nothing
            _SeuNum_bhc_W = Nothing
            _TxId_bhc_W = Nothing
            _PixCopiaCola_bhc_W = Nothing
            _ChavePixEmissor_bhc_W = Nothing
            _DataCadastro_bhc_W = Nothing
            _UsuarioCadastro_bhc_W = Nothing
            _ClienteBol_bhc_W = Nothing
            _EmpresaPixEmissor_bhc_W = Nothing
            _NumPadraoCob__bhc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Each read creates an AggregateParameter from the column name and its parameter and adds
        ''' it to the Query. Unlike the where tear-off, no operand is set and no QuerySource is
        ''' passed.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ID_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' ID_bhc aggregates use the same BigInt parameter that the where and join
                    ' tear-offs use for this column.
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ID_bhc, Parameters.ID_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Banco_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Banco_bhc, Parameters.Banco_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property SeuNum_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.SeuNum_bhc, Parameters.SeuNum_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property TxId_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TxId_bhc, Parameters.TxId_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property PixCopiaCola_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.PixCopiaCola_bhc, Parameters.PixCopiaCola_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property ChavePixEmissor_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ChavePixEmissor_bhc, Parameters.ChavePixEmissor_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property DataCadastro_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCadastro_bhc, Parameters.DataCadastro_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property UsuarioCadastro_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsuarioCadastro_bhc, Parameters.UsuarioCadastro_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property ClienteBol_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ClienteBol_bhc, Parameters.ClienteBol_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property EmpresaPixEmissor_bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaPixEmissor_bhc, Parameters.EmpresaPixEmissor_bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumPadraoCob__bhc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggParam As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumPadraoCob__bhc, Parameters.NumPadraoCob__bhc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

        End Class
#End Region	'End of TearOff's

    End Class
#End Region 'End of Aggregate Clause Class

#Region "BoletoHibrido.ID_bhc"
    Public Overridable Property ID_bhc As Int64
        Get
            Dim data_ As Int64
            data_ = MyBase.GetLong(MyBase.GetField(fields.ID_bhc, ColumnNames.ID_bhc))
            Return data_
        End Get
        Set(Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.ID_bhc, ColumnNames.ID_bhc), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of ID_bhc. A null column reads as String.Empty, and assigning String.Empty sets
    ''' the column to null. Any other text is converted by SetLongAsString and stored through the
    ''' typed ID_bhc property.
    ''' </summary>
    Public Overridable Property s_ID_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ID_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.ID_bhc, ColumnNames.ID_bhc))
            End If
        End Get
        Set(Value As String)
            ' VB string equality treats Nothing as an empty string, so assigning Nothing here also
            ' sets the column to null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ID_bhc)
            Else
                Me.ID_bhc = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.Banco_bhc"
    Public Overridable Property Banco_bhc As Int16
        Get
            Dim data_ As Int16
            data_ = MyBase.GetShort(MyBase.GetField(fields.Banco_bhc, ColumnNames.Banco_bhc))
            Return data_
        End Get
        Set(Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Banco_bhc, ColumnNames.Banco_bhc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike Banco_bhc, this form can show and set a null column: null reads as String.Empty, and
    ''' String.Empty writes null.
    ''' </summary>
    Public Overridable Property s_Banco_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Banco_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_bhc, ColumnNames.Banco_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Banco_bhc)
            Else
                Me.Banco_bhc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.SeuNum_bhc"
    ''' <summary>
    ''' Int64, bound as BigInt like ID_bhc, but not part of the key, which GetPrimaryKeyFields
    ''' limits to ID_bhc.
    ''' </summary>
    Public Overridable Property SeuNum_bhc As Int64
        Get
            Dim data_ As Int64
            data_ = MyBase.GetLong(MyBase.GetField(fields.SeuNum_bhc, ColumnNames.SeuNum_bhc))
            Return data_
        End Get
        Set(Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.SeuNum_bhc, ColumnNames.SeuNum_bhc), Value)
        End Set
    End Property

    Public Overridable Property s_SeuNum_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.SeuNum_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.SeuNum_bhc, ColumnNames.SeuNum_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.SeuNum_bhc)
            Else
                Me.SeuNum_bhc = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.TxId_bhc"
    ''' <summary>
    ''' A string column bound as VarChar of size 36. AddNew(info) and GetInfoData both test it for
    ''' null before copying, so a null here survives the trip through BoletoHibridoInfo.
    ''' </summary>
    Public Overridable Property TxId_bhc As String
        Get
            Dim data_ As String
            data_ = MyBase.GetString(MyBase.GetField(fields.TxId_bhc, ColumnNames.TxId_bhc))
            Return data_
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.TxId_bhc, ColumnNames.TxId_bhc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text goes through SetStringAsString before reaching TxId_bhc; only String.Empty or Nothing
    ''' produce a null column.
    ''' </summary>
    Public Overridable Property s_TxId_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TxId_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TxId_bhc, ColumnNames.TxId_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TxId_bhc)
            Else
                Me.TxId_bhc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.PixCopiaCola_bhc"
    ''' <summary>
    ''' VarChar of size 390. Like TxId_bhc, it is one of the two columns whose null state
    ''' AddNew(info) and GetInfoData carry across.
    ''' </summary>
    Public Overridable Property PixCopiaCola_bhc As String
        Get
            Dim data_ As String
            data_ = MyBase.GetString(MyBase.GetField(fields.PixCopiaCola_bhc, ColumnNames.PixCopiaCola_bhc))
            Return data_
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.PixCopiaCola_bhc, ColumnNames.PixCopiaCola_bhc), Value)
        End Set
    End Property

    Public Overridable Property s_PixCopiaCola_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PixCopiaCola_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PixCopiaCola_bhc, ColumnNames.PixCopiaCola_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PixCopiaCola_bhc)
            Else
                Me.PixCopiaCola_bhc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.ChavePixEmissor_bhc"
    ''' <summary>
    ''' VarChar of size 77. ValidaDadosNotNull rejects an info object whose ChavePixEmissor_bhc is
    ''' Nothing before AddNew, Insert or Alter go any further.
    ''' </summary>
    Public Overridable Property ChavePixEmissor_bhc As String
        Get
            Dim data_ As String
            data_ = MyBase.GetString(MyBase.GetField(fields.ChavePixEmissor_bhc, ColumnNames.ChavePixEmissor_bhc))
            Return data_
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChavePixEmissor_bhc, ColumnNames.ChavePixEmissor_bhc), Value)
        End Set
    End Property

    Public Overridable Property s_ChavePixEmissor_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ChavePixEmissor_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChavePixEmissor_bhc, ColumnNames.ChavePixEmissor_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ChavePixEmissor_bhc)
            Else
                Me.ChavePixEmissor_bhc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.DataCadastro_bhc"
    ''' <summary>
    ''' A DateTime column bound as a DateTime parameter, read and written through GetDateTime and
    ''' SetDateTime on the current row.
    ''' </summary>
    Public Overridable Property DataCadastro_bhc As DateTime
        Get
            Dim data_ As DateTime
            data_ = MyBase.GetDateTime(MyBase.GetField(fields.DataCadastro_bhc, ColumnNames.DataCadastro_bhc))
            Return data_
        End Get
        Set(Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCadastro_bhc, ColumnNames.DataCadastro_bhc), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form uses GetDateTimeAsString and SetDateTimeAsString, so the text format is
    ''' whatever those base methods use. String.Empty stands for null.
    ''' </summary>
    Public Overridable Property s_DataCadastro_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCadastro_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCadastro_bhc, ColumnNames.DataCadastro_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCadastro_bhc)
            Else
                Me.DataCadastro_bhc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.UsuarioCadastro_bhc"
    ''' <summary>
    ''' VarChar of size 8. ValidaDadosNotNull requires it to be set in the info object before
    ''' AddNew, Insert or Alter run.
    ''' </summary>
    Public Overridable Property UsuarioCadastro_bhc As String
        Get
            Dim data_ As String
            data_ = MyBase.GetString(MyBase.GetField(fields.UsuarioCadastro_bhc, ColumnNames.UsuarioCadastro_bhc))
            Return data_
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsuarioCadastro_bhc, ColumnNames.UsuarioCadastro_bhc), Value)
        End Set
    End Property

    Public Overridable Property s_UsuarioCadastro_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsuarioCadastro_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioCadastro_bhc, ColumnNames.UsuarioCadastro_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsuarioCadastro_bhc)
            Else
                Me.UsuarioCadastro_bhc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.ClienteBol_bhc"
    ''' <summary>
    ''' Int32 bound as Int. AddNew(info) and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property ClienteBol_bhc As Int32
        Get
            Dim data_ As Int32
            data_ = MyBase.GetInteger(MyBase.GetField(fields.ClienteBol_bhc, ColumnNames.ClienteBol_bhc))
            Return data_
        End Get
        Set(Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.ClienteBol_bhc, ColumnNames.ClienteBol_bhc), Value)
        End Set
    End Property

    Public Overridable Property s_ClienteBol_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ClienteBol_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ClienteBol_bhc, ColumnNames.ClienteBol_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ClienteBol_bhc)
            Else
                Me.ClienteBol_bhc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.EmpresaPixEmissor_bhc"
    ''' <summary>
    ''' Int16 bound as SmallInt, the same pairing as Banco_bhc.
    ''' </summary>
    Public Overridable Property EmpresaPixEmissor_bhc As Int16
        Get
            Dim data_ As Int16
            data_ = MyBase.GetShort(MyBase.GetField(fields.EmpresaPixEmissor_bhc, ColumnNames.EmpresaPixEmissor_bhc))
            Return data_
        End Get
        Set(Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaPixEmissor_bhc, ColumnNames.EmpresaPixEmissor_bhc), Value)
        End Set
    End Property

    Public Overridable Property s_EmpresaPixEmissor_bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaPixEmissor_bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPixEmissor_bhc, ColumnNames.EmpresaPixEmissor_bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaPixEmissor_bhc)
            Else
                Me.EmpresaPixEmissor_bhc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "BoletoHibrido.NumPadraoCob__bhc"
    ''' <summary>
    ''' Int32 bound as Int. The double underscore in the name is carried unchanged into the column
    ''' name, the parameter name and the info property.
    ''' </summary>
    Public Overridable Property NumPadraoCob__bhc As Int32
        Get
            Dim data_ As Int32
            data_ = MyBase.GetInteger(MyBase.GetField(fields.NumPadraoCob__bhc, ColumnNames.NumPadraoCob__bhc))
            Return data_
        End Get
        Set(Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumPadraoCob__bhc, ColumnNames.NumPadraoCob__bhc), Value)
        End Set
    End Property

    Public Overridable Property s_NumPadraoCob__bhc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPadraoCob__bhc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPadraoCob__bhc, ColumnNames.NumPadraoCob__bhc))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumPadraoCob__bhc)
            Else
                Me.NumPadraoCob__bhc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first use and kept for the entity's lifetime, so conditions set through Where
    ''' accumulate on the same Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Kept for the entity's lifetime like Where, so aggregate parameters accumulate until
    ''' AggregateClauseReset.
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
#End Region

    ''' <summary>
    ''' Builds INSERT INTO [table] (...) VALUES (...) followed by SELECT ? = SCOPE_IDENTITY(). ADO
    ''' binds "?" markers by position, so the markers must follow the order in which
    ''' CreateParameters appends parameters: the ten value columns first, then ID_bhc, which fills
    ''' the last marker as an output.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim fieldsNames As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim fieldsParams As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            ' ID_bhc is left out because it is the identity column. Every other parameter adds
            ' "[column]," and "?," with the "@" removed, which relies on each parameter name being
            ' "@" followed by its column name.
            If param.Name <> Parameters.ID_bhc.Name Then
                fieldsNames.Append("[")
                fieldsNames.Append(param.Name.Replace("@", ""))
                fieldsNames.Append("],")
                fieldsParams.Append("?,")
            End If
        Next

        Dim identParam As Parameter = New ParameterClass()
        ' Looks up by name the ID_bhc parameter that CreateParameters already appended, so the
        ' direction change applies to the object bound to the last marker.
        identParam = cmd.Parameters(Parameters.ID_bhc.Name)
        identParam.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. With only the first two
        ' parameters, the lists would read "[Banco_bhc],[SeuNum_bhc]" and "?,?". With all ten
        ' value parameters, there are ten markers in VALUES and an eleventh after SELECT.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
            " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, fieldsNames.ToString(0, fieldsNames.Length - 1), _
            fieldsParams.ToString(0, fieldsParams.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eleven parameters as the insert, with ID_bhc last. The statement text comes
    ''' from GetSQLUpdate, which receives that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlComm As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only @ID_bhc is appended. Its declaration text from CriaDeclaracaoParametros comes
        ' first, then the DELETE with the key condition from GetWherePrimaryKey, the same layout
        ' LoadByPrimaryKey uses for its SELECT.
        cmd.Parameters.Append(Parameters.ID_bhc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order is part of the insert statement. GetInsertCommand writes column names and
    ''' "?" markers in this order and puts the identity marker after them, so ID_bhc must stay last
    ''' and any new column must be appended before it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Banco_bhc)
        cmd.Parameters.Append(Parameters.SeuNum_bhc)
        cmd.Parameters.Append(Parameters.TxId_bhc)
        cmd.Parameters.Append(Parameters.PixCopiaCola_bhc)
        cmd.Parameters.Append(Parameters.ChavePixEmissor_bhc)
        cmd.Parameters.Append(Parameters.DataCadastro_bhc)
        cmd.Parameters.Append(Parameters.UsuarioCadastro_bhc)
        cmd.Parameters.Append(Parameters.ClienteBol_bhc)
        cmd.Parameters.Append(Parameters.EmpresaPixEmissor_bhc)
        cmd.Parameters.Append(Parameters.NumPadraoCob__bhc)
        cmd.Parameters.Append(Parameters.ID_bhc)
    End Sub

    ''' <summary>
    ''' Returns one column, so the primary key is ID_bhc alone, the same column GetIdentityField
    ''' names.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.ID_bhc}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.ID_bhc
    End Function

#Region "Columns Struct"
    ''' <summary>
    ''' Column names as constants. The names in Parameters are these strings with "@" in front,
    ''' which GetInsertCommand relies on when it strips "@". The join tear-offs also use these
    ''' strings as keys in JoinConditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const ID_bhc As String = "ID_bhc"
        Public Const Banco_bhc As String = "Banco_bhc"
        Public Const SeuNum_bhc As String = "SeuNum_bhc"
        Public Const TxId_bhc As String = "TxId_bhc"
        Public Const PixCopiaCola_bhc As String = "PixCopiaCola_bhc"
        Public Const ChavePixEmissor_bhc As String = "ChavePixEmissor_bhc"
        Public Const DataCadastro_bhc As String = "DataCadastro_bhc"
        Public Const UsuarioCadastro_bhc As String = "UsuarioCadastro_bhc"
        Public Const ClienteBol_bhc As String = "ClienteBol_bhc"
        Public Const EmpresaPixEmissor_bhc As String = "EmpresaPixEmissor_bhc"
        Public Const NumPadraoCob__bhc As String = "NumPadraoCob__bhc"

    End Class
#End Region	'	Columns Struct

#Region "Parameters"
    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read instead of holding one
    ''' instance, passing the name, SQL type and size. Size 0 is passed for the numeric and DateTime
    ''' types, while the VarChar parameters carry their widths.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

#Region "ID_bhc"
        Public Shared ReadOnly Property ID_bhc As Parameter
            Get
                ' BigInt pairs with the Int64 ID_bhc property. This is the parameter
                ' GetInsertCommand turns into an output.
                Return UAUADODBUtil.CriaADODBAParameter("@ID_bhc", SqlDbType.BigInt, 0)
            End Get
        End Property
#End Region

#Region "Banco_bhc"
        Public Shared ReadOnly Property Banco_bhc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_bhc", SqlDbType.SmallInt, 0)
            End Get
        End Property
#End Region

#Region "SeuNum_bhc"
        Public Shared ReadOnly Property SeuNum_bhc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_bhc", SqlDbType.BigInt, 0)
            End Get
        End Property
#End Region

#Region "TxId_bhc"
        Public Shared ReadOnly Property TxId_bhc As Parameter
            Get
                ' The width 36 given here is the only size information for TxId_bhc in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@TxId_bhc", SqlDbType.VarChar, 36)
            End Get
        End Property
#End Region

#Region "PixCopiaCola_bhc"
        Public Shared ReadOnly Property PixCopiaCola_bhc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PixCopiaCola_bhc", SqlDbType.VarChar, 390)
            End Get
        End Property
#End Region

#Region "ChavePixEmissor_bhc"
        Public Shared ReadOnly Property ChavePixEmissor_bhc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ChavePixEmissor_bhc", SqlDbType.VarChar, 77)
            End Get
        End Property
#End Region

#Region "DataCadastro_bhc"
        Public Shared ReadOnly Property DataCadastro_bhc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCadastro_bhc", SqlDbType.DateTime, 0)
            End Get
        End Property
#End Region

#Region "UsuarioCadastro_bhc"
        Public Shared ReadOnly Property UsuarioCadastro_bhc As Parameter
            Get
                ' Size 8 makes this the narrowest string parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioCadastro_bhc", SqlDbType.VarChar, 8)
            End Get
        End Property
#End Region

#Region "ClienteBol_bhc"
        Public Shared ReadOnly Property ClienteBol_bhc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ClienteBol_bhc", SqlDbType.Int, 0)
            End Get
        End Property
#End Region

#Region "EmpresaPixEmissor_bhc"
        Public Shared ReadOnly Property EmpresaPixEmissor_bhc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPixEmissor_bhc", SqlDbType.SmallInt, 0)
            End Get
        End Property
#End Region

#Region "NumPadraoCob__bhc"
        Public Shared ReadOnly Property NumPadraoCob__bhc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPadraoCob__bhc", SqlDbType.Int, 0)
            End Get
        End Property
#End Region

    End Class
#End Region	'Parameters

#Region "ColumnNames"
    ''' <summary>
    ''' ColumnNames is marked ComVisible(False), so this ComClass repeats the same eleven strings as
    ''' instance properties. The literals are written out rather than taken from ColumnNames, so the
    ''' two lists must be kept equal by hand.
    ''' </summary>
    <ComClass()> Public Class BoletoHibridoColumnNames

        Public ReadOnly Property ID_bhc() As String
            Get
                Return "ID_bhc"
            End Get
        End Property

        Public ReadOnly Property Banco_bhc() As String
            Get
                Return "Banco_bhc"
            End Get
        End Property

        Public ReadOnly Property SeuNum_bhc() As String
            Get
                Return "SeuNum_bhc"
            End Get
        End Property

        Public ReadOnly Property TxId_bhc() As String
            Get
                Return "TxId_bhc"
            End Get
        End Property

        Public ReadOnly Property PixCopiaCola_bhc() As String
            Get
                Return "PixCopiaCola_bhc"
            End Get
        End Property

        Public ReadOnly Property ChavePixEmissor_bhc() As String
            Get
                Return "ChavePixEmissor_bhc"
            End Get
        End Property

        Public ReadOnly Property DataCadastro_bhc() As String
            Get
                Return "DataCadastro_bhc"
            End Get
        End Property

        Public ReadOnly Property UsuarioCadastro_bhc() As String
            Get
                Return "UsuarioCadastro_bhc"
            End Get
        End Property

        Public ReadOnly Property ClienteBol_bhc() As String
            Get
                Return "ClienteBol_bhc"
            End Get
        End Property

        Public ReadOnly Property EmpresaPixEmissor_bhc() As String
            Get
                Return "EmpresaPixEmissor_bhc"
            End Get
        End Property

        Public ReadOnly Property NumPadraoCob__bhc() As String
            Get
                Return "NumPadraoCob__bhc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates one BoletoHibridoColumnNames per entity on the first call, keeps it in eq, and
    ''' returns that same instance on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As BoletoHibridoColumnNames
        If eq Is Nothing Then
            eq = New BoletoHibridoColumnNames()
        End If
        Return eq
    End Function
    Private eq As BoletoHibridoColumnNames
#End Region	'ColumnNames

    ''' <summary>
    ''' Holds one Field slot per column, handed to GetField together with the column name by each
    ''' typed property. All slots start as Nothing.
    ''' </summary>
    Private Class MyFields
        Private _ID_bhc As Field
        Private _Banco_bhc As Field
        Private _SeuNum_bhc As Field
        Private _TxId_bhc As Field
        Private _PixCopiaCola_bhc As Field
        Private _ChavePixEmissor_bhc As Field
        Private _DataCadastro_bhc As Field
        Private _UsuarioCadastro_bhc As Field
        Private _ClienteBol_bhc As Field
        Private _EmpresaPixEmissor_bhc As Field
        Private _NumPadraoCob__bhc As Field


        Public Property ID_bhc() As Field
            Get
                Return _ID_bhc
            End Get
            Set(ByVal value As Field)
                _ID_bhc = value
            End Set
        End Property

        Public Property Banco_bhc() As Field
            Get
                Return _Banco_bhc
            End Get
            Set(ByVal value As Field)
                _Banco_bhc = value
            End Set
        End Property

        Public Property SeuNum_bhc() As Field
            Get
                Return _SeuNum_bhc
            End Get
            Set(ByVal value As Field)
                _SeuNum_bhc = value
            End Set
        End Property

        Public Property TxId_bhc() As Field
            Get
                Return _TxId_bhc
            End Get
            Set(ByVal value As Field)
                _TxId_bhc = value
            End Set
        End Property

        Public Property PixCopiaCola_bhc() As Field
            Get
                Return _PixCopiaCola_bhc
            End Get
            Set(ByVal value As Field)
                _PixCopiaCola_bhc = value
            End Set
        End Property

        Public Property ChavePixEmissor_bhc() As Field
            Get
                Return _ChavePixEmissor_bhc
            End Get
            Set(ByVal value As Field)
                _ChavePixEmissor_bhc = value
            End Set
        End Property

        Public Property DataCadastro_bhc() As Field
            Get
                Return _DataCadastro_bhc
            End Get
            Set(ByVal value As Field)
                _DataCadastro_bhc = value
            End Set
        End Property

        Public Property UsuarioCadastro_bhc() As Field
            Get
                Return _UsuarioCadastro_bhc
            End Get
            Set(ByVal value As Field)
                _UsuarioCadastro_bhc = value
            End Set
        End Property

        Public Property ClienteBol_bhc() As Field
            Get
                Return _ClienteBol_bhc
            End Get
            Set(ByVal value As Field)
                _ClienteBol_bhc = value
            End Set
        End Property

        Public Property EmpresaPixEmissor_bhc() As Field
            Get
                Return _EmpresaPixEmissor_bhc
            End Get
            Set(ByVal value As Field)
                _EmpresaPixEmissor_bhc = value
            End Set
        End Property

        Public Property NumPadraoCob__bhc() As Field
            Get
                Return _NumPadraoCob__bhc
            End Get
            Set(ByVal value As Field)
                _NumPadraoCob__bhc = value
            End Set
        End Property


    End Class

    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount moves RowCount - 1 times from the start, leaving the
        ' cursor on the last row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0, every Index takes this branch and the loop runs zero times because
            ' 0 To -2 is empty; the cursor is only rewound.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A zero or negative index leaves the cursor on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The loop runs Index times, so Index 3 moves three rows past the first and lands on
            ' the fourth row, counting from zero.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' One instance per entity, so each entity keeps its own Field slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Column properties cache the JoinCondition the
    ''' tear-off finds or creates. AddJoinCondition covers conditions that name a column of another
    ''' joined alias, and the result-column methods forward to the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Each join cache is Nothing until its column is first read through this JoinClause
        ''' instance, and again after ClearJoinConditions.
        ''' </summary>
        Private _ID_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Banco_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _SeuNum_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TxId_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PixCopiaCola_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ChavePixEmissor_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCadastro_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsuarioCadastro_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ClienteBol_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EmpresaPixEmissor_bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumPadraoCob__bhc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Receives the JoinParameter itself rather than this clause, so its lookups go straight to
        ''' JoinConditions and do not see the per-column caches here.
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
        ''' The column is added to the JoinParameter's result columns, not to this clause, so it
        ''' outlives this JoinClause instance.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and all column caches together. Clearing only the
        ''' dictionary would leave the properties returning conditions the JoinParameter no longer
        ''' holds. It is Protected, so only derived classes can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _ID_bhc_J = Nothing
            _Banco_bhc_J = Nothing
            _SeuNum_bhc_J = Nothing
            _TxId_bhc_J = Nothing
            _PixCopiaCola_bhc_J = Nothing
            _ChavePixEmissor_bhc_J = Nothing
            _DataCadastro_bhc_J = Nothing
            _UsuarioCadastro_bhc_J = Nothing
            _ClienteBol_bhc_J = Nothing
            _EmpresaPixEmissor_bhc_J = Nothing
            _NumPadraoCob__bhc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim jc As Talledex.UAU.DAL.JoinCondition
            Dim joinColumn As String

            If FromJoinClause Is Nothing Then
                joinColumn = ColumnParameter.Name.Replace("@", "")
            Else
                joinColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(joinColumn) Then
                jc = _joinparameter.JoinConditions(joinColumn)
            Else
                ' Conditions created here pass Nothing as the last constructor argument, where the
                ' tear-off passes "BoletoHibrido".
                jc = New Talledex.UAU.DAL.JoinCondition(joinColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' The tear-off's key is the same unqualified name that AddJoinCondition builds when
        ''' FromJoinClause is Nothing, so both routes return the same condition for this column.
        ''' </summary>
        Public ReadOnly Property ID_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ID_bhc_J Is Nothing Then
                    _ID_bhc_J = TearOff.ID_bhc
                End If
                Return _ID_bhc_J
            End Get
        End Property

        Public ReadOnly Property Banco_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Banco_bhc_J Is Nothing Then
                    _Banco_bhc_J = TearOff.Banco_bhc
                End If
                Return _Banco_bhc_J
            End Get
        End Property

        Public ReadOnly Property SeuNum_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _SeuNum_bhc_J Is Nothing Then
                    _SeuNum_bhc_J = TearOff.SeuNum_bhc
                End If
                Return _SeuNum_bhc_J
            End Get
        End Property

        Public ReadOnly Property TxId_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TxId_bhc_J Is Nothing Then
                    _TxId_bhc_J = TearOff.TxId_bhc
                End If
                Return _TxId_bhc_J
            End Get
        End Property

        Public ReadOnly Property PixCopiaCola_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PixCopiaCola_bhc_J Is Nothing Then
                    _PixCopiaCola_bhc_J = TearOff.PixCopiaCola_bhc
                End If
                Return _PixCopiaCola_bhc_J
            End Get
        End Property

        Public ReadOnly Property ChavePixEmissor_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ChavePixEmissor_bhc_J Is Nothing Then
                    _ChavePixEmissor_bhc_J = TearOff.ChavePixEmissor_bhc
                End If
                Return _ChavePixEmissor_bhc_J
            End Get
        End Property

        Public ReadOnly Property DataCadastro_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCadastro_bhc_J Is Nothing Then
                    _DataCadastro_bhc_J = TearOff.DataCadastro_bhc
                End If
                Return _DataCadastro_bhc_J
            End Get
        End Property

        Public ReadOnly Property UsuarioCadastro_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsuarioCadastro_bhc_J Is Nothing Then
                    _UsuarioCadastro_bhc_J = TearOff.UsuarioCadastro_bhc
                End If
                Return _UsuarioCadastro_bhc_J
            End Get
        End Property

        Public ReadOnly Property ClienteBol_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ClienteBol_bhc_J Is Nothing Then
                    _ClienteBol_bhc_J = TearOff.ClienteBol_bhc
                End If
                Return _ClienteBol_bhc_J
            End Get
        End Property

        Public ReadOnly Property EmpresaPixEmissor_bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EmpresaPixEmissor_bhc_J Is Nothing Then
                    _EmpresaPixEmissor_bhc_J = TearOff.EmpresaPixEmissor_bhc
                End If
                Return _EmpresaPixEmissor_bhc_J
            End Get
        End Property

        Public ReadOnly Property NumPadraoCob__bhc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPadraoCob__bhc_J Is Nothing Then
                    _NumPadraoCob__bhc_J = TearOff.NumPadraoCob__bhc
                End If
                Return _NumPadraoCob__bhc_J
            End Get
        End Property

#Region "TearOff's"

        ''' <summary>
        ''' Finds a column's condition in the JoinParameter by column name, or creates one with
        ''' Equal and the table name "BoletoHibrido" and adds it. Because the dictionary is checked
        ''' first, repeated reads return one condition per column even without the JoinClause cache.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Private _clause As Talledex.UAU.DAL.JoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

#Region "BoletoHibrido.ID_bhc"
            Public ReadOnly Property ID_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ID_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.ID_bhc)
                    Else
                        ' The unqualified column name becomes both the dictionary key and the
                        ' condition's column, which is what makes the ContainsKey check above find
                        ' it next time.
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ID_bhc, Parameters.ID_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.Banco_bhc"
            Public ReadOnly Property Banco_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.Banco_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Banco_bhc, Parameters.Banco_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.SeuNum_bhc"
            Public ReadOnly Property SeuNum_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.SeuNum_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.SeuNum_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.SeuNum_bhc, Parameters.SeuNum_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.TxId_bhc"
            Public ReadOnly Property TxId_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TxId_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.TxId_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TxId_bhc, Parameters.TxId_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.PixCopiaCola_bhc"
            Public ReadOnly Property PixCopiaCola_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PixCopiaCola_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.PixCopiaCola_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.PixCopiaCola_bhc, Parameters.PixCopiaCola_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.ChavePixEmissor_bhc"
            Public ReadOnly Property ChavePixEmissor_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ChavePixEmissor_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.ChavePixEmissor_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ChavePixEmissor_bhc, Parameters.ChavePixEmissor_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.DataCadastro_bhc"
            Public ReadOnly Property DataCadastro_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCadastro_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataCadastro_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCadastro_bhc, Parameters.DataCadastro_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.UsuarioCadastro_bhc"
            Public ReadOnly Property UsuarioCadastro_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsuarioCadastro_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsuarioCadastro_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsuarioCadastro_bhc, Parameters.UsuarioCadastro_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.ClienteBol_bhc"
            Public ReadOnly Property ClienteBol_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ClienteBol_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.ClienteBol_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ClienteBol_bhc, Parameters.ClienteBol_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.EmpresaPixEmissor_bhc"
            Public ReadOnly Property EmpresaPixEmissor_bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaPixEmissor_bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.EmpresaPixEmissor_bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaPixEmissor_bhc, Parameters.EmpresaPixEmissor_bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region

#Region "BoletoHibrido.NumPadraoCob__bhc"
            Public ReadOnly Property NumPadraoCob__bhc() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPadraoCob__bhc) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumPadraoCob__bhc)
                    Else
                        Dim jc As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumPadraoCob__bhc, Parameters.NumPadraoCob__bhc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoHibrido")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property
#End Region


        End Class
#End Region	' End of Tear Off's Class

    End Class

    ''' <summary>
    ''' Joins proxy class. It implements a default property that returns a JoinClause based on 
    ''' the alias of the table the class will make joins with.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Default property that will recover the join to perform.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Each read wraps the stored JoinParameter in a new JoinClause, so the JoinClause
                ' caches start empty every time, while conditions already in the JoinParameter are
                ' still found by the tear-off. An alias not in the list gives Nothing, and reading
                ' a column property from that result throws NullReferenceException.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created on first read and passed to the Query once through SetJoins, so all later joins go
    ''' through the same list object.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region	'End of Joins

End Class
