' Builds equality join conditions on the PropostaParcelaRecebida columns, creating each one only
' when it is first asked for. TearOffJoinParameter wraps a JoinParameter. Each of its column
' properties looks the column name up in the clause's JoinConditions dictionary. If the name is
' there, the property returns the stored condition; otherwise it builds a new Equal condition tied
' to the matching _PropostaParcelaRecebida.Parameters entry and registers it with
' AddJoinCondition. JoinClause's own column properties fetch their condition from TearOff on the
' first read and keep it in a private field, so later reads return that field. The state shared by
' all of this is the wrapped JoinParameter's condition dictionary, so merely reading a tear-off
' property adds a condition to the clause.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _PropostaParcelaRecebida
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

#Region "TearOff's"
        <ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The clause whose JoinConditions dictionary every property below reads and adds to,
            ''' so all conditions made through one wrapper end up in that one JoinParameter.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

            ''' <summary>
            ''' Stores the clause as given without a check; if Nothing is passed, construction still
            ''' succeeds but the first property read throws when it dereferences
            ''' _clause.JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                _clause = clause
            End Sub

            ''' <summary>
            ''' Trace on an empty clause: the first read finds no "Num_ppr" key, builds and
            ''' registers a condition and returns it; a second read finds the key and returns the
            ''' stored condition, so two reads leave one condition, not two.
            ''' </summary>
            Public ReadOnly Property Num_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The lookup key is the same literal that is passed as the first constructor
                    ' argument below; renaming one without the other would make every read miss
                    ' the lookup and build another condition.
                    If _clause.JoinConditions.ContainsKey("Num_ppr") Then
                        Return _clause.JoinConditions.Item("Num_ppr")
                    Else
                        ' Apart from the column name and its Parameters entry, every property in
                        ' this wrapper passes the same arguments: an empty string, Operand.Equal,
                        ' False, Nothing and the table name "PropostaParcelaRecebida".
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Num_ppr", _PropostaParcelaRecebida.Parameters.Num_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        ' The new condition is registered before it is returned, so the next
                        ' ContainsKey check for this column can find it instead of building a
                        ' second one.
                        _clause.AddJoinCondition(where)
                        ' The caller receives the condition that was just handed to
                        ' AddJoinCondition.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets or creates the equality condition for User_ppr, keyed by "User_ppr", in the
            ''' wrapped clause's dictionary.
            ''' </summary>
            Public ReadOnly Property User_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Only the presence of the key is tested, so a condition stored under
                    ' "User_ppr" is returned as is, whatever it was built with.
                    If _clause.JoinConditions.ContainsKey("User_ppr") Then
                        Return _clause.JoinConditions.Item("User_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("User_ppr", _PropostaParcelaRecebida.Parameters.User_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create step for NumParcGer_ppr; reading it even once leaves a
            ''' NumParcGer_ppr condition in the clause.
            ''' </summary>
            Public ReadOnly Property NumParcGer_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumParcGer_ppr") Then
                        Return _clause.JoinConditions.Item("NumParcGer_ppr")
                    Else
                        ' The condition takes _PropostaParcelaRecebida.Parameters.NumParcGer_ppr
                        ' as its parameter, so the column metadata comes from that shared
                        ' Parameters table, not from this wrapper.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumParcGer_ppr", _PropostaParcelaRecebida.Parameters.NumParcGer_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the Tipo_ppr condition, adding an Equal condition on first use; the operand
            ''' is fixed at construction here and this property never changes it afterwards.
            ''' </summary>
            Public ReadOnly Property Tipo_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Tipo_ppr") Then
                        Return _clause.JoinConditions.Item("Tipo_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Tipo_ppr", _PropostaParcelaRecebida.Parameters.Tipo_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for NumParc_ppr. Its key, "NumParc_ppr", is different from
            ''' "NumParcGer_ppr", so the two columns each keep their own entry in the dictionary.
            ''' </summary>
            Public ReadOnly Property NumParc_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumParc_ppr") Then
                        Return _clause.JoinConditions.Item("NumParc_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumParc_ppr", _PropostaParcelaRecebida.Parameters.NumParc_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the NumProp_ppr join condition, building and registering it when the clause
            ''' has none under that name.
            ''' </summary>
            Public ReadOnly Property NumProp_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumProp_ppr") Then
                        Return _clause.JoinConditions.Item("NumProp_ppr")
                    Else
                        ' Like the other columns, the condition names the table
                        ' "PropostaParcelaRecebida" explicitly as its last argument rather than
                        ' taking it from the clause.
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumProp_ppr", _PropostaParcelaRecebida.Parameters.NumProp_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for NumReceb_ppr; the dictionary lookup is the only guard against
            ''' adding the same column twice.
            ''' </summary>
            Public ReadOnly Property NumReceb_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumReceb_ppr") Then
                        Return _clause.JoinConditions.Item("NumReceb_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("NumReceb_ppr", _PropostaParcelaRecebida.Parameters.NumReceb_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Equality condition on Data_ppr, created lazily; the operand is Equal, as with every
            ''' column in this wrapper.
            ''' </summary>
            Public ReadOnly Property Data_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Data_ppr") Then
                        Return _clause.JoinConditions.Item("Data_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Data_ppr", _PropostaParcelaRecebida.Parameters.Data_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the PorcentVl_ppr condition from the clause, adding one the first time it is
            ''' read.
            ''' </summary>
            Public ReadOnly Property PorcentVl_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcentVl_ppr") Then
                        Return _clause.JoinConditions.Item("PorcentVl_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("PorcentVl_ppr", _PropostaParcelaRecebida.Parameters.PorcentVl_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for Valor_ppr; the "Valor_ppr" key is distinct from the
            ''' "ValorConf_ppr" key used by the next property.
            ''' </summary>
            Public ReadOnly Property Valor_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Valor_ppr") Then
                        Return _clause.JoinConditions.Item("Valor_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Valor_ppr", _PropostaParcelaRecebida.Parameters.Valor_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Lazily builds and registers the ValorConf_ppr equality condition, then keeps
            ''' returning the registered one.
            ''' </summary>
            Public ReadOnly Property ValorConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValorConf_ppr") Then
                        Return _clause.JoinConditions.Item("ValorConf_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("ValorConf_ppr", _PropostaParcelaRecebida.Parameters.ValorConf_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for VlCorrecao_ppr, keyed by its exact column name.
            ''' </summary>
            Public ReadOnly Property VlCorrecao_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlCorrecao_ppr") Then
                        Return _clause.JoinConditions.Item("VlCorrecao_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlCorrecao_ppr", _PropostaParcelaRecebida.Parameters.VlCorrecao_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for VlCorrecaoConf_ppr; because keys are matched as whole strings, this
            ''' entry and "VlCorrecao_ppr" never collide.
            ''' </summary>
            Public ReadOnly Property VlCorrecaoConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlCorrecaoConf_ppr") Then
                        Return _clause.JoinConditions.Item("VlCorrecaoConf_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlCorrecaoConf_ppr", _PropostaParcelaRecebida.Parameters.VlCorrecaoConf_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the VlMulta_ppr condition, constructing an Equal condition tied to
            ''' Parameters.VlMulta_ppr when none is stored yet.
            ''' </summary>
            Public ReadOnly Property VlMulta_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlMulta_ppr") Then
                        Return _clause.JoinConditions.Item("VlMulta_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlMulta_ppr", _PropostaParcelaRecebida.Parameters.VlMulta_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for VlMultaConf_ppr in the wrapped clause.
            ''' </summary>
            Public ReadOnly Property VlMultaConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlMultaConf_ppr") Then
                        Return _clause.JoinConditions.Item("VlMultaConf_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlMultaConf_ppr", _PropostaParcelaRecebida.Parameters.VlMultaConf_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Lazily adds the VlJurosParc_ppr condition to the clause and returns it.
            ''' </summary>
            Public ReadOnly Property VlJurosParc_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlJurosParc_ppr") Then
                        Return _clause.JoinConditions.Item("VlJurosParc_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlJurosParc_ppr", _PropostaParcelaRecebida.Parameters.VlJurosParc_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for VlJurosParcConf_ppr; the first read changes the clause, and later
            ''' reads only look it up.
            ''' </summary>
            Public ReadOnly Property VlJurosParcConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlJurosParcConf_ppr") Then
                        Return _clause.JoinConditions.Item("VlJurosParcConf_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlJurosParcConf_ppr", _PropostaParcelaRecebida.Parameters.VlJurosParcConf_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the VlJuros_ppr condition. Its key is a separate entry from the
            ''' "VlJurosParc_ppr" key above, even though one name begins with the other.
            ''' </summary>
            Public ReadOnly Property VlJuros_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlJuros_ppr") Then
                        Return _clause.JoinConditions.Item("VlJuros_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlJuros_ppr", _PropostaParcelaRecebida.Parameters.VlJuros_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for VlJurosConf_ppr under the key "VlJurosConf_ppr".
            ''' </summary>
            Public ReadOnly Property VlJurosConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlJurosConf_ppr") Then
                        Return _clause.JoinConditions.Item("VlJurosConf_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlJurosConf_ppr", _PropostaParcelaRecebida.Parameters.VlJurosConf_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the VlDesconto_ppr equality condition on first access and registers it with
            ''' AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property VlDesconto_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlDesconto_ppr") Then
                        Return _clause.JoinConditions.Item("VlDesconto_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlDesconto_ppr", _PropostaParcelaRecebida.Parameters.VlDesconto_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for VlDescontoConf_ppr; it follows the same lookup, construct,
            ''' register and return steps as every property in this wrapper.
            ''' </summary>
            Public ReadOnly Property VlDescontoConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlDescontoConf_ppr") Then
                        Return _clause.JoinConditions.Item("VlDescontoConf_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlDescontoConf_ppr", _PropostaParcelaRecebida.Parameters.VlDescontoConf_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the VlAcresConf_ppr condition, adding it to the clause if the key is absent.
            ''' </summary>
            Public ReadOnly Property VlAcresConf_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlAcresConf_ppr") Then
                        Return _clause.JoinConditions.Item("VlAcresConf_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlAcresConf_ppr", _PropostaParcelaRecebida.Parameters.VlAcresConf_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for VlAcres_ppr; JoinClause.VlAcres_ppr below reaches this column
            ''' through TearOff.
            ''' </summary>
            Public ReadOnly Property VlAcres_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("VlAcres_ppr") Then
                        Return _clause.JoinConditions.Item("VlAcres_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("VlAcres_ppr", _PropostaParcelaRecebida.Parameters.VlAcres_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Lazily creates the Status_ppr equality condition in the wrapped clause.
            ''' </summary>
            Public ReadOnly Property Status_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Status_ppr") Then
                        Return _clause.JoinConditions.Item("Status_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Status_ppr", _PropostaParcelaRecebida.Parameters.Status_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for UserDesc_ppr, the last column this wrapper handles; it is built
            ''' the same way as the others.
            ''' </summary>
            Public ReadOnly Property UserDesc_ppr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UserDesc_ppr") Then
                        Return _clause.JoinConditions.Item("UserDesc_ppr")
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UserDesc_ppr", _PropostaParcelaRecebida.Parameters.UserDesc_ppr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PropostaParcelaRecebida")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' On its first read, asks TearOff for the VlAcres_ppr condition and caches it in
        ''' _VlAcres_ppr_J; later reads return the field without going back to TearOff.
        ''' </summary>
        Public ReadOnly Property VlAcres_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The field is compared with Nothing, so TearOff is consulted again only while it
                ' still holds Nothing, for example when TearOff itself returned Nothing.
                If _VlAcres_ppr_J Is Nothing Then
                    _VlAcres_ppr_J = TearOff.VlAcres_ppr
                End If
                Return _VlAcres_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches TearOff.Status_ppr in _Status_ppr_J on first use. After that, the cached object
        ''' is returned even if the clause's dictionary has changed since.
        ''' </summary>
        Public ReadOnly Property Status_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Status_ppr_J Is Nothing Then
                    _Status_ppr_J = TearOff.Status_ppr
                End If
                Return _Status_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' First read stores TearOff.UserDesc_ppr in _UserDesc_ppr_J; every later read returns that
        ''' stored condition.
        ''' </summary>
        Public ReadOnly Property UserDesc_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UserDesc_ppr_J Is Nothing Then
                    _UserDesc_ppr_J = TearOff.UserDesc_ppr
                End If
                Return _UserDesc_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily fetches the EParte_ppr condition from TearOff and keeps it in _EParte_ppr_J.
        ''' </summary>
        Public ReadOnly Property EParte_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EParte_ppr_J Is Nothing Then
                    _EParte_ppr_J = TearOff.EParte_ppr
                End If
                Return _EParte_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches TearOff.Cap_ppr in _Cap_ppr_J the first time it is read, so repeated reads from
        ''' the same JoinClause yield one object.
        ''' </summary>
        Public ReadOnly Property Cap_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cap_ppr_J Is Nothing Then
                    _Cap_ppr_J = TearOff.Cap_ppr
                End If
                Return _Cap_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' On first access, takes the ValorResiduo_ppr condition from TearOff; later accesses reuse
        ''' _ValorResiduo_ppr_J.
        ''' </summary>
        Public ReadOnly Property ValorResiduo_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorResiduo_ppr_J Is Nothing Then
                    _ValorResiduo_ppr_J = TearOff.ValorResiduo_ppr
                End If
                Return _ValorResiduo_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Holds TearOff.DtCalReaj_ppr in _DtCalReaj_ppr_J after the first read.
        ''' </summary>
        Public ReadOnly Property DtCalReaj_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtCalReaj_ppr_J Is Nothing Then
                    _DtCalReaj_ppr_J = TearOff.DtCalReaj_ppr
                End If
                Return _DtCalReaj_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily caches the VlrDescAdiant_ppr condition; TearOff is read only while
        ''' _VlrDescAdiant_ppr_J is Nothing.
        ''' </summary>
        Public ReadOnly Property VlrDescAdiant_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlrDescAdiant_ppr_J Is Nothing Then
                    _VlrDescAdiant_ppr_J = TearOff.VlrDescAdiant_ppr
                End If
                Return _VlrDescAdiant_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' First read pulls VlCorrecaoAtrConf_ppr from TearOff into _VlCorrecaoAtrConf_ppr_J; the
        ''' getter never clears that field.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoAtrConf_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoAtrConf_ppr_J Is Nothing Then
                    _VlCorrecaoAtrConf_ppr_J = TearOff.VlCorrecaoAtrConf_ppr
                End If
                Return _VlCorrecaoAtrConf_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches TearOff.VlCorrecaoAtr_ppr in its own field, separate from the field used for the
        ''' Conf variant above.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoAtr_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoAtr_ppr_J Is Nothing Then
                    _VlCorrecaoAtr_ppr_J = TearOff.VlCorrecaoAtr_ppr
                End If
                Return _VlCorrecaoAtr_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached CapCorrecaoAtr_ppr condition, fetching it from TearOff the first
        ''' time.
        ''' </summary>
        Public ReadOnly Property CapCorrecaoAtr_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapCorrecaoAtr_ppr_J Is Nothing Then
                    _CapCorrecaoAtr_ppr_J = TearOff.CapCorrecaoAtr_ppr
                End If
                Return _CapCorrecaoAtr_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily stores TearOff.CapJuros_ppr in _CapJuros_ppr_J and returns it on every read.
        ''' </summary>
        Public ReadOnly Property CapJuros_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapJuros_ppr_J Is Nothing Then
                    _CapJuros_ppr_J = TearOff.CapJuros_ppr
                End If
                Return _CapJuros_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Fetches CapCorrecao_ppr from TearOff once and returns the same field from then on.
        ''' </summary>
        Public ReadOnly Property CapCorrecao_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapCorrecao_ppr_J Is Nothing Then
                    _CapCorrecao_ppr_J = TearOff.CapCorrecao_ppr
                End If
                Return _CapCorrecao_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' First access caches TearOff.CapMulta_ppr; later accesses return _CapMulta_ppr_J
        ''' directly.
        ''' </summary>
        Public ReadOnly Property CapMulta_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapMulta_ppr_J Is Nothing Then
                    _CapMulta_ppr_J = TearOff.CapMulta_ppr
                End If
                Return _CapMulta_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the CapJurosAtr_ppr condition in _CapJurosAtr_ppr_J on first read.
        ''' </summary>
        Public ReadOnly Property CapJurosAtr_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapJurosAtr_ppr_J Is Nothing Then
                    _CapJurosAtr_ppr_J = TearOff.CapJurosAtr_ppr
                End If
                Return _CapJurosAtr_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily obtains CapAcrescimo_ppr from TearOff and keeps it for later reads.
        ''' </summary>
        Public ReadOnly Property CapAcrescimo_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapAcrescimo_ppr_J Is Nothing Then
                    _CapAcrescimo_ppr_J = TearOff.CapAcrescimo_ppr
                End If
                Return _CapAcrescimo_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Returns _CapDesconto_ppr_J, filling it from TearOff.CapDesconto_ppr the first time.
        ''' </summary>
        Public ReadOnly Property CapDesconto_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapDesconto_ppr_J Is Nothing Then
                    _CapDesconto_ppr_J = TearOff.CapDesconto_ppr
                End If
                Return _CapDesconto_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches TearOff.Anexos_ppr on first use, so later reads do not consult TearOff.
        ''' </summary>
        Public ReadOnly Property Anexos_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anexos_ppr_J Is Nothing Then
                    _Anexos_ppr_J = TearOff.Anexos_ppr
                End If
                Return _Anexos_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' First read stores TearOff.CapDescontoAntec_ppr in its field; later reads reuse it.
        ''' </summary>
        Public ReadOnly Property CapDescontoAntec_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapDescontoAntec_ppr_J Is Nothing Then
                    _CapDescontoAntec_ppr_J = TearOff.CapDescontoAntec_ppr
                End If
                Return _CapDescontoAntec_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily caches the VlJurosParcEmb_ppr condition from TearOff.
        ''' </summary>
        Public ReadOnly Property VlJurosParcEmb_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlJurosParcEmb_ppr_J Is Nothing Then
                    _VlJurosParcEmb_ppr_J = TearOff.VlJurosParcEmb_ppr
                End If
                Return _VlJurosParcEmb_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Keeps TearOff.VlJurosParcEmbConf_ppr in _VlJurosParcEmbConf_ppr_J after the first
        ''' access.
        ''' </summary>
        Public ReadOnly Property VlJurosParcEmbConf_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlJurosParcEmbConf_ppr_J Is Nothing Then
                    _VlJurosParcEmbConf_ppr_J = TearOff.VlJurosParcEmbConf_ppr
                End If
                Return _VlJurosParcEmbConf_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Fetches VlCorrecaoEmb_ppr from TearOff once and caches it in _VlCorrecaoEmb_ppr_J.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoEmb_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoEmb_ppr_J Is Nothing Then
                    _VlCorrecaoEmb_ppr_J = TearOff.VlCorrecaoEmb_ppr
                End If
                Return _VlCorrecaoEmb_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the VlCorrecaoEmbConf_ppr condition on first read; later reads skip TearOff.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoEmbConf_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlCorrecaoEmbConf_ppr_J Is Nothing Then
                    _VlCorrecaoEmbConf_ppr_J = TearOff.VlCorrecaoEmbConf_ppr
                End If
                Return _VlCorrecaoEmbConf_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily stores TearOff.CapTaxaBol_ppr and returns the stored condition on every later
        ''' read.
        ''' </summary>
        Public ReadOnly Property CapTaxaBol_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapTaxaBol_ppr_J Is Nothing Then
                    _CapTaxaBol_ppr_J = TearOff.CapTaxaBol_ppr
                End If
                Return _CapTaxaBol_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' First read caches TearOff.VlTaxaBol_ppr in _VlTaxaBol_ppr_J.
        ''' </summary>
        Public ReadOnly Property VlTaxaBol_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlTaxaBol_ppr_J Is Nothing Then
                    _VlTaxaBol_ppr_J = TearOff.VlTaxaBol_ppr
                End If
                Return _VlTaxaBol_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the VlTaxaBolConf_ppr condition in its own field, separate from the VlTaxaBol_ppr
        ''' cache.
        ''' </summary>
        Public ReadOnly Property VlTaxaBolConf_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _VlTaxaBolConf_ppr_J Is Nothing Then
                    _VlTaxaBolConf_ppr_J = TearOff.VlTaxaBolConf_ppr
                End If
                Return _VlTaxaBolConf_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily obtains ValDescontoCusta_ppr from TearOff and keeps it in
        ''' _ValDescontoCusta_ppr_J.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoCusta_ppr_J Is Nothing Then
                    _ValDescontoCusta_ppr_J = TearOff.ValDescontoCusta_ppr
                End If
                Return _ValDescontoCusta_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Stores TearOff.ValDescontoCustaConf_ppr on first access and returns it afterwards.
        ''' </summary>
        Public ReadOnly Property ValDescontoCustaConf_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoCustaConf_ppr_J Is Nothing Then
                    _ValDescontoCustaConf_ppr_J = TearOff.ValDescontoCustaConf_ppr
                End If
                Return _ValDescontoCustaConf_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the CapDescontoCusta_ppr condition once; later reads do not go back to TearOff.
        ''' </summary>
        Public ReadOnly Property CapDescontoCusta_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapDescontoCusta_ppr_J Is Nothing Then
                    _CapDescontoCusta_ppr_J = TearOff.CapDescontoCusta_ppr
                End If
                Return _CapDescontoCusta_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' First read fills _ValDescontoImposto_ppr_J from TearOff.ValDescontoImposto_ppr.
        ''' </summary>
        Public ReadOnly Property ValDescontoImposto_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoImposto_ppr_J Is Nothing Then
                    _ValDescontoImposto_ppr_J = TearOff.ValDescontoImposto_ppr
                End If
                Return _ValDescontoImposto_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily caches TearOff.ValDescontoImpostoConf_ppr in its field.
        ''' </summary>
        Public ReadOnly Property ValDescontoImpostoConf_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoImpostoConf_ppr_J Is Nothing Then
                    _ValDescontoImpostoConf_ppr_J = TearOff.ValDescontoImpostoConf_ppr
                End If
                Return _ValDescontoImpostoConf_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached DataCad_ppr condition, filling the field from TearOff on first use.
        ''' </summary>
        Public ReadOnly Property DataCad_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_ppr_J Is Nothing Then
                    _DataCad_ppr_J = TearOff.DataCad_ppr
                End If
                Return _DataCad_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches TearOff.CapRepasse_ppr in _CapRepasse_ppr_J the first time it is read.
        ''' </summary>
        Public ReadOnly Property CapRepasse_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapRepasse_ppr_J Is Nothing Then
                    _CapRepasse_ppr_J = TearOff.CapRepasse_ppr
                End If
                Return _CapRepasse_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily obtains NumeroBanco_ppr from TearOff and keeps it for later reads.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumeroBanco_ppr_J Is Nothing Then
                    _NumeroBanco_ppr_J = TearOff.NumeroBanco_ppr
                End If
                Return _NumeroBanco_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' First access stores TearOff.ContaBanco_ppr in _ContaBanco_ppr_J; later accesses return
        ''' that field.
        ''' </summary>
        Public ReadOnly Property ContaBanco_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ContaBanco_ppr_J Is Nothing Then
                    _ContaBanco_ppr_J = TearOff.ContaBanco_ppr
                End If
                Return _ContaBanco_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the TipoSeguro_ppr condition from TearOff on first read.
        ''' </summary>
        Public ReadOnly Property TipoSeguro_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoSeguro_ppr_J Is Nothing Then
                    _TipoSeguro_ppr_J = TearOff.TipoSeguro_ppr
                End If
                Return _TipoSeguro_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily stores TearOff.ValorPrincipalPrice_ppr in its field and returns it from then on.
        ''' </summary>
        Public ReadOnly Property ValorPrincipalPrice_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorPrincipalPrice_ppr_J Is Nothing Then
                    _ValorPrincipalPrice_ppr_J = TearOff.ValorPrincipalPrice_ppr
                End If
                Return _ValorPrincipalPrice_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches TearOff.ValorJurosPrice_ppr once, in a field separate from the
        ''' ValorPrincipalPrice_ppr cache.
        ''' </summary>
        Public ReadOnly Property ValorJurosPrice_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorJurosPrice_ppr_J Is Nothing Then
                    _ValorJurosPrice_ppr_J = TearOff.ValorJurosPrice_ppr
                End If
                Return _ValorJurosPrice_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' First read caches TearOff.CobrarJurosProRataPrimeiroMes_ppr in its matching field.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CobrarJurosProRataPrimeiroMes_ppr_J Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_ppr_J = TearOff.CobrarJurosProRataPrimeiroMes_ppr
                End If
                Return _CobrarJurosProRataPrimeiroMes_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily obtains CapDescontoCondicional_ppr from TearOff and returns the cached field
        ''' afterwards.
        ''' </summary>
        Public ReadOnly Property CapDescontoCondicional_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapDescontoCondicional_ppr_J Is Nothing Then
                    _CapDescontoCondicional_ppr_J = TearOff.CapDescontoCondicional_ppr
                End If
                Return _CapDescontoCondicional_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Stores TearOff.ValDescontoCondicional_ppr on first access; TearOff is not consulted
        ''' again once the field is set.
        ''' </summary>
        Public ReadOnly Property ValDescontoCondicional_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoCondicional_ppr_J Is Nothing Then
                    _ValDescontoCondicional_ppr_J = TearOff.ValDescontoCondicional_ppr
                End If
                Return _ValDescontoCondicional_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Caches the ValDescontoCondicionalConf_ppr condition in _ValDescontoCondicionalConf_ppr_J
        ''' on first read.
        ''' </summary>
        Public ReadOnly Property ValDescontoCondicionalConf_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValDescontoCondicionalConf_ppr_J Is Nothing Then
                    _ValDescontoCondicionalConf_ppr_J = TearOff.ValDescontoCondicionalConf_ppr
                End If
                Return _ValDescontoCondicionalConf_ppr_J
            End Get
        End Property

        ''' <summary>
        ''' Last cached column: it fills _NumMdrPreferencial_ppr_J from
        ''' TearOff.NumMdrPreferencial_ppr once and returns the field on every read after that.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_ppr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumMdrPreferencial_ppr_J Is Nothing Then
                    _NumMdrPreferencial_ppr_J = TearOff.NumMdrPreferencial_ppr
                End If
                Return _NumMdrPreferencial_ppr_J
            End Get
        End Property

    End Class
#End Region	'Where Clause

End Class
