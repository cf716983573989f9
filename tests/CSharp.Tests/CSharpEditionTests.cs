/*
 * Exercises the C# edition's main form, About box and preview windows through reflection on their
 * private fields and handlers, with Program.Answering clicking through any message box. Open shows
 * FormMain and answers its startup question: Yes starts automatic input on a timer, and No leaves
 * the graph for manual tests. One test swaps data files between this edition and the edition
 * loaded under the vbn alias, under a culture with a decimal comma. The preview test checks each
 * style's page count and looks for a drawn pixel on the last page.
 */
extern alias vbn;
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Telsano.Graph;
using Xunit;

namespace Tests
{
	/// <summary>The jobs of the Visual C# 2005 edition (part 002), through its FormMain.</summary>
	public class CSharpEditionTests
	{
		static NetGraph.FormMain Open(DialogResult answer)
		{
			var frm = new NetGraph.FormMain();
			// The startup question must be the only message box shown; each answered text ends
			// with a "|".
			Assert.Equal("Do you begin automatic input?|", Program.Answering(answer, frm.Show));
			return frm;
		}

		static void Click(object frm, string handler)
		{
			// Handlers take (sender, EventArgs), so the form itself is passed as sender.
			Program.Call(frm, handler, frm, EventArgs.Empty);
		}

		static string PageLabel(Form frm)
		{
			return Program.Field<Label>(frm, "labelPageCount").Text;
		}

		[Fact]
		public void StartupAskedYesRunsAutomaticInputThatKeepsTheLastPage()
		{
			var frm = Open(DialogResult.Yes);
			var graph = Program.Field<AwGraph>(frm, "awGraph1");
			Assert.Equal(3, graph.SeriesCount);
			Assert.Equal(Color.Blue, graph.SeriesColor[1]);
			Assert.True(Program.Field<Timer>(frm, "timer1").Enabled);
			// After 15 ticks with the second item range checked, the label reads 2 / 2; moving
			// back a page leaves checkKeepLast unchecked.
			Program.Field<RadioButton>(frm, "radioItemRange2").Checked = true;
			for (int i = 0; i < 15; i++)
				Click(frm, "timer1_Tick");
			Assert.Equal("2  /  2", PageLabel(frm));
			Click(frm, "buttonMovePrevious_Click");
			Assert.Equal("1  /  2", PageLabel(frm));
			Assert.False(Program.Field<CheckBox>(frm, "checkKeepLast").Checked);
			Click(frm, "buttonReset_Click");
			Assert.Equal("1  /  1", PageLabel(frm));
			frm.Dispose();
		}

		[Fact]
		public void SetStoresValuesAndClearsABadNumber()
		{
			var frm = Open(DialogResult.No);
			var graph = Program.Field<AwGraph>(frm, "awGraph1");
			Program.Field<RadioButton>(frm, "radioDataManual").Checked = true;
			Program.Field<NumericUpDown>(frm, "numericSetIndex").Text = "2";
			// A text that is no number is stored as NaN, as is the value of the unchecked third
			// series.
			Program.Field<TextBox>(frm, "textSeries1").Text = "bad";
			Program.Field<TextBox>(frm, "textSeries2").Text = "-4.5";
			Program.Field<CheckBox>(frm, "checkSeries3").Checked = false;
			Program.Field<TextBox>(frm, "textItemText").Text = "two";
			Click(frm, "buttonSet_Click");
			Assert.True(float.IsNaN(graph.GetValue(2, 0)));
			Assert.Equal(-4.5f, graph.GetValue(2, 1));
			Assert.True(float.IsNaN(graph.GetValue(2, 2)));
			Assert.Equal("two", graph.GetItemText(2));
			string file = Path.GetTempFileName();
			// Writes, resets and reads back the same file, so the stored -4.5 must survive the
			// round trip.
			Assert.True((bool)Program.Call(frm, "writeData", file));
			Click(frm, "buttonReset_Click");
			Assert.True((bool)Program.Call(frm, "readData", file));
			Assert.Equal(-4.5f, graph.GetValue(2, 1));
			// Checking radioColor2 alone turns the graph background black, with no button click.
			Program.Field<RadioButton>(frm, "radioColor2").Checked = true;
			Assert.Equal(Color.Black, graph.GraphAreaBackColor);
			frm.Dispose();
		}

