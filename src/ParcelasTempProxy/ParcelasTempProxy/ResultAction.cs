/*
 * Result data: a success flag plus message and body strings, all publicly settable.
 */
namespace ParcelasTempProxy {
    public class ResultAction {
        public bool Success { get; set; }
        public string Message { get; set; }
        public string Body { get; set; }
    }
}
