''' <summary>
''' Carries one health-plan beneficiary's data for an employee: holder and dependant with birth
''' dates, validity period, rubric codes and discount settings.
''' </summary>
Public Class PlanoSaudeFuncionarioDTO
    Public Property CodigoBeneficiario As Integer
    Public Property Funcionario As Integer
    Public Property Plano As Integer
    Public Property CodigoRubrica As Integer
    Public Property CodigoRubricaEmpresa As Integer
    Public Property TipoEvento As Integer
    Public Property PercentualDesconto As Double
    Public Property Titular As Integer
    Public Property TitularNascimento As DateTime
    Public Property Dependente As Integer
    Public Property DependenteNascimento As DateTime
    Public Property InicioVigencia As DateTime
    Public Property TerminoVigencia As DateTime
    Public Property MudarFaixa As Integer
    Public Property SeCalculaFerias As Boolean

    ''' <summary>
    ''' Both flags start False, so a new instance counts as neither expired nor already calculated
    ''' until they are set.
    ''' </summary>
    Public Property SePlanoVencido As Boolean = False
    Public Property PlanoCalculado As Boolean = False

End Class
