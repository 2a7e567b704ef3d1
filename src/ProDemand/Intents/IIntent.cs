/*
 * Describes an intent to callers: its type, showing, closing, and a terminated event.
 */
using System;

namespace ProDemand.Intents
{
    public interface IIntent
    {
        IIntentType intent_type { get; }
        event EventHandler IntentTerminated;
        void Show();
        void Show(M1DataTransfer dataTransfer);
        void Close();
    }
}
