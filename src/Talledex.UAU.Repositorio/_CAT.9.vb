' Builds the join side of CAT queries: a JoinClause wraps one JoinParameter, gives alias-qualified
' column names for result columns, and hands out join conditions kept in that parameter's
' JoinConditions dictionary. Conditions come by three routes, and each of them gets or creates an
' entry in that one dictionary: the TearOff properties, the cached properties on the clause, and
' AddJoinCondition. The cached properties ask TearOff once and keep the answer in a _J field.
' ClearJoinConditions empties the dictionary and resets every such field, so the next read builds
' fresh conditions. Whichever route first creates a given key decides that condition's operand and
' table name for every later route.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CAT
	Inherits SqlClientEntity

#Region "Clausula Join"
	Partial Public Class JoinClause

        ''' <summary>
        ''' Wraps one JoinParameter. Every condition built through this clause, its TearOff or
        ''' AddJoinCondition goes into that parameter's JoinConditions, so they all share one key
        ''' space.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)

            ' The base constructor runs before the parameter is stored, so nothing the base does
            ' during construction can see _joinparameter.
            MyBase.New()

            ' Everything below reads _joinparameter, so a clause built with Nothing throws
            ' NullReferenceException on its first TearOff, result-column or condition call.
            Me._joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' The columns of the joined table, qualified with this join's alias, for AddResultColumn.
        ''' </summary>
        Public ReadOnly Property Columns() As JoinColumns
            Get
                ' Each read builds a fresh JoinColumns from the alias as it is at that moment.
                ' Strings already taken from an earlier JoinColumns keep the alias they were built
                ' with, even if JoinedAlias changes later.
                Return New JoinColumns(Me._joinparameter.JoinedAlias)
            End Get
        End Property

        ''' <summary>
        ''' The columns the CAT queries read from the tables joined to CAT (CapacitacaoRH, Pessoas,
        ''' Logradouro, Bairro, Cidades, CadastroMedico, TabCodigoESocial), each as
        ''' [alias].[column] of the join it is read through.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class JoinColumns
            ''' <summary>
            ''' Set once by the constructor and never changed, so every column string from one
            ''' JoinColumns carries the same alias.
            ''' </summary>
            Private _alias As String

            ''' <summary>
            ''' The alias is stored as given, with no check. In Visual Basic, &amp; treats a Nothing
            ''' string as empty, so a Nothing alias still produces strings, with nothing between the
            ''' first pair of brackets.
            ''' </summary>
            Public Sub New(ByVal joinedAlias As String)
                Me._alias = joinedAlias
            End Sub

            ''' <summary>
            ''' Worked example: with alias "J1", Coluna("nome_pes") returns "[J1].[nome_pes]". The
            ''' alias and the name each go between square brackets as given, joined by a dot.
            ''' </summary>
            Private Function Coluna(ByVal nome As String) As String
                Return "[" & Me._alias & "].[" & nome & "]"
            End Function

            ''' <summary>
            ''' Each property passes a fixed literal to Coluna. The literal, not the property name,
            ''' is what ends up in the column string. Renaming a property leaves the output
            ''' unchanged, while editing the literal changes which column is selected.
            ''' </summary>
            Public ReadOnly Property EmpresaCapRH() As String
                Get
                    Return Coluna("Empresa_CapRH")
                End Get
            End Property
            Public ReadOnly Property ObraCapRH() As String
                Get
                    Return Coluna("Obra_CapRH")
                End Get
            End Property
            ''' <summary>
            ''' The literal here is CodPes_CapRH, with the same _CapRH suffix as the two properties
            ''' above, although the property name drops the underscore.
            ''' </summary>
            Public ReadOnly Property CodPesCapRH() As String
                Get
                    Return Coluna("CodPes_CapRH")
                End Get
            End Property
            ''' <summary>
            ''' The literal is the lower-case nome_pes, while its neighbours use mixed case. The
            ''' string is emitted exactly as written here.
            ''' </summary>
            Public ReadOnly Property NomePes() As String
                Get
                    Return Coluna("nome_pes")
                End Get
            End Property
            Public ReadOnly Property DescLogr() As String
                Get
                    Return Coluna("Desc_Logr")
                End Get
            End Property
            Public ReadOnly Property CEPLogr() As String
                Get
                    Return Coluna("CEP_Logr")
                End Get
            End Property
            ''' <summary>
            ''' The literal uses a lower-case suffix, Desc_brr, where the property is DescBrr. Only
            ''' the literal reaches the column string.
            ''' </summary>
            Public ReadOnly Property DescBrr() As String
                Get
                    Return Coluna("Desc_brr")
                End Get
            End Property
            Public ReadOnly Property NumCidBrr() As String
                Get
                    Return Coluna("NumCid_brr")
                End Get
            End Property
            Public ReadOnly Property DescUFCid() As String
                Get
                    Return Coluna("DescUF_cid")
                End Get
            End Property
            Public ReadOnly Property DescCid() As String
                Get
                    Return Coluna("Desc_cid")
                End Get
            End Property
            ''' <summary>
            ''' Returns Nome_cMed as the column name. The property name NomeCMed is only the
            ''' accessor.
            ''' </summary>
            Public ReadOnly Property NomeCMed() As String
                Get
                    Return Coluna("Nome_cMed")
                End Get
            End Property
            Public ReadOnly Property CodESocial_tces() As String
                Get
                    Return Coluna("CodESocial_tces")
                End Get
            End Property
            Public ReadOnly Property Tipo_tces() As String
                Get
                    Return Coluna("Tipo_tces")
                End Get
            End Property
            Public ReadOnly Property DescTabelaESocial_tces() As String
                Get
                    ' The column string ends in Descricao_tces. The property name
                    ' DescTabelaESocial_tces appears nowhere in the output, so searching queries
                    ' for the property name will not find this column.
                    Return Coluna("Descricao_tces")
                End Get
            End Property
        End Class

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Conditions are read from, and added to, this parameter's JoinConditions.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' Built on demand by JoinClause.TearOff. Each property below creates its condition on
            ''' first access and returns the registered one after that, so repeated reads never add
            ''' a second entry for the same column.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

#Region "Numeric Properties"
            ''' <summary>
            ''' Get-or-create keyed by the column name. ContainsKey, the indexer and the
            ''' JoinCondition name must use the same string. If they differ, the lookup never hits
            ''' and every read builds and registers a new condition.
            ''' </summary>
            Public ReadOnly Property NumCapRH_cat() As JoinCondition
                Get
                    ' Both branches assign where. The property returns Nothing only if the
                    ' dictionary itself holds Nothing under this key.
                    Dim where As JoinCondition = Nothing
                    ' Trace: on the first read the key is absent, so a condition is built and
                    ' registered. On the second read ContainsKey is true and the stored entry is
                    ' returned without building anything. Reading the property therefore has a
                    ' side effect the first time only.
                    If Me._clause.JoinConditions.ContainsKey("NumCapRH_cat") Then
                        ' The lookup uses the literal key, not the name of
                        ' Parameters.NumCapRH_cat. A condition registered under this exact string
                        ' by any route is the one returned.
                        where = Me._clause.JoinConditions("NumCapRH_cat")
                    Else
                        ' New conditions are bound to the CAT table with Igual as the starting
                        ' operand. The key equals what AddJoinCondition derives from a parameter
                        ' named "@NumCapRH_cat" with no source clause, so both routes return the
                        ' same condition.
                        where = New JoinCondition("NumCapRH_cat", Parameters.NumCapRH_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        ' Registering here is what sends the next read down the ContainsKey
                        ' branch.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' The caller gets the same entry whether it was just created or already
                    ' present. Code that reads the property only to inspect it has still
                    ' registered a condition on the first read.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "HoraAcidente_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property HoraAcidente_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("HoraAcidente_cat") Then
                        where = Me._clause.JoinConditions("HoraAcidente_cat")
                    Else
                        ' Parameters.HoraAcidente_cat only supplies the column parameter. The
                        ' dictionary key is the literal "HoraAcidente_cat" passed first to the
                        ' constructor, so renaming that parameter does not move the key.
                        where = New JoinCondition("HoraAcidente_cat", Parameters.HoraAcidente_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "HoraTrabAntes_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property HoraTrabAntes_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("HoraTrabAntes_cat") Then
                        where = Me._clause.JoinConditions("HoraTrabAntes_cat")
                    Else
                        ' The final "CAT" argument binds the condition to the CAT table.
                        ' Conditions created first through AddJoinCondition pass Nothing in that
                        ' position instead.
                        where = New JoinCondition("HoraTrabAntes_cat", Parameters.HoraTrabAntes_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "TipoAcidente_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property TipoAcidente_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoAcidente_cat") Then
                        where = Me._clause.JoinConditions("TipoAcidente_cat")
                    Else
                        ' Built only on the first read. If this key was already registered by
                        ' AddJoinCondition with another operand, that stored condition is returned
                        ' and no Igual condition is built.
                        where = New JoinCondition("TipoAcidente_cat", Parameters.TipoAcidente_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "Tipo_cat". It is a separate key from "TipoAcidente_cat"
            ''' and gets its own condition.
            ''' </summary>
            Public ReadOnly Property Tipo_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Tipo_cat") Then
                        where = Me._clause.JoinConditions("Tipo_cat")
                    Else
                        ' Tipo_cat is registered under its own literal. Reading TipoAcidente_cat
                        ' neither creates nor returns this entry, and reading this one does not
                        ' create that one.
                        where = New JoinCondition("Tipo_cat", Parameters.Tipo_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "CodGerAcid_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property CodGerAcid_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodGerAcid_cat") Then
                        where = Me._clause.JoinConditions("CodGerAcid_cat")
                    Else
                        ' CodGerAcid_cat and TipoGerAcid_cat below use separate keys. Reading one
                        ' never registers the other.
                        where = New JoinCondition("CodGerAcid_cat", Parameters.CodGerAcid_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "TipoGerAcid_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property TipoGerAcid_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoGerAcid_cat") Then
                        where = Me._clause.JoinConditions("TipoGerAcid_cat")
                    Else
                        where = New JoinCondition("TipoGerAcid_cat", Parameters.TipoGerAcid_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "IndObito_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property IndObito_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("IndObito_cat") Then
                        where = Me._clause.JoinConditions("IndObito_cat")
                    Else
                        ' The same pattern as above: the literal key, the Parameters entry of the
                        ' same name, Igual, and table CAT. Only the column differs.
                        where = New JoinCondition("IndObito_cat", Parameters.IndObito_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "IndComunicPolicia_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property IndComunicPolicia_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("IndComunicPolicia_cat") Then
                        where = Me._clause.JoinConditions("IndComunicPolicia_cat")
                    Else
                        where = New JoinCondition("IndComunicPolicia_cat", Parameters.IndComunicPolicia_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "TipoLocalAcid_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property TipoLocalAcid_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoLocalAcid_cat") Then
                        where = Me._clause.JoinConditions("TipoLocalAcid_cat")
                    Else
                        ' TipoLocalAcid_cat and DescLocalAcid_cat below have separate keys.
                        ' Reading both registers two conditions on the join parameter.
                        where = New JoinCondition("TipoLocalAcid_cat", Parameters.TipoLocalAcid_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "DescLocalAcid_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property DescLocalAcid_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DescLocalAcid_cat") Then
                        where = Me._clause.JoinConditions("DescLocalAcid_cat")
                    Else
                        where = New JoinCondition("DescLocalAcid_cat", Parameters.DescLocalAcid_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "NumBrrLocalAcid_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property NumBrrLocalAcid_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumBrrLocalAcid_cat") Then
                        where = Me._clause.JoinConditions("NumBrrLocalAcid_cat")
                    Else
                        ' The key "NumBrrLocalAcid_cat" is distinct from "NumLogrLocalAcid_cat"
                        ' below. Each gets its own entry, even though both names start with Num
                        ' and end in LocalAcid_cat.
                        where = New JoinCondition("NumBrrLocalAcid_cat", Parameters.NumBrrLocalAcid_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "NumLogrLocalAcid_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property NumLogrLocalAcid_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumLogrLocalAcid_cat") Then
                        where = Me._clause.JoinConditions("NumLogrLocalAcid_cat")
                    Else
                        where = New JoinCondition("NumLogrLocalAcid_cat", Parameters.NumLogrLocalAcid_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "DataAtendAtestado_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property DataAtendAtestado_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataAtendAtestado_cat") Then
                        where = Me._clause.JoinConditions("DataAtendAtestado_cat")
                    Else
                        ' DataAtendAtestado_cat and HoraAtendAtestado_cat below are separate keys.
                        ' Reading the date condition does not set up a condition on the hour.
                        where = New JoinCondition("DataAtendAtestado_cat", Parameters.DataAtendAtestado_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "HoraAtendAtestado_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property HoraAtendAtestado_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("HoraAtendAtestado_cat") Then
                        where = Me._clause.JoinConditions("HoraAtendAtestado_cat")
                    Else
                        where = New JoinCondition("HoraAtendAtestado_cat", Parameters.HoraAtendAtestado_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "IndInternacao_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property IndInternacao_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("IndInternacao_cat") Then
                        where = Me._clause.JoinConditions("IndInternacao_cat")
                    Else
                        ' Created with Igual on first read. After that, the stored condition is
                        ' returned as it is, whatever has been done to it since.
                        where = New JoinCondition("IndInternacao_cat", Parameters.IndInternacao_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "DurTratamento_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property DurTratamento_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DurTratamento_cat") Then
                        where = Me._clause.JoinConditions("DurTratamento_cat")
                    Else
                        where = New JoinCondition("DurTratamento_cat", Parameters.DurTratamento_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "IndAfastamento_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property IndAfastamento_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("IndAfastamento_cat") Then
                        where = Me._clause.JoinConditions("IndAfastamento_cat")
                    Else
                        ' If the dictionary has been cleared, this branch runs again on the next
                        ' read and registers a new condition under the same key.
                        where = New JoinCondition("IndAfastamento_cat", Parameters.IndAfastamento_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "DiagProvavel_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property DiagProvavel_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DiagProvavel_cat") Then
                        where = Me._clause.JoinConditions("DiagProvavel_cat")
                    Else
                        where = New JoinCondition("DiagProvavel_cat", Parameters.DiagProvavel_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create on key "CodCID_cat", table CAT, operand Igual.
            ''' </summary>
            Public ReadOnly Property CodCID_cat() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodCID_cat") Then
                        where = Me._clause.JoinConditions("CodCID_cat")
                    Else
                        ' The last of these get-or-create properties follows the same order as the
                        ' others: check the key, build with the literal, and register, so the next
                        ' read hits the ContainsKey branch.
                        where = New JoinCondition("CodCID_cat", Parameters.CodCID_cat, "", WhereParameter.Operand.Igual, False, Nothing, "CAT")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


#End Region
        End Class
#End Region

#Region "Predefined Properties"
        ''' <summary>
        ''' Created once per clause on first read and reused after that. It wraps the same
        ''' _joinparameter, so conditions made through it and through AddJoinCondition land in one
        ''' dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The TearOff holds _joinparameter rather than this clause. After
                ' ClearJoinConditions the same TearOff can be reused: its next read finds the
                ' emptied dictionary and creates again.
                If Me._tearOff Is Nothing Then
                    ' Built from the parameter held at this moment. Because _joinparameter is set
                    ' only in the constructor shown, the TearOff and the clause keep working on
                    ' the same JoinParameter.
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                ' Every later read returns this same TearOffJoinParameter instance. Two reads of
                ' TearOff on one clause never create two wrappers.
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column name is passed through unchanged. Any checking or removal of duplicates is
        ''' left to AddResultColumnFromJoinedTable.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is given to the JoinParameter as is. A string from Columns, such as
            ' "[J1].[nome_pes]", already carries this join's alias.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes only the result columns. Join conditions and the cached _J fields stay as they
        ''' are, just as ClearJoinConditions leaves result columns alone.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The clearing is done by the JoinParameter. This clause keeps no copy of the result
            ' columns that would need resetting.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and sets the _J fields below back to Nothing, so a property
        ''' read after this goes through TearOff, which creates and registers a fresh condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary removes every entry, including those added through
            ' AddJoinCondition with an alias-qualified key, not only the predefined ones.
            Me._joinparameter.JoinConditions.Clear()
            ' The dictionary and the fields must be reset together. If only the dictionary were
            ' cleared, each _J field would keep returning a condition that is no longer registered
            ' in JoinConditions.
            Me._NumCapRH_cat_J = Nothing
            Me._HoraAcidente_cat_J = Nothing
            Me._HoraTrabAntes_cat_J = Nothing
            Me._TipoAcidente_cat_J = Nothing
            Me._Tipo_cat_J = Nothing
            Me._CodGerAcid_cat_J = Nothing
            Me._TipoGerAcid_cat_J = Nothing
            Me._IndObito_cat_J = Nothing
            Me._IndComunicPolicia_cat_J = Nothing
            Me._TipoLocalAcid_cat_J = Nothing
            Me._DescLocalAcid_cat_J = Nothing
            Me._NumBrrLocalAcid_cat_J = Nothing
            Me._NumLogrLocalAcid_cat_J = Nothing
            Me._DataAtendAtestado_cat_J = Nothing
            Me._HoraAtendAtestado_cat_J = Nothing
            Me._IndInternacao_cat_J = Nothing
            Me._DurTratamento_cat_J = Nothing
            Me._IndAfastamento_cat_J = Nothing
            Me._DiagProvavel_cat_J = Nothing
            Me._CodCID_cat_J = Nothing
            Me._CRMMedico_cat_J = Nothing
            Me._UFMedico_cat_J = Nothing
            Me._Observacao_cat_J = Nothing
            Me._NumCatOrigem_cat_J = Nothing
            Me._DataAlt_cat_J = Nothing
            Me._UsrAlt_cat_J = Nothing
            ' Uses the capital-C spelling of its property, DataAcidente_Cat, as do the other _Cat
            ' fields in this list.
            Me._DataAcidente_Cat_J = Nothing
            Me._NumEnd_cat_J = Nothing
            Me._Anexos_cat_J = Nothing
            Me._CodLesao_cat_J = Nothing
            Me._TipoLesao_cat_J = Nothing
            Me._CatEmitida_cat_J = Nothing
            Me._ObservEmitente_cat_J = Nothing
            Me._DescCompLesao_cat_J = Nothing
            Me._DataObito_cat_J = Nothing
            Me._EmpLocAcid_cat_J = Nothing
            Me._CodParteAtingida_Cat_J = Nothing
            Me._TipoTabParteAtingida_Cat_J = Nothing
            Me._Lateralidade_cat_J = Nothing
            Me._CodAgenteCausador_Cat_J = Nothing
            Me._TipoTabAgenteCausador_Cat_J = Nothing
            Me._DscLograd_cat_J = Nothing
            Me._CodPais_Cat_J = Nothing
            Me._TipoTabPais_Cat_J = Nothing
            Me._CodPostal_cat_J = Nothing
            Me._ObraLocAcid_Cat_J = Nothing
            Me._DataReferencia_cat_J = Nothing
            ' This is the 48th field reset. The list matches the 48 cached properties below one
            ' for one and in the same order, so a property added there needs its field reset here
            ' too.
            Me._Num_cat_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter _
                                  , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
            Dim _parameter As JoinCondition
            Dim _key As String

            ' Without a source clause the key is the bare column name. It can match a key used by
            ' the predefined properties, in which case that same condition is returned.
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not only a leading one, so
                ' "@NumCapRH_cat" becomes "NumCapRH_cat". A Nothing ColumnParameter throws here,
                ' before anything is looked up or registered.
                _key = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualifying by the other clause's alias keeps conditions on different joined
                ' tables apart when they share a column name.
                _key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' When the key already exists, the stored condition is returned as it is, and this
            ' call's ColumnParameter is not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(_key) Then
                ' On this branch both the Operand and ColumnParameter arguments are ignored.
                ' Passing a different operand for an existing key does not change the condition
                ' returned.
                _parameter = Me._joinparameter.JoinConditions(_key)
            Else
                ' Unlike the TearOff conditions, this one is given no table name.
                _parameter = New JoinCondition(_key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registered through the same JoinParameter.AddJoinCondition the TearOff uses. If
                ' this call, with no source clause and a parameter named "@NumCapRH_cat", runs
                ' before the first TearOff.NumCapRH_cat read, the TearOff returns this condition,
                ' with this call's operand and no table name, instead of building its CAT and
                ' Igual one.
                Me._joinparameter.AddJoinCondition(_parameter)
            End If
            ' Returns either the condition found under the key or the one just passed to the
            ' JoinParameter for registering.
            Return _parameter
        End Function


#Region "Numeric Properties"
        ''' <summary>
        ''' Returns the same object as TearOff.NumCapRH_cat as long as JoinConditions has not been
        ''' cleared since the first read.
        ''' </summary>
        Public ReadOnly Property NumCapRH_cat() As JoinCondition
            Get
                ' Nothing stays Nothing only until the first read, so each of these properties
                ' calls the TearOff at most once until ClearJoinConditions resets the field.
                If _NumCapRH_cat_J Is Nothing Then
                    ' Trace: on the first read the field is Nothing, so TearOff is created if
                    ' needed. TearOff finds the key absent, builds and registers the condition,
                    ' and that condition is stored here. On later reads the field is set and is
                    ' returned without touching TearOff or the dictionary. After
                    ' ClearJoinConditions the field and the dictionary are both empty, so the next
                    ' read builds a new condition.
                    _NumCapRH_cat_J = TearOff.NumCapRH_cat
                End If
                ' Only the field is checked, not the dictionary. If this key were removed from
                ' JoinConditions by anything other than ClearJoinConditions, the field would go on
                ' returning the removed condition.
                Return _NumCapRH_cat_J
            End Get
        End Property


        ''' <summary>
        ''' The first read has a side effect: it registers a HoraAcidente_cat condition in
        ''' JoinConditions through TearOff, even if the caller only wanted to look at it.
        ''' </summary>
        Public ReadOnly Property HoraAcidente_cat() As JoinCondition
            Get
                If _HoraAcidente_cat_J Is Nothing Then
                    _HoraAcidente_cat_J = TearOff.HoraAcidente_cat
                End If
                Return _HoraAcidente_cat_J
            End Get
        End Property


        Public ReadOnly Property HoraTrabAntes_cat() As JoinCondition
            Get
                If _HoraTrabAntes_cat_J Is Nothing Then
                    _HoraTrabAntes_cat_J = TearOff.HoraTrabAntes_cat
                End If
                Return _HoraTrabAntes_cat_J
            End Get
        End Property


        Public ReadOnly Property TipoAcidente_cat() As JoinCondition
            Get
                If _TipoAcidente_cat_J Is Nothing Then
                    _TipoAcidente_cat_J = TearOff.TipoAcidente_cat
                End If
                Return _TipoAcidente_cat_J
            End Get
        End Property


        ''' <summary>
        ''' Tipo_cat has its own field and key. Caching TipoAcidente_cat above leaves _Tipo_cat_J
        ''' Nothing until this property is read.
        ''' </summary>
        Public ReadOnly Property Tipo_cat() As JoinCondition
            Get
                If _Tipo_cat_J Is Nothing Then
                    _Tipo_cat_J = TearOff.Tipo_cat
                End If
                Return _Tipo_cat_J
            End Get
        End Property


        Public ReadOnly Property CodGerAcid_cat() As JoinCondition
            Get
                If _CodGerAcid_cat_J Is Nothing Then
                    _CodGerAcid_cat_J = TearOff.CodGerAcid_cat
                End If
                Return _CodGerAcid_cat_J
            End Get
        End Property


        Public ReadOnly Property TipoGerAcid_cat() As JoinCondition
            Get
                If _TipoGerAcid_cat_J Is Nothing Then
                    _TipoGerAcid_cat_J = TearOff.TipoGerAcid_cat
                End If
                Return _TipoGerAcid_cat_J
            End Get
        End Property


        ''' <summary>
        ''' The field is filled from TearOff.IndObito_cat. If a condition with that key was added
        ''' earlier through AddJoinCondition, that earlier condition is the one cached here.
        ''' </summary>
        Public ReadOnly Property IndObito_cat() As JoinCondition
            Get
                If _IndObito_cat_J Is Nothing Then
                    _IndObito_cat_J = TearOff.IndObito_cat
                End If
                Return _IndObito_cat_J
            End Get
        End Property


        Public ReadOnly Property IndComunicPolicia_cat() As JoinCondition
            Get
                If _IndComunicPolicia_cat_J Is Nothing Then
                    _IndComunicPolicia_cat_J = TearOff.IndComunicPolicia_cat
                End If
                Return _IndComunicPolicia_cat_J
            End Get
        End Property


        Public ReadOnly Property TipoLocalAcid_cat() As JoinCondition
            Get
                If _TipoLocalAcid_cat_J Is Nothing Then
                    _TipoLocalAcid_cat_J = TearOff.TipoLocalAcid_cat
                End If
                Return _TipoLocalAcid_cat_J
            End Get
        End Property


        Public ReadOnly Property DescLocalAcid_cat() As JoinCondition
            Get
                If _DescLocalAcid_cat_J Is Nothing Then
                    _DescLocalAcid_cat_J = TearOff.DescLocalAcid_cat
                End If
                Return _DescLocalAcid_cat_J
            End Get
        End Property


        Public ReadOnly Property NumBrrLocalAcid_cat() As JoinCondition
            Get
                If _NumBrrLocalAcid_cat_J Is Nothing Then
                    _NumBrrLocalAcid_cat_J = TearOff.NumBrrLocalAcid_cat
                End If
                Return _NumBrrLocalAcid_cat_J
            End Get
        End Property


        Public ReadOnly Property NumLogrLocalAcid_cat() As JoinCondition
            Get
                If _NumLogrLocalAcid_cat_J Is Nothing Then
                    _NumLogrLocalAcid_cat_J = TearOff.NumLogrLocalAcid_cat
                End If
                Return _NumLogrLocalAcid_cat_J
            End Get
        End Property


        Public ReadOnly Property DataAtendAtestado_cat() As JoinCondition
            Get
                If _DataAtendAtestado_cat_J Is Nothing Then
                    _DataAtendAtestado_cat_J = TearOff.DataAtendAtestado_cat
                End If
                Return _DataAtendAtestado_cat_J
            End Get
        End Property


        Public ReadOnly Property HoraAtendAtestado_cat() As JoinCondition
            Get
                If _HoraAtendAtestado_cat_J Is Nothing Then
                    _HoraAtendAtestado_cat_J = TearOff.HoraAtendAtestado_cat
                End If
                Return _HoraAtendAtestado_cat_J
            End Get
        End Property


        ''' <summary>
        ''' Reading this property does not cause any other of the 48 cached properties to be filled.
        ''' Each field is set only by its own getter.
        ''' </summary>
        Public ReadOnly Property IndInternacao_cat() As JoinCondition
            Get
                If _IndInternacao_cat_J Is Nothing Then
                    _IndInternacao_cat_J = TearOff.IndInternacao_cat
                End If
                Return _IndInternacao_cat_J
            End Get
        End Property


        Public ReadOnly Property DurTratamento_cat() As JoinCondition
            Get
                If _DurTratamento_cat_J Is Nothing Then
                    _DurTratamento_cat_J = TearOff.DurTratamento_cat
                End If
                Return _DurTratamento_cat_J
            End Get
        End Property


        Public ReadOnly Property IndAfastamento_cat() As JoinCondition
            Get
                If _IndAfastamento_cat_J Is Nothing Then
                    _IndAfastamento_cat_J = TearOff.IndAfastamento_cat
                End If
                Return _IndAfastamento_cat_J
            End Get
        End Property


        Public ReadOnly Property DiagProvavel_cat() As JoinCondition
            Get
                If _DiagProvavel_cat_J Is Nothing Then
                    _DiagProvavel_cat_J = TearOff.DiagProvavel_cat
                End If
                Return _DiagProvavel_cat_J
            End Get
        End Property


        Public ReadOnly Property CodCID_cat() As JoinCondition
            Get
                If _CodCID_cat_J Is Nothing Then
                    _CodCID_cat_J = TearOff.CodCID_cat
                End If
                Return _CodCID_cat_J
            End Get
        End Property


        ''' <summary>
        ''' If TearOff.CRMMedico_cat were to return Nothing, the field would stay Nothing and
        ''' TearOff would be asked again on every read until it returns a condition.
        ''' </summary>
        Public ReadOnly Property CRMMedico_cat() As JoinCondition
            Get
                If _CRMMedico_cat_J Is Nothing Then
                    _CRMMedico_cat_J = TearOff.CRMMedico_cat
                End If
                Return _CRMMedico_cat_J
            End Get
        End Property


        Public ReadOnly Property UFMedico_cat() As JoinCondition
            Get
                If _UFMedico_cat_J Is Nothing Then
                    _UFMedico_cat_J = TearOff.UFMedico_cat
                End If
                Return _UFMedico_cat_J
            End Get
        End Property


        Public ReadOnly Property Observacao_cat() As JoinCondition
            Get
                If _Observacao_cat_J Is Nothing Then
                    _Observacao_cat_J = TearOff.Observacao_cat
                End If
                Return _Observacao_cat_J
            End Get
        End Property


        Public ReadOnly Property NumCatOrigem_cat() As JoinCondition
            Get
                If _NumCatOrigem_cat_J Is Nothing Then
                    _NumCatOrigem_cat_J = TearOff.NumCatOrigem_cat
                End If
                Return _NumCatOrigem_cat_J
            End Get
        End Property


        ''' <summary>
        ''' DataAlt_cat and UsrAlt_cat below are cached independently. Reading one registers nothing
        ''' for the other.
        ''' </summary>
        Public ReadOnly Property DataAlt_cat() As JoinCondition
            Get
                If _DataAlt_cat_J Is Nothing Then
                    _DataAlt_cat_J = TearOff.DataAlt_cat
                End If
                Return _DataAlt_cat_J
            End Get
        End Property


        Public ReadOnly Property UsrAlt_cat() As JoinCondition
            Get
                If _UsrAlt_cat_J Is Nothing Then
                    _UsrAlt_cat_J = TearOff.UsrAlt_cat
                End If
                Return _UsrAlt_cat_J
            End Get
        End Property


        ''' <summary>
        ''' The field is only reset by the _DataAcidente_Cat_J line in ClearJoinConditions, which
        ''' uses the same spelling as this getter.
        ''' </summary>
        Public ReadOnly Property DataAcidente_Cat() As JoinCondition
            Get
                If _DataAcidente_Cat_J Is Nothing Then
                    _DataAcidente_Cat_J = TearOff.DataAcidente_Cat
                End If
                Return _DataAcidente_Cat_J
            End Get
        End Property


        Public ReadOnly Property NumEnd_cat() As JoinCondition
            Get
                If _NumEnd_cat_J Is Nothing Then
                    _NumEnd_cat_J = TearOff.NumEnd_cat
                End If
                Return _NumEnd_cat_J
            End Get
        End Property


        ''' <summary>
        ''' Like every property here, the first read registers an Anexos_cat condition on the join
        ''' parameter. Reading it only for inspection still adds the condition.
        ''' </summary>
        Public ReadOnly Property Anexos_cat() As JoinCondition
            Get
                If _Anexos_cat_J Is Nothing Then
                    _Anexos_cat_J = TearOff.Anexos_cat
                End If
                Return _Anexos_cat_J
            End Get
        End Property


        Public ReadOnly Property CodLesao_cat() As JoinCondition
            Get
                If _CodLesao_cat_J Is Nothing Then
                    _CodLesao_cat_J = TearOff.CodLesao_cat
                End If
                Return _CodLesao_cat_J
            End Get
        End Property


        Public ReadOnly Property TipoLesao_cat() As JoinCondition
            Get
                If _TipoLesao_cat_J Is Nothing Then
                    _TipoLesao_cat_J = TearOff.TipoLesao_cat
                End If
                Return _TipoLesao_cat_J
            End Get
        End Property


        Public ReadOnly Property CatEmitida_cat() As JoinCondition
            Get
                If _CatEmitida_cat_J Is Nothing Then
                    _CatEmitida_cat_J = TearOff.CatEmitida_cat
                End If
                Return _CatEmitida_cat_J
            End Get
        End Property


        Public ReadOnly Property ObservEmitente_cat() As JoinCondition
            Get
                If _ObservEmitente_cat_J Is Nothing Then
                    _ObservEmitente_cat_J = TearOff.ObservEmitente_cat
                End If
                Return _ObservEmitente_cat_J
            End Get
        End Property


        Public ReadOnly Property DescCompLesao_cat() As JoinCondition
            Get
                If _DescCompLesao_cat_J Is Nothing Then
                    _DescCompLesao_cat_J = TearOff.DescCompLesao_cat
                End If
                Return _DescCompLesao_cat_J
            End Get
        End Property


        Public ReadOnly Property DataObito_cat() As JoinCondition
            Get
                If _DataObito_cat_J Is Nothing Then
                    _DataObito_cat_J = TearOff.DataObito_cat
                End If
                Return _DataObito_cat_J
            End Get
        End Property


        Public ReadOnly Property EmpLocAcid_cat() As JoinCondition
            Get
                If _EmpLocAcid_cat_J Is Nothing Then
                    _EmpLocAcid_cat_J = TearOff.EmpLocAcid_cat
                End If
                Return _EmpLocAcid_cat_J
            End Get
        End Property


        ''' <summary>
        ''' CodParteAtingida_Cat and TipoTabParteAtingida_Cat below are two separate keys and two
        ''' separate fields. A caller that needs both has to read both.
        ''' </summary>
        Public ReadOnly Property CodParteAtingida_Cat() As JoinCondition
            Get
                If _CodParteAtingida_Cat_J Is Nothing Then
                    _CodParteAtingida_Cat_J = TearOff.CodParteAtingida_Cat
                End If
                Return _CodParteAtingida_Cat_J
            End Get
        End Property


        Public ReadOnly Property TipoTabParteAtingida_Cat() As JoinCondition
            Get
                If _TipoTabParteAtingida_Cat_J Is Nothing Then
                    _TipoTabParteAtingida_Cat_J = TearOff.TipoTabParteAtingida_Cat
                End If
                Return _TipoTabParteAtingida_Cat_J
            End Get
        End Property


        Public ReadOnly Property Lateralidade_cat() As JoinCondition
            Get
                If _Lateralidade_cat_J Is Nothing Then
                    _Lateralidade_cat_J = TearOff.Lateralidade_cat
                End If
                Return _Lateralidade_cat_J
            End Get
        End Property


        ''' <summary>
        ''' CodAgenteCausador_Cat and TipoTabAgenteCausador_Cat below follow the same split as the
        ''' ParteAtingida pair. Each has its own condition and its own cache field.
        ''' </summary>
        Public ReadOnly Property CodAgenteCausador_Cat() As JoinCondition
            Get
                If _CodAgenteCausador_Cat_J Is Nothing Then
                    _CodAgenteCausador_Cat_J = TearOff.CodAgenteCausador_Cat
                End If
                Return _CodAgenteCausador_Cat_J
            End Get
        End Property


        Public ReadOnly Property TipoTabAgenteCausador_Cat() As JoinCondition
            Get
                If _TipoTabAgenteCausador_Cat_J Is Nothing Then
                    _TipoTabAgenteCausador_Cat_J = TearOff.TipoTabAgenteCausador_Cat
                End If
                Return _TipoTabAgenteCausador_Cat_J
            End Get
        End Property


        Public ReadOnly Property DscLograd_cat() As JoinCondition
            Get
                If _DscLograd_cat_J Is Nothing Then
                    _DscLograd_cat_J = TearOff.DscLograd_cat
                End If
                Return _DscLograd_cat_J
            End Get
        End Property


        ''' <summary>
        ''' CodPais_Cat and TipoTabPais_Cat below are cached independently. Reading one does not
        ''' create the other's condition in JoinConditions.
        ''' </summary>
        Public ReadOnly Property CodPais_Cat() As JoinCondition
            Get
                If _CodPais_Cat_J Is Nothing Then
                    _CodPais_Cat_J = TearOff.CodPais_Cat
                End If
                Return _CodPais_Cat_J
            End Get
        End Property


        Public ReadOnly Property TipoTabPais_Cat() As JoinCondition
            Get
                If _TipoTabPais_Cat_J Is Nothing Then
                    _TipoTabPais_Cat_J = TearOff.TipoTabPais_Cat
                End If
                Return _TipoTabPais_Cat_J
            End Get
        End Property


        Public ReadOnly Property CodPostal_cat() As JoinCondition
            Get
                If _CodPostal_cat_J Is Nothing Then
                    _CodPostal_cat_J = TearOff.CodPostal_cat
                End If
                Return _CodPostal_cat_J
            End Get
        End Property


        ''' <summary>
        ''' The cached value is whatever TearOff.ObraLocAcid_Cat returns on the first read. It is
        ''' kept until ClearJoinConditions sets _ObraLocAcid_Cat_J back to Nothing.
        ''' </summary>
        Public ReadOnly Property ObraLocAcid_Cat() As JoinCondition
            Get
                If _ObraLocAcid_Cat_J Is Nothing Then
                    _ObraLocAcid_Cat_J = TearOff.ObraLocAcid_Cat
                End If
                Return _ObraLocAcid_Cat_J
            End Get
        End Property


        Public ReadOnly Property DataReferencia_cat() As JoinCondition
            Get
                If _DataReferencia_cat_J Is Nothing Then
                    _DataReferencia_cat_J = TearOff.DataReferencia_cat
                End If
                Return _DataReferencia_cat_J
            End Get
        End Property


        ''' <summary>
        ''' Num_cat is a separate key and field from NumCapRH_cat, NumCatOrigem_cat and NumEnd_cat.
        ''' Each of the four caches its own condition.
        ''' </summary>
        Public ReadOnly Property Num_cat() As JoinCondition
            Get
                If _Num_cat_J Is Nothing Then
                    _Num_cat_J = TearOff.Num_cat
                End If
                ' After the first read, the field is returned without looking at the dictionary
                ' again.
                Return _Num_cat_J
            End Get
        End Property


#End Region
#End Region

    End Class

#End Region

End Class
