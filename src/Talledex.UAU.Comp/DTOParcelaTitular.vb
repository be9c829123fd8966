''' <summary>
''' Plain holder of row values with no JSON attributes, so Newtonsoft.Json would use the property
''' names as keys and would also serialize the public fields. NovoIdContrato, RegraUtilizada and
''' Acao wrap the public fields novoIdContratoValue, regraUtilizadaValue and acaoValue. Writing
''' either the field or the property therefore changes the other.
''' </summary>
Public Class DTOParcelaTitular
    Public novoIdContratoValue As Short
    Public regraUtilizadaValue As Integer
    Public acaoValue As String

    Public Property NumSPC As Integer
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property NumVen As Integer
    Public Property TipoPar As String
    Public Property numParc As Integer
    Public Property NumParcGer As Integer
    Public Property ValParc As Double
    Public Property CodPes As Integer
    Public Property DataVenc As DateTime
    Public Property UsrCad As String
    Public Property DataCad As DateTime
    Public Property Status As String
    Public Property UsrBaixa As String
    Public Property DataBaixa As String
    Public Property DataCadVenda As DateTime
    ''' <summary>
    ''' Private auto-property backing NomeTitular; the public property only passes values through,
    ''' with no check.
    ''' </summary>
    Private Property NomeTitularValue As String
    Public Property NomeTitular As String
        Get
            Return NomeTitularValue
        End Get
        Set(value As String)
            NomeTitularValue = value
        End Set
    End Property
    Public Property TipoTitular As String
    Public Property EmpresaSolicitante As Short

    ''' <summary>
    ''' Int16 and Short are the same type, so the property and novoIdContratoValue match exactly.
    ''' </summary>
    Public Property NovoIdContrato As Int16
        Get
            Return novoIdContratoValue
        End Get
        Set(value As Int16)
            novoIdContratoValue = value
        End Set
    End Property
    Public Property RegraUtilizada As Integer
        Get
            Return regraUtilizadaValue
        End Get
        Set(value As Integer)
            regraUtilizadaValue = value
        End Set
    End Property
    Public Property Acao As String
        Get
            Return acaoValue
        End Get
        Set(value As String)
            acaoValue = value
        End Set
    End Property
End Class
