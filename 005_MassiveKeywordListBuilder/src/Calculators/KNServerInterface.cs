/*
 * Talks to the program's web server over HTTPS, sending ids from the main form's setup storage in
 * the query string and reading XML replies whose item fields hold Base64-encoded ASCII text.
 * LoadMessage fills the public message fields and then lays out either the text labels or a
 * downloaded picture on the main form. LoadUserInfo returns usage counters in a Hashtable.
 * LoadFreeAdwordsAccount stores an AdWords id, login and password in setup storage and shows
 * dialogs guarded by two flags on the form, and BadFreeAdwordsAccount sends an account id back.
 * All four build on mainURL and the form given to the constructor, and they log and swallow
 * exceptions raised while fetching or parsing.
 */
using System;
using System.Text;
using System.Web;
using System.Collections;
using System.Xml;
using MassiveKeywordListBuilder.Util;
using MassiveKeywordListBuilder.Storages;
using System.Windows.Forms;
using System.Diagnostics;
using System.Drawing;
using System.IO;

namespace MassiveKeywordListBuilder.Calculators
{
    public class KNServerInterface
    {
        /// <summary>
        /// Owning form: it supplies the setupstorage values for every query string, the message
        /// controls that LoadMessage shows, hides and moves, and the two adwords flags read by
        /// LoadFreeAdwordsAccount.
        /// </summary>
        private KNMassiveKWList mainform;

        /// <summary>
        /// LoadMessage sets these from the last item of the server reply. They keep their previous
        /// values when the reply is empty.
        /// </summary>
        public String messageLink = "";
        public String messageHypText = "";
        public String messageTitle = "";
        public String messageContent1 = "";
        public String messageContent2 = "";
        public String messageContent3 = "";
        public String messageType = "";
        public String messageImage = "";
        public String messagePath = "";

        /// <summary>
        /// Every request starts from this base. Endpoint names and the data/ image folder are
        /// appended directly, so it must end with a slash.
        /// </summary>
        public String mainURL = "https://elrotor.example/freeibresearch/";


        public KNServerInterface(KNMassiveKWList parent)
        {
            this.mainform = parent;
        }

