''' <summary>
''' Carries three values for IBancoIntegracaoDto, an Integer code, a String of data and a Short
''' environment, as plain auto-properties with no validation or logic.
''' </summary>
Public Class BancoIntegracaoDto
    Implements UAU.DAL.Interfaces.Dto.IBancoIntegracaoDto

    Public Property Codbco_bcoint As Integer Implements UAU.DAL.Interfaces.Dto.IBancoIntegracaoDto.Codbco_bcoint

    Public Property Dados_bcoint As String Implements UAU.DAL.Interfaces.Dto.IBancoIntegracaoDto.Dados_bcoint

    Public Property Ambiente_bcoint As Short Implements UAU.DAL.Interfaces.Dto.IBancoIntegracaoDto.Ambiente_bcoint


End Class
