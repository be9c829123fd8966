/*
 * Describes, on IDataBase, an empreendimento with its SPE id, registry data, legal and commercial
 * names, responsible person, contacts, address, registration and incorporation data, map and site
 * links, and configuration id. It also nests its banking domicile, its quadras or torres and its
 * units, tying IDomicilioBancarioDto, IQuadraTorreDto and IUnidadeDto into one object.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRegistroRecebiveisEmpreendimentoDto : IDataBase
    {
        public int CodMap { get; set; }
        public string TipoOperacao { get; set; }
        public string ReferenciaExternaEmpreendimento { get; set; }          
        public string IdSpe { get; set; }
        public string Cns { get; set; }
        public string NumeroMatricula { get; set; }
        public string RazaoSocial { get; set; }
        public string NomeComercial { get; set; }
        /// <summary>
        /// DataRegistro, DataIncorporacao and DataConstPatAfetacao are the only nullable dates; the
        /// int fields below cannot be null.
        /// </summary>
        public DateTime? DataRegistro { get; set; }
        public string CpfResponsavel { get; set; }
        public string NomeResponsavel { get; set; }
        public string Email { get; set; }
        public string Celular { get; set; }
        public string Telefone { get; set; }
        public string Cep { get; set; }
        public string Logradouro { get; set; }
        public string Numero { get; set; }
        public string Complemento { get; set; }
        public string DesenvolvimentoImobiliario { get; set; }
        public int Uso { get; set; }
        public int Implantacao { get; set; }
        public int RegistroIncorporacao { get; set; }
        public string AverbacaoRI { get; set; }
        public DateTime? DataIncorporacao { get; set; }
        public int PatrimonioAfetacao { get; set; }
        public string Averbacao { get; set; }
        public DateTime? DataConstPatAfetacao { get; set; }
        /// <summary>
        /// Nothing in the contract ties QuantidadeQuadrasTorres to the count of ListaQuadraTorre,
        /// so code that needs them to agree must keep them in step.
        /// </summary>
        public int QuantidadeQuadrasTorres { get; set; }
        public string LinkGoogleMaps { get; set; }
        public string UrlSiteEmpreendimento { get; set; }
        public string Descricao { get; set; }
        public int IdConfigEmpreendimento { get; set; }
        public string RefExtDomicilioBancario { get; set; }

        /// <summary>
        /// The nested domicile is a settable interface reference alongside the
        /// RefExtDomicilioBancario string, and nothing here keeps the two consistent.
        /// </summary>
        public IDomicilioBancarioDto DomicilioBancarioEmpreendimento { get; set; }

        /// <summary>
        /// Both lists are settable List&lt;T&gt; properties, so an implementation may hold null, an
        /// empty list or a shared instance.
        /// </summary>
        public List<IQuadraTorreDto> ListaQuadraTorre { get; set; }

        public List<IUnidadeDto> ListaUnidades { get; set; }

    }
}
