' Maps the CampoPer table onto an ADO recordset entity. Typed and string properties read and write
' the current row's columns, LoadAll and LoadByPrimaryKey fill the recordset, and the Get*Command
' overrides supply the INSERT, UPDATE and DELETE commands to the base class. The Parameters class
' supplies every column parameter with its SQL type and size, and the insert, update, delete, key
' lookup, where, aggregate and join code all draw on it. Where, Aggregate and Joins are created
' lazily, once per entity, and they add a condition to the base Query the first time a column
' property is read. The Info-based methods validate a CampoPerInfo, hand it to the base class, and
' keep the loaded rows in step by finding the row through its three-column key.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Specialized

Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' MustInherit, so instances come from a derived class. Every column property is Overridable, so
''' that class can change how a column is read or written.
''' </summary>
Public MustInherit Class _CampoPer
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, which every typed and string property passes to
    ''' MyBase.GetField together with the column name.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and the join code. It is also the key under which where parameters are
        ' registered, so changing it moves all of them to another table at once.
        Me.QuerySource = "CampoPer"
    End Sub

    ''' <summary>
    ''' Starts an empty row and adds nothing else. The Overloads keyword lets it sit alongside
    ''' AddNew(CampoPerInfo), which validates its input first and may reuse an existing row instead
    ''' of adding one.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_cper() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cper, _CampoPer.Parameters.Empresa_cper, WhereParameter.Operand.Equal)
                    ' The parameter is registered under the entity's QuerySource, which is
                    ' "CampoPer" from the constructor. The nested class can reach the clause's
                    ' private _entity because VB lets nested types see private members of their
                    ' containing type.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_cper() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_cper, _CampoPer.Parameters.NumProd_cper, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Campo_cper() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Campo_cper, _CampoPer.Parameters.Campo_cper, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cper() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cper, _CampoPer.Parameters.Desc_cper, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tamanho_cper() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tamanho_cper, _CampoPer.Parameters.Tamanho_cper, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ordem_cper() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ordem_cper, _CampoPer.Parameters.Ordem_cper, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cper() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cper, _CampoPer.Parameters.Tipo_cper, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created once per WhereClause and then reused. It holds nothing but the clause reference,
        ''' so sharing it adds no state.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

