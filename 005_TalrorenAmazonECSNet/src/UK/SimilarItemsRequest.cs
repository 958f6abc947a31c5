using System;
using System.Web;
using System.Web.Caching;

namespace Talroren.AmazonECSNet.UK
{
	/// <summary>
	/// Queries Amazon for information about the specified similar items.
	/// </summary>
	public sealed class SimilarItemsRequest : Request
	{	
		/// <summary>
		/// These fields are reused and overwritten on every call, so one instance should serve one
		/// call at a time.
		/// </summary>
		private WebServices.SimilarityLookupResponse similarityLookupResponse;

		private WebServices.SimilarityLookup similarityLookup = new WebServices.SimilarityLookup();

		private WebServices.SimilarityLookupRequest similarityLookupRequest = new WebServices.SimilarityLookupRequest();
			
		/// <summary>
		/// Constructor
		/// </summary>
		public SimilarItemsRequest()
		{
		}
		
		/// <summary>
		/// Returns a list of items that are similar to the specified item.
		/// </summary>
		/// <param name="ASIN">ASIN identifier of the specified item, e.g. B00000J450</param>
		/// <param name="useCache">Specify false to not cache the returned object</param>
		/// <returns>A list of items that are similar to the specified product</returns>
		public WebServices.Items GetSimilarItems(string ASIN,bool useCache)
		{
			similarityLookup.SubscriptionId = subscriptionId;
			similarityLookup.AssociateTag = associateTag;

			similarityLookupRequest.ItemId = new string[1] {ASIN};
			similarityLookupRequest.ResponseGroup = new string[1]{"Large"};

			similarityLookup.Request = new WebServices.SimilarityLookupRequest[1]{similarityLookupRequest};

			if(useCache)
			{
				// The key holds the locale and the ASIN, so B00000J450 gives UK_similar_items_to_B00000J450.
				// Needs a current HTTP request.
				string cacheIdentifier = "UK_similar_items_to_"+ASIN;
				object cached = HttpContext.Current.Cache[cacheIdentifier];
				if(cached==null)
				{
					try
					{
						similarityLookupResponse =      amazonService.SimilarityLookup( similarityLookup);
						// Only a response without errors is stored, for 24 hours. The expiry is
						// absolute; TimeSpan.Zero turns off sliding expiry.
						if (similarityLookupResponse.Items != null && similarityLookupResponse.Items[0].Request.Errors == null)
							HttpContext.Current.Cache.Insert(cacheIdentifier,similarityLookupResponse,null,DateTime.Now.AddHours(24),TimeSpan.Zero);
					}
					catch(Exception exc)
					{
						// The rethrow is a plain Exception; the original type and stack trace
						// survive only as message text.
						throw new Exception(exc.ToString());
					}	
				}
				else
				{
					similarityLookupResponse = (WebServices.SimilarityLookupResponse)cached;
				}
			}
			else
			{
				try
				{
					similarityLookupResponse = amazonService.SimilarityLookup( similarityLookup);
				}
				catch(Exception exc)
				{
					throw new Exception(exc.ToString());
				}
			}
			
			WebServices.Items[] items = similarityLookupResponse.Items;
			if(items == null)
			{
				throw new Exception("Server Error - no response received");
			}
			
			// Only the first error message is reported.
			if(items[0].Request.Errors != null)
			{
				throw new Exception(items[0].Request.Errors[0].Message);
			}

			if(items != null && null != items[0])
			{
				return items[0];
			}
			else
			{
				return null;
			}		
		}
	}
}
