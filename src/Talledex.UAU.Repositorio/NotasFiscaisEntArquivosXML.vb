Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotasFiscaisEntArquivosXML"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotasFiscaisEntArquivosXML
    Inherits _NotasFiscaisEntArquivosXML

End Class
