Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NaturezaOperacaoNFe"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NaturezaOperacaoNFe
    Inherits _NaturezaOperacaoNFe


End Class
