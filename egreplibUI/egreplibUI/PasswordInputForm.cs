/*
 * A password dialog built entirely in code. InitializeComponent lays out a masked text box and
 * OK/Cancel buttons whose DialogResult values close the form; Enter and Escape trigger them, and
 * the text box takes focus when the form is shown.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace egreplibUI
{
    /// <summary>
    /// Modal dialog asking for one password or access code. SetForm sets the prompt, the width and
    /// the starting text; OK closes with DialogResult.OK, and Password then holds the entry.
    /// </summary>
    public class PasswordInputForm : Form
    {
        private Label lblPrompt;
        private TextBox txtPassword;
        private Button btnOK;
        private Button btnCancel;

        public PasswordInputForm()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The text entered, as it stands.
        /// </summary>
        public string Password { get { return txtPassword.Text; } }

        public void SetForm(string prompt, int width, string initialText)
        {
            lblPrompt.Text = prompt;
            // This sets the whole form width; the anchored text box and buttons stretch or move
            // with it.
            Width = width;
            txtPassword.Text = initialText ?? "";
        }

        private void InitializeComponent()
        {
            lblPrompt = new Label { Name = "lblPrompt", Dock = DockStyle.Top, Height = 36, Padding = new Padding(8, 8, 8, 0), AutoEllipsis = true };
            txtPassword = new TextBox { Name = "txtPassword", UseSystemPasswordChar = true, Left = 8, Top = 44, Anchor = AnchorStyles.Left | AnchorStyles.Top | AnchorStyles.Right };
            btnOK = new Button { Name = "btnOK", Text = "OK", DialogResult = DialogResult.OK, Size = new Size(90, 28), Anchor = AnchorStyles.Bottom | AnchorStyles.Right };
            btnCancel = new Button { Name = "btnCancel", Text = "Cancel", DialogResult = DialogResult.Cancel, Size = new Size(90, 28), Anchor = AnchorStyles.Bottom | AnchorStyles.Right };

            SuspendLayout();
            Font = new Font("Tahoma", 9.75F, FontStyle.Regular, GraphicsUnit.Point, 0);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Password";
            ClientSize = new Size(500, 116);
            txtPassword.Width = ClientSize.Width - 16;
            btnCancel.Location = new Point(ClientSize.Width - 98, ClientSize.Height - 36);
            btnOK.Location = new Point(ClientSize.Width - 194, ClientSize.Height - 36);
            Controls.Add(txtPassword);
            Controls.Add(btnOK);
            Controls.Add(btnCancel);
            Controls.Add(lblPrompt);
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            Shown += (s, e) => txtPassword.Select();
            ResumeLayout(false);
        }
    }
}
