/*
 * Shows the shared Configuration instance's delay range, update-listing flag and three CSV
 * characters in the designer controls, and writes the edited values back when Apply is clicked,
 * then calls apply() on that instance.
 */
using System;
using System.Windows.Forms;
using fendenia.common;

namespace flipstatpro.ui
{
    public partial class frmSetting : Form
    {
        /// <summary>
        /// InitializeComponent must run first, because initEvent and initData both use the controls
        /// it creates.
        /// </summary>
        public frmSetting()
        {
            InitializeComponent();
            initEvent();
            initData();
        }

        #region initRegion
        void initData()
        {
            // The designer bounds both boxes to 0 through 60000, so a stored value outside that
            // range makes the Value setter throw.
            numericMinDelay.Value = Configuration.instance.MinDelay;
            numericMaxDelay.Value = Configuration.instance.MaxDelay;
            checkBoxUpdateListing.Checked = Configuration.instance.UpdateListing;

            // Each box has mask "C", which holds one optional character.
            textBoxEscapseChar.Text = Configuration.instance.CsvEscapeChar.ToString();
            textBoxQuoteChar.Text = Configuration.instance.CsvQuoteChar.ToString();
            textBoxDelimiter.Text = Configuration.instance.CsvDelimiterChar.ToString();
        }
        #endregion

        #region eventRegion
        void initEvent()
        {
            buttonApply.Click += buttonApply_Click;
        }

        void buttonApply_Click(object sender, EventArgs e)
        {
            Configuration.instance.MinDelay = Convert.ToInt32(numericMinDelay.Value);
            Configuration.instance.MaxDelay = Convert.ToInt32(numericMaxDelay.Value);
            Configuration.instance.UpdateListing = checkBoxUpdateListing.Checked;

            // Only the first character is kept; an empty box falls back to a double quote here and
            // for the quote char, and to a semicolon for the delimiter.
            Configuration.instance.CsvEscapeChar = textBoxEscapseChar.Text.Length > 0 ? textBoxEscapseChar.Text[0] : '"';
            Configuration.instance.CsvQuoteChar = textBoxQuoteChar.Text.Length > 0 ? textBoxQuoteChar.Text[0] : '"';
            Configuration.instance.CsvDelimiterChar = textBoxDelimiter.Text.Length > 0 ? textBoxDelimiter.Text[0] : ';';

            Configuration.instance.apply();
        }
        #endregion
    }
}
