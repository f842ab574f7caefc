/*
 * Runs a registration dialog that collects an email (typed twice), a full name and a license
 * number, and shows the agreement text that must be accepted before registering. Fields start from
 * the parent window's setup storage, except the confirmation email. "Get License Number" asks the
 * server to email a license. "Register" sends that license with the entered details; on success it
 * writes the returned ids and the entered values back into setup storage and serializes it.
 * testReg checks the stored license with the server without showing the form, then updates the
 * parent's distributor controls.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Text.RegularExpressions;
using System.Diagnostics;
using System.Web;

using MassiveKeywordListBuilder.Storages;
using MassiveKeywordListBuilder.Util;

namespace MassiveKeywordListBuilder
{
	public class RegistrationForm : System.Windows.Forms.Form
	{
		private System.Windows.Forms.CheckBox checkBox1;
		private System.Windows.Forms.RichTextBox richTextBox1;
		private System.Windows.Forms.Button regB;
		private System.Windows.Forms.Button button1;
		private System.Windows.Forms.TextBox nameT;
		private System.Windows.Forms.Label label4;
		public  System.Windows.Forms.TextBox licenseT;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label3;
		public  System.Windows.Forms.TextBox emailT;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Button getLicB;
		private System.Windows.Forms.Label label5;
		public System.Windows.Forms.TextBox confirmEmailT;
		private System.Windows.Forms.Label label6;
		/// <summary>
		/// Parent window: its setupstorage holds the registration values and its serverinterface
		/// gives the base URL used by every request.
		/// </summary>
		KNMassiveKWList mainform;
		
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;
		public bool close=false;
		/// <summary>
		/// Set true just before the form closes itself, both after a successful registration and on
		/// Cancel.
		/// </summary>
		public bool close1=false;

		/// <summary>
		/// The parent must not be null. The confirmation email stays blank, so the user must retype
		/// the address before either button gets past validation.
		/// </summary>
		public RegistrationForm(KNMassiveKWList parent)
		{
			InitializeComponent();
			this.mainform=parent;

			this.licenseT.Text=this.mainform.setupstorage.reglicense;
			this.nameT.Text=this.mainform.setupstorage.regname;
			this.emailT.Text=this.mainform.setupstorage.regemail;
		}
	
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(RegistrationForm));
			this.checkBox1 = new System.Windows.Forms.CheckBox();
			this.richTextBox1 = new System.Windows.Forms.RichTextBox();
			this.regB = new System.Windows.Forms.Button();
			this.button1 = new System.Windows.Forms.Button();
			this.nameT = new System.Windows.Forms.TextBox();
			this.label4 = new System.Windows.Forms.Label();
			this.licenseT = new System.Windows.Forms.TextBox();
			this.label2 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.emailT = new System.Windows.Forms.TextBox();
			this.label1 = new System.Windows.Forms.Label();
			this.getLicB = new System.Windows.Forms.Button();
			this.label5 = new System.Windows.Forms.Label();
			this.confirmEmailT = new System.Windows.Forms.TextBox();
			this.label6 = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// checkBox1
			// 
			this.checkBox1.Location = new System.Drawing.Point(8, 344);
			this.checkBox1.Name = "checkBox1";
			this.checkBox1.TabIndex = 7;
			this.checkBox1.Text = "I Agree";
			this.checkBox1.CheckedChanged += new System.EventHandler(this.checkBox1_CheckedChanged);
			// 
			// richTextBox1
			// 
			this.richTextBox1.Location = new System.Drawing.Point(8, 152);
			this.richTextBox1.Name = "richTextBox1";
			this.richTextBox1.ReadOnly = true;
			this.richTextBox1.Size = new System.Drawing.Size(648, 192);
			this.richTextBox1.TabIndex = 6;
			this.richTextBox1.Text = "----------------------------------------------------------------------------------------------\nEND USER LICENSE AGREEMEN" +
				"T – READ CAREFULLY\n----------------------------------------------------------------------------------------------\n" +
				"\nCAREFULLY AND THOROUGHLY READ THE FOLLOWING LICENSE AGREEMENT BEFORE PROCEEDING. YOU " +
				"ACCEPT AND AGREE TO BE BOUND BY THIS LICENSE AGREEMENT BY CLICKING THE BUTTON LABEL" +
				"ED \" ACCEPT\" or “I ACCEPT” or “I AGREE” THAT IS DISPLAYED BELOW. IF YOU DO NOT AGRE" +
				"E TO THIS LICENSE IN ITS ENTIRETY, CLICK THE BUTTON LABELED \"CANCEL\" OR EXIT THE IN" +
				"STALLATION AND USE OF THE SOFTWARE. INSTALLATION OF THIS SOFTWARE BY ANY MEANS SHA" +
				"LL CONSTITUTE FULL AGREEMENT AND ACCEPTANCE OF THE END USER LICENSE AGREEMENT.\n" +
				"\nLicense Grant\n------------------------------------------------------------\n\n\"You\" and " +
				"“licensee” means the person or company who is being licensed to use the Software or" +
				" Documentation. \"We\", \"us\" and \"our\" and “licensor” means Contoso Software LLC, contos" +
				"osoftware.example, and all wholly owned affiliates, employees, officers, and shareholders." +
				" You are a \"registered user\" if you received a fully paid and valid registration " +
				"certificate from us or one of our authorized resellers or you have registered one" +
				" of our freeware or shareware version programs, else you are an \"unregistered use" +
				"r\".\n\nIf you are a registered user (“Licensee”), we hereby grant you a nonexclusi" +
				"ve license to use one copy of the Software on any single computer and storage dri" +
				"ve (collectively). This is the computer and storage device whereupon is was initi" +
				"ally installed when the Software was registered.\n\nIf you are an unregistered u" +
				"ser, we may, at our sole and exclusive option, grant you a special nonexclusive l" +
				"imited use license to use one special demonstration only copy (‘demo copy”) of the" +
				" Software on any single computer for a period of no more than 10 calendar days, p" +
				"rovided the Software is in use on only one computer at any time and is completely" +
				" deleted from the computer and all storage devices at the end of the limited use " +
				"license period.\n\nThe Software is \"in use\" on a computer when it is loaded into t" +
				"emporary memory (RAM) or installed into the permanent memory of a computer, for e" +
				"xample a hard disk, CD-ROM or other storage device, whether or not it is, or ever " +
				"has been, actually installed or in actual use.\n\nTitle\n" +
				"------------------------------------------------------------\n\nWe remain the exclusive owner of all righ" +
				"t, title and interest in the Software and related explanatory written materials (" +
				"\"Documentation\"), and reserve the full right to disable or otherwise restrict the" +
				" use of the program at anytime we determine, in our sole discretion, the software" +
				" use may be in violation of this agreement. You agree not to hold us liable in any" +
				" manner should such disabling or restriction take place. In the event of such dis" +
				"abling or restriction of use we shall make a reasonable attempt to enable or unre" +
				"strict the software use only after you provide us with full written proof that no" +
				" violations of these terms of use have occurred. The burden of such proof shall re" +
				"main soley with you and we shall be under no obligation or penalty for removing t" +
				"he restriction or disabling if in our sole opinion we find the adequacy of the pr" +
				"oof to be unsatisfactory to us for any reason in our sole opinion.\n\nTitle. Notwi" +
				"thstanding anything to the contrary expressed or implied herein, Licensor and its" +
				" licensors retain all title to, and all rights in the Licensed Software (except fo" +
				"r the limited license granted in Section 1 above), all copies and derivative work" +
				"s thereof and all improvements, updates, plug-ins, enhancements thereto (by whomev" +
				"er produced), all related documentation and materials, and all patent, copyright," +
				" trademark, trade secret and other intellectual property rights inherent in or app" +
				"urtenant to each of the foregoing, and Licensee will and hereby does irrevocably " +
				"assign to Licensor and its licensors (and the successors and assigns of each) all" +
				" right, title and interest in and to the same, and hereby forever waives and agre" +
				"es never to assert against Licensor, its successors or licensors any and all intel" +
				"lectual property rights that Licensee may have in or to the same, even after the e" +
				"xpiration or termination of this Agreement\n\nArchival or Backup Copies\n" +
				"------------------------------------------------------------\n\nYou may copy the Software for bac" +
				"k up and archival purposes, provided that the original and each copy is kept in yo" +
				"ur possession and that your installation and use of the Software does not exceed t" +
				"hat allowed in the \"License Grant\" section above.\n\nRedistribution\n" +
				"------------------------------------------------------------\n\nIf you are a registered user, you may" +
				" distribute the output of the Software, provided that you:\n\n- shall be solely resp" +
				"onsible for any update, support obligation, or other liability that may arise fro" +
				"m distribution,\n- do not make any statement that product or distribution is \"cert" +
				"ified\" or that its performance is guaranteed by us,\n- do not use our name or trad" +
				"emarks to market your product without specific written permission from us,\n- sha" +
				"ll prohibit any actions that are disallowed by this End User License Agreement,\n- s" +
				"hall indemnify, hold harmless, and defend us and our suppliers from and against an" +
				"y claims or lawsuits, including attorney's fees, that arise or result from the dis" +
				"tribution.\n- you may distribute any of our Freeware version programs providing that" +
				" you first register with us as an authorized distributor and maintain valid email " +
				"and other contact with us at all times. You may NOT distribute any Freeware versio" +
				"ns of our software for any payment or cost of any kind. You remain soley responsi" +
				"ble for the use and liability resulting from any such distribution or use of the " +
				"distributed program(s).  All such distributions must be clearly marked as “FREEWAR" +
				"E” to the end user and distributed on an “As Is” basis.  We reserve the right to re" +
				"voke your authorization to distribution of Freeware versions at any time for any " +
				"reason in our sole discretion and judgement.\n\nThings You May Not Do\n" +
				"------------------------------------------------------------\n\nThe Software and Documentatio" +
				"n are protected by United States copyright laws and international treaties. You m" +
				"ust treat the Software and Documentation like any other copyrighted material, for" +
				" example a book. Except as allowed in the \"Redistribution\" section above, you may " +
				"not:\n\n- copy the Documentation,\n- copy the Software except to make one archiva" +
				"l or backup copy as provided above,\n- modify or adapt the Software or merge it int" +
				"o another program,\n- reverse engineer, disassemble, decompile or make any attempt" +
				" to discover the source code of the Software,\n- place the Software onto a server " +
				"or network so that it is accessible via any public or multi-user private network " +
				"such as the Internet, or Intranet, or other\n- sublicense, rent, lease or lend any " +
				"portion of the Software or Documentation.\n- use the software in any fee based or" +
				" commercial for-profit application or entity\n\nTransfers\n" +
				"------------------------------------------------------------\n\nYou may transfer all your rights to use the" +
				" Software and Documentation to another person or legal entity provided you transf" +
				"er this Agreement, the Software and Documentation, including all copies, updates " +
				"and prior versions to such person or entity and that you retain no copies, includ" +
				"ing copies stored on computer, providing you provide written advance notice to us" +
				" including the full name, address, phone number of the person or entity you want " +
				"to transfer the rights and use to. Transfer is at our sole and exclusive option, a" +
				"nd we reserve the right to withhold or decline such transfer for any reason.\n\nLimi" +
				"ted Warranty & Disclaimer\n------------------------------------------------------------" +
				"\na.\tTO THE MAXIMUM EXTENT PERMITTED BY APPLICABLE LAW, THE LICENSED SOFTWARE IS PROV" +
				"IDED \"AS IS\", WITHOUT ANY WARRANTIES REPRESENTATIONS OR GUARANTEES OF ANY KIND WHA" +
				"TSOEVER. NEITHER LICENSOR NOR ANY PARTNER, OFFICER, DIRECTOR, EMPLOYEE, LICENSOR OR" +
				" SUPPLIER OF LICENSOR NOR ANY AFFILIATE THEREOF MAKES OR GRANTS, AND LICENSEE HEREBY" +
				" WAIVES, ANY WARRANTIES, REPRESENTATIONS OR GUARANTEES EXPRESS, IMPLIED OR STATUTOR" +
				"Y, INCLUDING ANY IMPLIED WARRANTY OF MERCHANTABILITY, FITNESS FOR ANY PARTICULAR P" +
				"URPOSE, TITLE, NON-INFRINGEMENT OR USE, OR ANY WARRANTY ARISING FROM A COURSE OF DE" +
				"ALING OR TRADE OR ANY WARRANTY THAT THE OPERATION OF, OR ACCESS TO, THE LICENSED SO" +
				"FTWARE OR THE SITE WILL BE UNINTERRUPTED OR ERROR FREE. LICENSOR MAKES NO COMMITMENT" +
				" TO SUPPORT, MAINTAIN OR UPGRADE ANY OF THE LICENSED SOFTWARE OR THAT DEFECTS IN TH" +
				"E LICENSED SOFTWARE WILL BE CORRECTED. SOME STATES OR COUNTRIES DO NOT ALLOW EXCLUS" +
				"IONS OF IMPLIED WARRANTIES, SO THE ABOVE EXCLUSIONS MAY NOT APPLY TO YOU. IN ANY EV" +
				"ENT, ANY IMPLIED WARRANTIES ARE LIMITED IN DURATION TO THIRTY (30) DAYS FROM THE DA" +
				"TE YOU DOWNLOAD OR ACQUIRE THE LICENSED SOFTWARE. HOWEVER, SOME STATES OR COUNTRIES " +
				"DO NOT ALLOW LIMITATIONS ON HOW LONG AN IMPLIED WARRANTY LASTS, SO THE ABOVE LIMITA" +
				"TIONS MAY NOT APPLY TO YOU.\n\nb.\tNOTICE OF SOFTWARE DISABLING DEVICES: THE LICENSE" +
				"D SOFWARE MAY CONTAIN SHUTDOWN AND/OR LOCKING MECHANISMS THAT REQUIRE THE USE OF LIC" +
				"ENSE KEYS (\"LICENSE KEYS\") AND WILL PREVENT USE OF LICENSED SOFTWARE. LICENSEE SHAL" +
				"L BE RESPONSIBLE FOR CONTACTING LICENSOR TO OBTAIN AN AUTHORIZED LICENSE KEY TO UNL" +
				"OCK THE LOCKING MECHANISMS WITHIN THE LICENSED SOFTWARE. SUBJECT TO PAYMENT BY LICE" +
				"NSEE OF ALL APPLICABLE LICENSE FEES AND COMPLIANCE WITH THE OTHER TERMS AND CONDITI" +
				"ONS OF THIS AGREEMENT, LICENSOR WILL MAKE COMMERCIALLY REASONABLE EFFORTS TO MAKE A" +
				"VAILABLE LICENSE KEYS FOR LICENSEE. NOTWITHSTANDING ANYTHING EXPRESSED OR IMPLIED IN" +
				" THIS SECTION 6 (b), IN NO EVENT SHALL LICENSOR BE REQUIRED TO DELIVER OR MAKE AVAIL" +
				"ABLE TO LICENSEE ANY LICENSE KEY. IN THE EVENT THAT LICENSEE HAS PAID LICENSOR ALL " +
				"APPLICABLE FEES AND LICENSOR DOES NOT MAKE AVAILABLE A LICENSE KEY (\"WITHHELD KEY\")" +
				", LICENSEE'S SOLE AND EXCLUSIVE REMEDY AND LICENSOR'S SOLE AND EXCLUSIVE OBLIGATION " +
				"WILL BE A REFUND IN THE AMOUNT EQUAL TO THE APPLICABLE LICENSE FEES PAID TO LICENSO" +
				"R FOR THE SPECIFIC COPY OF LICENSED SOFTWARE CORRESPONDING TO THE WITHHELD KEY. WI" +
				"THOUT LIMITING THE FOREGOING, IF YOU HAVE NOT PAID THE APPLICABLE LICENSE FEES (I) " +
				"YOU SHALL NOT BE ENTITLED TO RECEIVE ANY LICENSE KEY, AND (II) YOU ACKNOWLEDGE AND " +
				"AGREE THAT (1) THE LICENSED SOFTWARE MAY, AT ANY TIME, AUTOMATICALLY, AND WITHOUT N" +
				"OTICE, PERMANENTLY CEASE TO OPERATE OR FUNCTION, AND (2) IN NO EVENT SHALL LICENSOR" +
				" OR ANY PARTNER, OFFICER, DIRECTOR, EMPLOYEE OR LICENSOR OR SUPPLIER OF LICENSOR HA" +
				"VE ANY LIABILITY WHATSOEVER ARISING THEREFROM OR IN CONNECTION THEREWITH. \n\nc.\tTH" +
				"E PROGRAM UTILIZES CONNECTIONS TO THIRD-PARTY SERVICES. WE MAKE NOT WARRANTY OR CLA" +
				"IM AS TO THE VALIDITY OF SUCH CONNECTIONS OR THAT ANY SUCH CONNECTIONS ARE IN ACCOR" +
				"DANCE WITH THE TERMS OF SERVICE OF THE THIRD-PARTY. USE OF THE PROGRAM IS STRICTLY " +
				"AT YOUR OWN RISK. ALL SUCH RESPONSIBILITY IS SOLEY YOUR RESPONSIBILITY. WE RECOMMEND" +
				" THAT YOU REVIEW THE TERMS OF SERVICE OF GOOGLE, YAHOO, MSN AND ALEXA PRIOR TO THE U" +
				"SE OF THIS PROGRAM. WE DO NOT MAKE ANY REPRESENTATIONS, IMPLIED OR OTHERWISE, THAT T" +
				"HE PROGRAM IS IN COMPLIANCE WITH THEIR TERMS OF SERVICE AND AS SUCH YOU SHOULD ALWAY" +
				"S EXERCISE PRUDENCE AND CAUTION, IF YOU HAVE ANY QUESTION OR DOUBT WHETHER THIS PRO" +
				"GRAM MEETS THE THIRD-PARTY’S TERMS OF SERVICE, YOU SHOULD NOT PROCEED WITH INSTALLAT" +
				"ION OR USE. WE DO NOT REPRESENT OR SUGGEST THAT WE HAVE MADE ANY ATTEMPT WHATSOEVER " +
				"TO VERIFY THAT THIS PROGRAM MEETS THE TERMS AND SERVICE OF ANY THIRD PARTY.  WE REC" +
				"OMMEND YOUR FULL DUE DILIGENCE IN THIS REGARD BEFORE PROCEEDING WITH INSTALLATION O" +
				"R USE.\n\nTerm and Termination\n------------------------------------------------------------" +
				"\n\nThis license agreement takes effect upon your use of the software and remains effe" +
				"ctive until terminated. You may terminate it at any time by destroying all copies" +
				" of the Software and Documentation in your possession. It will also automatically" +
				" terminate if you fail to comply with any term or condition of this license agree" +
				"ment. You agree on termination of this license to destroy all copies of the Softw" +
				"are and Documentation in your possession.\n\nConfidentiality\n" +
				"------------------------------------------------------------\n\nThe Software contains trade secrets a" +
				"nd proprietary know-how that belong to us and it is being made available to you i" +
				"n strict confidence. ANY USE OR DISCLOSURE OF THE SOFTWARE, OR OF ITS ALGORITHMS, P" +
				"ROTOCOLS OR INTERFACES, OTHER THAN IN STRICT ACCORDANCE WITH THIS LICENSE AGREEMENT" +
				", MAY BE ACTIONABLE AS A VIOLATION OF OUR TRADE SECRET RIGHTS.\n\nIndemnity\n" +
				"------------------------------------------------------------\nLicensee agrees to defend, ind" +
				"emnify and hold Licensor harmless against any and all damages, costs, liabilities," +
				" expenses and settlement amounts incurred in connection with any suit, claim, or a" +
				"ction as a result of negligence, misrepresentation, error, act or omission on the " +
				"part of Licensee or its representatives in utilizing the Licensed Software or aris" +
				"ing out of the use of or inability to use the Licensed Software. \nExport Law Assu" +
				"rances\n------------------------------------------------------------\nLicensee underst" +
				"ands that the Licensed Software is subject to export control laws and regulations" +
				". Licensee shall not, and shall not allow any other person to, download or otherw" +
				"ise export or re-export the Licensed Software or any underlying information or te" +
				"chnology except in full compliance with all United States, foreign and other appl" +
				"icable laws and regulations. \nMiscellaneous\n" +
				"------------------------------------------------------------\nThis Agreement constitutes the entire agreement between th" +
				"e parties with respect to the subject matter hereof and supersedes all prior agree" +
				"ments, warranties, representations, promises, understandings and commitments, ora" +
				"l and written, between the parties hereto with respect to the subject matter here" +
				"of. Amounts paid are non-refundable except to the extent expressly specified in th" +
				"is Agreement. The words \"include\" and \"including\" will not be construed as terms of" +
				" limitation. Neither this Agreement nor the license granted herein is assignable " +
				"(whether by operation of law or otherwise) or transferable by Licensee without th" +
				"e prior written consent of Licensor; any attempt to do so will be void, ab initio" +
				". Any amendment, waiver, notice, report, approval or consent required or permitted" +
				" hereunder will be made in advance in writing and signed by the applicable parties" +
				". No failure or delay in exercising any right hereunder will operate as a waiver t" +
				"hereof, nor will any partial exercise of any right or power hereunder preclude fur" +
				"ther exercise. In the event that any provision of this Agreement conflicts with th" +
				"e law under which this Agreement is to be construed or if any such provision is he" +
				"ld invalid or unenforceable by a court with jurisdiction over the parties, such pr" +
				"ovision shall be deemed to be restated to reflect as nearly as possible the econom" +
				"ic effect of the original provision in accordance with applicable law. The remaini" +
				"ng provisions of this Agreement and the application of the challenged provision t" +
				"o persons or circumstances other than those as to which it is invalid or unenforce" +
				"able shall not be affected thereby, and each such provision shall be valid and enf" +
				"orceable to the full extent permitted by law. This Agreement will be deemed to hav" +
				"e been made in, and will be construed pursuant to the laws of the State of Texas a" +
				"nd the United States without regard to conflicts of law provisions thereof, and wit" +
				"hout regard to the United Nations Convention on the International Sale of Goods. U" +
				"nless waived in its sole discretion by Licensor, the sole jurisdiction and venue f" +
				"or actions related to the subject matter hereof will be the Texas state and federa" +
				"l courts having within their jurisdiction the County of Tarrant of Texas and both" +
				" parties consent to the jurisdiction of such courts. The official language for thi" +
				"s Agreement, and of any proceedings and writings amending or interpreting this Agr" +
				"eement, will be English. Any controversy or claim arising out of or relating to th" +
				"is Agreement will be resolved, in accordance with the dispute resolution procedur" +
				"es set forth in the section below. \nDispute Resolution\n" +
				"------------------------------------------------------------\nEach party agrees that, unless otherw" +
				"ise required in order to comply with applicable law, it will adhere to the follow" +
				"ing procedures to resolve any and all disputes, questions or other matters arisin" +
				"g from, relating to or in connection with this Agreement, its interpretation, appl" +
				"ication, performance, nonperformance or breach, or any instruments executed and d" +
				"elivered hereunder (collectively, \"Disputes\"). Neither Licensee nor Licensor will i" +
				"nstitute any legal or other proceedings, except as required by this Agreement, wit" +
				"h respect to any Dispute, until:\niii.\tit has given the other party written notice " +
				"of its grievance; and\niv.\tthe other party has failed to provide a prompt and effec" +
				"tive remedy within a ten (10) calendar day period following receipt by the other p" +
				"arty of such written notice.\nIf any Dispute is not resolved within the period des" +
				"cribed above, such Dispute will, at the demand of any party hereto, be determined " +
				"by arbitration. In such event, Licensee and Licensor will appoint an arbitrator (" +
				"\"Arbitrator\") who is licensed by the American Arbitration Association (\"AAA\") to a" +
				"rbitrate such Dispute. If Licensee and Licensor cannot agree on the selection of " +
				"such Arbitrator, each party will select one (1) arbitrator who will together selec" +
				"t the Arbitrator who will arbitrate the matter. Licensee and Licensor will, within" +
				" twenty (20) days thereafter, present their positions with respect to the Dispute " +
				"to the Arbitrator together with such other materials as the Arbitrator deems approp" +
				"riate. The Arbitrator will, after the submission of the evidentiary materials, sub" +
				"mit a written decision on each Dispute to Licensee and Licensor. Except with respe" +
				"ct to any dispute involving actual or alleged violation of Licensor's intellectual" +
				" property rights, the Arbitrator will have no power to award (i) damages inconsist" +
				"ent with the Agreement or (ii) punitive damages or any other damages not measured " +
				"by the prevailing party's actual damages, and the parties expressly waive their ri" +
				"ght to obtain such damages in arbitration or in any other forum. Any determination" +
				" by the Arbitrator with respect to any Dispute will be final and binding on each p" +
				"arty to this Agreement. The arbitration will be conducted in the English language " +
				"in Fort Worth, Texas in accordance with the commercial arbitration rules of the AA" +
				"A as in effect for commercial arbitrations conducted in such forum by the AAA, pro" +
				"vided that, in the event of a conflict with the terms of any part of this agreemen" +
				"t, this section will control. Licensee and Licensor agree that the cost of the Arb" +
				"itrator will be borne as determined by the Arbitrator. Judgment upon the award of " +
				"the Arbitrator may be entered in any court having jurisdiction thereof. Nothing he" +
				"rein will preclude Licensor from obtaining emergency, temporary or preliminary inj" +
				"unctive relief from a court of competent jurisdiction. \n\nGovernment Restricted " +
				"Rights\n------------------------------------------------------------\nIf the license" +
				" to Licensed Software is being acquired by the U.S. Government, the Licensed Soft" +
				"ware is commercial computer software developed exclusively at private expense, an" +
				"d (i) if acquired by or on behalf of a civilian agency, will be subject to the ter" +
				"ms of this computer software license as specified in 48 C.F.R. 12.212 of the Feder" +
				"al Acquisition Regulations and its successors; and (ii) if acquired by or on behal" +
				"f of units of the Department of Defense (DOD), will be subject to the terms of thi" +
				"s commercial computer software license as specified in 48 C.F.R. 227.7202, DoD FAR" +
				" Supplement and its successors. \nGeneral Provisions\n" +
				"------------------------------------------------------------\n\n1. This written license agreement is" +
				" the exclusive agreement between you and us concerning the Software and Documenta" +
				"tion and supersedes any prior purchase order, communication, advertising or repre" +
				"sentation concerning the Software.\n\n2. This license agreement may be modified o" +
				"nly by a writing signed by you and us.\n\n3. In the event of litigation between y" +
				"ou and us concerning the Software or Documentation, the prevailing party in the l" +
				"itigation will be entitled to recover attorney fees and expenses from the other p" +
				"arty.\n\n4. This license agreement is governed by the laws of the State of  Texa" +
				"s, USA or as we may so designate in our sole discretion. We reserve the full, sole" +
				" and exclusive right to modify this designation at anytime. \n\n5. You agree that" +
				" the Software will not be shipped, transferred or exported into any country or us" +
				"ed in any manner prohibited by the United States Export Administration Act or any" +
				" other export laws, restrictions or regulations.\n\n6. Acceptance of the terms li" +
				"cense agreement includes your permission to include you, your email, or other info" +
				"rmation about you in our marketing and technical support promotions, announcement" +
				"s and all other email  and other notifications. We respect your privacy and do not" +
				" sell, lease, rent or otherwise distribute or release your information to any perso" +
				"n or company outside our immediate control. You agree to maintain your active and w" +
				"orking email address on file with us at all times during the term of this license a" +
				"greement. Failure to maintain your active and working email address with us constit" +
				"utes a breach of this agreement and we shall have the right, but not the obligatio" +
				"n, to disable the use of the software. Such disabling shall not constitute grounds" +
				" for refunds, reimbursements or any obligations on our part whatsoever.  ";
			// 
			// regB
			// 
			this.regB.Enabled = false;
			this.regB.Location = new System.Drawing.Point(192, 368);
			this.regB.Name = "regB";
			this.regB.Size = new System.Drawing.Size(128, 24);
			this.regB.TabIndex = 8;
			this.regB.Text = "Register";
			this.regB.Click += new System.EventHandler(this.regB_Click);
			// 
			// button1
			// 
			this.button1.Location = new System.Drawing.Point(328, 368);
			this.button1.Name = "button1";
			this.button1.Size = new System.Drawing.Size(128, 23);
			this.button1.TabIndex = 9;
			this.button1.Text = "Cancel";
			this.button1.Click += new System.EventHandler(this.button1_Click);
			// 
			// nameT
			// 
			this.nameT.Location = new System.Drawing.Point(112, 72);
			this.nameT.Name = "nameT";
			this.nameT.Size = new System.Drawing.Size(208, 20);
			this.nameT.TabIndex = 3;
			this.nameT.Text = "";
			// 
			// label4
			// 
			this.label4.Location = new System.Drawing.Point(8, 72);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(64, 23);
			this.label4.TabIndex = 8;
			this.label4.Text = "Full Name *";
			// 
			// licenseT
			// 
			this.licenseT.Location = new System.Drawing.Point(440, 120);
			this.licenseT.Name = "licenseT";
			this.licenseT.Size = new System.Drawing.Size(208, 20);
			this.licenseT.TabIndex = 5;
			this.licenseT.Text = "";
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(336, 120);
			this.label2.Name = "label2";
			this.label2.TabIndex = 26;
			this.label2.Text = "License Number *";
			// 
			// label3
			// 
			this.label3.Location = new System.Drawing.Point(8, 8);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(64, 23);
			this.label3.TabIndex = 28;
			this.label3.Text = "E-mail *";
			// 
			// emailT
			// 
			this.emailT.Location = new System.Drawing.Point(112, 8);
			this.emailT.Name = "emailT";
			this.emailT.Size = new System.Drawing.Size(208, 20);
			this.emailT.TabIndex = 1;
			this.emailT.Text = "";
			// 
			// label1
			// 
			this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 11F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.label1.ForeColor = System.Drawing.Color.Blue;
			this.label1.Location = new System.Drawing.Point(328, 4);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(328, 116);
			this.label1.TabIndex = 32;
			this.label1.Text = "Enter your valid email address and name. Then click the \"Get License Number\" butto" +
				"n. License number will be emailed to you within 10 minutes. Check your email and" +
				" enter the license number below.\r\n\r\nIf you agree with License Agreement  click" +
				" on the \"I Agree\" box and then click on the \"Register\" button to activate progra" +
				"m.";
			// 
			// getLicB
			// 
			this.getLicB.Location = new System.Drawing.Point(176, 112);
			this.getLicB.Name = "getLicB";
			this.getLicB.Size = new System.Drawing.Size(144, 32);
			this.getLicB.TabIndex = 4;
			this.getLicB.Text = "Get License Number";
			this.getLicB.Click += new System.EventHandler(this.getLicB_Click);
			// 
			// label5
			// 
			this.label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(204)));
			this.label5.ForeColor = System.Drawing.Color.Red;
			this.label5.Location = new System.Drawing.Point(4, 110);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(160, 42);
			this.label5.TabIndex = 34;
			this.label5.Text = "FREE License version Registration required";
			// 
			// confirmEmailT
			// 
			this.confirmEmailT.Location = new System.Drawing.Point(112, 40);
			this.confirmEmailT.Name = "confirmEmailT";
			this.confirmEmailT.Size = new System.Drawing.Size(208, 20);
			this.confirmEmailT.TabIndex = 2;
			this.confirmEmailT.Text = "";
			// 
			// label6
			// 
			this.label6.Location = new System.Drawing.Point(8, 40);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(96, 23);
			this.label6.TabIndex = 36;
			this.label6.Text = "Confirm E-mail *";
			// 
			// RegistrationForm
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(658, 399);
			this.Controls.Add(this.confirmEmailT);
			this.Controls.Add(this.label6);
			this.Controls.Add(this.getLicB);
			this.Controls.Add(this.label5);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.licenseT);
			this.Controls.Add(this.emailT);
			this.Controls.Add(this.nameT);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.label3);
			this.Controls.Add(this.button1);
			this.Controls.Add(this.richTextBox1);
			this.Controls.Add(this.checkBox1);
			this.Controls.Add(this.regB);
			this.Controls.Add(this.label4);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "RegistrationForm";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Massive Keyword List Builder Registration";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Checks, in order, email format, email match and name; the first failure shows a message
		/// and returns before any request. The license field is not checked locally and is sent as
		/// typed, trimmed.
		/// </summary>
		private void regB_Click(object sender, System.EventArgs e)
		{
			//check email
			Regex regEx = new Regex ( @"^\s*([a-z0-9])(([\-\.]|[_]+)?([a-z0-9]+))*@([a-z0-9])((([-]+)?([a-z0-9]+))?)*(\.[a-z]{2,3})?\.[a-z]{2,6}\s*$", RegexOptions.IgnoreCase);
			if(emailT.Text.Trim()==""||!regEx.IsMatch(emailT.Text))
			{
				MessageBox.Show(this,"Enter correct E-mail. E-mail field need be  correct and can not be  blank.");
				return;
			}

			if(emailT.Text.Trim()!=confirmEmailT.Text.Trim())
			{
				MessageBox.Show(this,"Email addresses are not the same, please correct.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Error);
				return;
			}
			if(nameT.Text.Trim()=="")
			{
				MessageBox.Show(this,"Enter Full Name. Full Name field can not  be  blank.");
				return;
			}


			//check lic
			
			bool port=mainform.setupstorage.proxyUse;
			// The proxy flag is saved in port and switched off only for this request.
			mainform.setupstorage.proxyUse=false;
			// Uses cmd=reg. Order, phone and address are sent empty; the hardware value comes from
			// the stored reghddnum.
			string result=UtilStore.Download_HTTPS_URL(mainform.serverinterface.mainURL+"getregistration.php"
				+"?catID=1&cmd=reg&RE_version="+HttpUtility.UrlEncode(mainform.setupstorage.VERSION)
				+"&RE_license="+HttpUtility.UrlEncode(licenseT.Text.Trim())
				+"&RE_order="+HttpUtility.UrlEncode("")
				+"&hdd="+HttpUtility.UrlEncode(this.mainform.setupstorage.reghddnum)
				+"&RE_email="+HttpUtility.UrlEncode(emailT.Text.Trim())
				+"&RE_phone="+HttpUtility.UrlEncode("")
				+"&RE_name="+HttpUtility.UrlEncode(nameT.Text.Trim())
				+"&RE_address="+HttpUtility.UrlEncode("")
				+"&disid="+mainform.setupstorage.disid
				+"&productID="+"mkl"+"&programID="+mainform.setupstorage.programID
				,mainform,true);
			mainform.setupstorage.proxyUse=port;
			
			// Any reply longer than three characters counts as success. It is split on '|', so
			// "x|42|7" sets userid "42" and affid "7".
			if(result.Length>3)
			{
					string[] ss=result.Split("|".ToCharArray());
					mainform.setupstorage.userid=ss[1];
					mainform.setupstorage.affid=ss[2];
					mainform.setupstorage.reglicense=licenseT.Text.Trim();
					mainform.setupstorage.regname=nameT.Text.Trim();
					mainform.setupstorage.regemail=emailT.Text.Trim();
				
					mainform.setupstorage.version=mainform.setupstorage.VERSION;
				
					// The whole setup storage is written to its own file so the registration
					// survives a restart.
					KNSerializator kn=new KNSerializator();
					kn.IniSerialize (mainform.setupstorage,mainform.setupstorage.filename);
					close1=true;
					this.Close();

					MessageBox.Show(this,"Your Application is  Registered Now.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Information);
			}
			else
			{
				MessageBox.Show(this,"License Info is not valid or already in use. Please re-enter and try again, or Cancel."
					,KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Error);
			}
		}

		/// <summary>
		/// Returns -1 for an empty reply, 0 for a reply of one to three characters, 1 when the
		/// server version is not newer than the local one, and 2 when it is newer.
		/// </summary>
		public int testReg()
		{
			int resultint=0;
			bool port=mainform.setupstorage.proxyUse;
			mainform.setupstorage.proxyUse=false;
			
			string result=UtilStore.Download_HTTPS_URL(mainform.serverinterface.mainURL+"getregistration.php"
				+"?catID=1&cmd=chk&RE_version="+HttpUtility.UrlEncode(mainform.setupstorage.VERSION)
				+"&RE_license="+HttpUtility.UrlEncode(this.mainform.setupstorage.reglicense)
				+"&RE_order="+HttpUtility.UrlEncode("")
				+"&hdd="+HttpUtility.UrlEncode(this.mainform.setupstorage.reghddnum)
				+"&productID="+"mkl"+"&programID="+mainform.setupstorage.programID
				+"&disid="+mainform.setupstorage.disid
				,mainform,true);
			mainform.setupstorage.proxyUse=port;
			
			if(result.Length>3)
			{
				string[] ss=result.Split("|".ToCharArray());
				mainform.setupstorage.userid=ss[1];
				mainform.setupstorage.affid=ss[2];
				
				mainform.distributorLink.Text=ss[5];
				// Field 6 has "[palka}" turned back into "|", since a literal pipe would have
				// broken the split.
				mainform.distributorT.Text=ss[6].Replace("[palka}","|");
				if(ss[7]!="1") mainform.distributorB.Visible=false;
				// Places distributorT 3 pixels right of the measured link text, on the same row.
				// For example, with the link at X=10 and text width 80.4, X becomes 93.
				Graphics g=mainform.distributorLink.CreateGraphics();
				SizeF sz=g.MeasureString(mainform.distributorLink.Text,mainform.distributorLink.Font);
				mainform.distributorT.Location=new Point(Convert.ToInt32(mainform.distributorLink.Location.X+sz.Width+3),
					mainform.distributorLink.Location.Y);
				if(mainform.distributorLink.Text=="" && mainform.distributorT.Text=="") mainform.distT.Text="";
				
				// Dots are removed before parsing, so "1.2.3" becomes 123. A result above 32767
				// makes Convert.ToInt16 throw.
				if (Convert.ToInt16(ss[3].Trim().Replace(".",""))<=Convert.ToInt16(mainform.setupstorage.VERSION.Replace(".","")))
				{
					resultint=1;
				}
				else
				{
					resultint=2;
				}
			}
			if(result=="") resultint=-1;
			return resultint;
		}

		private void checkBox1_CheckedChanged(object sender, System.EventArgs e)
		{
			// Register starts disabled and is enabled only while "I Agree" is checked.
			regB.Enabled=this.checkBox1.Checked;
		}

		private void button1_Click(object sender, System.EventArgs e)
		{
			close1=true;
			this.Close();
		}

		private void linkLabel1_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			UtilStore us=new UtilStore();
			string d=us.GetDefaultBrowserPath();
			Process.Start(d,mainform.serverinterface.mainURL+"index.php?p=register&RE_program="+mainform.setupstorage.programID+"&tm="+DateTime.Now.Ticks);
		}

		/// <summary>
		/// Runs the same three checks as Register but leaves the proxy setting untouched. It uses a
		/// tick count as sesID and sends disid as RE_uid.
		/// </summary>
		private void getLicB_Click(object sender, System.EventArgs e)
		{
			//check email
			Regex regEx = new Regex ( @"^\s*([a-z0-9])(([\-\.]|[_]+)?([a-z0-9]+))*@([a-z0-9])((([-]+)?([a-z0-9]+))?)*(\.[a-z]{2,3})?\.[a-z]{2,6}\s*$", RegexOptions.IgnoreCase);
			if(emailT.Text.Trim()==""||!regEx.IsMatch(emailT.Text))
			{
				MessageBox.Show(this,"Enter correct E-mail. E-mail field need to be valid and can not be  blank.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Error);
				return;
			}
			if(emailT.Text.Trim()!=confirmEmailT.Text.Trim())
			{
				MessageBox.Show(this,"Email addresses are not the same, please correct.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Error);
				return;
			}
			if(nameT.Text.Trim()=="")
			{
				MessageBox.Show(this,"Enter Full Name. Full Name field can not  be  blank.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Error);
				return;
			}

			string result=UtilStore.Download_HTTPS_URL(mainform.serverinterface.mainURL+"index.php?p=register"
				+"&action=insert"
				+"&sesID="+DateTime.Now.Ticks
				+"&RE_version="+HttpUtility.UrlEncode(mainform.setupstorage.VERSION)
				+"&hdd="+HttpUtility.UrlEncode(this.mainform.setupstorage.reghddnum)
				+"&RE_email="+HttpUtility.UrlEncode(emailT.Text.Trim())
				+"&RE_phone="+HttpUtility.UrlEncode("")
				+"&RE_name="+HttpUtility.UrlEncode(nameT.Text.Trim())
				+"&RE_address="+HttpUtility.UrlEncode("")
				+"&RE_uid="+mainform.setupstorage.disid
				+"&productID="+"mkl"+"&RE_program="+mainform.setupstorage.programID
				,this.mainform,true);

			// Only a reply of exactly "OK" counts as sent; anything else, including an empty
			// reply, shows the error message.
			if(result=="OK") MessageBox.Show(this,"License was sent to you, check your email box.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Information);
			else MessageBox.Show(this,"Some error occured. Please try again late.",KNSetupStorage.PROGRAM_NAME,MessageBoxButtons.OK,MessageBoxIcon.Error);
		}
	}
}
