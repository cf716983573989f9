using System;
using System.Windows.Forms;

namespace NetGraph
{
	/// <summary>The program's start: runs FormMain.</summary>
	internal static class Program
	{
		[STAThread]
		private static void Main()
		{
			Application.Run(new FormMain());
		}
	}
}
