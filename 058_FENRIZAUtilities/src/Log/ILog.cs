/*
 * Logging contract: a single-call WriteLog, or a StartLog/CloseLog pair closed with a result and
 * any error text.
 */
namespace FENRIZA.Utilities.Log {

    public enum ActionResultType {
        SUCCESS,
        WARNING,
        INFORMATION,
        ERROR
    }

    public interface ILog {
        void WriteLog(string action, string parameters, string info, ActionResultType result);
        void StartLog(string action, string parameters, string info);
        void CloseLog(ActionResultType result, string info, string error);
    }
}
