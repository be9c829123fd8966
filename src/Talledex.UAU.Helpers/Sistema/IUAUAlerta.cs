/*
 * Declares enums for message-box buttons, icons and answers, and an interface whose alerts take
 * them and return the answer.
 */
namespace Talledex.UAU.Helpers.Sistema
{
    public enum UAUDialogResult
    {
        None,
        OK,
        Cancel,
        Abort,
        Retry,
        Ignore,
        Yes,
        No
    }

    public enum UAUMessageBoxButtons
    {
        OK,
        OKCancel,
        AbortRetryIgnore,
        YesNoCancel,
        YesNo,
        RetryCancel
    }

    public enum UAUMessageBoxIcon
    {
        /// <summary>
        /// Stop and Error equal Hand, Warning equals Exclamation and Information equals Asterisk,
        /// so an implementation cannot tell them apart.
        /// </summary>
        None = 0x00000000,
        Hand = 0x00000010,
        Stop = Hand,
        Error = Stop,

        Question = 0x00000020,

        Exclamation = 0x00000030,
        Warning = Exclamation,

        Asterisk = 0x00000040,
        Information = Asterisk
    }

    public interface IUAUAlerta
    {
        void SendAlerta(string mensagem);
        void SendAlerta(string mensagem, string caption);
        /// <summary>
        /// Only the overloads that take buttons return the chosen UAUDialogResult.
        /// </summary>
        UAUDialogResult SendAlerta(string mensagem, string caption, UAUMessageBoxButtons button);
        UAUDialogResult SendAlerta(string mensagem, string caption, UAUMessageBoxButtons button, UAUMessageBoxIcon icone);
        void SendPopup(string caption, string text);
        void SendPopup(string caption, string text, bool autoCloseOnClick);
    }
}
