/*
 * Shows one intent in a WebBrowser form whose scripting object is the form itself, so the page's
 * window.external calls land on StartIntent, OnTransfer and LogError. The constructor sizes the
 * form and builds the page from three things: the intent script address found by discovery, the
 * request serialized as JSON, and the type's id and action name. Show(M1DataTransfer) then loads
 * the page and shows the form. About a second after load, the page calls StartIntent, which
 * launches the intent with the current access token. Results come back through OnTransfer, and
 * failures through LogError.
 */
using Newtonsoft.Json;
using ProDemand.Models;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace ProDemand.Intents
{
    /// <summary>
    /// The intent window: an embedded browser showing HtmlHelper's page, and the page's
    /// window.external, through which it starts the intent, transfers the chosen data and reports
    /// errors.
    /// </summary>
    [ComVisible(true)]
    public class IntentWindow : Form, IIntent
    {
        private readonly integrationInfo info;
        private readonly WebBrowser browser;
        private M1DataTransfer dataTransfer;

        public IIntentType intent_type { get; }

        public event EventHandler IntentTerminated;

        public IntentWindow(IIntentType intentType, integrationInfo integrationInfo)
        {
            intent_type = intentType;
            info = integrationInfo;

            Size = new Size(intent_type.windowWidth, intent_type.windowHeight);
            // The maximum is set only when both dimensions are non-zero, so a 900 by 0 maximum
            // leaves the form unbounded.
            if (intent_type.windowMaxSizeWidth != 0 && intent_type.windowMaxSizeHeight != 0)
                MaximumSize = new Size(intent_type.windowMaxSizeWidth, intent_type.windowMaxSizeHeight);

            browser = new WebBrowser { Dock = DockStyle.Fill, ObjectForScripting = this };
            Controls.Add(browser);

            // GetEndPointUriByName gives null when discovery did not answer intent_script, and
            // string.Format then writes an empty src into the script tag.
            string script = info.M1EndPointsResponse.GetEndPointUriByName(info.M1EndPointsLookup.intent_script);
            string data = JsonConvert.SerializeObject(intent_type.M1Intent);
            Html = new HtmlHelper(script, data, intent_type.intent_id, intent_type.intent_action_name).GetFormattedHtml();

            // Fires on every close, whether the user closes the window or Close is called.
            FormClosed += (sender, e) => IntentTerminated?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// The page the browser shows.
        /// </summary>
        public string Html { get; }

        /// <summary>
        /// OnTransfer needs dataTransfer, and only this overload sets it and loads the page; the
        /// parameterless Show neither sets it nor loads it.
        /// </summary>
        public void Show(M1DataTransfer dataTransfer)
        {
            this.dataTransfer = dataTransfer;
            browser.DocumentText = Html;
            Show();
        }

        void IIntent.Show()
        {
            Show();
            Activate();
        }

        // window.external, called by the page.

        public void StartIntent()
        {
            // The arguments fill launchInline's token, wWidth and wHeight in that order. The token
            // is read only when the page asks, not when the window is built.
            browser.Document.InvokeScript("launchInline", new object[] { info.tm.M1Token.access_token, intent_type.windowWidth, intent_type.windowHeight });
        }

        public void OnTransfer(string json)
        {
            // The JSON is the page's JSON.stringify of the intent's result, read into the typed
            // APITransferResponse before it is handed on.
            dataTransfer.Transfer(JsonConvert.DeserializeObject<APITransferResponse>(json));
        }

        public void LogError(string json)
        {
            Trace.TraceError("ProDemand intent error: {0}", json);
        }
    }
}
