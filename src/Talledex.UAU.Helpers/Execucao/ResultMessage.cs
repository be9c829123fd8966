/*
 * Holds one informational message record with an id, key, text and pending status. Only this
 * assembly can create it, through Create, or change it afterwards.
 */
namespace Talledex.UAU.Helpers.Execucao {
    public class ResultMessage {
        /// <summary>
        /// Arguments are stored unchecked, so a null key or message passes straight through.
        /// </summary>
        internal static ResultMessage Create(int pId, string pKey, string pMessage, StatusPendencia pStatus) {
            return new ResultMessage(pId, pKey, pMessage, pStatus);
        }

        private ResultMessage(int pId, string pKey, string pMessage, StatusPendencia pStatus) {
            Id = pId;
            Key = pKey;
            Message = pMessage;
            Status = pStatus;
        }

        public int Id { get; internal set; }
        public string Key { get; internal set; }
        public string Message { get; internal set; }
        public StatusPendencia Status { get; internal set; }
    }
}
