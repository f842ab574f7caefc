/*
 * Holds the program's configuration as public fields with default values: registration and
 * activation flags, keys, ad and link texts with their URLs, and the fields of an AWeber sign-up
 * form. Callers read and overwrite the fields directly, because the class has no constructor logic
 * and no validation. Its one method, aweberParameters, joins the form fields into a single query
 * string, so name and email should be set on the instance before it is called.
 */
using System;
using System.Runtime;


namespace CalveTec
{
  public class Settings
  {
    /// <summary>
    /// Builds a name=value query string from eleven form fields in a fixed order, separated by
    /// ampersands, with each value appended exactly as stored. Empty fields still emit their key,
    /// so with the defaults and empty name and email the result ends in
    /// "&amp;meta_tooltip=&amp;name=&amp;email=".
    /// </summary>
    public String aweberParameters()
    {
      return "meta_web_form_id=" + this.meta_web_form_id + "&meta_split_id=" + this.meta_split_id + "&listname=" + this.listname + "&redirect=" + this.redirect + "&meta_adtracking=" + this.meta_adtracking + "&meta_message=" + this.meta_message + "&meta_required=" + this.meta_required + "&meta_forward_vars=" + this.meta_forward_vars + "&meta_tooltip=" + this.meta_tooltip + "&name=" + this.name + "&email=" + this.email; 
    }

    /// <summary>
    /// This field starts false while reqRegister starts true, and the two are separate. Nothing in
    /// this class reads either one, so how they interact is decided by the code that uses Settings.
    /// </summary>
    public bool register = false;
    public String defaultDisplay = "XXXXXXXXX";
    public String defaultSiteDisplay = "http://www.XXXXXXXXX.com";
    public String emailPrivacyDisplay = "http://www.aweber.com/permission.htm";



    public String filePath = "\\BrightwaySoftware\\QuantumQRGenerator\\Settings.config"; //default file location
    //likely variable parameters
    public String applicationID = "QuantumQrProg878674";
    public bool reqRegister = true;
    public bool activated = true;
    public bool trialActivated = false;
    public bool embededRegistration = false;
    public bool adShown = true;
    public bool adTabShown = true;
    public String activationKey = "YOUR_ACTIVATION_KEY"; 
    public String trialActivationKey = "YOUR_TRIAL_ACTIVATION_KEY";  //trial key
    public String clickBankID = "YOUR_CLICKBANK_ID";
    public String companyName = "Brightway Software";
    public String companySite = "http://brightwaysoftware.example";
    public String emailPrivacy = "http://www.aweber.com/permission.htm";
    public String formName = "Quantum QR Generator";
    public String adTabName = "Brightway Software";
    public String trialAdTabName = "Full Version";
    public String salesURL = "http://products.tidewaterdigital.example/expireddomaintool/purchase/mit2taxbFULLVER";
    public String adURL = "http://brightwaysoftware.example/";
    public String trialAdURL = "http://products.tidewaterdigital.example/expireddomaintool/purchase/mit2taxbFULLVER";
    public String registerURL = "http://tidewaterdigital.example/quantumqr/register.html";
    public String thankYouURL = "http://tidewaterdigital.example/quantumqr/thankyou.html";
    /// <summary>
    /// Empty by default, unlike the other URL fields.
    /// </summary>
    public String affiliateURL = "";
    public String linkText = "Take It To The Next Level Here";
    public String linkURL = "http://tidewaterdigital.example/coolstuff.php";
    public String linkText2 = "Take It To The Next Level Here";
    public String linkURL2 = "http://tidewaterdigital.example/coolstuff.php";
    public String linkText3 = "Take It To The Next Level Here";
    public String linkURL3 = "http://tidewaterdigital.example/coolstuff.php";
    public String linkText4 = "Take It To The Next Level Here";
    public String linkURL4 = "http://tidewaterdigital.example/coolstuff.php";
    public String linkText5 = "Take It To The Next Level Here";
    public String linkURL5 = "http://tidewaterdigital.example/coolstuff.php";
    public String linkText6 = "Take It To The Next Level Here";
    public String linkURL6 = "http://tidewaterdigital.example/coolstuff.php";
    public String linkText7 = "Take It To The Next Level Here";
    public String linkURL7 = "http://tidewaterdigital.example/coolstuff.php";
    /// <summary>
    /// Also empty by default, unlike the numbered link URLs.
    /// </summary>
    public String linkURLMain = "";
    public String linkTextTrial = "upgrade now...";
    public String linkURLTrial = "http://products.tidewaterdigital.example/expireddomaintool/purchase/mit2taxbFULLVER";


    //autoresponder variables
    public String autoResponderService = "aweber";
    /// <summary>
    /// The query string built by aweberParameters does not include this address, so a caller has to
    /// join the two itself.
    /// </summary>
    public String aweberSite = "http://www.aweber.com/scripts/addlead.pl";

    /// <summary>
    /// Fields from here through email are the values aweberParameters sends, in the same order as
    /// listed.
    /// </summary>
    public String meta_web_form_id = "YOUR_WEB_FORM_ID";
    public String meta_split_id = "";
    public String listname = "quantumqr";
    public String redirect = "http://www.aweber.com/thankyou-coi.htm?m=text";
    public String meta_adtracking = "QuantumQRGen";
    public String meta_message = "1";
    public String meta_required = "email";
    public String meta_forward_vars = "";
    public String meta_tooltip = "";
    /// <summary>
    /// Empty by default, and the only personal values in the query string, so they should be filled
    /// in before the string is built.
    /// </summary>
    public String name = "";
    public String email = "";

    public String confirmSite = "http://tidewaterdigital.example/quantumqr/confirmation.html";
    /// <summary>
    /// Starts at zero, and nothing in this class changes it.
    /// </summary>
    public int cycleCount = 0;
    

  }
}
