Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="MovimentacaoFunc"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MovimentacaoFunc
    Inherits _MovimentacaoFunc


End Class
