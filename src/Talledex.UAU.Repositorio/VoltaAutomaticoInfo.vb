''' <summary>
''' Holds one record of sixteen values in typed fields, each read and written through an Overridable
''' property, and hands out a column-names object that is created lazily. The fields are Protected,
''' so a subclass can read or write them directly without going through the properties. Three fields
''' are Nullable: Empresa_va, MesReferencia_va and PeriodoTransfSaldoSI_va. Their properties still
''' return a plain Short, Date or Byte by reading .Value. After the parameterless constructor those
''' three must be assigned before they are read, whereas the full constructor fills every value. The
''' AutoDual attribute exposes the public members to COM clients through a generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VoltaAutomaticoInfo
	Inherits Talledex.UAU.DAL.Info
	
	
#Region "Definice de Variaveis"
	
	Protected _Num_va As Integer
	''' <summary>
	''' Nullable, so the field can be empty, but the Empresa_va property exposes a plain Short; see
	''' its getter for what happens when the field is empty.
	''' </summary>
	Protected _Empresa_va As Nullable(Of Short)
	Protected _Obra_va As String
	Protected _CodGrupoObr_va As String
	Protected _AcaoPgtoSemQ_v As Byte
	Protected _AcaoServicoNaoAcompanhado_va As Byte
	Protected _AcaoDescartarPredecessorasServ_va As Byte
	Protected _AcaoPedidosEmCotacao_va As Byte
	Protected _AcaoEstoqueNaoAplicado_va As Byte
	Protected _AcaoPgtoAcompEntrega_va As Byte
	Protected _AcaoSolicitacaoReplan_va As Byte
	Protected _AcaoSaldoSI_va As Byte
	Protected _AcaoLiberarPlan_va As Byte
	Protected _TipoFechamento_va As Byte
	Protected _MesReferencia_va As Nullable(Of Date)
	Protected _PeriodoTransfSaldoSI_va As Nullable(Of Byte)
	
