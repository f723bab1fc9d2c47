/*
 * Checks APMgr.exe end to end. Each test starts a copy of /bin/sleep named after this process's
 * id, runs APMgr with that copy's path and some arguments, then finds running processes by that
 * name and reads their /proc command lines. Each test instance owns a fresh temporary folder.
 * Dispose kills any process named like a file in that folder, then deletes the folder.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Xunit;

namespace APMgr.Tests
{
	// Runs the built APMgr.exe against a uniquely named copy of /bin/sleep (APMgr ends every
	// process of the target's name, and a Mono program's name is mono-sgen).
	public class ProgramTests : IDisposable
	{
		private readonly string dir = Path.Combine(Path.GetTempPath(), "apmgr" + Guid.NewGuid().ToString("N"));

		public ProgramTests() { Directory.CreateDirectory(dir); }

		public void Dispose()
		{
			foreach (var name in Directory.GetFiles(dir).Select(Path.GetFileName))
				foreach (var p in Running(name)) p.Kill();
			Directory.Delete(dir, true);
		}

		private string CopyOfSleep(string name)
		{
			var path = Path.Combine(dir, name);
			File.Copy("/bin/sleep", path);
			Process.Start("chmod", "+x \"" + path + "\"").WaitForExit();
			return path;
		}

		/// <summary>
		/// Reading ProcessName or HasExited can throw for a process that ends in the meantime, and
		/// such a process counts as not running.
		/// </summary>
		private static Process[] Running(string name) =>
			Process.GetProcesses().Where(p => { try { return p.ProcessName == name && !p.HasExited; } catch { return false; } }).ToArray();

		/// <summary>
		/// cmdline ends each argument with a NUL, so "p\0301\07\0" becomes "p 301 7".
		/// </summary>
		private static string CommandLine(Process p) =>
			File.ReadAllText("/proc/" + p.Id + "/cmdline").Replace('\0', ' ').Trim();

		// APMgr's output goes to a file: the program it starts inherits the handle, so a pipe
		// would stay open for as long as that program runs.
		private string RunAPMgr(params string[] args)
		{
			var exe = Path.Combine(Path.GetDirectoryName(typeof(ProgramTests).Assembly.Location), "APMgr.exe");
			var output = Path.Combine(dir, "output");
			// $0 is the executable and $@ the rest, and exec lets mono take the shell's place. The
			// arguments are joined unquoted, so an argument holding a space would split in two.
			var psi = new ProcessStartInfo("/bin/sh", "-c 'exec mono \"$0\" \"$@\" > " + output + "' " + exe + " " + string.Join(" ", args))
			{ UseShellExecute = false };
			using (var p = Process.Start(psi))
				Assert.True(p.WaitForExit(30000));
			var text = File.ReadAllText(output);
			File.Delete(output);
			return text;
		}

		[Fact]
		public void RestartEndsTheRunningCopyAndStartsANewOneWithTheArguments()
		{
			var name = "apm" + Process.GetCurrentProcess().Id;
			var path = CopyOfSleep(name);
			var old = Process.Start(path, "300");

			var output = RunAPMgr(path, "301", "7");

			Assert.True(old.WaitForExit(5000));
			Assert.Contains(path, output);
			Assert.Contains("301 7", output);
			var started = Assert.Single(Running(name));
			Assert.Equal(path + " 301 7", CommandLine(started));
		}

		[Fact]
		public void QwertyInThePathStandsForASpace()
		{
			var name = "ap m" + Process.GetCurrentProcess().Id;
			var path = CopyOfSleep(name);
			var old = Process.Start(path, "300");

			// The path holds a space, so it is passed with __qwerty__ in its place and reaches
			// APMgr as one argument.
			RunAPMgr(path.Replace(" ", "__qwerty__"), "302");

			Assert.True(old.WaitForExit(5000));
			Assert.Equal(path + " 302", CommandLine(Assert.Single(Running(name))));
		}

		[Fact]
		public void FewerThanTwoArgumentsDoNothing()
		{
			var name = "apo" + Process.GetCurrentProcess().Id;
			var path = CopyOfSleep(name);
			var old = Process.Start(path, "300");

			Assert.Equal("", RunAPMgr(path));

			Assert.False(old.HasExited);
			Assert.Equal(old.Id, Assert.Single(Running(name)).Id);
		}
	}
}