#End Region

        ''' <summary>
        ''' The first read goes through the tear-off, which adds the condition to the query. Later
        ''' reads return the cached parameter and add nothing, so using the property repeatedly
        ''' never duplicates the filter.
        ''' </summary>
        Public ReadOnly Property Empresa_cper() As WhereParameter
            Get
                If _Empresa_cper_W Is Nothing Then
                    _Empresa_cper_W = TearOff.Empresa_cper
                End If
                Return _Empresa_cper_W
            End Get
        End Property

        Public ReadOnly Property NumProd_cper() As WhereParameter
            Get
                If _NumProd_cper_W Is Nothing Then
                    _NumProd_cper_W = TearOff.NumProd_cper
                End If
                Return _NumProd_cper_W
            End Get
        End Property

        Public ReadOnly Property Campo_cper() As WhereParameter
            Get
                If _Campo_cper_W Is Nothing Then
                    _Campo_cper_W = TearOff.Campo_cper
                End If
                Return _Campo_cper_W
            End Get
        End Property

        Public ReadOnly Property Desc_cper() As WhereParameter
            Get
                If _Desc_cper_W Is Nothing Then
                    _Desc_cper_W = TearOff.Desc_cper
                End If
                Return _Desc_cper_W
            End Get
        End Property

        Public ReadOnly Property Tamanho_cper() As WhereParameter
            Get
                If _Tamanho_cper_W Is Nothing Then
                    _Tamanho_cper_W = TearOff.Tamanho_cper
                End If
                Return _Tamanho_cper_W
            End Get
        End Property

        Public ReadOnly Property Ordem_cper() As WhereParameter
            Get
                If _Ordem_cper_W Is Nothing Then
                    _Ordem_cper_W = TearOff.Ordem_cper
                End If
                Return _Ordem_cper_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cper() As WhereParameter
            Get
                If _Tipo_cper_W Is Nothing Then
                    _Tipo_cper_W = TearOff.Tipo_cper
                End If
                Return _Tipo_cper_W
            End Get
        End Property

        Private _Empresa_cper_W As WhereParameter = Nothing
        Private _NumProd_cper_W As WhereParameter = Nothing
        Private _Campo_cper_W As WhereParameter = Nothing
        Private _Desc_cper_W As WhereParameter = Nothing
        Private _Tamanho_cper_W As WhereParameter = Nothing
        Private _Ordem_cper_W As WhereParameter = Nothing
        Private _Tipo_cper_W As WhereParameter = Nothing


        ''' <summary>
        ''' Both steps have to run. Clearing only the caches would leave the old conditions in the
        ''' query. Flushing only the query would let the properties hand back parameters that are no
        ''' longer in it. The flush drops every where parameter of the query, including any added
        ''' directly through the tear-off.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cper_W = Nothing
            _NumProd_cper_W = Nothing
            _Campo_cper_W = Nothing
            _Desc_cper_W = Nothing
            _Tamanho_cper_W = Nothing
            _Ordem_cper_W = Nothing
            _Tipo_cper_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The owning entity's Query receives every parameter that this clause and its tear-off
        ''' create.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
    End Class
#End Region


    ''' <summary>
    ''' Passes Nothing as the parameter list because the SELECT has no placeholders. The table name
    ''' comes from QuerySource.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the rows that match the three-column key. Parameters are added to the dictionary in
    ''' the order Empresa, NumProd, Campo, and CriaDeclaracaoParametros turns them into a
    ''' declaration text that is placed ahead of the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Campo_cper As String, ByVal Empresa_cper As Int16, ByVal NumProd_cper As Int32) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strParameters2 As String = ""
        parameters.Add(_CampoPer.Parameters.Empresa_cper, Empresa_cper)
        parameters.Add(_CampoPer.Parameters.NumProd_cper, NumProd_cper)
        parameters.Add(_CampoPer.Parameters.Campo_cper, Campo_cper)
        Dim strParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strParameters2 is still empty when this line runs, so the text ends in "WHERE ". The key
        ' condition from GetWherePrimaryKey is assigned on the next line and only joined to the
        ' text inside the LoadFromSql call.
        strParameters = strParameters + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strParameters2
        strParameters2 = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strParameters + strParameters2, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNames COM"
    ''' <summary>
    ''' A COM-visible mirror of ColumnNames. ColumnNames is ComVisible(False) and holds constants,
    ''' so this class returns the same strings through read-only properties for COM callers.
    ''' </summary>
    <ComClass()> _
    Public Class CampoPerColumnNames

        Public ReadOnly Property Empresa_cper() As String
            Get
                Return ColumnNames.Empresa_cper
            End Get
        End Property

        Public ReadOnly Property NumProd_cper() As String
            Get
                Return ColumnNames.NumProd_cper
            End Get
        End Property

        Public ReadOnly Property Campo_cper() As String
            Get
                Return ColumnNames.Campo_cper
            End Get
        End Property

        Public ReadOnly Property Desc_cper() As String
            Get
                Return ColumnNames.Desc_cper
            End Get
        End Property

        Public ReadOnly Property Tamanho_cper() As String
            Get
                Return ColumnNames.Tamanho_cper
            End Get
        End Property

        Public ReadOnly Property Ordem_cper() As String
            Get
                Return ColumnNames.Ordem_cper
            End Get
        End Property

        Public ReadOnly Property Tipo_cper() As String
            Get
                Return ColumnNames.Tipo_cper
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates one instance on the first call and returns it on every later call. The instance has
    ''' no fields of its own, so all callers share the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As CampoPerColumnNames
        If (fo Is Nothing) Then
            fo = New CampoPerColumnNames()
        End If
        Return fo
    End Function
    Private fo As CampoPerColumnNames

#End Region

#Region "ColumnNames"
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_cper As String = "Empresa_cper"
        Public Const NumProd_cper As String = "NumProd_cper"
        Public Const Campo_cper As String = "Campo_cper"
        Public Const Desc_cper As String = "Desc_cper"
        Public Const Tamanho_cper As String = "Tamanho_cper"
        Public Const Ordem_cper As String = "Ordem_cper"
        Public Const Tipo_cper As String = "Tipo_cper"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property reads or writes the current row through GetField, which receives the
    ''' Field slot from fields and the column name. GetShort and SetShort then convert the value,
    ''' and Int16 matches the SmallInt parameter type of this column.
    ''' </summary>
    Public Overridable Property Empresa_cper As Int16
        Get
            Return Me.GetShort(MyBase.GetField(fields.Empresa_cper, ColumnNames.Empresa_cper))
        End Get
        Set(ByVal value As Int16)
            Me.SetShort(MyBase.GetField(fields.Empresa_cper, ColumnNames.Empresa_cper), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 matches the Int parameter type used for NumProd_cper in Parameters.
    ''' </summary>
    Public Overridable Property NumProd_cper As Int32
        Get
            Return Me.GetInteger(MyBase.GetField(fields.NumProd_cper, ColumnNames.NumProd_cper))
        End Get
        Set(ByVal value As Int32)
            Me.SetInteger(MyBase.GetField(fields.NumProd_cper, ColumnNames.NumProd_cper), value)
        End Set
    End Property

    ''' <summary>
    ''' Campo_cper is one of the three key columns. Its parameter is VarChar(15), so values longer
    ''' than 15 characters do not fit the declared parameter size.
    ''' </summary>
    Public Overridable Property Campo_cper As String
        Get
            Return Me.GetString(MyBase.GetField(fields.Campo_cper, ColumnNames.Campo_cper))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(fields.Campo_cper, ColumnNames.Campo_cper), value)
        End Set
    End Property

    Public Overridable Property Desc_cper As String
        Get
            Return Me.GetString(MyBase.GetField(fields.Desc_cper, ColumnNames.Desc_cper))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(fields.Desc_cper, ColumnNames.Desc_cper), value)
        End Set
    End Property

    ''' <summary>
    ''' Tamanho_cper uses Int16, like Empresa_cper, and its parameter type is SmallInt.
    ''' </summary>
    Public Overridable Property Tamanho_cper As Int16
        Get
            Return Me.GetShort(MyBase.GetField(fields.Tamanho_cper, ColumnNames.Tamanho_cper))
        End Get
        Set(ByVal value As Int16)
            Me.SetShort(MyBase.GetField(fields.Tamanho_cper, ColumnNames.Tamanho_cper), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, so the values run from 0 to 255.
    ''' </summary>
    Public Overridable Property Ordem_cper As Byte
        Get
            Return Me.GetByte(MyBase.GetField(fields.Ordem_cper, ColumnNames.Ordem_cper))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(MyBase.GetField(fields.Ordem_cper, ColumnNames.Ordem_cper), value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_cper is declared as VarChar(1) in Parameters, so it holds one character.
    ''' </summary>
    Public Overridable Property Tipo_cper As String
        Get
            Return Me.GetString(MyBase.GetField(fields.Tipo_cper, ColumnNames.Tipo_cper))
        End Get
        Set(ByVal value As String)
            Me.SetString(MyBase.GetField(fields.Tipo_cper, ColumnNames.Tipo_cper), value)
        End Set
    End Property


#Region "String Properties"

    ''' <summary>
    ''' A string view of the column. A null column reads as String.Empty, and setting String.Empty
    ''' stores null. Any other text is converted by SetShortAsString and then stored through the
    ''' typed setter, so "42" stores 42 in Empresa_cper.
    ''' </summary>
    Public Overridable Property s_Empresa_cper As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_cper) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.GetField(fields.Empresa_cper, ColumnNames.Empresa_cper))
            End If
        End Get
        Set(ByVal value As String)
            ' VB's = operator treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column to null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_cper)
            Else
                Me.Empresa_cper = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rules as s_Empresa_cper, but converts with the Integer helpers that back
    ''' NumProd_cper.
    ''' </summary>
    Public Overridable Property s_NumProd_cper As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProd_cper) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(fields.NumProd_cper, ColumnNames.NumProd_cper))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProd_cper)
            Else
                Me.NumProd_cper = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a string column, this mapping means an empty string can never be stored through this
    ''' property, because it always becomes null. To store an empty value, use the typed Campo_cper
    ''' setter.
    ''' </summary>
    Public Overridable Property s_Campo_cper As String
        Get
            If Me.IsColumnNull(ColumnNames.Campo_cper) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.Campo_cper, ColumnNames.Campo_cper))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Campo_cper)
            Else
                Me.Campo_cper = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same rule applies to Desc_cper: an empty string or Nothing stores null, and
    ''' ValidaDadosNotNull separately requires this field in a CampoPerInfo.
    ''' </summary>
    Public Overridable Property s_Desc_cper As String
        Get
            If Me.IsColumnNull(ColumnNames.Desc_cper) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.Desc_cper, ColumnNames.Desc_cper))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Desc_cper)
            Else
                Me.Desc_cper = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tamanho_cper follows the same null mapping, with the Short helpers doing the conversion.
    ''' </summary>
    Public Overridable Property s_Tamanho_cper As String
        Get
            If Me.IsColumnNull(ColumnNames.Tamanho_cper) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.GetField(fields.Tamanho_cper, ColumnNames.Tamanho_cper))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tamanho_cper)
            Else
                Me.Tamanho_cper = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text that is not empty goes through SetByteAsString and then the Byte-typed Ordem_cper
    ''' setter.
    ''' </summary>
    Public Overridable Property s_Ordem_cper As String
        Get
            If Me.IsColumnNull(ColumnNames.Ordem_cper) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.Ordem_cper, ColumnNames.Ordem_cper))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Ordem_cper)
            Else
                Me.Ordem_cper = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tipo_cper also maps empty text to null, which differs from a CampoPerInfo whose Tipo_cper is
    ''' an empty string, because validation accepts that value.
    ''' </summary>
    Public Overridable Property s_Tipo_cper As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_cper) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.Tipo_cper, ColumnNames.Tipo_cper))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_cper)
            Else
                Me.Tipo_cper = Me.SetStringAsString(value)
            End If
        End Set
    End Property


#End Region

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, built on the first read. Its cached parameters therefore last
    ''' across calls until WhereClauseReset.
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
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The first read goes through the tear-off and adds the aggregate. Later reads return the
        ''' cached parameter without adding another one.
        ''' </summary>
        Public ReadOnly Property Empresa_cper() As AggregateParameter
            Get
                If _Empresa_cper_W Is Nothing Then
                    _Empresa_cper_W = TearOff.Empresa_cper
                End If
                Return _Empresa_cper_W
            End Get
        End Property

        Public ReadOnly Property NumProd_cper() As AggregateParameter
            Get
                If _NumProd_cper_W Is Nothing Then
                    _NumProd_cper_W = TearOff.NumProd_cper
                End If
                Return _NumProd_cper_W
            End Get
        End Property

        Public ReadOnly Property Campo_cper() As AggregateParameter
            Get
                If _Campo_cper_W Is Nothing Then
                    _Campo_cper_W = TearOff.Campo_cper
                End If
                Return _Campo_cper_W
            End Get
        End Property

        Public ReadOnly Property Desc_cper() As AggregateParameter
            Get
                If _Desc_cper_W Is Nothing Then
                    _Desc_cper_W = TearOff.Desc_cper
                End If
                Return _Desc_cper_W
            End Get
        End Property

        Public ReadOnly Property Tamanho_cper() As AggregateParameter
            Get
                If _Tamanho_cper_W Is Nothing Then
                    _Tamanho_cper_W = TearOff.Tamanho_cper
                End If
                Return _Tamanho_cper_W
            End Get
        End Property

        Public ReadOnly Property Ordem_cper() As AggregateParameter
            Get
                If _Ordem_cper_W Is Nothing Then
                    _Ordem_cper_W = TearOff.Ordem_cper
                End If
                Return _Ordem_cper_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cper() As AggregateParameter
            Get
                If _Tipo_cper_W Is Nothing Then
                    _Tipo_cper_W = TearOff.Tipo_cper
                End If
                Return _Tipo_cper_W
            End Get
        End Property

        Private _Empresa_cper_W As AggregateParameter = Nothing
        Private _NumProd_cper_W As AggregateParameter = Nothing
        Private _Campo_cper_W As AggregateParameter = Nothing
        Private _Desc_cper_W As AggregateParameter = Nothing
        Private _Tamanho_cper_W As AggregateParameter = Nothing
        Private _Ordem_cper_W As AggregateParameter = Nothing
        Private _Tipo_cper_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            _Empresa_cper_W = Nothing
            _NumProd_cper_W = Nothing
            _Campo_cper_W = Nothing
            _Desc_cper_W = Nothing
            _Tamanho_cper_W = Nothing
            _Ordem_cper_W = Nothing
            _Tipo_cper_W = Nothing
            ' Like WhereClauseReset, this clears the caches and flushes the query together, so the
            ' properties and the query's aggregate list stay in agreement.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cper() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cper, _CampoPer.Parameters.Empresa_cper)
                    ' Unlike the where tear-off, this passes no query source when adding the
                    ' parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_cper() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_cper, _CampoPer.Parameters.NumProd_cper)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Campo_cper() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Campo_cper, _CampoPer.Parameters.Campo_cper)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cper() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cper, _CampoPer.Parameters.Desc_cper)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tamanho_cper() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tamanho_cper, _CampoPer.Parameters.Tamanho_cper)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ordem_cper() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_cper, _CampoPer.Parameters.Ordem_cper)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cper() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cper, _CampoPer.Parameters.Tipo_cper)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
