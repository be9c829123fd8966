' Holds one approval-panel entry: company code and name, site code and name, process number, value
' and process type, exposed as read-write properties to COM clients. Each property maps to one
' field with no checks. A new object starts with zeros, Nothing strings and the enum's default of
' zero.
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores

''' <summary>
''' AutoDual has COM build a dual class interface from the public members, so adding, removing or
''' reordering them changes the layout seen by early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AprovacoesProcessos

    ''' <summary>
    ''' This public parameterless constructor is what lets COM create the class.
    ''' </summary>
    Sub New()

    End Sub

#Region " Atributos "

    Dim codigo_empresa As Integer
    Dim nome_empresa As String
    Dim codigo_obra As String
    Dim nome_obra As String
    Dim numero_processo As Integer
    Dim valor_processo As Double
    Dim tipo_processo As TipoProcessoPainelAprovacao

#End Region

#Region " Propriedades "

    Public Overloads Property CodigoEmpresa As Integer
        Get
            Return codigo_empresa
        End Get
        Set(value As Integer)
            codigo_empresa = value
        End Set
    End Property

    Public Overloads Property NomeEmpresa As String
        Get
            Return nome_empresa
        End Get
        Set(value As String)
            nome_empresa = value
        End Set
    End Property

    Public Overloads Property CodigoObra As String
        Get
            Return codigo_obra
        End Get
        Set(value As String)
            codigo_obra = value
        End Set
    End Property

    Public Overloads Property NomeObra As String
        Get
            Return nome_obra
        End Get
        Set(value As String)
            nome_obra = value
        End Set
    End Property

    Public Overloads Property NumeroProcesso As Integer
        Get
            Return numero_processo
        End Get
        Set(value As Integer)
            numero_processo = value
        End Set
    End Property

    Public Overloads Property ValorProcesso As Double
        Get
            Return valor_processo
        End Get
        Set(value As Double)
            valor_processo = value
        End Set
    End Property

    Public Overloads Property TipoProcesso As TipoProcessoPainelAprovacao
        Get
            Return tipo_processo
        End Get
        Set(value As TipoProcessoPainelAprovacao)
            tipo_processo = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Always returns True and neither reads nor changes any state.
    ''' </summary>
    Public Function TesteOi() As Boolean
        Return True
    End Function

End Class
