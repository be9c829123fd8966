' Holds one split-confirmation row for a boleto as a property bag. Each value sits in a private
' backing field behind an overridable property. Values are filled either one by one after the
' parameterless constructor or all at once by the full constructor. The type inherits from Info
' and exposes its members to COM. ColumnNames hands out a lazily built column-name object for this
' entity.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._BoletoConfirmadoSplit

''' <summary>
''' AutoDual generates a dual COM class interface, so COM clients can bind to these members late
''' through IDispatch or early through the vtable; adding or reordering public members changes that
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class BoletoConfirmadoSplitInfo
    Inherits Info

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the overridable properties rather than the backing fields, so a subclass
    ''' that overrides a setter sees every value during construction; the Short, Long and Integer
    ''' parameters are the same Int16, Int64 and Int32 types the properties use.
    ''' </summary>
    Public Sub New(ByVal Num_bcs As Integer, _
                   ByVal SeuNum_bcs As Long, _
                   ByVal Banco_bcs As Short, _
                   ByVal NumBol_bcs As Integer, _
                   ByVal CodPes_bcs As Integer, _
                   ByVal TipoRateio_bcs As Byte, _
                   ByVal Agencia_bcs As String, _
                   ByVal Conta_bcs As String, _
                   ByVal Valor_bcs As Double, _
                   ByVal ValorLiquido_bcs As Double, _
                   ByVal Ocorrencia_bcs As String, _
                   ByVal DataCredito_bcs As Date, _
                   ByVal ValorCredito_bcs As Double)
        MyBase.New
        Me.Num_bcs = Num_bcs
        Me.SeuNum_bcs = SeuNum_bcs
        Me.Banco_bcs = Banco_bcs
        Me.NumBol_bcs = NumBol_bcs
        Me.CodPes_bcs = CodPes_bcs
        Me.TipoRateio_bcs = TipoRateio_bcs
        Me.Agencia_bcs = Agencia_bcs
        Me.Conta_bcs = Conta_bcs
        Me.Valor_bcs = Valor_bcs
        Me.ValorLiquido_bcs = ValorLiquido_bcs
        Me.Ocorrencia_bcs = Ocorrencia_bcs
        Me.DataCredito_bcs = DataCredito_bcs
        Me.ValorCredito_bcs = ValorCredito_bcs
    End Sub



    Private _Num_bcs As int32
    Public Overridable Property Num_bcs() As int32
        Get
            Return _Num_bcs        
        End Get
        Set(ByVal Value As int32)
            _Num_bcs = Value
        End Set
    End Property



    Private _SeuNum_bcs As int64
    Public Overridable Property SeuNum_bcs() As int64
        Get
            Return _SeuNum_bcs        
        End Get
        Set(ByVal Value As int64)
            _SeuNum_bcs = Value
        End Set
    End Property



    Private _Banco_bcs As int16
    Public Overridable Property Banco_bcs() As int16
        Get
            Return _Banco_bcs        
        End Get
        Set(ByVal Value As int16)
            _Banco_bcs = Value
        End Set
    End Property



    Private _NumBol_bcs As int32
    Public Overridable Property NumBol_bcs() As int32
        Get
            Return _NumBol_bcs        
        End Get
        Set(ByVal Value As int32)
            _NumBol_bcs = Value
        End Set
    End Property



    Private _CodPes_bcs As int32
    Public Overridable Property CodPes_bcs() As int32
        Get
            Return _CodPes_bcs        
        End Get
        Set(ByVal Value As int32)
            _CodPes_bcs = Value
        End Set
    End Property



    ''' <summary>
    ''' Byte storage limits the value to 0 through 255; the constructor parameter is Byte too, so a
    ''' wider number must be converted by the caller before it arrives.
    ''' </summary>
    Private _TipoRateio_bcs As Byte
    Public Overridable Property TipoRateio_bcs() As Byte
        Get
            Return _TipoRateio_bcs        
        End Get
        Set(ByVal Value As Byte)
            _TipoRateio_bcs = Value
        End Set
    End Property



    Private _Agencia_bcs As string
    Public Overridable Property Agencia_bcs() As string
        Get
            Return _Agencia_bcs        
        End Get
        Set(ByVal Value As string)
            _Agencia_bcs = Value
        End Set
    End Property



    Private _Conta_bcs As string
    Public Overridable Property Conta_bcs() As string
        Get
            Return _Conta_bcs        
        End Get
        Set(ByVal Value As string)
            _Conta_bcs = Value
        End Set
    End Property



    Private _Valor_bcs As double
    Public Overridable Property Valor_bcs() As double
        Get
            Return _Valor_bcs        
        End Get
        Set(ByVal Value As double)
            _Valor_bcs = Value
        End Set
    End Property



    Private _ValorLiquido_bcs As double
    Public Overridable Property ValorLiquido_bcs() As double
        Get
            Return _ValorLiquido_bcs        
        End Get
        Set(ByVal Value As double)
            _ValorLiquido_bcs = Value
        End Set
    End Property



    Private _Ocorrencia_bcs As string
    Public Overridable Property Ocorrencia_bcs() As string
        Get
            Return _Ocorrencia_bcs        
        End Get
        Set(ByVal Value As string)
            _Ocorrencia_bcs = Value
        End Set
    End Property



    ''' <summary>
    ''' The field is nullable while the property is not: until something assigns DataCredito_bcs,
    ''' the getter's .Value throws InvalidOperationException, which is the state after the
    ''' parameterless constructor; the full constructor always assigns it.
    ''' </summary>
    Private _DataCredito_bcs As Nullable(Of DateTime)
    Public Overridable Property DataCredito_bcs() As date
        Get
            Return _DataCredito_bcs.Value        
        End Get
        Set(ByVal Value As Date)
            _DataCredito_bcs = Value
        End Set
    End Property



    ''' <summary>
    ''' Same nullable-behind-non-nullable shape as DataCredito_bcs: reading ValorCredito_bcs before
    ''' any assignment throws instead of returning 0, unlike Valor_bcs and ValorLiquido_bcs, whose
    ''' plain Double fields default to 0.
    ''' </summary>
    Private _ValorCredito_bcs As Nullable(Of Double)
    Public Overridable Property ValorCredito_bcs() As double
        Get
            Return _ValorCredito_bcs.Value        
        End Get
        Set(ByVal Value As double)
            _ValorCredito_bcs = Value
        End Set
    End Property


#Region " Column Names Singleton "

    Private _colNames As _BoletoConfirmadoSplit.BoletoConfirmadoSplitColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call and returns that same instance afterwards;
    ''' the cache field is per object, not Shared, so each info instance keeps its own.
    ''' </summary>
    Public Function ColumnNames() As BoletoConfirmadoSplitColumnNames
        If _colNames Is Nothing Then
            _colNames = New _BoletoConfirmadoSplit.BoletoConfirmadoSplitColumnNames()
        End If
        Return _colNames
    End Function
#End Region

End Class
