/*
 * Runs the launcher in a fresh folder that holds only the chosen files, through Program.Folder and
 * Program.Run, and reads the state it prints. Which grade and language buttons are enabled follows
 * from the edition executables placed beside it, and the printed lines show which of them is
 * checked. The help buttons follow the text files present, and the run scenario checks that the
 * chosen edition's process starts.
 */
using Xunit;

namespace Tests
{
	public class StartTests
	{
		[Fact]
		public void EnablesTheEditionsFoundBesideItAndDescribesTheCheckedOne()
		{
			string dir = Program.Folder("Start.exe", "NetGraph_PE_CS2005_En.exe", "NetGraph_PE_Vbn_En.exe", "NetGraph_SE_VB2005_En.exe");
			string shown = Program.Run(dir, "start");

			Assert.Contains("radioGrade1 enabled checked", shown);
			// The trailing newline makes sure no " checked" follows "enabled" on this line.
			Assert.Contains("radioGrade2 enabled\n", shown);
			Assert.Contains("radioGrade3 disabled\n", shown);
			Assert.Contains("radioLanguage1 enabled checked", shown);
			Assert.Contains("radioLanguage2 disabled", shown);
			Assert.Contains("radioLanguage3 disabled", shown);
			Assert.Contains("radioLanguage4 enabled", shown);
			Assert.Contains("radioLanguage5 disabled", shown);
			Assert.Contains("run True", shown);
			Assert.Contains("info |  * Classification||     Sample||  * Requirements||     Microsoft .NET Framework 2.0 or later|", shown);
			Assert.Contains("readme False", shown);
			Assert.Contains("guide False", shown);
		}

		[Fact]
		public void HelpFilesBesideItAreOffered()
		{
			string dir = Program.Folder("Start.exe", "Readme_En.txt", "StartGuide.txt");
			string shown = Program.Run(dir, "start");

			// The expected paths join the folder and the file name with a backslash.
			Assert.Contains("readme True " + dir + "\\Readme_En.txt", shown);
			Assert.Contains("guide True " + dir + "\\StartGuide.txt", shown);
		}

		[Fact]
		public void StartSoftwareStartsTheChosenEdition()
		{
			string dir = Program.Folder("Start.exe", "NetGraph_PE_Vbn_En.exe");
			string shown = Program.Run(dir, "run");

			Assert.Contains("started ", shown);
			Assert.Contains(dir + "/NetGraph_PE_Vbn_En.exe", shown);
		}

		[Fact]
		public void WithNoEditionNothingCanBeStarted()
		{
			string shown = Program.Run(Program.Folder("Start.exe"), "start");

			Assert.Contains("radioGrade1 disabled\n", shown);
			Assert.Contains("radioGrade2 disabled\n", shown);
			Assert.Contains("radioGrade3 disabled\n", shown);
			Assert.Contains("run False", shown);
			// With no edition the info box is empty, so the line ends right after "info ".
			Assert.Contains("info \n", shown);
		}
	}
}
