using System.Configuration;
using Talroren.AmazonECSNet.CA.WebServices;

namespace Talroren.AmazonECSNet.CA
{
	/// <summary>
	/// Base of every CA request class: the credentials from the appSettings SubscriptionId
	/// and AssociateTag, and the CA web service proxy.
	/// </summary>
	public abstract class Request
	{
		protected string subscriptionId = ConfigurationSettings.AppSettings["SubscriptionId"];
		protected string associateTag = ConfigurationSettings.AppSettings["AssociateTag"];
		protected AWSECommerceService amazonService = new AWSECommerceService();
	}
}
