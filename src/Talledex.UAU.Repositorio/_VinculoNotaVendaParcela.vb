' Gives one database table a row-based entity: ten columns are read and written through typed and
' string properties, rows are loaded all at once or by key, and insert, update and delete are
' built as ADO commands for the base class to run. Nested classes build query pieces on the
' entity's shared Query object: WhereClause adds equality filters, AggregateClause adds aggregate
' columns, and JoinsProxy with JoinClause holds join conditions per alias. Parameters and
' ColumnNames give each column an "@"-prefixed parameter and a bare name, and the command, join
' and accessor code depend on the two staying in step. CreateParameters fixes the parameter order
' that the positional insert text relies on.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Base entity for the VinculoNotaVendaParcela table. Num_vnvp is both the single key and the
''' identity column. The partial part adds validated insert, alter and delete over
''' VinculoNotaVendaParcelaInfo objects.
''' </summary>
Public MustInherit Class _VinculoNotaVendaParcela
    Inherits SqlClientEntity

    ''' <summary>
    ''' Runs before any load or command build. LoadAll, LoadByPrimaryKey, GetInsertCommand,
    ''' GetDeleteCommand and every where tear-off read QuerySource, so a derived class that changes
    ''' it must do so before those calls.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table in every generated SELECT, INSERT and DELETE. The join
        ' conditions below repeat the same name as a literal, so both must change together.
        Me.QuerySource = "VinculoNotaVendaParcela"
    End Sub

    ''' <summary>
    ''' Overrides only to delegate. The new row gets no values here, so each column stays as the
    ''' base class leaves it until a typed or s_ property sets it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns the base loader's result for a SELECT of every column and row. The text it builds
    ''' carries no WHERE, so conditions gathered through Where are not part of it.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing

        ' No parameters are bound, so the statement is sent as plain text with no
        ' placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

#Region "LoadByPrimaryKey"
    Public Overridable Function LoadByPrimaryKey(ByVal Num_vnvp As Int32) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlWherePrimaryKey As String = ""
        ' The dictionary is keyed by the Parameter object from Parameters and holds the raw value.
        ' Both CriaDeclaracaoParametros and LoadFromSql read this same dictionary, so the entry
        ' must be added before either call.
        parametros.Add(Parameters.Num_vnvp, Num_vnvp)

        ' The declaration text goes in front of the SELECT, so the key value travels as a
        ' declared parameter rather than as a literal in the SQL.
        Dim declaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' The statement ends with "WHERE " here, because sqlWherePrimaryKey is still empty at
        ' this point. The key condition is appended in the LoadFromSql call, so these steps
        ' must keep this order.
        Dim sql As String = declaracaoParametros + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWherePrimaryKey
        ' The condition comes from the class's GetWherePrimaryKey and is appended after the
        ' declaration and SELECT text, so it can refer to @Num_vnvp, which is declared above and
        ' is the only parameter in the dictionary.
        sqlWherePrimaryKey = Me.GetWherePrimaryKey()

        ' The result comes from LoadFromSql; a key with no match leaves no rows loaded.
        Return MyBase.LoadFromSql(sql + sqlWherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "ColumnNamesCOM Class"
    ''' <summary>
    ''' Holds the names object created on the first ColumnNamesCOM call. It is Nothing until then
    ''' and is never reset afterwards.
    ''' </summary>
    Private cc As VinculoNotaVendaParcelaColumnNames

    ''' <summary>
    ''' The names object is built once and cached, so COM callers get the same object on every
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As VinculoNotaVendaParcelaColumnNames
        If cc Is Nothing Then
            cc = New VinculoNotaVendaParcelaColumnNames()
        End If
        Return cc
    End Function

    ''' <summary>
    ''' COM-visible copy of the ColumnNames constants, since ColumnNames itself is hidden from
    ''' COM.
    ''' </summary>
    <ComClass()> _
    Public Class VinculoNotaVendaParcelaColumnNames

        ''' <summary>
        ''' Every property in this class returns the constant of the same name from ColumnNames, so
        ''' COM callers see exactly the strings the .NET code uses. A new column needs a constant
        ''' there and a matching property here, or COM clients will not see it.
        ''' </summary>
        ReadOnly Property Num_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.Num_vnvp
            End Get
        End Property
        ReadOnly Property Empresa_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.Empresa_vnvp
            End Get
        End Property
        ReadOnly Property NumNF_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.NumNF_vnvp
            End Get
        End Property
        ReadOnly Property ObraVend_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.ObraVend_vnvp
            End Get
        End Property
        ReadOnly Property NumVend_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.NumVend_vnvp
            End Get
        End Property
        ReadOnly Property NumParc_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.NumParc_vnvp
            End Get
        End Property
        ReadOnly Property NumParcGer_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.NumParcGer_vnvp
            End Get
        End Property
        ReadOnly Property TipoParc_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.TipoParc_vnvp
            End Get
        End Property
        ReadOnly Property UsrCad_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.UsrCad_vnvp
            End Get
        End Property
        ReadOnly Property DataCad_vnvp() As String
            Get
                Return _VinculoNotaVendaParcela.ColumnNames.DataCad_vnvp
            End Get
        End Property

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed accessors read and write the current row through GetField. The Int16 and Int32
    ''' types mirror the SmallInt and Int types declared in Parameters.
    ''' </summary>
    Public Overridable Property Num_vnvp() As Int32
        Get
            ' Each typed accessor hands GetField the field slot for its column together with the
            ' column name. The name is the ColumnNames constant, the same string that IsColumnNull
            ' and SetColumnNull take in the s_ properties below.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_vnvp, ColumnNames.Num_vnvp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_vnvp, ColumnNames.Num_vnvp), Value)
        End Set
    End Property
    ''' <summary>
    ''' SmallInt column, so the accessors use GetShort and SetShort. The Int16 property type limits
    ''' values to the range -32768 to 32767.
    ''' </summary>
    Public Overridable Property Empresa_vnvp() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vnvp, ColumnNames.Empresa_vnvp))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vnvp, ColumnNames.Empresa_vnvp), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int column read and written as Int32, like every numeric column here except Empresa_vnvp.
    ''' </summary>
    Public Overridable Property NumNF_vnvp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNF_vnvp, ColumnNames.NumNF_vnvp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumNF_vnvp, ColumnNames.NumNF_vnvp), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar column whose parameter size of 5 is set in Parameters, not here. The setter passes
    ''' the text to SetString exactly as given.
    ''' </summary>
    Public Overridable Property ObraVend_vnvp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraVend_vnvp, ColumnNames.ObraVend_vnvp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraVend_vnvp, ColumnNames.ObraVend_vnvp), Value)
        End Set
    End Property
    Public Overridable Property NumVend_vnvp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vnvp, ColumnNames.NumVend_vnvp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vnvp, ColumnNames.NumVend_vnvp), Value)
        End Set
    End Property
    ''' <summary>
    ''' NumParc_vnvp and NumParcGer_vnvp are separate Int columns with separate field slots, names
    ''' and parameters, so setting one never changes the other.
    ''' </summary>
    Public Overridable Property NumParc_vnvp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_vnvp, ColumnNames.NumParc_vnvp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_vnvp, ColumnNames.NumParc_vnvp), Value)
        End Set
    End Property
    Public Overridable Property NumParcGer_vnvp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_vnvp, ColumnNames.NumParcGer_vnvp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_vnvp, ColumnNames.NumParcGer_vnvp), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar column whose parameter size is 3 in Parameters. The setter hands the text to
    ''' SetString as given.
    ''' </summary>
    Public Overridable Property TipoParc_vnvp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoParc_vnvp, ColumnNames.TipoParc_vnvp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoParc_vnvp, ColumnNames.TipoParc_vnvp), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar column whose parameter size is 8 in Parameters.
    ''' </summary>
    Public Overridable Property UsrCad_vnvp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vnvp, ColumnNames.UsrCad_vnvp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_vnvp, ColumnNames.UsrCad_vnvp), Value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime is a value type, so a NULL in this column can only be detected through
    ''' IsColumnNull, as s_DataCad_vnvp does before reading.
    ''' </summary>
    Public Overridable Property DataCad_vnvp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vnvp, ColumnNames.DataCad_vnvp))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vnvp, ColumnNames.DataCad_vnvp), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ accessors map NULL to an empty string and back. Setting "" stores NULL rather
    ''' than an empty value, and any other text goes through the SetXAsString conversion before
    ''' the typed setter.
    ''' </summary>
    Public Overridable Property s_Num_vnvp() As String
        Get
            ' The NULL test comes before any typed read because Int32 is a value type and cannot
            ' carry NULL. A NULL key therefore reads as "" here instead of going through
            ' GetIntegerAsString.
            If Me.IsColumnNull(ColumnNames.Num_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_vnvp, ColumnNames.Num_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats Nothing as equal to "", so assigning Nothing also stores
            ' NULL. A string of spaces is not equal to "" and goes on to SetIntegerAsString
            ' instead.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_vnvp)
            Else
                ' The base helper turns the text into an Int32, and the result is written through
                ' the typed property. A direct assignment and this path therefore both end in
                ' SetInteger on the same field.
                Me.Num_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Empresa_vnvp() As String
        Get
            ' Same NULL-first rule as s_Num_vnvp, so an unset company column reads as "".
            If Me.IsColumnNull(ColumnNames.Empresa_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vnvp, ColumnNames.Empresa_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_vnvp)
            Else
                ' SetShortAsString must yield an Int16 for the typed property. A number outside
                ' -32768 to 32767, such as "40000", therefore cannot end up in this column.
                Me.Empresa_vnvp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The integer columns from here down to NumParcGer_vnvp follow the s_Num_vnvp pattern: "" or
    ''' Nothing means NULL, and any other text passes through SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumNF_vnvp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumNF_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNF_vnvp, ColumnNames.NumNF_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumNF_vnvp)
            Else
                Me.NumNF_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ObraVend_vnvp() As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraVend_vnvp) Then
                Return String.Empty
            Else
                ' The AsString helper is used even though the column already holds text, so every
                ' s_ getter reads through the base class's AsString helpers in the same way.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVend_vnvp, ColumnNames.ObraVend_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            ' Here too "" becomes NULL. The value reads back as "", but the database holds
            ' NULL rather than an empty string.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ObraVend_vnvp)
            Else
                ' An empty string never reaches SetStringAsString through this property. Only the
                ' typed ObraVend_vnvp setter is handed "" directly.
                Me.ObraVend_vnvp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumVend_vnvp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVend_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vnvp, ColumnNames.NumVend_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumVend_vnvp)
            Else
                Me.NumVend_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumParc_vnvp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParc_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_vnvp, ColumnNames.NumParc_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumParc_vnvp)
            Else
                Me.NumParc_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumParcGer_vnvp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParcGer_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_vnvp, ColumnNames.NumParcGer_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumParcGer_vnvp)
            Else
                Me.NumParcGer_vnvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Like s_ObraVend_vnvp, "" means NULL here and in s_UsrCad_vnvp. Reading "" back does not tell
    ''' NULL from a stored empty string; IsColumnNull does.
    ''' </summary>
    Public Overridable Property s_TipoParc_vnvp() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoParc_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParc_vnvp, ColumnNames.TipoParc_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoParc_vnvp)
            Else
                Me.TipoParc_vnvp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_vnvp() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_vnvp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vnvp, ColumnNames.UsrCad_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_vnvp)
            Else
                Me.UsrCad_vnvp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataCad_vnvp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_vnvp) Then
                Return String.Empty
            Else
                ' The text form comes from GetDateTimeAsString, and the setter parses it with
                ' SetDateTimeAsString. A round trip keeps the value only as far as those two
                ' helpers agree on a format.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vnvp, ColumnNames.DataCad_vnvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_vnvp)
            Else
                Me.DataCad_vnvp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Collects equality filters for this table on the entity's Query. Each column property
    ''' creates its condition on first use and returns the same one afterwards.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity reference is the clause's only link to the query. Every condition added
        ''' through this clause goes into _entity.Query, which is shared with anything else that
        ''' uses that Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily, one per clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the owning clause so the properties can reach its private _entity. A nested VB
            ''' class may read the private members of the class that contains it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read of a TearOff property adds a new equality condition to the query, so
            ''' reading it twice puts two conditions on the same column. The cached properties
            ''' of WhereClause read each of these only once.
            ''' </summary>
            Public ReadOnly Property Num_vnvp() As WhereParameter
                Get
                    ' The condition pairs the column name with the matching @ parameter and the
                    ' Equal operand. The object added to the query is the same object returned, so
                    ' changes made to it afterwards reach the condition the query holds.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vnvp, Parameters.Num_vnvp, WhereParameter.Operand.Equal)
                    ' QuerySource goes with the condition, so it is registered under the table
                    ' name set in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vnvp, Parameters.Empresa_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumNF_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_vnvp, Parameters.NumNF_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ObraVend_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVend_vnvp, Parameters.ObraVend_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVend_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vnvp, Parameters.NumVend_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParc_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_vnvp, Parameters.NumParc_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParcGer_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_vnvp, Parameters.NumParcGer_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoParc_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParc_vnvp, Parameters.TipoParc_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vnvp, Parameters.UsrCad_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_vnvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vnvp, Parameters.DataCad_vnvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor. The tear-off has no state of its own besides this link.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first access registers the condition through TearOff and caches it. Later reads
        ''' return the same parameter instead of adding another.
        ''' </summary>
        Public ReadOnly Property Num_vnvp() As WhereParameter
            Get
                If Me._Num_vnvp_W Is Nothing Then
                    ' Routing through TearOff means a cached column is registered once until
                    ' WhereClauseReset, however often it is read.
                    Me._Num_vnvp_W = TearOff.Num_vnvp
                End If
                Return Me._Num_vnvp_W
            End Get
        End Property
        Public ReadOnly Property Empresa_vnvp() As WhereParameter
            Get
                If Me._Empresa_vnvp_W Is Nothing Then
                    Me._Empresa_vnvp_W = TearOff.Empresa_vnvp
                End If
                Return Me._Empresa_vnvp_W
            End Get
        End Property
        Public ReadOnly Property NumNF_vnvp() As WhereParameter
            Get
                If Me._NumNF_vnvp_W Is Nothing Then
                    Me._NumNF_vnvp_W = TearOff.NumNF_vnvp
                End If
                Return Me._NumNF_vnvp_W
            End Get
        End Property
        Public ReadOnly Property ObraVend_vnvp() As WhereParameter
            Get
                If Me._ObraVend_vnvp_W Is Nothing Then
                    Me._ObraVend_vnvp_W = TearOff.ObraVend_vnvp
                End If
                Return Me._ObraVend_vnvp_W
            End Get
        End Property
        Public ReadOnly Property NumVend_vnvp() As WhereParameter
            Get
                If Me._NumVend_vnvp_W Is Nothing Then
                    Me._NumVend_vnvp_W = TearOff.NumVend_vnvp
                End If
                Return Me._NumVend_vnvp_W
            End Get
        End Property
        Public ReadOnly Property NumParc_vnvp() As WhereParameter
            Get
                If Me._NumParc_vnvp_W Is Nothing Then
                    Me._NumParc_vnvp_W = TearOff.NumParc_vnvp
                End If
                Return Me._NumParc_vnvp_W
            End Get
        End Property
        Public ReadOnly Property NumParcGer_vnvp() As WhereParameter
            Get
                If Me._NumParcGer_vnvp_W Is Nothing Then
                    Me._NumParcGer_vnvp_W = TearOff.NumParcGer_vnvp
                End If
                Return Me._NumParcGer_vnvp_W
            End Get
        End Property
        Public ReadOnly Property TipoParc_vnvp() As WhereParameter
            Get
                If Me._TipoParc_vnvp_W Is Nothing Then
                    Me._TipoParc_vnvp_W = TearOff.TipoParc_vnvp
                End If
                Return Me._TipoParc_vnvp_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_vnvp() As WhereParameter
            Get
                If Me._UsrCad_vnvp_W Is Nothing Then
                    Me._UsrCad_vnvp_W = TearOff.UsrCad_vnvp
                End If
                Return Me._UsrCad_vnvp_W
            End Get
        End Property
        Public ReadOnly Property DataCad_vnvp() As WhereParameter
            Get
                If Me._DataCad_vnvp_W Is Nothing Then
                    Me._DataCad_vnvp_W = TearOff.DataCad_vnvp
                End If
                Return Me._DataCad_vnvp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cached parameters and the query's where list. Clearing only the
        ''' cache would leave the old conditions in the query. Flushing only the query would
        ''' leave the cached properties pointing at conditions that are no longer sent.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' After these assignments every column property of the clause is uncached, so the next
            ' read adds a new condition to the emptied where list.
            Me._Num_vnvp_W = Nothing
            Me._Empresa_vnvp_W = Nothing
            Me._NumNF_vnvp_W = Nothing
            Me._ObraVend_vnvp_W = Nothing
            Me._NumVend_vnvp_W = Nothing
            Me._NumParc_vnvp_W = Nothing
            Me._NumParcGer_vnvp_W = Nothing
            Me._TipoParc_vnvp_W = Nothing
            Me._UsrCad_vnvp_W = Nothing
            Me._DataCad_vnvp_W = Nothing
            ' The flush acts on the entity's Query, the same object the tear-offs wrote to.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition has been registered for that
        ''' column through the cached property since construction or the last reset.
        ''' </summary>
        Private _Num_vnvp_W As WhereParameter = Nothing
        Private _Empresa_vnvp_W As WhereParameter = Nothing
        Private _NumNF_vnvp_W As WhereParameter = Nothing
        Private _ObraVend_vnvp_W As WhereParameter = Nothing
        Private _NumVend_vnvp_W As WhereParameter = Nothing
        Private _NumParc_vnvp_W As WhereParameter = Nothing
        Private _NumParcGer_vnvp_W As WhereParameter = Nothing
        Private _TipoParc_vnvp_W As WhereParameter = Nothing
        Private _UsrCad_vnvp_W As WhereParameter = Nothing
        Private _DataCad_vnvp_W As WhereParameter = Nothing
        ''' <summary>
        ''' Held as BusinessEntity; only Query and QuerySource are used from it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created lazily and kept for the entity's lifetime, so filters set through it accumulate
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                ' Me is passed so the clause writes to this entity's Query. The clause is never
                ' replaced once built, which keeps its cache and the query in step.
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, but it adds aggregate parameters to the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Like WhereClause, it holds the entity whose Query receives each aggregate.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read adds a new aggregate parameter for the column, so repeated reads add
            ''' duplicates.
            ''' </summary>
            Public ReadOnly Property Num_vnvp() As AggregateParameter
                Get
                    ' No operand and no table name are passed, unlike the where conditions; the
                    ' aggregate only pairs the column with its @ parameter. The object the query
                    ' holds is the one returned.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vnvp, Parameters.Num_vnvp)
                    ' Registered on the entity's Query, in the list that AggregateClauseReset
                    ' flushes.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vnvp, Parameters.Empresa_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumNF_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_vnvp, Parameters.NumNF_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ObraVend_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVend_vnvp, Parameters.ObraVend_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVend_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vnvp, Parameters.NumVend_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParc_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_vnvp, Parameters.NumParc_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParcGer_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_vnvp, Parameters.NumParcGer_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoParc_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParc_vnvp, Parameters.TipoParc_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vnvp, Parameters.UsrCad_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_vnvp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vnvp, Parameters.DataCad_vnvp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached after the first read, so the aggregate for a column is added once until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_vnvp() As AggregateParameter
            Get
                If Me._Num_vnvp_W Is Nothing Then
                    ' Going through TearOff keeps registration in one place, so a cached column
                    ' adds its aggregate once.
                    Me._Num_vnvp_W = TearOff.Num_vnvp
                End If
                Return Me._Num_vnvp_W
            End Get
        End Property
        Public ReadOnly Property Empresa_vnvp() As AggregateParameter
            Get
                If Me._Empresa_vnvp_W Is Nothing Then
                    Me._Empresa_vnvp_W = TearOff.Empresa_vnvp
                End If
                Return Me._Empresa_vnvp_W
            End Get
        End Property
        Public ReadOnly Property NumNF_vnvp() As AggregateParameter
            Get
                If Me._NumNF_vnvp_W Is Nothing Then
                    Me._NumNF_vnvp_W = TearOff.NumNF_vnvp
                End If
                Return Me._NumNF_vnvp_W
            End Get
        End Property
        Public ReadOnly Property ObraVend_vnvp() As AggregateParameter
            Get
                If Me._ObraVend_vnvp_W Is Nothing Then
                    Me._ObraVend_vnvp_W = TearOff.ObraVend_vnvp
                End If
                Return Me._ObraVend_vnvp_W
            End Get
        End Property
        Public ReadOnly Property NumVend_vnvp() As AggregateParameter
            Get
                If Me._NumVend_vnvp_W Is Nothing Then
                    Me._NumVend_vnvp_W = TearOff.NumVend_vnvp
                End If
                Return Me._NumVend_vnvp_W
            End Get
        End Property
        Public ReadOnly Property NumParc_vnvp() As AggregateParameter
            Get
                If Me._NumParc_vnvp_W Is Nothing Then
                    Me._NumParc_vnvp_W = TearOff.NumParc_vnvp
                End If
                Return Me._NumParc_vnvp_W
            End Get
        End Property
        Public ReadOnly Property NumParcGer_vnvp() As AggregateParameter
            Get
                If Me._NumParcGer_vnvp_W Is Nothing Then
                    Me._NumParcGer_vnvp_W = TearOff.NumParcGer_vnvp
                End If
                Return Me._NumParcGer_vnvp_W
            End Get
        End Property
        Public ReadOnly Property TipoParc_vnvp() As AggregateParameter
            Get
                If Me._TipoParc_vnvp_W Is Nothing Then
                    Me._TipoParc_vnvp_W = TearOff.TipoParc_vnvp
                End If
                Return Me._TipoParc_vnvp_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_vnvp() As AggregateParameter
            Get
                If Me._UsrCad_vnvp_W Is Nothing Then
                    Me._UsrCad_vnvp_W = TearOff.UsrCad_vnvp
                End If
                Return Me._UsrCad_vnvp_W
            End Get
        End Property
        Public ReadOnly Property DataCad_vnvp() As AggregateParameter
            Get
                If Me._DataCad_vnvp_W Is Nothing Then
                    Me._DataCad_vnvp_W = TearOff.DataCad_vnvp
                End If
                Return Me._DataCad_vnvp_W
            End Get
        End Property

        ''' <summary>
        ''' The cache and the query's aggregate list are cleared together, for the same reason
        ''' as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' The cache is dropped before the flush, so a later read of any column property adds a
            ' fresh aggregate rather than returning one the query no longer holds.
            Me._Num_vnvp_W = Nothing
            Me._Empresa_vnvp_W = Nothing
            Me._NumNF_vnvp_W = Nothing
            Me._ObraVend_vnvp_W = Nothing
            Me._NumVend_vnvp_W = Nothing
            Me._NumParc_vnvp_W = Nothing
            Me._NumParcGer_vnvp_W = Nothing
            Me._TipoParc_vnvp_W = Nothing
            Me._UsrCad_vnvp_W = Nothing
            Me._DataCad_vnvp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache, Nothing until the first read or after AggregateClauseReset.
        ''' </summary>
        Private _Num_vnvp_W As AggregateParameter = Nothing
        Private _Empresa_vnvp_W As AggregateParameter = Nothing
        Private _NumNF_vnvp_W As AggregateParameter = Nothing
        Private _ObraVend_vnvp_W As AggregateParameter = Nothing
        Private _NumVend_vnvp_W As AggregateParameter = Nothing
        Private _NumParc_vnvp_W As AggregateParameter = Nothing
        Private _NumParcGer_vnvp_W As AggregateParameter = Nothing
        Private _TipoParc_vnvp_W As AggregateParameter = Nothing
        Private _UsrCad_vnvp_W As AggregateParameter = Nothing
        Private _DataCad_vnvp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Built on first read and kept, like Where. Aggregates added through it stay on the Query
    ''' until AggregateClauseReset.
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

