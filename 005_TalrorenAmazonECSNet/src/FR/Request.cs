using System.Configuration;
using Talroren.AmazonECSNet.FR.WebServices;

namespace Talroren.AmazonECSNet.FR
{
	/// <summary>
	/// Base of every FR request class: the credentials from the appSettings SubscriptionId
	/// and AssociateTag, and the FR web service proxy.
	/// </summary>
	public abstract class Request
	{
		protected string subscriptionId = ConfigurationSettings.AppSettings["SubscriptionId"];
		protected string associateTag = ConfigurationSettings.AppSettings["AssociateTag"];
		protected AWSECommerceService amazonService = new AWSECommerceService();
	}
}
