using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace WebBrowser_1.Tests
{
	// Form1 reads the process's command line as an area, so its tests run from this executable,
	// whose command line holds nothing else, each on the one UI thread, one after the other.
	internal static class Runner
	{
		[STAThread]
		private static int Main()
		{
			if (Environment.GetEnvironmentVariable(AreaStartTests.Child) != null)
				return AreaStartTests.RunChild();
			int passed = 0, failed = 0;
			foreach (var test in typeof(Runner).Assembly.GetTypes().SelectMany(t => t.GetMethods()).Where(m => m.IsDefined(typeof(FactAttribute))))
			{
				object instance = null;
				try
				{
					instance = Activator.CreateInstance(test.DeclaringType);
					test.Invoke(instance, null);
					passed++;
					Console.WriteLine("PASS " + test.DeclaringType.Name + "." + test.Name);
				}
				catch (Exception e)
				{
					failed++;
					Console.WriteLine("FAIL " + test.DeclaringType.Name + "." + test.Name + ": " + (e.InnerException ?? e));
				}
				finally { (instance as IDisposable)?.Dispose(); }
			}
			Console.WriteLine(passed + " passed, " + failed + " failed");
			return failed == 0 ? 0 : 1;
		}
	}

	// Form1 as the program creates and shows it, used through its own controls and handlers.
	internal class GpsForm : IDisposable
	{
		public static readonly string Folder = Path.GetDirectoryName(typeof(GpsForm).Assembly.Location);
		// What Save and Exit writes beside the program: the area, and its north-west point.
		public static readonly string Result = Path.Combine(Folder, "TEMP_GPS.txt");
		public static readonly string SavedPoint = Path.Combine(Folder, "Default_GPS_Point.txt");
		public readonly Form1 Form = new Form1();
		public readonly List<string> Messages = new List<string>();
		private readonly System.Windows.Forms.Timer closer = new System.Windows.Forms.Timer { Interval = 100 };

		public GpsForm()
		{
			closer.Tick += CloseMessageBoxes;
			closer.Start();
			Form.Show();
			Wait(300);
		}

		// MessageBox is modal: its own loop runs this timer, which notes the text and closes it.
		private void CloseMessageBoxes(object sender, EventArgs e)
		{
			foreach (var box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
			{
				Messages.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
				box.Close();
			}
		}

		public T Get<T>(string name) => (T)typeof(Form1).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(Form);
		public string this[string box] { get => Get<TextBox>(box).Text; set => Get<TextBox>(box).Text = value; }

		// Raises the button's Click as a user's click does (the hidden helper's too).
		public void Click(string button) => Raise(Get<Button>(button), "OnClick", EventArgs.Empty);

		// A click on the map at a point of the page, through the WebBrowser control.
		public void ClickMap(int x, int y)
		{
			var map = Get<WebBrowser>("webBrowser1");
			Raise(map, "OnMouseMove", new MouseEventArgs(MouseButtons.None, 0, x, y, 0));
			Raise(map, "OnMouseUp", new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
			Wait(50);
		}

		// The page's map is the panel less 50 by 30 pixels, centred on its centre.
		public Size MapSize => Get<SplitContainer>("splitContainer1").Panel1.Size - new Size(50, 30);
		public void ClickMapCentre(int dx = 0, int dy = 0) => ClickMap(MapSize.Width / 2 + dx, MapSize.Height / 2 + dy);

		public string[] Corners => new[] { "TL", "BR" }.SelectMany(c => new[] { "Address", "Lat", "Lng", "TM2_Lat_Degree", "TM2_Lng_Direction" }.Select(f => this["txtBox_Point_" + c + "_" + f])).ToArray();

		private static void Raise(Control control, string method, EventArgs e) =>
			typeof(Control).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(control, new object[] { e });

		public static void Wait(int milliseconds)
		{
			var watch = Stopwatch.StartNew();
			while (watch.ElapsedMilliseconds < milliseconds)
			{
				Application.DoEvents();
				Thread.Sleep(10);
			}
		}

		public void Dispose()
		{
			closer.Stop();
			if (!Form.IsDisposed)
				Form.Close();
			Form.Dispose();
		}
	}
}
