' Builds equality filters for the entity's query. Each filter pairs a name string with the
' matching member of Parameters and the Equal operand, and is registered on the owning entity's
' Query under its QuerySource. TearOffWhereParameter builds and registers a filter on every
' property read. The WhereClause properties store what TearOff returns in per-column fields, so a
' column registers one filter object until those fields are cleared. WhereClauseReset sets the
' fields back to Nothing and then flushes the query's where parameters, so the next read of a
' cached property builds and registers a new filter.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Back-reference to the owning WhereClause. Each property reaches the entity and its
			''' Query through this clause's _entity, so a tear-off built for one clause always
			''' registers on that clause's entity.
			''' </summary>
			Private _clause As WhereClause

			''' <summary>
			''' Only stores the clause, so building a tear-off changes nothing in the query until a
			''' property is read. A Nothing clause is accepted here, but it raises a
			''' NullReferenceException on the first property read, when _clause._entity is
			''' dereferenced.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Reading this property has a side effect. Every Get creates a new WhereParameter and
			''' passes it to AddWhereParemeter, so two reads (a debugger watch or a log line counts)
			''' make two calls with two distinct objects.
			''' </summary>
			Public ReadOnly Property Empresa_infep() As WhereParameter
				Get
					' The operand is fixed to Equal; this class offers no way to choose another.
					' The name string and the Parameters member are supplied together, so the
					' filter carries both.
					Dim where As WhereParameter = New WhereParameter("Empresa_infep", Parameters.Empresa_infep, WhereParameter.Operand.Equal)
					' QuerySource is read at the moment of the Get and passed first. The filter is
					' therefore tied to whatever source the entity reports when the property is
					' read, not when the tear-off was built.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returns the same reference that was just handed to AddWhereParemeter.
					' WhereClause keeps that reference in a field and tests it with Is Nothing to
					' decide whether to register again.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-and-register steps as Empresa_infep. The name string and the Parameters
			''' member are chosen independently on this line, so renaming one does not rename the
			''' other.
			''' </summary>
			Public ReadOnly Property NumNfe_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumNfe_infep", Parameters.NumNfe_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Num_infep", Parameters.Num_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_infep() As WhereParameter
				Get
					' A new object is built on each read. Two reads give two references that are
					' not the same object, even though they carry an identical name, parameter and
					' operand.
					Dim where As WhereParameter = New WhereParameter("NumProd_infep", Parameters.NumProd_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrProd_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DescrProd_infep", Parameters.DescrProd_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Unid_infep", Parameters.Unid_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_infep() As WhereParameter
				Get
					' Registers an equality test only; the tear-off gives no range or inequality
					' operand for this quantity column.
					Dim where As WhereParameter = New WhereParameter("Qtde_infep", Parameters.Qtde_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValUnit_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValUnit_infep", Parameters.ValUnit_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDescProd_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcDescProd_infep", Parameters.PorcDescProd_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotProd_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotProd_infep", Parameters.ValTotProd_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The name string uses the capitalised "Infep" suffix exactly as the property does. It
			''' is passed unchanged, so editing the literal changes the name the WhereParameter
			''' carries even if the property keeps its name.
			''' </summary>
			Public ReadOnly Property PorcIPI_Infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIPI_Infep", Parameters.PorcIPI_Infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIpi_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIpi_infep", Parameters.ValIpi_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IpiIncideICMS_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IpiIncideICMS_infep", Parameters.IpiIncideICMS_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Another member with the "_Infep" casing, like PorcIPI_Infep, PorcReduc_Infep and
			''' ValBaseIcms_Infep. Each literal is passed as written, whatever case its neighbours
			''' use.
			''' </summary>
			Public ReadOnly Property PorcICMS_Infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcICMS_Infep", Parameters.PorcICMS_Infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcReduc_Infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcReduc_Infep", Parameters.PorcReduc_Infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIcms_Infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseIcms_Infep", Parameters.ValBaseIcms_Infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIcmsProd_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIcmsProd_infep", Parameters.ValIcmsProd_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property St_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("St_infep", Parameters.St_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClassFisc_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ClassFisc_infep", Parameters.ClassFisc_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValOutras_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValOutras_infep", Parameters.ValOutras_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIsenta_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIsenta_infep", Parameters.ValIsenta_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NCM_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NCM_infep", Parameters.NCM_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CFOP_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CFOP_infep", Parameters.CFOP_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every tear-off member, this does not check whether a filter for this name is
			''' already registered. Reading it again calls AddWhereParemeter again.
			''' </summary>
			Public ReadOnly Property CreditaIPI_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CreditaIPI_infep", Parameters.CreditaIPI_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcReducIPI_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcReducIPI_infep", Parameters.PorcReducIPI_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIPI_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseIPI_infep", Parameters.ValBaseIPI_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValOutrasIPI_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValOutrasIPI_infep", Parameters.ValOutrasIPI_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIsentaIPI_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIsentaIPI_infep", Parameters.ValIsentaIPI_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValFrete_infep, ValSeguro_infep and ValDespAcess_infep each register independently.
			''' Reading all three adds three separate equality filters to the same query.
			''' </summary>
			Public ReadOnly Property ValFrete_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValFrete_infep", Parameters.ValFrete_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSeguro_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValSeguro_infep", Parameters.ValSeguro_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like the other tear-off members, this ignores the cached fields of WhereClause. The
			''' cache in the enclosing class is the only thing that stops repeated registration for
			''' a column.
			''' </summary>
			Public ReadOnly Property ValDespAcess_infep() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDespAcess_infep", Parameters.ValDespAcess_infep, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class

#End Region

		''' <summary>
		''' Lazy cache. The first read takes the filter from TearOff, which registers it on the
		''' query, and stores it in _ValBaseIPISeguro_infep_W. Later reads return the stored object
		''' without registering again, until WhereClauseReset clears the field.
		''' </summary>
		Public ReadOnly Property ValBaseIPISeguro_infep() As WhereParameter
			Get
				' Nothing here means the column has had no filter registered through this property
				' since construction or the last reset.
				If _ValBaseIPISeguro_infep_W Is Nothing Then
					' Registration happens inside the TearOff read; the assignment only remembers
					' the result.
					_ValBaseIPISeguro_infep_W = TearOff.ValBaseIPISeguro_infep
				End If
				' Every caller of this property gets the same cached instance for this column
				' until the next reset.
				Return _ValBaseIPISeguro_infep_W
			End Get
		End Property

		''' <summary>
		''' Follows the same check-then-return rule. Because WhereClauseReset clears
		''' _ValIPISeguro_infep_W, a read after a reset registers afresh.
		''' </summary>
		Public ReadOnly Property ValIPISeguro_infep() As WhereParameter
			Get
				If _ValIPISeguro_infep_W Is Nothing Then
					_ValIPISeguro_infep_W = TearOff.ValIPISeguro_infep
				End If
				Return _ValIPISeguro_infep_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPISeguro_infep() As WhereParameter
			Get
				If _ValOutrasIPISeguro_infep_W Is Nothing Then
					_ValOutrasIPISeguro_infep_W = TearOff.ValOutrasIPISeguro_infep
				End If
				Return _ValOutrasIPISeguro_infep_W
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPISeguro_infep() As WhereParameter
			Get
				If _ValIsentaIPISeguro_infep_W Is Nothing Then
					_ValIsentaIPISeguro_infep_W = TearOff.ValIsentaIPISeguro_infep
				End If
				Return _ValIsentaIPISeguro_infep_W
			End Get
		End Property

		Public ReadOnly Property ValBaseIPIDespAcess_infep() As WhereParameter
			Get
				If _ValBaseIPIDespAcess_infep_W Is Nothing Then
					_ValBaseIPIDespAcess_infep_W = TearOff.ValBaseIPIDespAcess_infep
				End If
				Return _ValBaseIPIDespAcess_infep_W
			End Get
		End Property

		Public ReadOnly Property ValIPIDespAcess_infep() As WhereParameter
			Get
				If _ValIPIDespAcess_infep_W Is Nothing Then
					_ValIPIDespAcess_infep_W = TearOff.ValIPIDespAcess_infep
				End If
				Return _ValIPIDespAcess_infep_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIDespAcess_infep() As WhereParameter
			Get
				If _ValOutrasIPIDespAcess_infep_W Is Nothing Then
					_ValOutrasIPIDespAcess_infep_W = TearOff.ValOutrasIPIDespAcess_infep
				End If
				Return _ValOutrasIPIDespAcess_infep_W
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIDespAcess_infep() As WhereParameter
			Get
				If _ValIsentaIPIDespAcess_infep_W Is Nothing Then
					_ValIsentaIPIDespAcess_infep_W = TearOff.ValIsentaIPIDespAcess_infep
				End If
				Return _ValIsentaIPIDespAcess_infep_W
			End Get
		End Property

		''' <summary>
		''' Each property has its own field. Reading ValTotBaseIPI_infep registers only this
		''' column's filter; other columns' filters are not registered until their own properties
		''' are read.
		''' </summary>
		Public ReadOnly Property ValTotBaseIPI_infep() As WhereParameter
			Get
				If _ValTotBaseIPI_infep_W Is Nothing Then
					_ValTotBaseIPI_infep_W = TearOff.ValTotBaseIPI_infep
				End If
				Return _ValTotBaseIPI_infep_W
			End Get
		End Property

		Public ReadOnly Property ValTotIPI_infep() As WhereParameter
			Get
				If _ValTotIPI_infep_W Is Nothing Then
					_ValTotIPI_infep_W = TearOff.ValTotIPI_infep
				End If
				Return _ValTotIPI_infep_W
			End Get
		End Property

		Public ReadOnly Property ValTotOutrasIPI_infep() As WhereParameter
			Get
				If _ValTotOutrasIPI_infep_W Is Nothing Then
					_ValTotOutrasIPI_infep_W = TearOff.ValTotOutrasIPI_infep
				End If
				Return _ValTotOutrasIPI_infep_W
			End Get
		End Property

		Public ReadOnly Property ValTotIsentaIPI_infep() As WhereParameter
			Get
				If _ValTotIsentaIPI_infep_W Is Nothing Then
					_ValTotIsentaIPI_infep_W = TearOff.ValTotIsentaIPI_infep
				End If
				Return _ValTotIsentaIPI_infep_W
			End Get
		End Property

		''' <summary>
		''' Trace: the first read of NumMscPlc_infep finds the field Nothing, so TearOff registers a
		''' filter and it is stored. A second read returns that stored filter and adds nothing.
		''' After WhereClauseReset, a third read finds Nothing again and registers a new filter on
		''' the flushed query.
		''' </summary>
		Public ReadOnly Property NumMscPlc_infep() As WhereParameter
			Get
				If _NumMscPlc_infep_W Is Nothing Then
					_NumMscPlc_infep_W = TearOff.NumMscPlc_infep
				End If
				Return _NumMscPlc_infep_W
			End Get
		End Property

		Public ReadOnly Property AnoPlc_infep() As WhereParameter
			Get
				If _AnoPlc_infep_W Is Nothing Then
					_AnoPlc_infep_W = TearOff.AnoPlc_infep
				End If
				Return _AnoPlc_infep_W
			End Get
		End Property

		Public ReadOnly Property ContaPlc_infep() As WhereParameter
			Get
				If _ContaPlc_infep_W Is Nothing Then
					_ContaPlc_infep_W = TearOff.ContaPlc_infep
				End If
				Return _ContaPlc_infep_W
			End Get
		End Property

		''' <summary>
		''' The property name and its backing field _STCBS_infep_W must stay paired with the TearOff
		''' member of the same name. The getter reads one and writes the other, so renaming one
		''' without the others breaks the cache.
		''' </summary>
		Public ReadOnly Property STCBS_infep() As WhereParameter
			Get
				If _STCBS_infep_W Is Nothing Then
					_STCBS_infep_W = TearOff.STCBS_infep
				End If
				Return _STCBS_infep_W
			End Get
		End Property

		Public ReadOnly Property NumSTCBS_infep() As WhereParameter
			Get
				If _NumSTCBS_infep_W Is Nothing Then
					_NumSTCBS_infep_W = TearOff.NumSTCBS_infep
				End If
				Return _NumSTCBS_infep_W
			End Get
		End Property

		Public ReadOnly Property ClassTribCBS_infep() As WhereParameter
			Get
				If _ClassTribCBS_infep_W Is Nothing Then
					_ClassTribCBS_infep_W = TearOff.ClassTribCBS_infep
				End If
				Return _ClassTribCBS_infep_W
			End Get
		End Property

		Public ReadOnly Property NumCTCBS_infep() As WhereParameter
			Get
				If _NumCTCBS_infep_W Is Nothing Then
					_NumCTCBS_infep_W = TearOff.NumCTCBS_infep
				End If
				Return _NumCTCBS_infep_W
			End Get
		End Property

		Public ReadOnly Property PorcCBS_infep() As WhereParameter
			Get
				If _PorcCBS_infep_W Is Nothing Then
					_PorcCBS_infep_W = TearOff.PorcCBS_infep
				End If
				Return _PorcCBS_infep_W
			End Get
		End Property

		Public ReadOnly Property PorcCBSEfetiva_infep() As WhereParameter
			Get
				If _PorcCBSEfetiva_infep_W Is Nothing Then
					_PorcCBSEfetiva_infep_W = TearOff.PorcCBSEfetiva_infep
				End If
				Return _PorcCBSEfetiva_infep_W
			End Get
		End Property

		''' <summary>
		''' The UF, Municipio and Efetiva variants each have a separate field. Reading one registers
		''' only that one, and resetting clears all of them together.
		''' </summary>
		Public ReadOnly Property PorcIBSUF_infep() As WhereParameter
			Get
				If _PorcIBSUF_infep_W Is Nothing Then
					_PorcIBSUF_infep_W = TearOff.PorcIBSUF_infep
				End If
				Return _PorcIBSUF_infep_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSUFEfetiva_infep() As WhereParameter
			Get
				If _PorcIBSUFEfetiva_infep_W Is Nothing Then
					_PorcIBSUFEfetiva_infep_W = TearOff.PorcIBSUFEfetiva_infep
				End If
				Return _PorcIBSUFEfetiva_infep_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipio_infep() As WhereParameter
			Get
				If _PorcIBSMunicipio_infep_W Is Nothing Then
					_PorcIBSMunicipio_infep_W = TearOff.PorcIBSMunicipio_infep
				End If
				Return _PorcIBSMunicipio_infep_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipioEfetiva_infep() As WhereParameter
			Get
				If _PorcIBSMunicipioEfetiva_infep_W Is Nothing Then
					_PorcIBSMunicipioEfetiva_infep_W = TearOff.PorcIBSMunicipioEfetiva_infep
				End If
				Return _PorcIBSMunicipioEfetiva_infep_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern; the cached object is reused until the reset clears
		''' _ValBaseCBSIBS_infep_W.
		''' </summary>
		Public ReadOnly Property ValBaseCBSIBS_infep() As WhereParameter
			Get
				If _ValBaseCBSIBS_infep_W Is Nothing Then
					_ValBaseCBSIBS_infep_W = TearOff.ValBaseCBSIBS_infep
				End If
				Return _ValBaseCBSIBS_infep_W
			End Get
		End Property

		Public ReadOnly Property ValCBS_infep() As WhereParameter
			Get
				If _ValCBS_infep_W Is Nothing Then
					_ValCBS_infep_W = TearOff.ValCBS_infep
				End If
				Return _ValCBS_infep_W
			End Get
		End Property

		Public ReadOnly Property ValIBSUF_infep() As WhereParameter
			Get
				If _ValIBSUF_infep_W Is Nothing Then
					_ValIBSUF_infep_W = TearOff.ValIBSUF_infep
				End If
				Return _ValIBSUF_infep_W
			End Get
		End Property

		Public ReadOnly Property ValIBSMunicipio_infep() As WhereParameter
			Get
				If _ValIBSMunicipio_infep_W Is Nothing Then
					_ValIBSMunicipio_infep_W = TearOff.ValIBSMunicipio_infep
				End If
				Return _ValIBSMunicipio_infep_W
			End Get
		End Property

		Public ReadOnly Property PorcentReducaoCBS_infep() As WhereParameter
			Get
				If _PorcentReducaoCBS_infep_W Is Nothing Then
					_PorcentReducaoCBS_infep_W = TearOff.PorcentReducaoCBS_infep
				End If
				Return _PorcentReducaoCBS_infep_W
			End Get
		End Property

		''' <summary>
		''' Last cached property here. Its field _PorcentReducaoIBS_infep_W is also the last one
		''' cleared in WhereClauseReset.
		''' </summary>
		Public ReadOnly Property PorcentReducaoIBS_infep() As WhereParameter
			Get
				If _PorcentReducaoIBS_infep_W Is Nothing Then
					_PorcentReducaoIBS_infep_W = TearOff.PorcentReducaoIBS_infep
				End If
				Return _PorcentReducaoIBS_infep_W
			End Get
		End Property

		''' <summary>
		''' Two-step reset: clear the cached fields, then flush the query. Flushing alone would
		''' leave cached properties returning filters that are no longer in the query, and they
		''' would never register again. Clearing alone would leave the old filters in the query
		''' while the next reads added new ones beside them.
		''' </summary>
		Public Sub WhereClauseReset()

		' The list clears fields for the tear-off columns above as well as for the cached
		' properties. Any column whose field is missing from this list keeps its old object across
		' a reset even though the query itself is flushed.
		_Empresa_infep_W = Nothing
		_NumNfe_infep_W = Nothing
		_Num_infep_W = Nothing
		_NumProd_infep_W = Nothing
		_DescrProd_infep_W = Nothing
		_Unid_infep_W = Nothing
		_Qtde_infep_W = Nothing
		_ValUnit_infep_W = Nothing
		_PorcDescProd_infep_W = Nothing
		_ValTotProd_infep_W = Nothing
		_PorcIPI_Infep_W = Nothing
		_ValIpi_infep_W = Nothing
		_IpiIncideICMS_infep_W = Nothing
		_PorcICMS_Infep_W = Nothing
		_PorcReduc_Infep_W = Nothing
		_ValBaseIcms_Infep_W = Nothing
		_ValIcmsProd_infep_W = Nothing
		_St_infep_W = Nothing
		_ClassFisc_infep_W = Nothing
		_ValOutras_infep_W = Nothing
		_ValIsenta_infep_W = Nothing
		_NCM_infep_W = Nothing
		_CFOP_infep_W = Nothing
		_CreditaIPI_infep_W = Nothing
		_PorcReducIPI_infep_W = Nothing
		_ValBaseIPI_infep_W = Nothing
		_ValOutrasIPI_infep_W = Nothing
		_ValIsentaIPI_infep_W = Nothing
		_ValFrete_infep_W = Nothing
		_ValSeguro_infep_W = Nothing
		_ValDespAcess_infep_W = Nothing
		_ValDesconto_infep_W = Nothing
		_ValBaseICMSFrete_infep_W = Nothing
		_ValICMSFrete_infep_W = Nothing
		_ValOutrasFrete_infep_W = Nothing
		_ValIsentaFrete_infep_W = Nothing
		_ValBaseICMSSeguro_infep_W = Nothing
		_ValICMSSeguro_infep_W = Nothing
		_ValOutrasSeguro_infep_W = Nothing
		_ValIsentaSeguro_infep_W = Nothing
		_ValBaseICMSDespAcess_infep_W = Nothing
		_ValICMSDespAcess_infep_W = Nothing
		_ValOutrasDespAcess_infep_W = Nothing
		_ValIsentaDespAcess_infep_W = Nothing
		_ValBaseICMSSub_infep_W = Nothing
		_ValICMSSub_infep_W = Nothing
		_PorcICMSSub_infep_W = Nothing
		_Tipo_infep_W = Nothing
		_NumSTPis_infep_W = Nothing
		_NumSTCofins_infep_W = Nothing
		_ValBasePisCredito_infep_W = Nothing
		_PorcPisCredito_infep_W = Nothing
		_ValPisCredito_infep_W = Nothing
		_ValBaseCofinsCredito_infep_W = Nothing
		_PorcCofinsCredito_infep_W = Nothing
		_ValCofinsCredito_infep_W = Nothing
		_NaturezaCredito_infep_W = Nothing
		_STPis_infep_W = Nothing
		_STCofins_infep_W = Nothing
		_NumSTIcms_infep_W = Nothing
		_ValTotBaseICMS_infep_W = Nothing
		_ValTotICMS_infep_W = Nothing
		_ValTotOutras_infep_W = Nothing
		_ValTotIsenta_infep_W = Nothing
		_CodigoEAN_infep_W = Nothing
		_ModalidadeBaseICMS_infep_W = Nothing
		_ModalidadeBaseICMSSub_infep_W = Nothing
		_PorcMargemICMSSub_infep_W = Nothing
		_PorcReducICMSSub_infep_W = Nothing
		_StIPI_infep_W = Nothing
		_MotivoDesoneracaoICMS_infep_W = Nothing
		_CodNatOper_infep_W = Nothing
		_NumSTIpi_infep_W = Nothing
		_NumApi_infep_W = Nothing
		_CEST_infep_W = Nothing
		_NumCSOSN_infep_W = Nothing
		_CSOSN_infep_W = Nothing
		_OrigemProduto_infep_W = Nothing
		_PorcCreditoSimplesNacional_infep_W = Nothing
		_ValCreditoSimplesNacional_infep_W = Nothing
		_ValBaseIPIFrete_infep_W = Nothing
		_ValIPIFrete_infep_W = Nothing
		_ValOutrasIPIFrete_infep_W = Nothing
		_ValIsentaIPIFrete_infep_W = Nothing
		_ValBaseIPISeguro_infep_W = Nothing
		_ValIPISeguro_infep_W = Nothing
		_ValOutrasIPISeguro_infep_W = Nothing
		_ValIsentaIPISeguro_infep_W = Nothing
		_ValBaseIPIDespAcess_infep_W = Nothing
		_ValIPIDespAcess_infep_W = Nothing
		_ValOutrasIPIDespAcess_infep_W = Nothing
		_ValIsentaIPIDespAcess_infep_W = Nothing
		_ValTotBaseIPI_infep_W = Nothing
		_ValTotIPI_infep_W = Nothing
		_ValTotOutrasIPI_infep_W = Nothing
		_ValTotIsentaIPI_infep_W = Nothing
		_NumMscPlc_infep_W = Nothing
		_AnoPlc_infep_W = Nothing
		_ContaPlc_infep_W = Nothing
		_STCBS_infep_W = Nothing
		_NumSTCBS_infep_W = Nothing
		_ClassTribCBS_infep_W = Nothing
		_NumCTCBS_infep_W = Nothing
		_PorcCBS_infep_W = Nothing
		_PorcCBSEfetiva_infep_W = Nothing
		_PorcIBSUF_infep_W = Nothing
		_PorcIBSUFEfetiva_infep_W = Nothing
		_PorcIBSMunicipio_infep_W = Nothing
		_PorcIBSMunicipioEfetiva_infep_W = Nothing
		_ValBaseCBSIBS_infep_W = Nothing
		_ValCBS_infep_W = Nothing
		_ValIBSUF_infep_W = Nothing
		_ValIBSMunicipio_infep_W = Nothing
		_PorcentReducaoCBS_infep_W = Nothing
		' The final field is cleared before the flush. No cached reference is left pointing at a
		' filter the flush is about to remove.
		_PorcentReducaoIBS_infep_W = Nothing

		' Runs after every field above is set to Nothing. Once it returns, each property whose
		' field was cleared registers a new filter on its next read.
		Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class
#End Region	

End Class
