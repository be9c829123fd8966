/*
 * Reports progress text and position, given either as one completion value or as a position out of
 * a maximum; timeEmpty defaults to 0.
 */
namespace Talledex.UAU.Helpers.Sistema
{
    public interface IUAUPrompt
    {
        void SetMessage              (string message, int timeEmpty = 0);
        void SetProgress             (int complete);
        void SetProgress             (int position, int maximum);

        void SetMessageProgress      (string message, int complete, int timeEmpty = 0);
        void SetMessageProgress      (string message, int position, int maximum, int timeEmpty = 0);
    }
}
