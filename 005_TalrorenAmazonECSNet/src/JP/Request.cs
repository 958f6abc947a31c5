using System.Configuration;
using Talroren.AmazonECSNet.JP.WebServices;

namespace Talroren.AmazonECSNet.JP
{
	/// <summary>
	/// Base of every JP request class: the credentials from the appSettings SubscriptionId
	/// and AssociateTag, and the JP web service proxy.
	/// </summary>
	public abstract class Request
	{
		protected string subscriptionId = ConfigurationSettings.AppSettings["SubscriptionId"];
		protected string associateTag = ConfigurationSettings.AppSettings["AssociateTag"];
		protected AWSECommerceService amazonService = new AWSECommerceService();
	}
}
