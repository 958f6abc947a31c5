using System.Configuration;
using Talroren.AmazonECSNet.US.WebServices;

namespace Talroren.AmazonECSNet.US
{
	/// <summary>
	/// Base of every US request class: the credentials from the appSettings SubscriptionId
	/// and AssociateTag, and the US web service proxy.
	/// </summary>
	public abstract class Request
	{
		protected string subscriptionId = ConfigurationSettings.AppSettings["SubscriptionId"];
		protected string associateTag = ConfigurationSettings.AppSettings["AssociateTag"];
		protected AWSECommerceService amazonService = new AWSECommerceService();
	}
}
