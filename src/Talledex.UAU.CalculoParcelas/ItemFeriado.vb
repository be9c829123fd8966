''' <summary>
''' Holiday row whose values are set only by the constructor.
''' </summary>
Public Class ItemFeriado

    Implements IDisposable

    ''' <summary>
    ''' Company the row was loaded for; 0 in the general list.
    ''' </summary>
    Private EmpAtiva_FerValue As Integer
    ''' <summary>
    ''' Company of a company-level row; 0 for site rows and the general list.
    ''' </summary>
    Private Emp_FerValue As Integer
    ''' <summary>
    ''' Empty for company-level and general rows.
    ''' </summary>
    Private EmpObra_FerValue As String      ''' Prevendo uma possível integração das obras com as datas de feriado
    ''' <summary>
    ''' Fixed holidays carry year 9999.
    ''' </summary>
    Private Data_FerValue As Date
    ''' <summary>
    ''' 1 means fixed, 0 means dated for one year, and -1 means the source flag was missing or
    ''' not numeric.
    ''' </summary>
    Private Fixo_FerValue As Integer
    Sub New(ByVal EmpresaAtiva As Integer, ByVal Empresa As Integer, EmpresaObra As String, ByVal Data As Date, ByVal Fixo As Integer)
        Try
            EmpAtiva_FerValue = EmpresaAtiva
            Emp_FerValue = Empresa
            EmpObra_FerValue = EmpresaObra
            Data_FerValue = Data
            Fixo_FerValue = Fixo
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public ReadOnly Property EmpAtiva_Fer() As Integer
        Get
            Return Me.EmpAtiva_FerValue
        End Get
    End Property
    Public ReadOnly Property Emp_Fer() As Integer
        Get
            Return Me.Emp_FerValue
        End Get
    End Property
    Public ReadOnly Property EmpObra_Fer() As String
        Get
            Return Me.EmpObra_FerValue
        End Get
    End Property
    Public ReadOnly Property Data_Fer() As Date
        Get
            Return Me.Data_FerValue
        End Get
    End Property
    Public ReadOnly Property Fixo_Fer() As Integer
        Get
            Return Me.Fixo_FerValue
        End Get
    End Property

#Region "IDisposable Support"
    ''' <summary>
    ''' Holds no resources; Dispose only sets the flag.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado pelo Visual Basic para corrigir a implementação de IDisposable corretamente.
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' Esse código foi adicionado pelo Visual Basic para implementar corretamente o Padrão Descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose (bool descartando).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