#End Region
    End Class

    ''' <summary>
    ''' Built once per entity on the first read, like Where, so the cached aggregates last until
    ''' AggregateClauseReset.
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
    ''' Builds a positional INSERT from the seven parameters that CreateParameters appends. Each
    ''' parameter name, without its "@", becomes a bracketed column, and each parameter adds one "?"
    ''' placeholder. Because both come from the same loop, columns and placeholders keep the order
    ''' in which the parameters bind. The result is INSERT INTO [CampoPer]
    ''' ([Empresa_cper],…,[Tipo_cper]) VALUES (?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim columns As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            columns.Append("[")
            columns.Append(p.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma. This needs at least one parameter,
        ' because an empty builder would give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
                                    Me.QuerySource,
                                    columns.ToString(0, columns.Length - 1),
                                    values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Only the parameter collection is built here. The base class's GetSQLUpdate writes the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the three key parameters, in the order Empresa, NumProd, Campo. The declaration
    ''' text from CriaDeclaracaoParametros comes first, and the DELETE with the base class's key
    ''' condition is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlBuilder As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_CampoPer.Parameters.Empresa_cper)
        cmd.Parameters.Append(_CampoPer.Parameters.NumProd_cper)
        cmd.Parameters.Append(_CampoPer.Parameters.Campo_cper)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd

    End Function


    ''' <summary>
    ''' Appends the parameters in a fixed order: Empresa, NumProd, Campo, Desc, Tamanho, Ordem,
    ''' Tipo. GetInsertCommand takes its column list from this order, and GetUpdateCommand passes
    ''' the same collection to GetSQLUpdate, so a new column has to be appended here as well.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_CampoPer.Parameters.Empresa_cper)
        cmd.Parameters.Append(_CampoPer.Parameters.NumProd_cper)
        cmd.Parameters.Append(_CampoPer.Parameters.Campo_cper)
        cmd.Parameters.Append(_CampoPer.Parameters.Desc_cper)
        cmd.Parameters.Append(_CampoPer.Parameters.Tamanho_cper)
        cmd.Parameters.Append(_CampoPer.Parameters.Ordem_cper)
        cmd.Parameters.Append(_CampoPer.Parameters.Tipo_cper)

    End Sub

    ''' <summary>
    ''' Tells the base class which three columns form the key. These are the same three values that
    ''' LoadByPrimaryKey, GetDeleteCommand and Delete(keys) supply.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Campo_cper, ColumnNames.Empresa_cper, ColumnNames.NumProd_cper}
    End Function

    ''' <summary>
    ''' Positions the cursor by counting from the first row. Index 3 rewinds and steps 3 times,
    ''' landing on the fourth row. An index at or beyond RowCount does not throw; it steps
    ''' RowCount - 1 times from the start, to the last row. Zero or a negative index only
    ''' rewinds.
    ''' With RowCount 0 any index takes the first branch, and the loop body never runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next
            Return
        End If
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If
        MyBase.Rewind()
        For i As Integer = 0 To (Index - 1)
            MyBase.MoveNext()
        Next
    End Sub

#Region "Joins"

    ''' <summary>
    ''' Created on the first read and passed to Query.SetJoins only once. Joins that are added later
    ''' through this proxy are therefore the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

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

    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter

        End Sub
