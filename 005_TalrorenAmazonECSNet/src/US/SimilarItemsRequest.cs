using System;
using System.Web;
using System.Web.Caching;

namespace Talroren.AmazonECSNet.US
{
	/// <summary>
	/// Fetches items similar to one ASIN; the request fields are reused and overwritten on every
	/// call.
	/// </summary>
	public sealed class SimilarItemsRequest: Request
	{
		WebServices.SimilarityLookupResponse similarityLookupResponse;
		WebServices.SimilarityLookup similarityLookup = new Talroren.AmazonECSNet.US.WebServices.SimilarityLookup();
		WebServices.SimilarityLookupRequest similarityLookupRequest = new Talroren.AmazonECSNet.US.WebServices.SimilarityLookupRequest();

		public SimilarItemsRequest()
		{
		}

		/// <summary>
		/// Gets a set of similar items for a specified ASIN value
		/// </summary>
		/// <param name="ASIN">ASIN Number as string</param>      
		/// <param name="useCache">Enabling caching return similar items set</param>
		public WebServices.Items GetSimilarItems(string ASIN, bool useCache)
		{
			similarityLookup.SubscriptionId = subscriptionId;
			similarityLookup.AssociateTag = associateTag;

			similarityLookupRequest.ItemId = new string[]{ASIN};
			similarityLookupRequest.ResponseGroup = new string[]{"Large"};
	
			similarityLookup.Request = new Talroren.AmazonECSNet.US.WebServices.SimilarityLookupRequest[] {similarityLookupRequest};

			if (useCache)
			{
				// The key holds the locale and the ASIN, so a hit skips the service call entirely.
				string cacheKey = "US_similar_items_to_"+ASIN;
				object cached = HttpContext.Current.Cache[cacheKey];
				if (cached == null)
				{
					try
					{
						similarityLookupResponse = amazonService.SimilarityLookup(similarityLookup);
						// Expires 24 hours after the fetch with no sliding window; a call that
						// throws or answers with an error caches nothing.
						if (similarityLookupResponse.Items != null && similarityLookupResponse.Items[0].Request.Errors == null)
							HttpContext.Current.Cache.Insert(cacheKey, similarityLookupResponse, null, System.DateTime.Now.AddHours(24), System.TimeSpan.Zero);
					}
					catch (Exception ex)
					{
						throw new Exception(ex.ToString());
					}
				}
				else
				{
					similarityLookupResponse = (Talroren.AmazonECSNet.US.WebServices.SimilarityLookupResponse)cached;
				}
			}
			else
			{
				try
				{
					similarityLookupResponse = amazonService.SimilarityLookup(similarityLookup);
				}
				catch (Exception ex)
				{
					throw new Exception(ex.ToString()); 
				}
			}

			// Cached and fresh responses pass the same checks.
			WebServices.Items[] items = similarityLookupResponse.Items;			
			if (items == null)
			{
				throw new Exception("Server Error - no response received");
			}
			if ( items[0].Request.Errors != null )	
			{
				throw new Exception(items[0].Request.Errors[0].Message);
			}		
			if (items != null)
			{
				WebServices.Items itm = items[0];
				if (itm != null)
				{
					return itm;
				}
			}
			return null;
		}
	}
}
