' Maps the rows of GestaoFinImobParcelaCriadaEmAberto onto typed properties of a SqlClientEntity,
' and uses the identity column ID_gfea as the only key. Reads go through LoadFromSql with SQL text
' built here. Inserts, updates and deletes are ADO commands whose parameters come from the
' Parameters factory, which CreateParameters appends in a fixed order with the key last. The
' Where, Aggregate and Joins properties create their helper objects on first use, and those
' helpers register conditions on the entity's Query as their properties are read. The info-based
' methods at the end validate a GestaoFinImobParcelaCriadaEmAbertoInfo and pass it to the base
' Insert, Alter or Delete; AddNew copies an info into the loaded rows, and Delete also drops the
' matching loaded row.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' Fourteen columns are spelled in five places: the literal in each accessor, ColumnNames, the COM
''' names class, MyFields and Parameters. These spellings have to stay identical. GetInsertCommand
''' builds SQL column names by stripping '@' from parameter names, and IsColumnNull and
''' SetColumnNull receive the bare literal.
''' </summary>
Public MustInherit Class _GestaoFinImobParcelaCriadaEmAberto
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot, together with
    ''' the column name, to GetField to get the field it reads or writes.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' QuerySource is the object name that LoadAll, LoadByPrimaryKey, the INSERT and DELETE
        ' texts, and every where parameter registered by TearOffWhereParameter use. Changing it
        ' here retargets all of those at once.
        Me.QuerySource = "GestaoFinImobParcelaCriadaEmAberto"
    End Sub

    ''' <summary>
    ''' This override only forwards to the base. AddNew(info) further down calls MyBase.AddNew
    ''' directly, so code placed in this method would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' Reads every row of QuerySource with no filter and no parameters. Here the name is
        ' concatenated without the square brackets that LoadByPrimaryKey, INSERT and DELETE put
        ' around it.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns the Boolean from LoadFromSql. The command text is the parameter declarations
    ''' produced by CriaDeclaracaoParametros, followed by the SELECT. The key value travels in the
    ''' ListDictionary, keyed by a freshly created Parameters.ID_gfea object.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal ID_gfea As Long) As Boolean
        Dim parametros As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""

        parametros.Add(Parameters.ID_gfea, ID_gfea)

        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point wherePrimaryKey is still empty, so this line adds only "SELECT * FROM
        ' [QuerySource] WHERE ". The predicate from GetWherePrimaryKey is assigned on the next
        ' line and appended in the LoadFromSql call. The final order is declarations, then SELECT,
        ' then key predicate.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local inside an instance function keeps one value per object. Each entity therefore
    ''' builds its own COM-visible names object on the first call and returns that same object on
    ''' every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As GestaoFinImobParcelaCriadaEmAbertoColumnNames
        Static tx As GestaoFinImobParcelaCriadaEmAbertoColumnNames
        If tx Is Nothing Then
            tx = New GestaoFinImobParcelaCriadaEmAbertoColumnNames
        End If
        Return tx
    End Function

