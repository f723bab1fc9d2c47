/*
 * Drives Form1's search, helper and exit buttons through GpsForm. It checks the text boxes each
 * button fills, the message boxes it raised (noted and closed by GpsForm's timer) and the files
 * written beside the program. Each test gets its own form, and SaveTests first deletes the saved
 * point so that the file checks start from nothing.
 */
using System;
using System.IO;
using System.Linq;
using Xunit;

namespace WebBrowser_1.Tests
{
	// The three searches and the hidden helper that fills the TM2 search boxes.
	public class SearchTests : IDisposable
	{
		private const string InputError = "INPUT ERROR. Please check again";
		private readonly GpsForm gps = new GpsForm();

		public void Dispose() => gps.Dispose();

		/// <summary>
		/// The boxes in this order: address, decimal latitude and longitude, then latitude and
		/// longitude each as degrees, minutes, seconds and direction.
		/// </summary>
		private string[] Result => new[] { "ResultAddress", "ResultLat", "ResultLng", "TM2_LatDegree", "TM2_LatMinute", "TM2_LatSecond", "TM2_LatDirection", "TM2_LngDegree", "TM2_LngMinute", "TM2_LngSecond", "TM2_LngDirection" }.Select(b => gps["txtBox_" + b]).ToArray();

		[Fact]
		public void SearchByAddressFillsThePlacesPointInDecimalAndDegreesMinutesSeconds()
		{
			gps.Click("btnAddressSearch");
			// The search uses the form's initial query. For 51.4230556, 0.4230556 × 60 = 25.383336
			// gives 25 minutes, and 0.383336 × 60 = 23.00016 seconds, shown as 23.0002.
			Assert.Equal(new[] { "Tehran", "35.6961111", "51.4230556", "35", "41", "46", "N", "51", "25", "23.0002", "E" }, Result);
			Assert.Empty(gps.Messages);
		}

		[Fact]
		public void SearchByAddressReportsAnUnknownPlaceAndSendsNothingForNoAddress()
		{
			gps["txtBox_QueryAddress"] = "Atlantis";
			gps.Click("btnAddressSearch");
			Assert.Equal(new[] { "Input string error! Please check again." }, gps.Messages);

			gps.Messages.Clear();
			gps["txtBox_QueryAddress"] = "";
			gps.Click("btnAddressSearch");
			Assert.Empty(gps.Messages);
			Assert.Equal("", gps["txtBox_ResultLat"]);
		}

		[Fact]
		public void SearchByLocationFindsTheNearestAddressAndTheDirectionsFromTheSigns()
		{
			gps["txtBox_QueryLat"] = "35.7";
			gps["txtBox_QueryLng"] = "51.41";
			gps.Click("btnLocationSearch");
			// For 35.7, 0.7 × 60 gives 42 minutes and 0 seconds. For 51.41, 0.41 × 60 = 24.6 gives
			// 24 minutes, and 0.6 × 60 gives 36 seconds.
			Assert.Equal(new[] { "Azadi Square Tehran Iran", "35.7", "51.41", "35", "42", "0", "N", "51", "24", "36", "E" }, Result);

			gps["txtBox_QueryLat"] = "-22.75";
			gps["txtBox_QueryLng"] = "-43.25";
			gps.Click("btnLocationSearch");
			// Negative values give the S and W directions with unsigned degrees.
			Assert.Equal(new[] { "Corcovado Rio de Janeiro Brazil", "-22.75", "-43.25", "22", "45", "0", "S", "43", "15", "0", "W" }, Result);
		}

		[Fact]
		public void SearchByLocationRejectsANonNumberAndClearsBothBoxes()
		{
			gps["txtBox_QueryLng"] = "east";
			gps.Click("btnLocationSearch");
			Assert.Equal(new[] { InputError }, gps.Messages);
			Assert.Equal(new[] { "", "" }, new[] { gps["txtBox_QueryLat"], gps["txtBox_QueryLng"] });
			Assert.Equal("", gps["txtBox_ResultAddress"]);
		}

		// Degrees, minutes and seconds given as "deg;min;sec".
		private void TypeTM2(string lng, string lngDirection, string lat, string latDirection)
		{
			var values = (lng + ";" + lat).Split(';');
			var boxes = new[] { "LngDegree", "LngMinute", "LngSecond", "LatDegree", "LatMinute", "LatSecond" };
			for (var i = 0; i < boxes.Length; i++)
				gps["txtBox_Query_TM2_" + boxes[i]] = values[i];
			gps["txtBox_Query_TM2_LngDirection"] = lngDirection;
			gps["txtBox_Query_TM2_LatDirection"] = latDirection;
		}

