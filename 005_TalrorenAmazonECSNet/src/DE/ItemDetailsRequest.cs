using System;
using System.Web;
using System.Web.Caching;
using System.Security.Cryptography;
using Talroren.AmazonECSNet.DE.WebServices;

namespace Talroren.AmazonECSNet.DE
{
	/// <summary>
	/// Handles all the methods that have to do with actual Item data. This
	/// class uses the ItemLookup feature of Amazon.com's ECS Web Services API.
	/// </summary>
	public sealed class ItemDetailsRequest : Request
	{
		ItemLookup itemLookup = new ItemLookup();
		ItemLookupRequest itemLookupRequest = new ItemLookupRequest();
		ItemLookupResponse itemLookupResponse;

		/// <summary>
		/// This is sent unchanged with each lookup and is also part of the cache key.
		/// </summary>
		string reviewPage = null;

		/// <summary>
		/// Use this to limit the amount of customer reviews returned back from
		/// an Item Lookup for one ASIN.
		/// </summary>
		public string ReviewPage
		{
			get
			{
				return reviewPage;
			}
			set
			{
				reviewPage = value;
			}
		}

		/// <summary>
		/// Constructor
		/// </summary>
		public ItemDetailsRequest() : base () {}

		/// <summary>
		/// This method returns an Item object either from Amazon.com servers
		/// or from the Cache (depending on the value of the useCache param).
		/// </summary>
		/// <exception cref="System.Exception">
		/// Thrown when the lookup fails, when no response is received or
		/// when Amazon.com returns an error for the request.
		/// </exception>
		public Item GetItemDetails(string ASIN, bool useCache)
		{
			itemLookup.SubscriptionId = subscriptionId;
			itemLookup.AssociateTag = associateTag;
			
			string[] ASINArray = new string[1];
			ASINArray[0] = ASIN;
			
			itemLookupRequest.ItemId = ASINArray;
			itemLookupRequest.ReviewPage = reviewPage;
			// The Large response group is always requested.
			itemLookupRequest.ResponseGroup = new string[1] {"Large"}; 

			itemLookup.Request = new ItemLookupRequest[1] {itemLookupRequest};
            // Example: ASIN "A1" with ReviewPage "2" gives "details_A1&ReviewPage_2", so each
            // review page is cached separately. A null ReviewPage gives "details_A1&ReviewPage_".
            string key = "details_" + ASIN + "&ReviewPage_" + reviewPage;

			if (useCache)
			{
				// The cache is reached through HttpContext.Current, so passing true for useCache
				// needs a current ASP.NET request.
				object cached = HttpContext.Current.Cache[key];
				if(cached == null)
				{
					try
					{
						itemLookupResponse = amazonService.ItemLookup(itemLookup);
						// Entries expire 24 hours after insertion, however often they are read.
						if (itemLookupResponse.Items != null && itemLookupResponse.Items[0].Request.Errors == null)
							HttpContext.Current.Cache.Insert(key, itemLookupResponse, null, DateTime.Now.AddHours(24.0), System.Web.Caching.Cache.NoSlidingExpiration);
					}
					catch (Exception e)
					{
						// The new exception carries the original's full text, stack trace
						// included, as its message; the original type is lost.
						throw new Exception(e.ToString());
					}

				}
				else
				{
					itemLookupResponse = (ItemLookupResponse)cached;
				}
			}
			else
			{
				try
				{
					itemLookupResponse = amazonService.ItemLookup(itemLookup);
				}
				catch (Exception e)
				{
					throw new Exception(e.ToString());
				}
			}

			Items[] items = itemLookupResponse.Items;

			if (items == null)
			{
				throw new Exception("Server Error - no response received");
			}

			if (items[0].Request.Errors != null)
			{
				throw new Exception(items[0].Request.Errors[0].Message);
			}
			else if (items != null)
			{
				Items firstItems = items[0];

				if (firstItems != null)
				{
					// Only the first item of the first result set is returned.
					Item firstItem = firstItems.Item[0];

					if (firstItem != null)
					{
						return firstItem;
					}
				}
			}

			return null;
		}

	}
}
