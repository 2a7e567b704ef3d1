/*
 * Builds a single HTML page string that hosts an inline integration intent. GetFormattedHtml joins
 * fixed fragments in document order: doctype, a head with an IE=edge meta tag, a script tag for
 * the configured script path, page and spinner CSS, and an inline script. That script waits one
 * second after load, hides the spinner and calls the host object's StartIntent. It then declares
 * the caller's data as a JavaScript variable and defines launchInline, which builds
 * window.ShopIntegration.Intent from the action name, id and data, starts it with a token, and
 * reports success or failure back through window.external. The nested HtmlFormatter later rewrites
 * placeholder paths in such HTML.
 */
using System;
using System.IO;
using System.Text;
using RestSharp;
using Newtonsoft.Json;

namespace ProDemand
{
    public class HtmlHelper
    {
        private string scriptPath;
        private string dataScript;
        private string intentid;
        private string intentaction_name;

        /// <summary>
        /// Values are stored unescaped. dataScript is pasted in as a JavaScript expression, so it
        /// must already be valid JavaScript such as JSON text. The id and action name end up inside
        /// single-quoted literals.
        /// </summary>
        public HtmlHelper(string script_Path, string data_Script, string intent_id, string intent_action_name) {
            scriptPath = script_Path;
            dataScript = data_Script;
            intentid = intent_id;
            intentaction_name = intent_action_name;
        }
        /// <summary>
        /// Order matters: InjectJavascriptOpenTag opens the script element that the data and intent
        /// fragments write into, and ClosingTags closes it along with the head; reordering these
        /// calls would produce broken markup.
        /// </summary>
        public string GetFormattedHtml()
        {                       
            StringBuilder sb = new StringBuilder();
            
            sb.Append(OpenHtmlTag());
            sb.Append(OpenHeaderTag());
            sb.Append(InjectScriptPath());
            sb.Append(InjectStyle());
            sb.Append(InjectJavascriptOpenTag());
            sb.Append(InjectDataScript());
            sb.Append(InjectIntentScript());
            sb.Append(ClosingTags());

            return sb.ToString();
        }

        private string OpenHtmlTag()
        {
            return @"<!DOCTYPE html>
                            <html>";
        }

        private string OpenHeaderTag()
        {            
            // The head element is left open here and closed in ClosingTags after the scripts.
            return @"<head>
                               <meta http-equiv=""X-UA-Compatible"" content=""IE=edge"" />";
        }

        private string InjectScriptPath()
        {
            return string.Format("<script src = \"{0}\"></script>", scriptPath);
        }

        private string InjectStyle()
        {
            // Page, body and container div fill the window with scrollbars hidden, while the
            // iframe is held just under full size. The loader is a 100px ring centred by
            // offsetting it half its size (-50px) from the middle, and it spins once every 2
            // seconds.
            return @"<style>
                                            html,
                                            body {
                                                width: 100%;
                                                height: 100%;
                                                overflow:hidden;
                                                background-color: #F9F9F9;
                                            }
        
                                            body>div {
                                                width: 100%;
                                                height: 100%;
                                                    
                                            }
        
                                            body>div>iframe {
                                                width: 99%;
                                                height: 98%;
                                                    
                                            }
                                          .loader {
                                            border: 16px solid #f3f3f3;
                                            border-radius: 50%;
                                            border-top: 16px solid #3498db;
                                            position: absolute;
                                            top: 50%;
                                            left: 50%;
                                            margin-top: -50px;
                                            margin-left: -50px;
                                            width: 100px;
                                            height: 100px;
                                            -webkit-animation: spin 2s linear infinite;
                                            animation: spin 2s linear infinite;
                                        }

                                        @-webkit-keyframes spin {
                                            0% { -webkit-transform: rotate(0deg); }
                                            100% { -webkit-transform: rotate(360deg); }
                                        }

                                        @keyframes spin {
                                            0% { transform: rotate(0deg); }
                                            100% { transform: rotate(360deg); }
                                        }
                                          </style>";
        }

