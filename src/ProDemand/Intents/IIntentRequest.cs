namespace ProDemand.Intents
{
    /// <summary>
    /// A request an intent sends to the page as its data.
    /// </summary>
    public interface IIntentRequest
    {
    }
}
