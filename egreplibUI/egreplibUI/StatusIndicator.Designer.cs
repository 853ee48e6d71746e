namespace egreplibUI
{
    partial class StatusIndicator
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblStatus = new System.Windows.Forms.Label();
            this.statusIcon1 = new egreplibUI.StatusIcon();
            this.SuspendLayout();
            // 
            // lblStatus
            // 
            this.lblStatus.BackColor = System.Drawing.SystemColors.Control;
            this.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblStatus.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblStatus.Location = new System.Drawing.Point(21, 0);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(122, 18);
            this.lblStatus.TabIndex = 1;
            this.lblStatus.Text = "ONLINE";
            this.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblStatus.Click += new System.EventHandler(this.lblStatus_Click);
            // 
            // statusIcon1
            // 
            this.statusIcon1.Checker = null;
            this.statusIcon1.Dock = System.Windows.Forms.DockStyle.Left;
            this.statusIcon1.IsChecking = false;
            this.statusIcon1.Location = new System.Drawing.Point(0, 0);
            this.statusIcon1.Name = "statusIcon1";
            this.statusIcon1.Size = new System.Drawing.Size(21, 18);
            this.statusIcon1.Status = default(complement.sync.Heartbeat.ServiceStatus);
            this.statusIcon1.TabIndex = 0;
            this.statusIcon1.Text = "statusIcon1";
            // 
            // StatusIndicator
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.lblStatus);
            this.Controls.Add(this.statusIcon1);
            this.Name = "StatusIndicator";
            this.Size = new System.Drawing.Size(143, 18);
            this.ResumeLayout(false);

        }

        #endregion

        private StatusIcon statusIcon1;
        private System.Windows.Forms.Label lblStatus;
    }
}