        /// <summary>
        /// Fetches the current message and shows it on the main form. Type "0" shows a title, up to
        /// three text lines and a link, and any other type shows a downloaded picture. Any
        /// exception hides all five message controls.
        /// </summary>
        public void LoadMessage()
        {
            try
            {
                // Only the hdd value is URL-encoded; the other ids go into the query as they are.
                String characterData = UtilStore.Download_HTTPS_URL(mainURL + "get.php?affID=" + mainform.setupstorage.affid +
                    "&userid=" + mainform.setupstorage.userid + "&disid=" + mainform.setupstorage.disid + "&hdd=" + HttpUtility.UrlEncode(mainform.setupstorage.reghddnum) + "&programID=" + mainform.setupstorage.programID, mainform, true);
                XmlDocument doc = new XmlDocument();
                // With ASCII decoding, any byte above 127 in the decoded Base64 becomes '?', so
                // message text has to be plain ASCII to come through intact.
                ASCIIEncoding encoding = new ASCIIEncoding();
                // An empty reply leaves every message field and every control untouched.
                if (characterData != "")
                {
                    doc.LoadXml(characterData);
                    if (doc.ChildNodes.Count > 0)
                    {
                        // Index 1 expects the root element to be the document's second child node,
                        // as when an XML declaration comes first. The root's children are the
                        // message items.
                        XmlNode docEl = doc.ChildNodes[1];
                        // Each item overwrites all eight fields, so only the last item counts. An
                        // item missing one of these child elements throws, and control goes to the
                        // catch.
                        foreach (XmlNode node in docEl.ChildNodes)
                        {
                            messageLink = new string(encoding.GetChars(Convert.FromBase64String(node["link"].InnerText)));
                            messageHypText = new string(encoding.GetChars(Convert.FromBase64String(node["hyptitle"].InnerText)));
                            messageTitle = new string(encoding.GetChars(Convert.FromBase64String(node["title"].InnerText)));
                            messageContent1 = new string(encoding.GetChars(Convert.FromBase64String(node["content1"].InnerText)));
                            messageContent2 = new string(encoding.GetChars(Convert.FromBase64String(node["content2"].InnerText)));
                            messageContent3 = new string(encoding.GetChars(Convert.FromBase64String(node["content3"].InnerText)));
                            messageImage = new string(encoding.GetChars(Convert.FromBase64String(node["image"].InnerText)));
                            messageType = new string(encoding.GetChars(Convert.FromBase64String(node["type"].InnerText)));
                        }
                        // Text message: the three labels are shown and both picture boxes are
                        // hidden.
                        if (messageType == "0")
                        {
                            mainform.messageText.Visible = true;
                            mainform.messageTitle.Visible = true;
                            mainform.messageURL.Visible = true;
                            mainform.messagePicture.Visible = false;
                            mainform.messagePicture2.Visible = false;
                            mainform.messageTitle.Text = messageTitle;
                            mainform.messageURL.Text = messageHypText;
                            mainform.messageText.Text = "";
                            // dst_info counts the unused text lines, from 3 when there is no
                            // content down to 0 when there is a third line. It sets how far the
                            // labels are shifted below.
                            int dst_info = 3;
                            if (messageContent1 != "")
                            {
                                mainform.messageText.Text = messageContent1;
                                dst_info = 2;
                            }
                            if (messageContent2 != "")
                            {
                                mainform.messageText.Text = mainform.messageText.Text + "\n" + messageContent2;
                                dst_info = 1;
                            }
                            // content3 follows a single newline when content2 is present and a
                            // blank line when it is absent, so it lands on the third line either
                            // way.
                            if (messageContent2 != "" && messageContent3 != "")
                            {
                                mainform.messageText.Text = mainform.messageText.Text + "\n" + messageContent3;
                                dst_info = 0;
                            }
                            if (messageContent2 == "" && messageContent3 != "")
                            {
                                mainform.messageText.Text = mainform.messageText.Text + "\n\n" + messageContent3;
                                dst_info = 0;
                            }
                            // Example with only content1: dst_info is 2, so title and text move
                            // down 12 pixels. The link's Y changes by -24 and then +12, a net 12
                            // up. Moves are relative to the controls' current locations.
                            if (dst_info> 0)
                            {
                                mainform.messageURL.Location = new Point(mainform.messageURL.Location.X, mainform.messageURL.Location.Y - 12 * dst_info);
                                mainform.messageTitle.Location = new Point(mainform.messageTitle.Location.X, mainform.messageTitle.Location.Y + 6 * dst_info);
                                mainform.messageText.Location = new Point(mainform.messageText.Location.X, mainform.messageText.Location.Y + 6 * dst_info);
                                mainform.messageURL.Location = new Point(mainform.messageURL.Location.X, mainform.messageURL.Location.Y + 6 * dst_info);
                            }
                        }
                        else
                        {
                            // Picture message: the labels are hidden and both picture boxes are
                            // shown.
                            mainform.messageText.Visible = false;
                            mainform.messageTitle.Visible = false;
                            mainform.messageURL.Visible = false;
                            mainform.messagePicture.Visible = true;
                            mainform.messagePicture2.Visible = true;

                            UtilStore store = new UtilStore();
                            // Putting the current tick count in front of the server's file name
                            // gives each download its own temp file.
                            String tempFile = Path.GetTempPath() + DateTime.Now.Ticks + Path.GetFileName(messageImage);

                            store.DownloadHTTPSImageToFile(mainURL + "data/" + messageImage, tempFile);

                            // Image.FromFile keeps the temp file locked while the image is in use.
                            mainform.messagePicture.Image = Image.FromFile(tempFile);

                            //центрирование
                            int oldHeight = (mainform.messagePicture.Height - mainform.messagePicture.Image.Height) / 2;
                            // oldHeight is half of the box height minus the image height.
                            // Shrinking the box to the image and moving it down by that half keeps
                            // the picture centred where the box was. Example: a box 100 high with
                            // an image 60 high moves down 20.
                            mainform.messagePicture.Height = mainform.messagePicture.Image.Height;
                            mainform.messagePicture.Location = new Point(
                                mainform.messagePicture.Location.X,
                                mainform.messagePicture.Location.Y + oldHeight);

                            // The same centring is done horizontally. A box 200 wide with an image
                            // 150 wide moves right by 25, and integer division drops the half
                            // pixel of an odd difference.
                            int oldWidth = (mainform.messagePicture.Width - mainform.messagePicture.Image.Width) / 2;
                            mainform.messagePicture.Width = mainform.messagePicture.Image.Width;
                            mainform.messagePicture.Location = new Point(
                                mainform.messagePicture.Location.X + oldWidth,
                                mainform.messagePicture.Location.Y);

                        }

                    }
                }
            }
            catch (Exception e)
            {
                // The tag is logged as written. All message controls are then hidden, so a
                // half-built message is not left on screen.
                Logger.Log(e, "111dfgfdgjkfdg");
                mainform.messageText.Visible = false;
                mainform.messageTitle.Visible = false;
                mainform.messageURL.Visible = false;
                mainform.messagePicture.Visible = false;
                mainform.messagePicture2.Visible = false;

            }
        }