#Region "Properties"

    Public Overridable Property ID_gfea() As Long
        Get
            ' GetLong converts whatever GetField returns for this slot and name. When a NULL key
            ' has to be told apart from a real value, use s_ID_gfea instead, because it tests
            ' IsColumnNull before converting.
            Return MyBase.GetLong(MyBase.GetField(fields.ID_gfea, "ID_gfea"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.ID_gfea, "ID_gfea"), Value)
        End Set
    End Property

    Public Overridable Property IDParcelaCriada_gfea() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.IDParcelaCriada_gfea, "IDParcelaCriada_gfea"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.IDParcelaCriada_gfea, "IDParcelaCriada_gfea"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This property is a Short to match the SmallInt parameter declared for the column in
    ''' Parameters. By the language's rules, values outside -32768 to 32767 cannot be passed to this
    ''' setter.
    ''' </summary>
    Public Overridable Property Empresa_gfea() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_gfea, "Empresa_gfea"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_gfea, "Empresa_gfea"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Parameters declares Obra_gfea as VarChar of size 5 and TipoPar_gfea as VarChar of size 3.
    ''' ValidaDadosNotNull rejects an info whose value for either column is Nothing.
    ''' </summary>
    Public Overridable Property Obra_gfea() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_gfea, "Obra_gfea"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_gfea, "Obra_gfea"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumVen_gfea, NumParc_gfea and NumParcGer_gfea are Integer here and have Int parameters.
    ''' IDParcelaCriada_gfea and ID_gfea are Long with BigInt parameters.
    ''' </summary>
    Public Overridable Property NumVen_gfea() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_gfea, "NumVen_gfea"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVen_gfea, "NumVen_gfea"), Value)
        End Set
    End Property

    Public Overridable Property TipoPar_gfea() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoPar_gfea, "TipoPar_gfea"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoPar_gfea, "TipoPar_gfea"), Value)
        End Set
    End Property

    Public Overridable Property NumParc_gfea() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_gfea, "NumParc_gfea"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_gfea, "NumParc_gfea"), Value)
        End Set
    End Property

    Public Overridable Property NumParcGer_gfea() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_gfea, "NumParcGer_gfea"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_gfea, "NumParcGer_gfea"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The four Valor columns are Double. Their parameters are built with
    ''' UAUADODB.DataTypeEnum.adDouble and the second CriaADODBAParameter overload, not with a
    ''' SqlDbType and a size.
    ''' </summary>
    Public Overridable Property ValorReajustado_gfea() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorReajustado_gfea, "ValorReajustado_gfea"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorReajustado_gfea, "ValorReajustado_gfea"), Value)
        End Set
    End Property

    Public Overridable Property ValorPrincipal_gfea() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorPrincipal_gfea, "ValorPrincipal_gfea"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorPrincipal_gfea, "ValorPrincipal_gfea"), Value)
        End Set
    End Property

    Public Overridable Property ValorJuros_gfea() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorJuros_gfea, "ValorJuros_gfea"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorJuros_gfea, "ValorJuros_gfea"), Value)
        End Set
    End Property

    Public Overridable Property ValorCorrecao_gfea() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorCorrecao_gfea, "ValorCorrecao_gfea"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorCorrecao_gfea, "ValorCorrecao_gfea"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCalculo_gfea and Vencimento_gfea are the two date columns. ValidaDadosNotNull inspects
    ''' both of them before AddNew, Insert and Alter proceed.
    ''' </summary>
    Public Overridable Property DataCalculo_gfea() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCalculo_gfea, "DataCalculo_gfea"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCalculo_gfea, "DataCalculo_gfea"), Value)
        End Set
    End Property

    Public Overridable Property Vencimento_gfea() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Vencimento_gfea, "Vencimento_gfea"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Vencimento_gfea, "Vencimento_gfea"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Every s_ property follows the same pattern. The getter returns '' for a NULL column and
    ''' otherwise the base's text form of the value. The setter maps '' to SetColumnNull and
    ''' otherwise converts the text with the matching Set...AsString helper, then assigns it through
    ''' the typed property. Example: setting s_ID_gfea to '' stores NULL and reads back as '';
    ''' setting it to '15' goes through SetLongAsString into ID_gfea.
    ''' </summary>
    Public Overridable Property s_ID_gfea() As String
        Get
            If MyBase.IsColumnNull("ID_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.ID_gfea, "ID_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats a Nothing string as equal to String.Empty, so assigning
            ' Nothing to any s_ property also makes the column NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull("ID_gfea")
            Else
                Me.ID_gfea = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IDParcelaCriada_gfea() As String
        Get
            If MyBase.IsColumnNull("IDParcelaCriada_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.IDParcelaCriada_gfea, "IDParcelaCriada_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IDParcelaCriada_gfea")
            Else
                Me.IDParcelaCriada_gfea = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_gfea() As String
        Get
            If MyBase.IsColumnNull("Empresa_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_gfea, "Empresa_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_gfea")
            Else
                Me.Empresa_gfea = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this string column, '' is written as NULL and NULL is read back as ''. The s_ form
    ''' therefore cannot distinguish a NULL Obra_gfea from an empty one; the same holds for
    ''' s_TipoPar_gfea.
    ''' </summary>
    Public Overridable Property s_Obra_gfea() As String
        Get
            If MyBase.IsColumnNull("Obra_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_gfea, "Obra_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_gfea")
            Else
                Me.Obra_gfea = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVen_gfea() As String
        Get
            If MyBase.IsColumnNull("NumVen_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_gfea, "NumVen_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVen_gfea")
            Else
                Me.NumVen_gfea = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoPar_gfea() As String
        Get
            If MyBase.IsColumnNull("TipoPar_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_gfea, "TipoPar_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoPar_gfea")
            Else
                Me.TipoPar_gfea = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_gfea() As String
        Get
            If MyBase.IsColumnNull("NumParc_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_gfea, "NumParc_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumParc_gfea")
            Else
                Me.NumParc_gfea = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcGer_gfea() As String
        Get
            If MyBase.IsColumnNull("NumParcGer_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_gfea, "NumParcGer_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumParcGer_gfea")
            Else
                Me.NumParcGer_gfea = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorReajustado_gfea() As String
        Get
            If MyBase.IsColumnNull("ValorReajustado_gfea") Then
                Return String.Empty
            Else
                ' The '' result comes only from the IsColumnNull branch. A stored zero goes
                ' through GetDoubleAsString, so zero and NULL stay distinguishable through this
                ' string form.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorReajustado_gfea, "ValorReajustado_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorReajustado_gfea")
            Else
                Me.ValorReajustado_gfea = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorPrincipal_gfea() As String
        Get
            If MyBase.IsColumnNull("ValorPrincipal_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorPrincipal_gfea, "ValorPrincipal_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorPrincipal_gfea")
            Else
                Me.ValorPrincipal_gfea = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorJuros_gfea() As String
        Get
            If MyBase.IsColumnNull("ValorJuros_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorJuros_gfea, "ValorJuros_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorJuros_gfea")
            Else
                Me.ValorJuros_gfea = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorCorrecao_gfea() As String
        Get
            If MyBase.IsColumnNull("ValorCorrecao_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorCorrecao_gfea, "ValorCorrecao_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorCorrecao_gfea")
            Else
                Me.ValorCorrecao_gfea = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCalculo_gfea() As String
        Get
            If MyBase.IsColumnNull("DataCalculo_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCalculo_gfea, "DataCalculo_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            ' DateTime is a value type, so the typed DataCalculo_gfea setter always receives some
            ' date. The '' branch here, which calls SetColumnNull, is how a NULL date gets written
            ' through these properties.
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCalculo_gfea")
            Else
                Me.DataCalculo_gfea = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Vencimento_gfea() As String
        Get
            If MyBase.IsColumnNull("Vencimento_gfea") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Vencimento_gfea, "Vencimento_gfea"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Vencimento_gfea")
            Else
                Me.Vencimento_gfea = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause "
    ''' <summary>
    ''' Builds equality conditions on this entity's columns. The conditions are added to the owning
    ''' entity's Query, and the clause itself keeps only a per-column cache of what it registered.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each property read creates a new WhereParameter and registers it right away. Reading the
        ''' same property twice therefore adds two conditions on that column, which lets a caller
        ''' constrain one column more than once. The cached properties on WhereClause add only one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property ID_gfea() As WhereParameter
                Get

                    ' The condition starts with Operand.Equal. The object passed to
                    ' AddWhereParemeter is the same one returned, so the caller sets its value and
                    ' operand after it has been added. QuerySource is passed along with it.
                    Dim where As WhereParameter = New WhereParameter("ID_gfea", Parameters.ID_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property IDParcelaCriada_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("IDParcelaCriada_gfea", Parameters.IDParcelaCriada_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Empresa_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("Empresa_gfea", Parameters.Empresa_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Obra_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("Obra_gfea", Parameters.Obra_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property NumVen_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("NumVen_gfea", Parameters.NumVen_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property TipoPar_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("TipoPar_gfea", Parameters.TipoPar_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property NumParc_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("NumParc_gfea", Parameters.NumParc_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property NumParcGer_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("NumParcGer_gfea", Parameters.NumParcGer_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property ValorReajustado_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("ValorReajustado_gfea", Parameters.ValorReajustado_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property ValorPrincipal_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("ValorPrincipal_gfea", Parameters.ValorPrincipal_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property ValorJuros_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("ValorJuros_gfea", Parameters.ValorJuros_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property ValorCorrecao_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("ValorCorrecao_gfea", Parameters.ValorCorrecao_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property DataCalculo_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("DataCalculo_gfea", Parameters.DataCalculo_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property


            Public ReadOnly Property Vencimento_gfea() As WhereParameter
                Get

                    Dim where As WhereParameter = New WhereParameter("Vencimento_gfea", Parameters.Vencimento_gfea, WhereParameter.Operand.Equal)

                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where

                End Get

            End Property

            Private _clause as WhereClause
        End Class
#End Region	'TearOffWhereParameter

        ''' <summary>
        ''' The first read registers a condition through tearOff and caches it. Later reads return
        ''' the cached object and register nothing. Because VB names are case-insensitive, tearOff
        ''' here resolves to the TearOff property, not the _tearOff field, so the helper is created
        ''' on demand.
        ''' </summary>
        Public ReadOnly Property [ID_gfea]() As WhereParameter 
            Get
                If _ID_gfea_W Is Nothing Then
                    _ID_gfea_W = tearOff.[ID_gfea]
                End If
                Return _ID_gfea_W
            End Get
        End Property

        Public ReadOnly Property [IDParcelaCriada_gfea]() As WhereParameter 
            Get
                If _IDParcelaCriada_gfea_W Is Nothing Then
                    _IDParcelaCriada_gfea_W = tearOff.[IDParcelaCriada_gfea]
                End If
                Return _IDParcelaCriada_gfea_W
            End Get
        End Property

        Public ReadOnly Property [Empresa_gfea]() As WhereParameter 
            Get
                If _Empresa_gfea_W Is Nothing Then
                    _Empresa_gfea_W = tearOff.[Empresa_gfea]
                End If
                Return _Empresa_gfea_W
            End Get
        End Property

        Public ReadOnly Property [Obra_gfea]() As WhereParameter 
            Get
                If _Obra_gfea_W Is Nothing Then
                    _Obra_gfea_W = tearOff.[Obra_gfea]
                End If
                Return _Obra_gfea_W
            End Get
        End Property

        Public ReadOnly Property [NumVen_gfea]() As WhereParameter 
            Get
                If _NumVen_gfea_W Is Nothing Then
                    _NumVen_gfea_W = tearOff.[NumVen_gfea]
                End If
                Return _NumVen_gfea_W
            End Get
        End Property

        Public ReadOnly Property [TipoPar_gfea]() As WhereParameter 
            Get
                If _TipoPar_gfea_W Is Nothing Then
                    _TipoPar_gfea_W = tearOff.[TipoPar_gfea]
                End If
                Return _TipoPar_gfea_W
            End Get
        End Property

        Public ReadOnly Property [NumParc_gfea]() As WhereParameter 
            Get
                If _NumParc_gfea_W Is Nothing Then
                    _NumParc_gfea_W = tearOff.[NumParc_gfea]
                End If
                Return _NumParc_gfea_W
            End Get
        End Property

        Public ReadOnly Property [NumParcGer_gfea]() As WhereParameter 
            Get
                If _NumParcGer_gfea_W Is Nothing Then
                    _NumParcGer_gfea_W = tearOff.[NumParcGer_gfea]
                End If
                Return _NumParcGer_gfea_W
            End Get
        End Property

        Public ReadOnly Property [ValorReajustado_gfea]() As WhereParameter 
            Get
                If _ValorReajustado_gfea_W Is Nothing Then
                    _ValorReajustado_gfea_W = tearOff.[ValorReajustado_gfea]
                End If
                Return _ValorReajustado_gfea_W
            End Get
        End Property

        Public ReadOnly Property [ValorPrincipal_gfea]() As WhereParameter 
            Get
                If _ValorPrincipal_gfea_W Is Nothing Then
                    _ValorPrincipal_gfea_W = tearOff.[ValorPrincipal_gfea]
                End If
                Return _ValorPrincipal_gfea_W
            End Get
        End Property

        Public ReadOnly Property [ValorJuros_gfea]() As WhereParameter 
            Get
                If _ValorJuros_gfea_W Is Nothing Then
                    _ValorJuros_gfea_W = tearOff.[ValorJuros_gfea]
                End If
                Return _ValorJuros_gfea_W
            End Get
        End Property

        Public ReadOnly Property [ValorCorrecao_gfea]() As WhereParameter 
            Get
                If _ValorCorrecao_gfea_W Is Nothing Then
                    _ValorCorrecao_gfea_W = tearOff.[ValorCorrecao_gfea]
                End If
                Return _ValorCorrecao_gfea_W
            End Get
        End Property

        Public ReadOnly Property [DataCalculo_gfea]() As WhereParameter 
            Get
                If _DataCalculo_gfea_W Is Nothing Then
                    _DataCalculo_gfea_W = tearOff.[DataCalculo_gfea]
                End If
                Return _DataCalculo_gfea_W
            End Get
        End Property

        Public ReadOnly Property [Vencimento_gfea]() As WhereParameter 
            Get
                If _Vencimento_gfea_W Is Nothing Then
                    _Vencimento_gfea_W = tearOff.[Vencimento_gfea]
                End If
                Return _Vencimento_gfea_W
            End Get
        End Property

	
        ''' <summary>
        ''' One cache slot per column, each holding the condition most recently registered through
        ''' the matching cached property. Only WhereClauseReset sets these back to Nothing.
        ''' </summary>
        Private _ID_gfea_W As WhereParameter = Nothing
        Private _IDParcelaCriada_gfea_W As WhereParameter = Nothing
        Private _Empresa_gfea_W As WhereParameter = Nothing
        Private _Obra_gfea_W As WhereParameter = Nothing
        Private _NumVen_gfea_W As WhereParameter = Nothing
        Private _TipoPar_gfea_W As WhereParameter = Nothing
        Private _NumParc_gfea_W As WhereParameter = Nothing
        Private _NumParcGer_gfea_W As WhereParameter = Nothing
        Private _ValorReajustado_gfea_W As WhereParameter = Nothing
        Private _ValorPrincipal_gfea_W As WhereParameter = Nothing
        Private _ValorJuros_gfea_W As WhereParameter = Nothing
        Private _ValorCorrecao_gfea_W As WhereParameter = Nothing
        Private _DataCalculo_gfea_W As WhereParameter = Nothing
        Private _Vencimento_gfea_W As WhereParameter = Nothing

		''' <summary>
		''' The caches and the query have to be cleared together. If the query were flushed while a
		''' slot stayed filled, the next read of that property would return the old object without
		''' adding it to the query again, and the condition would silently disappear.
		''' </summary>
		Public Sub WhereClauseReset()
		
				_ID_gfea_W = Nothing
				_IDParcelaCriada_gfea_W = Nothing
				_Empresa_gfea_W = Nothing
				_Obra_gfea_W = Nothing
				_NumVen_gfea_W = Nothing
				_TipoPar_gfea_W = Nothing
				_NumParc_gfea_W = Nothing
				_NumParcGer_gfea_W = Nothing
				_ValorReajustado_gfea_W = Nothing
				_ValorPrincipal_gfea_W = Nothing
				_ValorJuros_gfea_W = Nothing
				_ValorCorrecao_gfea_W = Nothing
				_DataCalculo_gfea_W = Nothing
				_Vencimento_gfea_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
        ''' <summary>
        ''' The entity whose Query receives every condition. TearOffWhereParameter reaches it
        ''' through _clause._entity, which works because nested classes may read the outer class's
        ''' private members.
        ''' </summary>
        Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
        Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Creates at most one TearOffWhereParameter per WhereClause and hands it a reference to
		''' this clause, so its registrations reach the same entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
		   Get
		   		If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				
				Return _tearOff
			End Get
		End Property

    End Class

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Each entity creates its WhereClause once and keeps it, so the cached conditions live as long
    ''' as the entity or until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If

            Return _whereClause
        End Get

    End Property
#End Region


#Region "Aggregate Clause"
    ''' <summary>
    ''' Same structure as WhereClause, but for aggregate parameters. AddAggregateParameter receives
    ''' only the parameter, with no QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
		   Get
		   		If _tearOff Is Nothing Then
		   			_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each read builds a new AggregateParameter from the ColumnNames constant and a fresh
		''' Parameters object, then registers it. Reading a property twice registers two aggregates
		''' on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property [ID_gfea]() As AggregateParameter
				Get
					' The local is named where, but it holds an aggregate parameter. The column is
					' identified by ColumnNames.ID_gfea, the bare name without '@'.
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[ID_gfea], Parameters.[ID_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [IDParcelaCriada_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[IDParcelaCriada_gfea], Parameters.[IDParcelaCriada_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Empresa_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[Empresa_gfea], Parameters.[Empresa_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Obra_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[Obra_gfea], Parameters.[Obra_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [NumVen_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[NumVen_gfea], Parameters.[NumVen_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [TipoPar_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[TipoPar_gfea], Parameters.[TipoPar_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [NumParc_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[NumParc_gfea], Parameters.[NumParc_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [NumParcGer_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[NumParcGer_gfea], Parameters.[NumParcGer_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ValorReajustado_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[ValorReajustado_gfea], Parameters.[ValorReajustado_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ValorPrincipal_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[ValorPrincipal_gfea], Parameters.[ValorPrincipal_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ValorJuros_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[ValorJuros_gfea], Parameters.[ValorJuros_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ValorCorrecao_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[ValorCorrecao_gfea], Parameters.[ValorCorrecao_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCalculo_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[DataCalculo_gfea], Parameters.[DataCalculo_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Vencimento_gfea]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter([ColumnNames].[Vencimento_gfea], Parameters.[Vencimento_gfea])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Registers once through TearOff and then returns the cached aggregate on later reads.
		''' AggregateClauseReset empties the cache.
		''' </summary>
		Public ReadOnly Property [ID_gfea]() As AggregateParameter 
			Get
				If _ID_gfea_W Is Nothing Then
					_ID_gfea_W = TearOff.[ID_gfea]
				End If
				Return _ID_gfea_W
			End Get
		End Property

		Public ReadOnly Property [IDParcelaCriada_gfea]() As AggregateParameter 
			Get
				If _IDParcelaCriada_gfea_W Is Nothing Then
					_IDParcelaCriada_gfea_W = TearOff.[IDParcelaCriada_gfea]
				End If
				Return _IDParcelaCriada_gfea_W
			End Get
		End Property

		Public ReadOnly Property [Empresa_gfea]() As AggregateParameter 
			Get
				If _Empresa_gfea_W Is Nothing Then
					_Empresa_gfea_W = TearOff.[Empresa_gfea]
				End If
				Return _Empresa_gfea_W
			End Get
		End Property

		Public ReadOnly Property [Obra_gfea]() As AggregateParameter 
			Get
				If _Obra_gfea_W Is Nothing Then
					_Obra_gfea_W = TearOff.[Obra_gfea]
				End If
				Return _Obra_gfea_W
			End Get
		End Property

		Public ReadOnly Property [NumVen_gfea]() As AggregateParameter 
			Get
				If _NumVen_gfea_W Is Nothing Then
					_NumVen_gfea_W = TearOff.[NumVen_gfea]
				End If
				Return _NumVen_gfea_W
			End Get
		End Property

		Public ReadOnly Property [TipoPar_gfea]() As AggregateParameter 
			Get
				If _TipoPar_gfea_W Is Nothing Then
					_TipoPar_gfea_W = TearOff.[TipoPar_gfea]
				End If
				Return _TipoPar_gfea_W
			End Get
		End Property

		Public ReadOnly Property [NumParc_gfea]() As AggregateParameter 
			Get
				If _NumParc_gfea_W Is Nothing Then
					_NumParc_gfea_W = TearOff.[NumParc_gfea]
				End If
				Return _NumParc_gfea_W
			End Get
		End Property

		Public ReadOnly Property [NumParcGer_gfea]() As AggregateParameter 
			Get
				If _NumParcGer_gfea_W Is Nothing Then
					_NumParcGer_gfea_W = TearOff.[NumParcGer_gfea]
				End If
				Return _NumParcGer_gfea_W
			End Get
		End Property

		Public ReadOnly Property [ValorReajustado_gfea]() As AggregateParameter 
			Get
				If _ValorReajustado_gfea_W Is Nothing Then
					_ValorReajustado_gfea_W = TearOff.[ValorReajustado_gfea]
				End If
				Return _ValorReajustado_gfea_W
			End Get
		End Property

		Public ReadOnly Property [ValorPrincipal_gfea]() As AggregateParameter 
			Get
				If _ValorPrincipal_gfea_W Is Nothing Then
					_ValorPrincipal_gfea_W = TearOff.[ValorPrincipal_gfea]
				End If
				Return _ValorPrincipal_gfea_W
			End Get
		End Property

		Public ReadOnly Property [ValorJuros_gfea]() As AggregateParameter 
			Get
				If _ValorJuros_gfea_W Is Nothing Then
					_ValorJuros_gfea_W = TearOff.[ValorJuros_gfea]
				End If
				Return _ValorJuros_gfea_W
			End Get
		End Property

		Public ReadOnly Property [ValorCorrecao_gfea]() As AggregateParameter 
			Get
				If _ValorCorrecao_gfea_W Is Nothing Then
					_ValorCorrecao_gfea_W = TearOff.[ValorCorrecao_gfea]
				End If
				Return _ValorCorrecao_gfea_W
			End Get
		End Property

		Public ReadOnly Property [DataCalculo_gfea]() As AggregateParameter 
			Get
				If _DataCalculo_gfea_W Is Nothing Then
					_DataCalculo_gfea_W = TearOff.[DataCalculo_gfea]
				End If
				Return _DataCalculo_gfea_W
			End Get
		End Property

		Public ReadOnly Property [Vencimento_gfea]() As AggregateParameter 
			Get
				If _Vencimento_gfea_W Is Nothing Then
					_Vencimento_gfea_W = TearOff.[Vencimento_gfea]
				End If
				Return _Vencimento_gfea_W
			End Get
		End Property


		Private _ID_gfea_W As AggregateParameter = Nothing
		Private _IDParcelaCriada_gfea_W As AggregateParameter = Nothing
		Private _Empresa_gfea_W As AggregateParameter = Nothing
		Private _Obra_gfea_W As AggregateParameter = Nothing
		Private _NumVen_gfea_W As AggregateParameter = Nothing
		Private _TipoPar_gfea_W As AggregateParameter = Nothing
		Private _NumParc_gfea_W As AggregateParameter = Nothing
		Private _NumParcGer_gfea_W As AggregateParameter = Nothing
		Private _ValorReajustado_gfea_W As AggregateParameter = Nothing
		Private _ValorPrincipal_gfea_W As AggregateParameter = Nothing
		Private _ValorJuros_gfea_W As AggregateParameter = Nothing
		Private _ValorCorrecao_gfea_W As AggregateParameter = Nothing
		Private _DataCalculo_gfea_W As AggregateParameter = Nothing
		Private _Vencimento_gfea_W As AggregateParameter = Nothing
		
		''' <summary>
		''' As with WhereClauseReset, clearing the cache and calling FlushAggregateParameters go
		''' together. Otherwise a cached aggregate would be handed back without being added to the
		''' query again.
		''' </summary>
		Public Sub AggregateClauseReset()
		
				_ID_gfea_W = Nothing
				_IDParcelaCriada_gfea_W = Nothing
				_Empresa_gfea_W = Nothing
				_Obra_gfea_W = Nothing
				_NumVen_gfea_W = Nothing
				_TipoPar_gfea_W = Nothing
				_NumParc_gfea_W = Nothing
				_NumParcGer_gfea_W = Nothing
				_ValorReajustado_gfea_W = Nothing
				_ValorPrincipal_gfea_W = Nothing
				_ValorJuros_gfea_W = Nothing
				_ValorCorrecao_gfea_W = Nothing
				_DataCalculo_gfea_W = Nothing
				_Vencimento_gfea_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set by the constructor and used by the tear-off helper and by AggregateClauseReset to
		''' reach the entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
    End Class


    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first access and kept for the life of the entity. The AggregateClause is given
    ''' Me, so its aggregates go to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get

    End Property
#End Region

    ''' <summary>
    ''' Builds an INSERT that lists every column except the identity ID_gfea. The statement then
    ''' reads the new identity into an output parameter through SCOPE_IDENTITY(), which in SQL
    ''' Server returns the last identity produced in the same scope.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        Dim retornoSqlInsertFields As StringBuilder = New StringBuilder
        Dim retornosqlInsertValues As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends the 13 data parameters first and ID_gfea last. The order is
        ' required: ADO binds the '?' markers by position, so the 13 VALUES markers must line up
        ' with the first 13 parameters, and the final '?' must fall on ID_gfea.
        CreateParameters(cmd)

		'*** Percorrendo todas as colunas exceto o Identity
        Dim oParameter As UAUADODB.Parameter
        For Each oParameter In cmd.Parameters
            ' The comparison is by name because every read of Parameters.ID_gfea constructs a new
            ' parameter object, so comparing references would never match.
            If oParameter.Name <> Parameters.ID_gfea.Name Then
                retornoSqlInsertFields.Append("[")
                ' Removing '@' turns the parameter name into the column name. For example,
                ' @Obra_gfea becomes [Obra_gfea], which is why the parameter names and column
                ' names have to agree.
                retornoSqlInsertFields.Append(oParameter.Name.Replace("@", ""))
                retornoSqlInsertFields.Append("],")

                retornosqlInsertValues.Append("?,")
            End If
        Next

		'*** Adicionando o Parametro com o Valor Gerado pelo Banco
        Dim oIDParameter As UAUADODB.Parameter = New UAUADODB.ParameterClass
        ' The key parameter is looked up by the same name and switched to output so the
        ' statement's SELECT can fill it. Its value is the new row's identity once the command has
        ' run.
        cmd.Parameters(Parameters.ID_gfea.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' The trailing commas are removed with ToString(0, Length - 1). Both builders are never
        ' empty, because CreateParameters always adds 13 non-key parameters. The result looks
        ' like: INSERT INTO [GestaoFinImobParcelaCriadaEmAberto]
        ' ([IDParcelaCriada_gfea],...,[Vencimento_gfea]) VALUES (?,...,?) SELECT ? =
        ' SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            retornoSqlInsertFields.ToString(0, retornoSqlInsertFields.Length - 1), _
            retornosqlInsertValues.ToString(0, retornosqlInsertValues.Length - 1), _
            "?")


        Return cmd

    End Function


    ''' <summary>
    ''' Hands GetSQLUpdate the same 14-parameter collection, in CreateParameters order with the key
    ''' last, and uses the text it returns as the command.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlDelete As StringBuilder = New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, so the parameter declarations produced from cmd
        ' below describe just @ID_gfea.
        cmd.Parameters.Append(Parameters.ID_gfea)

        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' The DELETE is appended after the declaration text from CriaDeclaracaoParametros. The
            ' WHERE predicate comes from GetWherePrimaryKey, which is the same source
            ' LoadByPrimaryKey uses.
            .CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & _
                                    GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' The single place that fixes parameter order for insert and update: 13 data columns in
    ''' declaration order, then ID_gfea. Reordering these calls changes which value binds to which
    ''' '?' in the insert.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.IDParcelaCriada_gfea)
        cmd.Parameters.Append(Parameters.Empresa_gfea)
        cmd.Parameters.Append(Parameters.Obra_gfea)
        cmd.Parameters.Append(Parameters.NumVen_gfea)
        cmd.Parameters.Append(Parameters.TipoPar_gfea)
        cmd.Parameters.Append(Parameters.NumParc_gfea)
        cmd.Parameters.Append(Parameters.NumParcGer_gfea)
        cmd.Parameters.Append(Parameters.ValorReajustado_gfea)
        cmd.Parameters.Append(Parameters.ValorPrincipal_gfea)
        cmd.Parameters.Append(Parameters.ValorJuros_gfea)
        cmd.Parameters.Append(Parameters.ValorCorrecao_gfea)
        cmd.Parameters.Append(Parameters.DataCalculo_gfea)
        cmd.Parameters.Append(Parameters.Vencimento_gfea)
        cmd.Parameters.Append(Parameters.ID_gfea)

    End Sub

#Region "GestaoFinImobParcelaCriadaEmAbertoColumnNames Class (Comvisible)"
    ''' <summary>
    ''' Marked as a COM class so COM clients can reach column names as read-only properties. Each
    ''' property returns the same literal as the matching ColumnNames constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class GestaoFinImobParcelaCriadaEmAbertoColumnNames

        Public ReadOnly Property ID_gfea() As String
            Get
                Return "ID_gfea"
            End Get
        End Property

        Public ReadOnly Property IDParcelaCriada_gfea() As String
            Get
                Return "IDParcelaCriada_gfea"
            End Get
        End Property

        Public ReadOnly Property Empresa_gfea() As String
            Get
                Return "Empresa_gfea"
            End Get
        End Property

        Public ReadOnly Property Obra_gfea() As String
            Get
                Return "Obra_gfea"
            End Get
        End Property

        Public ReadOnly Property NumVen_gfea() As String
            Get
                Return "NumVen_gfea"
            End Get
        End Property

        Public ReadOnly Property TipoPar_gfea() As String
            Get
                Return "TipoPar_gfea"
            End Get
        End Property

        Public ReadOnly Property NumParc_gfea() As String
            Get
                Return "NumParc_gfea"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_gfea() As String
            Get
                Return "NumParcGer_gfea"
            End Get
        End Property

        Public ReadOnly Property ValorReajustado_gfea() As String
            Get
                Return "ValorReajustado_gfea"
            End Get
        End Property

        Public ReadOnly Property ValorPrincipal_gfea() As String
            Get
                Return "ValorPrincipal_gfea"
            End Get
        End Property

        Public ReadOnly Property ValorJuros_gfea() As String
            Get
                Return "ValorJuros_gfea"
            End Get
        End Property

        Public ReadOnly Property ValorCorrecao_gfea() As String
            Get
                Return "ValorCorrecao_gfea"
            End Get
        End Property

        Public ReadOnly Property DataCalculo_gfea() As String
            Get
                Return "DataCalculo_gfea"
            End Get
        End Property

        Public ReadOnly Property Vencimento_gfea() As String
            Get
                Return "Vencimento_gfea"
            End Get
        End Property

	End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each Shared property calls CriaADODBAParameter on every read, so each caller gets its own
    ''' parameter object. Appending Parameters.X to two commands never shares a parameter between
    ''' them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters 

        Public Shared ReadOnly Property ID_gfea As UAUADODB.Parameter
            Get
                ' The names carry an '@' prefix, which GetInsertCommand and AddJoinCondition strip
                ' to obtain the column name. The fixed-width types are passed with size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ID_gfea", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IDParcelaCriada_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IDParcelaCriada_gfea", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_gfea", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_gfea", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVen_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVen_gfea", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPar_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPar_gfea", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_gfea", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGer_gfea", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorReajustado_gfea As UAUADODB.Parameter
            Get
                ' The Valor columns use the DataTypeEnum overload, with the extra arguments 18 and
                ' 6 passed straight through to CriaADODBAParameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorReajustado_gfea", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorPrincipal_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorPrincipal_gfea", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorJuros_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorJuros_gfea", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorCorrecao_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorCorrecao_gfea", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataCalculo_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCalculo_gfea", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Vencimento_gfea As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Vencimento_gfea", SqlDbType.DateTime, 0)
            End Get
        End Property

	End class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time constants for the bare column names. TearOffAggregateParameter uses them when
    ''' building aggregate parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class ColumnNames
		
		Public Const ID_gfea As String = "ID_gfea"
		Public Const IDParcelaCriada_gfea As String = "IDParcelaCriada_gfea"
		Public Const Empresa_gfea As String = "Empresa_gfea"
		Public Const Obra_gfea As String = "Obra_gfea"
		Public Const NumVen_gfea As String = "NumVen_gfea"
		Public Const TipoPar_gfea As String = "TipoPar_gfea"
		Public Const NumParc_gfea As String = "NumParc_gfea"
		Public Const NumParcGer_gfea As String = "NumParcGer_gfea"
		Public Const ValorReajustado_gfea As String = "ValorReajustado_gfea"
		Public Const ValorPrincipal_gfea As String = "ValorPrincipal_gfea"
		Public Const ValorJuros_gfea As String = "ValorJuros_gfea"
		Public Const ValorCorrecao_gfea As String = "ValorCorrecao_gfea"
		Public Const DataCalculo_gfea As String = "DataCalculo_gfea"
		Public Const Vencimento_gfea As String = "Vencimento_gfea"

	End class
#End Region	

#Region "MyFields"
    ''' <summary>
    ''' Plain holders for the Field objects, one per column. The typed properties pass each holder
    ''' to GetField along with the column name.
    ''' </summary>
    Private Class MyFields

        Private _ID_gfea As UAUADODB.Field
        Private _IDParcelaCriada_gfea As UAUADODB.Field
        Private _Empresa_gfea As UAUADODB.Field
        Private _Obra_gfea As UAUADODB.Field
        Private _NumVen_gfea As UAUADODB.Field
        Private _TipoPar_gfea As UAUADODB.Field
        Private _NumParc_gfea As UAUADODB.Field
        Private _NumParcGer_gfea As UAUADODB.Field
        Private _ValorReajustado_gfea As UAUADODB.Field
        Private _ValorPrincipal_gfea As UAUADODB.Field
        Private _ValorJuros_gfea As UAUADODB.Field
        Private _ValorCorrecao_gfea As UAUADODB.Field
        Private _DataCalculo_gfea As UAUADODB.Field
        Private _Vencimento_gfea As UAUADODB.Field

        Public Property ID_gfea() As UAUADODB.Field
            Get
                Return _ID_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ID_gfea = Value
            End Set
        End Property

        Public Property IDParcelaCriada_gfea() As UAUADODB.Field
            Get
                Return _IDParcelaCriada_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IDParcelaCriada_gfea = Value
            End Set
        End Property

        Public Property Empresa_gfea() As UAUADODB.Field
            Get
                Return _Empresa_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_gfea = Value
            End Set
        End Property

        Public Property Obra_gfea() As UAUADODB.Field
            Get
                Return _Obra_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_gfea = Value
            End Set
        End Property

        Public Property NumVen_gfea() As UAUADODB.Field
            Get
                Return _NumVen_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumVen_gfea = Value
            End Set
        End Property

        Public Property TipoPar_gfea() As UAUADODB.Field
            Get
                Return _TipoPar_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoPar_gfea = Value
            End Set
        End Property

        Public Property NumParc_gfea() As UAUADODB.Field
            Get
                Return _NumParc_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumParc_gfea = Value
            End Set
        End Property

        Public Property NumParcGer_gfea() As UAUADODB.Field
            Get
                Return _NumParcGer_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumParcGer_gfea = Value
            End Set
        End Property

        Public Property ValorReajustado_gfea() As UAUADODB.Field
            Get
                Return _ValorReajustado_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorReajustado_gfea = Value
            End Set
        End Property

        Public Property ValorPrincipal_gfea() As UAUADODB.Field
            Get
                Return _ValorPrincipal_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorPrincipal_gfea = Value
            End Set
        End Property

        Public Property ValorJuros_gfea() As UAUADODB.Field
            Get
                Return _ValorJuros_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorJuros_gfea = Value
            End Set
        End Property

        Public Property ValorCorrecao_gfea() As UAUADODB.Field
            Get
                Return _ValorCorrecao_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorCorrecao_gfea = Value
            End Set
        End Property

        Public Property DataCalculo_gfea() As UAUADODB.Field
            Get
                Return _DataCalculo_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCalculo_gfea = Value
            End Set
        End Property

        Public Property Vencimento_gfea() As UAUADODB.Field
            Get
                Return _Vencimento_gfea
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Vencimento_gfea = Value
            End Set
        End Property

    End Class
#End Region

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' ID_gfea alone identifies a row. GetIdentityField also reports it as the identity, so
        ' GetInsertCommand leaves it out of the column list and reads it back as output.
        Return New String() {"ID_gfea"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "ID_gfea"

    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. Index 0 or
    ''' below lands on the first row. For example, Index 2 of 5 rows lands on the third row, which
    ''' is zero-based. Index equal to or above RowCount steps RowCount - 1 times, to the last row,
    ''' e.g. Index 7 with 5 rows.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' With an empty set, every Index of 0 or more takes this branch, and the loop from 0 to -2
        ' runs no times, so only Rewind happens. A negative Index takes the next branch instead.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf Index <= 0 Then
            Me.Rewind()

        Else
            Me.Rewind()

            For i = 0 To Index - 1
                Me.MoveNext()
            Next

        End If

    End Sub

#Region "JoinParameter "

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created on first access and handed to Query.SetJoins only at that moment. Later
    ''' reads return the same proxy, which has already been registered.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get

    End Property

#Region "JoinClause Class"
    ''' <summary>
    ''' Wraps one JoinParameter and gives per-column access to its join conditions. The conditions
    ''' live in the JoinParameter's JoinConditions dictionary, keyed by column name; this class only
    ''' caches references to them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Private _ID_gfea_J As JoinCondition = Nothing
        Private _IDParcelaCriada_gfea_J As JoinCondition = Nothing
        Private _Empresa_gfea_J As JoinCondition = Nothing
        Private _Obra_gfea_J As JoinCondition = Nothing
        Private _NumVen_gfea_J As JoinCondition = Nothing
        Private _TipoPar_gfea_J As JoinCondition = Nothing
        Private _NumParc_gfea_J As JoinCondition = Nothing
        Private _NumParcGer_gfea_J As JoinCondition = Nothing
        Private _ValorReajustado_gfea_J As JoinCondition = Nothing
        Private _ValorPrincipal_gfea_J As JoinCondition = Nothing
        Private _ValorJuros_gfea_J As JoinCondition = Nothing
        Private _ValorCorrecao_gfea_J As JoinCondition = Nothing
        Private _DataCalculo_gfea_J As JoinCondition = Nothing
        Private _Vencimento_gfea_J As JoinCondition = Nothing

        ''' <summary>
        ''' Only JoinsProxy.Item is shown creating a JoinClause, and it passes the JoinParameter
        ''' stored under the requested alias.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause and bound to the same JoinParameter, so lookups through it
        ''' see the conditions already in that parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get

        End Property


        ''' <summary>
        ''' Forwards the column name, unchanged, to the JoinParameter's list of result columns taken
        ''' from the joined table. ClearResultColumn empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String) 
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Clears every condition of this join. Cached JoinCondition fields in this clause are
        ''' set back to Nothing by it too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The cached fields must be cleared along with the dictionary. Otherwise a cached
            ' property would keep returning a condition that is no longer in JoinConditions.
            _joinparameter.JoinConditions.Clear()
            _ID_gfea_J = Nothing
            _IDParcelaCriada_gfea_J = Nothing
            _Empresa_gfea_J = Nothing
            _Obra_gfea_J = Nothing
            _NumVen_gfea_J = Nothing
            _TipoPar_gfea_J = Nothing
            _NumParc_gfea_J = Nothing
            _NumParcGer_gfea_J = Nothing
            _ValorReajustado_gfea_J = Nothing
            _ValorPrincipal_gfea_J = Nothing
            _ValorJuros_gfea_J = Nothing
            _ValorCorrecao_gfea_J = Nothing
            _DataCalculo_gfea_J = Nothing
            _Vencimento_gfea_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks up or creates the condition keyed by a column name. The name is bare when
        ''' FromJoinClause is Nothing, and qualified with that clause's alias otherwise.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                        ByVal ColumnParameter As UAUADODB.Parameter, _
                        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnName As String
            Dim joinCondition As JoinCondition

            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with alias P and Parameters.Obra_gfea give the key
                ' "[P].[Obra_gfea]". With FromJoinClause set to Nothing the key is "Obra_gfea",
                ' the same key TearOffJoinParameter.Obra_gfea uses, so both routes return the same
                ' condition.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition is returned as it is, and the Operand argument is not applied
            ' to it. Only the first call for a given key sets the operand.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                joinCondition = _joinparameter.JoinConditions(columnName)
            Else
                ' Conditions created here pass Nothing as the last constructor argument, whereas
                ' the tear-off properties pass "GestaoFinImobParcelaCriadaEmAberto" in that
                ' position.
                joinCondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition
        End Function

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property here looks up its column in
        ''' JoinConditions first, so repeated reads return one condition per column instead of
        ''' adding duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

        
            Public ReadOnly Property ID_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ID_gfea") Then
                        where = _clause.JoinConditions("ID_gfea")
                    Else
                        ' A new condition starts with Operand.Equal and is added to the dictionary
                        ' under the bare column name. Every later read, from any JoinClause over
                        ' the same JoinParameter, returns this object.
                        where = New JoinCondition("ID_gfea", Parameters.ID_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property IDParcelaCriada_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("IDParcelaCriada_gfea") Then
                        where = _clause.JoinConditions("IDParcelaCriada_gfea")
                    Else
                        where = New JoinCondition("IDParcelaCriada_gfea", Parameters.IDParcelaCriada_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property Empresa_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_gfea") Then
                        where = _clause.JoinConditions("Empresa_gfea")
                    Else
                        where = New JoinCondition("Empresa_gfea", Parameters.Empresa_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property Obra_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_gfea") Then
                        where = _clause.JoinConditions("Obra_gfea")
                    Else
                        where = New JoinCondition("Obra_gfea", Parameters.Obra_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property NumVen_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumVen_gfea") Then
                        where = _clause.JoinConditions("NumVen_gfea")
                    Else
                        where = New JoinCondition("NumVen_gfea", Parameters.NumVen_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property TipoPar_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoPar_gfea") Then
                        where = _clause.JoinConditions("TipoPar_gfea")
                    Else
                        where = New JoinCondition("TipoPar_gfea", Parameters.TipoPar_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property NumParc_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParc_gfea") Then
                        where = _clause.JoinConditions("NumParc_gfea")
                    Else
                        where = New JoinCondition("NumParc_gfea", Parameters.NumParc_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property NumParcGer_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParcGer_gfea") Then
                        where = _clause.JoinConditions("NumParcGer_gfea")
                    Else
                        where = New JoinCondition("NumParcGer_gfea", Parameters.NumParcGer_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property ValorReajustado_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorReajustado_gfea") Then
                        where = _clause.JoinConditions("ValorReajustado_gfea")
                    Else
                        where = New JoinCondition("ValorReajustado_gfea", Parameters.ValorReajustado_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property ValorPrincipal_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorPrincipal_gfea") Then
                        where = _clause.JoinConditions("ValorPrincipal_gfea")
                    Else
                        where = New JoinCondition("ValorPrincipal_gfea", Parameters.ValorPrincipal_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property ValorJuros_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorJuros_gfea") Then
                        where = _clause.JoinConditions("ValorJuros_gfea")
                    Else
                        where = New JoinCondition("ValorJuros_gfea", Parameters.ValorJuros_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property ValorCorrecao_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorCorrecao_gfea") Then
                        where = _clause.JoinConditions("ValorCorrecao_gfea")
                    Else
                        where = New JoinCondition("ValorCorrecao_gfea", Parameters.ValorCorrecao_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property DataCalculo_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCalculo_gfea") Then
                        where = _clause.JoinConditions("DataCalculo_gfea")
                    Else
                        where = New JoinCondition("DataCalculo_gfea", Parameters.DataCalculo_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Public ReadOnly Property Vencimento_gfea() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Vencimento_gfea") Then
                        where = _clause.JoinConditions("Vencimento_gfea")
                    Else
                        where = New JoinCondition("Vencimento_gfea", Parameters.Vencimento_gfea, "", WhereParameter.Operand.Equal, False, Nothing, "GestaoFinImobParcelaCriadaEmAberto")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        
            Private _clause As JoinParameter
        End Class

		
        ''' <summary>
        ''' Caches the tear-off result in this JoinClause only. Another JoinClause over the same
        ''' JoinParameter still reaches the same condition through the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property [ID_gfea]() As JoinCondition
            Get
                If _ID_gfea_J Is Nothing Then
                    _ID_gfea_J = TearOff.[ID_gfea]
                End If
                Return _ID_gfea_J
            End Get
        End Property

        Public ReadOnly Property [IDParcelaCriada_gfea]() As JoinCondition
            Get
                If _IDParcelaCriada_gfea_J Is Nothing Then
                    _IDParcelaCriada_gfea_J = TearOff.[IDParcelaCriada_gfea]
                End If
                Return _IDParcelaCriada_gfea_J
            End Get
        End Property

        Public ReadOnly Property [Empresa_gfea]() As JoinCondition
            Get
                If _Empresa_gfea_J Is Nothing Then
                    _Empresa_gfea_J = TearOff.[Empresa_gfea]
                End If
                Return _Empresa_gfea_J
            End Get
        End Property

        Public ReadOnly Property [Obra_gfea]() As JoinCondition
            Get
                If _Obra_gfea_J Is Nothing Then
                    _Obra_gfea_J = TearOff.[Obra_gfea]
                End If
                Return _Obra_gfea_J
            End Get
        End Property

        Public ReadOnly Property [NumVen_gfea]() As JoinCondition
            Get
                If _NumVen_gfea_J Is Nothing Then
                    _NumVen_gfea_J = TearOff.[NumVen_gfea]
                End If
                Return _NumVen_gfea_J
            End Get
        End Property

        Public ReadOnly Property [TipoPar_gfea]() As JoinCondition
            Get
                If _TipoPar_gfea_J Is Nothing Then
                    _TipoPar_gfea_J = TearOff.[TipoPar_gfea]
                End If
                Return _TipoPar_gfea_J
            End Get
        End Property

        Public ReadOnly Property [NumParc_gfea]() As JoinCondition
            Get
                If _NumParc_gfea_J Is Nothing Then
                    _NumParc_gfea_J = TearOff.[NumParc_gfea]
                End If
                Return _NumParc_gfea_J
            End Get
        End Property

        Public ReadOnly Property [NumParcGer_gfea]() As JoinCondition
            Get
                If _NumParcGer_gfea_J Is Nothing Then
                    _NumParcGer_gfea_J = TearOff.[NumParcGer_gfea]
                End If
                Return _NumParcGer_gfea_J
            End Get
        End Property

        Public ReadOnly Property [ValorReajustado_gfea]() As JoinCondition
            Get
                If _ValorReajustado_gfea_J Is Nothing Then
                    _ValorReajustado_gfea_J = TearOff.[ValorReajustado_gfea]
                End If
                Return _ValorReajustado_gfea_J
            End Get
        End Property

        Public ReadOnly Property [ValorPrincipal_gfea]() As JoinCondition
            Get
                If _ValorPrincipal_gfea_J Is Nothing Then
                    _ValorPrincipal_gfea_J = TearOff.[ValorPrincipal_gfea]
                End If
                Return _ValorPrincipal_gfea_J
            End Get
        End Property

        Public ReadOnly Property [ValorJuros_gfea]() As JoinCondition
            Get
                If _ValorJuros_gfea_J Is Nothing Then
                    _ValorJuros_gfea_J = TearOff.[ValorJuros_gfea]
                End If
                Return _ValorJuros_gfea_J
            End Get
        End Property

        Public ReadOnly Property [ValorCorrecao_gfea]() As JoinCondition
            Get
                If _ValorCorrecao_gfea_J Is Nothing Then
                    _ValorCorrecao_gfea_J = TearOff.[ValorCorrecao_gfea]
                End If
                Return _ValorCorrecao_gfea_J
            End Get
        End Property

        Public ReadOnly Property [DataCalculo_gfea]() As JoinCondition
            Get
                If _DataCalculo_gfea_J Is Nothing Then
                    _DataCalculo_gfea_J = TearOff.[DataCalculo_gfea]
                End If
                Return _DataCalculo_gfea_J
            End Get
        End Property

        Public ReadOnly Property [Vencimento_gfea]() As JoinCondition
            Get
                If _Vencimento_gfea_J Is Nothing Then
                    _Vencimento_gfea_J = TearOff.[Vencimento_gfea]
                End If
                Return _Vencimento_gfea_J
            End Get
        End Property


        Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter

		
    End Class
#End Region	' end of JoinClause

#Region "JoinsProxy Class"
    ''' <summary>
    ''' A list of join parameters indexed by alias. The default property wraps a stored
    ''' JoinParameter in a JoinClause for column-level access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter


        Public Sub New(  ) 
                
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause on every read, or Nothing when the alias is absent. Cached
        ''' fields are therefore not shared between reads, but all wrappers for one alias reach the
        ''' same JoinConditions dictionary.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region	' end of JoinsProxy

#End Region	' end of Join region


    ''' <summary>
    ''' AddNew, Insert and Alter all call this entry point before they use the info. It currently
    ''' runs only the not-null checks.
    ''' </summary>
    Private Sub ValidaDados( ByVal objGestaoFinImobParcelaCriadaEmAbertoInfo As GestaoFinImobParcelaCriadaEmAbertoInfo )
        Try
            ValidaDadosNotNull( objGestaoFinImobParcelaCriadaEmAbertoInfo )
 
		Catch ex As system.exception
			' Throw with no operand rethrows the caught exception and keeps its original stack
			' trace.
			Throw
        End Try
    End Sub

    Private Sub ValidaDELETE( ByVal ID_gfea As System.Int64 )
    
    End Sub

    Private Sub ValidaDadosNotNull( ByVal objGestaoFinImobParcelaCriadaEmAbertoInfo As GestaoFinImobParcelaCriadaEmAbertoInfo )
		' Collects the name of each missing field, followed by a comma. An exception is raised
		' only at the end, so a single throw reports every missing field together.
		Dim CamposNaoPreenchidos As String = ""
        Try
            
			' Only Nothing counts as missing here; an empty string passes. The numeric columns are
			' not checked at all.
			If objGestaoFinImobParcelaCriadaEmAbertoInfo.Obra_gfea Is nothing Then
				CamposNaoPreenchidos += "Obra_gfea,"
			End If
			
			
			If objGestaoFinImobParcelaCriadaEmAbertoInfo.TipoPar_gfea Is nothing Then
				CamposNaoPreenchidos += "TipoPar_gfea,"
			End If
			
			
			If objGestaoFinImobParcelaCriadaEmAbertoInfo.DataCalculo_gfea = "#12:00:00 AM#" Then
				CamposNaoPreenchidos += "DataCalculo_gfea,"
			End If
			
			If objGestaoFinImobParcelaCriadaEmAbertoInfo.Vencimento_gfea = "#12:00:00 AM#" Then
				CamposNaoPreenchidos += "Vencimento_gfea,"
			End If
 
			If CamposNaoPreenchidos <> "" Then
				' The first argument is the empty string and the second is the collected list with
				' its trailing comma. For example, an info with Obra_gfea and TipoPar_gfea both
				' Nothing passes "Obra_gfea,TipoPar_gfea,".
				Throw new ExceptionValoresInvalidos( "", CamposNaoPreenchidos )
			End If

        Catch ex As system.exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Places the info's values into the loaded rows. The row whose primary key matches the info is
	''' overwritten in place; if there is no such row, a new one is added. Validation runs first, so
	''' an invalid info changes no row.
	''' </summary>
	Public Overloads Sub AddNew( ByVal objGestaoFinImobParcelaCriadaEmAbertoInfo As GestaoFinImobParcelaCriadaEmAbertoInfo )

		Try

			ValidaDados( objGestaoFinImobParcelaCriadaEmAbertoInfo )

			' With no rows loaded there is nothing to match, so the lookup is skipped. When rows
			' exist, EOF after FindByPrimaryKey is taken to mean that no loaded row matches the
			' info.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey( objGestaoFinImobParcelaCriadaEmAbertoInfo )

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' ID_gfea is not copied. An overwritten row keeps its own key, and a new row has no
			' key set here; GetInsertCommand later fills it from the identity.
			Me.[IDParcelaCriada_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[IDParcelaCriada_gfea]
			Me.[Empresa_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[Empresa_gfea]
			Me.[Obra_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[Obra_gfea]
			Me.[NumVen_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[NumVen_gfea]
			Me.[TipoPar_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[TipoPar_gfea]
			Me.[NumParc_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[NumParc_gfea]
			Me.[NumParcGer_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[NumParcGer_gfea]
			Me.[ValorReajustado_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[ValorReajustado_gfea]
			Me.[ValorPrincipal_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[ValorPrincipal_gfea]
			Me.[ValorJuros_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[ValorJuros_gfea]
			Me.[ValorCorrecao_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[ValorCorrecao_gfea]
			Me.[DataCalculo_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[DataCalculo_gfea]
			Me.[Vencimento_gfea] = objGestaoFinImobParcelaCriadaEmAbertoInfo.[Vencimento_gfea]
    
        Catch ex As system.exception
			Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the info, then passes it to the base Insert as an Info. Whatever ID_gfea the info
    ''' holds after that call is returned.
    ''' </summary>
    Public Function Insert( ByVal objGestaoFinImobParcelaCriadaEmAbertoInfo As GestaoFinImobParcelaCriadaEmAbertoInfo ) As int32

        Try
            ValidaDados( objGestaoFinImobParcelaCriadaEmAbertoInfo )

            MyBase.Insert( DirectCast(objGestaoFinImobParcelaCriadaEmAbertoInfo, Talledex.UAU.DAL.Info) )

            ' CInt narrows the Long key to Int32. An identity above 2,147,483,647 raises
            ' OverflowException here, after MyBase.Insert has already been called.
            Return CInt(objGestaoFinImobParcelaCriadaEmAbertoInfo.[ID_gfea])
     
        Catch ex As system.exception
			Throw
        End Try

    End Function


    ''' <summary>
    ''' Runs the same validation as Insert, then passes the info to the base Alter. Nothing in this
    ''' method changes the loaded rows.
    ''' </summary>
    Public Sub Alter( ByVal objGestaoFinImobParcelaCriadaEmAbertoInfo As GestaoFinImobParcelaCriadaEmAbertoInfo )

        Try
            ValidaDados( objGestaoFinImobParcelaCriadaEmAbertoInfo )

            MyBase.Alter( DirectCast(objGestaoFinImobParcelaCriadaEmAbertoInfo, Talledex.UAU.DAL.Info) )

        Catch ex As system.exception
			Throw
		End Try
	End Sub


    ''' <summary>
    ''' Builds an info that carries only the key and goes through Delete(info). ValidaDados is not
    ''' called on this path, so the other fields of this info stay at their defaults.
    ''' </summary>
    Public Sub Delete( ByVal ID_gfea As System.Int64 )

        Try
            ValidaDELETE( ID_gfea )

            Dim objGestaoFinImobParcelaCriadaEmAbertoInfo As new GestaoFinImobParcelaCriadaEmAbertoInfo

            objGestaoFinImobParcelaCriadaEmAbertoInfo.[ID_gfea] = ID_gfea
			
            Me.Delete(objGestaoFinImobParcelaCriadaEmAbertoInfo)

		Catch ex As system.exception
			Throw
		End Try
	End Sub

    Public Sub Delete( ByVal objGestaoFinImobParcelaCriadaEmAbertoInfo As GestaoFinImobParcelaCriadaEmAbertoInfo )
        Dim objGestaoFinImobParcelaCriadaEmAberto As New GestaoFinImobParcelaCriadaEmAberto

        Try
            ValidaDELETE( objGestaoFinImobParcelaCriadaEmAbertoInfo.[ID_gfea] )

            ' The base Delete runs before any local change. If it throws, the exception leaves
            ' before the loaded rows are touched.
            MyBase.Delete( DirectCast(objGestaoFinImobParcelaCriadaEmAbertoInfo,Talledex.UAU.DAL.Info) )

            'Se tiver Linhas
            If Me.RowCount <> 0 Then
                ' Saves cursor position and filter because FindByPrimaryKey below repositions the
                ' view. RestaurarPosicaoFiltro puts both back after the local removal.
                Me.ArmazenarPosicaoEFiltro()

				Dim tmp As GestaoFinImobParcelaCriadaEmAbertoInfo = New GestaoFinImobParcelaCriadaEmAbertoInfo

                tmp.ID_gfea = objGestaoFinImobParcelaCriadaEmAbertoInfo.ID_gfea
                ' A fresh info carrying only the key is used for the lookup. EOF afterwards means
                ' the deleted row was not among the loaded rows, and then nothing local changes.
                Me.FindByPrimaryKey( tmp )

                If Not Me.DefaultView.EOF Then
                    ' Delete and AcceptChanges both take adAffectCurrent, so only the row found by
                    ' key is removed from the in-memory set.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As system.exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Copies the current row into a new info. When the view has no current row, meaning BOF or EOF
    ''' is set, the info comes back with default field values, never Nothing.
    ''' </summary>
    Public Function GetInfoData() As GestaoFinImobParcelaCriadaEmAbertoInfo

		Dim objGestaoFinImobParcelaCriadaEmAbertoInfo As GestaoFinImobParcelaCriadaEmAbertoInfo
		objGestaoFinImobParcelaCriadaEmAbertoInfo = New GestaoFinImobParcelaCriadaEmAbertoInfo

		If Not(Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
		
			' ID_gfea is copied here, unlike in AddNew(info), so the returned info carries the
			' current row's key and can be passed to Delete(info).
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[ID_gfea] = Me.[ID_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[IDParcelaCriada_gfea] = Me.[IDParcelaCriada_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[Empresa_gfea] = Me.[Empresa_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[Obra_gfea] = Me.[Obra_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[NumVen_gfea] = Me.[NumVen_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[TipoPar_gfea] = Me.[TipoPar_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[NumParc_gfea] = Me.[NumParc_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[NumParcGer_gfea] = Me.[NumParcGer_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[ValorReajustado_gfea] = Me.[ValorReajustado_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[ValorPrincipal_gfea] = Me.[ValorPrincipal_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[ValorJuros_gfea] = Me.[ValorJuros_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[ValorCorrecao_gfea] = Me.[ValorCorrecao_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[DataCalculo_gfea] = Me.[DataCalculo_gfea]
			objGestaoFinImobParcelaCriadaEmAbertoInfo.[Vencimento_gfea] = Me.[Vencimento_gfea]

		End If
		Return objGestaoFinImobParcelaCriadaEmAbertoInfo				

	End Function


End Class