        private string InjectJavascriptOpenTag()
        {
            // The script element is opened but not closed here. On load, launchIntent runs after
            // 1000 ms, hides the initLoader div from ClosingTags, and calls StartIntent on the
            // host object; launchInline itself is not called by this page.
            return @"<script type=""text/javascript"">
                                              
                            window.onload = function() {
                                    setTimeout(launchIntent, 1000);
                                };
                            function launchIntent(){
                                document.getElementById(""initLoader"").style.display=""none""                                                  
                                window.external.StartIntent();
                                            
                                }";
        }

        private string InjectDataScript()
        {
            // Makes data a page-level variable that launchInline passes as the intent payload; a
            // dataScript of {"a":1} yields "var data={"a":1}; ".
            return string.Format("var data={0}; ", dataScript);
        }

        private string InjectIntentScript()
        {
            // The constructor call is left open so the action name and id can be placed as its
            // first two arguments.
            string s = @"function launchInline(token,wWidth,wHeight)
                                                    {
                                                     try {
                                                        var intent = new window.ShopIntegration.Intent(";
            // With an action name of view and an id of 42, these two pieces read "'view','42' ,"
            // and the data argument follows.
            string intentname = string.Format("'{0}',", intentaction_name);
            string intentId = string.Format("'{0}' ,", intentid);
            string s1 = s + intentname + intentId;
            // The intent renders inline into inlineIntentDiv; width and height fall back to 100%
            // when launchInline gets missing or falsy sizes. Success hands the JSON-stringified
            // result to OnTransfer and returns its value, while failure and thrown errors are
            // logged through LogError and shown in an alert.
            string t = @" data,
                                {
                                    method: 'inline',
                                    target: 'inlineIntentDiv', 
                                    autoResizeHeight: 'true',
                                    width: wWidth || '100%',
                                    height: wHeight || '100%'
                                });
                                           
                                    window.IntegrationManager.start(intent,token);

                                    intent.onSuccess = function(data) {
                                        return window.external.OnTransfer(JSON.stringify(data));
                                    };
 
                                    intent.onFail = function(data) {
                                        window.external.LogError(JSON.stringify(data));
                                        alert(data);

                                    };

                                } catch (error) {
                                    window.external.LogError(JSON.stringify(error));                                  
                                    alert(error.message);
                                  
                                }

                                                

                            };";

            return s1 + t;
        }

        private string ClosingTags()
        {
            // Closes the script and head opened earlier, then adds the loader div hidden by
            // launchIntent and the inlineIntentDiv target the intent renders into.
            return @"</script>
                                </head>
                                <body>
                                    <div id=""initLoader"" class=""loader""></div>                                    
                                    <div class=""inlineDiv"" id=""inlineIntentDiv""></div>
                                 </body>
                            </html>";
        }

        /// <summary>
        /// Static helpers that rewrite placeholders in already generated HTML by plain,
        /// case-sensitive string replacement of every occurrence.
        /// </summary>
        public class HtmlFormatter
        {
            public static readonly string SCRIPT_URL_PREFIX = "scriptPath";
            
            public static readonly string FILE_URL_PREFIX = "file://";

            public static readonly string PATH_SEPARATOR = "/";

            public static string ReplaceScriptPath(string html, string path)
            {
                // The placeholder includes its trailing slash, so the replacement path should end
                // with a separator.
                return html.Replace("file://ApplicationPath/", path);
            }

            public static string ReplaceScriptUri(string html, string uri)
            {
                // Replaces the literal text scriptPath anywhere in the page, not only inside a src
                // attribute.
                return html.Replace(SCRIPT_URL_PREFIX, uri);
            }

            public static string ReplaceScriptPathUri(string html, string uri)
            {
                return ReplaceScriptUri(html, uri);
            }

            public static string ReplaceScriptPathAuto(string html, string uri = null)
            {
                // Relies on Windows Forms for the running executable's path.
                FileInfo fi = new FileInfo(System.Windows.Forms.Application.ExecutablePath);
                string s = fi.DirectoryName;

                string path = FILE_URL_PREFIX + s + PATH_SEPARATOR;
                html = ReplaceScriptPath(html, path);

                if (uri != null)
                {
                    html = ReplaceScriptUri(html, uri);
                }

                return html;
            }
        }
       
    }
}
