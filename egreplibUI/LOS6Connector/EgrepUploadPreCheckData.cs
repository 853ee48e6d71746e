namespace LOS6Connector
{
    /// <summary>
    /// The league web service's answer to CheckGameOkStatusBeforeUpload (JSON): whether the game
    /// exists, its status (0 not started, 1 live, 2 final, 3 completed, 4 confirmed) and what the
    /// upload dialog shows or checks before an upload.
    /// </summary>
    public class EgrepUploadPreCheckData
    {
        public bool GameDoesExist { get; set; }
        public int Status { get; set; }
        public int GameUploadCalculationRulesetId { get; set; }
        public string BlueSignature { get; set; }
        public string RedSignature { get; set; }
        public bool? SmsConfirmationEnabled { get; set; }
        public int NumberOfOvertimes { get; set; }
        public int NumberOfShootoutShots { get; set; }
    }
}