#Region "JoinParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cper() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup uses the bare column name. AddJoinCondition checks the same key
                    ' when its FromJoinClause is Nothing.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cper) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_cper)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_cper, _CampoPer.Parameters.Empresa_cper, "", WhereParameter.Operand.Equal, False, Nothing, "CampoPer")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_cper() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProd_cper) Then
                        where = _clause.JoinConditions(ColumnNames.NumProd_cper)
                    Else
                        where = New JoinCondition(ColumnNames.NumProd_cper, _CampoPer.Parameters.NumProd_cper, "", WhereParameter.Operand.Equal, False, Nothing, "CampoPer")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Campo_cper() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Campo_cper) Then
                        where = _clause.JoinConditions(ColumnNames.Campo_cper)
                    Else
                        where = New JoinCondition(ColumnNames.Campo_cper, _CampoPer.Parameters.Campo_cper, "", WhereParameter.Operand.Equal, False, Nothing, "CampoPer")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cper() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Desc_cper) Then
                        where = _clause.JoinConditions(ColumnNames.Desc_cper)
                    Else
                        where = New JoinCondition(ColumnNames.Desc_cper, _CampoPer.Parameters.Desc_cper, "", WhereParameter.Operand.Equal, False, Nothing, "CampoPer")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tamanho_cper() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tamanho_cper) Then
                        where = _clause.JoinConditions(ColumnNames.Tamanho_cper)
                    Else
                        where = New JoinCondition(ColumnNames.Tamanho_cper, _CampoPer.Parameters.Tamanho_cper, "", WhereParameter.Operand.Equal, False, Nothing, "CampoPer")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ordem_cper() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Ordem_cper) Then
                        where = _clause.JoinConditions(ColumnNames.Ordem_cper)
                    Else
                        where = New JoinCondition(ColumnNames.Ordem_cper, _CampoPer.Parameters.Ordem_cper, "", WhereParameter.Operand.Equal, False, Nothing, "CampoPer")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cper() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cper) Then
                        where = _clause.JoinConditions(ColumnNames.Tipo_cper)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_cper, _CampoPer.Parameters.Tipo_cper, "", WhereParameter.Operand.Equal, False, Nothing, "CampoPer")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
