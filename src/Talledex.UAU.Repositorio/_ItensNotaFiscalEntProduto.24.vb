' Adds join-condition accessors for the tax and rate columns of ItensNotaFiscalEntProduto to the
' partial entity class, plus a typed indexer over named joins. Each property on
' TearOffJoinParameter looks up its column key in the clause's JoinConditions and, on a miss,
' builds an Equal condition bound to the matching Parameters entry and registers it. Later reads
' of the same property hit the stored entry, so every read returns one shared condition that
' callers set up in place. A condition becomes part of the clause only once its property is first
' read. JoinsProxy hands back a JoinClause wrapper for a stored join alias, or Nothing when the
' alias is unknown.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

			#Region "ItensNotaFiscalEntProduto.NumSTCBS_infep"
			''' <summary>
			''' Get-or-create accessor: the first read creates and registers the condition, and
			''' later reads return that same instance. Every property below repeats this shape with
			''' a different column key.
			''' </summary>
			Public ReadOnly Property NumSTCBS_infep() As JoinCondition
				Get
					' Starts as Nothing and is assigned on both branches below, so the getter
					' never returns Nothing.
					Dim where As JoinCondition = Nothing
					' The lookup literal must stay identical to the name passed to the constructor
					' below; if the two drift apart, the lookup could keep missing and a new
					' condition would be built on every read.
					If Me._clause.JoinConditions.ContainsKey("NumSTCBS_infep") Then
						where = Me._clause.JoinConditions.Item("NumSTCBS_infep")
					Else
						' Defaults to the Equal operand and tags the condition with the table
						' name, tying it to the Parameters entry of the same column; callers
						' change the operand or value afterwards on the returned object.
						where = New JoinCondition("NumSTCBS_infep", _ItensNotaFiscalEntProduto.Parameters.NumSTCBS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						' The getter itself registers the condition, so merely reading this
						' property, even from a debugger watch, adds a condition for this column
						' to the clause.
						Me._clause.AddJoinCondition(where)
					End If
					' Returns the stored instance rather than a copy, so changes the caller makes
					' to it show up in the clause.
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.ClassTribCBS_infep"
			''' <summary>
			''' Same get-or-create pattern, keyed by the ClassTribCBS_infep column.
			''' </summary>
			Public ReadOnly Property ClassTribCBS_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ClassTribCBS_infep") Then
						where = Me._clause.JoinConditions.Item("ClassTribCBS_infep")
					Else
						where = New JoinCondition("ClassTribCBS_infep", _ItensNotaFiscalEntProduto.Parameters.ClassTribCBS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.NumCTCBS_infep"
			Public ReadOnly Property NumCTCBS_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumCTCBS_infep") Then
						where = Me._clause.JoinConditions.Item("NumCTCBS_infep")
					Else
						where = New JoinCondition("NumCTCBS_infep", _ItensNotaFiscalEntProduto.Parameters.NumCTCBS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.PorcCBS_infep"
			''' <summary>
			''' Same pattern for the PorcCBS_infep column; the next property covers
			''' PorcCBSEfetiva_infep under its own key, so each gets a separate condition.
			''' </summary>
			Public ReadOnly Property PorcCBS_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcCBS_infep") Then
						where = Me._clause.JoinConditions.Item("PorcCBS_infep")
					Else
						where = New JoinCondition("PorcCBS_infep", _ItensNotaFiscalEntProduto.Parameters.PorcCBS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.PorcCBSEfetiva_infep"
			Public ReadOnly Property PorcCBSEfetiva_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcCBSEfetiva_infep") Then
						where = Me._clause.JoinConditions.Item("PorcCBSEfetiva_infep")
					Else
						where = New JoinCondition("PorcCBSEfetiva_infep", _ItensNotaFiscalEntProduto.Parameters.PorcCBSEfetiva_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.PorcIBSUF_infep"
			''' <summary>
			''' PorcIBSUF_infep and PorcIBSUFEfetiva_infep are keyed separately, so setting one
			''' leaves the other untouched.
			''' </summary>
			Public ReadOnly Property PorcIBSUF_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcIBSUF_infep") Then
						where = Me._clause.JoinConditions.Item("PorcIBSUF_infep")
					Else
						where = New JoinCondition("PorcIBSUF_infep", _ItensNotaFiscalEntProduto.Parameters.PorcIBSUF_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.PorcIBSUFEfetiva_infep"
			Public ReadOnly Property PorcIBSUFEfetiva_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcIBSUFEfetiva_infep") Then
						where = Me._clause.JoinConditions.Item("PorcIBSUFEfetiva_infep")
					Else
						where = New JoinCondition("PorcIBSUFEfetiva_infep", _ItensNotaFiscalEntProduto.Parameters.PorcIBSUFEfetiva_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.PorcIBSMunicipio_infep"
			Public ReadOnly Property PorcIBSMunicipio_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipio_infep") Then
						where = Me._clause.JoinConditions.Item("PorcIBSMunicipio_infep")
					Else
						where = New JoinCondition("PorcIBSMunicipio_infep", _ItensNotaFiscalEntProduto.Parameters.PorcIBSMunicipio_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.PorcIBSMunicipioEfetiva_infep"
			Public ReadOnly Property PorcIBSMunicipioEfetiva_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipioEfetiva_infep") Then
						where = Me._clause.JoinConditions.Item("PorcIBSMunicipioEfetiva_infep")
					Else
						where = New JoinCondition("PorcIBSMunicipioEfetiva_infep", _ItensNotaFiscalEntProduto.Parameters.PorcIBSMunicipioEfetiva_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.ValBaseCBSIBS_infep"
			''' <summary>
			''' Same pattern for ValBaseCBSIBS_infep, with the key literal and the Parameters member
			''' both spelled ValBaseCBSIBS_infep.
			''' </summary>
			Public ReadOnly Property ValBaseCBSIBS_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValBaseCBSIBS_infep") Then
						where = Me._clause.JoinConditions.Item("ValBaseCBSIBS_infep")
					Else
						where = New JoinCondition("ValBaseCBSIBS_infep", _ItensNotaFiscalEntProduto.Parameters.ValBaseCBSIBS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.ValCBS_infep"
			''' <summary>
			''' The value-column accessors from here on work like the rate accessors above: one
			''' condition per key, created on first read.
			''' </summary>
			Public ReadOnly Property ValCBS_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValCBS_infep") Then
						where = Me._clause.JoinConditions.Item("ValCBS_infep")
					Else
						where = New JoinCondition("ValCBS_infep", _ItensNotaFiscalEntProduto.Parameters.ValCBS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.ValIBSUF_infep"
			Public ReadOnly Property ValIBSUF_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValIBSUF_infep") Then
						where = Me._clause.JoinConditions.Item("ValIBSUF_infep")
					Else
						where = New JoinCondition("ValIBSUF_infep", _ItensNotaFiscalEntProduto.Parameters.ValIBSUF_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.ValIBSMunicipio_infep"
			Public ReadOnly Property ValIBSMunicipio_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("ValIBSMunicipio_infep") Then
						where = Me._clause.JoinConditions.Item("ValIBSMunicipio_infep")
					Else
						where = New JoinCondition("ValIBSMunicipio_infep", _ItensNotaFiscalEntProduto.Parameters.ValIBSMunicipio_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.PorcentReducaoCBS_infep"
			''' <summary>
			''' The two reduction-percentage accessors that close the class follow the same
			''' get-or-create logic with their own keys.
			''' </summary>
			Public ReadOnly Property PorcentReducaoCBS_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcentReducaoCBS_infep") Then
						where = Me._clause.JoinConditions.Item("PorcentReducaoCBS_infep")
					Else
						where = New JoinCondition("PorcentReducaoCBS_infep", _ItensNotaFiscalEntProduto.Parameters.PorcentReducaoCBS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ItensNotaFiscalEntProduto.PorcentReducaoIBS_infep"
			Public ReadOnly Property PorcentReducaoIBS_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcentReducaoIBS_infep") Then
						where = Me._clause.JoinConditions.Item("PorcentReducaoIBS_infep")
					Else
						where = New JoinCondition("PorcentReducaoIBS_infep", _ItensNotaFiscalEntProduto.Parameters.PorcentReducaoIBS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region


		End Class

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' ComVisible(False) keeps this proxy out of COM interop even if the assembly is exposed to
    ''' COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


#Region "ItensNotaFiscalEntProduto Joins"
		#Region "Default"
			''' <summary>
			''' Shadows hides the base indexer so that joins[alias] returns the typed JoinClause of
			''' this entity instead of the base list's item type.
			''' </summary>
			Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As _ItensNotaFiscalEntProduto.JoinClause
			Get
				' Checks membership first, so an alias that was never added gives Nothing instead
				' of reaching the base Item call.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every access; two reads of joins("a")
					' give two different objects over the same stored join, so compare the stored
					' join, not the wrappers, by reference.
					Return New _ItensNotaFiscalEntProduto.JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias returns Nothing rather than throwing; for example
					' joins("x") before any join named "x" exists yields Nothing, so callers must
					' check for it before use.
					Return Nothing
				End If
			End Get
			End Property
		#End Region

#End Region

	End Class

#End Region

End Class
