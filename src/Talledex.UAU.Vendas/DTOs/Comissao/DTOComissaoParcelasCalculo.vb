Namespace DTOs.Comissao
''' <summary>
''' ComClass exposes these properties to COM clients. The fields mirror
''' CONTR_COMISS_PARCELAS_CALCULO with no validation.
''' </summary>
<ComClass()>
Public Class DTOComissaoParcelasCalculo
    Implements IDisposable

#Region " DEFINIÇĂO DE VARIÁVEL "
    '*******************************************************************
    'Para cada campo da tabela, declaramos uma variável que
    'vai guardar o seu valor


    'Declaraçăo de campos da tabela CONTR_COMISS_PARCELAS_CALCULO
    Private _NumCfc_cpc As Integer
    ''' <summary>
    ''' Num_cpc and NumCfc_cpc are both Integer, the same type as Num_cfc in
    ''' DTOComissaoFormaCalculo.
    ''' </summary>
    Private _Num_cpc As Integer
    Private _TipoPar_cpc As String
    ''' <summary>
    ''' Tipo_cpc is Byte while Tipo_cfc is Short. A value above 255 copied from there raises
    ''' OverflowException.
    ''' </summary>
    Private _Tipo_cpc As Byte
    Private _Valor_cpc As Double
    ''' <summary>
    ''' Short holds -32768 to 32767. Assigning a larger Integer instalment number raises
    ''' OverflowException.
    ''' </summary>
    Private _NumParc_cpc As Short
    Private _UsrCad_cpc As String
    ''' <summary>
    ''' An unset date reads as Date.MinValue, not Nothing.
    ''' </summary>
    Private _DataCad_cpc As Date
#End Region

#Region "PROPRIEDADES"
    '*******************************************************************
    'Para cada campo da tabela, declaramos uma property que é 
    'responsável por armazenar um valor no campo em questăo


    'Propriedades dos campos da tabela CONTR_COMISS_PARCELAS_CALCULO
    Public Property NumCfc_cpc() As Integer
        Get
            Return _NumCfc_cpc
        End Get
        Set(ByVal value As Integer)
            _NumCfc_cpc = value
        End Set
    End Property
    Public Property Num_cpc() As Integer
        Get
            Return _Num_cpc
        End Get
        Set(ByVal value As Integer)
            _Num_cpc = value
        End Set
    End Property
    Public Property TipoPar_cpc() As String
        Get
            Return _TipoPar_cpc
        End Get
        Set(ByVal value As String)
            _TipoPar_cpc = value
        End Set
    End Property
    Public Property Tipo_cpc() As Byte
        Get
            Return _Tipo_cpc
        End Get
        Set(ByVal value As Byte)
            _Tipo_cpc = value
        End Set
    End Property
    Public Property Valor_cpc() As Double
        Get
            Return _Valor_cpc
        End Get
        Set(ByVal value As Double)
            _Valor_cpc = value
        End Set
    End Property
    Public Property NumParc_cpc() As Short
        Get
            Return _NumParc_cpc
        End Get
        Set(ByVal value As Short)
            _NumParc_cpc = value
        End Set
    End Property
    Public Property UsrCad_cpc() As String
        Get
            Return _UsrCad_cpc
        End Get
        Set(ByVal value As String)
            _UsrCad_cpc = value
        End Set
    End Property
    Public Property DataCad_cpc() As Date
        Get
            Return _DataCad_cpc
        End Get
        Set(ByVal value As Date)
            _DataCad_cpc = value
        End Set
    End Property
#End Region

#Region " IDisposable Support "
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The empty block means disposing only marks the instance.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Esse código foi adicionado por Visual Basic para implementar corretamente o modelo descartável.  
    Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Põe o código de limpeza acima em Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub
#End Region

#End Region

End Class
End Namespace
