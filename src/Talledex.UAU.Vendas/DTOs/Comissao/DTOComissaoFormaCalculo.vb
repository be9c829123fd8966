Namespace DTOs.Comissao
''' <summary>
''' ComClass exposes these properties to COM clients. The fields mirror the columns of
''' CONTR_COMISS_FORMA_CALCULO with no checks.
''' </summary>
<ComClass()>
Public Class DTOComissaoFormaCalculo
    Implements IDisposable

#Region " DEFINIÇĂO DE VARIÁVEL "
    '*******************************************************************
    'Para cada campo da tabela, declaramos uma variável que
    'vai guardar o seu valor

    'Declaraçăo de campos da tabela CONTR_COMISS_FORMA_CALCULO
    Private _Num_cfc As Integer
    ''' <summary>
    ''' Tipo_cfc is Short, while Tipo_cpc in DTOComissaoParcelasCalculo is Byte, so the same number
    ''' may not fit both.
    ''' </summary>
    Private _Tipo_cfc As Short
    Private _Descr_cfc As String
    Private _Valor_cfc As Double
    ''' <summary>
    ''' These two use the _cpc suffix, not _cfc. Map them by these exact names.
    ''' </summary>
    Private _UsrCad_cpc As String
    ''' <summary>
    ''' An unset date reads as Date.MinValue.
    ''' </summary>
    Private _DataCad_cpc As Date
    Private _AtInat_cfc As Byte
#End Region

#Region "PROPRIEDADES"
    '*******************************************************************
    'Para cada campo da tabela, declaramos uma property que é 
    'responsável por armazenar um valor no campo em questăo

    'Propriedades dos campos da tabela CONTR_COMISS_FORMA_CALCULO
    Public Property Num_cfc() As Integer
        Get
            Return _Num_cfc
        End Get
        Set(ByVal value As Integer)
            _Num_cfc = value
        End Set
    End Property
    Public Property Tipo_cfc() As Short
        Get
            Return _Tipo_cfc
        End Get
        Set(ByVal value As Short)
            _Tipo_cfc = value
        End Set
    End Property
    Public Property Descr_cfc() As String
        Get
            Return _Descr_cfc
        End Get
        Set(ByVal value As String)
            _Descr_cfc = value
        End Set
    End Property
    Public Property Valor_cfc() As Double
        Get
            Return _Valor_cfc
        End Get
        Set(ByVal value As Double)
            _Valor_cfc = value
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
    Public Property AtInat_cfc() As Byte
        Get
            Return _AtInat_cfc
        End Get
        Set(ByVal value As Byte)
            _AtInat_cfc = value
        End Set
    End Property

#End Region

#Region " IDisposable Support "
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Disposing only sets the flag. No resources are released.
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
