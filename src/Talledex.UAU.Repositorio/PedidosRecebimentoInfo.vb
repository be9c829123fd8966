' Holds one record of _pr values as a mutable object that COM clients can also use, set either
' property by property or through the 27-argument constructor. Each property only reads or writes
' its private field. Five backing fields are Nullable: ValorReajustado_pr, DataVenc_pr,
' DataCancel_pr, ValorDesc_pr and ValorTot_pr. Their getters throw InvalidOperationException until
' assigned, while every other property returns its type's default when unset. ColumnNames lazily
' creates and caches one column-name object per instance.
Imports Talledex.UAU.DAL
''' <summary>
''' Under AutoDual, the COM interface layout follows the order of public members, so inserting or
''' reordering properties changes it for early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class PedidosRecebimentoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Needed because the 27-argument constructor suppresses the implicit parameterless one. Plain
    ''' fields start at 0, False, Nothing or #1/1/0001#, and the five Nullable fields start empty.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so derived setters run here. Me. is needed
    ''' because each parameter shares its property's name. Because DataVenc_pr and DataCancel_pr
    ''' take a Date, a Nothing argument arrives as #1/1/0001 12:00:00 AM# and is stored as present,
    ''' so after this constructor the five Nullable fields all hold values.
    ''' </summary>
    Sub New(ByVal Num_pr As Long, ByVal Empresa_pr As Short, ByVal Obra_pr As String, ByVal NumVend_pr As Integer, ByVal NumParc_pr As Integer, ByVal Tipo_pr As String, ByVal NumParcGer_pr As Integer, ByVal DataCalculo_pr As Date, ByVal ValorReajustado_pr As Double, ByVal DataVenc_pr As Date, ByVal NumPedido_pr As Integer, ByVal Status_pr As Integer, ByVal NumProduto_pr As Integer, ByVal Referencia_pr As String, ByVal Modalidade_pr As Short, ByVal MaxParcelamento_pr As Short, ByVal Adquirente_pr As Short, ByVal DataCad_pr As Date, ByVal UsrCad_pr As String, ByVal DataCancel_pr As Date, ByVal UsrCancel_pr As String, ByVal NumEst_pr As Short, ByVal ValorDesc_pr As Double, ByVal PartePac_pr As Boolean, ByVal Antecipacao_pr As Boolean, ByVal Origem_pr As Byte, ByVal ValorTot_pr As Double)
        Me.Num_pr = Num_pr
        Me.Empresa_pr = Empresa_pr
        Me.Obra_pr = Obra_pr
        Me.NumVend_pr = NumVend_pr
        Me.NumParc_pr = NumParc_pr
        Me.Tipo_pr = Tipo_pr
        Me.NumParcGer_pr = NumParcGer_pr
        Me.DataCalculo_pr = DataCalculo_pr
        Me.ValorReajustado_pr = ValorReajustado_pr
        Me.DataVenc_pr = DataVenc_pr
        Me.NumPedido_pr = NumPedido_pr
        Me.Status_pr = Status_pr
        Me.NumProduto_pr = NumProduto_pr
        Me.Referencia_pr = Referencia_pr
        Me.Modalidade_pr = Modalidade_pr
        Me.MaxParcelamento_pr = MaxParcelamento_pr
        Me.Adquirente_pr = Adquirente_pr
        Me.DataCad_pr = DataCad_pr
        Me.UsrCad_pr = UsrCad_pr
        Me.DataCancel_pr = DataCancel_pr
        Me.UsrCancel_pr = UsrCancel_pr
        Me.NumEst_pr = NumEst_pr
        Me.ValorDesc_pr = ValorDesc_pr
        Me.PartePac_pr = PartePac_pr
        Me.Antecipacao_pr = Antecipacao_pr
        Me.Origem_pr = Origem_pr
        Me.ValorTot_pr = ValorTot_pr
    End Sub

    ''' <summary>
    ''' Long, unlike the Integer NumVend_pr and NumPedido_pr, so it holds values beyond 2147483647,
    ''' up to 9223372036854775807.
    ''' </summary>
    Private _Num_pr As Long

    Public Overridable Property Num_pr As Long
        Get
            Return _Num_pr
        End Get

        Set(ByVal value As Long)

            _Num_pr = value
        End Set
    End Property

    Private _Empresa_pr As Short

    Public Overridable Property Empresa_pr As Short
        Get
            Return _Empresa_pr
        End Get

        Set(ByVal value As Short)

            _Empresa_pr = value
        End Set
    End Property

    Private _Obra_pr As String

    Public Overridable Property Obra_pr As String
        Get
            Return _Obra_pr
        End Get

        Set(ByVal value As String)

            _Obra_pr = value
        End Set
    End Property

    Private _NumVend_pr As Integer

    Public Overridable Property NumVend_pr As Integer
        Get
            Return _NumVend_pr
        End Get

        Set(ByVal value As Integer)

            _NumVend_pr = value
        End Set
    End Property

    Private _NumParc_pr As Integer

    Public Overridable Property NumParc_pr As Integer
        Get
            Return _NumParc_pr
        End Get

        Set(ByVal value As Integer)

            _NumParc_pr = value
        End Set
    End Property

    Private _Tipo_pr As String

    Public Overridable Property Tipo_pr As String
        Get
            Return _Tipo_pr
        End Get

        Set(ByVal value As String)

            _Tipo_pr = value
        End Set
    End Property

    Private _NumParcGer_pr As Integer

    Public Overridable Property NumParcGer_pr As Integer
        Get
            Return _NumParcGer_pr
        End Get

        Set(ByVal value As Integer)

            _NumParcGer_pr = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Date, so it reads #1/1/0001 12:00:00 AM# when unset, while DataVenc_pr below throws
    ''' instead.
    ''' </summary>
    Private _DataCalculo_pr As Date

    Public Overridable Property DataCalculo_pr As Date
        Get
            Return _DataCalculo_pr
        End Get

        Set(ByVal value As Date)

            _DataCalculo_pr = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Double): reading it before assignment throws InvalidOperationException. The same
    ''' applies to ValorDesc_pr and ValorTot_pr, so each of those three must be set separately
    ''' before being read.
    ''' </summary>
    Private _ValorReajustado_pr As Nullable(Of Double)

    Public Overridable Property ValorReajustado_pr As Double
        Get
            Return _ValorReajustado_pr.Value
        End Get

        Set(ByVal value As Double)

            _ValorReajustado_pr = value
        End Set
    End Property

    ''' <summary>
    ''' DataVenc_pr and DataCancel_pr are the only Nullable dates here, and the getter throws until
    ''' a value has been written.
    ''' </summary>
    Private _DataVenc_pr As Nullable(Of Date)

    Public Overridable Property DataVenc_pr As Date
        Get
            Return _DataVenc_pr.Value
        End Get

        Set(ByVal value As Date)

            _DataVenc_pr = value
        End Set
    End Property

    Private _NumPedido_pr As Integer

    Public Overridable Property NumPedido_pr As Integer
        Get
            Return _NumPedido_pr
        End Get

        Set(ByVal value As Integer)

            _NumPedido_pr = value
        End Set
    End Property

    Private _Status_pr As Integer

    Public Overridable Property Status_pr As Integer
        Get
            Return _Status_pr
        End Get

        Set(ByVal value As Integer)

            _Status_pr = value
        End Set
    End Property

    Private _NumProduto_pr As Integer

    Public Overridable Property NumProduto_pr As Integer
        Get
            Return _NumProduto_pr
        End Get

        Set(ByVal value As Integer)

            _NumProduto_pr = value
        End Set
    End Property

    Private _Referencia_pr As String

    Public Overridable Property Referencia_pr As String
        Get
            Return _Referencia_pr
        End Get

        Set(ByVal value As String)

            _Referencia_pr = value
        End Set
    End Property

    ''' <summary>
    ''' Modalidade_pr, MaxParcelamento_pr and Adquirente_pr are Shorts limited to -32768 to 32767. A
    ''' caller converting 40000 with CShort gets OverflowException before the setter runs.
    ''' </summary>
    Private _Modalidade_pr As Short

    Public Overridable Property Modalidade_pr As Short
        Get
            Return _Modalidade_pr
        End Get

        Set(ByVal value As Short)

            _Modalidade_pr = value
        End Set
    End Property

    Private _MaxParcelamento_pr As Short

    Public Overridable Property MaxParcelamento_pr As Short
        Get
            Return _MaxParcelamento_pr
        End Get

        Set(ByVal value As Short)

            _MaxParcelamento_pr = value
        End Set
    End Property

    Private _Adquirente_pr As Short

    Public Overridable Property Adquirente_pr As Short
        Get
            Return _Adquirente_pr
        End Get

        Set(ByVal value As Short)

            _Adquirente_pr = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Date, so it reads #1/1/0001# when unset, unlike DataCancel_pr, which throws.
    ''' </summary>
    Private _DataCad_pr As Date

    Public Overridable Property DataCad_pr As Date
        Get
            Return _DataCad_pr
        End Get

        Set(ByVal value As Date)

            _DataCad_pr = value
        End Set
    End Property

    Private _UsrCad_pr As String

    Public Overridable Property UsrCad_pr As String
        Get
            Return _UsrCad_pr
        End Get

        Set(ByVal value As String)

            _UsrCad_pr = value
        End Set
    End Property

    ''' <summary>
    ''' Because the setter takes a non-nullable Date, once this field has a value this property
    ''' cannot return it to empty.
    ''' </summary>
    Private _DataCancel_pr As Nullable(Of Date)

    Public Overridable Property DataCancel_pr As Date
        Get
            Return _DataCancel_pr.Value
        End Get

        Set(ByVal value As Date)

            _DataCancel_pr = value
        End Set
    End Property

    Private _UsrCancel_pr As String

    Public Overridable Property UsrCancel_pr As String
        Get
            Return _UsrCancel_pr
        End Get

        Set(ByVal value As String)

            _UsrCancel_pr = value
        End Set
    End Property

    Private _NumEst_pr As Short

    Public Overridable Property NumEst_pr As Short
        Get
            Return _NumEst_pr
        End Get

        Set(ByVal value As Short)

            _NumEst_pr = value
        End Set
    End Property

    Private _ValorDesc_pr As Nullable(Of Double)

    Public Overridable Property ValorDesc_pr As Double
        Get
            Return _ValorDesc_pr.Value
        End Get

        Set(ByVal value As Double)

            _ValorDesc_pr = value
        End Set
    End Property

    ''' <summary>
    ''' PartePac_pr and Antecipacao_pr are plain Booleans that read False until assigned.
    ''' </summary>
    Private _PartePac_pr As Boolean

    Public Overridable Property PartePac_pr As Boolean
        Get
            Return _PartePac_pr
        End Get

        Set(ByVal value As Boolean)

            _PartePac_pr = value
        End Set
    End Property

    Private _Antecipacao_pr As Boolean

    Public Overridable Property Antecipacao_pr As Boolean
        Get
            Return _Antecipacao_pr
        End Get

        Set(ByVal value As Boolean)

            _Antecipacao_pr = value
        End Set
    End Property

    ''' <summary>
    ''' Byte, so only 0 to 255 can be stored. Out-of-range conversions throw OverflowException at
    ''' the caller.
    ''' </summary>
    Private _Origem_pr As Byte

    Public Overridable Property Origem_pr As Byte
        Get
            Return _Origem_pr
        End Get

        Set(ByVal value As Byte)

            _Origem_pr = value
        End Set
    End Property

    ''' <summary>
    ''' The last Nullable field. Read before assignment, it throws InvalidOperationException rather
    ''' than returning 0.0.
    ''' </summary>
    Private _ValorTot_pr As Nullable(Of Double)

    Public Overridable Property ValorTot_pr As Double
        Get
            Return _ValorTot_pr.Value
        End Get

        Set(ByVal value As Double)

            _ValorTot_pr = value
        End Set
    End Property

    Private cfv As _PedidosRecebimento.PedidosRecebimentoColumnNames

    ''' <summary>
    ''' Returns a column-name object created on the first call and then kept in cfv, so repeated
    ''' calls on one PedidosRecebimentoInfo return the same instance.
    ''' </summary>
    Public Function ColumnNames() As _PedidosRecebimento.PedidosRecebimentoColumnNames
        If cfv Is Nothing Then
            cfv = New _PedidosRecebimento.PedidosRecebimentoColumnNames
        End If

        Return cfv

    End Function

End Class
