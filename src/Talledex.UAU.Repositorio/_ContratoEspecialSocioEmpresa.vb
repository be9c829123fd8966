' Defines an abstract data entity for the ContratoEspecialSocioEmpresa table on top of
' SqlClientEntity, covering twelve columns with a three-column composite key. Rows are loaded as
' SQL text through the base LoadFromSql, and each column is then exposed as a typed property and
' as a string property. Info objects are checked by ValidaDados and then passed to the base
' Insert, Alter and Delete calls. AddNew copies an info object into the current row, and
' GetInfoData copies the current row back out. The nested WhereClause, AggregateClause and
' JoinClause classes all write into the base Query object, and the instances behind Where,
' Aggregate and Joins are cached per entity, so their conditions accumulate until reset.
' CreateParameters fixes the column order that the positional insert markers depend on.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB

''' <summary>
''' Because the class is MustInherit it cannot be created directly, so its members are reached
''' through a derived class.
''' </summary>
Public MustInherit Class _ContratoEspecialSocioEmpresa
    Inherits SqlClientEntity

    ''' <summary>
    ''' Only the table name is set here. The implicit base constructor runs first, so the Query
    ''' object and row state already exist when QuerySource is assigned.
    ''' </summary>
    Public Sub New()
        ' Table name used in every generated statement, in the base-class queries and in the
        ' WHERE and aggregate parameters.
        Me.QuerySource = "ContratoEspecialSocioEmpresa"
    End Sub

    ''' <summary>
    ''' The info overload of AddNew calls MyBase.AddNew directly, so an override of this method in a
    ''' derived class is not reached from that overload.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no parameters and no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' The statement below contains no placeholders, so no parameter list is needed and Nothing
        ' is passed.
        Dim parameters As ListDictionary = Nothing

        ' For this entity the text is "SELECT * FROM ContratoEspecialSocioEmpresa". The Boolean
        ' from the base LoadFromSql is returned unchanged.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row identified by the three-column composite key. The Short arguments
    ''' map to SmallInt parameters and the Integer to Int.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal EmpresaCe_cese As Short, ByVal EmpresaSocia_cese As Short, ByVal NumContrato_ce As Integer) As Boolean

        ' The parameters are keyed by Parameter object and hold the argument values. The same
        ' dictionary goes to CriaDeclaracaoParametros and to LoadFromSql, so the prefix text and
        ' the executed statement see one set of values.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePkPart As String = ""

        ' For example, arguments 1, 2 and 500 produce three entries: SmallInt 1, SmallInt 2 and
        ' Int 500. They are added in key-column order.
        parameters.Add(_ContratoEspecialSocioEmpresa.Parameters.EmpresaCe_cese, EmpresaCe_cese)
        parameters.Add(_ContratoEspecialSocioEmpresa.Parameters.EmpresaSocia_cese, EmpresaSocia_cese)
        parameters.Add(_ContratoEspecialSocioEmpresa.Parameters.NumContrato_ce, NumContrato_ce)

        ' The text returned for the parameter list starts the statement, so it comes before the
        ' SELECT.
        Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePkPart is still empty when it is joined here, so this text ends in "WHERE ".
        ' The primary-key predicate is appended only in the final LoadFromSql call. Moving the
        ' GetWherePrimaryKey call above this line would not change the result, but removing
        ' the later concatenation would leave the statement without a condition.
        sqlText += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePkPart

        ' The three parameters added above are the same columns GetPrimaryKeyFields returns,
        ' in the same order. Keep both lists in step if the key changes.
        wherePkPart = MyBase.GetWherePrimaryKey()

        ' The executed text is the parameter prefix, then "SELECT * FROM
        ' [ContratoEspecialSocioEmpresa] WHERE ", then the key predicate from the base class.
        Return MyBase.LoadFromSql(sqlText + wherePkPart, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Cache behind ColumnNamesCOM. It stays Nothing until that method is first called and is never
    ''' cleared afterwards.
    ''' </summary>
    Private cn As ContratoEspecialSocioEmpresaColumnNames

    ''' <summary>
    ''' Created on first use and reused for the life of the entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContratoEspecialSocioEmpresaColumnNames
        If cn Is Nothing Then
            cn = New ContratoEspecialSocioEmpresaColumnNames()
        End If
        Return cn
    End Function

#Region "Properties"
    ''' <summary>
    ''' Every typed property has this shape. The column's slot from fields and its name go to
    ''' GetField, and the typed base helper then reads or writes through the field it returns. Short
    ''' matches the SmallInt parameter this column uses.
    ''' </summary>
    Public Overridable Property EmpresaCe_cese As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaCe_cese, _ContratoEspecialSocioEmpresa.ColumnNames.EmpresaCe_cese))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaCe_cese, _ContratoEspecialSocioEmpresa.ColumnNames.EmpresaCe_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the second key column. It is SmallInt like EmpresaCe_cese, and it is set by
    ''' LoadByPrimaryKey callers, by Delete and by AddNew.
    ''' </summary>
    Public Overridable Property EmpresaSocia_cese As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaSocia_cese, _ContratoEspecialSocioEmpresa.ColumnNames.EmpresaSocia_cese))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaSocia_cese, _ContratoEspecialSocioEmpresa.ColumnNames.EmpresaSocia_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is one of the two columns ValidaDadosNotNull requires on an info object. The property
    ''' itself accepts any DateTime value.
    ''' </summary>
    Public Overridable Property DataCad_cese As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cese, _ContratoEspecialSocioEmpresa.ColumnNames.DataCad_cese))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cese, _ContratoEspecialSocioEmpresa.ColumnNames.DataCad_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the other column ValidaDadosNotNull requires. Its parameter is a VarChar of size 8.
    ''' </summary>
    Public Overridable Property UsrCad_cese As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cese, _ContratoEspecialSocioEmpresa.ColumnNames.UsrCad_cese))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cese, _ContratoEspecialSocioEmpresa.ColumnNames.UsrCad_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the third key column and the only Integer one in the key, so it maps to an Int
    ''' parameter rather than SmallInt.
    ''' </summary>
    Public Overridable Property NumContrato_ce As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumContrato_ce, _ContratoEspecialSocioEmpresa.ColumnNames.NumContrato_ce))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumContrato_ce, _ContratoEspecialSocioEmpresa.ColumnNames.NumContrato_ce), Value)
        End Set
    End Property
    ''' <summary>
    ''' This column and the six after it are the ones that AddNew and GetInfoData treat as nullable.
    ''' They check IsColumnNull instead of copying the value directly.
    ''' </summary>
    Public Overridable Property ObraInsumo_cese As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraInsumo_cese, _ContratoEspecialSocioEmpresa.ColumnNames.ObraInsumo_cese))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObraInsumo_cese, _ContratoEspecialSocioEmpresa.ColumnNames.ObraInsumo_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is an optional VarChar column of size 10. AddNew writes NULL into it when the info
    ''' object holds NULL.
    ''' </summary>
    Public Overridable Property ItemProcesso_cese As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ItemProcesso_cese, _ContratoEspecialSocioEmpresa.ColumnNames.ItemProcesso_cese))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ItemProcesso_cese, _ContratoEspecialSocioEmpresa.ColumnNames.ItemProcesso_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is an optional VarChar column of size 10, the same width as ItemProcesso_cese.
    ''' </summary>
    Public Overridable Property InsumoPlanejado_cese As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoPlanejado_cese, _ContratoEspecialSocioEmpresa.ColumnNames.InsumoPlanejado_cese))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.InsumoPlanejado_cese, _ContratoEspecialSocioEmpresa.ColumnNames.InsumoPlanejado_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is an optional Integer column bound to an Int parameter. A NULL stays NULL when copied
    ''' by AddNew.
    ''' </summary>
    Public Overridable Property Produto_cese As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Produto_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Produto_cese))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Produto_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Produto_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is an optional Integer column. GetInfoData leaves the info field at its default when
    ''' the row holds NULL here.
    ''' </summary>
    Public Overridable Property Contrato_cese As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Contrato_cese))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Contrato_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is an optional VarChar column of width 20, handled with the same null rules as the
    ''' other optional columns.
    ''' </summary>
    Public Overridable Property Item_cese As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Item_cese))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Item_cese), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the last column in CreateParameters order, so it is also the last column and the
    ''' last marker in the insert statement.
    ''' </summary>
    Public Overridable Property Comp_cese As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Comp_cese))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Comp_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Comp_cese), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The getter checks IsColumnNull before any conversion. A NULL column returns an empty string;
    ''' otherwise the typed value is formatted by the base AsString helper for its type.
    ''' </summary>
    Public Overridable Property s_EmpresaCe_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.EmpresaCe_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaCe_cese, _ContratoEspecialSocioEmpresa.ColumnNames.EmpresaCe_cese))
            End If
        End Get
        Set(ByVal Value As String)

            ' An empty string stores SQL NULL, and the getter returns an empty string for
            ' NULL. The string form therefore cannot tell a null column from one set to empty.
            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.EmpresaCe_cese)
            Else
                ' Non-empty text is converted to Short before it is stored, so it must be a
                ' number in the SmallInt range, -32768 to 32767.
                Me.EmpresaCe_cese = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null handling is the same as for s_EmpresaCe_cese. Non-empty text must convert to a Short:
    ''' "12" stores 12, while "40000" lies outside the SmallInt range.
    ''' </summary>
    Public Overridable Property s_EmpresaSocia_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.EmpresaSocia_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaSocia_cese, _ContratoEspecialSocioEmpresa.ColumnNames.EmpresaSocia_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.EmpresaSocia_cese)
            Else
                Me.EmpresaSocia_cese = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string means NULL in both directions. Any other text goes through the base date
    ''' conversion, so the formats accepted are those of SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.DataCad_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cese, _ContratoEspecialSocioEmpresa.ColumnNames.DataCad_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.DataCad_cese)
            Else
                ' Non-empty text goes through the date conversion before it is stored in the
                ' DateTime column.
                Me.DataCad_cese = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Apart from the NULL case, reading returns the stored text through GetStringAsString.
    ''' </summary>
    Public Overridable Property s_UsrCad_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.UsrCad_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cese, _ContratoEspecialSocioEmpresa.ColumnNames.UsrCad_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.UsrCad_cese)
            Else
                ' For string columns the text is stored as given, but an empty value is
                ' written as NULL, not as an empty string.
                Me.UsrCad_cese = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the key column in string form. Non-empty text must convert to an Integer in the
    ''' range -2147483648 to 2147483647.
    ''' </summary>
    Public Overridable Property s_NumContrato_ce As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.NumContrato_ce) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumContrato_ce, _ContratoEspecialSocioEmpresa.ColumnNames.NumContrato_ce))
            End If
        End Get
        Set(ByVal Value As String)

            ' Setting this key column to an empty string writes NULL into it.
            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.NumContrato_ce)
            Else
                Me.NumContrato_ce = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a string column, so the setter only separates empty text, stored as NULL, from any
    ''' other text, which is stored as given.
    ''' </summary>
    Public Overridable Property s_ObraInsumo_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.ObraInsumo_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraInsumo_cese, _ContratoEspecialSocioEmpresa.ColumnNames.ObraInsumo_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.ObraInsumo_cese)
            Else
                Me.ObraInsumo_cese = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rules as s_ObraInsumo_cese: an empty string stores NULL, and NULL reads back as an
    ''' empty string.
    ''' </summary>
    Public Overridable Property s_ItemProcesso_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.ItemProcesso_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemProcesso_cese, _ContratoEspecialSocioEmpresa.ColumnNames.ItemProcesso_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.ItemProcesso_cese)
            Else
                Me.ItemProcesso_cese = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same handling as the other VarChar string properties.
    ''' </summary>
    Public Overridable Property s_InsumoPlanejado_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.InsumoPlanejado_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoPlanejado_cese, _ContratoEspecialSocioEmpresa.ColumnNames.InsumoPlanejado_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.InsumoPlanejado_cese)
            Else
                Me.InsumoPlanejado_cese = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted to an Integer before it is stored, for example "7" stores 7.
    ''' </summary>
    Public Overridable Property s_Produto_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.Produto_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Produto_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Produto_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.Produto_cese)
            Else
                Me.Produto_cese = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is an Integer column in string form, with the same empty-means-NULL rule and Integer
    ''' conversion as s_Produto_cese.
    ''' </summary>
    Public Overridable Property s_Contrato_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.Contrato_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Contrato_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.Contrato_cese)
            Else
                Me.Contrato_cese = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This string column follows the same empty-to-NULL rule.
    ''' </summary>
    Public Overridable Property s_Item_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.Item_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Item_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.Item_cese)
            Else
                Me.Item_cese = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the last string property, with the same empty-to-NULL rule as the other VarChar
    ''' columns.
    ''' </summary>
    Public Overridable Property s_Comp_cese As String
        Get
            If Me.IsColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.Comp_cese) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_cese, _ContratoEspecialSocioEmpresa.ColumnNames.Comp_cese))
            End If
        End Get
        Set(ByVal Value As String)

            If String.Empty = value Then
                MyBase.SetColumnNull(_ContratoEspecialSocioEmpresa.ColumnNames.Comp_cese)
            Else
                Me.Comp_cese = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds the WHERE conditions for this entity's query one column at a time. All conditions
    ''' use QuerySource as their table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity passed here is the one whose Query receives every condition. The Where
        ''' property passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off holds only a back reference to this clause, so one instance is created on
        ''' first read and serves every column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause passed here is used only to reach its _entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read creates a new WhereParameter and adds it to the query. Reading this
            ''' property twice therefore adds two conditions on EmpresaCe_cese, for example to
            ''' express a range with two operands.
            ''' </summary>
            Public ReadOnly Property EmpresaCe_cese() As WhereParameter
                Get
                    ' Each condition is built from the column name, a new Parameter from the
                    ' Parameters class, and Operand.Equal as its operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCe_cese, Parameters.EmpresaCe_cese, WhereParameter.Operand.Equal)
                    ' The condition goes into the Query of the entity given to the WhereClause
                    ' constructor, together with that entity's QuerySource. The same instance is
                    ' then returned to the caller.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocia_cese() As WhereParameter
                Get
                    ' This works like EmpresaCe_cese: each read registers one more condition on
                    ' EmpresaSocia_cese.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaSocia_cese, Parameters.EmpresaSocia_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cese() As WhereParameter
                Get
                    ' Each read adds another DataCad_cese condition built with the DateTime
                    ' parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cese, Parameters.DataCad_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cese() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cese, Parameters.UsrCad_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContrato_ce() As WhereParameter
                Get
                    ' Each read adds a NumContrato_ce condition that uses the Int parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContrato_ce, Parameters.NumContrato_ce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_cese() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraInsumo_cese, Parameters.ObraInsumo_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_cese() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemProcesso_cese, Parameters.ItemProcesso_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_cese() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPlanejado_cese, Parameters.InsumoPlanejado_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_cese() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_cese, Parameters.Produto_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_cese() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_cese, Parameters.Contrato_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_cese() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_cese, Parameters.Item_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_cese() As WhereParameter
                Get
                    ' This works like the other tear-off properties, with Comp_cese and its
                    ' VarChar(20) parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_cese, Parameters.Comp_cese, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This is the WhereClause that created the tear-off. Its _entity is reached through
            ''' this field.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached after the first read, so repeated access edits the same condition instead of
        ''' adding more. Use TearOff when a second condition on the column is needed.
        ''' </summary>
        Public ReadOnly Property EmpresaCe_cese() As WhereParameter
            Get
                ' The first read creates and registers the condition through TearOff. Later reads
                ' return the stored reference without touching the query.
                If _EmpresaCe_cese_W Is Nothing Then
                    _EmpresaCe_cese_W = TearOff.EmpresaCe_cese
                End If
                Return _EmpresaCe_cese_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSocia_cese() As WhereParameter
            Get
                ' EmpresaSocia_cese uses the same lazy pattern: there is one registered condition
                ' until WhereClauseReset.
                If _EmpresaSocia_cese_W Is Nothing Then
                    _EmpresaSocia_cese_W = TearOff.EmpresaSocia_cese
                End If
                Return _EmpresaSocia_cese_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cese() As WhereParameter
            Get
                If _DataCad_cese_W Is Nothing Then
                    _DataCad_cese_W = TearOff.DataCad_cese
                End If
                Return _DataCad_cese_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cese() As WhereParameter
            Get
                If _UsrCad_cese_W Is Nothing Then
                    _UsrCad_cese_W = TearOff.UsrCad_cese
                End If
                Return _UsrCad_cese_W
            End Get
        End Property

        Public ReadOnly Property NumContrato_ce() As WhereParameter
            Get
                ' Only the first read registers a condition. After that the cached NumContrato_ce
                ' condition is returned.
                If _NumContrato_ce_W Is Nothing Then
                    _NumContrato_ce_W = TearOff.NumContrato_ce
                End If
                Return _NumContrato_ce_W
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_cese() As WhereParameter
            Get
                If _ObraInsumo_cese_W Is Nothing Then
                    _ObraInsumo_cese_W = TearOff.ObraInsumo_cese
                End If
                Return _ObraInsumo_cese_W
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_cese() As WhereParameter
            Get
                If _ItemProcesso_cese_W Is Nothing Then
                    _ItemProcesso_cese_W = TearOff.ItemProcesso_cese
                End If
                Return _ItemProcesso_cese_W
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_cese() As WhereParameter
            Get
                If _InsumoPlanejado_cese_W Is Nothing Then
                    _InsumoPlanejado_cese_W = TearOff.InsumoPlanejado_cese
                End If
                Return _InsumoPlanejado_cese_W
            End Get
        End Property

        Public ReadOnly Property Produto_cese() As WhereParameter
            Get
                If _Produto_cese_W Is Nothing Then
                    _Produto_cese_W = TearOff.Produto_cese
                End If
                Return _Produto_cese_W
            End Get
        End Property

        Public ReadOnly Property Contrato_cese() As WhereParameter
            Get
                If _Contrato_cese_W Is Nothing Then
                    _Contrato_cese_W = TearOff.Contrato_cese
                End If
                Return _Contrato_cese_W
            End Get
        End Property

        Public ReadOnly Property Item_cese() As WhereParameter
            Get
                If _Item_cese_W Is Nothing Then
                    _Item_cese_W = TearOff.Item_cese
                End If
                Return _Item_cese_W
            End Get
        End Property

        Public ReadOnly Property Comp_cese() As WhereParameter
            Get
                ' This is the last cached where property. It uses the same lazy registration as
                ' the others.
                If _Comp_cese_W Is Nothing Then
                    _Comp_cese_W = TearOff.Comp_cese
                End If
                Return _Comp_cese_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave old conditions in
        ''' the query. Flushing only the query would leave the cached properties returning
        ''' parameters that are no longer part of it.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Setting each cache field to Nothing makes the next read of its property register a
            ' fresh condition.
            _EmpresaCe_cese_W = Nothing
            _EmpresaSocia_cese_W = Nothing
            _DataCad_cese_W = Nothing
            _UsrCad_cese_W = Nothing
            _NumContrato_ce_W = Nothing
            _ObraInsumo_cese_W = Nothing
            _ItemProcesso_cese_W = Nothing
            _InsumoPlanejado_cese_W = Nothing
            _Produto_cese_W = Nothing
            _Contrato_cese_W = Nothing
            _Item_cese_W = Nothing
            _Comp_cese_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' There is one cache slot per column. Each slot is filled lazily by the matching property
        ''' and cleared by WhereClauseReset.
        ''' </summary>
        Private _EmpresaCe_cese_W As WhereParameter = Nothing
        Private _EmpresaSocia_cese_W As WhereParameter = Nothing
        Private _DataCad_cese_W As WhereParameter = Nothing
        Private _UsrCad_cese_W As WhereParameter = Nothing
        Private _NumContrato_ce_W As WhereParameter = Nothing
        Private _ObraInsumo_cese_W As WhereParameter = Nothing
        Private _ItemProcesso_cese_W As WhereParameter = Nothing
        Private _InsumoPlanejado_cese_W As WhereParameter = Nothing
        Private _Produto_cese_W As WhereParameter = Nothing
        Private _Contrato_cese_W As WhereParameter = Nothing
        Private _Item_cese_W As WhereParameter = Nothing
        Private _Comp_cese_W As WhereParameter = Nothing
        ''' <summary>
        ''' This is the entity whose Query holds the conditions. It is set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' The tear-off is created on the first TearOff read and kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity. Its cached conditions persist until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get

            ' The first read passes Me, so the clause and every condition it registers belong to
            ' this entity's query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause

        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate expressions for this entity's query one column at a time.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' The entity passed here is the one whose Query receives every aggregate. The Aggregate
        ''' property passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off holds only a back reference to this clause, so a single instance is reused
        ''' for every column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read creates a new AggregateParameter and adds it to the query, so two
            ''' reads yield two aggregates on the column.
            ''' </summary>
            Public ReadOnly Property EmpresaCe_cese() As AggregateParameter
                Get
                    ' The aggregate is built from the column name and a new Parameter. Unlike the
                    ' where conditions, no operand is supplied.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCe_cese, Parameters.EmpresaCe_cese)
                    ' Unlike AddWhereParemeter, this call passes no table name, only the aggregate
                    ' itself.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocia_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaSocia_cese, Parameters.EmpresaSocia_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cese, Parameters.DataCad_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cese, Parameters.UsrCad_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContrato_ce() As AggregateParameter
                Get
                    ' Each read adds one more aggregate over NumContrato_ce.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContrato_ce, Parameters.NumContrato_ce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraInsumo_cese, Parameters.ObraInsumo_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProcesso_cese, Parameters.ItemProcesso_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPlanejado_cese, Parameters.InsumoPlanejado_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_cese, Parameters.Produto_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_cese, Parameters.Contrato_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_cese, Parameters.Item_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_cese() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_cese, Parameters.Comp_cese)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This is the AggregateClause that created the tear-off. Its _entity is reached
            ''' through this field.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached after the first read, so repeated access configures one aggregate. TearOff is
        ''' the way to add another on the same column.
        ''' </summary>
        Public ReadOnly Property EmpresaCe_cese() As AggregateParameter
            Get
                ' The first read registers the aggregate through TearOff, and later reads reuse
                ' it.
                If _EmpresaCe_cese_W Is Nothing Then
                    _EmpresaCe_cese_W = TearOff.EmpresaCe_cese
                End If
                Return _EmpresaCe_cese_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSocia_cese() As AggregateParameter
            Get
                If _EmpresaSocia_cese_W Is Nothing Then
                    _EmpresaSocia_cese_W = TearOff.EmpresaSocia_cese
                End If
                Return _EmpresaSocia_cese_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cese() As AggregateParameter
            Get
                If _DataCad_cese_W Is Nothing Then
                    _DataCad_cese_W = TearOff.DataCad_cese
                End If
                Return _DataCad_cese_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cese() As AggregateParameter
            Get
                If _UsrCad_cese_W Is Nothing Then
                    _UsrCad_cese_W = TearOff.UsrCad_cese
                End If
                Return _UsrCad_cese_W
            End Get
        End Property

        ''' <summary>
        ''' Reads after the first return the same NumContrato_ce aggregate until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumContrato_ce() As AggregateParameter
            Get
                If _NumContrato_ce_W Is Nothing Then
                    _NumContrato_ce_W = TearOff.NumContrato_ce
                End If
                Return _NumContrato_ce_W
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_cese() As AggregateParameter
            Get
                If _ObraInsumo_cese_W Is Nothing Then
                    _ObraInsumo_cese_W = TearOff.ObraInsumo_cese
                End If
                Return _ObraInsumo_cese_W
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_cese() As AggregateParameter
            Get
                If _ItemProcesso_cese_W Is Nothing Then
                    _ItemProcesso_cese_W = TearOff.ItemProcesso_cese
                End If
                Return _ItemProcesso_cese_W
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_cese() As AggregateParameter
            Get
                If _InsumoPlanejado_cese_W Is Nothing Then
                    _InsumoPlanejado_cese_W = TearOff.InsumoPlanejado_cese
                End If
                Return _InsumoPlanejado_cese_W
            End Get
        End Property

        Public ReadOnly Property Produto_cese() As AggregateParameter
            Get
                If _Produto_cese_W Is Nothing Then
                    _Produto_cese_W = TearOff.Produto_cese
                End If
                Return _Produto_cese_W
            End Get
        End Property

        Public ReadOnly Property Contrato_cese() As AggregateParameter
            Get
                If _Contrato_cese_W Is Nothing Then
                    _Contrato_cese_W = TearOff.Contrato_cese
                End If
                Return _Contrato_cese_W
            End Get
        End Property

        Public ReadOnly Property Item_cese() As AggregateParameter
            Get
                If _Item_cese_W Is Nothing Then
                    _Item_cese_W = TearOff.Item_cese
                End If
                Return _Item_cese_W
            End Get
        End Property

        Public ReadOnly Property Comp_cese() As AggregateParameter
            Get
                If _Comp_cese_W Is Nothing Then
                    _Comp_cese_W = TearOff.Comp_cese
                End If
                Return _Comp_cese_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the query together. This keeps
        ''' the properties and the query consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Once these fields are Nothing, the next property read registers a new aggregate
            ' instead of returning a flushed one.
            _EmpresaCe_cese_W = Nothing
            _EmpresaSocia_cese_W = Nothing
            _DataCad_cese_W = Nothing
            _UsrCad_cese_W = Nothing
            _NumContrato_ce_W = Nothing
            _ObraInsumo_cese_W = Nothing
            _ItemProcesso_cese_W = Nothing
            _InsumoPlanejado_cese_W = Nothing
            _Produto_cese_W = Nothing
            _Contrato_cese_W = Nothing
            _Item_cese_W = Nothing
            _Comp_cese_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' There is one cache slot per column, filled lazily and cleared by AggregateClauseReset.
        ''' </summary>
        Private _EmpresaCe_cese_W As AggregateParameter = Nothing
        Private _EmpresaSocia_cese_W As AggregateParameter = Nothing
        Private _DataCad_cese_W As AggregateParameter = Nothing
        Private _UsrCad_cese_W As AggregateParameter = Nothing
        Private _NumContrato_ce_W As AggregateParameter = Nothing
        Private _ObraInsumo_cese_W As AggregateParameter = Nothing
        Private _ItemProcesso_cese_W As AggregateParameter = Nothing
        Private _InsumoPlanejado_cese_W As AggregateParameter = Nothing
        Private _Produto_cese_W As AggregateParameter = Nothing
        Private _Contrato_cese_W As AggregateParameter = Nothing
        Private _Item_cese_W As AggregateParameter = Nothing
        Private _Comp_cese_W As AggregateParameter = Nothing
        ''' <summary>
        ''' This is the entity whose Query holds the aggregates. It is set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity. Its cached aggregates persist until AggregateClauseReset is
    ''' called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get

            ' The first read passes Me, so every aggregate lands in this entity's query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause

        End Get
    End Property
#End Region

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is built on each call, so nothing carries over from one insert to the
        ' next.
        Dim cmd As Command = New CommandClass()
        Dim cmdText As StringBuilder = New StringBuilder()
        Dim cmdTextValues As StringBuilder = New StringBuilder()
        ' The command type is text, so the string assembled below is sent as written.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' This fills the command with all 12 parameters, in the fixed CreateParameters order.
        Me.CreateParameters(cmd)

        ' Each parameter name, with its "@" removed, becomes a bracketed column. For example,
        ' "@Item_cese" appends "[Item_cese],".
        For Each param As UAUADODB.Parameter In cmd.Parameters
            cmdText.Append("[")
            cmdText.Append(param.Name.Replace("@", ""))
            cmdText.Append("],")

            ' One positional marker is appended per column, in the same pass as the column names.
            cmdTextValues.Append("?,")
        Next

        ' The column list and the "?" list come from the same parameter loop, so they always
        ' have equal length. The "?" markers are positional, so each value binds by its place
        ' in CreateParameters, not by name. With the 12 parameters the text reads "INSERT INTO
        ' [ContratoEspecialSocioEmpresa] ([EmpresaCe_cese],...,[Comp_cese]) VALUES
        ' (?,?,?,?,?,?,?,?,?,?,?,?)". ToString(0, Length - 1) drops the trailing comma. That
        ' call would throw on an empty parameter list, which CreateParameters never produces.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdText.ToString(0, cmdText.Length - 1), cmdTextValues.ToString(0, cmdTextValues.Length - 1))

        ' The returned command already carries its parameters, and the values bind to them by
        ' position.
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A new text command is built on each call, in the same way as the insert command.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText


        ' The same 12 parameters are added, in the same order as for the insert.
        Me.CreateParameters(cmd)

        ' Receives the full 12-parameter list from CreateParameters. Key and non-key columns
        ' therefore both come from the same ordered set.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        ' The update text comes entirely from the base GetSQLUpdate, which receives this parameter
        ' list.
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmdText As StringBuilder = New StringBuilder()
        ' A new text command is built, and only the key parameters are attached below.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText


        ' Only the three primary-key parameters are attached, which is all the key predicate
        ' needs. They match the columns from GetPrimaryKeyFields.
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.EmpresaCe_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.EmpresaSocia_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.NumContrato_ce)
        ' Text built from the parameters is placed ahead of the DELETE statement. Its key
        ' predicate is appended on the next line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The result is the parameter prefix, then "DELETE FROM [ContratoEspecialSocioEmpresa]
        ' WHERE ", then the key predicate from the base class.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order here is the binding order for the positional "?" markers built in
    ''' GetInsertCommand. Reordering, adding or removing a line changes which value lands in
    ''' which column, so keep this list in step with the table columns.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The key columns sit at positions 1, 2 and 5 of the 12: EmpresaCe_cese, EmpresaSocia_cese
        ' and NumContrato_ce.
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.EmpresaCe_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.EmpresaSocia_cese)
        ' DataCad_cese and UsrCad_cese at positions 3 and 4 are the two columns ValidaDadosNotNull
        ' requires.
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.DataCad_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.UsrCad_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.NumContrato_ce)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.ObraInsumo_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.ItemProcesso_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.InsumoPlanejado_cese)
        ' Positions 6 to 12 are the optional columns that AddNew and GetInfoData treat as
        ' nullable.
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.Produto_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.Contrato_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.Item_cese)
        cmd.Parameters.Append(_ContratoEspecialSocioEmpresa.Parameters.Comp_cese)
    End Sub

    ''' <summary>
    ''' Composite key of three columns: the two company codes (SmallInt) and the contract number
    ''' (Int). Load, update and delete all address a row by this set.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The order here matches the order in which LoadByPrimaryKey and GetDeleteCommand add
        ' their key parameters.
        Return New String() {_ContratoEspecialSocioEmpresa.ColumnNames.EmpresaCe_cese, _ContratoEspecialSocioEmpresa.ColumnNames.EmpresaSocia_cese, _ContratoEspecialSocioEmpresa.ColumnNames.NumContrato_ce}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so the cost
    ''' grows with Index. With 5 rows, Item(2) rewinds and calls MoveNext twice to reach the
    ''' third row. Item(7) calls MoveNext 4 times, leaving the cursor on the last row. Zero or a
    ''' negative index leaves it on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past the row count is not rejected. It steps once per loaded row
        ' after the first, which leaves the cursor on the last row.
        If Index >= Me.RowCount Then
            ' With no rows loaded, every non-negative index takes this branch. The loop bound is
            ' then -2, so nothing moves after the rewind.
            Me.Rewind()
            Dim i As Integer
            ' An upper bound of RowCount - 2 gives RowCount - 1 steps from the first row, which
            ' reaches the last row.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                Dim i As Integer
                ' Stepping Index times from the first row lands on the row at that zero-based
                ' position. For example, Index 1 takes one step and reaches the second row.
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next i
            End If
        End If
    End Sub

#Region "Joins"
    '/////////////////////////////////////////////////////////
    ' JOINS
    '/////////////////////////////////////////////////////////
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and handed to the query only once. Later accesses return
            ' the same list, so joins added through it remain part of the query.
            If _joins Is Nothing Then
                ' JoinsProxy inherits the list type, so one object serves both as the list handed
                ' to the query and as the alias indexer.
                _joins = New JoinsProxy()
                ' The query is given this instance once, so joins the caller adds through it later
                ' are seen by the query.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter from the query, exposing a condition per column plus control of
    ''' the result columns taken from the joined table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Every member of this wrapper acts on the JoinParameter stored here.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this wrapper, so the
                    ' conditions it creates go straight onto the parameter.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set of this join.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds the named column to this join's result set through the JoinParameter.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the joined-table result columns that AddResultColumn added to this join.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' The parameter's conditions and this wrapper's twelve cached conditions are cleared
            ' together, so none of its properties keep returning a removed condition.
            Me._joinparameter.JoinConditions.Clear()
            Me._EmpresaCe_cese_J = Nothing
            Me._EmpresaSocia_cese_J = Nothing
            Me._DataCad_cese_J = Nothing
            Me._UsrCad_cese_J = Nothing
            Me._NumContrato_ce_J = Nothing
            Me._ObraInsumo_cese_J = Nothing
            Me._ItemProcesso_cese_J = Nothing
            Me._InsumoPlanejado_cese_J = Nothing
            Me._Produto_cese_J = Nothing
            Me._Contrato_cese_J = Nothing
            Me._Item_cese_J = Nothing
            Me._Comp_cese_J = Nothing
        End Sub

        ''' <summary>
        ''' The operand defaults to Equal when it is not given. The returned condition is either an
        ''' existing one under the same name or a newly added one.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim fromClauseName As String
            If FromJoinClause Is Nothing Then
                ' Without a source clause the name is the bare column. For example,
                ' "@Produto_cese" gives Produto_cese.
                fromClauseName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is c, the same parameter gives
                ' "[c].[Produto_cese]". Qualifying the name by alias keeps conditions from
                ' different source joins apart.
                fromClauseName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A condition with the same resolved name is returned instead of added again, so
            ' repeated calls do not duplicate the join predicate.
            If Me._joinparameter.JoinConditions.ContainsKey(fromClauseName) Then
                jc = Me._joinparameter.JoinConditions(fromClauseName)
            Else
                ' A new condition takes the resolved name, the column parameter, empty text and
                ' the chosen operand. The remaining arguments are False and Nothing.
                jc = New JoinCondition(fromClauseName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function


        ''' <summary>
        ''' Cached per wrapper instance. Duplicate prevention across wrappers comes from the
        ''' JoinConditions lookup in TearOffJoinParameter.
        ''' </summary>
        Public ReadOnly Property EmpresaCe_cese() As JoinCondition
            Get
                ' The first read fetches or creates the condition through TearOff. Later reads on
                ' this wrapper return the cached reference.
                If _EmpresaCe_cese_J Is Nothing Then
                    _EmpresaCe_cese_J = TearOff.EmpresaCe_cese
                End If
                Return _EmpresaCe_cese_J
            End Get
        End Property

        Public ReadOnly Property EmpresaSocia_cese() As JoinCondition
            Get
                If _EmpresaSocia_cese_J Is Nothing Then
                    _EmpresaSocia_cese_J = TearOff.EmpresaSocia_cese
                End If
                Return _EmpresaSocia_cese_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cese() As JoinCondition
            Get
                If _DataCad_cese_J Is Nothing Then
                    _DataCad_cese_J = TearOff.DataCad_cese
                End If
                Return _DataCad_cese_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cese() As JoinCondition
            Get
                If _UsrCad_cese_J Is Nothing Then
                    _UsrCad_cese_J = TearOff.UsrCad_cese
                End If
                Return _UsrCad_cese_J
            End Get
        End Property

        Public ReadOnly Property NumContrato_ce() As JoinCondition
            Get
                ' The NumContrato_ce condition is cached on this wrapper after the first read.
                If _NumContrato_ce_J Is Nothing Then
                    _NumContrato_ce_J = TearOff.NumContrato_ce
                End If
                Return _NumContrato_ce_J
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_cese() As JoinCondition
            Get
                If _ObraInsumo_cese_J Is Nothing Then
                    _ObraInsumo_cese_J = TearOff.ObraInsumo_cese
                End If
                Return _ObraInsumo_cese_J
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_cese() As JoinCondition
            Get
                If _ItemProcesso_cese_J Is Nothing Then
                    _ItemProcesso_cese_J = TearOff.ItemProcesso_cese
                End If
                Return _ItemProcesso_cese_J
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_cese() As JoinCondition
            Get
                If _InsumoPlanejado_cese_J Is Nothing Then
                    _InsumoPlanejado_cese_J = TearOff.InsumoPlanejado_cese
                End If
                Return _InsumoPlanejado_cese_J
            End Get
        End Property

        Public ReadOnly Property Produto_cese() As JoinCondition
            Get
                If _Produto_cese_J Is Nothing Then
                    _Produto_cese_J = TearOff.Produto_cese
                End If
                Return _Produto_cese_J
            End Get
        End Property

        Public ReadOnly Property Contrato_cese() As JoinCondition
            Get
                If _Contrato_cese_J Is Nothing Then
                    _Contrato_cese_J = TearOff.Contrato_cese
                End If
                Return _Contrato_cese_J
            End Get
        End Property

        Public ReadOnly Property Item_cese() As JoinCondition
            Get
                If _Item_cese_J Is Nothing Then
                    _Item_cese_J = TearOff.Item_cese
                End If
                Return _Item_cese_J
            End Get
        End Property

        Public ReadOnly Property Comp_cese() As JoinCondition
            Get
                If _Comp_cese_J Is Nothing Then
                    ' This is the last cached join property, using the same pattern as the others.
                    _Comp_cese_J = TearOff.Comp_cese
                End If
                Return _Comp_cese_J
            End Get
        End Property


        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off stores the JoinParameter directly and looks up and adds conditions on
            ''' it.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property EmpresaCe_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looks for an existing condition under the bare column name before
                    ' creating one. Repeated access therefore reuses a single join condition
                    ' for the column.
                    If Me._clause.JoinConditions.ContainsKey("EmpresaCe_cese") Then
                        where = Me._clause.JoinConditions("EmpresaCe_cese")
                    Else
                        ' The last argument names this entity's table, while AddJoinCondition
                        ' passes Nothing in that position.
                        where = New JoinCondition(ColumnNames.EmpresaCe_cese, Parameters.EmpresaCe_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocia_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("EmpresaSocia_cese") Then
                        where = Me._clause.JoinConditions("EmpresaSocia_cese")
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaSocia_cese, Parameters.EmpresaSocia_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_cese") Then
                        where = Me._clause.JoinConditions("DataCad_cese")
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_cese, Parameters.DataCad_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_cese") Then
                        where = Me._clause.JoinConditions("UsrCad_cese")
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_cese, Parameters.UsrCad_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContrato_ce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key is the bare column name, so a second read returns the
                    ' NumContrato_ce condition already on the parameter.
                    If Me._clause.JoinConditions.ContainsKey("NumContrato_ce") Then
                        where = Me._clause.JoinConditions("NumContrato_ce")
                    Else
                        where = New JoinCondition(ColumnNames.NumContrato_ce, Parameters.NumContrato_ce, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObraInsumo_cese") Then
                        where = Me._clause.JoinConditions("ObraInsumo_cese")
                    Else
                        where = New JoinCondition(ColumnNames.ObraInsumo_cese, Parameters.ObraInsumo_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ItemProcesso_cese") Then
                        where = Me._clause.JoinConditions("ItemProcesso_cese")
                    Else
                        where = New JoinCondition(ColumnNames.ItemProcesso_cese, Parameters.ItemProcesso_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("InsumoPlanejado_cese") Then
                        where = Me._clause.JoinConditions("InsumoPlanejado_cese")
                    Else
                        where = New JoinCondition(ColumnNames.InsumoPlanejado_cese, Parameters.InsumoPlanejado_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Produto_cese") Then
                        where = Me._clause.JoinConditions("Produto_cese")
                    Else
                        where = New JoinCondition(ColumnNames.Produto_cese, Parameters.Produto_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Contrato_cese") Then
                        where = Me._clause.JoinConditions("Contrato_cese")
                    Else
                        where = New JoinCondition(ColumnNames.Contrato_cese, Parameters.Contrato_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Item_cese") Then
                        where = Me._clause.JoinConditions("Item_cese")
                    Else
                        where = New JoinCondition(ColumnNames.Item_cese, Parameters.Item_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_cese() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Comp_cese") Then
                        where = Me._clause.JoinConditions("Comp_cese")
                    Else
                        ' Comp_cese is handled in the same way: an existing condition under its
                        ' bare name is reused.
                        where = New JoinCondition(ColumnNames.Comp_cese, Parameters.Comp_cese, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioEmpresa")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This is the JoinParameter from the owning JoinClause. The conditions are read from
            ''' it and added to it.
            ''' </summary>
            Private _clause As JoinParameter
        End Class


        ''' <summary>
        ''' There is one cache slot per column for this wrapper only. ClearJoinConditions resets all
        ''' of them.
        ''' </summary>
        Private _EmpresaCe_cese_J As JoinCondition = Nothing
        Private _EmpresaSocia_cese_J As JoinCondition = Nothing
        Private _DataCad_cese_J As JoinCondition = Nothing
        Private _UsrCad_cese_J As JoinCondition = Nothing
        Private _NumContrato_ce_J As JoinCondition = Nothing
        Private _ObraInsumo_cese_J As JoinCondition = Nothing
        Private _ItemProcesso_cese_J As JoinCondition = Nothing
        Private _InsumoPlanejado_cese_J As JoinCondition = Nothing
        Private _Produto_cese_J As JoinCondition = Nothing
        Private _Contrato_cese_J As JoinCondition = Nothing
        Private _Item_cese_J As JoinCondition = Nothing
        Private _Comp_cese_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped JoinParameter, set in the constructor and used by every member.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' A new JoinClause wrapper is built on every lookup, so its per-column fields start
        ''' empty each time. Conditions still live on the shared JoinParameter. An alias that is
        ''' not present returns Nothing instead of throwing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so a missing alias gives Nothing and the base indexer
                ' is never called with it.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    ''' <summary>
    ''' This stays Nothing until Joins is first read. It then holds the single proxy given to the
    ''' query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

#Region "VALIDACAO"

    ''' <summary>
    ''' Runs the required-field checks before any insert, update or in-memory add. An exception
    ''' stops the operation before any database work.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContratoEspecialSocioEmpresaInfo As ContratoEspecialSocioEmpresaInfo)
        ' Throw without an argument rethrows the same exception with its original stack trace, so
        ' callers see the ExceptionValoresInvalidos from ValidaDadosNotNull.
        Try
            ValidaDadosNotNull(objContratoEspecialSocioEmpresaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal EmpresaCe_cese As Short, ByVal EmpresaSocia_cese As Short, ByVal NumContrato_ce As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objContratoEspecialSocioEmpresaInfo As ContratoEspecialSocioEmpresaInfo)
        ' The names of missing columns are added to this text, each followed by a comma.
        Dim errorMessage As String = ""

        Try
            ' DataCad_cese and UsrCad_cese are the two columns checked as required. A date
            ' equal to this midnight value counts as missing. For UsrCad_cese only Nothing
            ' counts as missing, so an empty string passes.
            If objContratoEspecialSocioEmpresaInfo.DataCad_cese = CDate("#12:00:00 AM#") Then
                errorMessage += "DataCad_cese,"
            End If
            If objContratoEspecialSocioEmpresaInfo.UsrCad_cese Is Nothing Then
                errorMessage += "UsrCad_cese,"
            End If

            ' Every missing column is collected before a single exception is thrown. When both
            ' are missing the list is "DataCad_cese,UsrCad_cese,", trailing comma included.
            If errorMessage <> "" Then
                ' The first argument is an empty string, and the second carries the list of
                ' missing columns.
                Throw New ExceptionValoresInvalidos("", errorMessage)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "SUBs-ORDINARIAS"

    ''' <summary>
    ''' Loads an info object into the row under the cursor, creating a new row only when no
    ''' loaded row has the same key.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratoEspecialSocioEmpresaInfo As ContratoEspecialSocioEmpresaInfo)

        Try
            ' Validation runs first, so an invalid object neither moves the cursor nor adds a row.
            ValidaDados(objContratoEspecialSocioEmpresaInfo)

            ' With rows already loaded, the key is looked up first. A match leaves the cursor
            ' on the existing row, and the assignments below overwrite it in place instead of
            ' adding a second row with the same key. With no rows loaded a new row is always
            ' added.
            If Not Me.RowCount = 0 Then
                ' Example: with loaded keys (1, 2, 100), an info object with key (1, 2, 100)
                ' leaves the cursor on that row, which is overwritten; key (1, 2, 101) reaches EOF
                ' and a new row is added.
                Me.FindByPrimaryKey(CType(objContratoEspecialSocioEmpresaInfo, Info))

                ' EOF after FindByPrimaryKey means no loaded row has this key, so only then is
                ' a new row created.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key and required columns are assigned without a null check. On a matched row the
            ' same key values are written back.
            Me.EmpresaCe_cese = objContratoEspecialSocioEmpresaInfo.EmpresaCe_cese
            Me.EmpresaSocia_cese = objContratoEspecialSocioEmpresaInfo.EmpresaSocia_cese
            Me.DataCad_cese = objContratoEspecialSocioEmpresaInfo.DataCad_cese
            Me.UsrCad_cese = objContratoEspecialSocioEmpresaInfo.UsrCad_cese
            Me.NumContrato_ce = objContratoEspecialSocioEmpresaInfo.NumContrato_ce
            ' Optional columns that are null in the info object are written as nulls, not as
            ' the property's default value. Otherwise a null would turn into an empty string
            ' or zero in the row.
            If (objContratoEspecialSocioEmpresaInfo.IsColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().ObraInsumo_cese)) Then
                Me.SetColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().ObraInsumo_cese)
            Else
                Me.ObraInsumo_cese = objContratoEspecialSocioEmpresaInfo.ObraInsumo_cese
            End If
            If (objContratoEspecialSocioEmpresaInfo.IsColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().ItemProcesso_cese)) Then
                Me.SetColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().ItemProcesso_cese)
            Else
                Me.ItemProcesso_cese = objContratoEspecialSocioEmpresaInfo.ItemProcesso_cese
            End If
            If (objContratoEspecialSocioEmpresaInfo.IsColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().InsumoPlanejado_cese)) Then
                Me.SetColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().InsumoPlanejado_cese)
            Else
                Me.InsumoPlanejado_cese = objContratoEspecialSocioEmpresaInfo.InsumoPlanejado_cese
            End If
            If (objContratoEspecialSocioEmpresaInfo.IsColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().Produto_cese)) Then
                Me.SetColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().Produto_cese)
            Else
                Me.Produto_cese = objContratoEspecialSocioEmpresaInfo.Produto_cese
            End If
            If (objContratoEspecialSocioEmpresaInfo.IsColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().Contrato_cese)) Then
                Me.SetColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().Contrato_cese)
            Else
                Me.Contrato_cese = objContratoEspecialSocioEmpresaInfo.Contrato_cese
            End If
            If (objContratoEspecialSocioEmpresaInfo.IsColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().Item_cese)) Then
                Me.SetColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().Item_cese)
            Else
                Me.Item_cese = objContratoEspecialSocioEmpresaInfo.Item_cese
            End If
            If (objContratoEspecialSocioEmpresaInfo.IsColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().Comp_cese)) Then
                Me.SetColumnNull(objContratoEspecialSocioEmpresaInfo.ColumnNames().Comp_cese)
            Else
                Me.Comp_cese = objContratoEspecialSocioEmpresaInfo.Comp_cese
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an invalid info object never reaches the
    ''' database.
    ''' </summary>
    Public Sub Insert(ByVal objContratoEspecialSocioEmpresaInfo As ContratoEspecialSocioEmpresaInfo)

        Try
            ' Validation failures surface as ExceptionValoresInvalidos before the base Insert is
            ' reached.
            ValidaDados(objContratoEspecialSocioEmpresaInfo)

            ' The info object is cast to Info for the base Insert.
            MyBase.Insert(CType(objContratoEspecialSocioEmpresaInfo, Info))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same validation as Insert, applied before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objContratoEspecialSocioEmpresaInfo As ContratoEspecialSocioEmpresaInfo)

        Try
            ' The same required-column checks apply, so an update cannot clear DataCad_cese or set
            ' UsrCad_cese to Nothing.
            ValidaDados(objContratoEspecialSocioEmpresaInfo)

            ' The info object is cast to Info for the base Alter.
            MyBase.Alter(CType(objContratoEspecialSocioEmpresaInfo, Info))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the three key fields and deletes through the
    ''' info-based overload. Non-key fields keep their default values, which the delete does not
    ''' use.
    ''' </summary>
    Public Sub Delete(ByVal EmpresaCe_cese As Short, ByVal EmpresaSocia_cese As Short, ByVal NumContrato_ce As Integer)

        Try
            ' The key values are checked again by the overload below.
            ValidaDELETE(EmpresaCe_cese, EmpresaSocia_cese, NumContrato_ce)

            Dim objContratoEspecialSocioEmpresaInfo As New ContratoEspecialSocioEmpresaInfo()

            objContratoEspecialSocioEmpresaInfo.EmpresaCe_cese = EmpresaCe_cese
            objContratoEspecialSocioEmpresaInfo.EmpresaSocia_cese = EmpresaSocia_cese
            objContratoEspecialSocioEmpresaInfo.NumContrato_ce = NumContrato_ce

            ' This calls the info overload, which deletes in the database and then removes the
            ' matching loaded row, if any.
            Delete(objContratoEspecialSocioEmpresaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal objContratoEspecialSocioEmpresaInfo As ContratoEspecialSocioEmpresaInfo)

        Dim objContratoEspecialSocioEmpresa As New ContratoEspecialSocioEmpresa()

        Try
            ' The key check runs before the database delete.
            ValidaDELETE(objContratoEspecialSocioEmpresaInfo.EmpresaCe_cese, objContratoEspecialSocioEmpresaInfo.EmpresaSocia_cese, objContratoEspecialSocioEmpresaInfo.NumContrato_ce)

            ' The database row is removed first. The block below only mirrors that removal in
            ' the rows already loaded into this entity, if any are loaded.
            MyBase.Delete(CType(objContratoEspecialSocioEmpresaInfo, Info))

            If Not Me.RowCount = 0 Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' They are restored afterwards, whether or not a matching row was found.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate info object carries only the key to the lookup, so the caller's
                ' object is not passed to FindByPrimaryKey.
                Dim objEntidadeInfo As New ContratoEspecialSocioEmpresaInfo()

                objEntidadeInfo.EmpresaCe_cese = objContratoEspecialSocioEmpresaInfo.EmpresaCe_cese
                objEntidadeInfo.EmpresaSocia_cese = objContratoEspecialSocioEmpresaInfo.EmpresaSocia_cese
                objEntidadeInfo.NumContrato_ce = objContratoEspecialSocioEmpresaInfo.NumContrato_ce
                ' Only the three key fields are set, because the lookup needs nothing else.
                Me.FindByPrimaryKey(CType(objEntidadeInfo, Info))

                ' When the key matches no loaded row, the loaded rows are left untouched.
                If Not Me.DefaultView.EOF Then
                    ' Removes just the current matching row from the loaded rows.
                    ' AcceptChanges on that row alone keeps the local delete from being
                    ' treated as a pending change, since the database delete has already run.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' This runs whether or not a row was removed, so the caller's cursor and filter
                ' come back either way.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the row under the cursor into a new ContratoEspecialSocioEmpresaInfo. The
    ''' entity's own position is not moved.
    ''' </summary>
    Public Function GetInfoData() As ContratoEspecialSocioEmpresaInfo

        Dim objEntidadeInfo As New ContratoEspecialSocioEmpresaInfo()

        ' When EOF or BOF is set, as on an empty recordset, nothing is copied. The
        ' returned object then keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The five columns copied without a null check are the three key columns and the two
            ' required columns.
            objEntidadeInfo.EmpresaCe_cese = EmpresaCe_cese
            objEntidadeInfo.EmpresaSocia_cese = EmpresaSocia_cese
            objEntidadeInfo.DataCad_cese = DataCad_cese
            objEntidadeInfo.UsrCad_cese = UsrCad_cese
            objEntidadeInfo.NumContrato_ce = NumContrato_ce
            ' A null optional column leaves the matching field of the info object unset, at
            ' its default value.
            If Not Me.IsColumnNull("ObraInsumo_cese") Then
                ' Each optional column is read through its typed property only when it is not
                ' NULL.
                objEntidadeInfo.ObraInsumo_cese = ObraInsumo_cese
            End If
            If Not Me.IsColumnNull("ItemProcesso_cese") Then
                objEntidadeInfo.ItemProcesso_cese = ItemProcesso_cese
            End If
            If Not Me.IsColumnNull("InsumoPlanejado_cese") Then
                objEntidadeInfo.InsumoPlanejado_cese = InsumoPlanejado_cese
            End If
            If Not Me.IsColumnNull("Produto_cese") Then
                objEntidadeInfo.Produto_cese = Produto_cese
            End If
            If Not Me.IsColumnNull("Contrato_cese") Then
                objEntidadeInfo.Contrato_cese = Contrato_cese
            End If
            If Not Me.IsColumnNull("Item_cese") Then
                objEntidadeInfo.Item_cese = Item_cese
            End If
            If Not Me.IsColumnNull("Comp_cese") Then
                objEntidadeInfo.Comp_cese = Comp_cese
            End If
        End If

        Return objEntidadeInfo

    End Function

#End Region

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each read builds a new Parameter object, so appending the same property to several
        ''' commands never shares an instance. The size is 0 for fixed-width types.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaCe_cese As UAUADODB.Parameter
            Get
                ' Each parameter is built from a name, a SqlDbType and a size. The name without
                ' its "@" is the column name used in GetInsertCommand.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCe_cese", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaSocia_cese As UAUADODB.Parameter
            Get
                ' This is the SmallInt parameter for the second key column, using fixed size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaSocia_cese", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cese As UAUADODB.Parameter
            Get
                ' This is the DateTime parameter for one of the two required columns.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cese", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cese As UAUADODB.Parameter
            Get
                ' Size 8 matches the VarChar width of UsrCad_cese.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cese", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property NumContrato_ce As UAUADODB.Parameter
            Get
                ' This is the Int parameter for the third key column.
                Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_ce", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraInsumo_cese As UAUADODB.Parameter
            Get
                ' Size 5 matches the VarChar width of ObraInsumo_cese.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraInsumo_cese", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ItemProcesso_cese As UAUADODB.Parameter
            Get
                ' Size 10 is shared with InsumoPlanejado_cese.
                Return UAUADODBUtil.CriaADODBAParameter("@ItemProcesso_cese", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property InsumoPlanejado_cese As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPlanejado_cese", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Produto_cese As UAUADODB.Parameter
            Get
                ' Produto_cese and Contrato_cese are both Int parameters with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Produto_cese", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_cese As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_cese", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_cese As UAUADODB.Parameter
            Get
                ' Item_cese and Comp_cese both use VarChar width 20.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_cese", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Comp_cese As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_cese", SqlDbType.VarChar, 20)
            End Get
        End Property


    End Class
#Region "Column Enumerator"


    ''' <summary>
    ''' Exposes the same column names as ColumnNames through instance properties for COM
    ''' callers, since ColumnNames is hidden from COM. Keep both lists identical when a column
    ''' is added or renamed.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class ContratoEspecialSocioEmpresaColumnNames


        ''' <summary>
        ''' A public parameterless constructor lets COM clients create the object.
        ''' </summary>
        Public Sub New() ' Constructor.
        End Sub

        Public ReadOnly Property EmpresaCe_cese As String
            Get
                ' Returns the same text as ColumnNames.EmpresaCe_cese.
                Return "EmpresaCe_cese"
            End Get
        End Property

        Public ReadOnly Property EmpresaSocia_cese As String
            Get
                Return "EmpresaSocia_cese"
            End Get
        End Property

        Public ReadOnly Property DataCad_cese As String
            Get
                Return "DataCad_cese"
            End Get
        End Property

        Public ReadOnly Property UsrCad_cese As String
            Get
                Return "UsrCad_cese"
            End Get
        End Property

        Public ReadOnly Property NumContrato_ce As String
            Get
                ' Returns the same text as ColumnNames.NumContrato_ce, the third key column.
                Return "NumContrato_ce"
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_cese As String
            Get
                Return "ObraInsumo_cese"
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_cese As String
            Get
                Return "ItemProcesso_cese"
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_cese As String
            Get
                Return "InsumoPlanejado_cese"
            End Get
        End Property

        Public ReadOnly Property Produto_cese As String
            Get
                Return "Produto_cese"
            End Get
        End Property

        Public ReadOnly Property Contrato_cese As String
            Get
                Return "Contrato_cese"
            End Get
        End Property

        Public ReadOnly Property Item_cese As String
            Get
                Return "Item_cese"
            End Get
        End Property

        Public ReadOnly Property Comp_cese As String
            Get
                ' Returns the same text as ColumnNames.Comp_cese.
                Return "Comp_cese"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names, used by the properties, parameters and query builders. They
    ''' must match the table's column names exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' Constants are compiled into the code that uses them, so changing a value here requires
        ''' rebuilding every assembly that reads it.
        ''' </summary>
        Public Const EmpresaCe_cese As String = "EmpresaCe_cese"
        Public Const EmpresaSocia_cese As String = "EmpresaSocia_cese"
        Public Const DataCad_cese As String = "DataCad_cese"
        Public Const UsrCad_cese As String = "UsrCad_cese"
        ''' <summary>
        ''' NumContrato_ce is the third key column named in GetPrimaryKeyFields.
        ''' </summary>
        Public Const NumContrato_ce As String = "NumContrato_ce"
        Public Const ObraInsumo_cese As String = "ObraInsumo_cese"
        Public Const ItemProcesso_cese As String = "ItemProcesso_cese"
        Public Const InsumoPlanejado_cese As String = "InsumoPlanejado_cese"
        Public Const Produto_cese As String = "Produto_cese"
        Public Const Contrato_cese As String = "Contrato_cese"
        Public Const Item_cese As String = "Item_cese"
        Public Const Comp_cese As String = "Comp_cese"

    End Class

#End Region

    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name by every
    ''' typed property.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing and is passed by reference to GetField, alongside its column
        ''' name, on every typed property access.
        ''' </summary>
        Public Property EmpresaCe_cese As UAUADODB.Field
        Public Property EmpresaSocia_cese As UAUADODB.Field
        Public Property DataCad_cese As UAUADODB.Field
        Public Property UsrCad_cese As UAUADODB.Field
        Public Property NumContrato_ce As UAUADODB.Field
        Public Property ObraInsumo_cese As UAUADODB.Field
        Public Property ItemProcesso_cese As UAUADODB.Field
        Public Property InsumoPlanejado_cese As UAUADODB.Field
        Public Property Produto_cese As UAUADODB.Field
        Public Property Contrato_cese As UAUADODB.Field
        Public Property Item_cese As UAUADODB.Field
        Public Property Comp_cese As UAUADODB.Field

    End Class

    ''' <summary>
    ''' This is created with the entity, so every property has a slot object to pass from the first
    ''' access.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' This stays Nothing until Where is first read, then holds the single clause for this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' This stays Nothing until Aggregate is first read, then holds the single clause for this
    ''' entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
End Class