        /// <summary>
        /// Returns the server's usage counters as strings. apiuse and maxapiuse are always present;
        /// googleuse, msnuse, yahoouse and their max counterparts are present only after an item is
        /// parsed.
        /// </summary>
        public Hashtable LoadUserInfo()
        {
            Hashtable res = new Hashtable();
            // These defaults keep both keys present when the request fails, so the final checks
            // and the callers can read them without a null test.
            res.Add("apiuse", "0");
            res.Add("maxapiuse", "0");
            

            try
            {
                String characterData = UtilStore.Download_HTTPS_URL(mainURL + "getuserinfo.php?userid=" + mainform.setupstorage.userid + "&hdd=" + HttpUtility.UrlEncode(mainform.setupstorage.reghddnum) +"&programID=" + mainform.setupstorage.programID, mainform, true);
                XmlDocument doc = new XmlDocument();
                ASCIIEncoding encoding = new ASCIIEncoding();
                if (characterData != "")
                {
                    doc.LoadXml(characterData);
                    if (doc.ChildNodes.Count > 0)
                    {
                        XmlNode docEl = doc.ChildNodes[1];
                        // As in LoadMessage, the last item wins. A missing element throws into the
                        // catch after the earlier keys of that item are already set.
                        foreach (XmlNode node in docEl.ChildNodes)
                        {
                            res["apiuse"] = new string(encoding.GetChars(Convert.FromBase64String(node["apiuse"].InnerText)));
                            res["googleuse"] = new string(encoding.GetChars(Convert.FromBase64String(node["googleuse"].InnerText)));
                            res["msnuse"] = new string(encoding.GetChars(Convert.FromBase64String(node["msnuse"].InnerText)));
                            res["yahoouse"] = new string(encoding.GetChars(Convert.FromBase64String(node["yahoouse"].InnerText)));
                            res["maxapiuse"] = new string(encoding.GetChars(Convert.FromBase64String(node["maxapiuse"].InnerText)));
                            res["maxgoogleuse"] = new string(encoding.GetChars(Convert.FromBase64String(node["maxgoogleuse"].InnerText)));
                            res["maxmsnuse"] = new string(encoding.GetChars(Convert.FromBase64String(node["maxmsnuse"].InnerText)));
                            res["maxyahoouse"] = new string(encoding.GetChars(Convert.FromBase64String(node["maxyahoouse"].InnerText)));
                        }
                    }
                }
            }
            catch (Exception e)
            {
                Logger.Log(e, "112cbfgzc654t");
            }
            // A value that decodes to empty text goes back to "0" for the two guaranteed keys.
            if (res["apiuse"].ToString()=="") res["apiuse"]="0";
            if (res["maxapiuse"].ToString() == "") res["maxapiuse"]="0";
            return res;
        }


