/*
 * A plain data holder with three settable strings and no serialization attributes.
 */
using System;

namespace UAU.Recebimentos.AnaliseCarteira.Models
{
    public class RequestAuthDataLake
    {
        public String accessKey { get; set; }
        public String secret { get; set; }
        public String tenantName { get; set; }
    }
}