#Region "Fields Collection"
    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name by the typed
    ''' accessors. All slots start as Nothing.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' The getter and setter only read and replace the slot, with no check or side effect.
        ''' </summary>
        Public Property Num_vnvp() As Field
            Get
                Return _Num_vnvp
            End Get
            Set(ByVal Value As Field)
                _Num_vnvp = Value
            End Set
        End Property
        Public Property Empresa_vnvp() As Field
            Get
                Return _Empresa_vnvp
            End Get
            Set(ByVal Value As Field)
                _Empresa_vnvp = Value
            End Set
        End Property
        Public Property NumNF_vnvp() As Field
            Get
                Return _NumNF_vnvp
            End Get
            Set(ByVal Value As Field)
                _NumNF_vnvp = Value
            End Set
        End Property
        Public Property ObraVend_vnvp() As Field
            Get
                Return _ObraVend_vnvp
            End Get
            Set(ByVal Value As Field)
                _ObraVend_vnvp = Value
            End Set
        End Property
        Public Property NumVend_vnvp() As Field
            Get
                Return _NumVend_vnvp
            End Get
            Set(ByVal Value As Field)
                _NumVend_vnvp = Value
            End Set
        End Property
        Public Property NumParc_vnvp() As Field
            Get
                Return _NumParc_vnvp
            End Get
            Set(ByVal Value As Field)
                _NumParc_vnvp = Value
            End Set
        End Property
        Public Property NumParcGer_vnvp() As Field
            Get
                Return _NumParcGer_vnvp
            End Get
            Set(ByVal Value As Field)
                _NumParcGer_vnvp = Value
            End Set
        End Property
        Public Property TipoParc_vnvp() As Field
            Get
                Return _TipoParc_vnvp
            End Get
            Set(ByVal Value As Field)
                _TipoParc_vnvp = Value
            End Set
        End Property
        Public Property UsrCad_vnvp() As Field
            Get
                Return _UsrCad_vnvp
            End Get
            Set(ByVal Value As Field)
                _UsrCad_vnvp = Value
            End Set
        End Property
        Public Property DataCad_vnvp() As Field
            Get
                Return _DataCad_vnvp
            End Get
            Set(ByVal Value As Field)
                _DataCad_vnvp = Value
            End Set
        End Property

        ''' <summary>
        ''' Backing slots, one per column, in the same column order as ColumnNames.
        ''' </summary>
        Private _Num_vnvp As Field
        Private _Empresa_vnvp As Field
        Private _NumNF_vnvp As Field
        Private _ObraVend_vnvp As Field
        Private _NumVend_vnvp As Field
        Private _NumParc_vnvp As Field
        Private _NumParcGer_vnvp As Field
        Private _TipoParc_vnvp As Field
        Private _UsrCad_vnvp As Field
        Private _DataCad_vnvp As Field
    End Class

    ''' <summary>
    ''' One MyFields per entity, created with it. The typed accessors read their slots from here on
    ''' every get and set.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, the join registered under an alias in Joins. Its conditions are
    ''' keyed by name in JoinConditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The wrapper holds only the JoinParameter. Conditions and result columns added through it
        ''' are stored in that parameter, so they remain after the wrapper is dropped.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter itself, not this wrapper, so it works
                    ' directly on the join's condition dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the where tear-offs, this reuses an existing condition for the column
            ''' when one is present, so repeated reads never add a duplicate. The key is the
            ''' bare column name.
            ''' </summary>
            Public ReadOnly Property Num_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_vnvp) Then
                        ' An existing condition is returned unchanged, with whatever operand and
                        ' settings it was created with.
                        where = _clause.JoinConditions(ColumnNames.Num_vnvp)
                    Else
                        ' The literal table name must match QuerySource, and the operand is
                        ' always Equal.
                        where = New JoinCondition(ColumnNames.Num_vnvp, Parameters.Num_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        ' Stored in the JoinParameter, not in this tear-off, so the condition
                        ' belongs to the join whichever wrapper added it.
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_vnvp, Parameters.Empresa_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property NumNF_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumNF_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.NumNF_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.NumNF_vnvp, Parameters.NumNF_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property ObraVend_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ObraVend_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.ObraVend_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.ObraVend_vnvp, Parameters.ObraVend_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVend_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.NumVend_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.NumVend_vnvp, Parameters.NumVend_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParc_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.NumParc_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.NumParc_vnvp, Parameters.NumParc_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property NumParcGer_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.NumParcGer_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.NumParcGer_vnvp, Parameters.NumParcGer_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoParc_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParc_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.TipoParc_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.TipoParc_vnvp, Parameters.TipoParc_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCad_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_vnvp, Parameters.UsrCad_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_vnvp() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vnvp) Then
                        where = _clause.JoinConditions(ColumnNames.DataCad_vnvp)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_vnvp, Parameters.DataCad_vnvp, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVendaParcela")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The join this tear-off writes to, set once by the constructor.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds a column of the joined table to the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' ColumnName is passed on unchanged, and the column stays on the JoinParameter until
            ' ClearResultColumn, even after this wrapper is discarded.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the joined-table result columns held by the JoinParameter, which is the same
            ' object any wrapper of this join adds to.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only classes derived from JoinClause can clear the conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared first and the cached conditions next, so the next cached
            ' read creates and registers a new condition instead of returning one the join no
            ' longer holds. Only this wrapper's cache is cleared; other wrappers keep their own
            ' cached references.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_vnvp_J = Nothing
            Me._Empresa_vnvp_J = Nothing
            Me._NumNF_vnvp_J = Nothing
            Me._ObraVend_vnvp_J = Nothing
            Me._NumVend_vnvp_J = Nothing
            Me._NumParc_vnvp_J = Nothing
            Me._NumParcGer_vnvp_J = Nothing
            Me._TipoParc_vnvp_J = Nothing
            Me._UsrCad_vnvp_J = Nothing
            Me._DataCad_vnvp_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim fromAliasName As String

            If FromJoinClause Is Nothing Then
                ' Without a source clause the key is the bare column name, so "@NumNF_vnvp" gives
                ' "NumNF_vnvp", the same string the tear-off properties look up.
                fromAliasName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Only "@" is stripped, and the alias is wrapped in brackets as given.
                fromAliasName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim where As JoinCondition

            ' If a condition with this key already exists, it is returned unchanged and the
            ' Operand argument is ignored.
            If _joinparameter.JoinConditions.ContainsKey(fromAliasName) Then
                where = _joinparameter.JoinConditions(fromAliasName)
            Else
                ' This uses the four-argument constructor, so unlike the tear-off conditions no
                ' table name is given.
                where = New JoinCondition(fromAliasName, ColumnParameter, "", Operand)
                _joinparameter.AddJoinCondition(where)
            End If

            Return where
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. The Joins indexer builds a new JoinClause on every
        ''' access, so keep the returned JoinClause to reuse these cached conditions.
        ''' </summary>
        Public ReadOnly Property Num_vnvp() As JoinCondition
            Get
                If Me._Num_vnvp_J Is Nothing Then
                    ' TearOff checks the JoinParameter's condition dictionary before creating a
                    ' condition, so the cache here only saves that lookup on later reads.
                    Me._Num_vnvp_J = TearOff.Num_vnvp
                End If
                Return Me._Num_vnvp_J
            End Get
        End Property
        Public ReadOnly Property Empresa_vnvp() As JoinCondition
            Get
                If Me._Empresa_vnvp_J Is Nothing Then
                    Me._Empresa_vnvp_J = TearOff.Empresa_vnvp
                End If
                Return Me._Empresa_vnvp_J
            End Get
        End Property
        Public ReadOnly Property NumNF_vnvp() As JoinCondition
            Get
                If Me._NumNF_vnvp_J Is Nothing Then
                    Me._NumNF_vnvp_J = TearOff.NumNF_vnvp
                End If
                Return Me._NumNF_vnvp_J
            End Get
        End Property
        Public ReadOnly Property ObraVend_vnvp() As JoinCondition
            Get
                If Me._ObraVend_vnvp_J Is Nothing Then
                    Me._ObraVend_vnvp_J = TearOff.ObraVend_vnvp
                End If
                Return Me._ObraVend_vnvp_J
            End Get
        End Property
        Public ReadOnly Property NumVend_vnvp() As JoinCondition
            Get
                If Me._NumVend_vnvp_J Is Nothing Then
                    Me._NumVend_vnvp_J = TearOff.NumVend_vnvp
                End If
                Return Me._NumVend_vnvp_J
            End Get
        End Property
        Public ReadOnly Property NumParc_vnvp() As JoinCondition
            Get
                If Me._NumParc_vnvp_J Is Nothing Then
                    Me._NumParc_vnvp_J = TearOff.NumParc_vnvp
                End If
                Return Me._NumParc_vnvp_J
            End Get
        End Property
        Public ReadOnly Property NumParcGer_vnvp() As JoinCondition
            Get
                If Me._NumParcGer_vnvp_J Is Nothing Then
                    Me._NumParcGer_vnvp_J = TearOff.NumParcGer_vnvp
                End If
                Return Me._NumParcGer_vnvp_J
            End Get
        End Property
        Public ReadOnly Property TipoParc_vnvp() As JoinCondition
            Get
                If Me._TipoParc_vnvp_J Is Nothing Then
                    Me._TipoParc_vnvp_J = TearOff.TipoParc_vnvp
                End If
                Return Me._TipoParc_vnvp_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_vnvp() As JoinCondition
            Get
                If Me._UsrCad_vnvp_J Is Nothing Then
                    Me._UsrCad_vnvp_J = TearOff.UsrCad_vnvp
                End If
                Return Me._UsrCad_vnvp_J
            End Get
        End Property
        Public ReadOnly Property DataCad_vnvp() As JoinCondition
            Get
                If Me._DataCad_vnvp_J Is Nothing Then
                    Me._DataCad_vnvp_J = TearOff.DataCad_vnvp
                End If
                Return Me._DataCad_vnvp_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper cache of conditions, reset by ClearJoinConditions.
        ''' </summary>
        Private _Num_vnvp_J As JoinCondition = Nothing
        Private _Empresa_vnvp_J As JoinCondition = Nothing
        Private _NumNF_vnvp_J As JoinCondition = Nothing
        Private _ObraVend_vnvp_J As JoinCondition = Nothing
        Private _NumVend_vnvp_J As JoinCondition = Nothing
        Private _NumParc_vnvp_J As JoinCondition = Nothing
        Private _NumParcGer_vnvp_J As JoinCondition = Nothing
        Private _TipoParc_vnvp_J As JoinCondition = Nothing
        Private _UsrCad_vnvp_J As JoinCondition = Nothing
        Private _DataCad_vnvp_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join this wrapper stands for, received from the JoinsProxy indexer.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Alias-keyed list of joins handed to the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Empty constructor; joins are added through the ListJoinsParameter base class.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an unknown alias, and a fresh JoinClause wrapper on every lookup
        ''' of a known one.
        ''' </summary>
        Public ReadOnly Default Property Item(JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so the base Item is never called for an alias that is
                ' not in the list. Callers must test the result for Nothing.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is registered with Query only on first access; later accesses return the same
    ''' list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Called only when the proxy is created. Joins added later are added to this same
                ' object.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each name is the column name prefixed with "@". The insert and join code strip the "@"
    ''' to recover the column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Int with size 0, for the identity key. GetInsertCommand marks this parameter as output,
        ''' and GetDeleteCommand binds it alone.
        ''' </summary>
        Public Shared ReadOnly Property Num_vnvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_vnvp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' SmallInt, matching the Int16 accessors.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_vnvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vnvp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumNF_vnvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNF_vnvp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraVend_vnvp As UAUADODB.Parameter
            Get
                ' The VarChar sizes 5, 3 and 8, here and below, are passed as the parameter
                ' sizes; fixed-size types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraVend_vnvp", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumVend_vnvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vnvp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_vnvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_vnvp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParcGer_vnvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_vnvp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoParc_vnvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoParc_vnvp", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_vnvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vnvp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_vnvp As UAUADODB.Parameter
            Get
                ' DateTime with size 0, like the other fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vnvp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' These constants equal the parameter names without "@", a match that GetInsertCommand and
    ''' AddJoinCondition rely on.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Besides naming columns, these strings are the names passed to GetField, IsColumnNull and
        ''' SetColumnNull, the keys the join tear-offs look up, and the column names in the INSERT
        ''' list.
        ''' </summary>
        Public Const Num_vnvp As String = "Num_vnvp"
        Public Const Empresa_vnvp As String = "Empresa_vnvp"
        Public Const NumNF_vnvp As String = "NumNF_vnvp"
        Public Const ObraVend_vnvp As String = "ObraVend_vnvp"
        Public Const NumVend_vnvp As String = "NumVend_vnvp"
        Public Const NumParc_vnvp As String = "NumParc_vnvp"
        Public Const NumParcGer_vnvp As String = "NumParcGer_vnvp"
        Public Const TipoParc_vnvp As String = "TipoParc_vnvp"
        Public Const UsrCad_vnvp As String = "UsrCad_vnvp"
        Public Const DataCad_vnvp As String = "DataCad_vnvp"

    End Class
#End Region

    ''' <summary>
    ''' Builds a positional INSERT in which every parameter except Num_vnvp becomes a column and
    ''' a "?". The key's "?" goes last, in SELECT ? = SCOPE_IDENTITY(), which returns the
    ''' identity generated in the same scope.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command is built on each call and holds the ten parameters from CreateParameters.
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim sqlCampos As New System.Text.StringBuilder()
        Dim sqlParametros As New System.Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' All ten parameters go in, the key included. The loop below leaves the key out of the
        ' column and placeholder lists, but not out of the command.
        CreateParameters(cmd)

        ' The column list and the placeholders come from the same loop, so both follow the
        ' order in which CreateParameters appended the parameters. The nine non-key parameters
        ' give "[Empresa_vnvp],...,[DataCad_vnvp]" and "?,?,?,?,?,?,?,?,?".
        For Each param As Parameter In cmd.Parameters
            ' The key is found by name, by comparing with the "@Num_vnvp" that Parameters returns.
            If param.Name <> _VinculoNotaVendaParcela.Parameters.Num_vnvp.Name Then
                sqlCampos.Append("[")
                ' Removing "@" from "@Empresa_vnvp" gives "Empresa_vnvp", which equals the
                ' ColumnNames constant.
                sqlCampos.Append(param.Name.Replace("@", ""))
                sqlCampos.Append("],")
                ' One "?" is added per column, in the same order, so the nth column takes the nth
                ' parameter.
                sqlParametros.Append("?,")
            End If

        Next

        Dim newParameter As UAUADODB.Parameter = New ParameterClass

        ' Output direction lets the new identity come back in Num_vnvp after execution.
        cmd.Parameters(_VinculoNotaVendaParcela.Parameters.Num_vnvp.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma. Placeholders are positional, so
        ' Num_vnvp must stay the last parameter for its "?" to be the one in the SELECT.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sqlCampos.ToString(0, sqlCampos.Length - 1), sqlParametros.ToString(0, sqlParametros.Length - 1), "?")

        ' With ten parameters the finished text is an INSERT INTO [VinculoNotaVendaParcela] with
        ' nine bracketed columns and nine "?" in VALUES, then SELECT ? = SCOPE_IDENTITY(). That
        ' gives ten placeholders for ten parameters, with the key last.
        Return cmd
    End Function

    ''' <summary>
    ''' Builds the update from the same ten parameters as the insert. Nothing is removed and no
    ''' direction is changed here, so the base builder sees them in CreateParameters order, with the
    ''' key last.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Same parameter set as the insert; the update text comes from the base class.
        CreateParameters(cmd)

        ' The text is produced from the parameter collection itself, so a column added to
        ' CreateParameters reaches the update without a change here.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function


    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlCampos As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key is bound, and the declaration text goes in front of the DELETE, as in
        ' LoadByPrimaryKey.
        cmd.Parameters.Append(_VinculoNotaVendaParcela.Parameters.Num_vnvp)
        ' This assigns rather than appends, so the declaration starts the text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        ' The DELETE is appended with +=, and its condition comes from the base class's
        ' GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order matters for the positional insert: the nine data columns come first and
    ''' Num_vnvp last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Empresa_vnvp goes first, so it becomes the first column and the first "?" of the insert.
        cmd.Parameters.Append(Parameters.Empresa_vnvp)
        cmd.Parameters.Append(Parameters.NumNF_vnvp)
        cmd.Parameters.Append(Parameters.ObraVend_vnvp)
        cmd.Parameters.Append(Parameters.NumVend_vnvp)
        cmd.Parameters.Append(Parameters.NumParc_vnvp)
        cmd.Parameters.Append(Parameters.NumParcGer_vnvp)
        cmd.Parameters.Append(Parameters.TipoParc_vnvp)
        cmd.Parameters.Append(Parameters.UsrCad_vnvp)
        cmd.Parameters.Append(Parameters.DataCad_vnvp)
        ' The key is appended last, which makes it the final "?", the one in SELECT ? =
        ' SCOPE_IDENTITY().
        cmd.Parameters.Append(Parameters.Num_vnvp)
    End Sub

    ''' <summary>
    ''' The key is a single column, the same one as the identity, which is why the insert leaves
    ''' it out of the column list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(0) declares an upper bound of 0, so the array has exactly one element.
        Return New String(0) {"Num_vnvp"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' Names the identity column, which is also the single key column. The string must equal
        ' ColumnNames.Num_vnvp.
        Return "Num_vnvp"
    End Function


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index
    ''' of 0 or below stays on the first row. An Index at or beyond RowCount steps RowCount - 1
    ''' times and ends on the last row. With RowCount 5, Index 2 lands on the third row and
    ''' Index 7 ends on the fifth.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' This test comes first, so it also catches an empty set: with RowCount 0 and Index 0,
        ' Rewind runs and the loop 0 To -2 runs no times.
        If Index >= Me.RowCount Then

            Me.Rewind()

            ' Runs RowCount - 1 times. With RowCount 1 it does not run, and the cursor stays on
            ' the only row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf Index <= 0 Then

            ' Index 0 and every negative Index only rewind.
            Me.Rewind()

        Else

            Me.Rewind()

            ' Runs Index times from the first row, so Index 1 moves once, onto the second row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next

        End If

    End Sub

End Class
