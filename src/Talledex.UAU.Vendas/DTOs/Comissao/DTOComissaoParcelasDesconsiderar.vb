Namespace DTOs.Comissao
''' <summary>
''' ComClass exposes these properties to COM clients. The fields mirror
''' CONTR_COMISS_PARCELA_DESCONSIDERAR with no checks.
''' </summary>
<ComClass()>
Public Class DTOComissaoParcelasDesconsiderar
    Implements IDisposable

#Region " DEFINIÇĂO DE VARIÁVEL "
    '*******************************************************************
    'Para cada campo da tabela, declaramos uma variável que
    'vai guardar o seu valor

    'Declaraçăo de campos da tabela CONTR_COMISS_PARCELA_DESCONSIDERAR
    Private _Num_cpd As Integer
    ''' <summary>
    ''' NumCfc_cpd is Integer, the same type as Num_cfc in DTOComissaoFormaCalculo.
    ''' </summary>
    Private _NumCfc_cpd As Integer
    ''' <summary>
    ''' Unset strings are Nothing, so an instalment type left unassigned is not an empty string.
    ''' </summary>
    Private _TipoPar_cpd As String
    Private _UsrCad_cpd As String
    ''' <summary>
    ''' An unset date reads as Date.MinValue.
    ''' </summary>
    Private _DataCad_cpd As Date
#End Region

#Region "PROPRIEDADES"
    '*******************************************************************
    'Para cada campo da tabela, declaramos uma property que é 
    'responsável por armazenar um valor no campo em questăo

    'Propriedades dos campos da tabela CONTR_COMISS_PARCELA_DESCONSIDERAR
    Public Property Num_cpd() As Integer
        Get
            Return _Num_cpd
        End Get
        Set(ByVal value As Integer)
            _Num_cpd = value
        End Set
    End Property
    Public Property NumCfc_cpd() As Integer
        Get
            Return _NumCfc_cpd
        End Get
        Set(ByVal value As Integer)
            _NumCfc_cpd = value
        End Set
    End Property
    Public Property TipoPar_cpd() As String
        Get
            Return _TipoPar_cpd
        End Get
        Set(ByVal value As String)
            _TipoPar_cpd = value
        End Set
    End Property
    Public Property UsrCad_cpd() As String
        Get
            Return _UsrCad_cpd
        End Get
        Set(ByVal value As String)
            _UsrCad_cpd = value
        End Set
    End Property
    Public Property DataCad_cpd() As Date
        Get
            Return _DataCad_cpd
        End Get
        Set(ByVal value As Date)
            _DataCad_cpd = value
        End Set
    End Property
#End Region

#Region " IDisposable Support "
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Disposing frees nothing; it only sets the flag.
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
