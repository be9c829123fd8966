Option Explicit On

Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Talledex.BD.Sql
Imports Talledex.Utils
Imports Talledex.UAU.DAL
Imports System.Data.SqlDbTypeExtension
Imports Newtonsoft.Json
Imports System.Data.SqlDbType
Imports System.Windows.Forms
Imports UAU.PlanejamentoEstrategico.Dtos
Imports UAU.Aspose
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Interfaces
Imports UAU.ContratosObras.Repositorio
Imports Talledex.Helpers.Extensions
Imports Talledex.UAU.Repositorio.Log

''' <summary>
''' Fonte: Pr0_gercr.prg, Pr0_ct31.prg, Pr0_svged.prg, Mo2_inoic.prg, Mo2_incr.prg, Ma2_inscr.prg, Mo2_difat.prg, Mo2_difac.prg, 
'''        Mo2_incgr.prg, Pr0_ctin0.prg, Pr0_ctin.prg, Pr0_ct22.prg, Pr0_ct23.prg, Pr0_ct26.prg, Pr0_ct24.prg, Pr0_ct29.prg, Pr0_ct25.prg, Pr0_ct27.prg, Pr0_ct28.prg
''' </summary>
Partial Public Class GeracaoComposicaoReal

    ''' <summary>
    ''' Modes for updating an input's coefficient and price. The values are numbered explicitly,
    ''' so an Integer cast to this type keeps its meaning, and renumbering or reordering would
    ''' change what that integer selects.
    ''' </summary>
    Private Enum TpAtlzCompins As Integer
        ''' <summary>
        ''' Zero is the default of an unassigned variable of this type, so an unset mode acts as
        ''' this one.
        ''' </summary>
        AtualizacaoSimples = 0
        IncrementoCoeficiente = 1
        IncrementoPreco = 2
        SomenteCoeficiente = 3
        SomentePreco = 4
        IncrementoSomenteCoeficiente = 5
    End Enum

End Class
