namespace flipstatpro.ui
{
    partial class frmSetting
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.GroupBox groupBoxSetting;
        private System.Windows.Forms.Button buttonApply;
        private System.Windows.Forms.NumericUpDown numericMaxDelay;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.NumericUpDown numericMinDelay;
        private System.Windows.Forms.CheckBox checkBoxUpdateListing;
        private System.Windows.Forms.GroupBox groupBoxCsvOption;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.MaskedTextBox textBoxEscapseChar;
        private System.Windows.Forms.MaskedTextBox textBoxDelimiter;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.MaskedTextBox textBoxQuoteChar;
        private System.Windows.Forms.Label label3;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBoxSetting = new System.Windows.Forms.GroupBox();
            this.checkBoxUpdateListing = new System.Windows.Forms.CheckBox();
            this.numericMinDelay = new System.Windows.Forms.NumericUpDown();
            this.numericMaxDelay = new System.Windows.Forms.NumericUpDown();
            this.label1 = new System.Windows.Forms.Label();
            this.buttonApply = new System.Windows.Forms.Button();
            this.groupBoxCsvOption = new System.Windows.Forms.GroupBox();
            this.label2 = new System.Windows.Forms.Label();
            this.textBoxEscapseChar = new System.Windows.Forms.MaskedTextBox();
            this.textBoxQuoteChar = new System.Windows.Forms.MaskedTextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.textBoxDelimiter = new System.Windows.Forms.MaskedTextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.groupBoxSetting.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericMinDelay)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericMaxDelay)).BeginInit();
            this.groupBoxCsvOption.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBoxSetting
            // 
            this.groupBoxSetting.Controls.Add(this.checkBoxUpdateListing);
            this.groupBoxSetting.Controls.Add(this.numericMinDelay);
            this.groupBoxSetting.Controls.Add(this.numericMaxDelay);
            this.groupBoxSetting.Controls.Add(this.label1);
            this.groupBoxSetting.Location = new System.Drawing.Point(12, 12);
            this.groupBoxSetting.Name = "groupBoxSetting";
            this.groupBoxSetting.Size = new System.Drawing.Size(325, 75);
            this.groupBoxSetting.TabIndex = 0;
            this.groupBoxSetting.TabStop = false;
            // 
            // checkBoxUpdateListing
            // 
            this.checkBoxUpdateListing.AutoSize = true;
            this.checkBoxUpdateListing.Location = new System.Drawing.Point(84, 45);
            this.checkBoxUpdateListing.Name = "checkBoxUpdateListing";
            this.checkBoxUpdateListing.Size = new System.Drawing.Size(136, 17);
            this.checkBoxUpdateListing.TabIndex = 5;
            this.checkBoxUpdateListing.Text = "update existing product";
            this.checkBoxUpdateListing.UseVisualStyleBackColor = true;
            // 
            // numericMinDelay
            // 
            this.numericMinDelay.Location = new System.Drawing.Point(84, 19);
            this.numericMinDelay.Maximum = new decimal(new int[] {
            60000,
            0,
            0,
            0});
            this.numericMinDelay.Name = "numericMinDelay";
            this.numericMinDelay.Size = new System.Drawing.Size(69, 20);
            this.numericMinDelay.TabIndex = 1;
            this.numericMaxDelay.Location = new System.Drawing.Point(180, 19);
            this.numericMaxDelay.Maximum = new decimal(new int[] {
            60000,
            0,
            0,
            0});
            this.numericMaxDelay.Name = "numericMaxDelay";
            this.numericMaxDelay.Size = new System.Drawing.Size(69, 20);
            this.numericMaxDelay.TabIndex = 2;
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(19, 21);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(59, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Delay time:";
            // 
            // buttonApply
            // 
            this.buttonApply.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.buttonApply.Location = new System.Drawing.Point(126, 211);
            this.buttonApply.Name = "buttonApply";
            this.buttonApply.Size = new System.Drawing.Size(75, 23);
            this.buttonApply.TabIndex = 1;
            this.buttonApply.Text = "Apply";
            this.buttonApply.UseVisualStyleBackColor = true;
            // 
            // groupBoxCsvOption
            // 
            this.groupBoxCsvOption.Controls.Add(this.textBoxDelimiter);
            this.groupBoxCsvOption.Controls.Add(this.label4);
            this.groupBoxCsvOption.Controls.Add(this.textBoxQuoteChar);
            this.groupBoxCsvOption.Controls.Add(this.label3);
            this.groupBoxCsvOption.Controls.Add(this.textBoxEscapseChar);
            this.groupBoxCsvOption.Controls.Add(this.label2);
            this.groupBoxCsvOption.Location = new System.Drawing.Point(12, 93);
            this.groupBoxCsvOption.Name = "groupBoxCsvOption";
            this.groupBoxCsvOption.Size = new System.Drawing.Size(325, 112);
            this.groupBoxCsvOption.TabIndex = 2;
            this.groupBoxCsvOption.TabStop = false;
            this.groupBoxCsvOption.Text = "Csv";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(19, 21);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(75, 13);
            this.label2.TabIndex = 0;
            this.label2.Text = "Escapse char:";
            // 
            // textBoxEscapseChar
            // 
            this.textBoxEscapseChar.Location = new System.Drawing.Point(100, 18);
            this.textBoxEscapseChar.Mask = "C";
            this.textBoxEscapseChar.Name = "textBoxEscapseChar";
            this.textBoxEscapseChar.Size = new System.Drawing.Size(149, 20);
            this.textBoxEscapseChar.TabIndex = 1;
            // 
            // textBoxQuoteChar
            // 
            this.textBoxQuoteChar.Location = new System.Drawing.Point(100, 44);
            this.textBoxQuoteChar.Mask = "C";
            this.textBoxQuoteChar.Name = "textBoxQuoteChar";
            this.textBoxQuoteChar.Size = new System.Drawing.Size(149, 20);
            this.textBoxQuoteChar.TabIndex = 3;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(19, 48);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(63, 13);
            this.label3.TabIndex = 2;
            this.label3.Text = "Quote char:";
            // 
            // textBoxDelimiter
            // 
            this.textBoxDelimiter.Location = new System.Drawing.Point(100, 71);
            this.textBoxDelimiter.Mask = "C";
            this.textBoxDelimiter.Name = "textBoxDelimiter";
            this.textBoxDelimiter.Size = new System.Drawing.Size(149, 20);
            this.textBoxDelimiter.TabIndex = 5;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(19, 74);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(74, 13);
            this.label4.TabIndex = 4;
            this.label4.Text = "Delimiter char:";
            // 
            // frmSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(349, 239);
            this.Controls.Add(this.groupBoxCsvOption);
            this.Controls.Add(this.buttonApply);
            this.Controls.Add(this.groupBoxSetting);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "frmSetting";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Configuration";
            this.groupBoxSetting.ResumeLayout(false);
            this.groupBoxSetting.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericMinDelay)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericMaxDelay)).EndInit();
            this.groupBoxCsvOption.ResumeLayout(false);
            this.groupBoxCsvOption.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
