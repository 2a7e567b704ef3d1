namespace ProDemand.Intents
{
    /// <summary>
    /// What an intent kind supplies to its window: the request, the page's intent id and action
    /// name, and the window's size (a maximum of 0 means none).
    /// </summary>
    public interface IIntentType
    {
        IIntentRequest M1Intent { get; set; }
        string intent_id { get; set; }
        string intent_action_name { get; set; }
        int windowHeight { get; set; }
        int windowWidth { get; set; }
        int windowMaxSizeHeight { get; set; }
        int windowMaxSizeWidth { get; set; }
    }
}
