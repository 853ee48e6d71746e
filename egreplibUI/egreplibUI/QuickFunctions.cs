using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace egreplibUI
{
    /// <summary>
    /// "Easy Access" overlay: a panel laid over the whole client area of a form with one large
    /// button per command. A click closes the overlay and raises QuickFunctionClicked with the
    /// button's name, so the form runs the command itself. Only one overlay is open per form.
    /// </summary>
    public class QuickFunctions : Panel
    {
        public event EventHandler<QuickFunctionEventArgs> QuickFunctionClicked;

        private readonly FlowLayoutPanel buttonPanel;
        private Form owner;
        private EventHandler ownerResize;

        private QuickFunctions()
        {
            BackColor = Color.FromArgb(64, 64, 64);
            Padding = new Padding(40);

            var btnClose = new Button
            {
                Name = "btnClose",
                Text = "X",
                Dock = DockStyle.Top,
                Height = 30,
                FlatStyle = FlatStyle.Flat,
                ForeColor = Color.White
            };
            btnClose.Click += (sender, e) => Close(owner);

            buttonPanel = new FlowLayoutPanel
            {
                Dock = DockStyle.Fill,
                AutoScroll = true,
                FlowDirection = FlowDirection.LeftToRight
            };

            Controls.Add(buttonPanel);
            Controls.Add(btnClose);
        }

        /// <summary>
        /// Opens the overlay over owner with one button per entry (key = button name, value =
        /// caption), in the given order. An overlay already open on that form is closed first.
        /// </summary>
        public static QuickFunctions Show(Form owner, IEnumerable<KeyValuePair<string, string>> buttons)
        {
            Close(owner);

            var overlay = new QuickFunctions { owner = owner };
            foreach (var entry in buttons)
            {
                var button = new Button
                {
                    Name = entry.Key,
                    Text = entry.Value,
                    Size = new Size(220, 80),
                    Margin = new Padding(10),
                    BackColor = SystemColors.Control,
                    Font = new Font(owner.Font.FontFamily, 12F, FontStyle.Bold)
                };
                button.Click += overlay.HandleButtonClick;
                overlay.buttonPanel.Controls.Add(button);
            }

            overlay.ownerResize = (sender, e) => overlay.SetBounds(0, 0, owner.ClientSize.Width, owner.ClientSize.Height);
            owner.Resize += overlay.ownerResize;

            // Sized before it joins the form, so its window is made at full size: under Mono a late
            // notice of a smaller first size would shrink it again and leave its buttons unshown.
            overlay.SetBounds(0, 0, owner.ClientSize.Width, owner.ClientSize.Height);
            owner.Controls.Add(overlay);
            overlay.BringToFront();
            overlay.Focus();
            return overlay;
        }

        /// <summary>
        /// Closes the overlay of this form if one is open; otherwise does nothing.
        /// </summary>
        public static void Close(Form owner)
        {
            if (owner == null)
                return;

            foreach (var overlay in owner.Controls.OfType<QuickFunctions>().ToList())
            {
                owner.Resize -= overlay.ownerResize;
                owner.Controls.Remove(overlay);
                overlay.Dispose();
            }
        }

        private void HandleButtonClick(object sender, EventArgs e)
        {
            string buttonName = ((Control)sender).Name;
            // The overlay is gone before the command runs, so a command that opens a dialog is not
            // covered by it.
            Close(owner);
            QuickFunctionClicked?.Invoke(this, new QuickFunctionEventArgs { ButtonName = buttonName });
        }
    }
}
