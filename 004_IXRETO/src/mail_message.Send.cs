using CYDERIX;
using System.Windows.Forms;

namespace IXRETO
{
	public partial class mail_message : Form
	{
		/// <summary>
		/// A test mail of template n to the shop's own address: 0 registration and 1
		/// re-registration, both with the card gousei.jpg that picmarg has just made (the QR's
		/// "test test001" as shop and code), 3 the point mail with its !!point line as the point
		/// message. The dialogue goes to mail_mess.txt; a failure to mailerror.log.
		/// </summary>
		private void gosendmail(int n)
		{
			switch (n)
			{
				case 0:
					Module1.send_mail(Module1.sendfrom, Module1.sendsubject1, Module1.sendbody1, Module1.bodycount1, "test001", "test", 0, "", "gousei.jpg", smtp_MessageSend, smtp_MessageReceive);
					break;
				case 1:
					Module1.send_mail(Module1.sendfrom, Module1.sendsubject2, Module1.sendbody2, Module1.bodycount2, "test001", "test", 0, "", "gousei.jpg", smtp_MessageSend, smtp_MessageReceive);
					break;
				case 3:
					Module1.send_mail(Module1.sendfrom, Module1.sendsubject, Module1.sendbody, Module1.bodycount, "test001", "test", Module1.bodypoint, "［ポイントメッセージ］", "", smtp_MessageSend, smtp_MessageReceive);
					break;
			}
		}
	}
}
