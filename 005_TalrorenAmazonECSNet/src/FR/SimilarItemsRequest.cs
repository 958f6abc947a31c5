/*
 * Looks up products similar to one product code through the French web service's similarity
 * lookup, optionally caching the response in the ASP.NET application cache. GetSimilarItems fills
 * the reused lookup and request objects with credentials and the service client from the base
 * Request, then either calls the service or reuses a cached response. It returns the first Items
 * element or throws when items are missing or errors are reported.
 */
namespace Talroren.AmazonECSNet.FR
{
	using System;
	using System.Web;
	using System.Web.Caching;
	using Talroren.AmazonECSNet.FR.WebServices;

	public sealed class SimilarItemsRequest : Request
	{
		SimilarityLookupResponse similarityLookupResponse;
		/// <summary>
		/// Created once per instance and overwritten on each call.
		/// </summary>
		SimilarityLookup similarityLookup = new SimilarityLookup();
		SimilarityLookupRequest similarityLookupRequest = new SimilarityLookupRequest();

		public SimilarItemsRequest()
		{
		}

		public Items GetSimilarItems(string ASIN, bool useCache)
		{
			similarityLookup.SubscriptionId = subscriptionId;
			similarityLookup.AssociateTag = associateTag;
			similarityLookupRequest.ItemId = new string[] { ASIN };
			similarityLookupRequest.ResponseGroup = new string[] { "Large" };
			similarityLookup.Request = new SimilarityLookupRequest[] { similarityLookupRequest }; 

			if(useCache) 
			{    
				// One key per locale and product code, shared by every request in the application.
				string cachename = "FR_similar_items_to_" + ASIN; 
				// Must run inside an ASP.NET request, since it reads HttpContext.Current.
				object cached = HttpContext.Current.Cache[cachename];
				if(cached == null)
				{
					try
					{
						similarityLookupResponse = amazonService.SimilarityLookup(similarityLookup);
						// The entry expires 24 hours after insertion however often it is read;
						// TimeSpan.Zero means no sliding expiration. Failed calls and error
						// responses are never cached.
						if (similarityLookupResponse.Items != null && similarityLookupResponse.Items[0].Request.Errors == null)
							HttpContext.Current.Cache.Insert(cachename, similarityLookupResponse, null, DateTime.Now.AddHours(24), TimeSpan.Zero);
					}
					catch(Exception ex) 
					{
						// Rewraps any failure as a plain Exception whose message is the full
						// original text, including its stack trace.
						throw new Exception(ex.ToString());
					}
				}
				else
					similarityLookupResponse = (SimilarityLookupResponse)cached;
			}
			else
			{
				try
				{
					similarityLookupResponse = amazonService.SimilarityLookup(similarityLookup);
				}
				catch(Exception ex) 
				{
					throw new Exception(ex.ToString());
				}
			} 
			Items[] items = similarityLookupResponse.Items;
			if(items == null)
			{
				throw new Exception("Server Error - no response received");
			}
			// Only the first reported error message is surfaced.
			if(items[0].Request.Errors != null) 
			{
				throw new Exception(items[0].Request.Errors[0].Message);
			}
			if(items != null) 
			{
				// One product code is requested, so the first Items element holds its results.
				return items[0];
			}
			else
			{
				return null;
			}
		}

	}
}
