using System.Configuration;
using Talroren.AmazonECSNet.DE.WebServices;

namespace Talroren.AmazonECSNet.DE
{
	/// <summary>
	/// Base of every DE request class: the credentials from the appSettings SubscriptionId
	/// and AssociateTag, and the DE web service proxy.
	/// </summary>
	public abstract class Request
	{
		protected string subscriptionId = ConfigurationSettings.AppSettings["SubscriptionId"];
		protected string associateTag = ConfigurationSettings.AppSettings["AssociateTag"];
		protected AWSECommerceService amazonService = new AWSECommerceService();
	}
}
