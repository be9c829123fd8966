/*
 * Request data: two integer indices and one string parameter, all publicly settable.
 */
namespace ParcelasTempProxy {
    public class RequestDto {
        public int modelIndex { get; set; }
        public int methodIndex { get; set; }
        public string parameter { get; set; }
    }
}
