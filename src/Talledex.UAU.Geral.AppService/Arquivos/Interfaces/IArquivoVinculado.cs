/*
 * Full set of members for a linked file. It mixes members suffixed _arq and _arc, file details
 * such as path, size, existence, content bytes and pending messages, and members suffixed _acv.
 * ArquivoVinculado implements it, and its conversion helpers copy every member except MimeType,
 * which is reset to empty when converting from the DTO.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IArquivoVinculado
    {
        int Num_arq { get; set; }
        string Identificador_arq { get; set; }
        int? Empresa_arq { get; set; }
        string Caminho_arq { get; set; }
        string UsrCad_arq { get; set; }
        System.DateTime DataCad_arq { get; set; }
        byte Origem_arq { get; set; }
        int? NumArc_arq { get; set; }
        string Nome_arc { get; set; }
        string CaminhoCompleto { get; set; }
        string Nome { get; set; }
        string Extensao { get; set; }
        bool Existe { get; set; }
        long Tamanho { get; set; }
        string PastaRede { get; set; }
        bool ArquivoFazerDownload { get; set; }
        bool UsuarioPermissaoAcesso { get; set; }
        /// <summary>
        /// Holds the entire content in memory as a single array.
        /// </summary>
        byte[] ConteudoArquivo { get; set; }
        string[] MensagensPendencias { get; set; }
        bool RenomearArquivo { get; set; }
        string MimeType { get; set; }
        string[] Chave_acv { get; set; }
        Dictionary<string, string> DadosChave_acv { get; set; }
        bool ExisteConsulta { get; set; }
        bool LimparEspacosNome { get; set; }
        bool LimparEspacosPasta { get; set; }
        char SeparadorNomes { get; set; }
        bool Compactado_arq { get; set; }

    }
}
