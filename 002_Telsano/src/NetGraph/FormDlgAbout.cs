/*
 * Shows a fixed-size About dialog whose value labels start with placeholder text and are filled
 * from the executing assembly's metadata when the form loads. addLabel creates, places and adds
 * each label to the form; captions are left unreferenced, while value labels are kept in fields
 * for the Load handler. The OK button closes the dialog through its DialogResult and AcceptButton,
 * and the link label opens a web page in the default browser.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace NetGraph
{
	/// <summary>
	/// The About box: product, edition, version, company and copyright of this assembly.
	/// </summary>
	public class FormDlgAbout : System.Windows.Forms.Form
	{
		#region || Controls ||

		private Label labelProduct, labelEdition, labelVersion, labelLanguage, labelCompany;
		private Label labelCopyright, labelInfo1, labelInfo2;
		private LinkLabel linkWebsite;
		private PictureBox pictureAppIcon;
		private Button buttonOk;
		#endregion

		#region || Constructor ||

		public FormDlgAbout()
		{
			InitializeComponent();
		}
		#endregion

		#region || Windows Form Designer generated code ||

		/// <summary>A label of the dialog at x, y, w, h.</summary>
		private Label addLabel(string text, int x, int y, int w, int h, ContentAlignment align)
		{
			// Every label goes straight into this.Controls, so a caller keeps the return value
			// only if it changes the label later; the separator line is a 2-pixel-high label with
			// a 3D border.
			Label label = new Label();
			label.Location = new Point(x, y);
			label.Size = new Size(w, h);
			label.Text = text;
			label.TextAlign = align;
			this.Controls.Add(label);
			return label;
		}

		/// <summary>
		/// Controls sit at hard-coded pixel positions, and AutoScale is off, so the layout does not
		/// grow with the system font.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(FormDlgAbout));
			this.SuspendLayout();
			addLabel("Product :", 75, 25, 70, 19, ContentAlignment.MiddleRight);
			addLabel("Edition :", 75, 45, 70, 19, ContentAlignment.MiddleRight);
			addLabel("Version :", 75, 65, 70, 19, ContentAlignment.MiddleRight);
			addLabel("Language :", 25, 85, 120, 19, ContentAlignment.MiddleRight);
			addLabel("Company :", 25, 105, 120, 19, ContentAlignment.MiddleRight);
			addLabel("Website :", 25, 125, 120, 19, ContentAlignment.MiddleRight);
			this.labelProduct = addLabel("Product", 150, 25, 240, 19, ContentAlignment.MiddleLeft);
			this.labelEdition = addLabel("Edition", 150, 45, 240, 19, ContentAlignment.MiddleLeft);
			this.labelVersion = addLabel("0.00", 150, 65, 240, 19, ContentAlignment.MiddleLeft);
			this.labelLanguage = addLabel("Visual C# 2005", 150, 85, 240, 19, ContentAlignment.MiddleLeft);
			this.labelCompany = addLabel("Company", 150, 105, 240, 19, ContentAlignment.MiddleLeft);
			this.labelCopyright = addLabel("Copyright", 22, 160, 370, 15, ContentAlignment.MiddleCenter);
			this.labelInfo1 = addLabel("", 22, 192, 370, 15, ContentAlignment.MiddleCenter);
			this.labelInfo2 = addLabel("", 22, 210, 370, 15, ContentAlignment.MiddleCenter);
			addLabel("", 11, 240, 392, 2, ContentAlignment.TopLeft).BorderStyle = BorderStyle.Fixed3D;

			this.linkWebsite = new LinkLabel();
			this.linkWebsite.Location = new Point(150, 125);
			this.linkWebsite.Size = new Size(240, 19);
			this.linkWebsite.Text = "http://www.vendor.example/";
			this.linkWebsite.TextAlign = ContentAlignment.MiddleLeft;
			this.linkWebsite.VisitedLinkColor = Color.Blue;
			this.linkWebsite.LinkClicked += new LinkLabelLinkClickedEventHandler(this.linkWebsite_LinkClicked);
			this.pictureAppIcon = new PictureBox();
			this.pictureAppIcon.Image = (Bitmap)resources.GetObject("pictureAppIcon.Image");
			this.pictureAppIcon.Location = new Point(35, 25);
			this.pictureAppIcon.Size = new Size(32, 32);
			this.pictureAppIcon.SizeMode = PictureBoxSizeMode.StretchImage;
			this.buttonOk = new Button();
			this.buttonOk.DialogResult = DialogResult.OK;
			this.buttonOk.FlatStyle = FlatStyle.System;
			this.buttonOk.Location = new Point(300, 255);
			this.buttonOk.Size = new Size(90, 23);
			this.buttonOk.Text = "OK";
			this.Controls.AddRange(new Control[] { this.linkWebsite, this.pictureAppIcon, this.buttonOk });

			this.AcceptButton = this.buttonOk;
			this.AutoScale = false;
			this.AutoScaleBaseSize = new Size(5, 12);
			this.ClientSize = new Size(414, 298);
			this.ControlBox = false;
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "FormDlgAbout";
			this.ShowInTaskbar = false;
			this.StartPosition = FormStartPosition.CenterScreen;
			this.Text = "About";
			this.Load += new EventHandler(this.FormDlgAbout_Load);
			this.ResumeLayout(false);
		}
		#endregion

		#region || Event handlers ||

		private void FormDlgAbout_Load(object sender, System.EventArgs e)
		{
			// Each attribute must be declared on the assembly: a missing one throws here.
			Assembly asbThis = Assembly.GetExecutingAssembly();
			Version ver = asbThis.GetName().Version;

			labelProduct.Text = ((AssemblyProductAttribute)Attribute.GetCustomAttribute(asbThis, typeof(AssemblyProductAttribute))).Product;
			labelEdition.Text = AppValue.EditionName;
			labelVersion.Text = ver.Major + "." + ver.Minor + " ( " + ver + " )";
			labelCompany.Text = ((AssemblyCompanyAttribute)Attribute.GetCustomAttribute(asbThis, typeof(AssemblyCompanyAttribute))).Company;
			labelCopyright.Text = ((AssemblyCopyrightAttribute)Attribute.GetCustomAttribute(asbThis, typeof(AssemblyCopyrightAttribute))).Copyright;
			labelInfo1.Text = "You can buy the source code of this software.";
			labelInfo2.Text = "Please see the web site for further details.";
		}

		private void linkWebsite_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			// A failure to open the browser is swallowed, so the click then does nothing.
			try
			{
				System.Diagnostics.Process.Start("http://www.vendor.example/en/");
			}
			catch
			{
			}
		}
		#endregion
	}
}
