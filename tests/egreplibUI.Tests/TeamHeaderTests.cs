/*
 * Checks that InitMultiLanguage translates only the default shortcode "TEAM A:" into the home team
 * text, and leaves a custom shortcode such as "HEIM:" as it was set.
 */
using e_grep.ui.Controls;
using Xunit;

namespace egreplibUI.Tests
{
    public class TeamHeaderTests
    {
        [Fact]
        public void TheDefaultShortcodeIsTranslated()
        {
            // Loads the run's language texts before any header looks one up.
            UiSession.Get();
            var header = new TeamHeader { TeamShortcode = "TEAM A:" };
            var other = new TeamHeader { TeamShortcode = "HEIM:" };

            header.InitMultiLanguage(e_grep.Language.Current);
            other.InitMultiLanguage(e_grep.Language.Current);

            Assert.Equal("HOME TEAM:", header.TeamShortcode);
            Assert.Equal("HEIM:", other.TeamShortcode);
        }
    }
}
