namespace e_grep
{
    public class EGrepMaintenanceSettings
    {
        /// <summary>
        /// This stores a bool value if the filenames for various user associate settings already has been converted to V2.
        /// </summary>
        /// <returns></returns>
        public bool SettingsFilesV2ConversionDone { get; set; }


        public EGrepMaintenanceSettings()
        {

            // A new instance reports the conversion as not yet done, so the V2 conversion stays
            // pending until this is set to true.
            SettingsFilesV2ConversionDone = false;
        }
    }


}
