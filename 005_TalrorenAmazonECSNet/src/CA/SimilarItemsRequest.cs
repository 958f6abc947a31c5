/*
 * Sends a similarity lookup for one item id with the "Large" response group, using the
 * subscription id, associate tag and service object inherited from Request, and returns the first
 * Items element of the response. When caching is asked for, an error-free response is kept for 24
 * hours and later calls reuse it. Fresh and cached responses go through the same error checks
 * before anything is returned.
 */
namespace Talroren.AmazonECSNet.CA {
    using System;
    using System.Web;
    using Talroren.AmazonECSNet.CA.WebServices;

    /// <summary>
    /// Wraps one SimilarityLookup call for a single item, optionally keeping the raw response in
    /// the ASP.NET cache keyed by the locale and the item id.
    /// </summary>
    public sealed class SimilarItemsRequest : Request {

        /// <summary>
        /// Holds the latest response, overwritten on every call.
        /// </summary>
        private SimilarityLookupResponse similarityLookupResponse;
        /// <summary>
        /// This request wrapper is reused and refilled by each call to GetSimilarItems.
        /// </summary>
        private SimilarityLookup similarityLookup = new SimilarityLookup();
        private SimilarityLookupRequest similarityLookupRequest = new SimilarityLookupRequest();

        public SimilarItemsRequest() : base() {}

        public Talroren.AmazonECSNet.CA.WebServices.Items GetSimilarItems(string ASIN, bool useCache) {
            similarityLookup.SubscriptionId = subscriptionId;
            similarityLookup.AssociateTag = associateTag;
            // Exactly one item id goes out per lookup.
            similarityLookupRequest.ItemId = new string[1]{ASIN};
            similarityLookupRequest.ResponseGroup = new string[1]{"Large"};
            similarityLookup.Request = new SimilarityLookupRequest[1]{similarityLookupRequest};

            if (useCache) {
                // For "B000" the key is "CA_similar_items_to_B000".
                string cacheKey = "CA_similar_items_to_" + ASIN;
                object cached = HttpContext.Current.Cache[cacheKey];
                if (cached == null) {
                    try {
                        similarityLookupResponse = amazonService.SimilarityLookup(similarityLookup);
                        //add to cache for 24 hours
                        if (similarityLookupResponse.Items != null && similarityLookupResponse.Items[0].Request.Errors == null)
                            HttpContext.Current.Cache.Insert(cacheKey, similarityLookupResponse, null, System.DateTime.Now.AddHours(24), System.TimeSpan.Zero);
                    }
                    catch (Exception e) {
                        // Rethrows with the full text of the original exception, including its
                        // stack trace, as the message.
                        throw new Exception(e.ToString());
                    }
                }
                else {
                    // A cache hit skips the service call entirely.
                    similarityLookupResponse = (SimilarityLookupResponse) cached;
                }
            }
            else {
                try {
                    similarityLookupResponse = amazonService.SimilarityLookup(similarityLookup);
                }
                catch (Exception e) {
                    throw new Exception(e.ToString());
                }
            }

            Talroren.AmazonECSNet.CA.WebServices.Items[] items = similarityLookupResponse.Items;

            // Only the first Items element is checked for request errors, and its first error
            // message is reported.
            if (items == null) {
                throw new Exception("Server Error - no response received");
            }
            else if (items[0].Request.Errors != null) {
                throw new Exception(items[0].Request.Errors[0].Message);
            }
            if (items != null) {
                Talroren.AmazonECSNet.CA.WebServices.Items item = items[0];
                if(item != null) {
                    return item;
                }
            }
            // Reached only if the first Items element is null.
            return null;
        }
    }
}
