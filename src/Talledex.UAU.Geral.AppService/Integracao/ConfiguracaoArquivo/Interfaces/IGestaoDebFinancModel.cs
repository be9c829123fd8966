using System;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo.Interfaces
{
    /// <summary>
    /// A file layout configuration of the financing debt management. Campos holds the fields as
    /// read; CamposInput carries the fields to save, as a List of ICamposConfiguracaoArquivoModel.
    /// </summary>
    public interface IGestaoDebFinancModel
    {
        long Codigo { get; set; }
        string Descricao { get; set; }
        byte TipoEstrutura { get; set; }
        byte TipoArquivo { get; set; }
        byte UtilizaControle { get; set; }
        List<ICamposConfiguracaoArquivoModel> Campos { get; set; }
        object CamposInput { get; set; }
        short Banco { get; set; }
        DateTime DtCadastro { get; set; }
        string UsrCadastro { get; set; }
        DateTime? DtAlteracao { get; set; }
        string UsrAlteracao { get; set; }
        byte Status { get; set; }
        byte StatusInvertido { get; set; }
    }
}
