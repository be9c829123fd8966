/*
 * Declares the operations for construction-curve projections: reading a works' dates and computed
 * projections, saving, updating, listing history, deleting, and exchanging projections through
 * files at given paths.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Obras.Planejamento.Interfaces.ControleCurvaObra
{
    public interface IControleCurvaObra
    {
        /// <summary>
        /// Takes the works as one string and returns the two dates together in a Tuple.
        /// </summary>
        Tuple<DateTime, DateTime> ConsultarDatasObra(string obras);
        IEnumerable<IConstructionCurvePercentDto> ConsultarProjecoes(string obras);

        IEnumerable<IConstructionCurvePercent> ConsultarProjecoesSalvas(int empresa, string obras);
        IEnumerable<IConstructionCurvePercentHistory> ConsultarProjecoesHistorico(int idProjecao);
        void GravarProjecoes(IConstructionCurvePercent[] projecoes);
        /// <summary>
        /// Receives the current projections and the history records as two separate arrays in one
        /// call.
        /// </summary>
        void AtualizarProjecao(IConstructionCurvePercent[] projecoesAtuais, IConstructionCurvePercentHistory[] projecoesAnteriores);
        void ExcluirCurvaObra(int empresa, string obra);
        /// <summary>
        /// Returns a new entity for callers to fill before passing it to GravarProjecoes or
        /// AtualizarProjecao.
        /// </summary>
        IConstructionCurvePercent NovaProjecao();
        IConstructionCurvePercentHistory NovaProjecaoHistorico();
        void GerarArquivoBranco(string caminhoArquivo);
        void GerarArquivoSelecao(string caminhoArquivo, IConstructionCurvePercent[] projecoesSeleciodas);
        ImportacaoRetorno RetornaDadosArquivoImportacao(string caminhoArquivoLocal);
        ImportacaoRetorno RetornaDadosArquivoImportacaoAcumulado(string caminhoArquivoLocal);
    }

}
