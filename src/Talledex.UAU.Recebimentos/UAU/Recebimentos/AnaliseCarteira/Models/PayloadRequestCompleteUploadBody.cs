/*
 * A plain data holder of five settable strings with no attributes, so a serializer sees each one
 * under its property name exactly as written.
 */
using System;

namespace UAU.Recebimentos.AnaliseCarteira.Models
{
    public class PayloadRequestCompleteUploadBody
    {
        public String codeCli { get; set; }
        public String domainName { get; set; }
        public String userName { get; set; }
        public String baseName { get; set; }
        public String fileName { get; set; }
    }
}
