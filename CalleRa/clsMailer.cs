using System;
using System.Net.Mail;
using System.Windows.Forms;

namespace CalleRa
{
	/// <summary>
	/// Raised once the SMTP server has taken the message.
	/// </summary>
	public delegate void AfterSendMailHandler();

	/// <summary>
	/// The mail window: recipient, subject and body, sent through SmtpServer from FromAddress.
	/// </summary>
	public partial class clsMailer : System.Windows.Forms.Form
	{
		/// <summary>
		/// Host name of the SMTP server; "host:port" for a port other than 25.
		/// </summary>
		public string SmtpServer { get; set; }
		public string FromAddress { get; set; }
		public event AfterSendMailHandler OnAfterSendMail;

		public clsMailer()
		{
			InitializeComponent();
		}

		public string Body
		{
			get { return txtBody.Text; }
			set { txtBody.Text = value; }
		}

		private void btnSend_Click(object sender, System.EventArgs e)
		{
			try
			{
				string[] astrServer = SmtpServer.Split(':');
				using (SmtpClient objClient = new SmtpClient(astrServer[0]))
				{
					if (astrServer.Length > 1) objClient.Port = int.Parse(astrServer[1]);
					// The To box takes several addresses separated by commas.
					objClient.Send(FromAddress, txtTo.Text, txtSubject.Text, txtBody.Text);
				}
			}
			catch (Exception ex)
			{
				MessageBox.Show(this, ex.Message, "CardPhone", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				return;
			}
			if (OnAfterSendMail != null) OnAfterSendMail();
		}
	}
}
