/*
 * Runs a launcher window that lets the user pick one of up to fifteen executables in the startup
 * folder, one for each of three grades and five languages, shows its classification and runtime
 * requirements, and starts it. On load, initialize finds out which executables exist and enables
 * and checks the grade buttons. setupControl then enables the language buttons for the checked
 * grade, and setupTargetData resolves the chosen file and fills the info box. A grade change
 * reruns the last two steps, and a language change reruns only setupTargetData. State passes
 * through the _enabled_* flags, the classification strings, _targetFileName and three static
 * lookup tables that are built once.
 */
using System;
using System.Drawing;
using System.Collections;
using System.Windows.Forms;
using System.Diagnostics;
using System.IO;

namespace Start
{
	#region FormMain

	public class FormMain : System.Windows.Forms.Form
	{
		#region コントロール

		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.GroupBox groupBox3;
		private System.Windows.Forms.RadioButton radioGrade1;
		private System.Windows.Forms.RadioButton radioGrade2;
		private System.Windows.Forms.RadioButton radioGrade3;
		private System.Windows.Forms.RadioButton radioLanguage1;
		private System.Windows.Forms.RadioButton radioLanguage2;
		private System.Windows.Forms.Button buttonRun;
		private System.Windows.Forms.Button buttonReadme;
		private System.Windows.Forms.Button buttonWebsite;
		private System.Windows.Forms.TextBox textInfo;
		private System.Windows.Forms.Button buttonStartGuide;
		private System.Windows.Forms.RadioButton radioLanguage3;
		private System.Windows.Forms.RadioButton radioLanguage4;
		private System.Windows.Forms.RadioButton radioLanguage5;

		#endregion

		#region 固有コンテキスト

		private System.ComponentModel.Container components = null;

		/// <summary>
		/// Base name of the executable that setupTargetData resolves; null until a grade and a
		/// language are found checked, and used by buttonRun_Click to build the path to start.
		/// </summary>
		private string _targetFileName;
		private string _pathReadme;
		private string _pathStartGuide;
		private string _url;

		/// <summary>
		/// Classification text shown for each grade; the switch in initialize sets all three, and
		/// an empty value leaves that grade's Classification line blank.
		/// </summary>
		private string _PE_Type = "";
		private string _SE_Type = "";
		private string _LE_Type = "";

		/// <summary>
		/// When true, setupTargetData adds an MDAC or Jet line under Requirements, whichever target
		/// is selected.
		/// </summary>
		private bool _MDAC = false;
		private bool _Jet = false;

		/// <summary>
		/// True when the matching executable exists in the startup folder; initialize sets these,
		/// and setupControl reads them to enable the language buttons.
		/// </summary>
		private bool _enabled_PE_CS2005 = false;
		private bool _enabled_PE_VB2005 = false;
		private bool _enabled_PE_Csn = false;
		private bool _enabled_PE_Vbn = false;
		private bool _enabled_PE_Vb6 = false;

		private bool _enabled_SE_CS2005 = false;
		private bool _enabled_SE_VB2005 = false;
		private bool _enabled_SE_Csn = false;
		private bool _enabled_SE_Vbn = false;
		private bool _enabled_SE_Vb6 = false;

		private bool _enabled_LE_CS2005 = false;
		private bool _enabled_LE_VB2005 = false;
		private bool _enabled_LE_Csn = false;
		private bool _enabled_LE_Vbn = false;
		private bool _enabled_LE_Vb6 = false;

		/// <summary>
		/// True when at least one language exists for that grade; the code here only ever sets them
		/// to true.
		/// </summary>
		private bool _enabled_PE = false;
		private bool _enabled_SE = false;
		private bool _enabled_LE = false;

		#endregion

		#region 埋め込み型

		/// <summary>
		/// Holds the lookup tables as static fields, so they are filled once and shared by every
		/// FormMain instance; each stays null until initialize or setupTargetData builds it.
		/// </summary>
		private class AssemblyClassification
			{
				public static Hashtable hash_assemblyname2accessor = null;
				public static Hashtable hash_targetfilename2filenumber = null;
				public static Hashtable hash_targetfilename2type = null;
			}
		/// <summary>
		/// Key looked up in the product table in initialize; "NetGraph" maps to 2, which selects
		/// the Sample, Sample, empty row with no MDAC or Jet lines.
		/// </summary>
		private const string ASSEMBLY_NAME = "NetGraph";

