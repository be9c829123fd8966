' Plain holder for one contract row, with no logic; the contract, company and contractor codes are
' integers, while the site code is a string.
Namespace IntegracaoMobileAPI.FVS.DTOs

    Public Class FVSContratoDTO

        Public Property CodigoContrato As Integer
        Public Property CodigoEmpresa As Integer
        Public Property DescricaoEmpresa As String
        Public Property CodigoObra As String
        Public Property DescricaoObra As String
        Public Property Objeto As String
        Public Property Tipo As String
        Public Property DescricaoTipo As String
        Public Property CodigoContratado As Integer
        Public Property Contratado As String
        ''' <summary>
        ''' The page count is stored on each row, so it travels with every item instead of in a
        ''' wrapper.
        ''' </summary>
        Public Property TotalPage As Integer

    End Class

End Namespace
