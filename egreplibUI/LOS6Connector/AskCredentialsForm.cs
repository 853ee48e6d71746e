/*
 * Collects an e-mail, a password and a day as one three-slot list: SetCredentials normalises its
 * input and fills the controls, and OK rebuilds the list from them. SetCredentials must run before
 * ShowDialog for the fields to start filled.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace LOS6Connector
{
    /// <summary>
    /// Modal dialog for the admin login of the game report download: e-mail, password and the day
    /// whose games are listed. SetCredentials and GetCredentials hold, in this order, the user name,
    /// the password and the day as "yyyy-MM-dd" (null for none, which shows today). Cancel hands back
    /// what SetCredentials gave.
    /// </summary>
    public class AskCredentialsForm : Form
    {
        private const string DateFormat = "yyyy-MM-dd";
        /// <summary>
        /// Until SetCredentials or OK runs, GetCredentials returns three nulls.
        /// </summary>
        private List<string> _credentials = new List<string> { null, null, null };

        private Label lblUser;
        private Label lblPassword;
        private Label lblDate;
        private TextBox txtUser;
        private TextBox txtPassword;
        private DateTimePicker dtpDate;
        private Button btnOK;
        private Button btnCancel;

        public AskCredentialsForm()
        {
            InitializeComponent();
        }

        public List<string> GetCredentials { get { return _credentials; } }

        public void SetCredentials(List<string> credentials)
        {
            // Any input length becomes exactly three slots: a one-item list gives user, null,
            // null, and items past the third are dropped.
            _credentials = new List<string>
            {
                credentials.Count > 0 ? credentials[0] : null,
                credentials.Count > 1 ? credentials[1] : null,
                credentials.Count > 2 ? credentials[2] : null
            };
            txtUser.Text = _credentials[0] ?? "";
            txtPassword.Text = _credentials[1] ?? "";
            DateTime day;
            // A null or non-matching day fails the exact parse, so the picker shows today.
            dtpDate.Value = DateTime.TryParseExact(_credentials[2], DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, out day)
                ? day : DateTime.Today;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // OK always writes a day string, even when none was given, so an unset day comes back
            // as today's date.
            _credentials = new List<string>
            {
                txtUser.Text,
                txtPassword.Text,
                dtpDate.Value.ToString(DateFormat, CultureInfo.InvariantCulture)
            };
            DialogResult = DialogResult.OK;
            Close();
        }

        private void InitializeComponent()
        {
            lblUser = new Label { Name = "lblUser", Text = "E-Mail", Location = new Point(12, 15), AutoSize = true };
            txtUser = new TextBox { Name = "txtUser", Location = new Point(110, 12), Width = 260 };
            lblPassword = new Label { Name = "lblPassword", Text = "Password", Location = new Point(12, 47), AutoSize = true };
            txtPassword = new TextBox { Name = "txtPassword", Location = new Point(110, 44), Width = 260, UseSystemPasswordChar = true };
            lblDate = new Label { Name = "lblDate", Text = "Date", Location = new Point(12, 79), AutoSize = true };
            dtpDate = new DateTimePicker { Name = "dtpDate", Location = new Point(110, 76), Width = 160, Format = DateTimePickerFormat.Custom, CustomFormat = DateFormat };
            btnOK = new Button { Name = "btnOK", Text = "OK", Location = new Point(184, 116), Size = new Size(90, 28) };
            btnCancel = new Button { Name = "btnCancel", Text = "Cancel", Location = new Point(280, 116), Size = new Size(90, 28), DialogResult = DialogResult.Cancel };
            btnOK.Click += btnOK_Click;

            SuspendLayout();
            Font = new Font("Tahoma", 9.75F, FontStyle.Regular, GraphicsUnit.Point, 0);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Admin login";
            ClientSize = new Size(384, 156);
            Controls.AddRange(new Control[] { lblUser, txtUser, lblPassword, txtPassword, lblDate, dtpDate, btnOK, btnCancel });
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            ResumeLayout(false);
        }
    }
}
