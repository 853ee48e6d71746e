// Stand-in for the outside AppLife Update controller (namespace Kjs.AppLife.Update.Controller): what
// is known of an update that the local update folder offers.
using System;

namespace Kjs.AppLife.Update.Controller
{
    [Serializable]
    public class UpdateInformation
    {
        public UpdateInformation(Version version, string summary, string location)
        {
            Version = version;
            Summary = summary ?? "";
            Location = location;
        }

        /// <summary>The version the update brings.</summary>
        public Version Version { get; }

        /// <summary>Its description (the text after the first line of version.txt, or summary.txt).</summary>
        public string Summary { get; }

        /// <summary>Where it lies: the version's folder, or the update folder itself for version.txt.</summary>
        public string Location { get; }

        public override string ToString()
        {
            return Version.ToString();
        }
    }
}
