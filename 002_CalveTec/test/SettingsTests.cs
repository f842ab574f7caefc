/*
 * Builds a Settings object with a name and e-mail, splits aweberParameters on '&', and checks the
 * eleven key=value pairs in order.
 */
using Xunit;

namespace CalveTec.Tests
{
  public class SettingsTests
  {
    [Fact]
    public void AweberParametersGivesElevenKeysInOrderWithValuesAsSet()
    {
      Settings settings = new Settings();
      settings.name = "Jane";
      settings.email = "jane@example.com";

      // Keys with empty values, such as meta_split_id, still come out as their own key= element
      // after the split.
      string[] pairs = settings.aweberParameters().Split('&');

      Assert.Equal(new[] { "meta_web_form_id=YOUR_WEB_FORM_ID", "meta_split_id=", "listname=quantumqr",
        "redirect=http://www.aweber.com/thankyou-coi.htm?m=text", "meta_adtracking=QuantumQRGen", "meta_message=1",
        "meta_required=email", "meta_forward_vars=", "meta_tooltip=", "name=Jane", "email=jane@example.com" }, pairs);
    }
  }
}
