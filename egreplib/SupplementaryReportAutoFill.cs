/*
 * Keeps the "GastSpieler" supplementary report of the current session's game report in step with
 * players whose game license ID is "X" after trimming and upper-casing. If such players exist on
 * either team, it reuses the first report of that name or adds a new MISSING_LICENSE one, rebuilds
 * that report's affected persons from those players and returns true. Otherwise it removes every
 * report of that name and returns false.
 */
using e_grep.Gamereport;
using System;
using System.Collections.Generic;
using System.Linq;

namespace e_grep
{
    public class SupplementaryReportAutoFill
    {
        public static bool AdditionalGuestPlayers()
        {
            CompleteGameReport report = Session.Current.Data.Gamereport;

            List<clsSinglePlayer> homePlayersWithoutLicense = report.playersHome.Where(w => w.gameLicenseID.Trim().ToUpper() == "X").ToList();
            List<clsSinglePlayer> awayPlayersWithoutLicense = report.playersAway.Where(w => w.gameLicenseID.Trim().ToUpper() == "X").ToList();

            if (homePlayersWithoutLicense.Count() + awayPlayersWithoutLicense.Count() > 0)
            {

                SupplementaryReport guestPlayerReport = new SupplementaryReport { ReportName = "GastSpieler", Category = "MISSING_LICENSE", Reason = "" };

                if (report.supplementaryReports.Any(s => s.ReportName == "GastSpieler")) // schon ein Zusatzblatt vorhanden
                {
                    guestPlayerReport = report.supplementaryReports.Where(w => w.ReportName == "GastSpieler").First();
                }
                else
                {
                    report.supplementaryReports.Add(guestPlayerReport);
                }
                // The list is replaced rather than appended to, so repeated runs do not duplicate
                // persons and players no longer marked drop out. Home players are added before
                // away ones.
                guestPlayerReport.AffectedPersons = new List<AffectedPerson>();
                foreach (clsSinglePlayer pers in homePlayersWithoutLicense)
                {
                    // LicenseNumber keeps the raw ID, so it may be "x" or padded with spaces.
                    AffectedPerson person = new AffectedPerson
                    {
                        Lastname = pers.lastName,
                        Firstname = pers.firstName,
                        Birthdate = pers.dateOfBirth.Value,
                        IsHomeTeam = true,
                        LicenseNumber = pers.gameLicenseID
                    };
                    guestPlayerReport.AffectedPersons.Add(person);

                }
                foreach (clsSinglePlayer pers in awayPlayersWithoutLicense)
                {
                    AffectedPerson person = new AffectedPerson
                    {
                        Lastname = pers.lastName,
                        Firstname = pers.firstName,
                        Birthdate = pers.dateOfBirth.Value,
                        IsHomeTeam = false,
                        LicenseNumber = pers.gameLicenseID
                    };
                    guestPlayerReport.AffectedPersons.Add(person);
                }
                return true;
            }

            // es gibt keinen Spieler ohne Lizenz --> Vorlage entfernen
            List<SupplementaryReport> reportlist = report.supplementaryReports.Where(w => w.ReportName != "GastSpieler").ToList();
            // ToList above copied the other reports first, so clearing and refilling keeps their
            // order and the same list instance held by the report.
            report.supplementaryReports.Clear();
            report.supplementaryReports.AddRange(reportlist);
            return false;
        }
    }
}