        /// <summary>
        /// Fetches a shared AdWords account, stores its id, login and password in setup storage and
        /// returns the id, or an empty string on failure. It then shows either a one-time error
        /// dialog or a one-time prompt to create an own account.
        /// </summary>
        public String LoadFreeAdwordsAccount()
        {
            String res = "";
            try
            {
                String characterData = UtilStore.Download_HTTPS_URL(mainURL + "getadwords.php?userid=" +
                    mainform.setupstorage.userid + "&hdd=" + HttpUtility.UrlEncode(mainform.setupstorage.reghddnum) +
                    "&programID=1", mainform, true);
                XmlDocument doc = new XmlDocument();
                ASCIIEncoding encoding = new ASCIIEncoding();
                if (characterData != "")
                {
                    doc.LoadXml(characterData);
                    if (doc.ChildNodes.Count > 0)
                    {
                        XmlNode docEl = doc.ChildNodes[1];
                        foreach (XmlNode node in docEl.ChildNodes)
                        {
                            mainform.setupstorage.free_adw_id = new string(encoding.GetChars(Convert.FromBase64String(node["id"].InnerText)));
                            mainform.setupstorage.free_adw_login = new string(encoding.GetChars(Convert.FromBase64String(node["login"].InnerText)));
                            mainform.setupstorage.free_adw_pwd = new string(encoding.GetChars(Convert.FromBase64String(node["password"].InnerText)));
                            // The return value mirrors the stored id, so with several items it is
                            // the last item's id.
                            res = mainform.setupstorage.free_adw_id;
                            String errormaxtoday = new string(encoding.GetChars(Convert.FromBase64String(node["errortodaymax"].InnerText)));
                        }
                    }
                }
            }
            catch (Exception e)
            {
                Logger.Log(e, "113mvafkgfdg6790");
                res = "";
            }

            // The test reads the stored id rather than res, so an id kept from an earlier call
            // takes the else branch. adwordserroruse limits the error dialog to once per form.
            if ((mainform.setupstorage.free_adw_id == "") && (!mainform.adwordserroruse))
            {
                mainform.adwordserroruse = true;
                MessageBox.Show(mainform, "Sorry, can not load AdWords free account info.\nIt is best to sign up for your own AdWords account (it is free).", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.OK, MessageBoxIcon.Error);
                res = "";
            }
            else
            {
                // adwordsfirstuse limits the advice dialog to once per form. After the error
                // dialog has been shown, an empty id also reaches this branch.
                if (!mainform.adwordsfirstuse)
                {
                    mainform.adwordsfirstuse = true;
                    if (MessageBox.Show(mainform, "To insure  best program execution, please use your  own AdWords account.\nYour AdWords account information should be added to the Program Setup.\n\nFailure to use your own Google AdWords account will limit the program speed and operation, and result in a “nag notice”. Program use may also be interrupted without notice. It is recommended that you enter your Google AdWords account information. If you do not have your own AdWords account it is easy to create one.\n\nDo you want to create a Google AdWords account now?", KNSetupStorage.PROGRAM_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Error) == DialogResult.Yes)
                    {
                        UtilStore store = new UtilStore();

                        // This call sits outside the try, so an exception from starting the
                        // browser goes to the caller.
                        Process.Start(store.GetDefaultBrowserPath(), "https://adwords.google.com/select/starter/signup/ForkAuth");
                    }
                }
            }
            return res;
        }

        /// <summary>
        /// Sends an account id to the same getadwords endpoint through the AA_id parameter. The
        /// reply is ignored and errors are only logged.
        /// </summary>
        public void BadFreeAdwordsAccount(String adw_id)
        {
            try
            {
                String characterData = UtilStore.Download_HTTPS_URL(mainURL + "getadwords.php?userid=" + mainform.setupstorage.userid + "&hdd=" + HttpUtility.UrlEncode(mainform.setupstorage.reghddnum)+ "&programID=1&AA_id="+adw_id, mainform, true);
            }
            catch (Exception e)
            {
                Logger.Log(e , "114kcvkfdgjdfg78fg");
            }
        }

    }
}
