' Extends the _CapacitacaoRH entity with typed accessors for building join conditions on its
' columns, and with a lookup of joined clauses by alias. Each property under TearOffJoinParameter
' looks up a condition by its column name in the enclosing clause's JoinConditions collection. On
' the first read it creates an equality condition for that column and registers it; later reads
' return the registered object. Callers can therefore read a property repeatedly and configure the
' result without adding duplicates. JoinsProxy sits on the dynamic-query join list and wraps an
' existing entry in a JoinClause when asked by alias.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.ComponentModel
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity


		#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

#Region "JoinParameter TearOffJoin"
            ''' <summary>
            ''' The lookup key, the first JoinCondition argument and the Parameters member all use
            ''' the property's own name, and they must stay identical so a later read finds the
            ''' cached entry. For example, the first read of NumHorTr_CapRh adds one condition; a
            ''' second read finds key "NumHorTr_CapRh" and returns that same instance, so the clause
            ''' still holds one.
            ''' </summary>
            Public ReadOnly Property NumHorTr_CapRh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' Create-or-reuse branch: only a missing key causes construction, so duplicate
                    ' conditions for one column cannot arise through these properties.
                    If Not _clause.JoinConditions.ContainsKey("NumHorTr_CapRh") Then
                        where = New Talledex.UAU.DAL.JoinCondition("NumHorTr_CapRh", _CapacitacaoRH.Parameters.NumHorTr_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        ' Where and where are the same local, since Visual Basic ignores case.
                        ' Registration happens before returning, so even a read whose result is
                        ' never configured leaves the condition in the clause.
                        _clause.AddJoinCondition(Where)
                    else
                        ' Reuse path: the caller receives the stored object, so changes made
                        ' through it affect the condition already held by the clause.
                        where = _clause.JoinConditions("NumHorTr_CapRh")
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Same create-or-reuse pattern, keyed on FeriasColetivas_CapRh.
            ''' </summary>
            Public ReadOnly Property FeriasColetivas_CapRh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("FeriasColetivas_CapRh") Then
                        where = New Talledex.UAU.DAL.JoinCondition("FeriasColetivas_CapRh", _CapacitacaoRH.Parameters.FeriasColetivas_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(Where)
                    else
                        where = _clause.JoinConditions("FeriasColetivas_CapRh")
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Same pattern, keyed on EmpAdmissao_CapRH; the uppercase RH suffix must match the
            ''' Parameters member exactly.
            ''' </summary>
            Public ReadOnly Property EmpAdmissao_CapRH() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("EmpAdmissao_CapRH") Then
                        where = New Talledex.UAU.DAL.JoinCondition("EmpAdmissao_CapRH", _CapacitacaoRH.Parameters.EmpAdmissao_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(Where)
                    else
                        where = _clause.JoinConditions("EmpAdmissao_CapRH")
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Same pattern, keyed on ObraAdmissao_CapRH, also with the uppercase RH suffix.
            ''' </summary>
            Public ReadOnly Property ObraAdmissao_CapRH() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("ObraAdmissao_CapRH") Then
                        where = New Talledex.UAU.DAL.JoinCondition("ObraAdmissao_CapRH", _CapacitacaoRH.Parameters.ObraAdmissao_CapRH, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(Where)
                    else
                        where = _clause.JoinConditions("ObraAdmissao_CapRH")
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Same pattern, keyed on BancoHora_CapRh.
            ''' </summary>
            Public ReadOnly Property BancoHora_CapRh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("BancoHora_CapRh") Then
                        where = New Talledex.UAU.DAL.JoinCondition("BancoHora_CapRh", _CapacitacaoRH.Parameters.BancoHora_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(Where)
                    else
                        where = _clause.JoinConditions("BancoHora_CapRh")
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Same pattern, keyed on ContabilizaPagadora_CapRh.
            ''' </summary>
            Public ReadOnly Property ContabilizaPagadora_CapRh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("ContabilizaPagadora_CapRh") Then
                        where = New Talledex.UAU.DAL.JoinCondition("ContabilizaPagadora_CapRh", _CapacitacaoRH.Parameters.ContabilizaPagadora_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(Where)
                    else
                        where = _clause.JoinConditions("ContabilizaPagadora_CapRh")
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Same pattern, keyed on IndicaCalculoIRRF_CapRh; like the others, it defaults to
            ''' Operand.Equal.
            ''' </summary>
            Public ReadOnly Property IndicaCalculoIRRF_CapRh() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not _clause.JoinConditions.ContainsKey("IndicaCalculoIRRF_CapRh") Then
                        where = New Talledex.UAU.DAL.JoinCondition("IndicaCalculoIRRF_CapRh", _CapacitacaoRH.Parameters.IndicaCalculoIRRF_CapRh, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(Where)
                    else
                        where = _clause.JoinConditions("IndicaCalculoIRRF_CapRh")
                    End If
                    Return where
                End Get
            End Property


#End Region

        End Class
    End Class

    ''' <summary>
    ''' Hidden from COM interop, so only .NET callers reach this indexer.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy 
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' An unknown alias yields Nothing rather than an exception, so callers must test the
        ''' result before using it.
        ''' </summary>
        Default Public  ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A fresh JoinClause wrapper is built on every read, so two reads of one alias
                    ' give distinct wrappers around the same base entry.
                    Return New JoinClause(MyBase.Item(JoinedAlias))

                End If
                ' Reached only when the base list has no entry for the alias.
                Return Nothing
            End Get
        End Property

    End Class


		#End Region	


End Class
