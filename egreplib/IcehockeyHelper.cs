/*
 * Provides static helpers for ice hockey game data: checks for the fields of one penalty line,
 * cleanup of jersey numbers, and conversion of period markers and MM:SS text into GameTime values
 * from the game's period settings. Each field check returns 0 when the value passes, or a code of
 * 400 plus an offset. ErrorCheckLine gathers these codes by column key. Checks that take a team
 * list compare the parsed number, in its plain string form, against that list.
 */
using System.Collections;
using System.Globalization;
using System.Collections.Generic;
using System.Linq;
using e_grep.Gamereport;

namespace e_grep
{
	public static class IcehockeyHelper
	{
		/// <summary>
		/// A new dictionary is built on every read, so a caller may change the result without
		/// affecting other callers. Keys run from -2 to +2.
		/// </summary>
		public static Dictionary<int, string> GetGameStrengthAsStringDict
		{
			get
			{
				Dictionary<int, string> strengths = new Dictionary<int, string>() { { 0, "EQ" }, { 1, "+1" }, { 2, "+2" }, { -1, "-1" }, { -2, "-2" } };
				return strengths;
			}
		}

		/// <summary>
		/// The end is the regular playing time, periodLengthSec times periodNum, moved later when a
		/// goal was recorded past it. Example: 1200 s periods times 3 gives 3600, and a last goal
		/// at 3725 makes the result 3725.
		/// </summary>
		public static GameTime GetGameEndTime(CompleteGameReport report)
		{
			int endsec = report.gamedata.periodLengthSec * report.gamedata.periodNum;
			if (report.goals.Count == 0) 
				return endsec;
			else
			{
				int lastgoalsec = report.goals.OrderByDescending(g => g.gametime).First().gametime;
				int sec = (lastgoalsec > endsec) ? lastgoalsec : endsec;

				return GameTime.FromSeconds(sec);
			}
		}


		/// <summary>
		/// Returns 416 for a blank value, 417 when it contains a plus sign, 418 when the trimmed
		/// text is not a whole number, and otherwise 0. Only the form is checked, not the range.
		/// </summary>
		public static int PenaltyMinutesErrorcheck(string time)
		{
			if (string.IsNullOrWhiteSpace(time))
				return 400 + 16;

			if (time.Contains("+"))
				return 400 + 17;

			int _int;
			bool isNumber = int.TryParse(time, NumberStyles.AllowLeadingWhite | NumberStyles.AllowTrailingWhite, CultureInfo.CurrentCulture, out _int);

			if (isNumber == false) return 400 + 18;
			return 0;
		}

		/// <summary>
		/// Only the offence is checked. reason is taken but not looked at.
		/// </summary>
		public static int OffenceErrorCheck(string offence, string reason)
		{
			// Returns 419 only for null or empty text, so an offence of only spaces passes.
			if (string.IsNullOrEmpty(offence))
				return 400 + 19;

			return 0;
		}

		/// <summary>
		/// An empty served-by is allowed and returns 0. "TO" is rejected with 420, unlike
		/// JerseyNrErrorCheck, where TO can pass.
		/// </summary>
		public static int ServedByErrorCheck(string servedby, ArrayList team)
		{
			// Text of only spaces counts as empty here.
			if (string.IsNullOrWhiteSpace(servedby))
				return 0;

			if (servedby == "TO")
				return 400 + 20;

			int number;
			// Surrounding spaces are allowed, so " 7" is checked as 7.
			bool isNumber = int.TryParse(servedby, NumberStyles.AllowLeadingWhite | NumberStyles.AllowTrailingWhite, CultureInfo.CurrentCulture, out number);

			if (isNumber == false) return 400 + 21;
			// Above 99 gives 422. A number not in the team list gives 423, compared as the plain
			// number string, so "07" matches a team entry "7".
			if (number > 99) return 400 + 22;
			if (!team.Contains(number.ToString())) return 400 + 23;
			return 0;
		}

		//Trikotnr mit fuehrender Null bereinigen
		public static string JerseyNrZeros(string cellvalue)
		{
			if (string.IsNullOrEmpty(cellvalue))
			{
				return "";
			}

			if (cellvalue.Trim() == "0")
			{
				return cellvalue.Trim();
			}

			int number;
			// With default styles, int.TryParse accepts surrounding spaces and a sign, so " 007"
			// becomes "7". Text that is not a number becomes the empty string.
			if (int.TryParse(cellvalue, out number))
			{
				return number.ToString();
			}

			return "";
		}

		/// <summary>
		/// With withTO, the text TO passes in any letter case and with spaces. Otherwise the same
		/// number checks as ServedByErrorCheck apply, except that a non-number gives 424.
		/// </summary>
		public static int JerseyNrErrorCheck(string field, bool withTO, ArrayList team)
		{
			if (string.IsNullOrEmpty(field))
				return 0;

			if (withTO)
			{
				if (field.Trim().ToUpper() == "TO")
					return 0;
			}

			int number;
			bool isNumber = int.TryParse(field, NumberStyles.AllowLeadingWhite | NumberStyles.AllowTrailingWhite, CultureInfo.CurrentCulture, out number);

			// A field of only spaces is not empty under IsNullOrEmpty, so it fails parsing here
			// with 424.
			if (isNumber == false) return 400 + 24;
			if (number > 99) return 400 + 22;
			if (!team.Contains(number.ToString())) return 400 + 23;
			return 0;
		}


