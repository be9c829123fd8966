' Holds one record as a plain data object: a string code and eleven Byte settings, nine of them
' stored in Nullable(Of Byte) fields. Values go in either all at once through the twelve-argument
' constructor or one by one through the setters, and both paths pass through the Overridable
' properties into the Protected fields. Reading a nullable-backed property before anything was
' stored in it throws InvalidOperationException. The two plain Byte properties read 0 instead, and
' the code reads Nothing. ColumnNames hands out a helper built on first use and kept for the life
' of the object.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Namespace Global.Talledex.UAU.Repositorio

''' <summary>
''' AutoDual has COM generate a dual class interface from the public members, so COM clients can
''' bind to the properties either early or by name.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigAprovacaoGruposDeObraInfo
    Inherits Talledex.UAU.DAL.Info

    #Region "Private Members"
    ''' <summary>
    ''' Protected fields let a subclass read and write values directly, bypassing the Overridable
    ''' properties.
    ''' </summary>
    Protected _CodGrpObra_caeo As String 
	Protected _NumAprovacaoContrato_caeo As Nullable(of Byte) 
	Protected _NumAprovacaoMedicao_caeo As Nullable(of Byte) 
	Protected _NumAprovacaoSolicitacaoPgto_caeo As Nullable(of Byte) 
	Protected _NumAprovacaoItensPedido_caeo As Nullable(of Byte) 
	Protected _NumAprovacaoCotacaoPorObra_caeo As Nullable(of Byte) 
	Protected _NumAprovacaoItensExtrapolados_caeo As Nullable(of Byte) 
	Protected _NumAprovacaoRequisicao_caeo As Nullable(of Byte) 
	''' <summary>
	''' Plain Byte, unlike the nullable neighbours, so it starts at 0 and its getter never throws.
	''' </summary>
	Protected _UtilizarAprovacoes_caeo As Byte 
	Protected _NumAprovFechaCompra_caeo As Nullable(of Byte) 
	Protected _AlterarParcialContAprov_caeo As Byte 
	Protected _NumAprovacaoFatDireto_caeo As Nullable(of Byte) 
    #End Region

    #Region "Constructors"
    ''' <summary>
    ''' Leaves all nine nullable fields empty, so each must be set before its property is read.
    ''' </summary>
    public Sub New()
    End Sub

    ''' <summary>
    ''' The parameters are plain Byte, so this constructor fills every nullable field and no getter
    ''' throws afterwards.
    ''' </summary>
    public Sub New( _
        ByVal CodGrpObra_caeo As String _
        , ByVal NumAprovacaoContrato_caeo As Byte _
        , ByVal NumAprovacaoMedicao_caeo As Byte _
        , ByVal NumAprovacaoSolicitacaoPgto_caeo As Byte _
        , ByVal NumAprovacaoItensPedido_caeo As Byte _
        , ByVal NumAprovacaoCotacaoPorObra_caeo As Byte _
        , ByVal NumAprovacaoItensExtrapolados_caeo As Byte _
        , ByVal NumAprovacaoRequisicao_caeo As Byte _
        , ByVal UtilizarAprovacoes_caeo As Byte _
        , ByVal NumAprovFechaCompra_caeo As Byte _
        , ByVal AlterarParcialContAprov_caeo As Byte _
        , ByVal NumAprovacaoFatDireto_caeo As Byte _
        )
	' The assignments below go through the Overridable properties, so a subclass's overriding
	' setters run here, before the subclass constructor body.
	MyBase.New()
		Me.CodGrpObra_caeo = CodGrpObra_caeo
		Me.NumAprovacaoContrato_caeo = NumAprovacaoContrato_caeo
		Me.NumAprovacaoMedicao_caeo = NumAprovacaoMedicao_caeo
		Me.NumAprovacaoSolicitacaoPgto_caeo = NumAprovacaoSolicitacaoPgto_caeo
		Me.NumAprovacaoItensPedido_caeo = NumAprovacaoItensPedido_caeo
		Me.NumAprovacaoCotacaoPorObra_caeo = NumAprovacaoCotacaoPorObra_caeo
		Me.NumAprovacaoItensExtrapolados_caeo = NumAprovacaoItensExtrapolados_caeo
		Me.NumAprovacaoRequisicao_caeo = NumAprovacaoRequisicao_caeo
		Me.UtilizarAprovacoes_caeo = UtilizarAprovacoes_caeo
		Me.NumAprovFechaCompra_caeo = NumAprovFechaCompra_caeo
		Me.AlterarParcialContAprov_caeo = AlterarParcialContAprov_caeo
		Me.NumAprovacaoFatDireto_caeo = NumAprovacaoFatDireto_caeo
    End Sub
    #End Region

    #Region "Public Properties"
    public Overridable Property CodGrpObra_caeo As String
		Get
			Return Me._CodGrpObra_caeo
		End Get
		Set(Value As String)
			Me._CodGrpObra_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovacaoContrato_caeo As Byte
		Get
			' Example: New ConfigAprovacaoGruposDeObraInfo().NumAprovacaoContrato_caeo throws
			' InvalidOperationException, while after assigning 3 it returns 3.
			Return Me._NumAprovacaoContrato_caeo.Value
		End Get
		Set(Value As Byte)
			' The Byte widens into the Nullable field. Assigning Nothing passes Byte 0, so this
			' property can never put the field back to empty.
			Me._NumAprovacaoContrato_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovacaoMedicao_caeo As Byte
		Get
			Return Me._NumAprovacaoMedicao_caeo.Value
		End Get
		Set(Value As Byte)
			Me._NumAprovacaoMedicao_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovacaoSolicitacaoPgto_caeo As Byte
		Get
			Return Me._NumAprovacaoSolicitacaoPgto_caeo.Value
		End Get
		Set(Value As Byte)
			Me._NumAprovacaoSolicitacaoPgto_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovacaoItensPedido_caeo As Byte
		Get
			Return Me._NumAprovacaoItensPedido_caeo.Value
		End Get
		Set(Value As Byte)
			Me._NumAprovacaoItensPedido_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovacaoCotacaoPorObra_caeo As Byte
		Get
			Return Me._NumAprovacaoCotacaoPorObra_caeo.Value
		End Get
		Set(Value As Byte)
			Me._NumAprovacaoCotacaoPorObra_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovacaoItensExtrapolados_caeo As Byte
		Get
			Return Me._NumAprovacaoItensExtrapolados_caeo.Value
		End Get
		Set(Value As Byte)
			Me._NumAprovacaoItensExtrapolados_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovacaoRequisicao_caeo As Byte
		Get
			Return Me._NumAprovacaoRequisicao_caeo.Value
		End Get
		Set(Value As Byte)
			Me._NumAprovacaoRequisicao_caeo = Value
		End Set
	End Property
	
    public Overridable Property UtilizarAprovacoes_caeo As Byte
		Get
			Return Me._UtilizarAprovacoes_caeo
		End Get
		Set(Value As Byte)
			Me._UtilizarAprovacoes_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovFechaCompra_caeo As Byte
		Get
			Return Me._NumAprovFechaCompra_caeo.Value
		End Get
		Set(Value As Byte)
			Me._NumAprovFechaCompra_caeo = Value
		End Set
	End Property
	
    public Overridable Property AlterarParcialContAprov_caeo As Byte
		Get
			Return Me._AlterarParcialContAprov_caeo
		End Get
		Set(Value As Byte)
			Me._AlterarParcialContAprov_caeo = Value
		End Set
	End Property
	
    public Overridable Property NumAprovacaoFatDireto_caeo As Byte
		Get
			Return Me._NumAprovacaoFatDireto_caeo.Value
		End Get
		Set(Value As Byte)
			Me._NumAprovacaoFatDireto_caeo = Value
		End Set
	End Property
    #End Region

    #Region "Query"
    private _columnNames As Talledex.UAU.Repositorio._ConfigAprovacaoGruposDeObra.ConfigAprovacaoGruposDeObraColumnNames
    ''' <summary>
    ''' Declared Overloads, not Overrides, so it is not a virtual override of any base member.
    ''' </summary>
    Public Overloads Function ColumnNames() As Talledex.UAU.Repositorio._ConfigAprovacaoGruposDeObra.ConfigAprovacaoGruposDeObraColumnNames
        ' Builds the helper only on the first call for this object and returns the same instance
        ' on every later call.
        If (_columnNames Is Nothing) Then
            _columnNames = New Talledex.UAU.Repositorio._ConfigAprovacaoGruposDeObra.ConfigAprovacaoGruposDeObraColumnNames()
        End If
        Return _columnNames
    End Function
    #End Region

End Class

End Namespace