		[Fact]
		public void SearchByTM2TurnsDegreesMinutesSecondsIntoTheSignedPoint()
		{
			TypeTM2("45;7;30", "w", "22;30;0", "s");
			gps.Click("btnTM2Search");
			// 45 + 7/60 + 30/3600 = 45.125, which the lower-case w makes negative; 22°30' with s
			// gives -22.5.
			Assert.Equal(new[] { "Corcovado Rio de Janeiro Brazil", "-22.5", "-45.125", "22", "30", "0", "S", "45", "7", "30", "W" }, Result);
		}

		[Fact]
		public void SearchByTM2RejectsABadDirectionOrANonNumber()
		{
			TypeTM2("45;7;30", "X", "22;30;0", "N");
			gps.Click("btnTM2Search");
			Assert.Equal(new[] { InputError }, gps.Messages);
			// A bad direction clears both direction boxes but leaves the number boxes as typed.
			Assert.Equal(new[] { "", "", "45" }, new[] { gps["txtBox_Query_TM2_LngDirection"], gps["txtBox_Query_TM2_LatDirection"], gps["txtBox_Query_TM2_LngDegree"] });

			TypeTM2("45;7;30", "E", "22;half;0", "N");
			gps.Click("btnTM2Search");
			Assert.Equal(new[] { InputError, InputError }, gps.Messages);
			// A non-number clears all six number boxes, and the result address stays empty.
			Assert.All(new[] { "Lng", "Lat" }.SelectMany(c => new[] { "Degree", "Minute", "Second" }.Select(f => gps["txtBox_Query_TM2_" + c + f])), Assert.Empty);
			Assert.Equal("", gps["txtBox_ResultAddress"]);
		}

		[Fact]
		public void TheHiddenHelperTurnsDecimalMinutesIntoTheTM2SearchBoxes()
		{
			gps["textBox1"] = "120";
			gps["textBox2"] = "30.75";
			gps["textBox3"] = "23";
			gps["textBox4"] = "41.5";
			gps.Click("button1");
			// 30.75 minutes splits into 30 minutes and 0.75 × 60 = 45 seconds; 41.5 splits into 41
			// minutes and 30 seconds.
			Assert.Equal(new[] { "120", "30", "45", "23", "41", "30" },
				new[] { "LngDegree", "LngMinute", "LngSecond", "LatDegree", "LatMinute", "LatSecond" }.Select(b => gps["txtBox_Query_TM2_" + b]));

			gps["textBox2"] = "";
			gps["textBox1"] = "7";
			gps.Click("button1");
			// With one helper box empty nothing is written, so the degree stays 120 and does not
			// become 7.
			Assert.Equal("120", gps["txtBox_Query_TM2_LngDegree"]);
		}
	}

	// Save and Exit, and Exit without Save.
	public class SaveTests : IDisposable
	{
		private readonly GpsForm gps;

		public SaveTests()
		{
			File.Delete(GpsForm.SavedPoint);
			gps = new GpsForm();
		}

		public void Dispose() => gps.Dispose();

		[Fact]
		public void SaveAndExitWritesTheAreaNorthWestCornerFirstAndSavesThatPoint()
		{
			MapTests.PickArea(gps, 100, 100);
			gps.Click("btnSaveAndExit");
			Assert.True(gps.Form.IsDisposed);
			// The clicks at +100 and -100 pixels from the centre give 22.69781, 121.960515 and
			// 24.69781, 119.960515, and the north-west point is written first. For 24.69781 that
			// is 24°, 0.69781 × 60 = 41.8686 minutes and 0.8686 × 60 = 52.116 seconds, written to
			// two places as 52.12.
			Assert.Equal("24;41;52.12;N|119;57;37.85;E|22;41;52.12;N|121;57;37.85;E", File.ReadAllText(GpsForm.Result).Trim());
			Assert.Equal("24.69781|119.960515", File.ReadAllText(GpsForm.SavedPoint).Trim());
		}

		[Fact]
		public void SaveAndExitWithNoAreaOnlyCloses()
		{
			gps.Click("btnSaveAndExit");
			Assert.True(gps.Form.IsDisposed);
			// Result was removed when the form started, as MapTests checks, and SavedPoint was
			// removed by the constructor, so neither file exists unless this click wrote it.
			Assert.False(File.Exists(GpsForm.Result) || File.Exists(GpsForm.SavedPoint));
		}

		[Fact]
		public void ExitWithoutSaveClosesAndWritesNothing()
		{
			MapTests.PickArea(gps, 100, 100);
			gps.Click("btnExit");
			Assert.True(gps.Form.IsDisposed);
			Assert.False(File.Exists(GpsForm.Result) || File.Exists(GpsForm.SavedPoint));
		}
	}
}
