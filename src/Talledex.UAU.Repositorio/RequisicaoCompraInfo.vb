' Holds one purchase-requisition row as a plain object built on Info, with nineteen Protected
' fields behind Overridable properties and a lazily cached column-name object from ColumnNames.
' Eleven fields are Nullable in storage, yet their properties and the full constructor use the
' plain underlying type. Values therefore flow in as plain numbers and dates and are wrapped into
' the Nullable fields by the setters. After the full constructor every field holds a value; after
' the parameterless one the Nullable fields hold none.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes a generated dual COM interface built from the public members, so their names,
''' order and types form the contract COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicaoCompraInfo
    Inherits Info
  
    ''' <summary>
    ''' Empresa_ReqComp is a Short, holding -32768 through 32767; after the parameterless
    ''' constructor the non-Nullable numeric fields start at 0 and Obra_ReqComp at Nothing.
    ''' </summary>
    Protected _Empresa_ReqComp As Short
    Protected _Obra_ReqComp As String
    Protected _NumPed_ReqComp As Integer
    Protected _Num_ReqComp As Integer
    Protected _CodForn_ReqComp As Integer
    Protected _Estagio_ReqComp As Byte
    ''' <summary>
    ''' NumOC_ReqComp and the other Nullable fields below can be empty only until first assigned:
    ''' every setter takes a plain value, so any write, for example NumOC_ReqComp = 0, leaves
    ''' HasValue True with Value 0.
    ''' </summary>
    Protected _NumOC_ReqComp As System.Nullable(Of Integer)
    Protected _NumAc_ReqComp As System.Nullable(Of Integer)
    Protected _NumPedFrete_ReqComp As System.Nullable(Of Integer)
    Protected _Confirmada_ReqComp As Byte
    Protected _Tipo_ReqComp As Byte
    Protected _NumReqG_ReqComp As System.Nullable(Of Integer)
    Protected _Origem_ReqComp As System.Nullable(Of Byte)
    Protected _ReqFatDireto_ReqComp As System.Nullable(Of Integer)
    Protected _DiasPgtoAposEmissaoNF_ReqComp As System.Nullable(Of Short)
    Protected _ControlaEst_ReqComp As System.Nullable(Of Byte)
    Protected _AcompEnt_ReqComp As System.Nullable(Of Byte)
    Protected _DtPrevisaoEnt_ReqComp As System.Nullable(Of Date)
    Protected _DtVencimento_ReqComp As System.Nullable(Of Date)
#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes plain Integer, Byte, Short and Date arguments even for Nullable-backed fields, so this
    ''' constructor cannot leave any of them empty; a caller with no value for NumOC_ReqComp must
    ''' still pass a number, which is stored as a real value. Me. selects the property over the
    ''' same-named parameter.
    ''' </summary>
    Public Sub New(ByVal Empresa_ReqComp As Short, ByVal Obra_ReqComp As String, ByVal NumPed_ReqComp As Integer, ByVal Num_ReqComp As Integer, ByVal CodForn_ReqComp As Integer, ByVal Estagio_ReqComp As Byte, ByVal NumOC_ReqComp As Integer, ByVal NumAc_ReqComp As Integer, ByVal NumPedFrete_ReqComp As Integer, ByVal Confirmada_ReqComp As Byte, ByVal Tipo_ReqComp As Byte, ByVal NumReqG_ReqComp As Integer, ByVal Origem_ReqComp As Byte, ByVal ReqFatDireto_ReqComp As Integer, ByVal DiasPgtoAposEmissaoNF_ReqComp As Short, ByVal ControlaEst_ReqComp As Byte, ByVal AcompEnt_ReqComp As Byte, ByVal DtPrevisaoEnt_ReqComp As Date, ByVal DtVencimento_ReqComp As Date)
        Me.Empresa_ReqComp = Empresa_ReqComp
        Me.Obra_ReqComp = Obra_ReqComp
        Me.NumPed_ReqComp = NumPed_ReqComp
        Me.Num_ReqComp = Num_ReqComp
        Me.CodForn_ReqComp = CodForn_ReqComp
        Me.Estagio_ReqComp = Estagio_ReqComp
        ' Each assignment passes through the property setter, where the Integer is wrapped into
        ' Nullable(Of Integer), and a derived override of NumOC_ReqComp runs here as well.
        Me.NumOC_ReqComp = NumOC_ReqComp
        Me.NumAc_ReqComp = NumAc_ReqComp
        Me.NumPedFrete_ReqComp = NumPedFrete_ReqComp
        Me.Confirmada_ReqComp = Confirmada_ReqComp
        Me.Tipo_ReqComp = Tipo_ReqComp
        Me.NumReqG_ReqComp = NumReqG_ReqComp
        Me.Origem_ReqComp = Origem_ReqComp
        Me.ReqFatDireto_ReqComp = ReqFatDireto_ReqComp
        Me.DiasPgtoAposEmissaoNF_ReqComp = DiasPgtoAposEmissaoNF_ReqComp
        Me.ControlaEst_ReqComp = ControlaEst_ReqComp
        Me.AcompEnt_ReqComp = AcompEnt_ReqComp
        Me.DtPrevisaoEnt_ReqComp = DtPrevisaoEnt_ReqComp
        Me.DtVencimento_ReqComp = DtVencimento_ReqComp
    End Sub
#End Region

