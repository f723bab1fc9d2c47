/*
 * Stops each running process named like the program in the first argument, waits five seconds,
 * then restarts it with the remaining arguments; __qwerty__ in that path stands for a space.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;

namespace APMgr
{
	internal class Program
	{
		private static void Main(string[] args)
		{
			// Nothing happens unless at least one argument follows the program path.
			if (args.Length > 1)
			{
				foreach (var p in Process.GetProcesses())
				{
					var pName = Path.GetFileName(args[0].Replace("__qwerty__", " "));
					// Process names lack the extension, so app.exe becomes app before the
					// comparison.
					pName = pName.Replace(".exe", "");
					if (p.ProcessName == pName)
					{
						p.Kill();
					}
				}
				Thread.Sleep(5000);
				{
					var p = new Process();
					p.StartInfo.FileName = args[0].Replace("__qwerty__", " ");
					Console.WriteLine(p.StartInfo.FileName + "\n");
					for (var i = 1; i < args.Length; ++i)
					{
						// An argument with a space or a quote is quoted, so it reaches the program whole.
						p.StartInfo.Arguments += args[i].IndexOfAny(new[] { ' ', '"' }) < 0 ? args[i] : "\"" + args[i].Replace("\"", "\\\"") + "\"";
						p.StartInfo.Arguments += " ";
					}
					p.StartInfo.Arguments = p.StartInfo.Arguments.Trim();
					Console.WriteLine(p.StartInfo.Arguments + "\n");
					p.Start();
				}
			}
		}
	}
}
