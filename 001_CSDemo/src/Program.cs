using System;
using System.Windows.Forms;

namespace CSDemo
{
	/// <summary>
	/// Starts the form that the argument names: 1, 3 or 4; frmDemo1 when there is none.
	/// </summary>
	public class Program
	{
		[STAThread]
		static void Main(string[] args)
		{
			string form = args.Length > 0 ? args[0] : "1";
			Application.Run(form == "3" ? new frmDemo3() : form == "4" ? (Form)new frmDemo4() : new frmDemo1());
		}
	}
}