#End Region

        ''' <summary>
        ''' Adds a column from the joined table to the result. ClearResultColumn removes all such
        ''' columns from that join.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Empties the join's conditions and this wrapper's caches together. The next column read
        ''' then creates a fresh condition instead of returning one that is no longer in the
        ''' dictionary. Only this wrapper's caches are cleared, so another JoinClause over the same
        ''' join keeps its own.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_cper_J = Nothing
            Me._NumProd_cper_J = Nothing
            Me._Campo_cper_J = Nothing
            Me._Desc_cper_J = Nothing
            Me._Tamanho_cper_J = Nothing
            Me._Ordem_cper_J = Nothing
            Me._Tipo_cper_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
            Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim where As JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                where = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' Passes Nothing as the last argument, whereas the tear-off's conditions pass
                ' "CampoPer".
                where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If

            Return where
        End Function

        ''' <summary>
        ''' Caches the tear-off's result in this wrapper. A new wrapper over the same join still
        ''' gets the same condition, because the tear-off finds it in JoinConditions.
        ''' </summary>
        Public ReadOnly Property Empresa_cper() As JoinCondition
            Get
                If _Empresa_cper_J Is Nothing Then
                    _Empresa_cper_J = TearOff.Empresa_cper
                End If
                Return _Empresa_cper_J
            End Get
        End Property

        Public ReadOnly Property NumProd_cper() As JoinCondition
            Get
                If _NumProd_cper_J Is Nothing Then
                    _NumProd_cper_J = TearOff.NumProd_cper
                End If
                Return _NumProd_cper_J
            End Get
        End Property

        Public ReadOnly Property Campo_cper() As JoinCondition
            Get
                If _Campo_cper_J Is Nothing Then
                    _Campo_cper_J = TearOff.Campo_cper
                End If
                Return _Campo_cper_J
            End Get
        End Property

        Public ReadOnly Property Desc_cper() As JoinCondition
            Get
                If _Desc_cper_J Is Nothing Then
                    _Desc_cper_J = TearOff.Desc_cper
                End If
                Return _Desc_cper_J
            End Get
        End Property

        Public ReadOnly Property Tamanho_cper() As JoinCondition
            Get
                If _Tamanho_cper_J Is Nothing Then
                    _Tamanho_cper_J = TearOff.Tamanho_cper
                End If
                Return _Tamanho_cper_J
            End Get
        End Property

        Public ReadOnly Property Ordem_cper() As JoinCondition
            Get
                If _Ordem_cper_J Is Nothing Then
                    _Ordem_cper_J = TearOff.Ordem_cper
                End If
                Return _Ordem_cper_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cper() As JoinCondition
            Get
                If _Tipo_cper_J Is Nothing Then
                    _Tipo_cper_J = TearOff.Tipo_cper
                End If
                Return _Tipo_cper_J
            End Get
        End Property

        Private _Empresa_cper_J As JoinCondition = Nothing
        Private _NumProd_cper_J As JoinCondition = Nothing
        Private _Campo_cper_J As JoinCondition = Nothing
        Private _Desc_cper_J As JoinCondition = Nothing
        Private _Tamanho_cper_J As JoinCondition = Nothing
        Private _Ordem_cper_J As JoinCondition = Nothing
        Private _Tipo_cper_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