		private const string AsterMail = "AsterMail";
		private const string AdoNetDB = "AdoNetDB";
		private const string NetGraph = "NetGraph";
		private const string CommChk = "CommChk";
		private const string YbnChk = "YbnChk";
		private const string RegexChk = "RegexChk";
		private const string EncDecChk = "EncDecChk";
		private const string DialupChk = "DialupChk";
		private const string TextAdjuster = "TextAdjuster";
		private const string NetPrint = "NetPrint";
		private const string NetKana = "NetKana";
		private const string DialPad = "DialPad";

		private const string FREE   = "Free Software";
		private const string SHARE  = "Shareware";
		private const string SAMPLE = "Sample";

		/// <summary>
		/// Base names of the fifteen executables; the code prefixes the startup folder and appends
		/// ".exe" to probe or start them, and both target tables use these names as keys.
		/// </summary>
		private const string PE_CS2005  = "NetGraph_PE_CS2005_En";
		private const string PE_VB2005  = "NetGraph_PE_VB2005_En";
		private const string PE_Csn     = "NetGraph_PE_Csn_En";
		private const string PE_Vbn     = "NetGraph_PE_Vbn_En";
		private const string PE_Vb6     = "NetGraph_PE_Vb6_En";
		private const string SE_CS2005  = "NetGraph_SE_CS2005_En";
		private const string SE_VB2005  = "NetGraph_SE_VB2005_En";
		private const string SE_Csn     = "NetGraph_SE_Csn_En";
		private const string SE_Vbn     = "NetGraph_SE_Vbn_En";
		private const string SE_Vb6     = "NetGraph_SE_Vb6_En";
		private const string LE_CS2005  = "NetGraph_LE_CS2005_En";
		private const string LE_VB2005  = "NetGraph_LE_VB2005_En";
		private const string LE_Csn     = "NetGraph_LE_Csn_En";
		private const string LE_Vbn     = "NetGraph_LE_Vbn_En";
		private const string LE_Vb6     = "NetGraph_LE_Vb6_En";

		#endregion

		#region コンストラクタ

		public FormMain()
		{
			InitializeComponent();
		}

		#endregion

		#region Dispose メソッド

		/// <summary>
		/// Disposes the designer container only on explicit disposal; base.Dispose runs in both
		/// cases.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if( components != null )
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#endregion

		#region Windows フォーム デザイナで生成されたコード

