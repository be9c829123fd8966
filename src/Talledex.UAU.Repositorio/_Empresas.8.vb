' Exposes the Empresas columns as join conditions on a join clause and lets joins be read back by
' alias as Empresas join clauses. Each property on TearOffJoinParameter reads the clause's
' JoinConditions under the column's name. On the first read it builds an Equal condition for that
' column tagged "Empresas" and registers it with AddJoinCondition. Later reads return that same
' object, so settings made on it carry over. JoinsProxy wraps each stored join, found by its
' alias, in a new JoinClause.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient

Partial Public MustInherit Class _Empresas
	Inherits SqlClientEntity

	#Region "Where Clause"
    Partial Public Class JoinClause

		#Region "TearOff's"
		Partial Public Class TearOffJoinParameter

			#Region "InsSuframa_emp"
        ''' <summary>
        ''' The first read creates and registers the condition, and later reads return the stored
        ''' one. For example, reading InsSuframa_emp twice gives one shared condition rather than
        ''' two entries on the clause.
        ''' </summary>
        Public ReadOnly Property InsSuframa_emp() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim e As Talledex.UAU.DAL.JoinCondition
                ' Checking first avoids building a second condition for a column the clause
                ' already holds. Keep this key equal to the name passed to the constructor below
                ' when renaming.
                If _clause.JoinConditions.ContainsKey("InsSuframa_emp") Then
                    e = _clause.JoinConditions("InsSuframa_emp")
                Else
                    ' Uses the column's entry in Parameters with the Equal operand. The last
                    ' argument names the Empresas table.
                    e = New Talledex.UAU.DAL.JoinCondition("InsSuframa_emp", Parameters.InsSuframa_emp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Empresas")
                    ' Registering here is what lets the ContainsKey check find this condition on
                    ' the next read.
                    _clause.AddJoinCondition(e)
                End If
                Return e
            End Get
        End Property

			#End Region

			#Region "NumBrr_emp"
        Public ReadOnly Property NumBrr_emp() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim e As Talledex.UAU.DAL.JoinCondition
                If _clause.JoinConditions.ContainsKey("NumBrr_emp") Then
                    e = _clause.JoinConditions("NumBrr_emp")
                Else
                    ' Same lazy create-and-register pattern as InsSuframa_emp, applied to the
                    ' NumBrr_emp column.
                    e = New Talledex.UAU.DAL.JoinCondition("NumBrr_emp", Parameters.NumBrr_emp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Empresas")
                    _clause.AddJoinCondition(e)
                End If
                Return e
            End Get
        End Property

			#End Region

			#Region "NumLogr_emp"
        Public ReadOnly Property NumLogr_emp() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim e As Talledex.UAU.DAL.JoinCondition
                If _clause.JoinConditions.ContainsKey("NumLogr_emp") Then
                    e = _clause.JoinConditions("NumLogr_emp")
                Else
                    e = New Talledex.UAU.DAL.JoinCondition("NumLogr_emp", Parameters.NumLogr_emp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Empresas")
                    _clause.AddJoinCondition(e)
                End If
                Return e
            End Get
        End Property

			#End Region

			#Region "CodPesEmpresa_emp"
        Public ReadOnly Property CodPesEmpresa_emp() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim e As Talledex.UAU.DAL.JoinCondition
                If _clause.JoinConditions.ContainsKey("CodPesEmpresa_emp") Then
                    e = _clause.JoinConditions("CodPesEmpresa_emp")
                Else
                    e = New Talledex.UAU.DAL.JoinCondition("CodPesEmpresa_emp", Parameters.CodPesEmpresa_emp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Empresas")
                    _clause.AddJoinCondition(e)
                End If
                Return e
            End Get
        End Property

			#End Region

			#Region "CodGrupo_emp"
        Public ReadOnly Property CodGrupo_emp() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim e As Talledex.UAU.DAL.JoinCondition
                If _clause.JoinConditions.ContainsKey("CodGrupo_emp") Then
                    e = _clause.JoinConditions("CodGrupo_emp")
                Else
                    e = New Talledex.UAU.DAL.JoinCondition("CodGrupo_emp", Parameters.CodGrupo_emp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Empresas")
                    _clause.AddJoinCondition(e)
                End If
                Return e
            End Get
        End Property

			#End Region

			#Region "NomeFantasia_emp"
        Public ReadOnly Property NomeFantasia_emp() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim e As Talledex.UAU.DAL.JoinCondition
                If _clause.JoinConditions.ContainsKey("NomeFantasia_emp") Then
                    e = _clause.JoinConditions("NomeFantasia_emp")
                Else
                    ' The last accessor in the pattern. It uses the same Equal operand and
                    ' "Empresas" tag as the others.
                    e = New Talledex.UAU.DAL.JoinCondition("NomeFantasia_emp", Parameters.NomeFantasia_emp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Empresas")
                    _clause.AddJoinCondition(e)
                End If
                Return e
            End Get
        End Property

			#End Region


		End Class
		#End Region

    End Class

	#End Region

	#Region "Properties Collection"

	''' <summary>
	''' ComVisible(False) keeps this collection type hidden from COM clients.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows hides the base indexer so that callers get a typed Empresas JoinClause instead
        ''' of the base item.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As Talledex.UAU.Repositorio._Empresas.JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' Each call builds a new wrapper around the stored join. Two reads of one
                    ' alias therefore give distinct objects over the same underlying join.
                    Return New Talledex.UAU.Repositorio._Empresas.JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' An unknown alias gives Nothing rather than an exception, so callers must test
                ' the result before using it.
                Return Nothing
            End Get
        End Property

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

	#End Region

End Class