#Region " Propriedades "
    Public Overridable Property Empresa_ReqComp() As Short
        Get
            Return _Empresa_ReqComp
        End Get
        Set(ByVal Value As Short)
            _Empresa_ReqComp = Value
        End Set
    End Property

    Public Overridable Property Obra_ReqComp() As String
        Get
            Return _Obra_ReqComp
        End Get
        Set(ByVal Value As String)
            _Obra_ReqComp = Value
        End Set
    End Property

    Public Overridable Property NumPed_ReqComp() As Integer
        Get
            Return _NumPed_ReqComp
        End Get
        Set(ByVal Value As Integer)
            _NumPed_ReqComp = Value
        End Set
    End Property

    Public Overridable Property Num_ReqComp() As Integer
        Get
            Return _Num_ReqComp
        End Get
        Set(ByVal Value As Integer)
            _Num_ReqComp = Value
        End Set
    End Property

    Public Overridable Property CodForn_ReqComp() As Integer
        Get
            Return _CodForn_ReqComp
        End Get
        Set(ByVal Value As Integer)
            _CodForn_ReqComp = Value
        End Set
    End Property

    Public Overridable Property Estagio_ReqComp() As Byte
        Get
            Return _Estagio_ReqComp
        End Get
        Set(ByVal Value As Byte)
            _Estagio_ReqComp = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the Nullable field as a plain Integer through VB's implicit narrowing
    ''' conversion; when the field holds a value such as 1520, that value is returned unchanged.
    ''' </summary>
    Public Overridable Property NumOC_ReqComp() As Integer
        Get
            Return _NumOC_ReqComp
        End Get
        Set(ByVal Value As Integer)
            _NumOC_ReqComp = Value
        End Set
    End Property

    Public Overridable Property NumAc_ReqComp() As Integer
        Get
            Return _NumAc_ReqComp
        End Get
        Set(ByVal Value As Integer)
            _NumAc_ReqComp = Value
        End Set
    End Property

    Public Overridable Property NumPedFrete_ReqComp() As Integer
        Get
            Return _NumPedFrete_ReqComp
        End Get
        Set(ByVal Value As Integer)
            _NumPedFrete_ReqComp = Value
        End Set
    End Property

    Public Overridable Property Confirmada_ReqComp() As Byte
        Get
            Return _Confirmada_ReqComp
        End Get
        Set(ByVal Value As Byte)
            _Confirmada_ReqComp = Value
        End Set
    End Property

    Public Overridable Property Tipo_ReqComp() As Byte
        Get
            Return _Tipo_ReqComp
        End Get
        Set(ByVal Value As Byte)
            _Tipo_ReqComp = Value
        End Set
    End Property

    Public Overridable Property NumReqG_ReqComp() As Integer
        Get
            Return _NumReqG_ReqComp
        End Get
        Set(ByVal Value As Integer)
            _NumReqG_ReqComp = Value
        End Set
    End Property

    Public Overridable Property Origem_ReqComp() As Byte
        Get
            Return _Origem_ReqComp
        End Get
        Set(ByVal Value As Byte)
            _Origem_ReqComp = Value
        End Set
    End Property

    Public Overridable Property ReqFatDireto_ReqComp() As Integer
        Get
            Return _ReqFatDireto_ReqComp
        End Get
        Set(ByVal Value As Integer)
            _ReqFatDireto_ReqComp = Value
        End Set
    End Property

    ''' <summary>
    ''' DiasPgtoAposEmissaoNF_ReqComp is exposed as a Short, so values written through it are
    ''' limited to -32768 through 32767, even though storage is Nullable(Of Short).
    ''' </summary>
    Public Overridable Property DiasPgtoAposEmissaoNF_ReqComp() As Short
        Get
            Return _DiasPgtoAposEmissaoNF_ReqComp
        End Get
        Set(ByVal Value As Short)
            _DiasPgtoAposEmissaoNF_ReqComp = Value
        End Set
    End Property

    Public Overridable Property ControlaEst_ReqComp() As Byte
        Get
            Return _ControlaEst_ReqComp
        End Get
        Set(ByVal Value As Byte)
            _ControlaEst_ReqComp = Value
        End Set
    End Property

    Public Overridable Property AcompEnt_ReqComp() As Byte
        Get
            Return _AcompEnt_ReqComp
        End Get
        Set(ByVal Value As Byte)
            _AcompEnt_ReqComp = Value
        End Set
    End Property

    ''' <summary>
    ''' Both date properties return the stored Nullable(Of Date) as a plain Date and wrap any value
    ''' that is set into the Nullable field.
    ''' </summary>
    Public Overridable Property DtPrevisaoEnt_ReqComp() As Date
        Get
            Return _DtPrevisaoEnt_ReqComp
        End Get
        Set(ByVal Value As Date)
            _DtPrevisaoEnt_ReqComp = Value
        End Set
    End Property

    Public Overridable Property DtVencimento_ReqComp() As Date
        Get
            Return _DtVencimento_ReqComp
        End Get
        Set(ByVal Value As Date)
            _DtVencimento_ReqComp = Value
        End Set
    End Property

#Region " ColumnNames "
    ' Usado pelo método ColumnNames() para evitar constante criação de objetos
    ' desnecessários.
    Dim cnk As _RequisicaoCompra.RequisicaoCompraColumnNames

#End Region
#End Region

#Region " Metodos "
        ''' <summary>
    ''' Retorna um objeto com os nomes das colunas da tabela ou view que esta
    ''' classe representa.  Pode ser usado ao criar expressões de critérios
    ''' (<c>Criteria</c>), ordenações (<c>SortOrder</c>) e assim por diante,
    ''' onde se necessita usar o nome da coluna.
    ''' </summary>
    Public Function ColumnNames() As _RequisicaoCompra.RequisicaoCompraColumnNames
        ' cnk starts as Nothing; the first call creates the column-name object and caches it, and
        ' every later call on this instance returns that same reference instead of building a new
        ' one.
        If cnk Is Nothing Then
            cnk = New _RequisicaoCompra.RequisicaoCompraColumnNames
        End If

        Return cnk
    End Function
#End Region

End Class
