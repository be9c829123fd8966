using global::Talledex.UAU.Dal.Dapper.Attributes;
using global::Talledex.UAU.Dal.Interfaces;
using global::Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Data.SqlClient;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Tax-base reducer record. It is built either empty or from a SqlDataReader row, and compares
    /// by value.
    /// </summary>
    public class RedutoresBaseCalculoDto : IRedutoresBaseCalculoDto
    {

        /// <summary>
        /// Construtor basico do RedutoresBaseCalculo.
        /// </summary>
        public RedutoresBaseCalculoDto()
        { }

        /// <summary>
        /// Construtor utilizado para recuperar as informações do Banco e criar um RedutoresBaseCalculo.
        /// </summary>
        /// <param name="reader"></param>
        public RedutoresBaseCalculoDto(SqlDataReader reader)
        {
            // Each column is looked up by name, so the query must return every one of these seven
            // columns. A missing column throws instead of falling back to a default.
            Num_rs = reader.IsDBNull(reader.GetOrdinal("Num_rs")) ? 0 : reader.GetInt32(reader.GetOrdinal("Num_rs"));
            // A NULL date becomes DateTime.MinValue, not null, so callers cannot tell "no date"
            // apart from a real minimum date.
            DataInicio_rs = reader.IsDBNull(reader.GetOrdinal("DataInicio_rs")) ? DateTime.MinValue : reader.GetDateTime(reader.GetOrdinal("DataInicio_rs"));
            // NULL decimals become 0, so a stored NULL and a stored zero load the same way.
            ValorImovelNovo_rs = reader.IsDBNull(reader.GetOrdinal("ValorImovelNovo_rs")) ? 0.0M : reader.GetDecimal(reader.GetOrdinal("ValorImovelNovo_rs"));
            ValorLoteResidencial_rs = reader.IsDBNull(reader.GetOrdinal("ValorLoteResidencial_rs")) ? 0.0M : reader.GetDecimal(reader.GetOrdinal("ValorLoteResidencial_rs"));
            ValorAluguel_rs = reader.IsDBNull(reader.GetOrdinal("ValorAluguel_rs")) ? 0 : reader.GetDecimal(reader.GetOrdinal("ValorAluguel_rs"));
            // This is the only column kept as null when the database value is NULL.
            UsrCad_rs = reader.IsDBNull(reader.GetOrdinal("UsrCad_rs")) ? null : reader.GetString(reader.GetOrdinal("UsrCad_rs"));
            DataCad_rs = reader.IsDBNull(reader.GetOrdinal("DataCad_rs")) ? DateTime.MinValue : reader.GetDateTime(reader.GetOrdinal("DataCad_rs"));
        }

        /// <summary>
        /// Identificador da tabela
        /// </summary>
        [Key]
        [DataMember(Name = "Num_rs")]
        public int Num_rs { get; set; }

        /// <summary>
        /// Data reduzida para valor
        /// </summary>
        [DataMember(Name = "DataInicio_rs")]
        public DateTime DataInicio_rs { get; set; }

        /// <summary>
        /// Valor do imovel novo
        /// </summary>
        [DataMember(Name = "ValorImovelNovo_rs")]
        public decimal ValorImovelNovo_rs { get; set; }

        /// <summary>
        /// Valor do lote
        /// </summary>
        [DataMember(Name = "ValorLoteResidencial_rs")]
        public decimal ValorLoteResidencial_rs { get; set; }

        /// <summary>
        /// Valor do aluguel
        /// </summary>
        [DataMember(Name = "ValorAluguel_rs")]
        public decimal ValorAluguel_rs { get; set; }

        /// <summary>
        /// Usuário que cadastrou a alteração
        /// </summary>
        [DataMember(Name = "UsrCad_rs")]
        public string UsrCad_rs { get; set; }

        /// <summary>
        /// Data que cadastrou a alteração
        /// </summary>
        [DataMember(Name = "DataCad_rs")]
        public DateTime DataCad_rs { get; set; }

        #region IDataBase
        /// <summary>
        /// Compara a instancia com outro objeto
        /// </summary>
        /// <returns>True caso os elementos sejam iguais</returns>
        public override bool Equals(object obj)
        {
            // Any implementation of the interface can match, not only this class. Other objects,
            // and null, give false.
            if (obj is IRedutoresBaseCalculoDto redutoresBaseCalculoDto)
            {
                // A Num_rs of 0 on either side counts as "not saved yet" and matches any id. For
                // example, a new record with Num_rs 0 equals a stored one with Num_rs 42 if the
                // other fields agree.
                return (Num_rs == 0 || redutoresBaseCalculoDto.Num_rs == 0 || Num_rs == redutoresBaseCalculoDto.Num_rs)
                  && DataInicio_rs.Date == redutoresBaseCalculoDto.DataInicio_rs.Date
                  && ValorImovelNovo_rs == redutoresBaseCalculoDto.ValorImovelNovo_rs
                  && ValorLoteResidencial_rs == redutoresBaseCalculoDto.ValorLoteResidencial_rs
                  && ValorAluguel_rs == redutoresBaseCalculoDto.ValorAluguel_rs
                  && UsrCad_rs == redutoresBaseCalculoDto.UsrCad_rs
                  && DataCad_rs.Date == redutoresBaseCalculoDto.DataCad_rs.Date;
            }

            return false;
        }

        /// <summary>
        /// Gera HashCode para comparar elementos
        /// </summary>
        /// <returns>Retorna o HashCode da instancia da Classe</returns>
        public override int GetHashCode()
        {
            // This combines the fields in order. Each step multiplies the running value by 23 and
            // adds the field's hash, starting from 17.
            var hashCode = 17;

            // unchecked lets the multiplication wrap around instead of throwing OverflowException
            // when the project enables overflow checks.
            unchecked
            {

                // The id adds 0, since Equals lets an id of 0 match any id, so a new record and a
                // stored one with the same data share a hash.
                hashCode = (hashCode * 23) + 0;
                hashCode = (hashCode * 23) + DataInicio_rs.Date.GetHashCode();
                hashCode = (hashCode * 23) + ValorImovelNovo_rs.GetHashCode();
                hashCode = (hashCode * 23) + ValorLoteResidencial_rs.GetHashCode();
                hashCode = (hashCode * 23) + ValorAluguel_rs.GetHashCode();
                // A null user adds 0 instead of throwing.
                hashCode = (hashCode * 23) + (UsrCad_rs?.GetHashCode() ?? 0);
                hashCode = (hashCode * 23) + DataCad_rs.Date.GetHashCode();
            }

            return hashCode;
        }

        /// <summary>
        /// This explicit interface member returns the runtime type through the IDataBase contract.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
        #endregion
    }
}