#End Region
	
	#region "Construtores"
	
	''' <summary>
	''' Leaves the three Nullable fields empty, the Integer and Byte fields at zero and the strings
	''' at Nothing, so Empresa_va, MesReferencia_va and PeriodoTransfSaldoSI_va throw if read before
	''' they are set.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub
	
	
	''' <summary>
	''' Every parameter is non-nullable, so an object built here always has all three Nullable
	''' fields filled. This overload cannot leave a value absent; passing 0 stores 0 as a present
	''' value.
	''' </summary>
	Public Sub New( _
				ByVal Num_va As Integer, _
				ByVal Empresa_va As Short, _
				ByVal Obra_va As String, _
				ByVal CodGrupoObr_va As String, _
				ByVal AcaoPgtoSemQ_v As Byte, _
				ByVal AcaoServicoNaoAcompanhado_va As Byte, _
				ByVal AcaoDescartarPredecessorasServ_va As Byte, _
				ByVal AcaoPedidosEmCotacao_va As Byte, _
				ByVal AcaoEstoqueNaoAplicado_va As Byte, _
				ByVal AcaoPgtoAcompEntrega_va As Byte, _
				ByVal AcaoSolicitacaoReplan_va As Byte, _
				ByVal AcaoSaldoSI_va As Byte, _
				ByVal AcaoLiberarPlan_va As Byte, _
				ByVal TipoFechamento_va As Byte, _
				ByVal MesReferencia_va As Date, _
				ByVal PeriodoTransfSaldoSI_va As Byte)
		
		MyBase.New()
		
		' Each assignment goes through the Overridable property rather than the field, so a
		' subclass override of a setter runs during construction. Me. marks the property on the
		' left; without it the same-named parameter would be assigned to itself.
		Me.Num_va = Num_va
		Me.Empresa_va = Empresa_va
		Me.Obra_va = Obra_va
		Me.CodGrupoObr_va = CodGrupoObr_va
		Me.AcaoPgtoSemQ_v = AcaoPgtoSemQ_v
		Me.AcaoServicoNaoAcompanhado_va = AcaoServicoNaoAcompanhado_va
		Me.AcaoDescartarPredecessorasServ_va = AcaoDescartarPredecessorasServ_va
		Me.AcaoPedidosEmCotacao_va = AcaoPedidosEmCotacao_va
		Me.AcaoEstoqueNaoAplicado_va = AcaoEstoqueNaoAplicado_va
		Me.AcaoPgtoAcompEntrega_va = AcaoPgtoAcompEntrega_va
		Me.AcaoSolicitacaoReplan_va = AcaoSolicitacaoReplan_va
		Me.AcaoSaldoSI_va = AcaoSaldoSI_va
		Me.AcaoLiberarPlan_va = AcaoLiberarPlan_va
		Me.TipoFechamento_va = TipoFechamento_va
		Me.MesReferencia_va = MesReferencia_va
		Me.PeriodoTransfSaldoSI_va = PeriodoTransfSaldoSI_va
	End Sub
	
#End Region
	
#Region "Propriedades"
	
	Public Overridable Property Num_va() As Integer
		Get
			Return _Num_va
		End Get
		Set
			_Num_va = Value
		End Set
	End Property
	
	Public Overridable Property Empresa_va() As Short
		Get
			' Reading .Value throws InvalidOperationException while the field is empty, for
			' example on a default-constructed object before any set. After Empresa_va = 5 the
			' field holds 5 and this getter returns 5.
			Return _Empresa_va.Value
		End Get
		Set
			' The Short widens to Nullable(Of Short), so any set, including 0, leaves the field
			' non-empty; only direct access to the Protected field can empty it again.
			_Empresa_va = Value
		End Set
	End Property
	
	Public Overridable Property Obra_va() As String
		Get
			Return _Obra_va
		End Get
		Set
			_Obra_va = Value
		End Set
	End Property
	
	Public Overridable Property CodGrupoObr_va() As String
		Get
			Return _CodGrupoObr_va
		End Get
		Set
			_CodGrupoObr_va = Value
		End Set
	End Property
	
	Public Overridable Property AcaoPgtoSemQ_v() As Byte
		Get
			Return _AcaoPgtoSemQ_v
		End Get
		Set
			_AcaoPgtoSemQ_v = Value
		End Set
	End Property
	
	Public Overridable Property AcaoServicoNaoAcompanhado_va() As Byte
		Get
			Return _AcaoServicoNaoAcompanhado_va
		End Get
		Set
			_AcaoServicoNaoAcompanhado_va = Value
		End Set
	End Property
	
	Public Overridable Property AcaoDescartarPredecessorasServ_va() As Byte
		Get
			Return _AcaoDescartarPredecessorasServ_va
		End Get
		Set
			_AcaoDescartarPredecessorasServ_va = Value
		End Set
	End Property
	
	Public Overridable Property AcaoPedidosEmCotacao_va() As Byte
		Get
			Return _AcaoPedidosEmCotacao_va
		End Get
		Set
			_AcaoPedidosEmCotacao_va = Value
		End Set
	End Property
	
	Public Overridable Property AcaoEstoqueNaoAplicado_va() As Byte
		Get
			Return _AcaoEstoqueNaoAplicado_va
		End Get
		Set
			_AcaoEstoqueNaoAplicado_va = Value
		End Set
	End Property
	
	Public Overridable Property AcaoPgtoAcompEntrega_va() As Byte
		Get
			Return _AcaoPgtoAcompEntrega_va
		End Get
		Set
			_AcaoPgtoAcompEntrega_va = Value
		End Set
	End Property
	
	Public Overridable Property AcaoSolicitacaoReplan_va() As Byte
		Get
			Return _AcaoSolicitacaoReplan_va
		End Get
		Set
			_AcaoSolicitacaoReplan_va = Value
		End Set
	End Property
	
	Public Overridable Property AcaoSaldoSI_va() As Byte
		Get
			Return _AcaoSaldoSI_va
		End Get
		Set
			_AcaoSaldoSI_va = Value
		End Set
	End Property
	
	Public Overridable Property AcaoLiberarPlan_va() As Byte
		Get
			Return _AcaoLiberarPlan_va
		End Get
		Set
			_AcaoLiberarPlan_va = Value
		End Set
	End Property
	
	Public Overridable Property TipoFechamento_va() As Byte
		Get
			Return _TipoFechamento_va
		End Get
		Set
			_TipoFechamento_va = Value
		End Set
	End Property
	
	Public Overridable Property MesReferencia_va() As Date
		Get
			' Throws InvalidOperationException under the same rule as Empresa_va until a month has
			' been assigned.
			Return _MesReferencia_va.Value
		End Get
		Set
			_MesReferencia_va = Value
		End Set
	End Property
	
	Public Overridable Property PeriodoTransfSaldoSI_va() As Byte
		Get
			' Throws InvalidOperationException until set, even though the other Byte properties of
			' this class read 0 when never assigned.
			Return _PeriodoTransfSaldoSI_va.Value
		End Get
		Set
			_PeriodoTransfSaldoSI_va = Value
		End Set
	End Property
	
#End Region
	
#Region "Definicoes do Objeto"
	
	''' <summary>
	''' Creates the column-names object on the first call and keeps it in _columnNames, so later
	''' calls on the same instance return that cached object instead of building a new one.
	''' </summary>
	Public Function ColumnNames() As _VoltaAutomatico.VoltaAutomaticoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _VoltaAutomatico.VoltaAutomaticoColumnNames()
		End If
		
		Return _columnNames
	End Function
	
	Private _columnNames As _VoltaAutomatico.VoltaAutomaticoColumnNames
	
#End Region
	
End Class
