using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace WebBrowser_1.Tests
{
	// What the map does: start, a click, an area's two corners, Cancel and the map's size. The map's
	// centre at start is 23.69781, 120.960515, and 100 pixels are one degree.
	public class MapTests : IDisposable
	{
		private readonly GpsForm gps;

		public MapTests()
		{
			File.WriteAllText(GpsForm.Result, "old");
			gps = new GpsForm();
		}

		public void Dispose() => gps.Dispose();

		internal static void PickArea(GpsForm gps, int firstX, int firstY)
		{
			gps.Click("BtnSetArea");
			gps.ClickMapCentre(firstX, firstY);
			gps.ClickMapCentre(-firstX, -firstY);
		}

		[Fact]
		public void StartLoadsTheMapPageAndRemovesTheOldResult()
		{
			Assert.False(File.Exists(GpsForm.Result));
			Assert.NotNull(gps.Get<WebBrowser>("webBrowser1").Document.GetElementById("DrawPolyLineBtn"));
		}

		[Fact]
		public void AClickShowsThePointItsAddressAndItsDegreesMinutesSeconds()
		{
			gps.ClickMapCentre();
			Assert.Equal(new[] { "23.697810", "120.960515", "Puli Nantou County Taiwan", "23", "41", "52.116", "N", "120", "57", "37.854", "E" },
				new[] { "ResultLat", "ResultLng", "ResultAddress", "TM2_LatDegree", "TM2_LatMinute", "TM2_LatSecond", "TM2_LatDirection", "TM2_LngDegree", "TM2_LngMinute", "TM2_LngSecond", "TM2_LngDirection" }.Select(b => gps["txtBox_" + b]));
		}

		[Fact]
		public void SetAreaAndTwoClicksFillTheCornersDrawTheAreaAndReturnToDragMode()
		{
			PickArea(gps, -100, -100);
			var corners = new[] { "Puli Nantou County Taiwan", "24.697810", "119.960515", "24", "E", "Puli Nantou County Taiwan", "22.697810", "121.960515", "22", "E" };
			Assert.Equal(corners, gps.Corners);
			Assert.Contains("border", gps.Get<WebBrowser>("webBrowser1").Document.GetElementById("rectangle").OuterHtml);

			gps.ClickMapCentre(50, 50);
			Assert.Equal("23.197810", gps["txtBox_ResultLat"]);
			Assert.Equal(corners, gps.Corners);
		}

		// Under Mono a message box disables the form, which reloads the page: the clicks follow.
		[Fact]
		public void AfterAMessageBoxTwoClicksStillPickTheArea()
		{
			gps["txtBox_QueryLng"] = "east";
			gps.Click("btnLocationSearch");
			PickArea(gps, -100, -100);
			Assert.Equal(new[] { "24.697810", "22.697810" }, new[] { gps["txtBox_Point_TL_Lat"], gps["txtBox_Point_BR_Lat"] });
		}

		[Fact]
		public void CancelClearsTheCorners()
		{
			PickArea(gps, -100, -100);
			gps.Click("BtnDragMap");
			Assert.All(gps.Corners, Assert.Empty);
		}

		[Fact]
		public void ResizingTheMapPanelResizesThePageMap()
		{
			gps.Form.Width += 200;
			GpsForm.Wait(100);
			gps.ClickMapCentre();
			Assert.Equal("120.960515", gps["txtBox_ResultLng"]);
		}
	}

	// Starts with four area arguments. Form1 reads them from the process's command line, so
	// each test starts a program with them.
	public class AreaStartTests
	{
		internal const string Child = "FORM1_AREA_START";

		// In a copy of this executable started with the four arguments: after the form's start-up
		// timer, clicks the map's centre and prints any messages, the top-left corner and the
		// clicked point.
		internal static int RunChild()
		{
			using (var gps = new GpsForm())
			{
				GpsForm.Wait(2000);
				gps.ClickMapCentre();
				Console.Write(string.Join("|", gps.Messages.Concat(new[] { gps["txtBox_Point_TL_Lat"], gps["txtBox_Point_TL_Lng"], gps["txtBox_ResultLat"], gps["txtBox_ResultLng"] })));
			}
			return 0;
		}

		private static string Run(string program, string arguments, bool child = false)
		{
			var start = new ProcessStartInfo(program, arguments) { UseShellExecute = false, RedirectStandardOutput = true };
			if (child)
				start.EnvironmentVariables[Child] = "1";
			using (var process = Process.Start(start))
			{
				var output = process.StandardOutput.ReadToEnd();
				process.WaitForExit();
				return output;
			}
		}

		private static string[] Windows() =>
			Run("xdotool", "search --onlyvisible --name \"^GPS Location$\"").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);

		private static string Start(string area) => Run("mono", "\"" + typeof(GpsForm).Assembly.Location + "\" " + area, true);
		private static string StartWithZeros() => Start("0;0;0.00;N 0;0;0.00;E 0;0;0.00;N 0;0;0.00;E");

		[Fact]
		public void FourZeroArgumentsUseTheSavedPoint()
		{
			File.WriteAllText(GpsForm.SavedPoint, "10.5|-20.25\n");
			Assert.Equal("10.5|-20.25|10.500000|-20.250000", StartWithZeros());
		}

		[Fact]
		public void FourZeroArgumentsWithNoSavedPointUseTheFixedCentre()
		{
			File.Delete(GpsForm.SavedPoint);
			Assert.Equal("23.69781|120.960515|23.697810|120.960515", StartWithZeros());
		}

		// A message box shown before the page has loaded makes the engine reload a page it has not got.
		[Fact]
		public void AnAreaWithTooFewFieldsShowsTheErrorAndTheMapStillWorks()
		{
			File.Delete(GpsForm.SavedPoint);
			Assert.Equal("Index was outside the bounds of the array.|||23.697810|120.960515", Start("10;30 170;0;0;E x y"));
		}

		// The real program, restarted by APMgr with an area across the 180th meridian, then a real
		// click on "Save and Exit" (at 643, 656 in the window).
		[Fact]
		public void AnAreaFromTheArgumentsFillsTheCornersAndIsSavedAsGiven()
		{
			File.Delete(GpsForm.Result);
			var area = new[] { "10;30;36;N", "170;0;0;E", "5;0;0;S", "170;0;0;W" };
			var earlier = Windows();
			// Not read: the program that APMgr starts would hold its output open.
			Process.Start(new ProcessStartInfo("mono", Path.Combine(GpsForm.Folder, "APMgr.exe") + " " + Path.Combine(GpsForm.Folder, "WebBrowser_1.exe") + " " + string.Join(" ", area)) { UseShellExecute = false }).WaitForExit();
			string window = null;
			for (var wait = 0; wait < 100 && window == null; wait++, GpsForm.Wait(100))
				window = Windows().Except(earlier).FirstOrDefault();
			GpsForm.Wait(3000);
			Run("xdotool", "mousemove --window " + window + " 643 656 click 1");
			for (var wait = 0; wait < 100 && !File.Exists(GpsForm.Result); wait++)
				GpsForm.Wait(100);
			Assert.Equal(string.Join("|", area), File.ReadAllText(GpsForm.Result).Trim());
		}
	}
}