		[Fact]
		public void DataSavedByEitherProfessionalEditionOpensInTheOther()
		{
			// A culture whose decimal comma is the files' field separator.
			var culture = System.Threading.Thread.CurrentThread.CurrentCulture;
			System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
			try { SaveInOneOpenInTheOther(); }
			finally { System.Threading.Thread.CurrentThread.CurrentCulture = culture; }
		}

		static void SaveInOneOpenInTheOther()
		{
			var vbForm = new vbn::NetGraph.FormMain();
			Program.Answering(DialogResult.No, vbForm.Show);
			var vbGraph = Program.Field(vbForm, "_awGraph1");
			vbGraph.GetType().GetMethod("SetValue").Invoke(vbGraph, new object[] { 1, 2, 9.25f, false });
			vbForm.GetType().GetField("_entryItemIndex", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).SetValue(vbForm, 2);
			string file = Path.GetTempFileName();
			Assert.True((bool)Program.Call(vbForm, "writeData", file));

			var frm = Open(DialogResult.No);
			Assert.True((bool)Program.Call(frm, "readData", file));
			Assert.Equal(9.25f, Program.Field<AwGraph>(frm, "awGraph1").GetValue(1, 2));
			string again = Path.GetTempFileName();
			Assert.True((bool)Program.Call(frm, "writeData", again));
			Assert.True((bool)Program.Call(vbForm, "readData", again));
			Assert.Equal(9.25f, vbGraph.GetType().GetMethod("GetValue").Invoke(vbGraph, new object[] { 1, 2 }));

			string wrongVersion = Path.GetTempFileName();
			// Putting a 0 after the DataVersion tag makes the version differ, and readData then
			// returns false; it does the same for a path under a file, which cannot exist.
			File.WriteAllText(wrongVersion, File.ReadAllText(file).Replace("<DataVersion>", "<DataVersion>0"));
			Assert.False((bool)Program.Call(frm, "readData", wrongVersion));
			Assert.False((bool)Program.Call(frm, "readData", Path.Combine(file, "missing.xml")));
			frm.Dispose();
			vbForm.Dispose();
		}

		[Fact]
		public void PreviewDrawsThePagesOfEitherStyle()
		{
			var frm = Open(DialogResult.No);
			var graph = Program.Field<AwGraph>(frm, "awGraph1");
			graph.PageBreakInterval = 10;
			graph.SetValue(24, 0, 50f, false);
			foreach (var style in new[] { Tuple.Create("radioPreview1", 3), Tuple.Create("radioPreview2", 2) })
			{
				Program.Field<RadioButton>(frm, style.Item1).Checked = true;
				Click(frm, "buttonPreview_Click");
				// The preview just opened is taken as the last of the open forms.
				var preview = Application.OpenForms[Application.OpenForms.Count - 1];
				Assert.Equal(new Size(792, 573), preview.ClientSize);
				dynamic control = Program.Field(preview, "awPrintPreview1");
				// Index 24 at 10 items a page gives 3 charts; style 1 shows one a page, and style
				// 2 shows two a page, so ceil(3 / 2) = 2 pages.
				Assert.Equal(style.Item2, (int)control.PageCount);
				control.MoveLastPage();
				Assert.Equal(style.Item2, (int)control.PageNumber);
				// Each page is drawn by this edition's graph builder through the lambda handler.
				var page = new Bitmap(400, 300);
				using (var g = Graphics.FromImage(page))
					Program.Call(control, "picturePage_Paint", control, new PaintEventArgs(g, new Rectangle(0, 0, 400, 300)));
				bool drawn = false;
				for (int x = 0; x < page.Width && !drawn; x++)
					for (int y = 0; y < page.Height && !drawn; y++)
						drawn = page.GetPixel(x, y).ToArgb() == Color.Gray.ToArgb();
				Assert.True(drawn);
				preview.Close();
			}
			frm.Dispose();
		}

		[Fact]
		public void AboutNamesThisEditionsLanguage()
		{
			var about = new NetGraph.FormDlgAbout();
			about.Show();
			Assert.Equal("NetGraph", Program.Field<Label>(about, "labelProduct").Text);
			Assert.Equal("Visual C# 2005", Program.Field<Label>(about, "labelLanguage").Text);
			Assert.Equal("Professional Edition", Program.Field<Label>(about, "labelEdition").Text);
			// Only the start of the version label is fixed by the test.
			Assert.StartsWith("1.4 ( 1.4.0", Program.Field<Label>(about, "labelVersion").Text);
			// The width matches the ClientSize set in InitializeComponent.
			Assert.Equal(414, about.ClientSize.Width);
			about.Dispose();
		}
	}
}