		/// <summary>
		/// Returns 425 for a blank time. The time format itself is not checked.
		/// </summary>
		public static int GameTimeErrorCheck(string time)
		{
			if (string.IsNullOrWhiteSpace(time))
				return 400 + 25;

			return 0;
		}


		/// <summary>
		/// felder must contain P01, P02, P03, P04, P07 and P08, or the lookups throw. The result
		/// maps each of these keys to 0 or an error code.
		/// </summary>
		public static Dictionary<string, int> ErrorCheckLine(Dictionary<string, string> felder, ArrayList team)
		{
			Dictionary<string, int> Fehlercode = new Dictionary<string, int>()
			{
				{ "P01", 0 },
				{ "P02", 0 },
				{ "P03", 0 },
				{ "P04", 0 },
				{ "P07", 0 },
				{ "P08", 0 }
			};

			//Check if required Fields (P02)
			if (string.IsNullOrWhiteSpace(felder["P02"]) && (!(felder["P04"] == "TOO-M") || !string.IsNullOrWhiteSpace(felder["P07"])))
			{
				// A line with no jersey number returns all zeros unless it is a TOO-M offence with
				// a blank served-by. So a blank line, or one with only a served-by entry, reports
				// no errors.
				return Fehlercode;
			}

			if (felder["P04"] == "TOO-M" && string.IsNullOrWhiteSpace(felder["P02"]) && string.IsNullOrWhiteSpace(felder["P07"]))
			{
				// This is reached only for TOO-M with both jersey and served-by blank. The 415 is
				// kept on the next step instead of being replaced by ServedByErrorCheck.
				Fehlercode["P07"] = 415;
			}

			Fehlercode["P07"] = Fehlercode["P07"] == 415 ? 415 : ServedByErrorCheck(felder["P07"], team);

			Fehlercode["P03"] = PenaltyMinutesErrorcheck(felder["P03"]);
			Fehlercode["P04"] = OffenceErrorCheck(felder["P04"], felder["P08"]);

			// TO is accepted as a jersey number here.
			Fehlercode["P02"] = JerseyNrErrorCheck(felder["P02"], true, team);
			Fehlercode["P01"] = GameTimeErrorCheck(felder["P01"]);

			// The reason column is never flagged.
			Fehlercode["P08"] = 0;

			return Fehlercode;

		}

		/// <summary>
		/// Übergibt den Spielzeitpunkt als e_grep.Gamereport.GameTime Datentyp.
		/// Von mmss: Spielzeit im MM:SS
		/// </summary>
		public static GameTime ConvertMMSS_String_ToGameTime(string mmss, clsGamedata gamedata, string highestGametimeValueMMSS)
		{
			// Period markers map to fixed offsets from the start of the game. Example with three
			// 1200 s periods and 300 s overtime: START-2 and END-1 give 1200, START-OT gives 3600,
			// and START-PS and END-OT give 3900. END-GAME uses the stored end time, and BREAK uses
			// the supplied highest game time.
			switch (mmss)
			{
				case "PRE-GAME":
				case "WARM-UP":
				case "START-1":
					return GameTime.FromSeconds(0);
				case "START-2":
					return GameTime.FromSeconds(gamedata.periodLengthSec);
				case "START-3":
					return GameTime.FromSeconds(gamedata.periodLengthSec * 2);
				case "START-4":
					return GameTime.FromSeconds(gamedata.periodLengthSec * 3);
				case "START-OVT":
				case "START-OT":
					return GameTime.FromSeconds(gamedata.periodLengthSec * gamedata.periodNum);
				case "START-GWS":
				case "START-PS":
					return GameTime.FromSeconds((gamedata.periodNum * gamedata.periodLengthSec) + gamedata.overtimeLengthSec);

				case "END-1":
					return GameTime.FromSeconds(gamedata.periodLengthSec);
				case "END-2":
					return GameTime.FromSeconds(gamedata.periodLengthSec * 2);
				case "END-3":
					return GameTime.FromSeconds(gamedata.periodLengthSec * 3);
				case "END-4":
					return GameTime.FromSeconds(gamedata.periodLengthSec * 4);
				case "END-OVT":
				case "END-OT":
					return GameTime.FromSeconds((gamedata.periodNum * gamedata.periodLengthSec) + gamedata.overtimeLengthSec);

				case "END-GAME":
					return GameTime.FromSeconds(gamedata.gameEndTimeSeconds);

				case "BREAK":
					return GameTime.FromMMSS(highestGametimeValueMMSS);
				// Any other value is taken as a plain MM:SS game time.
				default:
					return GameTime.FromMMSS(mmss);
			}
		}

	}
}
