' Forms the abstract base entity for the HistItensControleFisicoOrcamento table, which is set as
' QuerySource in the constructor, on top of SqlClientEntity. Typed properties read and write the
' current row through GetField, and the s_ properties do the same through strings, where an empty
' string stands for NULL. Where and Aggregate give lazily created clause objects that register
' parameters with the entity's Query on first use and cache them until reset. The Get*Command
' overrides build the ADO commands the base class runs. Insert depends on CreateParameters adding
' Num_hicfo last, so its "?" lines up with the SCOPE_IDENTITY() output. Item and Joins move the
' cursor and attach joins to the query.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

Public MustInherit Class _HistItensControleFisicoOrcamento
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One instance per entity. Its slots are handed to GetField by every typed and string property
    ''' below.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Constructor"
    Public Sub New()
        ' Each part that builds SQL or query parameters reads the table name from QuerySource:
        ' LoadAll, LoadByPrimaryKey, the insert and delete commands, and the where parameters.
        Me.QuerySource = "HistItensControleFisicoOrcamento"
    End Sub
#End Region

#Region "AddEspecializado"
    ''' <summary>
    ''' Only delegates to the base. The AddNew(info) overload calls MyBase.AddNew directly, so an
    ''' override placed here in a subclass would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with an unparameterised SELECT * and returns what LoadFromSql returns. The
    ''' table name is not bracketed here, unlike LoadByPrimaryKey.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_hicfo As Integer) As Boolean
        Dim listParameters As ListDictionary = New ListDictionary()
        Dim wherePk As String = ""

        ' The key of the ListDictionary entry is the Parameter object and its value is the key
        ' value, so CriaDeclaracaoParametros and LoadFromSql both read the parameter and its value
        ' from one entry.
        listParameters.Add(Parameters.Num_hicfo, Num_hicfo)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        ' wherePk is still empty when it is joined here, so this line ends at "WHERE ". The
        ' condition itself comes only from the GetWherePrimaryKey text added on the return line.
        sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        wherePk = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & wherePk, listParameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates the COM column-name object on first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistItensControleFisicoOrcamentoColumnNames
        If _Columnames Is Nothing Then
            _Columnames = New HistItensControleFisicoOrcamentoColumnNames()
        End If

        Return _Columnames
    End Function

    Private _Columnames As HistItensControleFisicoOrcamentoColumnNames
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed getter passes its MyFields slot and column name to GetField and converts the
    ''' value with the matching base getter, such as GetInteger here. None of them tests for NULL.
    ''' For nullable columns, check IsColumnNull or use the s_ string properties, as GetInfoData and
    ''' AddNew do.
    ''' </summary>
    Public Overridable Property Num_hicfo As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_hicfo, "Num_hicfo"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Num_hicfo, "Num_hicfo"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short pairs with the SmallInt parameter for EmpresaOrc_hicfo. If one of the two changes
    ''' type, the other has to change with it.
    ''' </summary>
    Public Overridable Property EmpresaOrc_hicfo As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaOrc_hicfo, "EmpresaOrc_hicfo"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.EmpresaOrc_hicfo, "EmpresaOrc_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property ObraOrc_hicfo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraOrc_hicfo, "ObraOrc_hicfo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ObraOrc_hicfo, "ObraOrc_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property CodOrc_hicfo As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodOrc_hicfo, "CodOrc_hicfo"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.CodOrc_hicfo, "CodOrc_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property CodInsCompra_hicfo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodInsCompra_hicfo, "CodInsCompra_hicfo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodInsCompra_hicfo, "CodInsCompra_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property CodInsOrcado_hicfo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodInsOrcado_hicfo, "CodInsOrcado_hicfo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodInsOrcado_hicfo, "CodInsOrcado_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property CategoriaCompra_hicfo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CategoriaCompra_hicfo, "CategoriaCompra_hicfo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CategoriaCompra_hicfo, "CategoriaCompra_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property CategoriaOrcada_hicfo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CategoriaOrcada_hicfo, "CategoriaOrcada_hicfo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CategoriaOrcada_hicfo, "CategoriaOrcada_hicfo"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte pairs with the TinyInt parameters of TipoControle_hicfo and Motivo_hicfo.
    ''' </summary>
    Public Overridable Property TipoControle_hicfo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoControle_hicfo, "TipoControle_hicfo"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoControle_hicfo, "TipoControle_hicfo"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The five quantity properties are Double and read and write through GetDouble and SetDouble,
    ''' pairing with the adDouble parameters.
    ''' </summary>
    Public Overridable Property Quantidade_hicfo As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Quantidade_hicfo, "Quantidade_hicfo"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Quantidade_hicfo, "Quantidade_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property QuantidadeVinculada_hicfo As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QuantidadeVinculada_hicfo, "QuantidadeVinculada_hicfo"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.QuantidadeVinculada_hicfo, "QuantidadeVinculada_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property QuantidadeEmPedido_hicfo As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QuantidadeEmPedido_hicfo, "QuantidadeEmPedido_hicfo"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.QuantidadeEmPedido_hicfo, "QuantidadeEmPedido_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property QuantidadeCompras_hicfo As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QuantidadeCompras_hicfo, "QuantidadeCompras_hicfo"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.QuantidadeCompras_hicfo, "QuantidadeCompras_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property QuantidadeEmContrato_hicfo As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QuantidadeEmContrato_hicfo, "QuantidadeEmContrato_hicfo"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.QuantidadeEmContrato_hicfo, "QuantidadeEmContrato_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property Motivo_hicfo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Motivo_hicfo, "Motivo_hicfo"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Motivo_hicfo, "Motivo_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property Usuario_hicfo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Usuario_hicfo, "Usuario_hicfo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Usuario_hicfo, "Usuario_hicfo"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Data_hicfo is a value type. When the column is NULL, this getter returns whatever
    ''' GetDateTime yields, so s_Data_hicfo is the way to tell NULL apart from a real date.
    ''' </summary>
    Public Overridable Property Data_hicfo As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_hicfo, "Data_hicfo"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.Data_hicfo, "Data_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property NumeroControle_hicfo As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumeroControle_hicfo, "NumeroControle_hicfo"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumeroControle_hicfo, "NumeroControle_hicfo"), Value)
        End Set
    End Property

    Public Overridable Property CodUnOrcada_hicfo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodUnOrcada_hicfo, "CodUnOrcada_hicfo"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodUnOrcada_hicfo, "CodUnOrcada_hicfo"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The string properties treat String.Empty as NULL in both directions. Reading a NULL column
    ''' returns "", and setting "" calls SetColumnNull. Any other text is converted by the matching
    ''' Set*AsString helper and then stored through the typed property. For example, s_Num_hicfo =
    ''' "" leaves Num_hicfo NULL, and reading it back gives "".
    ''' </summary>
    Public Overridable Property s_Num_hicfo As String
        Get
            If Me.IsColumnNull("Num_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_hicfo, "Num_hicfo"))
            End If
        End Get
        Set
            ' The compare is with String.Empty. Under VB string equality, a Nothing value also
            ' matches and is stored as NULL.
            If String.Empty = Value Then
                Me.SetColumnNull("Num_hicfo")
            Else
                Me.Num_hicfo = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaOrc_hicfo As String
        Get
            If Me.IsColumnNull("EmpresaOrc_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaOrc_hicfo, "EmpresaOrc_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("EmpresaOrc_hicfo")
            Else
                Me.EmpresaOrc_hicfo = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, text round-trips through GetStringAsString and SetStringAsString. The
    ''' VarChar length limits from Parameters apply only when the value is bound to a command.
    ''' </summary>
    Public Overridable Property s_ObraOrc_hicfo As String
        Get
            If Me.IsColumnNull("ObraOrc_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraOrc_hicfo, "ObraOrc_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("ObraOrc_hicfo")
            Else
                Me.ObraOrc_hicfo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodOrc_hicfo As String
        Get
            If Me.IsColumnNull("CodOrc_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodOrc_hicfo, "CodOrc_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CodOrc_hicfo")
            Else
                Me.CodOrc_hicfo = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodInsCompra_hicfo As String
        Get
            If Me.IsColumnNull("CodInsCompra_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodInsCompra_hicfo, "CodInsCompra_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CodInsCompra_hicfo")
            Else
                Me.CodInsCompra_hicfo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodInsOrcado_hicfo As String
        Get
            If Me.IsColumnNull("CodInsOrcado_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodInsOrcado_hicfo, "CodInsOrcado_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CodInsOrcado_hicfo")
            Else
                Me.CodInsOrcado_hicfo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategoriaCompra_hicfo As String
        Get
            If Me.IsColumnNull("CategoriaCompra_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CategoriaCompra_hicfo, "CategoriaCompra_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CategoriaCompra_hicfo")
            Else
                Me.CategoriaCompra_hicfo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategoriaOrcada_hicfo As String
        Get
            If Me.IsColumnNull("CategoriaOrcada_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CategoriaOrcada_hicfo, "CategoriaOrcada_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CategoriaOrcada_hicfo")
            Else
                Me.CategoriaOrcada_hicfo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoControle_hicfo As String
        Get
            If Me.IsColumnNull("TipoControle_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoControle_hicfo, "TipoControle_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("TipoControle_hicfo")
            Else
                Me.TipoControle_hicfo = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Quantidade_hicfo As String
        Get
            If Me.IsColumnNull("Quantidade_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Quantidade_hicfo, "Quantidade_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Quantidade_hicfo")
            Else
                Me.Quantidade_hicfo = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuantidadeVinculada_hicfo As String
        Get
            If Me.IsColumnNull("QuantidadeVinculada_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QuantidadeVinculada_hicfo, "QuantidadeVinculada_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("QuantidadeVinculada_hicfo")
            Else
                Me.QuantidadeVinculada_hicfo = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuantidadeEmPedido_hicfo As String
        Get
            If Me.IsColumnNull("QuantidadeEmPedido_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QuantidadeEmPedido_hicfo, "QuantidadeEmPedido_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("QuantidadeEmPedido_hicfo")
            Else
                Me.QuantidadeEmPedido_hicfo = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuantidadeCompras_hicfo As String
        Get
            If Me.IsColumnNull("QuantidadeCompras_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QuantidadeCompras_hicfo, "QuantidadeCompras_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("QuantidadeCompras_hicfo")
            Else
                Me.QuantidadeCompras_hicfo = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuantidadeEmContrato_hicfo As String
        Get
            If Me.IsColumnNull("QuantidadeEmContrato_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QuantidadeEmContrato_hicfo, "QuantidadeEmContrato_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("QuantidadeEmContrato_hicfo")
            Else
                Me.QuantidadeEmContrato_hicfo = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Motivo_hicfo As String
        Get
            If Me.IsColumnNull("Motivo_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Motivo_hicfo, "Motivo_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Motivo_hicfo")
            Else
                Me.Motivo_hicfo = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usuario_hicfo As String
        Get
            If Me.IsColumnNull("Usuario_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_hicfo, "Usuario_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Usuario_hicfo")
            Else
                Me.Usuario_hicfo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A non-empty value is parsed by SetDateTimeAsString before it reaches Data_hicfo. Text that
    ''' helper can't convert fails there, and the column is left unchanged.
    ''' </summary>
    Public Overridable Property s_Data_hicfo As String
        Get
            If Me.IsColumnNull("Data_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_hicfo, "Data_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Data_hicfo")
            Else
                Me.Data_hicfo = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumeroControle_hicfo As String
        Get
            If Me.IsColumnNull("NumeroControle_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumeroControle_hicfo, "NumeroControle_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("NumeroControle_hicfo")
            Else
                Me.NumeroControle_hicfo = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodUnOrcada_hicfo As String
        Get
            If Me.IsColumnNull("CodUnOrcada_hicfo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodUnOrcada_hicfo, "CodUnOrcada_hicfo"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("CodUnOrcada_hicfo")
            Else
                Me.CodUnOrcada_hicfo = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for queries on this entity. Each column property returns a
    ''' WhereParameter that has already been registered with the entity's Query and caches it, so
    ''' repeated reads return the same filter. WhereClauseReset clears both the cache and the
    ''' Query's where list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the TearOff helper on first use and keeps it, so all cached properties share one
        ''' helper bound to this clause.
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

        ''' <summary>
        ''' Each property read here creates a new WhereParameter with the Equal operand and
        ''' registers it with the Query at once. Reading the same TearOff property twice therefore
        ''' adds two conditions on that column. Use it directly only when more than one condition
        ''' per column is wanted.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_hicfo() As WhereParameter
                Get
                    ' The WhereParameter joins three things: the column name from ColumnNames, a
                    ' typed parameter from Parameters and the Equal operand. The Query stores it
                    ' under the entity's QuerySource, so the condition is tied to this table.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_hicfo, Parameters.Num_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property EmpresaOrc_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmpresaOrc_hicfo, Parameters.EmpresaOrc_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ObraOrc_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ObraOrc_hicfo, Parameters.ObraOrc_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodOrc_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodOrc_hicfo, Parameters.CodOrc_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodInsCompra_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodInsCompra_hicfo, Parameters.CodInsCompra_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodInsOrcado_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodInsOrcado_hicfo, Parameters.CodInsOrcado_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CategoriaCompra_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CategoriaCompra_hicfo, Parameters.CategoriaCompra_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CategoriaOrcada_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CategoriaOrcada_hicfo, Parameters.CategoriaOrcada_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoControle_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoControle_hicfo, Parameters.TipoControle_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Quantidade_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Quantidade_hicfo, Parameters.Quantidade_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeVinculada_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QuantidadeVinculada_hicfo, Parameters.QuantidadeVinculada_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeEmPedido_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QuantidadeEmPedido_hicfo, Parameters.QuantidadeEmPedido_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeCompras_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QuantidadeCompras_hicfo, Parameters.QuantidadeCompras_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeEmContrato_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QuantidadeEmContrato_hicfo, Parameters.QuantidadeEmContrato_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Motivo_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Motivo_hicfo, Parameters.Motivo_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Usuario_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Usuario_hicfo, Parameters.Usuario_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Data_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Data_hicfo, Parameters.Data_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumeroControle_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumeroControle_hicfo, Parameters.NumeroControle_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodUnOrcada_hicfo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodUnOrcada_hicfo, Parameters.CodUnOrcada_hicfo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it, and later reads
        ''' return that same object without adding another. So setting a value on Where.Num_hicfo
        ''' twice changes one condition instead of adding a second one.
        ''' </summary>
        Public ReadOnly Property Num_hicfo() As WhereParameter
            Get
                If _Num_hicfo_W Is Nothing Then
                    _Num_hicfo_W = TearOff.Num_hicfo
                End If
                Return _Num_hicfo_W
            End Get
        End Property

        Public ReadOnly Property EmpresaOrc_hicfo() As WhereParameter
            Get
                If _EmpresaOrc_hicfo_W Is Nothing Then
                    _EmpresaOrc_hicfo_W = TearOff.EmpresaOrc_hicfo
                End If
                Return _EmpresaOrc_hicfo_W
            End Get
        End Property

        Public ReadOnly Property ObraOrc_hicfo() As WhereParameter
            Get
                If _ObraOrc_hicfo_W Is Nothing Then
                    _ObraOrc_hicfo_W = TearOff.ObraOrc_hicfo
                End If
                Return _ObraOrc_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CodOrc_hicfo() As WhereParameter
            Get
                If _CodOrc_hicfo_W Is Nothing Then
                    _CodOrc_hicfo_W = TearOff.CodOrc_hicfo
                End If
                Return _CodOrc_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CodInsCompra_hicfo() As WhereParameter
            Get
                If _CodInsCompra_hicfo_W Is Nothing Then
                    _CodInsCompra_hicfo_W = TearOff.CodInsCompra_hicfo
                End If
                Return _CodInsCompra_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CodInsOrcado_hicfo() As WhereParameter
            Get
                If _CodInsOrcado_hicfo_W Is Nothing Then
                    _CodInsOrcado_hicfo_W = TearOff.CodInsOrcado_hicfo
                End If
                Return _CodInsOrcado_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CategoriaCompra_hicfo() As WhereParameter
            Get
                If _CategoriaCompra_hicfo_W Is Nothing Then
                    _CategoriaCompra_hicfo_W = TearOff.CategoriaCompra_hicfo
                End If
                Return _CategoriaCompra_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CategoriaOrcada_hicfo() As WhereParameter
            Get
                If _CategoriaOrcada_hicfo_W Is Nothing Then
                    _CategoriaOrcada_hicfo_W = TearOff.CategoriaOrcada_hicfo
                End If
                Return _CategoriaOrcada_hicfo_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_hicfo() As WhereParameter
            Get
                If _TipoControle_hicfo_W Is Nothing Then
                    _TipoControle_hicfo_W = TearOff.TipoControle_hicfo
                End If
                Return _TipoControle_hicfo_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_hicfo() As WhereParameter
            Get
                If _Quantidade_hicfo_W Is Nothing Then
                    _Quantidade_hicfo_W = TearOff.Quantidade_hicfo
                End If
                Return _Quantidade_hicfo_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeVinculada_hicfo() As WhereParameter
            Get
                If _QuantidadeVinculada_hicfo_W Is Nothing Then
                    _QuantidadeVinculada_hicfo_W = TearOff.QuantidadeVinculada_hicfo
                End If
                Return _QuantidadeVinculada_hicfo_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeEmPedido_hicfo() As WhereParameter
            Get
                If _QuantidadeEmPedido_hicfo_W Is Nothing Then
                    _QuantidadeEmPedido_hicfo_W = TearOff.QuantidadeEmPedido_hicfo
                End If
                Return _QuantidadeEmPedido_hicfo_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeCompras_hicfo() As WhereParameter
            Get
                If _QuantidadeCompras_hicfo_W Is Nothing Then
                    _QuantidadeCompras_hicfo_W = TearOff.QuantidadeCompras_hicfo
                End If
                Return _QuantidadeCompras_hicfo_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeEmContrato_hicfo() As WhereParameter
            Get
                If _QuantidadeEmContrato_hicfo_W Is Nothing Then
                    _QuantidadeEmContrato_hicfo_W = TearOff.QuantidadeEmContrato_hicfo
                End If
                Return _QuantidadeEmContrato_hicfo_W
            End Get
        End Property

        Public ReadOnly Property Motivo_hicfo() As WhereParameter
            Get
                If _Motivo_hicfo_W Is Nothing Then
                    _Motivo_hicfo_W = TearOff.Motivo_hicfo
                End If
                Return _Motivo_hicfo_W
            End Get
        End Property

        Public ReadOnly Property Usuario_hicfo() As WhereParameter
            Get
                If _Usuario_hicfo_W Is Nothing Then
                    _Usuario_hicfo_W = TearOff.Usuario_hicfo
                End If
                Return _Usuario_hicfo_W
            End Get
        End Property

        Public ReadOnly Property Data_hicfo() As WhereParameter
            Get
                If _Data_hicfo_W Is Nothing Then
                    _Data_hicfo_W = TearOff.Data_hicfo
                End If
                Return _Data_hicfo_W
            End Get
        End Property

        Public ReadOnly Property NumeroControle_hicfo() As WhereParameter
            Get
                If _NumeroControle_hicfo_W Is Nothing Then
                    _NumeroControle_hicfo_W = TearOff.NumeroControle_hicfo
                End If
                Return _NumeroControle_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CodUnOrcada_hicfo() As WhereParameter
            Get
                If _CodUnOrcada_hicfo_W Is Nothing Then
                    _CodUnOrcada_hicfo_W = TearOff.CodUnOrcada_hicfo
                End If
                Return _CodUnOrcada_hicfo_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached slots would leave the old conditions in
        ''' the Query. Flushing only the Query would leave cached objects that are no longer
        ''' registered, so a later read would return a filter that has no effect. After the reset,
        ''' the next property read registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_hicfo_W = Nothing
            _EmpresaOrc_hicfo_W = Nothing
            _ObraOrc_hicfo_W = Nothing
            _CodOrc_hicfo_W = Nothing
            _CodInsCompra_hicfo_W = Nothing
            _CodInsOrcado_hicfo_W = Nothing
            _CategoriaCompra_hicfo_W = Nothing
            _CategoriaOrcada_hicfo_W = Nothing
            _TipoControle_hicfo_W = Nothing
            _Quantidade_hicfo_W = Nothing
            _QuantidadeVinculada_hicfo_W = Nothing
            _QuantidadeEmPedido_hicfo_W = Nothing
            _QuantidadeCompras_hicfo_W = Nothing
            _QuantidadeEmContrato_hicfo_W = Nothing
            _Motivo_hicfo_W = Nothing
            _Usuario_hicfo_W = Nothing
            _Data_hicfo_W = Nothing
            _NumeroControle_hicfo_W = Nothing
            _CodUnOrcada_hicfo_W = Nothing
            ' FlushWhereParameters empties the where list for the whole entity's Query. That
            ' includes conditions added through TearOff, not just the cached ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_hicfo_W As WhereParameter = Nothing
        Private _EmpresaOrc_hicfo_W As WhereParameter = Nothing
        Private _ObraOrc_hicfo_W As WhereParameter = Nothing
        Private _CodOrc_hicfo_W As WhereParameter = Nothing
        Private _CodInsCompra_hicfo_W As WhereParameter = Nothing
        Private _CodInsOrcado_hicfo_W As WhereParameter = Nothing
        Private _CategoriaCompra_hicfo_W As WhereParameter = Nothing
        Private _CategoriaOrcada_hicfo_W As WhereParameter = Nothing
        Private _TipoControle_hicfo_W As WhereParameter = Nothing
        Private _Quantidade_hicfo_W As WhereParameter = Nothing
        Private _QuantidadeVinculada_hicfo_W As WhereParameter = Nothing
        Private _QuantidadeEmPedido_hicfo_W As WhereParameter = Nothing
        Private _QuantidadeCompras_hicfo_W As WhereParameter = Nothing
        Private _QuantidadeEmContrato_hicfo_W As WhereParameter = Nothing
        Private _Motivo_hicfo_W As WhereParameter = Nothing
        Private _Usuario_hicfo_W As WhereParameter = Nothing
        Private _Data_hicfo_W As WhereParameter = Nothing
        Private _NumeroControle_hicfo_W As WhereParameter = Nothing
        Private _CodUnOrcada_hicfo_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Creates the clause on first read and keeps it for the life of the entity, so cached filters
    ''' carry over between loads until WhereClauseReset is called.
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
    ''' Follows the same lazy, cached pattern as WhereClause, for aggregate columns. The parameters
    ''' are registered with AddAggregateParameter, which takes no QuerySource argument, unlike where
    ''' parameters. AggregateClauseReset clears the cache and the Query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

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

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each property read creates and registers a new AggregateParameter, so two reads of the
        ''' same TearOff property add the column twice to the aggregate list.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_hicfo() As AggregateParameter
                Get
                    ' The AggregateParameter pairs the column name with the same typed parameter
                    ' used for filters on that column. No operand is given here, unlike
                    ' WhereParameter.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_hicfo, Parameters.Num_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property EmpresaOrc_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaOrc_hicfo, Parameters.EmpresaOrc_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property ObraOrc_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ObraOrc_hicfo, Parameters.ObraOrc_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodOrc_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodOrc_hicfo, Parameters.CodOrc_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodInsCompra_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodInsCompra_hicfo, Parameters.CodInsCompra_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodInsOrcado_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodInsOrcado_hicfo, Parameters.CodInsOrcado_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CategoriaCompra_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CategoriaCompra_hicfo, Parameters.CategoriaCompra_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CategoriaOrcada_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CategoriaOrcada_hicfo, Parameters.CategoriaOrcada_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property TipoControle_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_hicfo, Parameters.TipoControle_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Quantidade_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Quantidade_hicfo, Parameters.Quantidade_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeVinculada_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeVinculada_hicfo, Parameters.QuantidadeVinculada_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeEmPedido_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeEmPedido_hicfo, Parameters.QuantidadeEmPedido_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeCompras_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeCompras_hicfo, Parameters.QuantidadeCompras_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeEmContrato_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeEmContrato_hicfo, Parameters.QuantidadeEmContrato_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Motivo_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Motivo_hicfo, Parameters.Motivo_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Usuario_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_hicfo, Parameters.Usuario_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Data_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Data_hicfo, Parameters.Data_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumeroControle_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumeroControle_hicfo, Parameters.NumeroControle_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodUnOrcada_hicfo() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodUnOrcada_hicfo, Parameters.CodUnOrcada_hicfo)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Registers the aggregate column once, on first read, and returns the cached object
        ''' afterwards. The slot fields carry a _W suffix but hold AggregateParameter objects.
        ''' </summary>
        Public ReadOnly Property Num_hicfo() As AggregateParameter
            Get
                If _Num_hicfo_W Is Nothing Then
                    _Num_hicfo_W = TearOff.Num_hicfo
                End If
                Return _Num_hicfo_W
            End Get
        End Property

        Public ReadOnly Property EmpresaOrc_hicfo() As AggregateParameter
            Get
                If _EmpresaOrc_hicfo_W Is Nothing Then
                    _EmpresaOrc_hicfo_W = TearOff.EmpresaOrc_hicfo
                End If
                Return _EmpresaOrc_hicfo_W
            End Get
        End Property

        Public ReadOnly Property ObraOrc_hicfo() As AggregateParameter
            Get
                If _ObraOrc_hicfo_W Is Nothing Then
                    _ObraOrc_hicfo_W = TearOff.ObraOrc_hicfo
                End If
                Return _ObraOrc_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CodOrc_hicfo() As AggregateParameter
            Get
                If _CodOrc_hicfo_W Is Nothing Then
                    _CodOrc_hicfo_W = TearOff.CodOrc_hicfo
                End If
                Return _CodOrc_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CodInsCompra_hicfo() As AggregateParameter
            Get
                If _CodInsCompra_hicfo_W Is Nothing Then
                    _CodInsCompra_hicfo_W = TearOff.CodInsCompra_hicfo
                End If
                Return _CodInsCompra_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CodInsOrcado_hicfo() As AggregateParameter
            Get
                If _CodInsOrcado_hicfo_W Is Nothing Then
                    _CodInsOrcado_hicfo_W = TearOff.CodInsOrcado_hicfo
                End If
                Return _CodInsOrcado_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CategoriaCompra_hicfo() As AggregateParameter
            Get
                If _CategoriaCompra_hicfo_W Is Nothing Then
                    _CategoriaCompra_hicfo_W = TearOff.CategoriaCompra_hicfo
                End If
                Return _CategoriaCompra_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CategoriaOrcada_hicfo() As AggregateParameter
            Get
                If _CategoriaOrcada_hicfo_W Is Nothing Then
                    _CategoriaOrcada_hicfo_W = TearOff.CategoriaOrcada_hicfo
                End If
                Return _CategoriaOrcada_hicfo_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_hicfo() As AggregateParameter
            Get
                If _TipoControle_hicfo_W Is Nothing Then
                    _TipoControle_hicfo_W = TearOff.TipoControle_hicfo
                End If
                Return _TipoControle_hicfo_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_hicfo() As AggregateParameter
            Get
                If _Quantidade_hicfo_W Is Nothing Then
                    _Quantidade_hicfo_W = TearOff.Quantidade_hicfo
                End If
                Return _Quantidade_hicfo_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeVinculada_hicfo() As AggregateParameter
            Get
                If _QuantidadeVinculada_hicfo_W Is Nothing Then
                    _QuantidadeVinculada_hicfo_W = TearOff.QuantidadeVinculada_hicfo
                End If
                Return _QuantidadeVinculada_hicfo_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeEmPedido_hicfo() As AggregateParameter
            Get
                If _QuantidadeEmPedido_hicfo_W Is Nothing Then
                    _QuantidadeEmPedido_hicfo_W = TearOff.QuantidadeEmPedido_hicfo
                End If
                Return _QuantidadeEmPedido_hicfo_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeCompras_hicfo() As AggregateParameter
            Get
                If _QuantidadeCompras_hicfo_W Is Nothing Then
                    _QuantidadeCompras_hicfo_W = TearOff.QuantidadeCompras_hicfo
                End If
                Return _QuantidadeCompras_hicfo_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeEmContrato_hicfo() As AggregateParameter
            Get
                If _QuantidadeEmContrato_hicfo_W Is Nothing Then
                    _QuantidadeEmContrato_hicfo_W = TearOff.QuantidadeEmContrato_hicfo
                End If
                Return _QuantidadeEmContrato_hicfo_W
            End Get
        End Property

        Public ReadOnly Property Motivo_hicfo() As AggregateParameter
            Get
                If _Motivo_hicfo_W Is Nothing Then
                    _Motivo_hicfo_W = TearOff.Motivo_hicfo
                End If
                Return _Motivo_hicfo_W
            End Get
        End Property

        Public ReadOnly Property Usuario_hicfo() As AggregateParameter
            Get
                If _Usuario_hicfo_W Is Nothing Then
                    _Usuario_hicfo_W = TearOff.Usuario_hicfo
                End If
                Return _Usuario_hicfo_W
            End Get
        End Property

        Public ReadOnly Property Data_hicfo() As AggregateParameter
            Get
                If _Data_hicfo_W Is Nothing Then
                    _Data_hicfo_W = TearOff.Data_hicfo
                End If
                Return _Data_hicfo_W
            End Get
        End Property

        Public ReadOnly Property NumeroControle_hicfo() As AggregateParameter
            Get
                If _NumeroControle_hicfo_W Is Nothing Then
                    _NumeroControle_hicfo_W = TearOff.NumeroControle_hicfo
                End If
                Return _NumeroControle_hicfo_W
            End Get
        End Property

        Public ReadOnly Property CodUnOrcada_hicfo() As AggregateParameter
            Get
                If _CodUnOrcada_hicfo_W Is Nothing Then
                    _CodUnOrcada_hicfo_W = TearOff.CodUnOrcada_hicfo
                End If
                Return _CodUnOrcada_hicfo_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all 19 cached aggregate slots and then flushes the Query's aggregate parameters,
        ''' for the same pairing reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_hicfo_W = Nothing
            _EmpresaOrc_hicfo_W = Nothing
            _ObraOrc_hicfo_W = Nothing
            _CodOrc_hicfo_W = Nothing
            _CodInsCompra_hicfo_W = Nothing
            _CodInsOrcado_hicfo_W = Nothing
            _CategoriaCompra_hicfo_W = Nothing
            _CategoriaOrcada_hicfo_W = Nothing
            _TipoControle_hicfo_W = Nothing
            _Quantidade_hicfo_W = Nothing
            _QuantidadeVinculada_hicfo_W = Nothing
            _QuantidadeEmPedido_hicfo_W = Nothing
            _QuantidadeCompras_hicfo_W = Nothing
            _QuantidadeEmContrato_hicfo_W = Nothing
            _Motivo_hicfo_W = Nothing
            _Usuario_hicfo_W = Nothing
            _Data_hicfo_W = Nothing
            _NumeroControle_hicfo_W = Nothing
            _CodUnOrcada_hicfo_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_hicfo_W As AggregateParameter = Nothing
        Private _EmpresaOrc_hicfo_W As AggregateParameter = Nothing
        Private _ObraOrc_hicfo_W As AggregateParameter = Nothing
        Private _CodOrc_hicfo_W As AggregateParameter = Nothing
        Private _CodInsCompra_hicfo_W As AggregateParameter = Nothing
        Private _CodInsOrcado_hicfo_W As AggregateParameter = Nothing
        Private _CategoriaCompra_hicfo_W As AggregateParameter = Nothing
        Private _CategoriaOrcada_hicfo_W As AggregateParameter = Nothing
        Private _TipoControle_hicfo_W As AggregateParameter = Nothing
        Private _Quantidade_hicfo_W As AggregateParameter = Nothing
        Private _QuantidadeVinculada_hicfo_W As AggregateParameter = Nothing
        Private _QuantidadeEmPedido_hicfo_W As AggregateParameter = Nothing
        Private _QuantidadeCompras_hicfo_W As AggregateParameter = Nothing
        Private _QuantidadeEmContrato_hicfo_W As AggregateParameter = Nothing
        Private _Motivo_hicfo_W As AggregateParameter = Nothing
        Private _Usuario_hicfo_W As AggregateParameter = Nothing
        Private _Data_hicfo_W As AggregateParameter = Nothing
        Private _NumeroControle_hicfo_W As AggregateParameter = Nothing
        Private _CodUnOrcada_hicfo_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Creates the clause on first read and keeps it for the life of the entity.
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

#Region "Before and After Update - New - Delete - Load"
    ''' <summary>
    ''' Builds the INSERT by walking the 19 parameters from CreateParameters in order. Each of the
    ''' first 18 adds "[name]," to the column list, with the "@" removed from the parameter name,
    ''' and "?," to the value list. Num_hicfo is skipped there because the database assigns it.
    ''' ToString(0, Length - 1) drops the trailing comma, which gives
    ''' "[EmpresaOrc_hicfo],...,[CodUnOrcada_hicfo]" and 18 question marks.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim names As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' Num_hicfo is matched by parameter name, and its "?" is placed separately below.
            If Not p.Name = Parameters.Num_hicfo.Name Then
                names.Append("[")
                names.Append(p.Name.Replace("@", ""))
                names.Append("],")
                values.Append("?,")
            End If
        Next

        Dim param As Parameter = New Parameter

        ' Marks the key parameter as output so that SCOPE_IDENTITY(), the identity created by this
        ' insert, is returned through it after the command runs.
        cmd.Parameters(Parameters.Num_hicfo.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ADO binds "?" markers by position. The 18 markers in VALUES take the first 18
        ' parameters, and the final "?" in SELECT takes the 19th. This works only because
        ' CreateParameters appends Num_hicfo last; moving it would bind values to the wrong
        ' columns.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " &
                " SELECT {3} = SCOPE_IDENTITY() " &
                " ",
                Me.QuerySource,
                names.ToString(0, names.Length - 1),
                values.ToString(0, values.Length - 1),
                "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same 19 parameters in the same order as the insert. The SQL text comes from
    ''' GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by key only. The command holds just the Num_hicfo parameter,
    ''' CriaDeclaracaoParametros(cmd) supplies the leading declaration text, and the WHERE condition
    ''' comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim names As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_hicfo)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' The order here is a contract with GetInsertCommand. The 18 data columns come first, in the
    ''' order their placeholders are written, and Num_hicfo comes last so that the closing "?" in
    ''' the SELECT binds to it. Each append takes a parameter from Parameters.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        cmd.Parameters.Append(Parameters.EmpresaOrc_hicfo)
        cmd.Parameters.Append(Parameters.ObraOrc_hicfo)
        cmd.Parameters.Append(Parameters.CodOrc_hicfo)
        cmd.Parameters.Append(Parameters.CodInsCompra_hicfo)
        cmd.Parameters.Append(Parameters.CodInsOrcado_hicfo)
        cmd.Parameters.Append(Parameters.CategoriaCompra_hicfo)
        cmd.Parameters.Append(Parameters.CategoriaOrcada_hicfo)
        cmd.Parameters.Append(Parameters.TipoControle_hicfo)
        cmd.Parameters.Append(Parameters.Quantidade_hicfo)
        cmd.Parameters.Append(Parameters.QuantidadeVinculada_hicfo)
        cmd.Parameters.Append(Parameters.QuantidadeEmPedido_hicfo)
        cmd.Parameters.Append(Parameters.QuantidadeCompras_hicfo)
        cmd.Parameters.Append(Parameters.QuantidadeEmContrato_hicfo)
        cmd.Parameters.Append(Parameters.Motivo_hicfo)
        cmd.Parameters.Append(Parameters.Usuario_hicfo)
        cmd.Parameters.Append(Parameters.Data_hicfo)
        cmd.Parameters.Append(Parameters.NumeroControle_hicfo)
        cmd.Parameters.Append(Parameters.CodUnOrcada_hicfo)
        cmd.Parameters.Append(Parameters.Num_hicfo)
    End Sub
#End Region

#Region "Fields"
    ''' <summary>
    ''' Num_hicfo is the only primary-key column and also the identity column. This matches the
    ''' single-parameter delete command and the output parameter used on insert.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_hicfo"}
    End Function


    Protected Overrides Function GetIdentityField() As String
        Return "Num_hicfo"
    End Function

#End Region

#Region "Proxy"
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
    ''' Index 2 with 5 rows makes two MoveNext calls and lands on the third row. A zero or negative
    ''' Index leaves the cursor on the first row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' An index at or beyond the row count steps RowCount - 1 times from the first row and
        ' ends on the last row. For example, with 3 rows and Index 5 it makes 2 moves.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()

            ' When RowCount is 0 or 1, the upper bound is below 0 and the loop does not run, so
            ' the cursor stays where Rewind put it.
            For loop0 As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

        ElseIf Index <= 0 Then

            MyBase.Rewind()

        Else

            MyBase.Rewind()

            ' The loop runs Index times, from 0 to Index - 1. This branch is reached only when 0 <
            ' Index < RowCount, so it never steps past the last row.
            For loop0 As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End If

    End Sub

    Private _joins As JoinsProxy

    ''' <summary>
    ''' Creates the joins proxy on first read and hands it to Query.SetJoins at that moment only.
    ''' Later reads return the same proxy, so joins added to it stay attached to this entity's
    ''' query.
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

#End Region

End Class
