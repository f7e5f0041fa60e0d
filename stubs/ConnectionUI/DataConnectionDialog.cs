// Stand-in for Microsoft.Data.ConnectionUI.DataConnectionDialog (Microsoft's Data Connection
// Dialog, not served): a plain dialog in which the user enters the connection string, with OK and
// Cancel.
using System.Windows.Forms;

namespace Microsoft.Data.ConnectionUI
{
    public class DataConnectionDialog : Form
    {
        private readonly TextBox connectionString = new TextBox { Dock = DockStyle.Top };

        /// <summary>
        /// The library dialog builds the string from a chosen data source and provider, but this
        /// dialog has no DataSources and returns the text as typed.
        /// </summary>
        public DataConnectionDialog()
        {
            Text = "Connection Properties";
            Width = 520;
            Height = 130;
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Right };
            var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
            var buttons = new Panel { Dock = DockStyle.Bottom, Height = 30 };
            buttons.Controls.Add(ok);
            buttons.Controls.Add(cancel);
            Controls.Add(connectionString);
            Controls.Add(new Label { Text = "Connection string:", Dock = DockStyle.Top });
            Controls.Add(buttons);
            AcceptButton = ok;
            CancelButton = cancel;
        }

        public string ConnectionString
        {
            get => connectionString.Text;
            set => connectionString.Text = value;
        }

        public static DialogResult Show(DataConnectionDialog dialog) => dialog.ShowDialog();
    }
}
