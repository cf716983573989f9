using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Windows.Forms;

namespace Tests
{
	/// <summary>
	/// Runs a test's scenario as the program of a folder laid out like bin/, so that
	/// Application.StartupPath is that folder, and hands back what the scenario printed.
	/// </summary>
	public static class Program
	{
		public static readonly string Bin = Path.GetFullPath(Path.Combine(
			Path.GetDirectoryName(typeof(Program).Assembly.Location), "../../../bin"));

		/// <summary>A new folder holding the given files of bin/ (or empty stand-ins for names bin/ lacks) and this program.</summary>
		public static string Folder(params string[] files)
		{
			string dir = Path.Combine(Path.GetTempPath(), "netgraph-" + Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(dir);
			foreach (string pattern in new[] { "*.dll", "*.so", "*.exe.config" })
				foreach (string f in Directory.GetFiles(Bin, pattern))
					File.Copy(f, Path.Combine(dir, Path.GetFileName(f)));
			string self = typeof(Program).Assembly.Location;
			File.Copy(self, Path.Combine(dir, Path.GetFileName(self)));
			foreach (string f in files)
			{
				string src = Path.Combine(Bin, f);
				if (File.Exists(src)) File.Copy(src, Path.Combine(dir, f), true);
				else File.WriteAllText(Path.Combine(dir, f), "");
			}
			return dir;
		}

		/// <summary>Runs scenario in folder dir under Mono and returns its output.</summary>
		public static string Run(string dir, string scenario)
		{
			var psi = new ProcessStartInfo("mono", "--debug " + Path.GetFileName(typeof(Program).Assembly.Location) + " " + scenario)
			{ WorkingDirectory = dir, UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
			psi.EnvironmentVariables["MONO_IOMAP"] = "all";
			using (Process p = Process.Start(psi))
			{
				string output = p.StandardOutput.ReadToEnd();
				string error = p.StandardError.ReadToEnd();
				p.WaitForExit();
				if (p.ExitCode != 0) throw new Exception(scenario + " failed: " + output + error);
				return output;
			}
		}

		public static object Field(object o, string name)
		{
			return o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).GetValue(o);
		}

		public static T Field<T>(object o, string name)
		{
			return (T)Field(o, name);
		}

		public static object Call(object o, string name, params object[] args)
		{
			return o.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(o, args);
		}

		/// <summary>Runs action, answers each message box it opens with answer, and returns their texts.</summary>
		public static string Answering(DialogResult answer, Action action)
		{
			string texts = "";
			var timer = new Timer { Interval = 50 };
			timer.Tick += delegate
			{
				foreach (Form f in Application.OpenForms)
					if (f.GetType().Name == "MessageBoxForm" && f.Visible)
					{
						texts += ((string)Field(f, "msgbox_text")).Trim() + "|";
						f.DialogResult = answer;
						break;
					}
			};
			timer.Start();
			action();
			timer.Stop();
			return texts;
		}

		[STAThread]
		static void Main(string[] args)
		{
			switch (args[0])
			{
				case "start": StartScenario(); break;
				case "run": RunScenario(); break;
			}
		}

		/// <summary>Chooses the Visual Basic .NET edition in the launcher, starts it and prints whether its process appeared.</summary>
		static void RunScenario()
		{
			var form = new Start.FormMain();
			form.Show();
			Application.DoEvents();
			((RadioButton)Field(form, "radioLanguage4")).Checked = true;
			Call(form, "buttonRun_Click", form, EventArgs.Empty);
			string edition = Path.Combine(Application.StartupPath, "NetGraph_PE_Vbn_En.exe");
			for (int wait = 0; wait < 100; wait++)
			{
				foreach (string dir in Directory.GetDirectories("/proc"))
				{
					string cmdline = File.Exists(dir + "/cmdline") ? File.ReadAllText(dir + "/cmdline") : "";
					if (cmdline.Contains(edition))
					{
						Console.WriteLine("started " + cmdline.Replace('\0', ' '));
						Process.GetProcessById(int.Parse(Path.GetFileName(dir))).Kill();
						return;
					}
				}
				System.Threading.Thread.Sleep(100);
			}
		}

		/// <summary>Opens the launcher and prints each radio button and what it shows.</summary>
		static void StartScenario()
		{
			var form = new Start.FormMain();
			form.Show();
			Application.DoEvents();
			foreach (string name in new[] { "radioGrade1", "radioGrade2", "radioGrade3", "radioLanguage1", "radioLanguage2", "radioLanguage3", "radioLanguage4", "radioLanguage5" })
			{
				var radio = (RadioButton)Field(form, name);
				Console.WriteLine(name + (radio.Enabled ? " enabled" : " disabled") + (radio.Checked ? " checked" : ""));
			}
			Console.WriteLine("run " + ((Button)Field(form, "buttonRun")).Enabled);
			Console.WriteLine("readme " + ((Button)Field(form, "buttonReadme")).Enabled + " " + Field(form, "_pathReadme"));
			Console.WriteLine("guide " + ((Button)Field(form, "buttonStartGuide")).Visible + " " + Field(form, "_pathStartGuide"));
			Console.WriteLine("info " + ((TextBox)Field(form, "textInfo")).Text.Replace("\r\n", "|"));
			form.Close();
		}
	}
}
