using System.Configuration;
using Talroren.AmazonECSNet.UK.WebServices;

namespace Talroren.AmazonECSNet.UK
{
	/// <summary>
	/// Base of every UK request class: the credentials from the appSettings SubscriptionId
	/// and AssociateTag, and the UK web service proxy.
	/// </summary>
	public abstract class Request
	{
		protected string subscriptionId = ConfigurationSettings.AppSettings["SubscriptionId"];
		protected string associateTag = ConfigurationSettings.AppSettings["AssociateTag"];
		protected AWSECommerceService amazonService = new AWSECommerceService();
	}
}