#End Region
#Region "Helper Functions"
    ''' <summary>
    ''' The single validation step shared by AddNew, Insert and Alter. It runs only the null check.
    ''' The Catch block rethrows with a bare Throw, which keeps the original exception and its stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCampoPerInfo As CampoPerInfo)

        Try

            'Verificar campos obrigatórios que não recebem valores nulos 
            'ou que não foram preenchidos.
            ValidaDadosNotNull(objCampoPerInfo)


        Catch exc As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Campo_cper As String, ByVal Empresa_cper As Int16, ByVal NumProd_cper As Int32)


    End Sub

    ''' <summary>
    ''' Checks only the three String fields, because the numeric fields are value types and cannot
    ''' be Nothing. An empty string passes the check. Missing names are collected with a trailing
    ''' comma, so Desc_cper and Tipo_cper both Nothing give "Desc_cper,Tipo_cper,", and one
    ''' exception reports all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCampoPerInfo As CampoPerInfo)
        Dim strCampos As String = ""

        Try

            If objCampoPerInfo.Campo_cper Is Nothing Then
                strCampos = strCampos & "Campo_cper,"
            End If

            If objCampoPerInfo.Desc_cper Is Nothing Then
                strCampos = strCampos & "Desc_cper,"
            End If

            If objCampoPerInfo.Tipo_cper Is Nothing Then
                strCampos = strCampos & "Tipo_cper,"
            End If

            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch exc As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Tratamento"
    ''' <summary>
    ''' Adiciona um novo registro à coleção CampoPer.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCampoPerInfo As CampoPerInfo)
        ' Validation runs first, so a rejected info leaves the rows untouched. When rows are
        ' loaded, FindByPrimaryKey searches by the info's key. A match is overwritten in place
        ' instead of being duplicated, and a new row is added only when the search ends at EOF. An
        ' empty set skips the search and always adds a row.
        Try
            ValidaDados(objCampoPerInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCampoPerInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All seven columns are copied onto whichever row the branch above left current,
            ' whether it is a found row or a new one.
            Me.Empresa_cper = objCampoPerInfo.Empresa_cper
            Me.NumProd_cper = objCampoPerInfo.NumProd_cper
            Me.Campo_cper = objCampoPerInfo.Campo_cper
            Me.Desc_cper = objCampoPerInfo.Desc_cper
            Me.Tamanho_cper = objCampoPerInfo.Tamanho_cper
            Me.Ordem_cper = objCampoPerInfo.Ordem_cper
            Me.Tipo_cper = objCampoPerInfo.Tipo_cper

        Catch exc As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Insere um novo registro à coleção CampoPer.
    ''' </summary>
    Public Sub Insert(ByVal objCampoPerInfo As CampoPerInfo)
        Try
            ' Validated in the same way as AddNew. The base Insert does the writing.
            ValidaDados(objCampoPerInfo)
            MyBase.Insert(objCampoPerInfo)

        Catch exc As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Altera um registro da coleção CampoPer.
    ''' </summary>
    Public Sub Alter(ByVal objCampoPerInfo As CampoPerInfo)
        Try
            ' Alter applies the same null check before the base class changes the record.
            ValidaDados(objCampoPerInfo)
            MyBase.Alter(objCampoPerInfo)

        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that holds only the three key values, leaving Desc_cper, Tamanho_cper,
    ''' Ordem_cper and Tipo_cper at their defaults, and passes it on. The info overload runs no null
    ''' check, so those empty fields do not block the delete.
    ''' </summary>
    Public Sub Delete(ByVal Campo_cper As String, ByVal Empresa_cper As Int16, ByVal NumProd_cper As Int32)
        Try

            ValidaDELETE(Campo_cper, Empresa_cper, NumProd_cper)

            Dim objCampoPerInfo As New CampoPerInfo

            objCampoPerInfo.Empresa_cper = Empresa_cper
            objCampoPerInfo.NumProd_cper = NumProd_cper
            objCampoPerInfo.Campo_cper = Campo_cper

            Delete(objCampoPerInfo)

        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleta um registro da coleção CampoPer.
    ''' </summary>
    Public Sub Delete(ByVal objCampoPerInfo As CampoPerInfo)
        ' After the base Delete, the matching row is also removed from the loaded recordset. The
        ' current position and filter are saved, FindByPrimaryKey searches for the key, the
        ' current row is deleted and AcceptChanges is applied to it, and then the saved position
        ' and filter are restored.
        Dim objCampoPer1 As New CampoPer
        Try
            ValidaDELETE(objCampoPerInfo.Campo_cper, objCampoPerInfo.Empresa_cper, objCampoPerInfo.NumProd_cper)
            MyBase.Delete(objCampoPerInfo)

            ' With no rows loaded there is nothing to mirror, so the search and the restore are
            ' both skipped.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a separate info that carries only the key, so the match depends
                ' on the three key values alone.
                Dim objCampoPerInfo1 As New CampoPerInfo

                objCampoPerInfo1.Empresa_cper = objCampoPerInfo.Empresa_cper
                objCampoPerInfo1.NumProd_cper = objCampoPerInfo.NumProd_cper
                objCampoPerInfo1.Campo_cper = objCampoPerInfo.Campo_cper

                MyBase.FindByPrimaryKey(objCampoPerInfo1)
                ' A key that is not in the loaded set is not treated as an error. In that case
                ' only the restore below runs.
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch exc As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Retorno Pacote"
    ''' <summary>
    ''' Retorna a valor de CampoPerInfo do registro de CampoPer atual
    ''' </summary>
    Public Function GetInfoData() As CampoPerInfo
        Dim objCampoPerInfo As New CampoPerInfo
        ' This condition is false when EOF or BOF is set. In that case a CampoPerInfo
        ' with default values is returned, not Nothing.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            ' The values come through the typed properties, so each field is read from the current
            ' row exactly as those getters return it.
            objCampoPerInfo.Empresa_cper = Me.Empresa_cper
            objCampoPerInfo.NumProd_cper = Me.NumProd_cper
            objCampoPerInfo.Campo_cper = Me.Campo_cper
            objCampoPerInfo.Desc_cper = Me.Desc_cper
            objCampoPerInfo.Tamanho_cper = Me.Tamanho_cper
            objCampoPerInfo.Ordem_cper = Me.Ordem_cper
            objCampoPerInfo.Tipo_cper = Me.Tipo_cper
        End If
        Return objCampoPerInfo
    End Function
#End Region

#Region "GetField"
    ''' <summary>
    ''' Holds one ADO Field reference per column for GetField. Every slot starts as Nothing.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_cper() As UAUADODB.Field

            Get
                Return Me._Empresa_cper
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Empresa_cper = value
            End Set
        End Property
        Private _Empresa_cper As UAUADODB.Field

        Public Property NumProd_cper() As UAUADODB.Field

            Get
                Return Me._NumProd_cper
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumProd_cper = value
            End Set
        End Property
        Private _NumProd_cper As UAUADODB.Field

        Public Property Campo_cper() As UAUADODB.Field

            Get
                Return Me._Campo_cper
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Campo_cper = value
            End Set
        End Property
        Private _Campo_cper As UAUADODB.Field

        Public Property Desc_cper() As UAUADODB.Field

            Get
                Return Me._Desc_cper
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Desc_cper = value
            End Set
        End Property
        Private _Desc_cper As UAUADODB.Field

        Public Property Tamanho_cper() As UAUADODB.Field

            Get
                Return Me._Tamanho_cper
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Tamanho_cper = value
            End Set
        End Property
        Private _Tamanho_cper As UAUADODB.Field

        Public Property Ordem_cper() As UAUADODB.Field

            Get
                Return Me._Ordem_cper
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Ordem_cper = value
            End Set
        End Property
        Private _Ordem_cper As UAUADODB.Field

        Public Property Tipo_cper() As UAUADODB.Field

            Get
                Return Me._Tipo_cper
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Tipo_cper = value
            End Set
        End Property
        Private _Tipo_cper As UAUADODB.Field
    End Class
#End Region

#Region "Parameters"
    <ComVisible(False)> _
    Public Class Parameters


        Public Shared ReadOnly Property Empresa_cper() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cper", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProd_cper() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProd_cper", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Campo_cper() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Campo_cper", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_cper() As UAUADODB.Parameter

            Get
                ' Desc_cper is fixed-width Char(15), unlike the VarChar key column Campo_cper. SQL
                ' Server pads Char values to their full width, so shorter descriptions can read
                ' back with trailing spaces.
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_cper", System.Data.SqlDbType.Char, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Tamanho_cper() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tamanho_cper", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ordem_cper() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ordem_cper", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_cper() As UAUADODB.Parameter

            Get
                ' Tipo_cper allows at most one character, so the Tipo_cper of a CampoPerInfo can
                ' only pass one character through this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cper", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

    End Class
#End Region

End Class