		/// <summary>
		/// Designer layout: the grade and language buttons start disabled with Professional and
		/// Visual C# 2005 checked, and Start Guide starts hidden; initialize overrides these from
		/// the files it finds.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(FormMain));
			this.buttonRun = new System.Windows.Forms.Button();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.radioGrade1 = new System.Windows.Forms.RadioButton();
			this.radioGrade2 = new System.Windows.Forms.RadioButton();
			this.radioGrade3 = new System.Windows.Forms.RadioButton();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.radioLanguage5 = new System.Windows.Forms.RadioButton();
			this.radioLanguage4 = new System.Windows.Forms.RadioButton();
			this.radioLanguage3 = new System.Windows.Forms.RadioButton();
			this.radioLanguage1 = new System.Windows.Forms.RadioButton();
			this.radioLanguage2 = new System.Windows.Forms.RadioButton();
			this.groupBox3 = new System.Windows.Forms.GroupBox();
			this.textInfo = new System.Windows.Forms.TextBox();
			this.buttonReadme = new System.Windows.Forms.Button();
			this.buttonWebsite = new System.Windows.Forms.Button();
			this.buttonStartGuide = new System.Windows.Forms.Button();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.groupBox3.SuspendLayout();
			this.SuspendLayout();
			// 
			// buttonRun
			// 
			this.buttonRun.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonRun.Location = new System.Drawing.Point(17, 387);
			this.buttonRun.Name = "buttonRun";
			this.buttonRun.Size = new System.Drawing.Size(460, 27);
			this.buttonRun.TabIndex = 3;
			this.buttonRun.Text = "Start Software";
			this.buttonRun.Click += new System.EventHandler(this.buttonRun_Click);
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.radioGrade1,
																					this.radioGrade2,
																					this.radioGrade3});
			this.groupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.groupBox1.Location = new System.Drawing.Point(17, 13);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(220, 145);
			this.groupBox1.TabIndex = 0;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Grade";
			// 
			// radioGrade1
			// 
			this.radioGrade1.Checked = true;
			this.radioGrade1.Enabled = false;
			this.radioGrade1.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.radioGrade1.Location = new System.Drawing.Point(17, 21);
			this.radioGrade1.Name = "radioGrade1";
			this.radioGrade1.Size = new System.Drawing.Size(167, 15);
			this.radioGrade1.TabIndex = 0;
			this.radioGrade1.TabStop = true;
			this.radioGrade1.Text = "Professional Edition";
			this.radioGrade1.CheckedChanged += new System.EventHandler(this.radioGrade_CheckedChanged);
			// 
			// radioGrade2
			// 
			this.radioGrade2.Enabled = false;
			this.radioGrade2.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.radioGrade2.Location = new System.Drawing.Point(17, 45);
			this.radioGrade2.Name = "radioGrade2";
			this.radioGrade2.Size = new System.Drawing.Size(167, 15);
			this.radioGrade2.TabIndex = 1;
			this.radioGrade2.Text = "Standard Edition";
			this.radioGrade2.CheckedChanged += new System.EventHandler(this.radioGrade_CheckedChanged);
			// 
			// radioGrade3
			// 
			this.radioGrade3.Enabled = false;
			this.radioGrade3.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.radioGrade3.Location = new System.Drawing.Point(17, 69);
			this.radioGrade3.Name = "radioGrade3";
			this.radioGrade3.Size = new System.Drawing.Size(167, 15);
			this.radioGrade3.TabIndex = 2;
			this.radioGrade3.Text = "Light Edition";
			this.radioGrade3.CheckedChanged += new System.EventHandler(this.radioGrade_CheckedChanged);
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.radioLanguage5,
																					this.radioLanguage4,
																					this.radioLanguage3,
																					this.radioLanguage1,
																					this.radioLanguage2});
			this.groupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.groupBox2.Location = new System.Drawing.Point(257, 13);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(220, 145);
			this.groupBox2.TabIndex = 1;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Language";
			// 
			// radioLanguage5
			// 
			this.radioLanguage5.Enabled = false;
			this.radioLanguage5.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.radioLanguage5.Location = new System.Drawing.Point(17, 117);
			this.radioLanguage5.Name = "radioLanguage5";
			this.radioLanguage5.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage5.TabIndex = 4;
			this.radioLanguage5.Text = "Visual Basic 6.0";
			this.radioLanguage5.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// radioLanguage4
			// 
			this.radioLanguage4.Enabled = false;
			this.radioLanguage4.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.radioLanguage4.Location = new System.Drawing.Point(17, 93);
			this.radioLanguage4.Name = "radioLanguage4";
			this.radioLanguage4.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage4.TabIndex = 3;
			this.radioLanguage4.Text = "Visual Basic .NET";
			this.radioLanguage4.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// radioLanguage3
			// 
			this.radioLanguage3.Enabled = false;
			this.radioLanguage3.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.radioLanguage3.Location = new System.Drawing.Point(17, 69);
			this.radioLanguage3.Name = "radioLanguage3";
			this.radioLanguage3.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage3.TabIndex = 2;
			this.radioLanguage3.Text = "Visual C# .NET";
			this.radioLanguage3.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// radioLanguage1
			// 
			this.radioLanguage1.Checked = true;
			this.radioLanguage1.Enabled = false;
			this.radioLanguage1.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.radioLanguage1.Location = new System.Drawing.Point(17, 21);
			this.radioLanguage1.Name = "radioLanguage1";
			this.radioLanguage1.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage1.TabIndex = 0;
			this.radioLanguage1.TabStop = true;
			this.radioLanguage1.Text = "Visual C# 2005";
			this.radioLanguage1.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// radioLanguage2
			// 
			this.radioLanguage2.Enabled = false;
			this.radioLanguage2.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.radioLanguage2.Location = new System.Drawing.Point(17, 45);
			this.radioLanguage2.Name = "radioLanguage2";
			this.radioLanguage2.Size = new System.Drawing.Size(167, 15);
			this.radioLanguage2.TabIndex = 1;
			this.radioLanguage2.Text = "Visual Basic 2005";
			this.radioLanguage2.CheckedChanged += new System.EventHandler(this.radioLanguage_CheckedChanged);
			// 
			// groupBox3
			// 
			this.groupBox3.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.textInfo});
			this.groupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.groupBox3.Location = new System.Drawing.Point(17, 168);
			this.groupBox3.Name = "groupBox3";
			this.groupBox3.Size = new System.Drawing.Size(460, 205);
			this.groupBox3.TabIndex = 2;
			this.groupBox3.TabStop = false;
			this.groupBox3.Text = "Software Information";
			// 
			// textInfo
			// 
			this.textInfo.BackColor = System.Drawing.SystemColors.Window;
			this.textInfo.Location = new System.Drawing.Point(17, 23);
			this.textInfo.Multiline = true;
			this.textInfo.Name = "textInfo";
			this.textInfo.ReadOnly = true;
			this.textInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.textInfo.Size = new System.Drawing.Size(425, 165);
			this.textInfo.TabIndex = 0;
			this.textInfo.TabStop = false;
			this.textInfo.Text = "";
			// 
			// buttonReadme
			// 
			this.buttonReadme.Enabled = false;
			this.buttonReadme.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonReadme.Location = new System.Drawing.Point(17, 425);
			this.buttonReadme.Name = "buttonReadme";
			this.buttonReadme.Size = new System.Drawing.Size(223, 25);
			this.buttonReadme.TabIndex = 4;
			this.buttonReadme.Text = "Readme";
			this.buttonReadme.Click += new System.EventHandler(this.buttonReadme_Click);
			// 
			// buttonWebsite
			// 
			this.buttonWebsite.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonWebsite.Location = new System.Drawing.Point(254, 425);
			this.buttonWebsite.Name = "buttonWebsite";
			this.buttonWebsite.Size = new System.Drawing.Size(223, 25);
			this.buttonWebsite.TabIndex = 6;
			this.buttonWebsite.Text = "Softworks";
			this.buttonWebsite.Click += new System.EventHandler(this.buttonWebsite_Click);
			// 
			// buttonStartGuide
			// 
			this.buttonStartGuide.Enabled = false;
			this.buttonStartGuide.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.buttonStartGuide.Location = new System.Drawing.Point(174, 425);
			this.buttonStartGuide.Name = "buttonStartGuide";
			this.buttonStartGuide.Size = new System.Drawing.Size(145, 25);
			this.buttonStartGuide.TabIndex = 5;
			this.buttonStartGuide.Text = "Start Guide";
			this.buttonStartGuide.Visible = false;
			this.buttonStartGuide.Click += new System.EventHandler(this.buttonStartGuide_Click);
			// 
			// FormMain
			// 
			this.AcceptButton = this.buttonRun;
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.ClientSize = new System.Drawing.Size(494, 468);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.groupBox1,
																		  this.buttonRun,
																		  this.groupBox2,
																		  this.groupBox3,
																		  this.buttonReadme,
																		  this.buttonWebsite,
																		  this.buttonStartGuide});
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.KeyPreview = true;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormMain";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Software Start Form";
			this.Load += new System.EventHandler(this.FormMain_Load);
			this.groupBox1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.groupBox3.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		#endregion

		#region ユーザー定義メソッド

		/// <summary>
		/// Must run before setupControl and setupTargetData, because both read the flags and
		/// strings it sets.
		/// </summary>
		private void initialize()
		{
			if( AssemblyClassification.hash_assemblyname2accessor == null )
			{
				// Maps each product name to the row index used by the switch below; Add throws on
				// a duplicate key, so each name may appear only once.
				Hashtable hash = new Hashtable(26, 0.5f);

				hash.Add(AsterMail  , 0);
				hash.Add(AdoNetDB   , 1);
				hash.Add(NetGraph   , 2);
				hash.Add(CommChk    , 3);
				hash.Add(YbnChk     , 4);
				hash.Add(RegexChk   , 5);
				hash.Add(EncDecChk  , 6);
				hash.Add(DialupChk  , 7);
				hash.Add(TextAdjuster , 8);
				hash.Add(NetPrint     , 9);
				hash.Add(NetKana      , 10);
				hash.Add(DialPad      , 11);
	
				AssemblyClassification.hash_assemblyname2accessor = hash;
			}

			// Every probe and path joins the startup folder with a backslash, so files are looked
			// for only beside the launcher.
			string directoryName = Application.StartupPath + @"\";
			string ext = ".exe";

			//対象ファイルの存在チェック
			_enabled_PE_CS2005  = File.Exists( directoryName + PE_CS2005 + ext );
			_enabled_PE_VB2005  = File.Exists( directoryName + PE_VB2005 + ext );
			_enabled_PE_Csn     = File.Exists( directoryName + PE_Csn + ext );
			_enabled_PE_Vbn     = File.Exists( directoryName + PE_Vbn + ext );
			_enabled_PE_Vb6     = File.Exists( directoryName + PE_Vb6 + ext );
			_enabled_SE_CS2005  = File.Exists( directoryName + SE_CS2005 + ext );
			_enabled_SE_VB2005  = File.Exists( directoryName + SE_VB2005 + ext );
			_enabled_SE_Csn     = File.Exists( directoryName + SE_Csn + ext );
			_enabled_SE_Vbn     = File.Exists( directoryName + SE_Vbn + ext );
			_enabled_SE_Vb6     = File.Exists( directoryName + SE_Vb6 + ext );
			_enabled_LE_CS2005  = File.Exists( directoryName + LE_CS2005 + ext );
			_enabled_LE_VB2005  = File.Exists( directoryName + LE_VB2005 + ext );
			_enabled_LE_Csn     = File.Exists( directoryName + LE_Csn + ext );
			_enabled_LE_Vbn     = File.Exists( directoryName + LE_Vbn + ext );
			_enabled_LE_Vb6     = File.Exists( directoryName + LE_Vb6 + ext );

			if( _enabled_PE_CS2005 || _enabled_PE_VB2005 || _enabled_PE_Csn || _enabled_PE_Vbn || _enabled_PE_Vb6 )
				_enabled_PE = true;
			if( _enabled_SE_CS2005 || _enabled_SE_VB2005 || _enabled_SE_Csn || _enabled_SE_Vbn || _enabled_SE_Vb6 )
				_enabled_SE = true;
			if( _enabled_LE_CS2005 || _enabled_LE_VB2005 || _enabled_LE_Csn || _enabled_LE_Vbn || _enabled_LE_Vb6 )
				_enabled_LE = true;

			//グレードのグレーアウト制御
			this.radioGrade3.Enabled = _enabled_LE;
			// Grades are set from Light up to Professional. Checking one radio button unchecks the
			// others in its group box, so the highest grade that exists ends up selected. For
			// example, if only SE files exist, Grade3 stays off, Grade2 is checked and Grade1,
			// which the designer checked, is set false. Each change also raises CheckedChanged,
			// which runs setupControl and setupTargetData before this method finishes;
			// FormMain_Load runs them again afterwards. If no grade exists, all three end up
			// unchecked.
			this.radioGrade3.Checked = _enabled_LE;
			this.radioGrade2.Enabled = _enabled_SE;
			this.radioGrade2.Checked = _enabled_SE;
			this.radioGrade1.Enabled = _enabled_PE;
			this.radioGrade1.Checked = _enabled_PE;

			// Unboxes the stored index for ASSEMBLY_NAME; every case writes all five fields, so
			// the result never depends on earlier values.
			switch( (int)AssemblyClassification.hash_assemblyname2accessor[ASSEMBLY_NAME] )
			{
				case 0: _PE_Type = FREE; _SE_Type = FREE; _LE_Type = FREE; _MDAC = true; _Jet = true; break;
				case 1: _PE_Type = FREE; _SE_Type = FREE; _LE_Type = FREE; _MDAC = true; _Jet = true; break;
				case 2: _PE_Type = SAMPLE; _SE_Type = SAMPLE; _LE_Type = ""; _MDAC = false; _Jet = false; break;
				case 3: _PE_Type = SHARE; _SE_Type = SHARE; _LE_Type = FREE; _MDAC = false; _Jet = false; break;
				case 4: _PE_Type = FREE; _SE_Type = FREE; _LE_Type = ""; _MDAC = true; _Jet = true; break;
				case 5: _PE_Type = ""; _SE_Type = FREE; _LE_Type = ""; _MDAC = false; _Jet = false; break;
				case 6: _PE_Type = ""; _SE_Type = FREE; _LE_Type = ""; _MDAC = false; _Jet = false; break;
				case 7: _PE_Type = ""; _SE_Type = FREE; _LE_Type = ""; _MDAC = false; _Jet = false; break;
				case 8: _PE_Type = ""; _SE_Type = FREE; _LE_Type = ""; _MDAC = false; _Jet = false; break;
				case 9: _PE_Type = ""; _SE_Type = SAMPLE; _LE_Type = ""; _MDAC = false; _Jet = false; break;
				case 10: _PE_Type = ""; _SE_Type = SAMPLE; _LE_Type = ""; _MDAC = false; _Jet = false; break;
				case 11: _PE_Type = ""; _SE_Type = SHARE; _LE_Type = ""; _MDAC = false; _Jet = false; break;
				default: _PE_Type = ""; _SE_Type = ""; _LE_Type = ""; _MDAC = false; _Jet = false; break;
			}

			//リードミィのファイルパスを取得する
			_pathReadme = directoryName + "Readme_En.txt";
			_pathStartGuide = directoryName + "StartGuide.txt";
			_url = "http://www.softworks.example/en/";
			// The Readme and Start Guide buttons work only if their text files exist at load; the
			// website button stays enabled either way.
			this.buttonReadme.Enabled = File.Exists( _pathReadme );
			this.buttonStartGuide.Enabled = File.Exists( _pathStartGuide );

			// With Start Guide shown, the three buttons become 145 wide at x 17, 174 and 332,
			// replacing the two 223-wide buttons that the designer placed at 17 and 254.
			if( this.buttonStartGuide.Enabled )
			{
				this.buttonStartGuide.Visible = true;
				this.buttonReadme.Location = new Point(17, 425);
				this.buttonReadme.Size = new Size(145, 25);
				this.buttonWebsite.Location = new Point(332, 425);
				this.buttonWebsite.Size = new Size(145, 25);
			}

		}

		/// <summary>
		/// Enables each language button only if that language's executable exists for the checked
		/// grade. The three checks are independent ifs, so with no grade checked nothing changes. A
		/// checked language that becomes disabled stays checked; setupTargetData then finds its
		/// file missing and disables Run.
		/// </summary>
		private void setupControl()
		{
			//ラジオボタンのグレーアウト制御
			if( this.radioGrade1.Checked )
			{
				this.radioLanguage1.Enabled = _enabled_PE_CS2005;
				this.radioLanguage2.Enabled = _enabled_PE_VB2005;
				this.radioLanguage3.Enabled = _enabled_PE_Csn;
				this.radioLanguage4.Enabled = _enabled_PE_Vbn;
				this.radioLanguage5.Enabled = _enabled_PE_Vb6;
			}
			if( this.radioGrade2.Checked )
			{
				this.radioLanguage1.Enabled = _enabled_SE_CS2005;
				this.radioLanguage2.Enabled = _enabled_SE_VB2005;
				this.radioLanguage3.Enabled = _enabled_SE_Csn;
				this.radioLanguage4.Enabled = _enabled_SE_Vbn;
				this.radioLanguage5.Enabled = _enabled_SE_Vb6;
			}
			if( this.radioGrade3.Checked )
			{
				this.radioLanguage1.Enabled = _enabled_LE_CS2005;
				this.radioLanguage2.Enabled = _enabled_LE_VB2005;
				this.radioLanguage3.Enabled = _enabled_LE_Csn;
				this.radioLanguage4.Enabled = _enabled_LE_Vbn;
				this.radioLanguage5.Enabled = _enabled_LE_Vb6;
			}
		}

		/// <summary>
		/// Resolves the checked grade and language to a base name, then builds the info text from
		/// two tables. The type table groups grades in fives (0–4 PE, 5–9 SE, 10–14 LE) to pick the
		/// classification, and the file-number table groups languages in threes to pick the runtime
		/// line. For example, Standard with Visual Basic .NET gives SE_Vbn: type 8 picks _SE_Type
		/// and file number 10 picks the .NET Framework 1.0 line.
		/// </summary>
		private void setupTargetData()
		{
			if( AssemblyClassification.hash_targetfilename2filenumber == null )
			{
				Hashtable hash_t2file = new Hashtable(30, 0.5f);

				hash_t2file.Add(PE_CS2005  , 0);
				hash_t2file.Add(SE_CS2005  , 1);
				hash_t2file.Add(LE_CS2005  , 2);
				hash_t2file.Add(PE_VB2005  , 3);
				hash_t2file.Add(SE_VB2005  , 4);
				hash_t2file.Add(LE_VB2005  , 5);
				hash_t2file.Add(PE_Csn     , 6);
				hash_t2file.Add(SE_Csn     , 7);
				hash_t2file.Add(LE_Csn     , 8);
				hash_t2file.Add(PE_Vbn     , 9);
				hash_t2file.Add(SE_Vbn     , 10);
				hash_t2file.Add(LE_Vbn     , 11);
				hash_t2file.Add(PE_Vb6     , 12);
				hash_t2file.Add(SE_Vb6     , 13);
				hash_t2file.Add(LE_Vb6     , 14);

				AssemblyClassification.hash_targetfilename2filenumber = hash_t2file;

				// The type table is built only inside this branch, so both tables are filled
				// together on the first call.
				if( AssemblyClassification.hash_targetfilename2type == null )
				{
					Hashtable hash_t2type = new Hashtable(30, 0.5f);

					hash_t2type.Add(PE_CS2005  , 0);
					hash_t2type.Add(PE_VB2005  , 1);
					hash_t2type.Add(PE_Csn     , 2);
					hash_t2type.Add(PE_Vbn     , 3);
					hash_t2type.Add(PE_Vb6     , 4);
					hash_t2type.Add(SE_CS2005  , 5);
					hash_t2type.Add(SE_VB2005  , 6);
					hash_t2type.Add(SE_Csn     , 7);
					hash_t2type.Add(SE_Vbn     , 8);
					hash_t2type.Add(SE_Vb6     , 9);
					hash_t2type.Add(LE_CS2005  , 10);
					hash_t2type.Add(LE_VB2005  , 11);
					hash_t2type.Add(LE_Csn     , 12);
					hash_t2type.Add(LE_Vbn     , 13);
					hash_t2type.Add(LE_Vb6     , 14);
					
					AssemblyClassification.hash_targetfilename2type = hash_t2type;
				}
			}

			//フォームの状態を参照して対象ファイルを決定する
			if( this.radioGrade1.Checked )
			{
				if( this.radioLanguage1.Checked )
				{
					_targetFileName = PE_CS2005;
				}
				else
				if( this.radioLanguage2.Checked )
				{
					_targetFileName = PE_VB2005;
				}
				else
				if( this.radioLanguage3.Checked )
				{
					_targetFileName = PE_Csn;
				}
				else
				if( this.radioLanguage4.Checked )
				{
					_targetFileName = PE_Vbn;
				}
				else
				if( this.radioLanguage5.Checked )
				{
					_targetFileName = PE_Vb6;
				}
			}
			else
			if( this.radioGrade2.Checked )
			{
				if( this.radioLanguage1.Checked )
				{
					_targetFileName = SE_CS2005;
				}
				else
				if( this.radioLanguage2.Checked )
				{
					_targetFileName = SE_VB2005;
				}
				else
				if( this.radioLanguage3.Checked )
				{
					_targetFileName = SE_Csn;
				}
				else
				if( this.radioLanguage4.Checked )
				{
					_targetFileName = SE_Vbn;
				}
				else
				if( this.radioLanguage5.Checked )
				{
					_targetFileName = SE_Vb6;
				}
			}
			else
			if( this.radioGrade3.Checked )
			{
				if( this.radioLanguage1.Checked )
				{
					_targetFileName = LE_CS2005;
				}
				else
				if( this.radioLanguage2.Checked )
				{
					_targetFileName = LE_VB2005;
				}
				else
				if( this.radioLanguage3.Checked )
				{
					_targetFileName = LE_Csn;
				}
				else
				if( this.radioLanguage4.Checked )
				{
					_targetFileName = LE_Vbn;
				}
				else
				if( this.radioLanguage5.Checked )
				{
					_targetFileName = LE_Vb6;
				}
			}

			//対象ファイルが決定したら、関連情報を取得して表示する
			string text = "\r\n  * Classification\r\n\r\n";

			// With no grade or no language checked, _targetFileName keeps its value from an
			// earlier call, which is null on the first call; the null and ContainsKey checks then
			// leave Classification blank.
			if( _targetFileName != null && AssemblyClassification.hash_targetfilename2type.ContainsKey( _targetFileName ) )
			{
				switch( (int)AssemblyClassification.hash_targetfilename2type[_targetFileName] )
				{

					case 0:		//PE_CS2005
					case 1:     //PE_VB2005
					case 2:		//PE_Csn
					case 3:		//PE_Vbn
					case 4:		//PE_Vb6
						text += "     " + _PE_Type; 
						break;

					case 5:		//SE_CS2005
					case 6:     //SE_VB2005
					case 7:		//SE_Csn
					case 8:		//SE_Vbn
					case 9:		//SE_Vb6
						text += "     " + _SE_Type; 
						break;

					case 10:	//LE_CS2005
					case 11:	//LE_VB2005
					case 12:	//LE_Csn
					case 13:	//LE_Vbn
					case 14:	//LE_Vb6
						text += "     " + _LE_Type; 

						break;
				}
			}

			text += "\r\n\r\n";
			text += "  * Requirements\r\n\r\n";

			if( _targetFileName != null && AssemblyClassification.hash_targetfilename2filenumber.ContainsKey( _targetFileName ) )
			{
				switch( (int)AssemblyClassification.hash_targetfilename2filenumber[_targetFileName] )
				{
					case 0:		//PE_CS2005
					case 1:		//SE_CS2005
					case 2:		//LE_CS2005
						text += "     Microsoft .NET Framework 2.0 or later\r\n";
						break;
					case 3:		//PE_VB2005
					case 4:		//SE_VB2005
					case 5:		//LE_VB2005
						text += "     Microsoft .NET Framework 2.0 or later\r\n";
						break;
					case 6:		//PE_Csn
					case 7:		//SE_Csn
					case 8:		//LE_Csn
						text += "     Microsoft .NET Framework 1.0 or later\r\n";
						break;
					case 9:		//PE_Vbn
					case 10:	//SE_Vbn
					case 11:	//LE_Vbn
						text += "     Microsoft .NET Framework 1.0 or later\r\n";
						break;
					case 12:	//PE_Vb6
					case 13:	//SE_Vb6
					case 14:	//LE_Vb6
						text += "     Microsoft Visual Basic 6.0 Runtime\r\n";
						break;
				}
			}

			// The MDAC and Jet lines depend only on the product row chosen in initialize, not on
			// the selected target.
			if( _MDAC )
			{
				text += "\r\n";
				text += "     Microsoft Data Access Components (MDAC) 2.6 or later";
			}

			if( _Jet )
			{
				text += "\r\n";
				text += "     Microsoft Jet 4.0 or later";
			}

			// Checks the file again now instead of reusing the load-time flags. If it is missing,
			// or no target was resolved, the info box is cleared and Run is disabled, so Run is
			// enabled only when the file was found here.
			if( File.Exists( Application.StartupPath + @"\" + _targetFileName + ".exe" ) )
			{
				this.textInfo.Text = text;
				this.buttonRun.Enabled = true;
			}
			else
			{
				this.textInfo.Text = "";
				this.buttonRun.Enabled = false;
			}
		}


		#endregion

		#region イベントハンドラー

		/// <summary>
		/// Runs the three setup steps in dependency order: flags first, then the language buttons,
		/// then the target and the text.
		/// </summary>
		private void FormMain_Load(object sender, System.EventArgs e)
		{
			initialize();
			setupControl();
			setupTargetData();
		}

		/// <summary>
		/// Raised for both the button being checked and the one being unchecked, so both steps run
		/// twice per grade change; each run reads the current checked states.
		/// </summary>
		private void radioGrade_CheckedChanged(object sender, System.EventArgs e)
		{
			setupControl();
			setupTargetData();
		}

		/// <summary>
		/// Only the target needs refreshing, because a language button's enabled state depends only
		/// on the grade.
		/// </summary>
		private void radioLanguage_CheckedChanged(object sender, System.EventArgs e)
		{
			setupTargetData();
		}

		private void buttonRun_Click(object sender, System.EventArgs e)
		{
			// Process.Start returns once the program has started and does not wait for it to exit,
			// so the wait cursor is restored right after the call succeeds or fails.
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				// A failure to start is swallowed without any message.
				// The probed file itself, joined with this system's separator, which names the
				// folder of the program started.
				Process.Start(Application.StartupPath + Path.DirectorySeparatorChar + _targetFileName + ".exe" );
			}
			catch
			{
			}
			Cursor.Current = Cursors.Default;
		}

		private void buttonReadme_Click(object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				// Process.Start on a document path opens it with the shell's associated program;
				// any failure, such as the file having gone since load, is ignored.
				Process.Start( _pathReadme );
			}
			catch
			{
			}
			Cursor.Current = Cursors.Default;
		}

		private void buttonStartGuide_Click(object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				Process.Start( _pathStartGuide );
			}
			catch
			{
			}
			Cursor.Current = Cursors.Default;
		}

		private void buttonWebsite_Click(object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				// The address is passed to the shell, which opens it with the default handler;
				// errors are ignored as in the other buttons.
				Process.Start( _url );
			}
			catch
			{
			}
			Cursor.Current = Cursors.Default;
		}

		#endregion

		#region メイン エントリ ポイント

		/// <summary>
		/// Windows Forms needs a single-threaded apartment on the UI thread; Application.Run shows
		/// FormMain and returns when it closes.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			Application.Run(new FormMain());
		}

		#endregion
	}

	#endregion
}
