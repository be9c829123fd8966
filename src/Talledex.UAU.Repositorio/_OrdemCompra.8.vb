' Extends the nested join types of _OrdemCompra with one get-or-create accessor per OrdemCompra
' column, plus a proxy that finds joins by alias. Each TearOffJoinParameter property checks the
' enclosing clause's JoinConditions for its column name. If a condition is stored there, the
' property returns it. Otherwise it builds an equality JoinCondition bound to the matching
' _OrdemCompra.Parameters entry and registers it on that clause. Every property reads and writes
' the same _clause field, so conditions touched through any of them build up on one clause.
' JoinsProxy turns an alias into a fresh JoinClause wrapper, or Nothing when the alias is absent.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter

Partial Public MustInherit Class _OrdemCompra
    Inherits SqlClientEntity
    Partial Public Class JoinClause
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' Reading this property is enough to put an Origem_Ocp condition on the clause: the
            ''' first read creates and registers it, and later reads take the ContainsKey branch.
            ''' </summary>
            Public ReadOnly Property Origem_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    ' The key checked here is the same literal passed as the condition's name
                    ' below; keep the two strings identical when editing, because the lookup only
                    ' matches this exact text.
                    If _clause.JoinConditions.ContainsKey("Origem_Ocp") Then
                        e = _clause.JoinConditions("Origem_Ocp")
                    Else
                        ' New conditions default to Operand.Equal against the Origem_Ocp parameter
                        ' and carry the table string OrdemCompra; the empty string, False and
                        ' Nothing arguments are the same in every accessor of this class.
                        e = New Talledex.UAU.DAL.JoinCondition("Origem_Ocp", _OrdemCompra.Parameters.Origem_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        ' Without this call the condition would reach the caller but never become
                        ' part of the join clause.
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Same get-or-create pattern, keyed and named Obs_Ocp and bound to
            ''' _OrdemCompra.Parameters.Obs_Ocp.
            ''' </summary>
            Public ReadOnly Property Obs_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obs_Ocp") Then
                        e = _clause.JoinConditions("Obs_Ocp")
                    Else
                        ' Only the name and parameter change from the accessor above; operand,
                        ' flags and table string stay the same.
                        e = New Talledex.UAU.DAL.JoinCondition("Obs_Ocp", _OrdemCompra.Parameters.Obs_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for TransfCusto_Ocp; a first read adds it to the clause as a
            ''' side effect.
            ''' </summary>
            Public ReadOnly Property TransfCusto_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TransfCusto_Ocp") Then
                        e = _clause.JoinConditions("TransfCusto_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("TransfCusto_Ocp", _OrdemCompra.Parameters.TransfCusto_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for Anexos_Ocp, sharing the clause's JoinConditions with its
            ''' siblings.
            ''' </summary>
            Public ReadOnly Property Anexos_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Anexos_Ocp") Then
                        e = _clause.JoinConditions("Anexos_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("Anexos_Ocp", _OrdemCompra.Parameters.Anexos_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for CasaDecQtde_Ocp; the lookup key and condition name must
            ''' stay identical.
            ''' </summary>
            Public ReadOnly Property CasaDecQtde_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CasaDecQtde_Ocp") Then
                        e = _clause.JoinConditions("CasaDecQtde_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("CasaDecQtde_Ocp", _OrdemCompra.Parameters.CasaDecQtde_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for CasaDecPreco_Ocp, built with the same Equal operand as
            ''' the others.
            ''' </summary>
            Public ReadOnly Property CasaDecPreco_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CasaDecPreco_Ocp") Then
                        e = _clause.JoinConditions("CasaDecPreco_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("CasaDecPreco_Ocp", _OrdemCompra.Parameters.CasaDecPreco_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for NumAc_Ocp; repeated reads find the stored entry instead
            ''' of adding another.
            ''' </summary>
            Public ReadOnly Property NumAc_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumAc_Ocp") Then
                        e = _clause.JoinConditions("NumAc_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("NumAc_Ocp", _OrdemCompra.Parameters.NumAc_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for StatusEnvio_Ocp.
            ''' </summary>
            Public ReadOnly Property StatusEnvio_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("StatusEnvio_Ocp") Then
                        e = _clause.JoinConditions("StatusEnvio_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("StatusEnvio_Ocp", _OrdemCompra.Parameters.StatusEnvio_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for DataEnvioEmail_Ocp; the default operand is Equal, so a
            ''' range test on this column needs the operand changed after retrieval.
            ''' </summary>
            Public ReadOnly Property DataEnvioEmail_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataEnvioEmail_Ocp") Then
                        e = _clause.JoinConditions("DataEnvioEmail_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("DataEnvioEmail_Ocp", _OrdemCompra.Parameters.DataEnvioEmail_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for EMailFornecedor_Ocp.
            ''' </summary>
            Public ReadOnly Property EMailFornecedor_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("EMailFornecedor_Ocp") Then
                        e = _clause.JoinConditions("EMailFornecedor_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("EMailFornecedor_Ocp", _OrdemCompra.Parameters.EMailFornecedor_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for QuemConfReceb_Ocp.
            ''' </summary>
            Public ReadOnly Property QuemConfReceb_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("QuemConfReceb_Ocp") Then
                        e = _clause.JoinConditions("QuemConfReceb_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("QuemConfReceb_Ocp", _OrdemCompra.Parameters.QuemConfReceb_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for DataConfReceb_Ocp, built with Equal like the other date
            ''' column above.
            ''' </summary>
            Public ReadOnly Property DataConfReceb_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataConfReceb_Ocp") Then
                        e = _clause.JoinConditions("DataConfReceb_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("DataConfReceb_Ocp", _OrdemCompra.Parameters.DataConfReceb_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for QtdeDiasEntreg_Ocp.
            ''' </summary>
            Public ReadOnly Property QtdeDiasEntreg_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("QtdeDiasEntreg_Ocp") Then
                        e = _clause.JoinConditions("QtdeDiasEntreg_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("QtdeDiasEntreg_Ocp", _OrdemCompra.Parameters.QtdeDiasEntreg_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for StatusConfForn_Ocp.
            ''' </summary>
            Public ReadOnly Property StatusConfForn_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("StatusConfForn_Ocp") Then
                        e = _clause.JoinConditions("StatusConfForn_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("StatusConfForn_Ocp", _OrdemCompra.Parameters.StatusConfForn_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Get-or-create accessor for ObsConfForn_Ocp, the last column covered here; a new
            ''' column needs one more property copied from this pattern, with matching key, name and
            ''' Parameters entry.
            ''' </summary>
            Public ReadOnly Property ObsConfForn_Ocp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim e As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObsConfForn_Ocp") Then
                        e = _clause.JoinConditions("ObsConfForn_Ocp")
                    Else
                        e = New Talledex.UAU.DAL.JoinCondition("ObsConfForn_Ocp", _OrdemCompra.Parameters.ObsConfForn_Ocp, "", WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
                        _clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

        End Class
    End Class
    ''' <summary>
    ''' Keeps the proxy out of COM type exposure.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' A parameterless public constructor, so the proxy can be created without arguments.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' This is the default property, so callers can write proxy("alias") and get a typed
        ''' _OrdemCompra.JoinClause instead of the base list's item type.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _OrdemCompra.JoinClause
            Get
                Dim e As _OrdemCompra.JoinClause
                ' The Contains check runs first, so an unknown alias yields Nothing rather than
                ' reaching MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each call builds a new JoinClause wrapper, so two lookups of the same alias
                    ' return two separate wrapper objects.
                    e = New _OrdemCompra.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must test for Nothing before reading TearOff properties, or they
                    ' will get a null reference.
                    e = Nothing
                End If
                Return e
            End Get
        End Property
    End Class
End Class
